' Provides a dialog for inspecting and managing the active Excel workbook: it lists the workbook
' and its sheets, shows sheet sizes, adds, copies, deletes, renames, hides and unhides sheets, and
' creates, opens, closes and saves workbooks. The list box holds the workbook name at index 0 and
' sheet names after it; sheets hidden from this form carry a "(Hide)" suffix that handlers strip
' before looking the sheet up. The CopySheet field carries the last selected or acted-on sheet
' name between handlers. Text compare makes every "=" string test here case-insensitive, though
' EndsWith and Contains stay case-sensitive.
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel

Public Class WorkBookNavigator

    ''' <summary>
    ''' Sheet name shared between handlers; set by a list click, copy, rename, hide or unhide, and
    ''' read by WBNew_Click, which needs an earlier click to have set it.
    ''' </summary>
    Public CopySheet As String


    ''' <summary>
    ''' Rebuilds the list from AvailableSheets, removing apostrophes and then one trailing character
    ''' from each entry, so an entry 'Q1 Data'X becomes Q1 DataX and then Q1 Data; each entry must
    ''' keep at least one character after apostrophes go. The Integer 0 returned converts to the
    ''' string "0".
    ''' </summary>
    Function LoadListBox() As String
        Me.WBListBox.Items.Clear()
        Me.WBListBox.Items.Add(GlobalVariable1.WBName)
        For i As Integer = 0 To GlobalVariable1.AvailableSheets.Count - 1
            Dim MySheet As String = GlobalVariable1.AvailableSheets.Item(i).ToString
            MySheet = MySheet.Replace("'", "")
            ' LCase lets filter_database entries in any letter case be skipped.
            If (LCase(MySheet).Contains("filter_database") = False) Then
                Me.WBListBox.Items.Add(MySheet.Substring(0, MySheet.Length - 1))
            End If
        Next
        Return 0
    End Function

#Region "WORK BOOK NAVIGATOR FORM DESIGN"

    Private Sub WorkBookNavigator_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Both branches set the same tip text, so the selection state does not change the result.
        If GlobalVariable1.eCAAT_TS_SelectState = True Then
            GlobalVariable1.QuickTip = "By Workbook"
        Else
            GlobalVariable1.QuickTip = "By Workbook"
        End If

        GlobalVariable1.Stylize(Me)
        LoadListBox()
        ' Labels start blank and are filled only when a list item is clicked.
        Me.Label1.Text = ""
        Me.Label2.Text = ""
        Me.Label3.Text = ""
        Me.Label4.Text = ""
        Me.Label5.Text = ""
        Me.Cursor = Cursors.Default
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
    End Sub
#End Region


    Private Sub WBListBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WBListBox.Click
        CopySheet = Me.WBListBox.SelectedItem.ToString
        ' The workbook entry shows only a sheet count and clears the sheet line, leaving the path
        ' label as it was.
        If CopySheet = GlobalVariable1.WBName Then
            Dim WB_Count = GlobalVariable1.objExcel.activeworkbook.worksheets.count
            Label2.Text = " WorkBook:" & GlobalVariable1.WBName
            Label5.Text = " Contains " & WB_Count & " Sheets"
            Label3.Text = ""
            Exit Sub
        Else
            If CopySheet.EndsWith("(Hide)") = True Then

                ' "(Hide)" is six characters, so an entry Data(Hide) becomes the sheet name Data.
                CopySheet = CopySheet.Substring(0, CopySheet.Length - 6)
            End If
            Dim xlWorksheet = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets(CopySheet)
            xlWorksheet.Activate()
            ' UsedRange counts span the used block, not the last row or column index; a used block
            ' of B3:D10 gives 8 rows and 3 columns.
            Dim Lastrow = GlobalVariable1.objExcel.activeworkbook.worksheets(CopySheet).UsedRange.Rows.Count
            Dim Lastcolumn = GlobalVariable1.objExcel.activeworkbook.worksheets(CopySheet).UsedRange.Columns.Count
            Label2.Text = " WorkBook:" & GlobalVariable1.WBName
            ' Shows the list text as selected, so a hidden entry keeps its "(Hide)" suffix here.
            Label3.Text = "Sheet :" & Me.WBListBox.SelectedItem.ToString & " Rows," & Lastrow & " Columns," & Lastcolumn

            Label4.Text = Globals.ThisAddIn.Application.ActiveWorkbook.Path
            Label5.Text = ""
            Me.Cursor = Cursors.Default
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
        End If


    End Sub

    Private Sub WBListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WBListBox.SelectedIndexChanged


    End Sub

    Private Sub WBNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WBNew.Click
        ' An empty CopySheet also equals Nothing, so both no click yet and the workbook entry are
        ' refused.
        If CopySheet = Nothing OrElse CopySheet = GlobalVariable1.WBName Then
            MessageBox.Show("Please select a sheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Excel activates the added sheet, which is why its name is read back from ActiveSheet
        ' below.
        Dim Newsheet = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(CopySheet))
        ' Alerts are turned off only around the save so Excel shows no prompt, then restored.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        GlobalVariable1.objExcel.activeworkbook.save()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Me.WBListBox.Items.Add(Globals.ThisAddIn.Application.ActiveSheet.name)
        Me.Cursor = Cursors.Default
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
    End Sub

    Private Sub WBCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WBCopy.Click
        CopySheet = Trim(Me.WBListBox.SelectedItem.ToString)
        ' Hidden entries are refused because their list text, suffix included, is not a sheet
        ' name.
        If CopySheet = GlobalVariable1.WBName OrElse CopySheet.EndsWith("(Hide)") Then
            MessageBox.Show("Please select a visible sheet to copy", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' The copy is placed directly after the source and becomes the active sheet, so its
        ' Excel-assigned name is read from ActiveSheet and becomes the new CopySheet.
        GlobalVariable1.objExcel.ActiveWorkbook.Worksheets(CopySheet).Copy(after:=GlobalVariable1.objExcel.ActiveWorkbook.Sheets(CopySheet))
        Globals.ThisAddIn.Application.DisplayAlerts = False
        GlobalVariable1.objExcel.activeworkbook.save()
        Globals.ThisAddIn.Application.DisplayAlerts = True

        CopySheet = Globals.ThisAddIn.Application.ActiveSheet.name
        Me.WBListBox.Items.Add(CopySheet)
        Me.Cursor = Cursors.Default
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
    End Sub

    Private Sub WBDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WBDelete.Click

        ' Index 0 is the workbook entry, which cannot be deleted.
        If Me.WBListBox.SelectedIndex = 0 Then
            MessageBox.Show("Please select the file name to delete", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
        ' With no selection SelectedIndex is -1, which passes the first check and is caught here.
        If Me.WBListBox.SelectedItem = Nothing Then
            MessageBox.Show("Please select the file name to delete", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If

        Try
            Dim strSelectedFileName As String = Me.WBListBox.SelectedItem.ToString

            Dim Response = MsgBox(" Do you want to delete " & strSelectedFileName & " File ?", MsgBoxStyle.OkCancel)
            ' 1 is the OK result of MsgBox.
            If Response = 1 Then

                ' With alerts off Excel deletes without its own confirmation, since the user has
                ' just confirmed here.
                Globals.ThisAddIn.Application.DisplayAlerts = False
                GlobalVariable1.objExcel.ActiveWorkbook.Sheets(strSelectedFileName).Delete()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                ' The entry leaves the list only after the delete succeeds; any error in this
                ' block is caught and discarded without a message.
                Me.WBListBox.Items.Remove(strSelectedFileName)
                GlobalVariable1.objExcel.activeworkbook.save()
                Me.Refresh()
            Else
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If

        Catch exdelete As Exception

        End Try
    End Sub
    Private Sub WBRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WBRename.Click
        CopySheet = Trim(Me.WBListBox.SelectedItem.ToString)
        If CopySheet = GlobalVariable1.WBName Then
            MessageBox.Show("The active WorkBook cannot be renamed", "SoftCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Exit Sub
        End If

        Dim AddSheetName As String = Nothing
        Try
            ' The box offers "1" as default; Cancel returns an empty string, which equals Nothing,
            ' so nothing is renamed.
            AddSheetName = InputBox("Enter the Sheet Name", "Rename Sheet", CStr(1))
        Catch ex As Exception
            AddSheetName = Nothing
        End Try

        If AddSheetName <> Nothing Then
            GlobalVariable1.objExcel.ActiveWorkbook.Sheets(CopySheet).name = AddSheetName
            Globals.ThisAddIn.Application.DisplayAlerts = False
            GlobalVariable1.objExcel.activeworkbook.save()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.WBListBox.Items.Remove(CopySheet)
            ' The name is read back from Excel rather than using the typed text, and the new entry
            ' goes to the end of the list.
            CopySheet = GlobalVariable1.objExcel.ActiveWorkbook.Sheets(AddSheetName).name
            Me.WBListBox.Items.Add(CopySheet)
            ' This exit skips the cursor reset below, which runs only when the rename is
            ' cancelled.
            Exit Sub
        End If
        Me.Cursor = Cursors.Default
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
    End Sub
    Private Sub WBHU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WBHU.Click
        CopySheet = Trim(Me.WBListBox.SelectedItem.ToString)

        If CopySheet = GlobalVariable1.WBName Then
            MessageBox.Show("The active WorkBook cannot be hide", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Exit Sub
        End If
        ' An entry already marked hidden is left alone; UnHide_Click handles it.
        If CopySheet.EndsWith("(Hide)") Then
            Exit Sub
        End If
        ' Visible returns an XlSheetVisibility value, and True converts to -1, the visible value,
        ' so any other state, including very hidden, takes the Else branch and is made visible
        ' without changing the list.
        If GlobalVariable1.objExcel.ActiveWorkbook.Sheets(CopySheet).Visible = True Then
            ' False converts to 0, the hidden state.
            GlobalVariable1.objExcel.ActiveWorkbook.Sheets(CopySheet).Visible = False
            Me.WBListBox.Items.Remove(Me.WBListBox.SelectedItem.ToString)
            Me.WBListBox.Items.Add(CopySheet & "(Hide)")
        Else
            GlobalVariable1.objExcel.ActiveWorkbook.Sheets(CopySheet).Visible = True
        End If
    End Sub
    Private Sub UnHide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnHide.Click
        If Not Me.WBListBox.SelectedItem.ToString.EndsWith("(Hide)") Then
            Exit Sub
        End If
        ' Strips the six-character suffix through late binding on the selected item.
        CopySheet = Trim(Me.WBListBox.SelectedItem.Substring(0, Me.WBListBox.SelectedItem.Length - 6))

        ' If the sheet is already visible it is hidden instead and the list stays unchanged;
        ' otherwise it is shown and its entry is replaced by the plain name at the end of the
        ' list.
        If GlobalVariable1.objExcel.ActiveWorkbook.Sheets(CopySheet).Visible = True Then
            GlobalVariable1.objExcel.ActiveWorkbook.Sheets(CopySheet).Visible = False
        Else
            GlobalVariable1.objExcel.ActiveWorkbook.Sheets(CopySheet).Visible = True
            Me.WBListBox.Items.Remove(Me.WBListBox.SelectedItem.ToString)
            Me.WBListBox.Items.Add(CopySheet)
        End If
    End Sub
    Private Sub WBNewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WBNewButton.Click
        ' The new workbook becomes the active one, which the later SaveAs relies on.
        Globals.ThisAddIn.Application.Workbooks.Add()
        Me.Close()
        ' Lets the closed form leave the screen before the save dialog opens.
        Application.DoEvents()
        If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        ' An empty FileName equals Nothing here, so the new workbook stays unsaved.
        If SaveFileDialog1.FileName = Nothing Then
            Exit Sub

        End If

        Globals.ThisAddIn.Application.DisplayAlerts = False
        ' With alerts off, SaveAs does not ask before replacing an existing file.
        Globals.ThisAddIn.Application.ActiveWorkbook.saveas(SaveFileDialog1.FileName)
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub

    Private Sub WBOpenButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WBOpenButton.Click
        OpenFileDialog1.InitialDirectory = "C:\"
        OpenFileDialog1.Multiselect = True
        OpenFileDialog1.Filter = "Excel File|*.xlsx|"" |*.xls"
        ' This assignment replaces the previous filter, so the dialog lists all files.
        OpenFileDialog1.Filter = "All Files|*.*"
        OpenFileDialog1.Title = "Open a Excel File"
        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        ' Files open in selection order, and the last one opened ends up active.
        For Each OpenFileName As String In OpenFileDialog1.FileNames
            Globals.ThisAddIn.Application.Workbooks.Open(OpenFileName)
        Next
        Me.Close()
        Application.DoEvents()
    End Sub

    Private Sub WBCloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WBCloseButton.Click
        Me.Close()
    End Sub

    Private Sub WBCloseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WBCloseAll.Click
        Globals.ThisAddIn.Application.DisplayAlerts = False
        ' Closes only the active workbook and discards unsaved changes, with no Excel prompt.
        Globals.ThisAddIn.Application.ActiveWorkbook.Close(False)
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Me.Close()

    End Sub

    Private Sub WBSaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WBSaveButton.Click
        Dim Response = MsgBox("Do you want to save the workbook?", MsgBoxStyle.OkCancel)
        If Response = MsgBoxResult.Ok Then
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Globals.ThisAddIn.Application.DisplayAlerts = True

        End If
    End Sub

    Private Sub WBSaveAsButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WBSaveAsButton.Click
        Dim Response = MsgBox("Do you want to save the workbook in a different location?", MsgBoxStyle.YesNo)
        SaveFileDialog1.Filter = "Excel File|*.xlsx|"" |*.xls"
        SaveFileDialog1.Title = "Save a Excel File"
        ' 6 is the Yes result of MsgBox; No leaves the workbook unsaved.
        If Response = 6 Then

            If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            If SaveFileDialog1.FileName = Nothing Then
                Exit Sub
            End If
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ActiveWorkbook.saveas(SaveFileDialog1.FileName)
            Globals.ThisAddIn.Application.DisplayAlerts = True

        Else
            Exit Sub
        End If
    End Sub

    Private Sub WBHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WBHelp.Click
        ' The two help files use topic names that differ only in letter case.
        If GlobalVariable1.eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_TS, HelpNavigator.Topic, "WorkbookNavigator.html")
        Else
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "WorkBookNavigator.html")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As System.Object, e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using frmquicktip As New Frm_TipOftheDay()
            frmquicktip.ShowDialog()
        End Using
    End Sub
End Class
