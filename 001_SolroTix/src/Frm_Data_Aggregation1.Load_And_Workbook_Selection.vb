' Runs a form that collates worksheets using one of three methods, chosen by tab: Input, grpBy and
' ConditionRange. Each tab can work on one workbook, several workbooks, or two workbooks. Load
' fills three sheet checklists from AvailableSheets and reads the current Excel selection into
' text boxes. cmdOK then dispatches on the selected tab and radio button to one of nine routines.
' Picking "aggregate two workbooks" lists the files in a chosen folder, and choosing one of them
' fills the secondary sheet checklist. The form's handlers and those routines share module-level
' state such as xDirect, Cp, CellRef and ShtName.
Option Compare Text

Partial Public Class Frm_Data_Aggregation1
    Inherits System.Windows.Forms.Form

    Private Sub Frm_Data_Aggregation1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Collate"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Collate"
        Else
            QuickTip = "Collate"
        End If

        Try
            ' If there is no active sheet, ShtName keeps whatever value it held before, and the
            ' loop below matches against that value.
            ShtName = Globals.ThisAddIn.Application.ActiveSheet.Name
        Catch ex As Exception

        End Try

        'Count of available sheets
        Try
            Dim intCount As Integer
            ' Each name is stripped of "$" and "'", so "'Sales 2$'" becomes "Sales 2". It is then
            ' added to all three lists in the same order, so index intCount points at the item
            ' just added. This relies on the lists starting empty. Option Compare Text makes the
            ' match against ShtName case-insensitive.
            For intCount = 0 To AvailableSheets.Count - 1
                Dim ReadName As String
                ReadName = AvailableSheets(intCount)
                ReadName = ReadName.Replace("$", "")
                ReadName = ReadName.Replace("'", "")
                Chk_ListofWorkSheet.Items.Add(ReadName)

                If ReadName = ShtName Then
                    Chk_ListofWorkSheet.SetItemChecked(intCount, True)
                End If
                Chk_ListofWorkSheet1.Items.Add(ReadName)

                If ReadName = ShtName Then
                    Chk_ListofWorkSheet1.SetItemChecked(intCount, True)
                End If
                Chk_ListofWorkSheet2.Items.Add(ReadName)

                If ReadName = ShtName Then
                    Chk_ListofWorkSheet2.SetItemChecked(intCount, True)
                End If
            Next intCount
        Catch ex As Exception

        End Try

        ' The option panels start hidden, and radio-button handlers such as
        ' Rb_Aggregate2Workbooks_Click reveal them later.
        Try
            GroupBox2.Visible = False
            GroupBox3.Visible = False
            GroupBox4.Visible = False
            GroupBox5.Visible = False
            GroupBox9.Visible = False
            GroupBox10.Visible = False
        Catch ex As Exception

        End Try

        Try
            ' If reading the selection fails, Txt_CellContent keeps its current text.
            If TabControl1.SelectedTab.Name = "grpBy" Then
                CellContent = Globals.ThisAddIn.Application.Selection.Value
                Txt_CellContent.Text = CellContent
            End If
        Catch ex As Exception

        End Try

        Try
            Dim Temp As String
            ' "$A$1:$C$10" becomes "A1:C10" and splits into From "A1" and To "C10". A single cell
            ' such as "$B$2" has no colon, so index 1 throws after From is set to "B2", leaving To
            ' unchanged.
            Temp = Globals.ThisAddIn.Application.Selection.Address
            Temp = Temp.Replace("$", "")
            Txt_RangeFrom.Text = Temp.Split(CType(":", Char))(0)
            Txt_RangeTo.Text = Temp.Split(CType(":", Char))(1)
        Catch ex As Exception

        End Try

        Try
            ' These lists are emptied on each load so that entries from an earlier use of the form
            ' are not carried over. CellRef is refilled by Cbo_Sec_Workbook selections.
            CellRef.Clear()
            CellCon.Clear()
            ColName.Clear()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Collate.html")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "Collate.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Collate.html")
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Try
            ' When an existing saved template is being edited, it is flagged as modified and its
            ' selected row is deleted before the new run.
            If SavedTemplate_UpdateStatus = "True" Then
                SavedTemplate_ModifiedStatus = "True"
                Delete_SavedTemplate_SelectedRow()
            End If
        Catch ex As Exception

        End Try

        ' Screen updating and alerts are restored after the Try block, so they come back on even
        ' when a routine's exception is shown in the message box.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Try
            ' If no radio button on the active tab is checked, no routine runs.
            If TabControl1.SelectedTab.Name = "Input" Then
                If Rb_SingleWorkBook.Checked = True Then
                    SingleWorkBook()
                ElseIf Rb_MultipleWorkBook.Checked = True Then
                    WorkBook()
                ElseIf Rb_Aggregate2Workbooks.Checked = True Then
                    AggregateWorkbook()
                End If
            ElseIf TabControl1.SelectedTab.Name = "grpBy" Then 'GroupBy
                If Rb_SingleWorkBook1.Checked = True Then
                    SingleWorkBook1()
                ElseIf Rb_MultipleWorkBook1.Checked = True Then
                    WorkBook1()
                ElseIf Rb_Aggregate2Workbooks1.Checked = True Then
                    AggregateWorkbook1()
                End If
            ElseIf TabControl1.SelectedTab.Name = "ConditionRange" Then 'Condition Range
                If Rb_SingleWorkBook2.Checked = True Then
                    SingleWorkBook2()
                ElseIf Rb_MultipleWorkBook2.Checked = True Then
                    Workbook2()
                ElseIf Rb_Aggregate2Workbooks2.Checked = True Then
                    AggregateWorkBook2()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Cancel clears the modified flag and gives Excel back its screen updating and alerts in
        ' case an earlier run left them off.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        Try
            ' Each visit to ConditionRange rebuilds the column list from gCFAllFields and selects
            ' the first column. If there are no fields, the user is told and the combo is left as
            ' it was.
            If TabControl1.SelectedTab.Name = "ConditionRange" Then
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No columns available in this worksheet", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim C1 As Integer
                Cbo_ColName.Items.Clear()
                For C1 = 0 To gCFAllFields.Count - 1
                    Cbo_ColName.Items.Add(gCFAllFields.Item(C1))
                Next C1
                Cbo_ColName.SelectedIndex = 0

            ElseIf TabControl1.SelectedTab.Name = "grpBy" Then
                ' Returning to grpBy refreshes the shown cell content from the current Excel
                ' selection.
                CellContent = Globals.ThisAddIn.Application.Selection.Value
                Txt_CellContent.Text = CellContent
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged

        ' The master checkbox checks or unchecks every sheet in the primary list.
        If Chk_SelectAll.Checked = True Then
            Call SelectAll(Chk_ListofWorkSheet)
        ElseIf Chk_SelectAll.Checked = False Then
            Call UnSelectAll(Chk_ListofWorkSheet)
        End If

    End Sub

    Private Sub Chk_Sec_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Sec_SelectAll.CheckedChanged

        ' The master checkbox checks or unchecks every sheet in the secondary list.
        If Chk_Sec_SelectAll.Checked = True Then
            Call SelectAll(Chk_Sec_ListofWorkSheet)
        ElseIf Chk_Sec_SelectAll.Checked = False Then
            Call UnSelectAll(Chk_Sec_ListofWorkSheet)
        End If

    End Sub

    Private Sub Rb_Aggregate2Workbooks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Aggregate2Workbooks.Click
        If Rb_Aggregate2Workbooks.Checked = True Then
            GroupBox3.Visible = True
            GroupBox2.Visible = True
            Label9.Visible = True
            Label10.Visible = True

            ' Cp holds the active workbook's name so that it is never offered as the secondary
            ' workbook.
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Try
                Cbo_Sec_Workbook.Items.Clear()
                Cbo_Sec_Workbook.Items.Add("-Select Secondary Workbook-")

                Dim foldername As FolderBrowserDialog = New FolderBrowserDialog()
                Dim a As Boolean = Not foldername.ShowNewFolderButton
                If foldername.ShowDialog() = DialogResult.OK Then
                    ' An empty path adds nothing, so only the placeholder remains.
                    If foldername.SelectedPath.Count = 0 Then

                    Else
                        xDirect = foldername.SelectedPath & "\"
                        ' Dir with a path returns the first normal file in the folder. Each later
                        ' call to Dir() returns the next file, and it returns "" when none are
                        ' left. Every such file except Cp is listed, whatever its type.
                        xFname = Dir(xDirect, vbNormal)
                        If Cp = xFname Then
                            Cbo_Sec_Workbook.Items.Remove(xFname)
                        ElseIf xFname <> "" Then
                            Cbo_Sec_Workbook.Items.Add(xFname)
                        End If

                        Do While xFname <> ""
                            xFname = Dir()
                            If Cp = xFname Then
                                Cbo_Sec_Workbook.Items.Remove(xFname)
                            ElseIf xFname <> "" Then
                                Cbo_Sec_Workbook.Items.Add(xFname)
                            End If
                        Loop
                        ' After Items.Clear the index is -1, so selecting the placeholder fires
                        ' Cbo_Sec_Workbook_SelectedIndexChanged, which records the placeholder in
                        ' CellRef and stops.
                        Cbo_Sec_Workbook.SelectedIndex = 0
                    End If
                Else
                    ' If the folder dialog is cancelled, the secondary panels stay visible,
                    ' holding only the placeholder.
                    EndProgressBar()
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

            Cbo_Sec_Workbook.SelectedIndex = 0
        Else
            ' Unchecking hides the secondary workbook controls again.
            GroupBox2.Visible = False
            GroupBox3.Visible = False
            Label9.Visible = False
            Label10.Visible = False
        End If

    End Sub

    Private Sub Cbo_Sec_Workbook_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_Sec_Workbook.SelectedIndexChanged

        Try
            ' Every selection, including the placeholder, is appended once, so CellRef grows with
            ' each workbook picked.
            If Not CellRef.Contains(Cbo_Sec_Workbook.SelectedItem.ToString) Then CellRef.Add(Cbo_Sec_Workbook.SelectedItem.ToString)
        Catch ex As Exception

        End Try

        Try
            ' The combo item is a file name inside xDirect, so xDirect must have been set by the
            ' folder browse in Rb_Aggregate2Workbooks_Click.
            ActiveSheetName = Cbo_Sec_Workbook.SelectedItem.ToString
            If ActiveSheetName = "-Select Secondary Workbook-" Then
                Exit Sub
            End If

            ' The workbook is opened, its sheets are read in Excel's 1-based order, and it is
            ' closed again by name. Each sheet is listed as sheet name plus "_" plus file name,
            ' for example "Sheet1_Data.xlsx". Names already in the list are skipped, so
            ' reselecting a workbook adds nothing new.
            Globals.ThisAddIn.Application.Workbooks.Open(xDirect & ActiveSheetName)
            Globals.ThisAddIn.Application.ScreenUpdating = False
            For intCount As Integer = 1 To Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
                SheetName = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(intCount).Name
                SheetName = SheetName & "_" & ActiveSheetName
                If Not Chk_Sec_ListofWorkSheet.Items.Contains(SheetName) Then Chk_Sec_ListofWorkSheet.Items.Add(SheetName)
            Next
            Globals.ThisAddIn.Application.Workbooks.Item(ActiveSheetName).Close()
        Catch ex As Exception

        End Try
        ' Screen updating is switched back on here even when opening or reading the workbook
        ' threw.
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

End Class
