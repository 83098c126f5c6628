' A Windows Forms dialog for an Excel add-in that removes leading whitespace from text cells,
' either in chosen header fields of the active sheet or in a cell range. Load fills the field list
' from shared global lists and prefills the range boxes from the current Excel selection. The OK
' handler first saves a copy of the workbook under an "_undo" name. For each checked field it then
' selects the data rows of that column, or of a duplicate placed beside it or after the used
' columns, and calls RemoveLeadingSpaces. RemoveLeadingSpaces works only on whatever Excel's
' Selection is at that moment, so the Select calls before it decide which cells change. Option
' Compare Text makes plain string comparisons in this file case-insensitive, including the header
' match in the next-to-column loop.
Option Compare Text
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Management
Imports System.Environment
Imports System.Globalization.CultureInfo
Imports System.IO
Imports System.Drawing.Color
Imports Microsoft.Office.Tools.Ribbon
Imports System.Data
Public Class Frm_RemoveLeadingSpaces
    Private Sub Frm_RemoveLeadingSpaces_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' All three branches set the same QuickTip text, so the edition flags make no difference
        ' here.
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Indent/Leading Spaces"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Indent/Leading Spaces"
        Else
            QuickTip = "Indent/Leading Spaces"
        End If
        Try
            Call Stylize(Me)
            ' The emptiness check reads gCFAllFields, but the list is filled from gCFOrderFields,
            ' so the two globals are expected to be populated together.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields are available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Returning here also skips the range prefill below.
                Me.Dispose()
                System.Windows.Forms.Application.DoEvents()
                Exit Sub
            End If
            Me.Chk_SelectFlds.Items.Clear()
            For Counter = 0 To gCFOrderFields.Count - 1
                Me.Chk_SelectFlds.Items.Add(gCFOrderFields(Counter))
            Next
        Catch ex As Exception
        End Try
        Try
            Dim ortxtArray As String
            ' Address gives text such as "$A$1:$C$10", which becomes "A1:C10" and splits into "A1"
            ' and "C10". A single-cell selection has no colon, so index 1 throws after the
            ' starting box is set; the error is swallowed and the ending box stays empty.
            ortxtArray = Globals.ThisAddIn.Application.Selection.Address()
            ortxtArray = ortxtArray.Replace("$", "")
            Me.Txt_StartingRange.Text = ortxtArray.Split(":")(0)
            Me.Txt_EndingRange.Text = ortxtArray.Split(":")(1)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' This handler and the one for Rb_SelectedRange mirror each other. Either one alone leaves the
    ''' field and range groups in a consistent state when the radio pair switches.
    ''' </summary>
    Private Sub Rb_SelectedFields_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SelectedFields.CheckedChanged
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

    Private Sub Rb_SelectedRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SelectedRange.CheckedChanged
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
    ''' Ticking or clearing Select All passes the checked list to SelectAll or UnSelectAll.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            SelectAll(Chk_SelectFlds)
            Exit Sub
        Else
            UnSelectAll(Chk_SelectFlds)
            Exit Sub
        End If
    End Sub

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        ' Alerts and screen updating stay off for the whole run and are switched back on at the
        ' end of this method.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Dim i, ss As Integer
        Dim UndoFile_Name, undo_Str() As String
        Dim LastCol_Column As Integer
        Try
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
            ' The shared undo names are cleared first, so an earlier run's location is never
            ' reused when saving the copy fails.
            UndoFileLocation = Nothing
            UndoFileName = Nothing
            Try
                UndoFile_Name = Nothing
                UndoFile_Name = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"
                UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                ' The split is on the last dot only. "Book.v2.xlsx" gives "Book.v2" and "xlsx",
                ' which leads to "Book.v2_undo.xlsx". A name with no dot yields one element, so
                ' undo_Str(1) throws and the inner Try skips the copy.
                undo_Str = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name.ToString(), "\.(?=[^.]*$)")
                undo_Str(0) = undo_Str(0) & "_undo"
                ' Any earlier undo copy for this workbook is deleted before the new one is saved.
                ' File.Delete does not fail when the file is absent. Any error in this block
                ' leaves the run going on without an undo copy.
                File.Delete(UndoFile_Name & "\" & undo_Str(0) & "." & undo_Str(1))
                UndoFileLocation = UndoFile_Name & "\" & undo_Str(0) & "." & undo_Str(1) & ""
                Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)
            Catch ex As Exception
            End Try

            STartProgressBar()
            If Rb_SelectedFields.Checked = True Then
                Dim lastrow, lastcol, ColCounter As Integer
                Dim LastCol_FldName_Add As String
                Dim last_Column_Address As String
                ' This is a row count, not a row number. It matches the last row only when the
                ' used range starts in row 1; for example, a used range of B3:D10 gives 8.
                lastrow = CInt(Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count())
                lastcol = CInt(Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count())
                For Counter = 0 To Chk_SelectFlds.CheckedItems.Count - 1
                    ' The column count is re-read on each pass because the new-column modes add
                    ' one column per field.
                    ColCounter = CInt(Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count())
                    LastCol_FldName_Add = Nothing
                    last_Column_Address = Nothing
                    LastCol_FldName_Add = Chk_SelectFlds.CheckedItems(Counter).ToString
                    ' Selecting row 1 limits Find to the header row.
                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    ' Case-insensitive, whole-cell match against row 1. A field name that is
                    ' absent is reported and skipped, and the remaining fields still run.
                    Dim FoundCell As Object = Globals.ThisAddIn.Application.Selection.Find(What:=LastCol_FldName_Add & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=XlFindLookIn.xlFormulas, LookAt:= _
                                XlLookAt.xlWhole, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase _
                                        :=False, SearchFormat:=False)
                    If FoundCell Is Nothing Then
                        MessageBox.Show("Field " & LastCol_FldName_Add & " was not found in the header row", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Continue For
                    End If
                    FoundCell.Select()
                    last_Column_Address = Globals.ThisAddIn.Application.Selection.Address()
                    ' The result is used as a column reference, both in "X2:X<lastrow>" ranges and
                    ' in "X:X" whole-column ranges.
                    last_Column_Address = REMOVEALPHA(last_Column_Address)
                    ' Existing-column mode cleans rows 2 to lastrow of the found column in place.
                    If Rb_ExistingColumn.Checked = True Then
                        If Chk_RemoveIndent.Checked = True Then
                            ' AddIndent False with IndentLevel 0 removes the cell indentation. A
                            ' formatting error is swallowed so that the space removal still runs.
                            Globals.ThisAddIn.Application.Range("" & last_Column_Address & "2:" & last_Column_Address & "" & lastrow & "").Select()
                            Try
                                With Globals.ThisAddIn.Application.Selection
                                    .VerticalAlignment = Constants.xlBottom
                                    .WrapText = False
                                    .Orientation = 0
                                    .AddIndent = False
                                    .IndentLevel = 0
                                    .ShrinkToFit = False
                                    .ReadingOrder = Constants.xlContext
                                    .MergeCells = False
                                End With
                            Catch ex As Exception

                            End Try
                        End If
                        ' This re-selects the data rows because the formatting block may be
                        ' skipped, and RemoveLeadingSpaces reads only the selection.
                        Globals.ThisAddIn.Application.Range("" & last_Column_Address & "2:" & last_Column_Address & "" & lastrow & "").Select()
                    ElseIf Rb_NewColumn.Checked = True Then
                        If Rb_NextToSelectedColumn.Checked = True Then
                            ' FoundCell was selected, so ActiveCell.Column is the header's column.
                            ' LastCol_Column is declared outside the field loop, so it keeps an
                            ' earlier field's value when nothing matches here.
                            For i = 1 To ColCounter
                                Dim cellValueouterrowNo As String
                                With Globals.ThisAddIn.Application.ActiveSheet
                                    cellValueouterrowNo = .Cells(1, i).Value
                                End With
                                ' Only the header found above counts. LastCol_Column is one right
                                ' of it, e.g. a header in column C gives 4.
                                If cellValueouterrowNo = LastCol_FldName_Add And i = Globals.ThisAddIn.Application.ActiveCell.Column Then
                                    LastCol_Column = i + 1
                                End If
                            Next
                            ' Inserting the copied column at its own position shifts the original
                            ' one column right. With "Name" in C, both C and D then hold "Name",
                            ' and D, at LastCol_Column, is the column renamed and cleaned.
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & last_Column_Address & ":" & last_Column_Address & "").Select()
                            Globals.ThisAddIn.Application.Selection.Copy()
                            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlDirection.xlToRight)
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            Dim add_ColName As String
                            With Globals.ThisAddIn.Application.ActiveSheet
                                add_ColName = .Cells(1, LastCol_Column).Value
                            End With
                            With Globals.ThisAddIn.Application.ActiveSheet
                                ' The "_Dup" suffix gives the copy a header that can be found
                                ' again by exact match.
                                .Cells(1, LastCol_Column).Value = add_ColName & "_Dup"
                            End With

                            Globals.ThisAddIn.Application.Rows("1:1").Select()
                            ' Find re-locates the renamed header to get its column letters for the
                            ' data range. Any other header already named like it is matched by the
                            ' same whole-cell search.
                            Globals.ThisAddIn.Application.Selection.Find(What:=add_ColName & "_Dup", After:=Globals.ThisAddIn.Application.ActiveCell _
                                        , LookIn:=XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlWhole, SearchOrder:= _
                                        XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False,  _
                                        SearchFormat:=False).Select()
                            Dim new_ColName_address As Object
                            new_ColName_address = Globals.ThisAddIn.Application.Selection.Address()
                            new_ColName_address = REMOVEALPHA(new_ColName_address)
                            If Chk_RemoveIndent.Checked = True Then
                                Globals.ThisAddIn.Application.Range("" & new_ColName_address & "2:" & new_ColName_address & "" & lastrow & "").Select()
                                Try
                                    With Globals.ThisAddIn.Application.Selection
                                        .VerticalAlignment = Constants.xlBottom
                                        .WrapText = False
                                        .Orientation = 0
                                        .AddIndent = False
                                        .IndentLevel = 0
                                        .ShrinkToFit = False
                                        .ReadingOrder = Constants.xlContext
                                        .MergeCells = False
                                    End With
                                Catch ex As Exception

                                End Try
                            End If
                            ' Leaves rows 2 to lastrow of the duplicate selected, so only the copy
                            ' is trimmed and the source column keeps its spaces.
                            Globals.ThisAddIn.Application.Range("" & new_ColName_address & "2:" & new_ColName_address & "" & lastrow & "").Select()
                        ElseIf Rb_LastAsColumn.Checked = True Then
                            ' Last-column mode pastes the copy into the column just past the used
                            ' column count. With five used columns, it goes to column F.
                            Globals.ThisAddIn.Application.ActiveSheet.Columns("" & last_Column_Address & ":" & last_Column_Address & "").Select()
                            Globals.ThisAddIn.Application.Selection.Copy()
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ColCounter + 1).Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Paste()
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            Dim add_ColName As String
                            add_ColName = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ColCounter + 1).Value
                            ' Only the pasted header gets the suffix, so its Find below cannot
                            ' stop on the source header.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ColCounter + 1).Value = add_ColName & "_Dup"

                            Globals.ThisAddIn.Application.Rows("1:1").Select()
                            Globals.ThisAddIn.Application.Selection.Find(What:=add_ColName & "_Dup", After:=Globals.ThisAddIn.Application.ActiveCell _
                                        , LookIn:=XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlWhole, SearchOrder:= _
                                        XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False,  _
                                        SearchFormat:=False).Select()
                            Dim new_ColName_address As Object
                            new_ColName_address = Globals.ThisAddIn.Application.Selection.Address()
                            new_ColName_address = REMOVEALPHA(new_ColName_address)
                            If Chk_RemoveIndent.Checked = True Then
                                Globals.ThisAddIn.Application.Range("" & new_ColName_address & "2:" & new_ColName_address & "" & lastrow & "").Select()
                                Try
                                    With Globals.ThisAddIn.Application.Selection
                                        .VerticalAlignment = Constants.xlBottom
                                        .WrapText = False
                                        .Orientation = 0
                                        .AddIndent = False
                                        .IndentLevel = 0
                                        .ShrinkToFit = False
                                        .ReadingOrder = Constants.xlContext
                                        .MergeCells = False
                                    End With
                                Catch ex As Exception

                                End Try
                            End If
                            Globals.ThisAddIn.Application.Range("" & new_ColName_address & "2:" & new_ColName_address & "" & lastrow & "").Select()
                        End If
                    End If
                    ' At this point each branch above has left the target column's data rows
                    ' selected.
                    RemoveLeadingSpaces()
                Next
                ' After all fields, this widens the columns and returns the cursor to A1. The same
                ' two steps repeat below for every mode.
                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                Globals.ThisAddIn.Application.Range("A1").Select()
            ElseIf Rb_SelectedRange.Checked = True Then
                ' RemoveLeadingSpaces trims the live Excel selection, not the typed range. The
                ' typed start and end are used only for the indent reset that follows.
                RemoveLeadingSpaces()
                Try
                    If Chk_RemoveIndent.Checked = True Then
                        Globals.ThisAddIn.Application.Range("" & Txt_StartingRange.Text & ":" & Txt_EndingRange.Text & "").Select()
                        With Globals.ThisAddIn.Application.Selection
                            .VerticalAlignment = Constants.xlBottom
                            .WrapText = False
                            .Orientation = 0
                            .AddIndent = False
                            .IndentLevel = 0
                            .ShrinkToFit = False
                            .ReadingOrder = Constants.xlContext
                            .MergeCells = False
                        End With
                        Globals.ThisAddIn.Application.Range("A1").Select()
                    End If
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
        ' These steps run even when the outer Try caught an error, so the sheet is always left
        ' autofit with A1 selected.
        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
        Globals.ThisAddIn.Application.Range("A1").Select()

        ' The form closes before the progress bar ends and before Excel's alerts and screen
        ' updating come back.
        Me.Close()
        EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Trims each cell of the current selection, by rows and then columns, using
    ''' Selection.Cells(row, column) relative indices. Cells holding formulas or non-text values are
    ''' left alone.
    ''' </summary>
    Private Sub RemoveLeadingSpaces()
        Try
            Dim plastrow, plastcol As Integer
            ' The counts are taken from the selection, so Btn_OK_Click must select the target
            ' cells before calling.
            plastrow = Globals.ThisAddIn.Application.Selection.Rows.Count()
            plastcol = Globals.ThisAddIn.Application.Selection.Columns.Count()
            ' 1048576 is the sheet's row count, so a whole-column selection is cut down to the
            ' used range's last row.
            If plastrow = 1048576 Then
                ' Row plus count minus one is an absolute row. A used range of B3:D10 gives 3 + 8
                ' - 1 = 10, which is used here as a count from the selection's first row.
                plastrow = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count() - 1
            End If
            Dim rowcounter, firstrowcounter As Integer
            ' The active cell is taken as the selection's top row. After the Select calls in
            ' Btn_OK_Click, it is the top-left cell.
            firstrowcounter = Globals.ThisAddIn.Application.ActiveCell.Row
            For rowcounter = 1 To plastrow
                For columnCounter = 1 To plastcol
                    Dim cellrangevalue, cellValueResult As Object
                    Dim roundoffrangevalue As String
                    ' When a selection of more than one row starts in row 1, that row is treated
                    ' as the header and skipped. Rows 2 to plastrow are then processed. A selection
                    ' of row 1 alone is cleaned as it is.
                    If rowcounter = 1 And firstrowcounter = 1 And plastrow > 1 Then
                        ' Raising the outer counter inside the column loop hands row 2's first
                        ' column to this branch. The rest of row 2 falls to Else because
                        ' rowcounter is no longer 1, and the outer Next then moves to row 3.
                        rowcounter = rowcounter + 1
                        cellrangevalue = Globals.ThisAddIn.Application.Selection.Cells(rowcounter, columnCounter)
                        cellValueResult = Globals.ThisAddIn.Application.Selection.Cells(rowcounter, columnCounter)
                        ' A formula cell's Value is its result, so the HasFormula test keeps
                        ' formulas from being overwritten by text. Numbers, dates and empty cells
                        ' are not strings and are skipped.
                        If cellValueResult.HasFormula OrElse Not TypeOf cellValueResult.Value Is String Then Continue For
                        roundoffrangevalue = cellValueResult.Value
                        ' A String compared with Nothing is equal for "", so empty text is skipped
                        ' as well.
                        If roundoffrangevalue = Nothing Then Continue For
                        ' Together the two trims strip every leading space, tab and other
                        ' whitespace character, so "  \tabc" becomes "abc". Trailing characters
                        ' are kept.
                        roundoffrangevalue = roundoffrangevalue.TrimStart(" ")
                        roundoffrangevalue = roundoffrangevalue.TrimStart()
                        ' The cell is written only when trimming changed it, so cells that are
                        ' already clean are not rewritten.
                        If roundoffrangevalue <> cellValueResult.Value Then Globals.ThisAddIn.Application.Selection.Cells(rowcounter, columnCounter).Value = roundoffrangevalue
                    Else
                        ' This is the same test as above for every cell outside the skipped header
                        ' row.
                        cellrangevalue = Globals.ThisAddIn.Application.Selection.Cells(rowcounter, columnCounter)
                        cellValueResult = Globals.ThisAddIn.Application.Selection.Cells(rowcounter, columnCounter)
                        If cellValueResult.HasFormula OrElse Not TypeOf cellValueResult.Value Is String Then Continue For
                        roundoffrangevalue = cellValueResult.Value
                        If roundoffrangevalue = Nothing Then Continue For
                        roundoffrangevalue = roundoffrangevalue.TrimStart(" ")
                        roundoffrangevalue = roundoffrangevalue.TrimStart()
                        If roundoffrangevalue <> cellValueResult.Value Then Globals.ThisAddIn.Application.Selection.Cells(rowcounter, columnCounter).Value = roundoffrangevalue
                    End If

                Next
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        ' Cancel switches alerts and screen updating back on, since OK may have left them off.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        ' The edition flags choose which help file opens. The topic anchor is the same in each.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Remove.html#IDH_RemoveLeading")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "Remove.html#IDH_RemoveLeading")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Remove.html#IDH_RemoveLeading")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' The tip dialog opens modally, and Using disposes it once it closes.
        Using qTip As New Frm_TipOftheDay
            qTip.ShowDialog()
        End Using
    End Sub

    Private Sub Rb_ExistingColumn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_ExistingColumn.CheckedChanged
        ' Only the newly checked radio button acts. The pair's other handler sets Grp_AddIn when
        ' the choice switches back.
        If Rb_ExistingColumn.Checked = True Then
            Grp_AddIn.Enabled = False
        End If
    End Sub

    Private Sub Rb_NewColumn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_NewColumn.CheckedChanged
        If Rb_NewColumn.Checked = True Then
            Grp_AddIn.Enabled = True
        End If
    End Sub
End Class
