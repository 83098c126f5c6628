' Splits the values of one or more chosen columns of the active Excel sheet at user-chosen
' delimiters. All edits go to a renamed copy of the sheet, so the user's sheet keeps its values.
' For each chosen column, a duplicate is inserted to its right and split in place. In rows mode
' each extra piece gets a new row below; in columns mode extra pieces go into inserted columns
' headed with the column name plus a running number. Delimiters match in any case because every
' case variant is first rewritten to the lowercase delimiter before the case-sensitive
' String.Split. Option Compare Text makes the file's string comparisons with = and <>
' case-insensitive.
Option Compare Text

Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class Frm_SplitBasedOnDelimiter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks the form state in a fixed order: the two status flags first, then the single-column
    ''' radio button, then the multiple-column one. Each split path validates, turns Excel screen
    ''' updating and alerts off, edits a copy of the active sheet, and turns them back on before
    ''' closing the form, from its Catch as well when a step fails. When neither radio button is
    ''' checked, nothing happens.
    ''' </summary>
    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        ' The flags are strings, so only the text "True" (in any case, under Option Compare Text)
        ' sends the click to the other routine, and the return skips every check below.
        If eLambda_Status = "True" Then
            eLambda_Splitsheet_ByDelimiters_Function()
            Exit Sub
        End If
        Try
            ' On this path the sheet is not split: after LoadTo_eC_Template the form closes. An
            ' error anywhere in the block is swallowed, and control falls through to the normal
            ' split below.
            If eCTemp = "Yes" Then
                Try
                    ' If a saved template is being edited, it is marked modified and its selected
                    ' row is deleted first; a failure here does not stop the rest.
                    If SavedTemplate_UpdateStatus = "True" Then
                        SavedTemplate_ModifiedStatus = "True"
                        Delete_SavedTemplate_SelectedRow()
                    End If
                Catch ex As Exception

                End Try
                LoadTo_eC_Template()
                Me.Close()
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        If rb_singleColumn.Checked Then
            Try

                ' SelectedItem is an Object, so these tests are late bound. A missing selection
                ' and the placeholder text both stop the run before anything on the sheet changes.
                If cbo_InputValue.SelectedItem = Nothing Or cbo_InputValue.SelectedItem = "--Please select Column Name--" Then
                    MessageBox.Show("Please select the column to split.", "eCAAT,", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Exit Sub
                End If
                If cbo_SplitValue.SelectedItem = Nothing Then
                    MessageBox.Show("Please select the delimiter.", "eCAAT,", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub

                End If
                If cbo_SplitValue.SelectedItem = "Others" And tb_SplitValue.Text = "" Then
                    MessageBox.Show("Please enter the delimiter.", "eCAAT,", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub

                End If
                ' Under late binding, a Nothing selection compares equal to "", so an unselected
                ' second delimiter is caught here as well as an empty one.
                If rb_Different.Checked And cb_SelectDelimType.SelectedItem = "" Then
                    MessageBox.Show("Please select the second delimiter.", "eCAAT,", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub

                End If
                ' The template bookkeeping is done only after validation, so a click rejected by a
                ' message box leaves the saved template alone.
                Try
                    If SavedTemplate_UpdateStatus = "True" Then
                        SavedTemplate_ModifiedStatus = "True"
                        Delete_SavedTemplate_SelectedRow()
                    End If
                Catch ex As Exception

                End Try

                ' Only the rows split inserts rows whose other cells are blank, so only then are
                ' the columns to fill from above collected.
                Dim ColList As New List(Of String)
                If rb_Rows.Checked Then
                    For i = 0 To chkl_SelectFillFromAboveCols.CheckedItems.Count - 1
                        ColList.Add(chkl_SelectFillFromAboveCols.CheckedItems.Item(i).ToString)
                    Next
                End If
                ' STartProgressBar and EndPrb bracket the work: every exit after this point,
                ' normal or through the Catch, calls EndPrb.
                STartProgressBar()

                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Dim sourceSplit As String = Nothing
                Dim CurrentSheetName As String = Nothing
                Dim Firstcolumnname As Integer = 0
                CurrentSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
                Globals.ThisAddIn.Application.Worksheets(CurrentSheetName).Select()
                ' Copying the sheet after the active one leaves the copy active, so the rename
                ' below acts on the copy and every later edit lands there.
                Globals.ThisAddIn.Application.Worksheets(CurrentSheetName).Copy(After:=Globals.ThisAddIn.Application.ActiveSheet)

                Dim SheetName As String = Nothing

                ' The new name comes from ListOfSheetNames, given the current name plus "_c". If
                ' renaming fails the error is ignored, and selecting by that name then raises into
                ' the outer Catch.
                SheetName = ListOfSheetNames(CurrentSheetName & "_c")

                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                Catch ex As Exception
                End Try
                Globals.ThisAddIn.Application.Worksheets(SheetName).Select()
                ' The UsedRange row count is used as the last row number, which holds when the
                ' used range starts at row 1. Row 1 is the header row, and data starts at row 2.
                Dim lastRow = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                sourceSplit = cbo_InputValue.SelectedItem.ToString
                ' Match with type 0 looks for an exact header in row 1 and returns its 1-based
                ' position, which is the column number. A missing header makes
                ' WorksheetFunction.Match raise, ending in the outer Catch.
                Firstcolumnname = Globals.ThisAddIn.Application.WorksheetFunction.Match(sourceSplit, Globals.ThisAddIn.Application.Sheets(SheetName).Rows(1), 0)
                Globals.ThisAddIn.Application.ActiveSheet.Columns(Firstcolumnname).Select()
                ' Copying the column and then inserting at the next column puts a duplicate to its
                ' right and shifts the rest right. The split works on that duplicate, so the
                ' original column keeps its values.
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.ActiveSheet.Columns(Firstcolumnname + 1).Select()
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlInsertShiftDirection.xlShiftToRight)
                Firstcolumnname = Firstcolumnname + 1
                Globals.ThisAddIn.Application.Cells(1, Firstcolumnname).Select()
                ' The duplicate's header becomes the name plus "1" (for example Address becomes
                ' Address1), so it reads as the first piece and differs from the original header.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = cbo_InputValue.SelectedItem.ToString & "1"
                Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Dim selectDel As String = ""
                Dim secondDel As String = ""
                ' Maps the list label to its delimiter. Under Option Compare Text the labels match
                ' in any case, and a label not listed leaves selectDel empty.
                If cbo_SplitValue.SelectedItem.ToString = "Semi colon(;)" Then
                    selectDel = ";"
                ElseIf cbo_SplitValue.SelectedItem.ToString = "Colon(:)" Then
                    selectDel = ":"
                ElseIf cbo_SplitValue.SelectedItem.ToString = "Comma(,)" Then
                    selectDel = ","
                ElseIf cbo_SplitValue.SelectedItem.ToString = "Space" Then
                    selectDel = " "
                ElseIf cbo_SplitValue.SelectedItem.ToString = "Back Slash(\)" Then
                    selectDel = "\"
                ElseIf cbo_SplitValue.SelectedItem.ToString = "Slash(/)" Then
                    selectDel = "/"
                ElseIf cbo_SplitValue.SelectedItem.ToString = "Hyphen(-)" Then
                    selectDel = "-"
                ElseIf cbo_SplitValue.SelectedItem.ToString = "@" Then
                    selectDel = "@"
                ElseIf cbo_SplitValue.SelectedItem.ToString = "Others" Then
                    selectDel = tb_SplitValue.Text.ToString
                End If
                ' The second delimiter is read only when the Different option is chosen. Otherwise
                ' secondDel stays empty, and its replace below is skipped.
                If rb_Different.Checked Then
                    If cb_SelectDelimType.SelectedItem.ToString = "Semi colon(;)" Then
                        secondDel = ";"
                    ElseIf cb_SelectDelimType.SelectedItem.ToString = "Colon(:)" Then
                        secondDel = ":"
                    ElseIf cb_SelectDelimType.SelectedItem.ToString = "Comma(,)" Then
                        secondDel = ","
                    ElseIf cb_SelectDelimType.SelectedItem.ToString = "Space" Then
                        secondDel = " "
                    ElseIf cb_SelectDelimType.SelectedItem.ToString = "Back Slash(\)" Then
                        secondDel = "\"
                    ElseIf cb_SelectDelimType.SelectedItem.ToString = "Slash(/)" Then
                        secondDel = "/"
                    ElseIf cb_SelectDelimType.SelectedItem.ToString = "Hyphen(-)" Then
                        secondDel = "-"
                    ElseIf cb_SelectDelimType.SelectedItem.ToString = "@" Then
                        secondDel = "@"
                    ElseIf cb_SelectDelimType.SelectedItem.ToString = "Others" Then
                        secondDel = txt_SecondDelim.Text.ToString
                    End If
                End If
                ' Both arrays hold the delimiters in lowercase, the form the Regex.Replace below
                ' rewrites every occurrence into. Example: with "X" typed under Others, "aXbxc"
                ' becomes "axbxc" and splits on "x" into a, b and c.
                Dim rowstring() As String = {LCase(selectDel)}
                Dim splt() As String = {LCase(selectDel), LCase(secondDel)}
                Dim splittedText As String = Nothing
                Dim lodelim As String = selectDel.ToLower
                Dim ondelim As String = secondDel.ToLower
                ' Rows mode: each data row's first piece stays in place, and every further piece
                ' gets a newly inserted row directly below, whose other cells are empty.
                If rb_Rows.Checked Then
                    Dim i As Integer = 2

                    ' The bound is re-read on each pass, so raising lastRow for every inserted row
                    ' keeps the loop going over the rows pushed down by the inserts.
                    Do While i <= lastRow
                        ' A failure in one row is swallowed, and that row is left as copied. An
                        ' empty cell is one case: its Nothing value makes Regex.Replace raise and
                        ' then Split raise.
                        Try

                            Dim rng = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, Firstcolumnname)
                            Dim SourceValue As String = rng.Value
                            splittedText = SourceValue
                            Try

                                ' Regex.Escape makes the delimiter literal, so a character such as
                                ' \ is not read as pattern syntax. IgnoreCase lets every case
                                ' variant match before it is replaced by the lowercase form that
                                ' the case-sensitive String.Split expects.
                                splittedText = System.Text.RegularExpressions.Regex.Replace(SourceValue, Regex.Escape(selectDel), lodelim, RegexOptions.IgnoreCase)
                                If secondDel <> "" Then
                                    splittedText = System.Text.RegularExpressions.Regex.Replace(splittedText, Regex.Escape(secondDel), ondelim, RegexOptions.IgnoreCase)
                                End If

                            Catch ex As Exception
                            End Try
                            SourceValue = splittedText

                            Dim main As String()
                            ' With the single-split option, the count caps the pieces:
                            ' String.Split returns at most that many, and the last keeps the rest
                            ' of the text. Example: "a;b;c" with a maximum of 2 gives "a" and
                            ' "b;c". CInt raises on text that is not a number, and the row Catch
                            ' then leaves the row as copied.
                            If rb_Single.Checked Then
                                If rb_Same.Checked = True Then
                                    main = SourceValue.Split(rowstring, CInt(txt_MaxNoOfSplits.Text), StringSplitOptions.RemoveEmptyEntries)
                                Else
                                    main = SourceValue.Split(splt, CInt(txt_MaxNoOfSplits.Text), StringSplitOptions.RemoveEmptyEntries)
                                End If

                            Else
                                If rb_Same.Checked = True Then
                                    main = SourceValue.Split(rowstring, StringSplitOptions.RemoveEmptyEntries)
                                Else
                                    main = SourceValue.Split(splt, StringSplitOptions.RemoveEmptyEntries)
                                End If

                            End If
                            Dim rng2 = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, Firstcolumnname)
                            rng2.Value = main(0).ToString
                            Dim n As Integer = 0
                            ' For each further piece, row i+1 is inserted and written, and i moves
                            ' onto it. After the loop i sits on the last inserted row, and the
                            ' increment below moves to the next source row. Example: "a;b;c" on
                            ' row 2 puts a, b and c on rows 2 to 4, and the loop resumes at row 5.
                            For n = 1 To main.Count - 1
                                ' Rows takes an address string such as "3:3" for a whole row, and
                                ' inserting with xlShiftDown pushes the rest of the sheet down one
                                ' row.
                                Globals.ThisAddIn.Application.ActiveSheet.Rows((i + 1) & ":" & (i + 1)).Select()
                                Globals.ThisAddIn.Application.Selection.Insert(shift:=Excel.XlInsertShiftDirection.xlShiftDown)
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(i + 1, Firstcolumnname).Value = main(n).ToString
                                lastRow = lastRow + 1
                                i = i + 1
                            Next
                        Catch ex As Exception

                        End Try
                        i = i + 1
                    Loop
                    ' Fill from above runs after all the splits, so lastRow1 counts the inserted
                    ' rows. For each checked column, blank cells are filled from the cell above,
                    ' which gives inserted rows the values of the row they were split from.
                    If ColList.Count > 0 Then
                        Dim tempColName As String = Nothing
                        Dim orgColname As String = Nothing
                        Dim rowCount As Integer = 0
                        Dim lastRow1 As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                        Dim lastCol1 As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                        For j = 0 To ColList.Count - 1
                            tempColName = ColList.Item(j).ToString
                            ' Headers are compared with every character other than letters, digits
                            ' and underscore removed, and without regard to case under Option
                            ' Compare Text. Example: a checked item "Cust Name (1)" is matched as
                            ' "CustName1".
                            orgColname = System.Text.RegularExpressions.Regex.Replace(tempColName, "[^A-Za-z0-9_]", "")
                            Try

                                Dim lastCol As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                                Dim tempName As String = Nothing
                                ' Scans header row 1 up to the used column count. An empty header
                                ' cell makes Regex.Replace raise, which ends the scan through the
                                ' Catch. When a header matches, rowCount holds its column number,
                                ' despite its name.
                                For k = 1 To lastCol
                                    Dim rng = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, k)
                                    tempName = rng.Value
                                    tempName = System.Text.RegularExpressions.Regex.Replace(tempName, "[^A-Za-z0-9_]", "")

                                    If tempName = orgColname Then
                                        rowCount = k
                                        Exit For
                                    End If
                                Next
                            Catch

                            End Try
                            Globals.ThisAddIn.Application.Worksheets(SheetName).Select()
                            Dim sourceRange As Range
                            ' The range starts at row 3 because row 2 is the first data row, with
                            ' only the header above it.
                            sourceRange = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(3, rowCount), Globals.ThisAddIn.Application.Cells(lastRow1, rowCount))
                            sourceRange.Select()
                            Dim OrgNumFormat As String = Nothing
                            ' After the Select, the active cell is the range's top cell in row 3.
                            ' Its number format is kept and reapplied to the filled cells, because
                            ' Clear below also removes formats.
                            OrgNumFormat = Globals.ThisAddIn.Application.ActiveCell.NumberFormat
                            Dim currentValue As String = Nothing
                            Dim existingRange As Range

                            Try
                                ' Cells whose value reads as "" are cleared so that SpecialCells
                                ' below counts them as blank. A formula that returns "", for
                                ' example, is not blank to Excel until it is cleared.
                                For Each existingRange In sourceRange
                                    currentValue = existingRange.Value
                                    If currentValue = "" Then
                                        existingRange.Clear()
                                    End If
                                Next
                            Catch ex As Exception
                            End Try
                            Dim BlankEmptyRowNo As Integer = 1
                            sourceRange.Select()
                            Dim PasteRng As Range
                            Try
                                For Each PasteRng In sourceRange
                                    currentValue = PasteRng.Value
                                    If currentValue = "" Then
                                        ' An address such as "$D$7" splits on "$" into "", "D" and
                                        ' "7", so element 2 is the row number. When no cell is
                                        ' empty, BlankEmptyRowNo stays 1, and the range below
                                        ' starts at the header row.
                                        BlankEmptyRowNo = Split(PasteRng.Address, "$")(2)
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception
                            End Try

                            Dim PasterRange As Range
                            Globals.ThisAddIn.Application.Worksheets(SheetName).Select()
                            PasterRange = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(BlankEmptyRowNo, rowCount), Globals.ThisAddIn.Application.Cells(lastRow1, rowCount))
                            PasterRange.Select()
                            Try
                                ' SpecialCells raises when the selection has no blank cells, and
                                ' the Catch then skips this column. Intersect limits the blanks to
                                ' PasterRange.
                                Globals.ThisAddIn.Application.Intersect(PasterRange, Globals.ThisAddIn.Application.Selection.SpecialCells(XlCellType.xlCellTypeBlanks)).Select()
                                Globals.ThisAddIn.Application.Selection.ClearContents()
                                ' =R[-1]C refers to the cell directly above, so a run of blanks
                                ' chains down to the last value. Example: D3 holds "x" and D4 and
                                ' D5 are blank, giving D4 =D3 and D5 =D4, both showing "x".
                                Globals.ThisAddIn.Application.Selection.FormulaR1C1 = "=R[-1]C"
                                ' Writing Value back over itself turns the fill formulas into
                                ' constants, so the filled cells no longer depend on the cells
                                ' above them.
                                For Each ar As Range In Globals.ThisAddIn.Application.Selection.Areas
                                    ar.Value = ar.Value
                                Next
                                Globals.ThisAddIn.Application.Selection.NumberFormat = OrgNumFormat
                                Globals.ThisAddIn.Application.Cells(1, 1).select()
                            Catch ex As Exception
                            End Try
                        Next
                    End If
                Else
                    ' Columns mode: pieces go side by side, starting at the copy column.
                    ' firstColPos is the widest split placed so far, NoOfColumns counts the
                    ' columns inserted for it, and ColsInserted records that the fixed-count
                    ' columns were added.
                    Dim firstColPos As Integer = 0
                    Dim NoOfColumns As Integer = 0
                    Dim ColNo As Integer = 0
                    Dim ColsInserted As Boolean = False
                    Dim i As Integer = 2

                    Do While i <= lastRow
                        Dim rng = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, Firstcolumnname)
                        ' An empty cell gives Nothing. Regex.Replace raises on it, the Catch keeps
                        ' Nothing, and Split then raises into the Catch below, so the row is
                        ' skipped.
                        Dim SourceValue As String = rng.Value
                        splittedText = SourceValue
                        Try

                            splittedText = System.Text.RegularExpressions.Regex.Replace(SourceValue, Regex.Escape(selectDel), lodelim, RegexOptions.IgnoreCase)
                            If secondDel <> "" Then
                                splittedText = System.Text.RegularExpressions.Regex.Replace(splittedText, Regex.Escape(secondDel), ondelim, RegexOptions.IgnoreCase)
                            End If

                        Catch ex As Exception
                        End Try
                        SourceValue = splittedText
                        Try
                            Dim main() As String
                            If rb_Single.Checked Then
                                If rb_Same.Checked = True Then
                                    main = SourceValue.Split(rowstring, CInt(txt_MaxNoOfSplits.Text), StringSplitOptions.RemoveEmptyEntries)
                                Else
                                    main = SourceValue.Split(splt, CInt(txt_MaxNoOfSplits.Text), StringSplitOptions.RemoveEmptyEntries)
                                End If
                                ' A row that does not split keeps its value in the copy column.
                                If main.Count = 1 Then
                                Else
                                    ' Columns are inserted once, while handling the first row
                                    ' that splits. That inserts max − 1 columns right
                                    ' after the copy, and piece 0 overwrites the copy. Example:
                                    ' max 3 inserts 2 columns, and the pieces go to the copy and
                                    ' the two new columns.
                                    If Not ColsInserted Then
                                        For n = 1 To CInt(txt_MaxNoOfSplits.Text) - 1

                                            Globals.ThisAddIn.Application.ActiveSheet.Columns(Firstcolumnname + 1).Select()
                                            Globals.ThisAddIn.Application.Selection.Insert(shift:=Excel.XlInsertShiftDirection.xlShiftToRight)
                                        Next
                                        ColsInserted = True
                                    End If
                                    ' Writes one piece per column up to the maximum. A row with
                                    ' fewer pieces raises on the first missing index, and the
                                    ' Catch keeps the pieces already written.
                                    For n = 0 To CInt(txt_MaxNoOfSplits.Text) - 1

                                        Dim rng2 = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, Firstcolumnname + n)
                                        rng2.Value = main(n).ToString
                                    Next

                                End If


                            Else
                                If rb_Same.Checked = True Then
                                    main = SourceValue.Split(rowstring, StringSplitOptions.RemoveEmptyEntries)
                                Else
                                    main = SourceValue.Split(splt, StringSplitOptions.RemoveEmptyEntries)
                                End If
                                ColNo = main.Count

                                ' Without a maximum, the block of columns grows with the widest
                                ' row. A row that fits within firstColPos is written directly; a
                                ' wider row first inserts the difference after the reserved block.
                                If ColNo = 1 Then
                                ElseIf ColNo = firstColPos Or ColNo < firstColPos Then
                                    For n = 0 To main.Count - 1

                                        Dim rng2 = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, Firstcolumnname + n)
                                        rng2.Value = main(n).ToString
                                    Next
                                ElseIf ColNo > firstColPos Then
                                    ' New columns go at Firstcolumnname + firstColPos + 1, which
                                    ' always leaves one spare column at the end of the block.
                                    ' Example: a first row of 3 pieces inserts 3 columns, fills
                                    ' the copy and the next two, and leaves the fourth empty. A
                                    ' later row of 5 inserts 2 more, fills the old spare and the
                                    ' first new column, and the second new column becomes the
                                    ' spare.
                                    Dim ToDeleteCol As Integer = 0
                                    ToDeleteCol = ColNo - firstColPos
                                    For j = 1 To ToDeleteCol
                                        NoOfColumns = NoOfColumns + 1

                                        Globals.ThisAddIn.Application.ActiveSheet.Columns(Firstcolumnname + firstColPos + 1).Select()
                                        Globals.ThisAddIn.Application.Selection.Insert(shift:=Excel.XlInsertShiftDirection.xlShiftToRight)
                                    Next
                                    For n = 0 To main.Count - 1

                                        Dim rng2 = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, Firstcolumnname + n)
                                        rng2.Value = main(n).ToString
                                    Next
                                    firstColPos = ColNo
                                End If

                            End If
                        Catch ex As Exception

                        End Try
                        i = i + 1
                    Loop

                    ' Headers are the column name plus 1, 2, and so on. Single-split mode writes
                    ' as many as the maximum; otherwise NoOfColumns + 1 are written, covering the
                    ' copy, the split columns and the spare. Example: Addr split into 3 with no
                    ' maximum gets Addr1 to Addr4, and the spare holding only Addr4 is then
                    ' removed by the sweep. CInt here is outside the row Catch, so a non-numeric
                    ' maximum ends the run through the outer Catch.
                    Dim RowSaved1 As Integer = 0
                    If rb_Single.Checked Then
                        For l = 0 To CInt(txt_MaxNoOfSplits.Text) - 1
                            RowSaved1 = RowSaved1 + 1
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Firstcolumnname + l).Value = sourceSplit & RowSaved1
                        Next
                    Else
                        For l = 0 To NoOfColumns
                            RowSaved1 = RowSaved1 + 1
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Firstcolumnname + l).Value = sourceSplit & RowSaved1
                        Next
                    End If

                    Dim Lastcolumn1 As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Dim i1 As Long
                    ' Walks right to left so that deleting a column does not shift the ones still
                    ' to be checked. Any column of the sheet whose one non-empty cell is its header
                    ' is deleted, including existing columns that hold only a header.
                    For i1 = Lastcolumn1 To 1 Step -1
                        If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(i1)) = 1 Then
                            If Not Globals.ThisAddIn.Application.ActiveSheet.cells(1, i1).value Is Nothing Then
                                Globals.ThisAddIn.Application.ActiveSheet.Columns(i1).EntireColumn.Delete()
                            End If

                        End If
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.Columns().Autofit
                    Globals.ThisAddIn.Application.Cells(1, 1).select()
                End If


                ' Turning CutCopyMode off drops the column copy taken with Selection.Copy, so
                ' Excel no longer holds it as pending.
                Globals.ThisAddIn.Application.CutCopyMode = False
                Globals.ThisAddIn.Application.Cells(1, 1).Select
                EndPrb()
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True

                Me.Close()
            Catch ex As Exception
                ' On a failure caught here, the copy sheet keeps whatever edits were already made.
                ' Only the progress bar, screen updating and alerts are reset before the form
                ' closes.
                EndPrb()
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Me.Close()
            End Try
        ElseIf rb_MultipleColumn.Checked Then
            ' Each multiColList entry holds a header name, a comma, then the delimiters separated
            ' by commas. An empty list stops the run before anything changes.
            If multiColList.Count = 0 Then
                MessageBox.Show("Please select the columns and delimiters to perform the action.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Try
                    Try
                        If SavedTemplate_UpdateStatus = "True" Then
                            SavedTemplate_ModifiedStatus = "True"
                            Delete_SavedTemplate_SelectedRow()
                        End If
                    Catch ex As Exception

                    End Try
                    Dim ColList As New List(Of String)
                    If rb_Rows.Checked Then
                        For i = 0 To chkl_SelectFillFromAboveCols.CheckedItems.Count - 1
                            ColList.Add(chkl_SelectFillFromAboveCols.CheckedItems.Item(i).ToString)
                        Next
                    End If
                    STartProgressBar()
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Dim sourceSplit As String = Nothing
                    Dim CurrentSheetName As String = Nothing
                    Dim Firstcolumnname As Integer = 0
                    CurrentSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
                    Globals.ThisAddIn.Application.Worksheets(CurrentSheetName).Select()
                    ' As in the single-column path, every edit goes to the renamed copy, which
                    ' becomes the active sheet.
                    Globals.ThisAddIn.Application.Worksheets(CurrentSheetName).Copy(After:=Globals.ThisAddIn.Application.ActiveSheet)

                    Dim SheetName As String = Nothing

                    SheetName = ListOfSheetNames(CurrentSheetName & "_c")

                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = SheetName
                    Catch ex As Exception
                    End Try
                    Globals.ThisAddIn.Application.Worksheets(SheetName).Select()
                    Dim lastRow = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                    ' Rows mode handles the listed columns record by record. For each source row,
                    ' every listed column is split in turn, and rows inserted for one column are
                    ' reused by a later one where its cells are still empty.
                    If rb_Rows.Checked Then
                        Dim FirstReplaceColpos As Integer = 0
                        Dim rno As Integer = 2
                        Do While rno <= lastRow
                            ' FirstReplaceColpos holds the record's first row, while rno advances
                            ' with each inserted row, so the next record starts after all of them.
                            FirstReplaceColpos = rno
                            For k = 0 To multiColList.Count - 1
                                Dim SplitColName As String = ""
                                Dim OnDelim As String = ""
                                Dim SecondDelim As String = ""
                                ' Only the first comma separates the name from the delimiter list.
                                ' Example: "Addr,;,Comma" gives the name "Addr" and, after LCase,
                                ' the list ";,comma", which splits into ";" and "comma".
                                Dim SplitCol() As String = multiColList.Item(k).ToString.Split(",", 2, StringSplitOptions.RemoveEmptyEntries)
                                SplitColName = SplitCol(0)
                                Dim delimCol() As String = Split(LCase(SplitCol(1).ToString), ",")
                                Try
                                    ' A comma cannot appear literally in this comma-separated
                                    ' list, so the element that FindFirst reports for the name is
                                    ' replaced with ",". A negative result leaves the list
                                    ' unchanged, and errors are ignored.
                                    Dim RemoveComma As Integer = FindFirst("Comma", delimCol)
                                    If Not (RemoveComma < 0) Then
                                        delimCol(RemoveComma) = ","
                                    End If
                                Catch ex As Exception
                                End Try

                                ' arrDelim and arrRowDelim refer to the same array as delimCol, so
                                ' both split branches below use the same delimiters.
                                Dim arrDelim() As String = delimCol
                                Dim arrRowDelim() As String = delimCol
                                sourceSplit = SplitColName
                                ' Match runs on the current header row each time, since inserted
                                ' copy columns shift columns right. The copy's header is the name
                                ' plus "1", so the exact match still finds the original.
                                Firstcolumnname = Globals.ThisAddIn.Application.WorksheetFunction.Match(sourceSplit, Globals.ThisAddIn.Application.Sheets(SheetName).Rows(1), 0)

                                ' Copies are inserted only while handling the first record, at row
                                ' 2. For later records the copy already sits right of the
                                ' original, hence the + 1.
                                If FirstReplaceColpos = 2 Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns(Firstcolumnname).Select()
                                    Globals.ThisAddIn.Application.Selection.Copy()
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns(Firstcolumnname + 1).Select()
                                    Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlInsertShiftDirection.xlShiftToRight)
                                    Firstcolumnname = Firstcolumnname + 1
                                    Globals.ThisAddIn.Application.Cells(1, Firstcolumnname).Select()
                                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = SplitColName & "1"
                                Else
                                    Firstcolumnname = Firstcolumnname + 1
                                End If
                                Dim currString As String = Nothing
                                Dim replaceString As String = Nothing
                                ' currString is read only for the first listed column, from the
                                ' copy column's cell at the current lastRow. For later columns it
                                ' stays Nothing, which compares equal to an empty FirstVal in the
                                ' insert test.
                                If k = 0 Then
                                    Dim rng = Globals.ThisAddIn.Application.ActiveSheet.Cells(lastRow, Firstcolumnname)
                                    currString = rng.Value
                                End If

                                Try

                                    Dim rng = Globals.ThisAddIn.Application.ActiveSheet.Cells(FirstReplaceColpos, Firstcolumnname)
                                    Dim ReplaceValue As String = rng.Value
                                    replaceString = ReplaceValue

                                    ' Each delimiter's case variants in the cell are rewritten to
                                    ' its lowercase form, so the lowercased list splits them.
                                    For r = 0 To arrRowDelim.Count - 1
                                        Dim lowerstr As String = arrRowDelim(r).ToLower
                                        Try
                                            Try
                                                replaceString = System.Text.RegularExpressions.Regex.Replace(replaceString, Regex.Escape(arrRowDelim(r)), lowerstr, RegexOptions.IgnoreCase)

                                            Catch ex As Exception
                                            End Try

                                        Catch ex As Exception
                                        End Try

                                    Next
                                    ReplaceValue = replaceString
                                    Dim main() As String
                                    If rb_Single.Checked Then
                                        If TwoSelected = False Then
                                            main = ReplaceValue.Split(arrDelim, CInt(txt_MaxNoOfSplits.Text), StringSplitOptions.RemoveEmptyEntries)
                                        Else
                                            main = ReplaceValue.Split(delimCol, CInt(txt_MaxNoOfSplits.Text), StringSplitOptions.RemoveEmptyEntries)
                                        End If
                                    Else
                                        If TwoSelected = False Then
                                            main = ReplaceValue.Split(arrDelim, StringSplitOptions.RemoveEmptyEntries)
                                        Else
                                            main = ReplaceValue.Split(delimCol, StringSplitOptions.RemoveEmptyEntries)
                                        End If

                                    End If
                                    Dim FirstVal As String = Nothing
                                    Dim rng2 As Range
                                    rng2 = Globals.ThisAddIn.Application.ActiveSheet.Cells(FirstReplaceColpos, Firstcolumnname)
                                    ' FirstVal keeps the cell's value from before it is
                                    ' overwritten with piece 0, for the insert test below.
                                    FirstVal = rng2.Value
                                    rng2.Value = main(0).ToString
                                    Dim n As Integer = 0
                                    For n = 1 To main.Count - 1
                                        Dim CalVal As String = Nothing
                                        Dim rng3 As Range
                                        rng3 = Globals.ThisAddIn.Application.ActiveSheet.Cells(FirstReplaceColpos + n, Firstcolumnname)
                                        CalVal = rng3.Value
                                        ' In VB a String compared with Nothing is compared as "", so
                                        ' the first two tests both mean the cell below is non-empty. A
                                        ' row is inserted only when that cell already holds data, when
                                        ' this cell's old value equals currString, or when the rows
                                        ' already inserted for this record are used up. Otherwise the
                                        ' piece goes into the empty cell below, so a later listed
                                        ' column reuses rows already inserted for an earlier one.
                                        ' Example: row 2 holds "x;y" in the first column and "p;q" in
                                        ' the second. The first inserts row 3 for "y", and the second
                                        ' finds its row-3 cell empty and writes "q" there.
                                        If CalVal <> "" Or CalVal <> Nothing Or FirstVal = currString Or n > rno - FirstReplaceColpos Then
                                            Globals.ThisAddIn.Application.ActiveSheet.Rows((FirstReplaceColpos + n) & ":" & (FirstReplaceColpos + n)).Select()
                                            Globals.ThisAddIn.Application.Selection.Insert(shift:=Excel.XlInsertShiftDirection.xlShiftDown)
                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(FirstReplaceColpos + n, Firstcolumnname).Value = main(n).ToString
                                            lastRow = lastRow + 1
                                            rno = rno + 1
                                        Else
                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(FirstReplaceColpos + n, Firstcolumnname).Value = main(n).ToString

                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                            Next

                            ' Moves past the record and every row inserted for it.
                            rno = rno + 1
                        Loop
                        ' The same fill from above as in the single-column path, run once after
                        ' all records are split.
                        If ColList.Count > 0 Then
                            Dim tempColName As String = Nothing
                            Dim orgColname As String = Nothing
                            Dim rowCount As Integer = 0
                            Dim lastRow1 As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                            Dim lastCol1 As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                            For j = 0 To ColList.Count - 1
                                tempColName = ColList.Item(j).ToString
                                orgColname = System.Text.RegularExpressions.Regex.Replace(tempColName, "[^A-Za-z0-9_]", "")
                                Try

                                    Dim lastCol As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                                    Dim tempName As String = Nothing
                                    For k = 1 To lastCol
                                        Dim rng = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, k)
                                        tempName = rng.Value
                                        tempName = System.Text.RegularExpressions.Regex.Replace(tempName, "[^A-Za-z0-9_]", "")

                                        If tempName = orgColname Then
                                            rowCount = k
                                            Exit For
                                        End If
                                    Next
                                Catch

                                End Try
                                Globals.ThisAddIn.Application.Worksheets(SheetName).Select()
                                Dim sourceRange As Range
                                sourceRange = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(3, rowCount), Globals.ThisAddIn.Application.Cells(lastRow1, rowCount))
                                sourceRange.Select()
                                Dim OrgNumFormat As String = Nothing
                                OrgNumFormat = Globals.ThisAddIn.Application.ActiveCell.NumberFormat
                                Dim currentValue As String = Nothing
                                Dim existingRange As Range

                                Try
                                    For Each existingRange In sourceRange
                                        currentValue = existingRange.Value
                                        If currentValue = "" Then
                                            existingRange.Clear()
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                                Dim BlankEmptyRowNo As Integer = 1
                                sourceRange.Select()
                                Dim PasteRng As Range
                                Try
                                    For Each PasteRng In sourceRange
                                        currentValue = PasteRng.Value
                                        If currentValue = "" Then
                                            BlankEmptyRowNo = Split(PasteRng.Address, "$")(2)
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                                Dim PasterRange As Range
                                Globals.ThisAddIn.Application.Worksheets(SheetName).Select()

                                PasterRange = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(BlankEmptyRowNo, rowCount), Globals.ThisAddIn.Application.Cells(lastRow1, rowCount))
                                PasterRange.Select()
                                Try
                                    Globals.ThisAddIn.Application.Intersect(PasterRange, Globals.ThisAddIn.Application.Selection.SpecialCells(XlCellType.xlCellTypeBlanks)).Select()
                                    Globals.ThisAddIn.Application.Selection.ClearContents()
                                    Globals.ThisAddIn.Application.Selection.FormulaR1C1 = "=R[-1]C"
                                    For Each ar As Range In Globals.ThisAddIn.Application.Selection.Areas
                                        ar.Value = ar.Value
                                    Next
                                    Globals.ThisAddIn.Application.Selection.NumberFormat = OrgNumFormat
                                    Globals.ThisAddIn.Application.Cells(1, 1).select()
                                Catch ex As Exception
                                End Try
                            Next
                        End If

                    Else
                        ' Columns mode handles each listed column completely (copy, split, headers
                        ' and sweep) before moving to the next. lastRow stays fixed because no
                        ' rows are inserted.
                        For k = 0 To multiColList.Count - 1
                            Dim SplitColName As String = ""
                            Dim OnDelim As String = ""
                            Dim SecondDelim As String = ""
                            ' arrDelim is set to the parsed delimiters once they are read below.
                            Dim arrDelim() As String = Nothing
                            Dim arrRowDelim() As String = Nothing
                            Dim SplitCol() As String = multiColList.Item(k).ToString.Split(",", 2, StringSplitOptions.RemoveEmptyEntries)
                            SplitColName = SplitCol(0)
                            Dim delimCol() As String = Split(LCase(SplitCol(1).ToString), ",")
                            Try
                                Dim RemoveComma As Integer = FindFirst("Comma", delimCol)
                                If Not (RemoveComma < 0) Then
                                    delimCol(RemoveComma) = ","
                                End If
                            Catch ex As Exception
                            End Try

                            arrRowDelim = delimCol
                            arrDelim = delimCol
                            sourceSplit = SplitColName
                            Firstcolumnname = Globals.ThisAddIn.Application.WorksheetFunction.Match(sourceSplit, Globals.ThisAddIn.Application.Sheets(SheetName).Rows(1), 0)
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(Firstcolumnname).Select()
                            Globals.ThisAddIn.Application.Selection.Copy()
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(Firstcolumnname + 1).Select()
                            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlInsertShiftDirection.xlShiftToRight)
                            Firstcolumnname = Firstcolumnname + 1
                            Globals.ThisAddIn.Application.Cells(1, Firstcolumnname).Select()
                            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = SplitColName & "1"
                            Dim main As String()
                            Dim firstColPos As Integer = 0
                            Dim NoOfColumns As Integer = 0
                            Dim ColNo As Integer = 0
                            Dim ColsInserted As Boolean = False
                            Dim i As Integer = 2

                            Do While i <= lastRow
                                Dim rng = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, Firstcolumnname)
                                Dim SourceValue As String = rng.Value
                                Dim replaceString As String = SourceValue


                                For r = 0 To arrRowDelim.Count - 1
                                    Dim lowerstr As String = arrRowDelim(r).ToLower
                                    Try
                                        Try
                                            replaceString = Regex.Replace(replaceString, Regex.Escape(arrRowDelim(r)), lowerstr, RegexOptions.IgnoreCase)

                                        Catch ex As Exception
                                        End Try

                                    Catch ex As Exception
                                    End Try
                                Next
                                ' Leading @ characters are stripped before splitting, on this path
                                ' only. Example: "@@a;b" becomes "a;b".
                                Try
                                    SourceValue = replaceString.TrimStart("@")
                                Catch ex As Exception

                                End Try
                                Try
                                    If rb_Single.Checked Then
                                        If TwoSelected = False Then
                                            main = SourceValue.Split(arrDelim, CInt(txt_MaxNoOfSplits.Text), StringSplitOptions.RemoveEmptyEntries)
                                        Else
                                            main = SourceValue.Split(delimCol, CInt(txt_MaxNoOfSplits.Text), StringSplitOptions.RemoveEmptyEntries)
                                        End If
                                        If main.Count = 1 Then
                                        Else
                                            If Not ColsInserted Then
                                                For n = 1 To CInt(txt_MaxNoOfSplits.Text) - 1

                                                    Globals.ThisAddIn.Application.ActiveSheet.Columns(Firstcolumnname + 1).Select()
                                                    Globals.ThisAddIn.Application.Selection.Insert(shift:=Excel.XlInsertShiftDirection.xlShiftToRight)
                                                Next
                                                ColsInserted = True
                                            End If
                                            For n = 0 To CInt(txt_MaxNoOfSplits.Text) - 1

                                                Dim rng2 = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, Firstcolumnname + n)
                                                rng2.Value = main(n).ToString
                                            Next

                                        End If


                                    Else
                                        If TwoSelected = False Then
                                            main = SourceValue.Split(arrDelim, StringSplitOptions.RemoveEmptyEntries)
                                        Else
                                            main = SourceValue.Split(delimCol, StringSplitOptions.RemoveEmptyEntries)
                                        End If
                                        ColNo = main.Count
                                        If ColNo = 1 Then
                                        ElseIf ColNo = firstColPos Or ColNo < firstColPos Then
                                            For n = 0 To main.Count - 1

                                                Dim rng2 = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, Firstcolumnname + n)
                                                rng2.Value = main(n).ToString
                                            Next
                                        ElseIf ColNo > firstColPos Then
                                            Dim ToDeleteCol As Integer = 0
                                            ToDeleteCol = ColNo - firstColPos
                                            For j = 1 To ToDeleteCol
                                                NoOfColumns = NoOfColumns + 1

                                                Globals.ThisAddIn.Application.ActiveSheet.Columns(Firstcolumnname + firstColPos + 1).Select()
                                                Globals.ThisAddIn.Application.Selection.Insert(shift:=Excel.XlInsertShiftDirection.xlShiftToRight)
                                            Next
                                            For n = 0 To main.Count - 1

                                                Dim rng2 = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, Firstcolumnname + n)
                                                rng2.Value = main(n).ToString
                                            Next
                                            firstColPos = ColNo
                                        End If
                                    End If
                                Catch ex As Exception
                                End Try
                                i = i + 1
                            Loop
                            Dim RowSaved1 As Integer = 0
                            If rb_Single.Checked Then
                                For l = 0 To CInt(txt_MaxNoOfSplits.Text) - 1
                                    RowSaved1 = RowSaved1 + 1
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Firstcolumnname + l).Value = SplitColName & RowSaved1
                                Next
                            Else
                                For l = 0 To NoOfColumns
                                    RowSaved1 = RowSaved1 + 1
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Firstcolumnname + l).Value = SplitColName & RowSaved1
                                Next
                            End If


                            Dim Lastcolumn1 As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                            Dim i1 As Long
                            ' The sweep runs over the whole sheet after each listed column, so
                            ' header-only columns anywhere are removed before the next column is
                            ' matched.
                            For i1 = Lastcolumn1 To 1 Step -1
                                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(i1)) = 1 Then
                                    If Not Globals.ThisAddIn.Application.ActiveSheet.cells(1, i1).value Is Nothing Then
                                        Globals.ThisAddIn.Application.ActiveSheet.Columns(i1).EntireColumn.Delete()
                                    End If

                                End If
                            Next
                            Globals.ThisAddIn.Application.ActiveSheet.Columns().Autofit
                            Globals.ThisAddIn.Application.Cells(1, 1).select()
                        Next

                        ' The form is closed here, and control then continues to the closing steps
                        ' after End If, which reset the same settings again.
                        Globals.ThisAddIn.Application.CutCopyMode = False
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()
                        EndPrb()
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Globals.ThisAddIn.Application.DisplayAlerts = True

                        Me.Close()
                    End If

                    ' Closing steps for the rows path, which the columns path also reaches after
                    ' its own.
                    Globals.ThisAddIn.Application.CutCopyMode = False
                    Globals.ThisAddIn.Application.Cells(1, 1).Select()
                    EndPrb()
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.DisplayAlerts = True

                    Me.Close()
                Catch ex As Exception
                    ' As in the single-column path, a failure leaves the copy sheet with the edits
                    ' made so far and only resets the progress bar, screen updating and alerts.
                    EndPrb()
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Me.Close()
                End Try

            End If
        End If
    End Sub
End Class
