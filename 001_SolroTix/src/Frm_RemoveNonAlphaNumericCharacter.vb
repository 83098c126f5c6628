' Rewrites cell text on the active Excel sheet by passing each value through REMOVEALPHANUMERIC
' and writing the result back. It works either on chosen header fields, in place or on a copied
' "_Dup" column, or on the current selection. Loading fills the field list from gCFOrderFields and
' prefills the range boxes from the Excel selection. OK saves an undo copy of the workbook, then
' selects each target range and calls RemoveNonAlphaNumericCharacter, which always works on
' whatever Excel currently has selected. Option Compare Text makes this file's string comparisons
' case-insensitive.
Option Compare Text

Imports System.IO
Imports Microsoft.Office.Interop.Excel

Public Class Frm_RemoveNonAlphaNumericCharacter

    Private Sub Frm_RemoveNonAlphaNumericCharacter_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If (eCAAT_Pro_SelectState = True) Then
            QuickTip = "Remove Non AlphaNumeric Characters"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Remove Non AlphaNumeric Characters"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Remove Non AlphaNumeric Characters"
        Else
            QuickTip = "Remove Non AlphaNumeric Characters"
        End If
        Try
            Call Stylize(Me)
            ' The check is on gCFAllFields, but the list is filled from gCFOrderFields; an empty
            ' gCFAllFields disposes the form before any list or range box is filled.
            If (gCFAllFields.Count = 0) Then
                MessageBox.Show("No fields are available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Call Dispose()
                System.Windows.Forms.Application.DoEvents()
                Exit Sub
            End If

            Chk_SelectFlds.Items.Clear()
            For i As Integer = 0 To gCFOrderFields.Count - 1
                Chk_SelectFlds.Items.Add(gCFOrderFields(i))
            Next
        Catch ex As Exception

        End Try

        Try
            ' Selection.Address has the form "$B$2:$D$10". Stripping "$" and splitting on ":"
            ' gives "B2" and "D10". A single-cell selection has no second part, so index 1 throws;
            ' the starting box keeps its value and the ending box stays empty.
            Dim selectedaddress As String = Globals.ThisAddIn.Application.Selection.Address

            selectedaddress = selectedaddress.Replace("$", "")
            Txt_StartingRange.Text = (selectedaddress.Split(":"))(0)
            Txt_EndingRange.Text = (selectedaddress.Split(":"))(1)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' This handler and the one for Rb_SelectedRange set the same visibility either way, so one
    ''' radio change firing both leaves a consistent state. "Displays in" options apply only to
    ''' field mode.
    ''' </summary>
    Private Sub Rb_SelectedFields_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_SelectedFields.CheckedChanged
        If (Rb_SelectedFields.Checked = True) Then
            Grp_SelectFlds.Visible = True
            Grp_SelectedRange.Visible = False
            Grp_DisplaysIn.Enabled = True
        Else
            Grp_SelectFlds.Visible = False
            Grp_SelectedRange.Visible = True
            Grp_DisplaysIn.Enabled = False
        End If

    End Sub

    Private Sub Rb_SelectedRange_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_SelectedRange.CheckedChanged
        If (Rb_SelectedRange.Checked = True) Then
            Grp_SelectedRange.Visible = True
            Grp_SelectFlds.Visible = False
            Grp_DisplaysIn.Enabled = False
        Else
            Grp_SelectFlds.Visible = True
            Grp_SelectedRange.Visible = False
            Grp_DisplaysIn.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Delegates to SelectAll or UnSelectAll, passing the field list.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll.CheckedChanged
        If (Chk_SelectAll.Checked = True) Then
            SelectAll(Chk_SelectFlds)
        Else
            UnSelectAll(Chk_SelectFlds)
        End If
    End Sub

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        ' Excel alerts and screen redraw stay off until the cleanup at the end of this handler
        ' turns them back on.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            If (Rb_SelectedFields.Checked = True) Then
                If (Chk_SelectFlds.CheckedItems.Count = 0) Then
                    MessageBox.Show("Please select atleast one field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

            ' In range mode the two boxes are only checked for being non-empty. The cells
            ' processed are the current Excel selection.
            If (Rb_SelectedRange.Checked = True) Then
                If (Trim(Txt_StartingRange.Text) = "") Then
                    MessageBox.Show("Please select/enter starting range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf (Trim(Txt_EndingRange.Text) = "") Then
                    MessageBox.Show("Please select/enter ending range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

            Dim gCurrentFileName_undo As String() = Nothing
            UndoFileLocation = Nothing
            UndoFileName = Nothing
            Try
                '-----------------------UNDO----------------------
                Dim undo_dir As String = Nothing
                undo_dir = "C:\ProgramData\PRISAREX\eCAAT\" + System.Environment.UserName + "\UndoFiles"
                UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                ' Splitting at the last dot keeps inner dots in the base name, so "Q1.data.xlsx"
                ' becomes "Q1.data_undo.xlsx" in the per-user UndoFiles folder. A name with no dot
                ' yields one part, index 1 throws, and no undo copy is saved; UndoFileLocation
                ' then stays Nothing.
                gCurrentFileName_undo = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
                gCurrentFileName_undo(0) = gCurrentFileName_undo(0) + "_undo"
                ' Removes any earlier undo copy of the same name before SaveCopyAs writes the new
                ' one.
                File.Delete(undo_dir + "\" + gCurrentFileName_undo(0) + "." + gCurrentFileName_undo(1))
                UndoFileLocation = undo_dir + "\" + gCurrentFileName_undo(0) + "." + gCurrentFileName_undo(1) + ""
                CType(Globals.ThisAddIn.Application.ActiveWorkbook, _Workbook).SaveCopyAs(UndoFileLocation)
            Catch ex As Exception

            End Try


            Call STartProgressBar()
            If (Rb_SelectedFields.Checked = True) Then
                ' This row count serves as the last data row in the range strings below, which
                ' holds when the used range starts at row 1. It is read once, before any columns
                ' are added.
                Dim LRow As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Dim LCol As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

                For ji = 0 To Chk_SelectFlds.CheckedItems.Count - 1
                    ' Read on every pass because earlier passes in new-column mode add a column.
                    Dim LastColItems As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Dim nputValue As String = Nothing
                    Dim columnName As String = Nothing
                    nputValue = Chk_SelectFlds.CheckedItems(ji).ToString

                    Globals.ThisAddIn.Application.Rows.Item("1:1").Select()
                    ' Searches row 1 for a cell whose whole text equals the field name, ignoring
                    ' case. If no header matches, Find returns Nothing, Select throws, and the
                    ' outer Catch shows the error and skips the remaining fields.
                    Globals.ThisAddIn.Application.Selection.Find(What:=nputValue, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()


                    columnName = Globals.ThisAddIn.Application.Selection.Address
                    ' The REMOVEALPHA result of the header address is used as the column letter in
                    ' the range strings below.
                    columnName = REMOVEALPHA(columnName)

                    If (Rb_ExistingColumn.Checked = True) Then
                        ' With column C and LRow 50 this selects "C2:C50", which leaves the header
                        ' row out.
                        Globals.ThisAddIn.Application.Range("" & columnName & "2:" & columnName & "" & CStr(LRow) & "").Select()
                    ElseIf (Rb_NewColumn.Checked = True) Then
                        If (Rb_NextToSelectedColumn.Checked = True) Then
                            Dim addin_r As Integer
                            ' The header found above is still selected, so a repeated header name
                            ' does not move the column past a later match.
                            For c = 1 To LastColItems
                                ' addin_r ends as the header's column plus one, for example 4 for
                                ' a header in column 3.
                                If (c = Globals.ThisAddIn.Application.Selection.Column) Then
                                    addin_r = c + 1
                                End If
                            Next

                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & columnName & ":" & columnName & "").Select()
                            Globals.ThisAddIn.Application.Selection.Copy()
                            ' Inserting the copied column at the header's position shifts the
                            ' source right. Columns addin_r-1 and addin_r then hold identical
                            ' data, and the header at addin_r gets the "_Dup" suffix.
                            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight)
                            Globals.ThisAddIn.Application.CutCopyMode = False

                            Dim columnname_dup As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, addin_r).Value
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, addin_r).Value = columnname_dup + "_Dup"

                            Globals.ThisAddIn.Application.Rows.Item("1:1").Select()
                            ' Searching again for the "_Dup" header gives the copy's column for
                            ' the range to process.
                            Globals.ThisAddIn.Application.Selection.Find(What:=columnname_dup + "_Dup", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()

                            Dim columnName_New = Globals.ThisAddIn.Application.Selection.Address
                            columnName_New = REMOVEALPHA(columnName_New)
                            Globals.ThisAddIn.Application.Range("" & columnName_New & "2:" & columnName_New & "" & LRow & "").Select()

                        ElseIf (Rb_LastAsColumn.Checked = True) Then
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & columnName & ":" & columnName & "").Select()
                            Globals.ThisAddIn.Application.Selection.Copy()
                            ' With 8 used columns the copy is pasted into column 9.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, LastColItems + 1).Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Paste()
                            Globals.ThisAddIn.Application.CutCopyMode = False

                            Dim columnname_dup As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, LastColItems + 1).Value
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, LastColItems + 1).Value = columnname_dup + "_Dup"

                            Globals.ThisAddIn.Application.Rows.Item("1:1").Select()
                            Globals.ThisAddIn.Application.Selection.Find(What:=columnname_dup + "_Dup", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()

                            Dim columnName_New = Globals.ThisAddIn.Application.Selection.Address
                            columnName_New = REMOVEALPHA(columnName_New)
                            Globals.ThisAddIn.Application.Range("" & columnName_New & "2:" & columnName_New & "" & LRow & "").Select()
                        End If
                    End If

                    ' Processes whatever range the branch above selected, or the header cell alone
                    ' when no column option is chosen.
                    Call RemoveNonAlphaNumericCharacter()
                Next

                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                Globals.ThisAddIn.Application.Range("A1").Select()
            ElseIf (Rb_SelectedRange.Checked = True) Then
                Call RemoveNonAlphaNumericCharacter()
            End If

        Catch ex As Exception
            ' Any failure is reported, and the cleanup below still runs.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
        Globals.ThisAddIn.Application.Range("A1").Select()
        Me.Close()
        ' Ends the progress bar started before processing and gives Excel back its alerts and
        ' redraw.
        Call EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub RemoveNonAlphaNumericCharacter()
        Try
            ' Rows and columns are counted on the current selection, and cells are addressed
            ' relative to it below.
            Dim noOfRows As Integer = Globals.ThisAddIn.Application.Selection.Rows.Count
            Dim noOfCols As Integer = Globals.ThisAddIn.Application.Selection.Columns.Count

            Dim startCol As Long = Globals.ThisAddIn.Application.ActiveCell.Column

            ' 1048576 is the row count of an entire worksheet column. A whole-column selection is
            ' cut down to the used range's last row so that empty rows are not walked.
            If (noOfRows = 1048576) Then
                noOfRows = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            End If
            ' For a range selected with Range().Select, the active cell is its top-left cell, so
            ' startRow is the selection's first row.
            Dim startRow As Integer = Globals.ThisAddIn.Application.ActiveCell.Row

            For i = 1 To noOfRows
                For j = 1 To noOfCols
                    ' When the selection starts on row 1, that row is treated as headers. Raising
                    ' the loop variable i skips it. For a 3×2 selection at A1, the first step
                    ' moves to cell (2,1), column 2 then takes the Else branch at i=2, and the
                    ' outer loop goes on with row 3. A one-row selection at row 1 exits without
                    ' changing anything.
                    If i = 1 And startRow = 1 Then
                        i = i + 1
                        If i > noOfRows Then Exit For
                        Dim vle = Globals.ThisAddIn.Application.Selection.Cells(i, j)

                        Try
                            Dim vleDT As String = Globals.ThisAddIn.Application.Selection.cells(i, j).GetType.ToString

                            ' The leading apostrophe makes Excel keep the result as text. An empty
                            ' cell's value is Nothing, so ToString throws, and the Catch leaves
                            ' that cell unchanged.
                            Globals.ThisAddIn.Application.Selection.Cells(i, j).value = "'" & REMOVEALPHANUMERIC(Globals.ThisAddIn.Application.Selection.Cells(i, j).value.ToString)
                        Catch ex As Exception

                        End Try
                        vle = Nothing
                    Else
                        Dim vle = Globals.ThisAddIn.Application.Selection.Cells(i, j)

                        Try
                            Dim vleDT As String = VarType(Globals.ThisAddIn.Application.Selection.cells(i, j).value)

                            ' Same write as for the first data row. Each cell is tried on its own,
                            ' so one failure does not stop the walk.
                            Globals.ThisAddIn.Application.Selection.Cells(i, j).value = "'" & REMOVEALPHANUMERIC(Globals.ThisAddIn.Application.Selection.Cells(i, j).value.ToString)
                        Catch ex As Exception

                        End Try
                        vle = Nothing
                    End If
                Next
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        ' Restores Excel's alerts and redraw in case they were left off.
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        ' Picks the help file by product flag, checking BI, then Pro, then TS, then the default.
        ' The topic anchor is the same in each case.
        If (eCAAT_BI_SelectState = True) Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Remove.html#IDH_RemoveSNANC")
        ElseIf (eCAAT_Pro_SelectState = True) Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "Remove.html#IDH_RemoveSNANC")
        ElseIf (eCAAT_TS_SelectState = True) Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "Remove.html#IDH_RemoveSNANC")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Remove.html#IDH_RemoveSNANC")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using frm As New Frm_TipOftheDay
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub Rb_ExistingColumn_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExistingColumn.CheckedChanged
        ' Column placement options apply only when writing to a new column. Rb_NewColumn's handler
        ' enables them again.
        If (Rb_ExistingColumn.Checked = True) Then
            Grp_AddIn.Enabled = False
        End If
    End Sub

    Private Sub Rb_NewColumn_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_NewColumn.CheckedChanged
        If (Rb_NewColumn.Checked = True) Then
            Grp_AddIn.Enabled = True
        End If
    End Sub
End Class
