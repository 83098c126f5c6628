' Splits the active worksheet into new sheets, one for each chosen value of a field. Picking a
' field queries the workbook file s through OleDb for that column's distinct non-blank values,
' which fill a grid and then a checked list; ticking values fills the primary-sheet list. OK
' filters the active sheet by each ticked value, pastes the visible rows into a new sheet, then
' selects the primary sheet and saves. Data is shared through globals: s, tabname, gCFOrderFields
' and CompareNColumn_Status. Option Compare Text makes every string = here case-insensitive, so
' the placeholder checks and the primary match ignore case.
Option Compare Text

Imports Microsoft.Office.Interop.Excel
Imports System.Data.OleDb


Public Class Frm_ExtractCompareNColumnMultiple

    Private Sub Frm_ExtractCompareNColumnMultiple_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If (eCAAT_Pro_SelectState = True) Then
            QuickTip = "CompareNColumn"
        Else
            QuickTip = "CompareNColumn"
        End If
        Stylize(Me)
        ' The sheet name is shown without the $ and quote characters, while the unchanged tabname
        ' is used in the SQL query.
        Cbo_ActiveSheet.Items.Clear()
        Dim Tab_Name As String = tabname
        Tab_Name = Tab_Name.Replace("$", "")
        Tab_Name = Tab_Name.Replace("'", "")
        Cbo_ActiveSheet.Items.Add(Tab_Name)
        Cbo_ActiveSheet.Focus()
        Cbo_ActiveSheet.SelectedIndex = 0
        Cbo_ActiveSheetFlds.Items.Clear()
        ' The placeholder sits at index 0, so setting SelectedIndex to 0 raises
        ' SelectedIndexChanged, and that handler returns at once on this item.
        Cbo_ActiveSheetFlds.Items.Add("--Please select field--")
        ' Fields are listed in gCFOrderFields order; the OK handler turns the chosen field's
        ' position in this same list into the AutoFilter field number.
        For x As Integer = 0 To gCFOrderFields.Count - 1
            Cbo_ActiveSheetFlds.Items.Add(gCFOrderFields(x))
        Next
        Cbo_ActiveSheetFlds.SelectedIndex = 0

        Cbo_PrimarySheet.Items.Clear()
        Cbo_PrimarySheet.Items.Add("-Select Primary Sheet-")
        Cbo_PrimarySheet.SelectedIndex = 0

    End Sub

    Private Sub Cbo_ActiveSheetFlds_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_ActiveSheetFlds.SelectedIndexChanged
        If (Cbo_ActiveSheetFlds.SelectedItem = "--Please select field--") Then
            Exit Sub
        End If
        Dim exSQLText As String = Nothing
        Dim oleCommand As New OleDbCommand
        Dim Mydt As New System.Data.DataTable
        Dim myDs As New DataSet
        Try
            Using exConn As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                exConn.Open()
                Mydt.Rows.Clear()
                Mydt.Columns.Clear()
                ' HDR=YES makes the first row the column names, and GROUP BY returns each value
                ' once: a column holding A, B, A and blanks yields the two rows A and B.
                exSQLText = "Select [" & Cbo_ActiveSheetFlds.SelectedItem.ToString & "] FROM [" & tabname & "] WHERE [" & Cbo_ActiveSheetFlds.SelectedItem.ToString & "] <> '' Group By [" & Cbo_ActiveSheetFlds.SelectedItem.ToString & "]"
                oleCommand = New OleDbCommand(exSQLText, exConn)
                Dim oleDB As New OleDbDataAdapter(oleCommand)
                oleDB.Fill(Mydt)
                oleCommand.Cancel()

                myDs.Tables.Add(Mydt)
                Dgv_Unique.DataSource = myDs.Tables(0)
            End Using
        Catch ex2 As Exception
            ' On failure the grid is bound to the whole dataset, which holds no table if the error
            ' came before the table was added.
            Dgv_Unique.DataSource = myDs
            MessageBox.Show(ex2.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        ' Ticked values from the previous field no longer apply, so the primary list goes back to
        ' only its placeholder.
        Cbo_PrimarySheet.Items.Clear()
        Cbo_PrimarySheet.Items.Add("-Select Primary Sheet-")
        Cbo_PrimarySheet.SelectedIndex = 0

        Chlb_ExtractData.Items.Clear()
        Dim Rcount As Integer = Dgv_Unique.Rows.Count - 1
        For c As Integer = 0 To Rcount
            Try
                ' If reading the first cell throws, the Catch falls back to the row's second cell.
                Dim item As String = Dgv_Unique.Rows.Item(c).Cells(0).Value
                Chlb_ExtractData.Items.Add(item)
            Catch ex As Exception
                Dim Subitem As String = Dgv_Unique.Rows.Item(c).Cells(1).Value
                Chlb_ExtractData.Items.Add(Subitem)
            End Try
        Next
    End Sub

    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click
        Try

            ' Stays Nothing when none of the three count buttons is checked.
            CompareNColumn_Status = Nothing
            If Rb_ByTwoFiles.Checked = True Then
                CompareNColumn_Status = "TwoFiles"
            ElseIf Rb_ByThreeFiles.Checked = True Then
                CompareNColumn_Status = "ThreeFiles"
            ElseIf Rb_ByFourFiles.Checked = True Then
                CompareNColumn_Status = "FourFiles"
            End If

            ' In active-sheet mode nothing is extracted and the form just closes.
            If Rb_ActiveSheet.Checked = True Then

            Else
                If Cbo_ActiveSheetFlds.SelectedItem = "--Please select field--" Then
                    MessageBox.Show("Please select valid field to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' Only an empty selection is refused, so one ticked value is enough to go on.
                If Chlb_ExtractData.CheckedItems.Count = 0 Then
                    MessageBox.Show("Please select two data to extract", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If Cbo_PrimarySheet.SelectedItem = "-Select Primary Sheet-" Then
                    MessageBox.Show("Please select primary sheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' Alerts and screen updating stay off for the whole run; the outer Catch switches
                ' both back on when an error escapes.
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Dim wsName As String = Globals.ThisAddIn.Application.ActiveSheet.Name
                Dim lstRow As Integer = 0
                ' The used range's row count becomes the bottom row of the filter range, so 500
                ' used rows give $A$1:$X$500 for column X.
                lstRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                STartProgressBar()
                Dim Fld_No As String = ""
                Dim PrimarySheet As Object = Nothing
                Try

                    ' Fld_No is the 1-based position of the field in gCFOrderFields. AutoFilter
                    ' counts fields from column A of the range, so this only lines up when the
                    ' list follows the sheet's column order. If no name matches, Fld_No stays an
                    ' empty string.
                    For F = 0 To gCFOrderFields.Count - 1
                        If Cbo_ActiveSheetFlds.SelectedItem.ToString = gCFOrderFields.Item(F).ToString Then
                            Fld_No = F + 1
                        End If
                    Next
                Catch ex As Exception

                End Try

                For i = 0 To Chlb_ExtractData.CheckedItems.Count - 1

                    Globals.ThisAddIn.Application.Rows("1:1").Select

                    ' This searches row 1 for the header. xlWhole matches only a header equal to
                    ' the field name, starting after the active cell.
                    Globals.ThisAddIn.Application.Selection.Find(What:=Cbo_ActiveSheetFlds.SelectedItem.ToString, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt:= _
                    XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:= _
                    XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select
                    Dim Analysiscolumn As String
                    Analysiscolumn = Globals.ThisAddIn.Application.Selection.Address
                    ' The result is used as the column part of the references below: "1" is
                    ' appended to it for the header cell, and it is the right edge of the filter
                    ' range.
                    Analysiscolumn = REMOVEALPHA(Analysiscolumn)
                    Globals.ThisAddIn.Application.Range(Analysiscolumn & "1").Select
                    ' AutoFilter with no arguments toggles the filter. On later passes this clears
                    ' the filter left by the previous value before the next criterion is applied.
                    Globals.ThisAddIn.Application.Selection.AutoFilter()
                    With Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$" & Analysiscolumn & "$" & lstRow & "")
                        .AutoFilter(Field:=Fld_No, Criteria1:=Chlb_ExtractData.CheckedItems(i).ToString)
                    End With


                    Try
                        Try
                            ' Only the rows that are still visible are copied: the header plus the
                            ' rows equal to the ticked value.
                            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.SpecialCells(XlCellType.xlCellTypeVisible).Copy()
                            Dim WS_Rename As String = Globals.ThisAddIn.Application.ActiveSheet.name
                            Dim ws_newname As String = Chlb_ExtractData.CheckedItems(i).ToString
                            ws_newname = ListOfSheetNames(ws_newname)
                            Try
                                ' The new sheet is placed after the source sheet and becomes
                                ' active. Each pass returns to the source sheet first, so for
                                ' ticked A then B the order becomes source, B, A.
                                Globals.ThisAddIn.Application.Sheets.Add(, Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name), , )
                                ' The reference is taken before pasting and renaming, so the
                                ' primary sheet is still found if the rename fails.
                                If Chlb_ExtractData.CheckedItems(i).ToString = Cbo_PrimarySheet.SelectedItem.ToString Then PrimarySheet = Globals.ThisAddIn.Application.ActiveSheet
                                Globals.ThisAddIn.Application.ActiveSheet.Paste()
                                ' Renaming comes after the paste. A name Excel refuses raises an
                                ' error, which the Catch below reports.
                                Globals.ThisAddIn.Application.ActiveSheet.name = ws_newname
                                Globals.ThisAddIn.Application.CutCopyMode = False
                                ' Every extract sheet gets the same tab color index.
                                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                            Catch ex2 As Exception
                                Globals.ThisAddIn.Application.CutCopyMode = False
                                ' A sheet that got no data is removed; one whose renaming failed keeps
                                ' the rows under its default name.
                                If Globals.ThisAddIn.Application.ActiveSheet.Name <> wsName AndAlso Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.UsedRange) = 0 Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Delete()
                                End If
                                MessageBox.Show(ex2.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End Try
                        Catch ex1 As Exception

                        End Try

                    Catch ex As Exception

                    End Try
                    ' Find and AutoFilter act on the active sheet and selection, so the source
                    ' sheet must be active again before the next value.
                    Globals.ThisAddIn.Application.Sheets(wsName).Select
                    Globals.ThisAddIn.Application.Range("A1").Select

                Next
                Globals.ThisAddIn.Application.Sheets(wsName).Select
                Globals.ThisAddIn.Application.Range("A1").Select
                ' This toggles the last filter off, leaving the source sheet unfiltered.
                Globals.ThisAddIn.Application.Selection.AutoFilter()
                ' If no sheet was recorded as primary this fails, and the outer Catch ends the
                ' progress bar and shows the error.
                PrimarySheet.Select
                Globals.ThisAddIn.Application.ActiveWorkbook.Save() ' the extracted sheets are read next through OleDb, from the file

            End If

            Me.Close()
            EndProgressBar()
        Catch ex As Exception
            EndProgressBar()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the check state changes, so the item being clicked is not yet Checked
    ''' in this scan. The SelectedIndexChanged handler runs the same scan after the click. Unticking
    ''' removes the value from the primary list.
    ''' </summary>
    Private Sub Chlb_ExtractData_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles Chlb_ExtractData.ItemCheck
        Try
            For vMain As Integer = 0 To Chlb_ExtractData.Items.Count - 1
                Dim x As CheckState
                x = Chlb_ExtractData.GetItemCheckState(vMain)
                If x = (CheckState.Checked) Then
                    If Cbo_PrimarySheet.Items.Contains(Chlb_ExtractData.Items(vMain).ToString) Then

                    Else
                        Cbo_PrimarySheet.Items.Add(Chlb_ExtractData.Items(vMain).ToString)

                    End If

                End If
            Next
            ' NewValue holds the state the item is about to get. Removing the selected entry
            ' leaves SelectedIndex at -1, so the placeholder is selected again.
            If e.NewValue = CheckState.Unchecked Then
                Cbo_PrimarySheet.Items.Remove(Chlb_ExtractData.Items(e.Index).ToString)
                If Cbo_PrimarySheet.SelectedIndex = -1 Then Cbo_PrimarySheet.SelectedIndex = 0
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This runs after the click has applied the check, so the item just ticked is added to the
    ''' primary list here. Contains keeps each value in the list once.
    ''' </summary>
    Private Sub Chlb_ExtractData_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chlb_ExtractData.SelectedIndexChanged
        Try
            For vMain As Integer = 0 To Chlb_ExtractData.Items.Count - 1
                Dim x As CheckState
                x = Chlb_ExtractData.GetItemCheckState(vMain)
                If x = (CheckState.Checked) Then
                    If Cbo_PrimarySheet.Items.Contains(Chlb_ExtractData.Items(vMain).ToString) Then

                    Else
                        Cbo_PrimarySheet.Items.Add(Chlb_ExtractData.Items(vMain).ToString)

                    End If

                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Rb_ExtractData_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_ExtractData.CheckedChanged
        ' Each handler acts only for the radio button that became checked; the one being cleared
        ' does nothing.
        If Rb_ExtractData.Checked = True Then
            GroupBox2.Enabled = True
        End If
    End Sub

    Private Sub Rb_ActiveSheet_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_ActiveSheet.CheckedChanged
        If Rb_ActiveSheet.Checked = True Then
            GroupBox2.Enabled = False
        End If
    End Sub


    Private Sub btn_Help_Click(sender As System.Object, e As System.EventArgs) Handles btn_Help.Click
        ' Both help files are opened at the same topic; the flag only chooses the file.
        If (eCAAT_Pro_SelectState = True) Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "CompareNColumn.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "CompareNColumn.html")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip dialog once it has been closed.
        Using f As New Frm_TipOftheDay
            f.ShowDialog()
        End Using
    End Sub
End Class
