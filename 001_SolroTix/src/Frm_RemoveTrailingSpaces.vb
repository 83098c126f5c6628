' Strips trailing whitespace from text cells on the active Excel sheet, either in columns picked
' by header name or in the current selection. Load fills the field checklist from the shared field
' lists and prefills the range boxes from the selection. OK saves an undo copy of the workbook,
' then for each checked field finds its header in row 1, selects its data cells (in place or in a
' "_Dup" copy of the column), and calls RemoveTrailingSpaces, which works only on whatever is
' selected at that moment. Each step hands its result to the next through Excel's Selection and
' ActiveCell, so the Select calls must stay in the order shown.
Option Compare Text
Imports System.IO
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Excel.Sheets
Public Class Frm_RemoveTrailingSpaces
    ''' <summary>
    ''' Styles the form, then lists gCFOrderFields in the checklist in their stored order; the
    ''' emptiness test uses gCFAllFields instead.
    ''' </summary>
    Private Sub Frm_RemoveTrailingSpaces_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If eCAAT_BI_SelectState = True Then
            QuickTip = "Trailing Spaces"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Trailing Spaces"
        Else
            QuickTip = "Trailing Spaces"
        End If

        Try
            Call Stylize(Me)

            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields are available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' With no fields the form disposes itself and returns, so neither the checklist
                ' nor the range boxes are filled.
                Me.Dispose()
                System.Windows.Forms.Application.DoEvents()
                Exit Sub
            End If

            Me.Chk_SelectFlds.Items.Clear()
            For i As Integer = 0 To gCFOrderFields.Count - 1
                Me.Chk_SelectFlds.Items.Add(gCFOrderFields(i))
            Next

        Catch ex As Exception

        End Try
        Try
            ' An address such as "$B$2:$D$10" loses its dollar signs and splits into B2 and D10. A
            ' single cell like "$B$2" has no second part, so index 1 throws, the start box keeps
            ' B2, and the end box is left as it was.
            Dim selectionrange As String = Globals.ThisAddIn.Application.Selection.Address
            selectionrange = selectionrange.Replace("$", "")
            Txt_StartingRange.Text = selectionrange.Split(":")(0)
            Txt_EndingRange.Text = selectionrange.Split(":")(1)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This handler and the next mirror each other, so whichever radio fires, field mode shows the
    ''' checklist and enables Grp_DisplaysIn, while range mode shows the range boxes and disables
    ''' it.
    ''' </summary>
    Private Sub Rb_SelectedFields_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_SelectedFields.CheckedChanged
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

    Private Sub Rb_SelectedRange_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_SelectedRange.CheckedChanged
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
    
    ''' <summary>
    ''' Checks or clears every checklist item through the shared SelectAll and UnSelectAll helpers.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked Then
            Call SelectAll(Chk_SelectFlds)
        Else
            Call UnSelectAll(Chk_SelectFlds)
        End If
    End Sub

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        ' Alerts and redraws are off while the many Select, Copy and Insert calls below run; they
        ' are turned back on at the end of the method.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Dim countrows As Integer
        Dim countcolumns As Integer
        Dim newrow As Integer

        Try
            If Rb_SelectedFields.Checked Then
                If Chk_SelectFlds.CheckedItems.Count = 0 Then
                    MessageBox.Show("Please select atleast one field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            ElseIf Rb_SelectedRange.Checked Then
                ' In range mode the cells trimmed are the live Excel selection; the two boxes are
                ' only checked for being non-blank.
                If Trim(Txt_StartingRange.Text) = "" Then
                    MessageBox.Show("Please select/enter starting range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If Trim(Txt_EndingRange.Text) = "" Then
                    MessageBox.Show("Please select/enter ending range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

            UndoFileLocation = Nothing
            UndoFileName = Nothing
            Try
                Dim Folder As String = Nothing
                ' The undo folder is kept per Windows user name.
                Folder = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"
                UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                ' The pattern splits at the last dot only, so "Q1.data.xlsx" gives "Q1.data" and
                ' "xlsx", and the copy becomes "Q1.data_undo.xlsx". A name with no dot yields one
                ' part, so wbname(1) throws and the inner Catch leaves UndoFileLocation as
                ' Nothing.
                Dim wbname() As String = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
                wbname(0) = wbname(0) & "_undo"
                ' Deleting first lets SaveCopyAs replace the undo copy from an earlier run;
                ' File.Delete does not fail when the file is absent.
                System.IO.File.Delete(Folder & "\" & wbname(0) & "." & wbname(1))
                UndoFileLocation = Folder & "\" & wbname(0) & "." & wbname(1) & ""
                Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)
            Catch ex As Exception

            End Try

            ' Started only after the undo copy is saved; EndProgressBar closes it after the form
            ' closes.
            Call STartProgressBar()

            If Rb_SelectedFields.Checked Then
                'countrows = Count number of rows in the working sheet (Application.ActiveSheet.UsedRange.Rows.Count)
                countrows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                'countcolumns = Count number of columns in the working sheet (Application.ActiveSheet.UsedRange.Columns.Count)
                countcolumns = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

                For i As Integer = 0 To Chk_SelectFlds.CheckedItems.Count - 1
                    'countcolumns = Count number of columns in the working sheet (Application.ActiveSheet.UsedRange.Columns.Count)
                    countcolumns = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Dim selectedfieldName As String = Nothing
                    Dim foundcolumnName As String = Nothing
                    selectedfieldName = Chk_SelectFlds.CheckedItems.Item(i).ToString()
                    'If Any selected field name matches in the header row then it is treated as a column
                    Globals.ThisAddIn.Application.Rows("1:1").Select
                    ' Rows 1:1 is selected first so Find only looks in the header row. The whole
                    ' cell must match, ignoring case. If no header matches, Find returns Nothing,
                    ' and that field is reported and skipped.
                    Dim foundcell As Object = Globals.ThisAddIn.Application.Selection.Find(What:=selectedfieldName, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlWhole, _
                    SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False)
                    If foundcell Is Nothing Then
                        MessageBox.Show("Field " & selectedfieldName & " was not found in the header row", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Continue For
                    End If
                    ' Selecting the match makes it the ActiveCell, which the header loop below
                    ' compares against.
                    foundcell.Select()
                    foundcolumnName = Globals.ThisAddIn.Application.Selection.Address
                    foundcolumnName = REMOVEALPHA(foundcolumnName)
                    If Rb_ExistingColumn.Checked Then
                        ' Selects rows 2 through countrows of the matched column, so the header
                        ' itself is never trimmed.
                        Globals.ThisAddIn.Application.Range(foundcolumnName & "2:" & foundcolumnName & countrows).Select()
                    ElseIf Rb_NewColumn.Checked Then
                        'If New Column is selected option then new column will be added based on the selected addin option
                        If Rb_NextToSelectedColumn.Checked Then
                            'If Next option is selected then copy the column and inserts into the next column of the selected column then
                            'renames that column with _dup
                            Dim enteredcolourname As String = Nothing
                            Dim centeredcolourname As Object = Nothing
                            ' newrow ends as the matched column plus one, the index the second
                            ' column of the pair occupies after the insert; a header in column 3
                            ' gives newrow 4.
                            For col As Integer = 1 To countcolumns
                                Dim headervalue As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, col).Value
                                ' Option Compare Text makes this match case-insensitive, like the
                                ' Find above; if the header occurs more than once, only the match
                                ' found above sets newrow.
                                If headervalue = selectedfieldName And col = Globals.ThisAddIn.Application.ActiveCell.Column Then
                                    newrow = col + 1
                                End If
                            Next col
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(foundcolumnName & ":" & foundcolumnName).Select
                            Globals.ThisAddIn.Application.Selection.Copy
                            ' Inserting the copied column shifts the original right, leaving two
                            ' identical columns side by side; renaming the header at newrow marks
                            ' the right-hand one as the duplicate.
                            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight)
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            enteredcolourname = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, newrow).Value
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, newrow).Value = enteredcolourname & "_Dup"
                            Globals.ThisAddIn.Application.Rows("1:1").Select
                            ' Row 1 is searched again for the new "_Dup" header so its address can
                            ' build the duplicate's data range.
                            Globals.ThisAddIn.Application.Selection.Find(What:=enteredcolourname & "_Dup", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlWhole, _
                                    SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                            centeredcolourname = Globals.ThisAddIn.Application.Selection.Address
                            centeredcolourname = REMOVEALPHA(centeredcolourname)
                            ' Only the duplicate's data rows are selected, so the trimmed values
                            ' land there and the original column keeps its spaces.
                            Globals.ThisAddIn.Application.Range("" & centeredcolourname & "2:" & centeredcolourname & "" & countrows & "").Select()
                        ElseIf Rb_LastAsColumn.Checked Then
                            'If Last option is selected then copy the column and inserts in the last column then renames that column with _dup
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(foundcolumnName & ":" & foundcolumnName).Select
                            Globals.ThisAddIn.Application.Selection.Copy
                            ' Pasting a whole copied column at row 1 of the first empty column
                            ' appends the duplicate after the last used column.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, countcolumns + 1).Select
                            Globals.ThisAddIn.Application.ActiveSheet.Paste
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            Dim checkname As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, countcolumns + 1).Value
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, countcolumns + 1).Value = checkname & "_Dup"
                            Globals.ThisAddIn.Application.Rows("1:1").Select
                            Globals.ThisAddIn.Application.Selection.Find(What:=checkname & "_Dup", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlWhole, _
                                        SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                            Dim newcolumnname As Object = Globals.ThisAddIn.Application.Selection.Address
                            newcolumnname = REMOVEALPHA(newcolumnname)
                            Globals.ThisAddIn.Application.Range(("" & newcolumnname & "2:" & newcolumnname & "" & countrows & "")).Select()
                        End If
                    End If
                    ' Trims whatever the branch above left selected.
                    Call RemoveTrailingSpaces()
                Next i
                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit
                Globals.ThisAddIn.Application.Range("A1").Select()
            ElseIf Rb_SelectedRange.Checked Then
                Call RemoveTrailingSpaces()
            End If
        Catch ex As Exception

        End Try
        ' Repeated after the Try so the sheet is refitted and A1 reselected even when a step above
        ' throws.
        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit
        Globals.ThisAddIn.Application.Range("A1").Select()
        Me.Close()
        Call EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Walks the selection by row and column, both counted from its top-left cell, so Cells(1, 1)
    ''' of a selection C2:C50 is C2. Each non-empty literal text cell is trimmed first of spaces,
    ''' then of all trailing whitespace: "Total \t" keeps its space after the first pass, since the
    ''' tab is last, and becomes "Total" after the second. A cell is written back only when its
    ''' value changed.
    ''' </summary>
    Private Sub RemoveTrailingSpaces()
        Dim TargetValue As String
        Dim countrows, countcolumns, startrow, foundrow, foundcolumns As Integer
        Try
            countrows = Globals.ThisAddIn.Application.Selection.Rows.Count
            countcolumns = Globals.ThisAddIn.Application.Selection.Columns.Count
            ' A whole-column selection reports all 1,048,576 worksheet rows, so the loop is cut to
            ' the last used row to skip the empty rows below the data.
            If countrows = 1048576 Then
                ' UsedRange.Row plus its row count minus one gives the last used row: a used range
                ' starting at row 3 with 10 rows gives 12.
                countrows = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            End If

            For foundrow = 1 To countrows
                For foundcolumns = 1 To countcolumns
                    If foundrow = 1 And startrow = 1 Then
                        foundrow = foundrow + 1
                        With Globals.ThisAddIn.Application.Selection.Cells(foundrow, foundcolumns)
                            TargetValue = Globals.ThisAddIn.Application.Selection.Cells(foundrow, foundcolumns).Value
                            ' In Visual Basic an empty string equals Nothing, so empty cells are
                            ' skipped and never written back, as are formulas and values that
                            ' are not text.
                            If TargetValue <> Nothing AndAlso TypeOf .Value Is String AndAlso Not .HasFormula Then
                                TargetValue = TargetValue.TrimEnd(" ")
                                TargetValue = TargetValue.TrimEnd()
                                If TargetValue <> .Value Then Globals.ThisAddIn.Application.Selection.Cells(foundrow, foundcolumns).Value = TargetValue
                            End If
                        End With
                    Else
                        ' Values that are not strings, such as numbers or dates, fail the TypeOf
                        ' test and are left untouched.
                        With Globals.ThisAddIn.Application.Selection.Cells(foundrow, foundcolumns)
                            TargetValue = Globals.ThisAddIn.Application.Selection.Cells(foundrow, foundcolumns).Value
                            If TargetValue <> Nothing AndAlso TypeOf .Value Is String AndAlso Not .HasFormula Then
                                TargetValue = TargetValue.TrimEnd(" ")
                                TargetValue = TargetValue.TrimEnd()
                                If TargetValue <> .Value Then Globals.ThisAddIn.Application.Selection.Cells(foundrow, foundcolumns).Value = TargetValue
                            End If
                        End With
                    End If
                Next
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Closes without changing the sheet and resets the alert and redraw settings that OK switches
    ''' off.
    ''' </summary>
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        ' The help file is picked by whichever mode flag is set; each branch opens the same topic
        ' anchor.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Remove.html#IDH_Removetrailing")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "Remove.html#IDH_Removetrailing")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Remove.html#IDH_Removetrailing")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip dialog once its modal display returns.
        Using tipoftheday As New Frm_TipOftheDay
            tipoftheday.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' The placement options in Grp_AddIn apply only to a new column, so they are disabled here;
    ''' the unchecked event does nothing because the other radio's handler does the enabling.
    ''' </summary>
    Private Sub Rb_ExistingColumn_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExistingColumn.CheckedChanged
        If Rb_ExistingColumn.Checked = True Then
            Grp_AddIn.Enabled = False
        End If
    End Sub

    Private Sub Rb_NewColumn_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_NewColumn.CheckedChanged
        If Rb_NewColumn.Checked = True Then
            Grp_AddIn.Enabled = True
        End If
    End Sub
End Class
