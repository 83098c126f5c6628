' Splits the text of chosen columns on one or more delimiters inside a copy of each listed
' worksheet. Extra pieces go either into newly inserted rows, with chosen columns optionally
' filled down from above, or into newly inserted columns. The form's single method takes its
' settings from the radio buttons, combo boxes and text boxes, or in multi-column mode from the
' entries of multiColList, and walks every name in eLambda_WorkbookNames against every name in
' eLambda_WorksheetNames. Each sheet is duplicated and renamed first, and each split column is
' duplicated beside its original, so all edits land on copies. Delimiters match regardless of
' letter case because they are rewritten to lower case before the ordinal String.Split, and Option
' Compare Text makes the string = comparisons here, such as the combo box checks and header
' matching, ignore case.
Option Compare Text

Imports System.Text.RegularExpressions
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports SolroTix.GlobalVariable1
Imports Winner
Imports PRISAREX_ExcelPivot
Imports PRISAREX_PF

Partial Public Class Frm_SplitBasedOnDelimiter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs one of two branches chosen by radio button. The single-column branch ends with Exit
    ''' Sub, so the multi-column branch runs only when rb_singleColumn is unchecked and
    ''' rb_MultipleColumn is checked. If neither is checked, the method does nothing.
    ''' </summary>
    Private Sub eLambda_Splitsheet_ByDelimiters_Function()

        ' Single-column mode. The whole branch sits in one Try, so an exception not caught further
        ' down, such as a header Match that finds nothing or a workbook that cannot be opened,
        ' ends the run. The handler at the bottom then stops the progress display, restores
        ' Excel's screen updating and alerts and closes the form, with no message; saves already
        ' made to earlier sheets remain.
        If rb_singleColumn.Checked = True Then

            Try
                ' The checks run in this order, and each failure shows a message and returns
                ' before Excel is touched. Under Option Compare Text these string tests ignore
                ' case.
                If cbo_InputValue.SelectedItem = Nothing Or cbo_InputValue.SelectedItem = "--Please select Column Name--" Then
                    MessageBox.Show("Please select the column to split.", "eCAAT,", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub

                ElseIf cbo_SplitValue.SelectedItem = Nothing Then
                    MessageBox.Show("Please select the delimiter.", "eCAAT,", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf cbo_SplitValue.SelectedItem = "Others" And tb_SplitValue.Text = "" Then
                    MessageBox.Show("Please enter the delimiter.", "eCAAT,", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf rb_Different.Checked = True And cb_SelectDelimType.SelectedItem = "" Then
                    MessageBox.Show("Please select the second delimiter.", "eCAAT,", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub


                End If
                Dim ListOfGrpColumns As New List(Of String)
                Dim i, j As Integer
                Dim WName As String
                ' Fill-down columns are gathered only in rows mode. In columns mode the list stays
                ' empty, so the fill step further down never runs there.
                If rb_Rows.Checked = True Then
                    For i = 0 To chkl_SelectFillFromAboveCols.CheckedItems.Count - 1 Step 1
                        ListOfGrpColumns.Add(chkl_SelectFillFromAboveCols.CheckedItems(i).ToString())
                    Next
                End If
                ' Screen updating and Excel's alert prompts stay off for the whole run. They are
                ' switched back on either after the last workbook or in the exception handler.
                GlobalVariable1.STartProgressBar()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                ' Outer loop over workbooks. When WName equals Cp nothing is opened and the
                ' workbook active at that moment is processed. Otherwise the file at
                ' eLambda_Filepath + WName is opened and becomes the active workbook, so the path
                ' is joined by plain concatenation and must already end with a folder separator.
                For j = 0 To eLambda_WorkbookNames.Count - 1 Step 1
                    WName = eLambda_WorkbookNames(j).ToString()
                    If WName = Cp Then
                    Else
                        Globals.ThisAddIn.Application.Workbooks.Open(eLambda_Filepath + WName)
                    End If
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                    Dim Sheetnames As New ArrayList
                    ' Names of the active workbook's sheets are collected so that each requested
                    ' sheet can be checked for existence. An error while listing is swallowed,
                    ' leaving whatever names were gathered. ArrayList.Contains compares with
                    ' String.Equals, which is case-sensitive and not affected by Option Compare
                    ' Text.
                    Try
                        For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                            Sheetnames.Add(ws.Name)
                        Next
                    Catch ex As Exception

                    End Try

                    Dim o As Integer
                    Dim WSName As String
                    ' Inner loop over requested sheet names. A name absent from this workbook
                    ' jumps to label 5104, which still ends the progress display and saves the
                    ' workbook, so a skipped sheet costs one save.
                    For o = 0 To eLambda_WorksheetNames.Count - 1 Step 1

                        WSName = eLambda_WorksheetNames(o).ToString()

                        If Sheetnames.Contains(WSName) Then
                        Else
                            GoTo 5104
                        End If

                        processThread.Show("Loading " + Chr(34) + WSName + Chr(34) + " Results...Please Wait")
                        tabname = WSName + "$"
                        Dim coltoSplit As String = Nothing
                        Dim sheetnameToWorkon As String = Nothing
                        Dim index As Integer = 0
                        sheetnameToWorkon = WSName
                        ' The sheet is selected and then copied after the active sheet, which puts
                        ' the copy directly after the original and makes the copy active. Every
                        ' later edit goes to this copy, so the original sheet is left as it was.
                        Globals.ThisAddIn.Application.Worksheets(sheetnameToWorkon).Select()
                        Globals.ThisAddIn.Application.Worksheets(sheetnameToWorkon).Copy(After:=Globals.ThisAddIn.Application.ActiveSheet)
                        Dim Worksheetname As String = Nothing
                        ' The copy's name comes from GlobalVariable1.ListOfSheetNames, keyed by
                        ' the sheet name plus "_c". A rename error is ignored, and the Select
                        ' below then picks whichever sheet carries that name.
                        Worksheetname = GlobalVariable1.ListOfSheetNames(sheetnameToWorkon + "_c")
                        Try
                            Globals.ThisAddIn.Application.ActiveSheet.Name = Worksheetname
                        Catch ex2 As Exception
                        End Try
                        Globals.ThisAddIn.Application.Worksheets(Worksheetname).Select()


                        ' Counted before any row is inserted and used as the last data row number,
                        ' which holds only when the used range starts in row 1. Rows mode raises
                        ' it as rows are added.
                        Dim lastrow As Object = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                        ' The Match on the next line uses match type 0, so it returns the first
                        ' header in row 1 equal to this text, ignoring case. If no header matches,
                        ' WorksheetFunction.Match raises an error that reaches the outer handler
                        ' and ends the run.
                        coltoSplit = cbo_InputValue.SelectedItem.ToString()
                        'Return the position of the selected column name within the header row

                        Dim lastusedIndex As Object = Globals.ThisAddIn.Application.WorksheetFunction.Match(coltoSplit, Globals.ThisAddIn.Application.Sheets(Worksheetname).Rows(1), 0)
                        'COPY and INSERT Column just next to the spliting column
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(lastusedIndex).Select()
                        ' Copy followed by Insert at the next column inserts the copied column
                        ' there and shifts everything to its right one column further. This gives
                        ' a duplicate of the column to split directly beside the original.
                        Globals.ThisAddIn.Application.Selection.Copy()
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(lastusedIndex + 1).Select()
                        Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlInsertShiftDirection.xlShiftToRight)
                        ' From here on lastusedIndex points at the duplicate, and every write goes
                        ' there. The original column keeps its unsplit text.
                        lastusedIndex += 1
                        Globals.ThisAddIn.Application.Cells(1, lastusedIndex).Select()
                        ' The duplicate's header becomes the original header plus "1", for example
                        ' "Address" becomes "Address1". Because Match is exact, a later lookup of
                        ' "Address" still finds the original column, not this one.
                        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = cbo_InputValue.SelectedItem.ToString() & "1"
                        Globals.ThisAddIn.Application.Cells(1, 1).Select()

                        Dim selectionValue As String = ""
                        ' Converts the combo box caption into the literal delimiter text. Only
                        ' these captions are recognised; "Others" takes whatever was typed into
                        ' tb_SplitValue.
                        If cbo_SplitValue.SelectedItem.ToString = "Semi colon(;)" Then
                            selectionValue = ";"
                        ElseIf cbo_SplitValue.SelectedItem.ToString = "Colon(:)" Then
                            selectionValue = ":"
                        ElseIf cbo_SplitValue.SelectedItem.ToString = "Comma(,)" Then
                            selectionValue = ","
                        ElseIf cbo_SplitValue.SelectedItem.ToString = "Space" Then
                            selectionValue = " "
                        ElseIf cbo_SplitValue.SelectedItem.ToString = "Back Slash(\)" Then
                            selectionValue = "\"
                        ElseIf cbo_SplitValue.SelectedItem.ToString = "Slash(/)" Then
                            selectionValue = "/"
                        ElseIf cbo_SplitValue.SelectedItem.ToString = "Hyphen(-)" Then
                            selectionValue = "-"
                        ElseIf cbo_SplitValue.SelectedItem.ToString = "@" Then
                            selectionValue = "@"
                        ElseIf cbo_SplitValue.SelectedItem.ToString = "Others" Then
                            selectionValue = tb_SplitValue.Text.ToString()
                        End If
                        '---------

                        Dim selectionvalue2 As String = ""
                        ' The second delimiter is read only for rb_Different, through the same
                        ' caption mapping, with txt_SecondDelim for "Others". Otherwise
                        ' selectionvalue2 stays empty.
                        If rb_Different.Checked = True Then
                            If cb_SelectDelimType.SelectedItem.ToString = "Semi colon(;)" Then
                                selectionvalue2 = ";"
                            ElseIf cb_SelectDelimType.SelectedItem.ToString = "Colon(:)" Then
                                selectionvalue2 = ":"
                            ElseIf cb_SelectDelimType.SelectedItem.ToString = "Comma(,)" Then
                                selectionvalue2 = ","
                            ElseIf cb_SelectDelimType.SelectedItem.ToString = "Space" Then
                                selectionvalue2 = " "
                            ElseIf cb_SelectDelimType.SelectedItem.ToString = "Back Slash(\)" Then
                                selectionvalue2 = "\"
                            ElseIf cb_SelectDelimType.SelectedItem.ToString = "Slash(/)" Then
                                selectionvalue2 = "/"
                            ElseIf cb_SelectDelimType.SelectedItem.ToString = "Hyphen(-)" Then
                                selectionvalue2 = "-"
                            ElseIf cb_SelectDelimType.SelectedItem.ToString = "@" Then
                                selectionvalue2 = "@"
                            ElseIf cb_SelectDelimType.SelectedItem.ToString = "Others" Then
                                selectionvalue2 = txt_SecondDelim.Text.ToString()
                            End If
                        End If


                        ' Both separator arrays hold lower-case delimiters. The cell text is
                        ' rewritten below so that every match of a delimiter appears in lower
                        ' case, which lets the ordinal String.Split find it. seperator0 splits on
                        ' the first delimiter only; seperator1 splits on either.
                        Dim seperator0() As String =
                               {LCase(selectionValue)}

                        Dim seperator1() As String =
                           {LCase(selectionValue), LCase(selectionvalue2)}
                        Dim string1 As String = Nothing
                        Dim selectionuclcase, selectionvaluelcase, selectionvalue2lcase As String
                        selectionuclcase = selectionValue.ToLower()
                        selectionvalue2lcase = selectionvalue2.ToLower()

                        ' Rows mode: each extra piece goes into a new row inserted directly below
                        ' the row being split.
                        If rb_Rows.Checked = True Then

                            Dim r As Integer = 2
                            ' The condition is checked again on each pass because lastrow grows by
                            ' one for every inserted row.
                            While (r <= lastrow)

                                Try

                                    ' An empty cell yields Nothing. The Regex.Replace on Nothing
                                    ' then throws and is caught, and the Split on Nothing throws
                                    ' into the outer Catch, so the row is skipped unchanged.
                                    ' Numbers are read as their text.
                                    Dim string2 As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(r, lastusedIndex).Value
                                    string1 = string2
                                    Try
                                        ' The delimiter is matched as literal text,
                                        ' case-insensitive. Each match is replaced by its
                                        ' lower-case form so the ordinal Split below finds it.
                                        ' Example: delimiter "AND" turns "xAndy" into "xandy",
                                        ' which splits into "x" and "y".
                                        string1 = Regex.Replace(string2, Regex.Escape(selectionValue), selectionuclcase, RegexOptions.IgnoreCase)

                                        If selectionvalue2 <> "" Then
                                            string1 = Regex.Replace(string1, Regex.Escape(selectionvalue2), selectionvalue2lcase, RegexOptions.IgnoreCase)
                                        End If

                                    Catch ex2 As Exception

                                    End Try
                                    string2 = string1
                                    Dim strArray() As String
                                    ' With rb_Single the count from txt_MaxNoOfSplits caps the
                                    ' number of pieces, and the last piece keeps the rest of the
                                    ' text. For example, "a;b;c;d" with a cap of 2 gives "a" and
                                    ' "b;c;d". RemoveEmptyEntries drops empty pieces, so "a;;b"
                                    ' gives "a" and "b". Text in the box that is not a number
                                    ' makes CType throw, and the row is skipped.
                                    If rb_Single.Checked = True Then
                                        If rb_Same.Checked = True Then
                                            strArray = string2.Split(seperator0, CType(txt_MaxNoOfSplits.Text, Integer), System.StringSplitOptions.RemoveEmptyEntries)
                                        Else
                                            strArray = string2.Split(seperator1, CType(txt_MaxNoOfSplits.Text, Integer), System.StringSplitOptions.RemoveEmptyEntries)
                                        End If
                                    Else
                                        If rb_Same.Checked = True Then
                                            strArray = string2.Split(seperator0, System.StringSplitOptions.RemoveEmptyEntries)
                                        Else
                                            strArray = string2.Split(seperator1, System.StringSplitOptions.RemoveEmptyEntries)
                                        End If
                                    End If

                                    ' If the text held only delimiters, the array is empty,
                                    ' strArray(0) throws and the row stays unchanged.
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(r, lastusedIndex).Value = strArray(0).ToString()
                                    ' Trace: row 5 holding "x;y;z" keeps "x" and gets two new rows
                                    ' 6 and 7 holding "y" and "z" in the duplicate column only,
                                    ' with their other cells blank. r and lastrow rise with each
                                    ' insert, so the loop resumes after the new rows and still
                                    ' reaches the old last row.
                                    For p As Integer = 1 To strArray.Count - 1 Step 1
                                        Globals.ThisAddIn.Application.ActiveSheet.Rows((r + 1) & ":" & (r + 1)).Select()
                                        Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlInsertShiftDirection.xlShiftDown)
                                        Globals.ThisAddIn.Application.ActiveSheet.Cells(r + 1, lastusedIndex).Value = strArray(p).ToString()
                                        lastrow += 1
                                        r += 1
                                    Next
                                Catch ex As Exception

                                End Try
                                ' Steps past the row just handled, or past the last row inserted
                                ' for it.
                                r += 1
                            End While

                            ' Fill-down step, run once per chosen column after all rows are split.
                            ' It fills the blanks left in the new rows with the value above them.
                            If ListOfGrpColumns.Count > 0 Then
                                Dim colname As String = Nothing
                                Dim matchcolname As String = Nothing
                                Dim indexcolfound As Integer = 0
                                Dim sheetlastrow As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                                Dim sheetlastcol As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                                For i = 0 To ListOfGrpColumns.Count - 1 Step 1
                                    colname = ListOfGrpColumns(i).ToString()
                                    ' Headers are compared after removing every character other
                                    ' than letters, digits and underscore, and under Option
                                    ' Compare Text the = ignores case. For example "Cust. Name"
                                    ' matches a header "CUST NAME".
                                    matchcolname = Regex.Replace(colname, "[^A-Za-z0-9_]", "")
                                    Try
                                        Dim lastcolumn As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                                        Dim Colvalue As String = Nothing
                                        For colIndex As Integer = 1 To lastcolumn Step 1
                                            Colvalue = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, colIndex).Value
                                            Colvalue = Regex.Replace(Colvalue, "[^A-Za-z0-9_]", "")
                                            If Colvalue = matchcolname Then
                                                indexcolfound = colIndex
                                                Exit For
                                            End If
                                        Next

                                    Catch ex As Exception

                                    End Try
                                    '------------
                                    Dim c As Range
                                    With Globals.ThisAddIn.Application.Worksheets(Worksheetname).Select
                                        ' The range starts at row 3 because row 2 is the first
                                        ' data row, and filling it would copy the header above it.
                                        c = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(3, indexcolfound), Globals.ThisAddIn.Application.Cells(sheetlastrow, indexcolfound))
                                    End With
                                    c.Select()
                                    Dim Numformat As String = Nothing
                                    ' After c.Select the active cell is the range's top cell in
                                    ' row 3. Its number format is saved because Clear below also
                                    ' removes formats, and the format is put back on the filled
                                    ' cells at the end.
                                    Numformat = Globals.ThisAddIn.Application.ActiveCell.NumberFormat()
                                    Dim cellvalue As String = Nothing

                                    Try
                                        ' In VB a Nothing string equals "", so both empty cells
                                        ' and cells holding empty text are cleared. This turns
                                        ' cells holding empty text into true blanks that the
                                        ' blank-cell search below can find.
                                        For Each cell As Excel.Range In c
                                            cellvalue = cell.Value
                                            If cellvalue = "" Then
                                                cell.Clear()
                                            End If
                                        Next
                                    Catch ex As Exception

                                    End Try
                                    ' Finds the row of the first empty cell. An address such as
                                    ' "$C$7" split on "$" gives "", "C" and "7", so element 2 is
                                    ' the row number 7. If no cell is empty, xFoundItem stays 1.
                                    Dim xFoundItem As Integer = 1
                                    c.Select()
                                    Try
                                        For Each cell2 As Excel.Range In c
                                            cellvalue = cell2.Value
                                            If cellvalue = "" Then
                                                xFoundItem = Split(cell2.Address, "$")(2)
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception

                                    End Try
                                    Dim sa As Range
                                    With Globals.ThisAddIn.Application.Worksheets(Worksheetname).Select
                                        sa = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(xFoundItem, indexcolfound), Globals.ThisAddIn.Application.Cells(sheetlastrow, indexcolfound))
                                    End With
                                    sa.Select()
                                    Try
                                        ' SpecialCells raises an error when the range holds no
                                        ' blank cell, and the Catch then leaves the column
                                        ' untouched. Intersect keeps only blanks inside sa. Every
                                        ' selected blank gets =R[-1]C, a reference to the cell
                                        ' directly above, so a run of blanks chains up to the
                                        ' nearest value: with "East" in row 4 and rows 5 and 6
                                        ' blank, both become "East".
                                        Globals.ThisAddIn.Application.Intersect(sa, Globals.ThisAddIn.Application.Selection.SpecialCells(XlCellType.xlCellTypeBlanks)).Select()
                                        Globals.ThisAddIn.Application.Selection.ClearContents()
                                        Globals.ThisAddIn.Application.Selection.FormulaR1C1 = "=R[-1]C"
                                        ' Writing the filled cells' values back over themselves turns
                                        ' the fill formulas into constants, so later changes above no
                                        ' longer alter them.
                                        For Each ar As Excel.Range In Globals.ThisAddIn.Application.Selection.Areas
                                            ar.Value = ar.Value
                                        Next
                                        ' Puts back the format saved from the range's first cell,
                                        ' because Clear removed the formats of the emptied cells.
                                        Globals.ThisAddIn.Application.Selection.NumberFormat = Numformat
                                        Globals.ThisAddIn.Application.Cells(1, 1).select()
                                    Catch ex As Exception
                                    End Try
                                Next
                            End If
                        Else
                            ' Columns mode: the pieces go side by side, starting in the duplicate
                            ' column. maxval holds the most pieces seen in a row so far, and
                            ' collength counts the columns inserted, which later decides how many
                            ' headers are written.
                            Dim maxval As Integer = 0
                            Dim nextval As Integer = 0
                            Dim collength As Integer = 0
                            Dim t As Integer
                            t = 2
                            ' Each row's text is normalised as in rows mode. An empty cell makes
                            ' the Split throw inside the Try below, so that row is left as it is.
                            While t <= lastrow
                                Dim string2 As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(t, lastusedIndex).Value
                                string1 = string2
                                Try
                                    string1 = Regex.Replace(string2, Regex.Escape(selectionValue), selectionuclcase, RegexOptions.IgnoreCase)
                                    If selectionvalue2 <> "" Then
                                        string1 = Regex.Replace(string1, Regex.Escape(selectionvalue2), selectionvalue2lcase, RegexOptions.IgnoreCase)
                                    End If

                                Catch ex2 As Exception

                                End Try
                                string2 = string1

                                Try
                                    Dim strArray() As String
                                    If rb_Single.Checked = True Then
                                        If rb_Same.Checked = True Then
                                            strArray = string2.Split(seperator0, CType(txt_MaxNoOfSplits.Text, Integer), System.StringSplitOptions.RemoveEmptyEntries)
                                        Else
                                            strArray = string2.Split(seperator1, CType(txt_MaxNoOfSplits.Text, Integer), System.StringSplitOptions.RemoveEmptyEntries)
                                        End If

                                        ' A row that does not split keeps the duplicated text and
                                        ' adds nothing.
                                        If strArray.Count = 1 Then
                                        Else

                                            ' Columns are inserted only once, on the first row
                                            ' that splits: txt_MaxNoOfSplits - 1 of them right of the
                                            ' duplicate, so a cap of 3 adds two.
                                            If collength = 0 Then
                                                For y As Integer = 1 To CType(CInt(txt_MaxNoOfSplits.Text) - 1, Integer) Step 1
                                                    collength = collength + 1
                                                    Globals.ThisAddIn.Application.ActiveSheet.Columns((lastusedIndex) + 1).Select()
                                                    Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlInsertShiftDirection.xlShiftToRight)
                                                Next
                                            End If
                                            ' Writes pieces 0 to cap − 1 into the duplicate and
                                            ' the columns to its right. When a row yields fewer
                                            ' pieces than the cap, strArray(p) throws at the first
                                            ' missing piece; the Catch ends the row, and the
                                            ' pieces already written stay.
                                            For p As Integer = 0 To CType(CInt(txt_MaxNoOfSplits.Text) - 1, Integer) Step 1
                                                Globals.ThisAddIn.Application.ActiveSheet.Cells(t, lastusedIndex + p).Value = strArray(p).ToString()
                                            Next

                                        End If

                                    Else
                                        If rb_Same.Checked = True Then
                                            strArray = string2.Split(seperator0, System.StringSplitOptions.RemoveEmptyEntries)
                                        Else
                                            strArray = string2.Split(seperator1, System.StringSplitOptions.RemoveEmptyEntries)
                                        End If
                                        ' Without a cap, every piece is kept, and the number of
                                        ' columns grows with the widest row met so far.
                                        nextval = strArray.Count
                                        If nextval = 1 Then
                                        Else
                                            ' The row fits into columns already inserted, so its
                                            ' pieces are written with no insertion. Cells to the
                                            ' right of its last piece keep whatever they held.
                                            If nextval = maxval Or nextval < maxval Then
                                                For p As Integer = 0 To strArray.Count - 1 Step 1
                                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(t, lastusedIndex + p).Value = strArray(p).ToString()
                                                Next
                                            ElseIf nextval > maxval Then
                                                ' The row is wider than any before it, so nextval −
                                                ' maxval columns are inserted after the current
                                                ' block. Trace: the first splitting row has 3 pieces
                                                ' and maxval is 0, so 3 columns are inserted right
                                                ' of the duplicate; the pieces fill the duplicate
                                                ' and the next two columns, the third new column
                                                ' stays empty, and maxval and collength become 3. A
                                                ' later row with 4 pieces inserts one more column
                                                ' and uses that empty one.
                                                Dim lastvalue As Integer = 0
                                                lastvalue = nextval - maxval
                                                For k = 1 To lastvalue Step 1
                                                    collength = collength + 1
                                                    Globals.ThisAddIn.Application.ActiveSheet.Columns((lastusedIndex) + (maxval) + 1).Select()
                                                    Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlInsertShiftDirection.xlShiftToRight)
                                                Next
                                                For p As Integer = 0 To strArray.Count - 1 Step 1
                                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(t, lastusedIndex + p).Value = strArray(p).ToString()
                                                Next
                                                maxval = nextval
                                            End If
                                        End If

                                    End If

                                Catch ex As Exception

                                End Try
                                t += 1
                            End While
                            ' Headers are written from the duplicate rightwards as the column name
                            ' plus 1, 2, 3 and so on. With a cap of 3 that gives "Address1" to
                            ' "Address3". Without a cap, collength + 1 headers are written: 4 in
                            ' the trace above, across the three filled columns and the extra empty
                            ' one.
                            Dim v As Integer = 0
                            If rb_Single.Checked = True Then
                                For t = 0 To CType(CInt(txt_MaxNoOfSplits.Text) - 1, Integer) Step 1
                                    v = v + 1
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, lastusedIndex + t).Value = coltoSplit + v.ToString
                                Next
                            Else
                                For t = 0 To collength Step 1
                                    v = v + 1
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, lastusedIndex + t).Value = coltoSplit + v.ToString

                                Next
                            End If

                            ' Measured after the headers are written, so each column inserted for
                            ' the split counts toward the columns checked below.
                            Dim lastcolumn1 As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

                            '-------------Check for the Blank Column
                            For colNo As Long = lastcolumn1 To 1 Step -1
                                ' Walks right to left so deleting a column does not shift columns
                                ' still to be checked. Any column of the whole sheet whose only
                                ' non-empty cell is its header is deleted, not only the split columns.
                                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(colNo)) = 1 Then
                                    ' A column with a count of one and an empty header holds a
                                    ' single value below the header; it is kept, and only columns
                                    ' holding nothing but a header are deleted, such as the
                                    ' header-only column left in the trace above.
                                    If Globals.ThisAddIn.Application.ActiveSheet.cells(1, colNo).value IsNot Nothing Then

                                        Globals.ThisAddIn.Application.ActiveSheet.Columns(colNo).EntireColumn.Delete()
                                    End If
                                End If

                            Next
                            '-----------End
                            Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
                            Globals.ThisAddIn.Application.Cells(1, 1).select()

                        End If

                        ' Ends the copy mode left on by the column Copy, so the copied column is
                        ' no longer marked for pasting.
                        Globals.ThisAddIn.Application.CutCopyMode = False
                        Globals.ThisAddIn.Application.Cells(1, 1).Select
5104:                   '--------

                        ' Label 5104 sits just above, so sheets skipped for not existing also
                        ' reach this. The progress display is ended and the workbook is saved once
                        ' for every requested sheet name.
                        GlobalVariable1.EndProgressBar()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Next

                    ' The same Cp test as when opening, so only a workbook opened by this loop is
                    ' closed. It was saved just before, and alerts are off, so no prompt appears.
                    If WName = Cp Then

                    Else
                        Globals.ThisAddIn.Application.Workbooks(WName).Close()
                    End If
                Next
                ' After the last workbook the progress display ends and the form closes, and then
                ' Excel's screen updating and alerts are switched back on.
                EndPrb()
                Close()
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True

            Catch ex As Exception
                ' Reached for any exception not handled lower down. It applies the same end steps
                ' as a normal finish, without reporting the error.
                EndPrb()
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Close()
            End Try
            Exit Sub
        End If

        ' Multi-column mode: each entry of multiColList names one column and its own delimiters,
        ' and the entries are handled in list order on each sheet.
        If rb_MultipleColumn.Checked Then
            If multiColList.Count = 0 Then
                MessageBox.Show("Please select the columns and delimiters to perform the action.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim ListOfGrpColumns As New List(Of String)
            Dim i, j As Integer
            If rb_Rows.Checked = True Then
                For i = 0 To chkl_SelectFillFromAboveCols.CheckedItems.Count - 1 Step 1
                    ListOfGrpColumns.Add(chkl_SelectFillFromAboveCols.CheckedItems(i).ToString())
                Next
            End If
            GlobalVariable1.STartProgressBar()

            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            For j = 0 To eLambda_WorkbookNames.Count - 1 Step 1
                Dim WName As String = eLambda_WorkbookNames(j).ToString()
                ' Workbooks are not opened here. A name with no open window makes Activate throw,
                ' and that workbook is skipped; otherwise its window becomes active.
                Try
                    ' If no window has this name, this workbook is skipped.
                    Globals.ThisAddIn.Application.Windows(WName & "").Activate()
                Catch ex As Exception
                    Continue For
                End Try
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                Dim Sheetnames As New ArrayList
                Try
                    For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        Sheetnames.Add(ws.Name)
                    Next
                Catch ex As Exception

                End Try

                Dim o As Integer
                Dim WSName As String
                For o = 0 To eLambda_WorksheetNames.Count - 1 Step 1

                    WSName = eLambda_WorksheetNames(o).ToString()

                    ' As in single-column mode, a missing sheet jumps to label 5105, which ends
                    ' the progress display and saves.
                    If Sheetnames.Contains(WSName) Then
                    Else
                        GoTo 5105
                    End If

                    processThread.Show("Loading " + Chr(34) + WSName + Chr(34) + " Results...Please Wait")
                    tabname = WSName + "$"
                    Dim coltoSplit As String = Nothing
                    Dim sheetnameToWorkon As String = Nothing
                    Dim indexCol As Object
                    Dim index As Integer = 0
                    sheetnameToWorkon = WSName
                    Globals.ThisAddIn.Application.Worksheets(sheetnameToWorkon).Select()
                    ' The sheet is duplicated after itself and renamed from ListOfSheetNames with
                    ' the "_c" key, so all edits below go to the copy.
                    Globals.ThisAddIn.Application.Worksheets(sheetnameToWorkon).Copy(After:=Globals.ThisAddIn.Application.ActiveSheet)
                    Dim copysheetnameToWorkon As String = Nothing
                    copysheetnameToWorkon = GlobalVariable1.ListOfSheetNames(sheetnameToWorkon + "_c")
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = copysheetnameToWorkon
                    Catch ex2 As Exception
                    End Try
                    Globals.ThisAddIn.Application.Worksheets(copysheetnameToWorkon).Select()
                    Dim LastRow As Object = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                    ' Rows mode for several columns: every entry is applied to one row before the
                    ' next row is read. This lets pieces of different columns share the rows
                    ' inserted for that source row.
                    If rb_Rows.Checked = True Then

                        Dim lastRowval As Integer = 0
                        Dim startrow As Integer = 2
                        While startrow <= LastRow
                            lastRowval = startrow
                            For m As Integer = 0 To multiColList.Count - 1 Step 1
                                Dim cbotext As String = ""
                                Dim selectionvalue As String = ""
                                Dim selectionvalue2 As String = ""

                                ' Each entry is a column name followed by comma-separated
                                ' delimiter tokens. Split with a count of 2 cuts off the name and
                                ' keeps the rest whole, so "Address,;,comma" gives "Address" and
                                ' ";,comma". The rest is then lower-cased and split again into ";"
                                ' and "comma".
                                Dim selectionArraysplit() As String = multiColList(m).ToString().Split(",", 2, StringSplitOptions.RemoveEmptyEntries)
                                cbotext = selectionArraysplit(0)
                                Dim selectionArray() As String = Split(LCase(selectionArraysplit(1).ToString()), ",")
                                Dim index1 As Integer
                                Dim index2 As Integer
                                Dim index3 As Integer

                                ' Because the entry itself is comma-separated, a comma delimiter
                                ' is stored as a word. When FindFirst returns a non-negative
                                ' index, that one token is replaced by a literal ",".
                                Try
                                    index1 = FindFirst("Comma", selectionArray)
                                    If index1 >= 0 Then
                                        selectionArray(index1) = ","
                                    Else
                                    End If
                                Catch ex As Exception

                                End Try
                                ' Both arrays refer to selectionArray itself, so the split below
                                ' uses every token listed for this column whichever TwoSelected
                                ' branch is taken.
                                Dim selectionuclcase() As String
                                Dim selectionvaluelcase() As String
                                selectionuclcase = selectionArray
                                selectionvaluelcase = selectionArray
                                coltoSplit = cbotext
                                Try
                                    ' The original column's index is looked up again for every row
                                    ' and entry. A header that is not found sends control to the
                                    ' next entry instead of ending the run.
                                    indexCol = Globals.ThisAddIn.Application.WorksheetFunction.Match(coltoSplit, Globals.ThisAddIn.Application.Sheets(copysheetnameToWorkon).Rows(1), 0)
                                Catch ex As Exception
                                    Continue For
                                End Try
                                ' On the first data row the duplicate is created beside the
                                ' original and given the "1" header. On later rows indexCol + 1
                                ' points at that duplicate, which the exact Match never returns,
                                ' since its header carries the extra "1".
                                If lastRowval = 2 Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns(indexCol).Select()
                                    Globals.ThisAddIn.Application.Selection.Copy()
                                    Globals.ThisAddIn.Application.ActiveSheet.Columns(indexCol + 1).Select()
                                    Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlInsertShiftDirection.xlShiftToRight)
                                    indexCol = indexCol + 1
                                    Globals.ThisAddIn.Application.Cells(1, indexCol).Select()
                                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = coltoSplit & "1"
                                Else
                                    indexCol = indexCol + 1
                                End If

                                Dim string1 As String = Nothing
                                Dim string2 As String = Nothing
                                If m = 0 Then
                                    ' string1 is declared inside the entry loop, so it holds the
                                    ' value from row LastRow only for the first entry and is
                                    ' Nothing for the others. It feeds the third test in the
                                    ' insert condition below.
                                    string1 = Globals.ThisAddIn.Application.ActiveSheet.Cells(LastRow, indexCol).Value
                                End If

                                Try
                                    string2 = Globals.ThisAddIn.Application.ActiveSheet.Cells(lastRowval, indexCol).Value

                                    ' Each token is matched as literal text regardless of case and
                                    ' replaced by its lower-case form, so the ordinal Split finds
                                    ' it. An empty cell makes every Replace throw, and the Split
                                    ' below then throws into the outer Catch, so this entry skips
                                    ' the row.
                                    For k As Integer = 0 To selectionvaluelcase.Count - 1 Step 1

                                        Dim Selectvalue As String = selectionvaluelcase(k).ToLower()
                                        Try
                                            ' Same case normalisation as in single-column mode,
                                            ' with the delimiter matched as literal text.
                                            string2 = Regex.Replace(string2, Regex.Escape(selectionvaluelcase(k)), Selectvalue, RegexOptions.IgnoreCase)
                                        Catch ex1 As Exception

                                        End Try
                                    Next
                                    Dim trimmed As String
                                    Dim trimstring1 As String
                                    trimmed = string2
                                    Dim strArray() As String
                                    If rb_Single.Checked = True Then
                                        If TwoSelected = False Then
                                            strArray = trimmed.Split(selectionuclcase, CType(txt_MaxNoOfSplits.Text, Integer), System.StringSplitOptions.RemoveEmptyEntries)
                                        Else
                                            strArray = trimmed.Split(selectionvaluelcase, CType(txt_MaxNoOfSplits.Text, Integer), System.StringSplitOptions.RemoveEmptyEntries)
                                        End If
                                    Else
                                        If TwoSelected = False Then
                                            strArray = trimmed.Split(selectionuclcase, System.StringSplitOptions.RemoveEmptyEntries)
                                        Else
                                            strArray = trimmed.Split(selectionvaluelcase, System.StringSplitOptions.RemoveEmptyEntries)
                                        End If
                                    End If
                                    Dim string3 As String = Nothing
                                    ' Keeps the cell's value before the first piece overwrites it,
                                    ' for the insert test below.
                                    string3 = Globals.ThisAddIn.Application.ActiveSheet.Cells(lastRowval, indexCol).Value
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(lastRowval, indexCol).Value = strArray(0).ToString()
                                    For p As Integer = 1 To strArray.Count - 1 Step 1
                                        Dim string4 As String = Nothing

                                        string4 = Globals.ThisAddIn.Application.ActiveSheet.Cells(lastRowval + p, indexCol).Value
                                        ' A row is inserted only when the cell below in this
                                        ' duplicate already holds text, or when the old value
                                        ' equals string1. Otherwise the piece goes into that empty
                                        ' cell. Trace: entry A splits "x;y" and inserts a row for
                                        ' "y"; entry B then splits "p;q" on the same source row,
                                        ' finds its cell in the new row empty, and writes "q"
                                        ' there with no second insert.
                                        If string4 <> "" Or string4 <> Nothing Or string3 = string1 Then

                                            Globals.ThisAddIn.Application.ActiveSheet.Rows((lastRowval + p) & ":" & (lastRowval + p)).Select()
                                            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlInsertShiftDirection.xlShiftDown)
                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(lastRowval + p, indexCol).Value = strArray(p).ToString()
                                            ' Both counters rise with each inserted row, so the
                                            ' outer loop's end moves down and the next source row
                                            ' is found past the new rows.
                                            LastRow += 1
                                            startrow += 1
                                        Else
                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(lastRowval + p, indexCol).Value = strArray(p).ToString()
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try


                            Next
                            ' Moves to the row after the one just handled, plus any rows inserted
                            ' for it.
                            startrow += 1
                        End While


                        ' Same fill-down as in single-column mode, run on the copy sheet after
                        ' every row has been split for every entry.
                        If ListOfGrpColumns.Count > 0 Then
                            Dim colname As String = Nothing
                            Dim matchcolname As String = Nothing
                            Dim indexcolfound As Integer = 0
                            Dim sheetlastrow As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                            Dim sheetlastcol As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                            For i = 0 To ListOfGrpColumns.Count - 1 Step 1
                                colname = ListOfGrpColumns(i).ToString()
                                matchcolname = Regex.Replace(colname, "[^A-Za-z0-9_]", "")
                                Try
                                    Dim lastcolumn As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                                    Dim Colvalue As String = Nothing
                                    For colIndex As Integer = 1 To lastcolumn Step 1
                                        Colvalue = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, colIndex).Value
                                        Colvalue = Regex.Replace(Colvalue, "[^A-Za-z0-9_]", "")
                                        If Colvalue = matchcolname Then
                                            indexcolfound = colIndex
                                            Exit For
                                        End If
                                    Next

                                Catch ex As Exception

                                End Try
                                '------------
                                Dim c As Range
                                With Globals.ThisAddIn.Application.Worksheets(copysheetnameToWorkon).Select
                                    c = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(3, indexcolfound), Globals.ThisAddIn.Application.Cells(sheetlastrow, indexcolfound))
                                End With
                                c.Select()
                                Dim Numformat As String = Nothing
                                Numformat = Globals.ThisAddIn.Application.ActiveCell.NumberFormat()
                                Dim cellvalue As String = Nothing

                                Try
                                    For Each cell As Excel.Range In c
                                        cellvalue = cell.Value
                                        If cellvalue = "" Then
                                            cell.Clear()
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                                Dim xFoundItem As Integer = 1
                                c.Select()
                                Try
                                    For Each cell2 As Excel.Range In c
                                        cellvalue = cell2.Value
                                        If cellvalue = "" Then
                                            xFoundItem = Split(cell2.Address, "$")(2)
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                                Dim sa As Range
                                With Globals.ThisAddIn.Application.Worksheets(copysheetnameToWorkon).Select
                                    sa = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(xFoundItem, indexcolfound), Globals.ThisAddIn.Application.Cells(sheetlastrow, indexcolfound))
                                End With
                                sa.Select()
                                Try
                                    Globals.ThisAddIn.Application.Intersect(sa, Globals.ThisAddIn.Application.Selection.SpecialCells(XlCellType.xlCellTypeBlanks)).Select()
                                    Globals.ThisAddIn.Application.Selection.ClearContents()
                                    Globals.ThisAddIn.Application.Selection.FormulaR1C1 = "=R[-1]C"
                                    For Each ar As Excel.Range In Globals.ThisAddIn.Application.Selection.Areas
                                        ar.Value = ar.Value
                                    Next
                                    Globals.ThisAddIn.Application.Selection.NumberFormat = Numformat
                                    Globals.ThisAddIn.Application.Cells(1, 1).select()
                                Catch ex As Exception
                                End Try
                            Next
                        End If
                    Else
                        ' Columns mode for several columns: each entry is handled completely, from
                        ' duplicating its column through adding headers and deleting header-only
                        ' columns, before the next entry starts. Its index therefore comes from a
                        ' fresh Match on the sheet as the earlier entries left it.
                        For m As Integer = 0 To multiColList.Count - 1 Step 1
                            Dim cbotext As String = ""
                            Dim selectionvalue As String = ""
                            Dim selectionvalue2 As String = ""
                            Dim seperator0() As String = Nothing
                            Dim seperator1() As String = Nothing
                            Dim selectionArraysplit() As String = multiColList(m).ToString().Split(",", 2, StringSplitOptions.RemoveEmptyEntries)
                            cbotext = selectionArraysplit(0)
                            Dim selectionArray() As String = Split(LCase(selectionArraysplit(1).ToString()), ",")

                            Dim index1 As Integer
                            Try
                                index1 = FindFirst("Comma", selectionArray)
                                If index1 >= 0 Then
                                    selectionArray(index1) = ","
                                Else
                                End If
                            Catch ex As Exception

                            End Try
                            ' Both separator arrays refer to the same token array, so both
                            ' TwoSelected branches below split on every token of the entry.
                            seperator0 = selectionArray
                            seperator1 = selectionArray
                            coltoSplit = cbotext
                            'Return the position of the selected column name within the header row

                            Try
                                indexCol = Globals.ThisAddIn.Application.WorksheetFunction.Match(coltoSplit, Globals.ThisAddIn.Application.Sheets(copysheetnameToWorkon).Rows(1), 0)
                            Catch ex As Exception
                                Continue For
                            End Try
                            'COPY and INSERT Column just next to the spliting column
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(indexCol).Select()
                            Globals.ThisAddIn.Application.Selection.Copy()
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(indexCol + 1).Select()
                            Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlInsertShiftDirection.xlShiftToRight)
                            ' indexCol now points at the duplicate, and all writes for this entry
                            ' go there and to its right.
                            indexCol = indexCol + 1
                            Globals.ThisAddIn.Application.Cells(1, indexCol).Select()
                            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = coltoSplit & "1"

                            Dim string1 As String = Nothing
                            Dim maxval As Integer = 0
                            Dim nextval As Integer = 0
                            Dim collength As Integer = 0
                            Dim t As Integer
                            t = 2
                            ' The same column growth as in single-column mode, with maxval and
                            ' collength restarting at zero for every entry.
                            While t <= LastRow
                                Dim string2 As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(t, indexCol).Value
                                string1 = string2
                                ' Every token is folded to lower case in the text as in the rows
                                ' branch. An empty cell leaves string1 as Nothing, the TrimStart
                                ' below then throws outside any Try, and the exception leaves this
                                ' method.
                                For k As Integer = 0 To seperator1.Count - 1 Step 1

                                    Dim Selectvalue As String = seperator1(k).ToLower()
                                    Try
                                        string1 = Regex.Replace(string1, Regex.Escape(seperator1(k)), Selectvalue, RegexOptions.IgnoreCase)
                                    Catch ex1 As Exception

                                    End Try
                                Next
                                Dim trimmed As String
                                ' Leading "@" characters are removed before splitting, so for
                                ' example "@@a;b" is split as "a;b".
                                trimmed = string1.TrimStart("@"c)

                                '-----------
                                Try
                                    Dim strArray() As String
                                    If rb_Single.Checked = True Then
                                        If TwoSelected = False Then
                                            strArray = trimmed.Split(seperator0, CType(txt_MaxNoOfSplits.Text, Integer), System.StringSplitOptions.RemoveEmptyEntries)
                                        Else
                                            strArray = trimmed.Split(seperator1, CType(txt_MaxNoOfSplits.Text, Integer), System.StringSplitOptions.RemoveEmptyEntries)
                                        End If

                                        If strArray.Count = 1 Then
                                        Else
                                            ' Inserts cap − 1 columns only for the first row that
                                            ' splits, as in single-column mode.
                                            If collength = 0 Then
                                                For y As Integer = 1 To CType(CInt(txt_MaxNoOfSplits.Text) - 1, Integer) Step 1
                                                    collength = collength + 1
                                                    Globals.ThisAddIn.Application.ActiveSheet.Columns((indexCol) + 1).Select()
                                                    Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlInsertShiftDirection.xlShiftToRight)
                                                Next
                                            End If
                                            For p As Integer = 0 To CType(CInt(txt_MaxNoOfSplits.Text) - 1, Integer) Step 1
                                                Globals.ThisAddIn.Application.ActiveSheet.Cells(t, indexCol + p).Value = strArray(p).ToString()
                                            Next
                                        End If
                                    Else

                                        If TwoSelected = False Then
                                            strArray = trimmed.Split(seperator0, System.StringSplitOptions.RemoveEmptyEntries)
                                        Else
                                            strArray = trimmed.Split(seperator1, System.StringSplitOptions.RemoveEmptyEntries)
                                        End If
                                        nextval = strArray.Count
                                        If nextval = 1 Then
                                        Else
                                            ' A row no wider than the widest so far fits into the
                                            ' columns already inserted.
                                            If nextval = maxval Or nextval < maxval Then
                                                For p As Integer = 0 To strArray.Count - 1 Step 1
                                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(t, indexCol + p).Value = strArray(p).ToString()
                                                Next
                                            ElseIf nextval > maxval Then
                                                ' The block is widened by the pieces beyond maxval;
                                                ' on the first split this includes one extra empty
                                                ' column, as traced in single-column mode.
                                                Dim lastvalue As Integer = 0
                                                lastvalue = nextval - maxval
                                                For k = 1 To lastvalue Step 1
                                                    collength = collength + 1
                                                    Globals.ThisAddIn.Application.ActiveSheet.Columns((indexCol) + (maxval) + 1).Select()
                                                    Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlInsertShiftDirection.xlShiftToRight)
                                                Next
                                                For p As Integer = 0 To strArray.Count - 1 Step 1
                                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(t, indexCol + p).Value = strArray(p).ToString()
                                                Next
                                                maxval = nextval

                                            End If
                                        End If
                                    End If
                                Catch ex As Exception

                                End Try
                                t += 1
                            End While
                            ' Headers run from the duplicate rightwards: cap many with rb_Single,
                            ' otherwise collength + 1.
                            Dim v As Integer = 0
                            If rb_Single.Checked = True Then
                                For t = 0 To CType(CInt(txt_MaxNoOfSplits.Text) - 1, Integer) Step 1
                                    v = v + 1
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, indexCol + t).Value = coltoSplit + v.ToString
                                Next
                            Else
                                For t = 0 To collength Step 1
                                    v = v + 1
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, indexCol + t).Value = coltoSplit + v.ToString
                                Next
                            End If
                            ' The header-only column check runs after each entry and covers the
                            ' whole sheet, so it also removes header-only columns left by earlier
                            ' entries.
                            Dim lastcolumn1 As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

                            '-------------Check for the Blank Column
                            For colNo As Long = lastcolumn1 To 1 Step -1
                                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(colNo)) = 1 Then
                                    If Globals.ThisAddIn.Application.ActiveSheet.cells(1, colNo).value IsNot Nothing Then
                                        Globals.ThisAddIn.Application.ActiveSheet.Columns(colNo).EntireColumn.Delete()
                                    End If
                                End If
                            Next
                            '-----------End
                            Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
                            Globals.ThisAddIn.Application.Cells(1, 1).select()

                        Next
                        ' Ends the copy mode left by the column copies once all entries are done.
                        Globals.ThisAddIn.Application.CutCopyMode = False
                        Globals.ThisAddIn.Application.Cells(1, 1).Select
                    End If
5105:
                    ' Label 5105 sits just above, so sheets skipped for not existing also end the
                    ' progress display and save here.
                    GlobalVariable1.EndProgressBar()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
                ' A second save of the active workbook after its last requested sheet. Workbooks
                ' in this branch are left open.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next
            ' Clears the copy mode, closes the form and then turns screen updating and alerts back
            ' on.
            Globals.ThisAddIn.Application.CutCopyMode = False
            Globals.ThisAddIn.Application.Cells(1, 1).Select
            Close()
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End If

    End Sub

End Class
