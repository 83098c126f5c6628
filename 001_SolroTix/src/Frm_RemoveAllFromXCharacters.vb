' Truncates cell values on the active Excel sheet so each value keeps only its first N characters,
' N being the digits typed into Txt_CharToDelete. The load handler fills the field list from the
' globals and seeds the range boxes from the current selection. The radio buttons switch between a
' field mode and a row-range mode. In field mode, Btn_OK_Click finds each checked header in row 1,
' may duplicate its column, selects the data cells below it and then calls
' RemoveAllFromXCharacters, which reads the active cell and selection left behind. Before
' trimming, a copy of the workbook is saved for undo.
Option Compare Text
Imports System.IO
Imports Excel = Microsoft.Office.Interop.Excel

Public Class Frm_RemoveAllFromXCharacters

    Private Sub Frm_RemoveAllFromXCharacters_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' All three branches set the same tip text; only the help file chosen in Btn_Help_Click
        ' differs by state.
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Remove All From 'X' Characters"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Remove All From 'X' Characters"
        Else
            QuickTip = "Remove All From 'X' Characters"
        End If
        Try
            Call Stylize(Me)
            ' With no fields the form disposes itself and leaves at once, so the field list is
            ' never filled.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields are available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()
                Application.DoEvents()
                Exit Sub
            End If
            Chk_SelectFlds.Items.Clear()
            ' The list is filled from gCFOrderFields even though the empty check above looks at
            ' gCFAllFields.
            For K As Integer = 0 To gCFOrderFields.Count - 1
                Chk_SelectFlds.Items.Add(gCFOrderFields(K))
            Next
        Catch ex As Exception
        End Try

        Try
            Dim ActiveCellAddress As String
            ' An address such as "$B$2:$D$20" becomes "B2" and "D20". A single cell has no colon,
            ' so index 1 throws, the error is swallowed and the ending box keeps its old text.
            ActiveCellAddress = Globals.ThisAddIn.Application.Selection.Address
            ActiveCellAddress = ActiveCellAddress.Replace("$", "")
            Txt_StartingRange.Text = ActiveCellAddress.Split(":")(0)
            Txt_EndingRange.Text = ActiveCellAddress.Split(":")(1)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Each option's handler also runs when it is unchecked, so the Else branch mirrors the other
    ''' option's layout.
    ''' </summary>
    Private Sub Rb_SelectedFields_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_SelectedFields.CheckedChanged
        If Rb_SelectedFields.Checked = True Then
            Grp_SelectFlds.Visible = True
            Grp_SelectedRange.Visible = False
            Grp_DisplaysIn.Enabled = True
        Else
            Grp_SelectFlds.Visible = False
            Grp_SelectedRange.Visible = True
            Grp_DisplaysIn.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Mirrors Rb_SelectedFields_CheckedChanged; the output placement group only applies to field
    ''' mode.
    ''' </summary>
    Private Sub Rb_SelectedRange_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_SelectedRange.CheckedChanged
        If Rb_SelectedRange.Checked = True Then
            Grp_SelectedRange.Visible = True
            Grp_SelectFlds.Visible = False
            Grp_DisplaysIn.Enabled = False
        Else
            Grp_SelectFlds.Visible = True
            Grp_SelectedRange.Visible = False
            Grp_DisplaysIn.Enabled = True
        End If
    End Sub

    Private Sub Chk_SelectAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            SelectAll(Chk_SelectFlds)
        Else
            UnSelectAll(Chk_SelectFlds)
        End If
    End Sub

    Private Sub Btn_OK_Click(sender As System.Object, e As System.EventArgs) Handles Btn_OK.Click
        ' Alerts and screen updating stay off until the end of this method or until Cancel turns
        ' them back on.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            ' In VB a string equals Nothing when it is empty, so a blank or spaces-only count
            ' stops here.
            If Trim(Txt_CharToDelete.Text) = Nothing Then
                MessageBox.Show("Please enter value to delete 'X' characters", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If Rb_SelectedFields.Checked = True Then
                If Chk_SelectFlds.CheckedItems.Count = 0 Then
                    MessageBox.Show("Please select atleast one field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            If Rb_SelectedRange.Checked = True Then
                If Trim(Txt_StartingRange.Text) = "" Then
                    MessageBox.Show("Please select/enter starting range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If Trim(Txt_EndingRange.Text) = "" Then
                    MessageBox.Show("Please select/enter ending range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

            ' These are cleared first so that a failed copy below leaves no path from an earlier
            ' run.
            UndoFileLocation = Nothing
            UndoFileName = Nothing
            Try
                Dim sUndoFileLocation As String
                sUndoFileLocation = Nothing
                ' The undo copy is the workbook name with "_undo" before the last dot, e.g.
                ' "Audit.xlsx" becomes "Audit_undo.xlsx". Any older copy is deleted first. Any
                ' failure here is swallowed and the trim still runs.
                sUndoFileLocation = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"
                UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                Dim ActWkBk() As String
                ActWkBk = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
                ActWkBk(0) = ActWkBk(0) & "_undo"
                File.Delete(sUndoFileLocation & "\" & ActWkBk(0) & "." & ActWkBk(1))
                UndoFileLocation = sUndoFileLocation & "\" & ActWkBk(0) & "." & ActWkBk(1) & ""
                Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)
            Catch ex As Exception
            End Try

            STartProgressBar()

            Dim TotalRows, TotalColumns As Integer
            Dim NewFldName As String
            If Rb_SelectedFields.Checked = True Then
                ' TotalRows is taken once from UsedRange and used as the last data row for every
                ' field.
                TotalRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                TotalColumns = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                For J As Integer = 0 To Chk_SelectFlds.CheckedItems.Count - 1
                    ' The column count is re-read for each field, so a column appended for one
                    ' field moves the next append one column further right.
                    TotalColumns = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Dim FieldName, ColName As String
                    Dim ColNumber As Integer
                    FieldName = Nothing
                    ColName = Nothing
                    FieldName = Chk_SelectFlds.CheckedItems(J).ToString

                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    ' Find looks for a whole, case-insensitive match of the header in row 1. If
                    ' the header is absent, Find returns Nothing, Select fails and the outer Catch
                    ' shows the error.
                    Globals.ThisAddIn.Application.Selection.Find(What:=FieldName, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                    ColName = Globals.ThisAddIn.Application.Selection.Address
                    ' The REMOVEALPHA result is used below as the column part of an A1 reference.
                    ColName = REMOVEALPHA(ColName)

                    If Rb_ExistingColumn.Checked = True Then
                        ' Row 1 holds headers, so only rows 2 to TotalRows are selected and
                        ' trimmed in place.
                        Globals.ThisAddIn.Application.Range(ColName & "2" & ":" & ColName & TotalRows).Select()
                    ElseIf Rb_NewColumn.Checked = True Then
                        If Rb_NextToSelectedColumn.Checked = True Then
                            ' The header found above is still selected, so a repeated header name
                            ' does not move the column past a later match.
                            For i As Integer = 1 To TotalColumns
                                NewFldName = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value
                                ' Only ColNumber matters here: it becomes one past the header's
                                ' column, e.g. a header in C (3) gives 4.
                                If i = Globals.ThisAddIn.Application.Selection.Column Then
                                    ColNumber = i + 1
                                End If
                            Next

                            Globals.ThisAddIn.Application.ActiveSheet.Columns(ColName & ":" & ColName & "").Select()
                            Globals.ThisAddIn.Application.Selection.Copy()
                            ' Inserting the copied column shifts the selected column one place
                            ' right, so columns C and D then hold the same data.
                            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)
                            Globals.ThisAddIn.Application.CutCopyMode = False

                            Dim HeaderName As String
                            HeaderName = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ColNumber).Value
                            ' The column at ColNumber gets the "_Dup" suffix, and that column is
                            ' the one trimmed.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ColNumber).Value = HeaderName & "_Dup"

                            'Find the Field Name Now:
                            Globals.ThisAddIn.Application.Rows("1:1").Select()
                            ' The renamed header is looked up again so its column reference can be
                            ' built like ColName above.
                            Globals.ThisAddIn.Application.Selection.Find(What:=HeaderName & "_Dup", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()

                            Dim LastCol As Object
                            LastCol = Globals.ThisAddIn.Application.Selection.Address
                            LastCol = REMOVEALPHA(LastCol)

                            Globals.ThisAddIn.Application.Range("" & LastCol & "2" & ":" & LastCol & "" & TotalRows & "").Select()

                        ElseIf Rb_LastAsColumn.Checked = True Then

                            Globals.ThisAddIn.Application.ActiveSheet.Columns(ColName & ":" & ColName & "").Select()
                            Globals.ThisAddIn.Application.Selection.Copy()

                            ' The copied whole column is pasted from row 1 of the first free
                            ' column, e.g. column F when 5 columns are used.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, TotalColumns + 1).Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Paste()
                            Globals.ThisAddIn.Application.CutCopyMode = False

                            Dim Fldname As String
                            Dim LastFldName As Object
                            Fldname = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, TotalColumns + 1).Value
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, TotalColumns + 1).Value = Fldname & "_Dup"

                            'Find the Field Name Now:
                            Globals.ThisAddIn.Application.Rows("1:1").Select()
                            Globals.ThisAddIn.Application.Selection.Find(What:=Fldname & "_Dup", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                            LastFldName = Globals.ThisAddIn.Application.Selection.Address
                            LastFldName = REMOVEALPHA(LastFldName)

                            Globals.ThisAddIn.Application.Range("" & LastFldName & "2" & ":" & LastFldName & "" & TotalRows & "").Select()

                        End If
                    End If
                    ' The helper works on the active cell and selection made just above, so this
                    ' call must follow the Select.
                    RemoveAllFromXCharacters()
                Next
                ' The fit is repeated after the Try block below, which also covers range mode.
                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                Globals.ThisAddIn.Application.Range("A1").Select()
            ElseIf Rb_SelectedRange.Checked = True Then
                ' In range mode the column comes from the active cell, and the text boxes supply
                ' only the first and last row.
                Dim Column As Long = Globals.ThisAddIn.Application.ActiveCell.Column
                Dim rowcount As Long = Globals.ThisAddIn.Application.Selection.Rows.Count
                Dim CharToDelete As String
                Dim StartingRange, EndingRange As String
                Dim RowNumber As Long
                CharToDelete = CInt(Txt_CharToDelete.Text)
                StartingRange = Trim(Txt_StartingRange.Text)
                EndingRange = Trim(Txt_EndingRange.Text)
                ' The REMOVENUMERIC results are converted with CLng as row numbers. Text that does
                ' not convert raises and is reported by the outer Catch.
                StartingRange = REMOVENUMERIC(StartingRange)
                EndingRange = REMOVENUMERIC(EndingRange)

                ' Both ends are inclusive, e.g. rows 2 through 20.
                For RowNumber = CLng(StartingRange) To CLng(EndingRange)
                    Try

                        Dim CVal As Object
                        Dim CVal1 As String

                        CVal = Globals.ThisAddIn.Application.ActiveSheet.Cells(RowNumber, Column).value

                        CVal1 = Nothing
                        ' The same rule as RemoveAllFromXCharacters applies: only values at least
                        ' N characters long are cut, and a failing cell is skipped.
                        If Len(Globals.ThisAddIn.Application.ActiveSheet.Cells(RowNumber, Column).value) >= CharToDelete Then
                            CVal1 = Microsoft.VisualBasic.Left(CVal, CharToDelete)
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(RowNumber, Column).value = CVal1
                        End If
                    Catch ex As Exception
                    End Try
                Next
            End If

        Catch ex As Exception
            ' Any error ends the whole run, but the cleanup after this block still executes.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        '9. Finally, reset the active cell to A1 for all the below operation.
        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
        Globals.ThisAddIn.Application.Range("A1").Select()

        ' The form closes before the progress bar is ended and the Excel settings are restored.
        Me.Close()
        EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Cuts each cell in the active column to its leftmost N characters. It starts at row 2 and
    ''' covers as many rows as the current selection has.
    ''' </summary>
    Private Sub RemoveAllFromXCharacters()
        Dim Row As Long
        Dim Column As Long = Globals.ThisAddIn.Application.ActiveCell.Column
        Dim rowcount As Long = Globals.ThisAddIn.Application.Selection.Rows.Count
        Dim CharToDelete As String
        ' The CInt result is stored as text, and VB converts it back to a number when it is
        ' compared with Len below.
        CharToDelete = CInt(Txt_CharToDelete.Text)
        ' For a selection of rows 2 to 10 the count is 9, so Row runs from 2 to 10 and matches the
        ' selected cells.
        For Row = 2 To (rowcount) + 1
            Try
                Dim CVal As Object
                Dim CVal1 As String

                CVal = Globals.ThisAddIn.Application.ActiveSheet.Cells(Row, Column).value

                CVal1 = Nothing
                ' With N = 3, "ABCDEF" becomes "ABC", while "AB" is shorter than N and is left as
                ' it is.
                If Len(Globals.ThisAddIn.Application.ActiveSheet.Cells(Row, Column).value) >= CharToDelete Then
                    CVal1 = Microsoft.VisualBasic.Left(CVal, CharToDelete)
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(Row, Column).value = CVal1
                End If
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Closing here also turns back on the Excel alerts and screen updating that an OK run may have
    ''' left off.
    ''' </summary>
    Private Sub Btn_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Help.Click
        If eCAAT_BI_SelectState = True Then
            ' The help file depends on the same state flags as the tip text in the load handler;
            ' the topic is the same in every case.
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Remove.html#IDH_RemoveAllX")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "Remove.html#IDH_RemoveAllX")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Remove.html#IDH_RemoveAllX")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As System.Object, e As System.EventArgs) Handles Btn_QuickTip.Click
        ' The tip form is shown modally, and Using disposes it when it closes.
        Using objfrmqt As New Frm_TipOftheDay
            objfrmqt.ShowDialog()
        End Using
    End Sub

    Private Sub Txt_CharToDelete_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_CharToDelete.KeyPress
        ' Backspace is let through. Any other key outside the character codes for '0' to '9' is
        ' swallowed, so only digits can be typed.
        If Asc(e.KeyChar) = Keys.Back Then
        ElseIf Asc(e.KeyChar) < Keys.D0 Or Asc(e.KeyChar) > Keys.D9 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Editing the existing column needs no placement choice, so the placement group is disabled.
    ''' </summary>
    Private Sub Rb_ExistingColumn_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_ExistingColumn.CheckedChanged
        If Rb_ExistingColumn.Checked = True Then
            Grp_AddIn.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Writing to a new column turns the placement group (next to the field or as the last column)
    ''' back on.
    ''' </summary>
    Private Sub Rb_NewColumn_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_NewColumn.CheckedChanged
        If Rb_NewColumn.Checked = True Then
            Grp_AddIn.Enabled = True
        End If
    End Sub
End Class
