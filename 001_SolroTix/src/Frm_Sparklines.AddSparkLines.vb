' Builds a sparkline report on a copy of the active worksheet: it copies the sheet, optionally
' sorts it by a chosen header column, can drop rows through a temporary variance column, and
' appends chosen statistic columns frozen as values, with an optional sparkline column at B. It
' then deletes empty columns, moves the statistic block to column B, strips borders and can add a
' line chart to the right of or below the data. Every step goes through Excel's ActiveSheet, so
' the copy made early must stay active for later steps to land on it. Option Compare Text makes
' the header and label comparisons here case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports SolroTix.ExtensionMethods

Partial Public Class Frm_Sparklines
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads all its settings from this form's controls and expects a header row in row 1 with data
    ''' from row 2. The normal end and the outer catch both restore Excel's settings and close the
    ''' form. The 12-column checks and the early chart exits below take their own exits instead.
    ''' </summary>
    Protected Sub AddSparkLines()
        Try

            ' Turned off for the whole run and turned back on at both ends of the outer Try, so
            ' the many selections, row deletes and column moves below don't redraw or raise Excel
            ' prompts one by one.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ActiveWindow.FreezePanes = False
            Dim CurrentSheetName As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            ' Both counts come from the source sheet's used range before the copy is made. The
            ' copy has the same layout, so nCol bounds the header scan and nRow ends the sort key.
            ' Each count equals the last row or column number only while the used range starts at
            ' A1.
            Dim nRow As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Dim nCol As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            Dim SparkLine_Range As String = ""
            ' The range is typed in A1 form, for example "C2:N50". Its rows give the span the
            ' helper formulas are filled over, and its columns give the cells each formula reads.
            SparkLine_Range = txt_selectRange.Text
            Try
                If Chk_CombineMultipleDrCr.Checked = True Then
                    Dim colNo As String = SparkLine_Range
                    colNo = REMOVEALPHA(colNo)
                    ' Split(":")(1) needs a colon in the text. Without one it throws, the empty
                    ' catch below absorbs it, and the typed range is used unchanged.
                    Dim Lastcell As String = colNo.Split(":")(1)
                    ' Lastcell is read as a column, and firstcell is the column TotColCnt
                    ' places to its left. With Lastcell "N" and TotColCnt 3, firstcell
                    ' is "K". Replace then swaps every occurrence of Lastcell in the range
                    ' text. Any failure in this block is swallowed and the range stays as
                    ' typed.
                    Dim firstcell As String = Split(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Globals.ThisAddIn.Application.ActiveSheet.Range(Lastcell & "1").Column - TotColCnt).Address, "$")(1)
                    SparkLine_Range = SparkLine_Range.Replace(Lastcell, firstcell)
                End If
            Catch ex As Exception
            End Try

            ' Resolved on the source sheet, which is still active here. Text that Excel can't
            ' parse as a range throws into the outer catch, which closes the form.
            Dim sRange As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range(SparkLine_Range)
            Dim sCol As Integer = sRange.Columns.Count
            If rb_Column.Checked = True Then
                ' Column and Win/Loss groups are capped at 12 source columns; lines have no cap.
                ' The check runs before any sheet is copied, so a refusal leaves the workbook
                ' untouched.
                If sCol > 12 Then
                    Call EndPrb()
                    MessageBox.Show("Columns sparklines cannot be applied for more than 12 columns", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            ElseIf rb_winLoss.Checked = True Then
                If sCol > 12 Then
                    Call EndPrb()
                    MessageBox.Show("Win / Loss sparklines cannot be applied for more than 12 columns", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            ' SO_ROw receives the column number of the matched base header in the scan below.
            Dim SO_ROw As Integer = 0
            Dim S_Col As Integer = 0
            Dim Var_Col As Integer = 0
            Dim Tot_col As Integer = 0
            ' Worksheet.Copy with After places the copy next to the active sheet and makes the
            ' copy active. From here on ActiveSheet is the working copy, and the source sheet is
            ' left as it was.
            Globals.ThisAddIn.Application.Sheets(CurrentSheetName).Copy(After:=Globals.ThisAddIn.Application.ActiveSheet)
            Dim CurrentWS_Name As String = ""
            ' The proposed name comes from ListOfSheetNames. If Excel rejects it, for example
            ' because a sheet already has that name, the catch falls back to a fixed name chosen
            ' by the sparkline type. A fallback name that also clashes throws from inside the
            ' catch into the outer catch.
            CurrentWS_Name = ListOfSheetNames("Sparklines_" & CurrentSheetName)
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = CurrentWS_Name
            Catch ex As Exception
                If rb_Lines.Checked = True Then
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "Sparklines_Lines"
                ElseIf rb_Column.Checked = True Then
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "Sparklines_Column"
                ElseIf rb_winLoss.Checked = True Then
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "Sparklines_WinLoss"
                End If
            End Try

            ' The name actually in use, whichever branch set it. Every later Worksheets(...)
            ' lookup for the copy goes through it.
            Dim AfterCopyCurrentSheetName As String = Globals.ThisAddIn.Application.ActiveSheet.Name
            Dim CopyCol As String = ""
            ' Scans row 1 of the copy for the header chosen in the combo box. Option Compare Text
            ' makes the match case-insensitive, and a later duplicate header overwrites an earlier
            ' match. The address "$K$1" splits on "$" into "", "K" and "1", so element 1 is the
            ' column letter.
            For i As Integer = 1 To nCol
                If cb_BaseColumn.SelectedItem = Globals.ThisAddIn.Application.Worksheets(AfterCopyCurrentSheetName).Cells(1, i).Value Then
                    SO_ROw = i
                    CopyCol = Split(Globals.ThisAddIn.Application.Worksheets(AfterCopyCurrentSheetName).Cells(1, i).Address, "$")(1)
                End If
            Next
            ' Keeps the copy active, because the unqualified Application.Range calls below resolve
            ' on the active sheet.
            Globals.ThisAddIn.Application.Worksheets(AfterCopyCurrentSheetName).Activate()
            Dim URange As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
            ' SU_add is the whole used range as plain text, e.g. "A1:N50", and is the block the
            ' sort reorders.
            Dim SU_add As String = URange.Address(,, XlReferenceStyle.xlA1, Type.Missing, Type.Missing).ToString
            SU_add = SU_add.Replace("$", "")
            Try
                ' The key spans rows 2 to nRow of the base column and Header is xlYes, so row 1
                ' stays in place. Clearing SortFields first drops keys already held by this
                ' sheet's Sort object, which would otherwise act as extra keys. With neither order
                ' option checked, no sort runs. If no header matched, CopyCol is empty, the ranges
                ' built from it fail, and the catch skips the sort.
                If rb_PriAscending.Checked = True Then
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(AfterCopyCurrentSheetName).Sort.SortFields.Clear()
                    Globals.ThisAddIn.Application.Worksheets(AfterCopyCurrentSheetName).Columns(CopyCol & ":" & CopyCol).Select()
                    With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(AfterCopyCurrentSheetName).Sort.SortFields
                        .Add(Key:=Globals.ThisAddIn.Application.Worksheets(AfterCopyCurrentSheetName).Range(CopyCol & "2" & ":" & CopyCol & nRow),
                            SortOn:=XlSortOn.xlSortOnValues, Order:=XlSortOrder.xlAscending, DataOption:=XlSortDataOption.xlSortNormal)
                    End With
                    With Globals.ThisAddIn.Application.Worksheets(AfterCopyCurrentSheetName).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(SU_add))
                        .Header = XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Constants.xlBoth
                        .SortMethod = XlSortMethod.xlPinYin
                        .Apply()
                    End With
                ElseIf rb_PriDescending.Checked = True Then
                    ' Same sort as the ascending branch, with a descending key.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(AfterCopyCurrentSheetName).Sort.SortFields.Clear()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(AfterCopyCurrentSheetName).Sort.SortFields.Clear()
                    Globals.ThisAddIn.Application.Worksheets(AfterCopyCurrentSheetName).Columns(CopyCol & ":" & CopyCol).Select()
                    With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(AfterCopyCurrentSheetName).Sort.SortFields
                        .Add(Key:=Globals.ThisAddIn.Application.Worksheets(AfterCopyCurrentSheetName).Range(CopyCol & "2" & ":" & CopyCol & nRow), SortOn:=XlSortOn.xlSortOnValues,
                             Order:=XlSortOrder.xlDescending, DataOption:=XlSortDataOption.xlSortNormal)
                    End With
                    With Globals.ThisAddIn.Application.Worksheets(AfterCopyCurrentSheetName).Sort
                        .SetRange(Globals.ThisAddIn.Application.Range(SU_add))
                        .Header = XlYesNoGuess.xlYes
                        .MatchCase = False
                        .Orientation = Constants.xlBoth
                        .SortMethod = XlSortMethod.xlPinYin
                        .Apply()
                    End With
                End If
                ' Selection returns to A1 after the column select used by the sort.
                Globals.ThisAddIn.Application.Worksheets(AfterCopyCurrentSheetName).Cells(1, 1).Select()
            Catch ex As Exception
            End Try

            ' Splits the working range into its corner cells. For "C2:N50", ShRange "C2" gives
            ' ShRow 2 and ShCol "C", and EhRange "N50" gives EhRow 50 and EhCol "N". The regex
            ' keeps letters only, which also drops any "$".
            Dim ShRange As String = Split(SparkLine_Range, ":")(0)
            Dim ShRow As Integer = Globals.ThisAddIn.Application.ActiveSheet.Range(ShRange).Row
            Dim ShCol As String = Regex.Replace(ShRange, "[^a-zA-Z]", "")
            Dim EhRange As String = Split(SparkLine_Range, ":")(1)
            Dim EhRow As Integer = Globals.ThisAddIn.Application.ActiveSheet.Range(EhRange).Row
            Dim EhCol As String = Regex.Replace(EhRange, "[^a-zA-Z]", "")
            ' Columns past this count are free for helper columns. Each statistic is written
            ' beyond the used range and filled from row 2 to EhRow.
            Dim LastColCnt As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            ' CurrentRange covers only the first data row, e.g. "C2:N2", with its "$" signs
            ' removed so the reference stays relative. FillDown then turns it into C3:N3, C4:N4
            ' and so on, one row per formula.
            Dim CurrentRange As String = Globals.ThisAddIn.Application.Range(ShCol & ShRow & ":" & EhCol & ShRow).Address(,, XlReferenceStyle.xlA1, Type.Missing, Type.Missing).ToString
            CurrentRange = CurrentRange.Replace("$", "")
            Try
                ' Variance is the row's spread as a percentage of its minimum: values from 80 to
                ' 100 give (100-80)*100/80 = 25.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, LastColCnt + 1).Value = "Variance"
                Globals.ThisAddIn.Application.ActiveSheet.Cells(2, LastColCnt + 1).Value = "=(MAX(" & CurrentRange & ")-MIN(" & CurrentRange & ")) *100/MIN(" & CurrentRange & ")"
                Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.ActiveSheet.Cells(2, LastColCnt + 1), Globals.ThisAddIn.Application.ActiveSheet.Cells(EhRow, LastColCnt + 1)).FillDown()
                ' Walks upward from EhRow, so deleting row i shifts only rows already visited. A
                ' downward walk would skip the row that moves up into position i.
                For i As Integer = EhRow To 2 Step -1
                    ' Assigning the cell value to an Integer rounds it, and half-values round
                    ' to the even neighbour: 12.5 compares as 12 and 13.5 as 14. With the
                    ' filter on, a non-numeric threshold makes CInt throw, and the catch then
                    ' skips the rest of this block, including the column delete.
                    Dim vari As Integer = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, LastColCnt + 1).Value
                    If Chk_Variances.Checked = True Then
                        If vari > CInt(txt_Resultcondition.Text) Then
                            Globals.ThisAddIn.Application.ActiveSheet.Rows(i).EntireRow.Delete()
                        End If
                    End If
                Next
                ' The variance column only drives the filter, so it is removed whether or not the
                ' filter ran. This leaves column LastColCnt + 1 empty.
                Globals.ThisAddIn.Application.ActiveSheet.Columns(LastColCnt + 1).EntireColumn.Delete()
            Catch ex As Exception
            End Try

            ' CountColNo points at the last statistic column placed. Count is written at
            ' LastColCnt + 2, beside the empty column. With LastColCnt 14, a kept Count lands in
            ' 16 and CountColNo becomes 16, so Sum goes to 17. A dropped Count leaves CountColNo
            ' at 15, and Sum then reuses column 16. The empty column is removed later by the
            ' empty-column sweep.
            Dim CountColNo As Integer = LastColCnt + 1
            Try

                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, LastColCnt + 2).Value = "Count"
                ' COUNT counts only the numeric cells of each row's span, so blanks and text are
                ' left out.
                Globals.ThisAddIn.Application.ActiveSheet.Cells(2, LastColCnt + 2).Value = "=Count(" & CurrentRange & ")"
                Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.ActiveSheet.Cells(2, LastColCnt + 2), Globals.ThisAddIn.Application.ActiveSheet.Cells(EhRow, LastColCnt + 2)).FillDown()
                ' Runs bottom-up like the variance loop. When occurrence filtering is on, rows
                ' whose count exceeds the trend threshold are deleted.
                For i As Integer = EhRow To 2 Step -1
                    Dim vari As Integer = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, LastColCnt + 2).Value
                    If Chk_Count_Occurrence.Checked = True Then
                        If vari > CInt(txt_TrendCondtion.Text) Then
                            Globals.ThisAddIn.Application.ActiveSheet.Rows(i).EntireRow.Delete()
                        End If
                    End If
                Next
                If Chk_Count.Checked = False Then
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(LastColCnt + 2).EntireColumn.Delete()
                Else
                    CountColNo += 1
                    Try
                        ' Copying the column onto itself as values freezes each result, so later
                        ' row deletes, column moves and the empty-column sweep can't change the
                        ' formulas' references. The same step follows every statistic below.
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(CountColNo).Select()
                        Globals.ThisAddIn.Application.Selection.Copy()
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(CountColNo).Select()
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(CountColNo).Select()
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                    Catch ex As Exception
                    End Try

                End If
            Catch ex As Exception
            End Try

            If Chk_Sum.Checked = True Then
                Try
                    CountColNo += 1
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, CountColNo).Value = "Sum"
                    ' Sum of the row's span, tested against the same trend threshold and
                    ' occurrence flag as Count.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(2, CountColNo).Value = "=Sum(" & CurrentRange & ")"
                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.ActiveSheet.Cells(2, CountColNo), Globals.ThisAddIn.Application.ActiveSheet.Cells(EhRow, CountColNo)).FillDown()
                    ' Here CInt of the threshold is evaluated before the occurrence flag is
                    ' checked, so a non-numeric threshold throws even with filtering off. The
                    ' catch then skips this column's value freeze and leaves formulas in place.
                    ' The same order holds for Average, Minimum, Maximum and MVF.
                    For n = EhRow To 2 Step -1
                        Dim vari As Integer = Globals.ThisAddIn.Application.ActiveSheet.Cells(n, CountColNo).Value
                        If vari > CInt(txt_TrendCondtion.Text) Then
                            If Chk_Count_Occurrence.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Rows(n).EntireRow.Delete()
                            End If
                        End If
                    Next
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(CountColNo).Select()
                        Globals.ThisAddIn.Application.Selection.Copy()
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(CountColNo).Select()
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(CountColNo).Select()
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                    Catch ex As Exception
                    End Try

                Catch ex As Exception
                End Try

            End If
            If Chk_Average.Checked = True Then
                Try
                    CountColNo += 1
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, CountColNo).Value = "Average"
                    ' Average of the row's span. Like every statistic here, it is rounded to an
                    ' Integer before the threshold test.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(2, CountColNo).Value = "=Average(" & CurrentRange & ")"
                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.ActiveSheet.Cells(2, CountColNo), Globals.ThisAddIn.Application.ActiveSheet.Cells(EhRow, CountColNo)).FillDown()

                    For i As Integer = EhRow To 2 Step -1
                        Dim vari As Integer = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, CountColNo).Value
                        If vari > CInt(txt_TrendCondtion.Text) Then
                            If Chk_Count_Occurrence.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Rows(i).EntireRow.Delete()
                            End If
                        End If
                    Next
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(CountColNo).Select()
                        Globals.ThisAddIn.Application.Selection.Copy()
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(CountColNo).Select()
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(CountColNo).Select()
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                    Catch ex As Exception
                    End Try

                Catch ex As Exception
                End Try

            End If

            If Chk_Minimum.Checked = True Then
                Try
                    CountColNo += 1
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, CountColNo).Value = "Minimum"
                    ' Each row's Minimum is compared against the same trend threshold as the other
                    ' statistics.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(2, CountColNo).Value = "=Min(" & CurrentRange & ")"
                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.ActiveSheet.Cells(2, CountColNo), Globals.ThisAddIn.Application.ActiveSheet.Cells(EhRow, CountColNo)).FillDown()
                    For i As Integer = EhRow To 2 Step -1
                        Dim vari As Integer = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, CountColNo).Value
                        If vari > CInt(txt_TrendCondtion.Text) Then
                            If Chk_Count_Occurrence.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Rows(i).EntireRow.Delete()
                            End If
                        End If
                    Next
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(CountColNo).Select()
                        Globals.ThisAddIn.Application.Selection.Copy()
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(CountColNo).Select()
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(CountColNo).Select()
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                    Catch ex As Exception
                    End Try

                Catch ex As Exception
                End Try
            End If

            If Chk_Maximum.Checked = True Then
                Try
                    CountColNo += 1
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, CountColNo).Value = "Maximum"
                    ' Maximum goes through the same fill, filter and freeze steps as Minimum.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(2, CountColNo).Value = "=Max(" & CurrentRange & ")"
                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.ActiveSheet.Cells(2, CountColNo), Globals.ThisAddIn.Application.ActiveSheet.Cells(EhRow, CountColNo)).FillDown()
                    For i As Integer = EhRow To 2 Step -1
                        Dim vari As Integer = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, CountColNo).Value
                        If vari > CInt(txt_TrendCondtion.Text) Then
                            If Chk_Count_Occurrence.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Rows(i).EntireRow.Delete()
                            End If
                        End If
                    Next
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(CountColNo).Select()
                        Globals.ThisAddIn.Application.Selection.Copy()
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(CountColNo).Select()
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(CountColNo).Select()
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                    Catch ex As Exception
                    End Try

                Catch ex As Exception
                End Try
            End If

            If Chk_MVF.Checked = True Then
                Try
                    CountColNo += 1
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, CountColNo).Value = "MVF"
                    ' MVF is the spread as a fraction of the minimum, the variance figure divided
                    ' by 100. Values from 80 to 100 give 0.25. In the filter below, that 0.25 is
                    ' read into an Integer as 0 before the comparison.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(2, CountColNo).Value = "=(Max(" & CurrentRange & ")-Min(" & CurrentRange & "))/Min(" & CurrentRange & ")"
                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.ActiveSheet.Cells(2, CountColNo), Globals.ThisAddIn.Application.ActiveSheet.Cells(EhRow, CountColNo)).FillDown()
                    For n = EhRow To 2 Step -1
                        Dim vari As Integer = Globals.ThisAddIn.Application.ActiveSheet.Cells(n, CountColNo).Value
                        If vari > CInt(txt_TrendCondtion.Text) Then
                            If Chk_Count_Occurrence.Checked = True Then
                                Globals.ThisAddIn.Application.ActiveSheet.Rows(n).EntireRow.Delete()
                            End If
                        End If
                    Next
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(CountColNo).Select()
                        Globals.ThisAddIn.Application.Selection.Copy()
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(CountColNo).Select()
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(CountColNo).Select()
                        ' Runs after the values are pasted, so it acts on stored results rather
                        ' than formulas. Rows whose minimum is 0 produce a division error in this
                        ' column.
                        Globals.ThisAddIn.Application.Selection.Replace(What:="#DIV/0!", Replacement:="0", LookAt:=XlLookAt.xlPart,
                        SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                        ' Two decimals, since MVF is a fraction that a whole-number format would
                        ' show only as 0 or 1.
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try
            End If

            If rb_SparkLine.Checked = True Then
                Dim nCol_Cnt1 As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Dim sh_address As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                Try

                    sh_address = Split(sh_address, ":")(1)
                    sh_address = sh_address.Replace("$", "")
                    ' Inserting column B shifts every existing column one place right, the
                    ' chosen data too. B becomes the sparkline column, headed in B1.
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("B").Insert(Shift:=XlInsertShiftDirection.xlShiftToRight)
                    ' Offset(0, 1) follows the data after the insert and returns an absolute
                    ' address: "C2:N50" becomes "$D$2:$O$50".
                    SparkLine_Range = Globals.ThisAddIn.Application.ActiveSheet.Range(SparkLine_Range).Offset(0, 1).Address
                    Globals.ThisAddIn.Application.ActiveSheet.Range("B1").Value = "Sparklines"
                    Globals.ThisAddIn.Application.ActiveSheet.Range("C" & ShRow & ":" & EhRange).Select()
                    ' The final selection is the sparkline cells in column B. The styling lines
                    ' below read Selection, so it must stay on those cells.
                    Globals.ThisAddIn.Application.ActiveSheet.Range("B" & ShRow & ":B" & EhRow).Select()
                    If rb_Lines.Checked = True Then
                        ' One sparkline per row. The B-column range and the source block have the
                        ' same number of rows, so Excel pairs B2 with row 2 of the data, B3 with
                        ' row 3, and so on.
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$B$" & ShRow & ":$B$" & EhRow).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkLine, SourceData:=SparkLine_Range)
                    ElseIf rb_Column.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$B$" & ShRow & ":$B$" & EhRow).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumn, SourceData:=SparkLine_Range)
                    ElseIf rb_winLoss.Checked = True Then
                        ' The win/loss option maps to XlSparkType.xlSparkColumnStacked100, which
                        ' is Excel's win/loss sparkline type.
                        Globals.ThisAddIn.Application.ActiveSheet.Range("$B$" & ShRow & ":$B$" & EhRow).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumnStacked100, SourceData:=SparkLine_Range)
                    End If
                    ' Item(1) is the group covering the selected cells, the one just added.
                    ' Negative TintAndShade values darken the theme colour and positive ones
                    ' lighten it.
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).SeriesColor.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).SeriesColor.TintAndShade = -0.499984740745262
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Negative.Color.ThemeColor = 6
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Negative.Color.TintAndShade = 0
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Markers.Color.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Markers.Color.TintAndShade = -0.499984740745262
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Highpoint.Color.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Highpoint.Color.TintAndShade = 0
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lowpoint.Color.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lowpoint.Color.TintAndShade = 0
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Firstpoint.Color.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Firstpoint.Color.TintAndShade = 0.399975585192419
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lastpoint.Color.ThemeColor = 5
                    Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Lastpoint.Color.TintAndShade = 0.399975585192419

                Catch ex As Exception
                End Try
            End If
            ' Deletes every column with no non-empty cell, working right to left so a delete
            ' shifts only columns already checked. This removes the empty column left by the
            ' variance step.
            Dim TotalCol_Cnt As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            For i As Long = TotalCol_Cnt To 1 Step -1
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(i)) = 0 Then
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(i).EntireColumn.Delete()
                End If
            Next
            TotalCol_Cnt = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            Dim MVF_Pos As New List(Of Integer)
            ' Collects the statistic columns by header, scanning right to left, so MVF_Pos(0) is
            ' the rightmost and the last entry the leftmost. Column 1 is never checked, and an
            ' empty header reads as Nothing and matches no case.
            For i As Long = TotalCol_Cnt To 2 Step -1
                Dim cellvalue As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value
                Select Case cellvalue
                    Case "MVF", "Maximum", "Minimum", "Count", "Average", "Sum"
                        MVF_Pos.Add(i)
                End Select
            Next

            Try
                ' The statistic columns were appended side by side, so the span from the first to
                ' the last match covers them all. Cutting that block and inserting it at column 2
                ' puts the statistics right after column A and shifts the sparkline and data
                ' columns right. With no statistic column, MVF_Pos(0) throws and the catch keeps
                ' the layout.
                Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.ActiveSheet.cells(1, MVF_Pos(0)).Entirecolumn, Globals.ThisAddIn.Application.ActiveSheet.cells(1, MVF_Pos(MVF_Pos.Count - 1)).Entirecolumn).Select()
                Globals.ThisAddIn.Application.Selection.Cut()
                Globals.ThisAddIn.Application.ActiveSheet.Columns(2).Select()
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=XlInsertShiftDirection.xlShiftToRight)

            Catch ex As Exception
            End Try

            ' Clears every border type on every cell of the working sheet, diagonals included,
            ' before the columns are autofitted.
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlInsideVertical).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Constants.xlNone
            Globals.ThisAddIn.Application.Worksheets(AfterCopyCurrentSheetName).Columns.AutoFit()
            Globals.ThisAddIn.Application.Worksheets(AfterCopyCurrentSheetName).Cells(1, 1).Select()


            If rb_Chart.Checked = True Then

                ' Fills cDs with a single table for the grid form: from SQL Server when
                ' Svr_sCAAT_Active is True, otherwise through the ACE OLE DB provider. Each
                ' Finally closes its connection even when Fill throws, and the error then reaches
                ' the outer catch.
                If Rb_DisplayForm.Checked = True Then
                    'to fill the dataGridview Selecting a range
                    If Server_Connection.Svr_sCAAT_Active = True Then
                        Dim cn As New SqlConnection
                        Dim dt As New DataTable
                        cn = New SqlConnection(Server_Connection.Svr_ConnectionString)
                        Try
                            cn.Open()
                            ' Any "]" in the table name is doubled, so the name stays a single
                            ' bracketed identifier inside the query.
                            Dim strsql As String = "Select * from [" & Replace(Server_Connection.Svr_gReTblNo, "]", "]]") & "]"
                            Dim da As New SqlDataAdapter(strsql, cn)
                            da.Fill(dt)
                            cDs = New DataSet
                            cDs.Tables.Add(dt)
                        Finally
                            cn.Close()
                        End Try
                    ElseIf Server_Connection.Svr_sCAAT_Active = False Then
                        Dim Excel_cn As New OleDb.OleDbConnection
                        Dim dt As New DataTable
                        ' HDR=YES makes the provider take the first row as column names rather
                        ' than data.
                        Excel_cn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & """Excel 12.0;HDR=YES;""")
                        Try
                            Excel_cn.Open()
                            ' The same bracket escaping is applied to tabname for the OLE DB
                            ' query.
                            Dim Excel_cmd As String = "Select * from [" & Replace(tabname, "]", "]]") & "]"
                            Dim Excel_da As New OleDb.OleDbDataAdapter(Excel_cmd, Excel_cn)
                            Excel_da.Fill(dt)
                            cDs = New DataSet
                            cDs.Tables.Add(dt)
                        Finally
                            Excel_cn.Close()
                        End Try
                    End If

                    'To fill the gridview

                    Dim win As New FrmNavigate
                    STartProgressBar()
                    With win
                        ' An empty result shows a message, disposes the grid form, closes this
                        ' form and returns at once, so the sheet tidy-up after the chart block
                        ' does not run on this path.
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            win.Dispose()
                            Close()
                            Exit Sub
                        Else
                            win.DataGridView1.DoubleBuffered(True)
                            Try
                                ' At 255 or more columns the grid is not used. On Yes, the table
                                ' goes to a sheet through DatatableToExcel and a line chart of
                                ' that sheet's used range is added. Either answer ends the method
                                ' here.
                                If cDs.Tables(0).Columns.Count >= 255 Then
                                    Dim result As DialogResult
                                    result = Windows.Forms.MessageBox.Show("Results cannot be displayed in the Display Form.Do you want to display the chart in Excel?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                                    If result = DialogResult.Yes Then
                                        DatatableToExcel(cDs.Tables(0))
                                        Dim DetailsSHName As String = Globals.ThisAddIn.Application.ActiveSheet.Name
                                        Dim DetailsSHReportHeaderAdd As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                                        Globals.ThisAddIn.Application.ActiveSheet.Range(DetailsSHReportHeaderAdd).Select()
                                        Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart.Select()
                                        Globals.ThisAddIn.Application.ActiveChart.ChartType = Excel.XlChartType.xlLine
                                        Globals.ThisAddIn.Application.ActiveChart.SetSourceData(Globals.ThisAddIn.Application.Range(DetailsSHReportHeaderAdd))
                                        Globals.ThisAddIn.Application.ActiveChart.ApplyLayout(1)
                                        Dim ChartRowCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                                        ' Places the chart from column A to G, starting two rows
                                        ' under the last used row and 14 rows tall: 40 used rows
                                        ' give A42:G55. ChartObjects(1) is taken as the chart just
                                        ' added.
                                        Dim RangeAddress As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range("A" & ChartRowCount + 2 & ":G" & ChartRowCount + 15)
                                        Dim ch As Excel.ChartObject
                                        Dim Chart1 As Excel.ChartObject
                                        ch = Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)
                                        Chart1 = ch
                                        Chart1.Top = RangeAddress(1).Top
                                        Chart1.Left = RangeAddress(1).Left
                                        Chart1.Width = RangeAddress.Width
                                        Chart1.Height = RangeAddress.Height
                                        Chart1 = Nothing
                                        Call EndProgressBar()
                                        win.Dispose()
                                        Close()
                                        Exit Sub
                                    Else
                                        Call EndProgressBar()
                                        win.Dispose()
                                        Close()
                                        Exit Sub
                                    End If
                                End If

                                ' The grid form is modal. Once it closes, control leaves this
                                ' branch and the chart below is also built on the active sheet.
                                ' Errors in this block are swallowed, and the chart step still
                                ' runs.
                                win.ShowDialog()
                                win.Dispose()
                                Call EndProgressBar()
                            Catch ex As Exception

                            End Try

                        End If
                    End With
                ElseIf rb_newsheet.Checked = True Then
                    Dim SparklineChartSheetName As String = ""
                    ' Copies Sheets(s) to sit right after itself. The copy becomes active and is
                    ' named with a "_Chart" suffix.
                    Globals.ThisAddIn.Application.Sheets(s).Copy(After:=Globals.ThisAddIn.Application.Sheets(s))
                    Try
                        SparklineChartSheetName = s & "_Chart"
                        Globals.ThisAddIn.Application.ActiveSheet.Name = SparklineChartSheetName
                    Catch ex As Exception
                        ' If the name is refused, for example because it exists or passes Excel's
                        ' 31-character limit, the current second is appended and the base is cut
                        ' so the whole name fits 31 characters. "_Chart7" is 7 characters, leaving
                        ' 24 for the base.
                        Dim strChartSuffix As String = "_Chart" & Now.Second
                        SparklineChartSheetName = Strings.Left(s, 31 - Len(strChartSuffix)) & strChartSuffix
                        Globals.ThisAddIn.Application.ActiveSheet.Name = SparklineChartSheetName
                    End Try
                    Globals.ThisAddIn.Application.Worksheets(SparklineChartSheetName).Activate()

                End If
                ' The chart takes the whole used range of whichever sheet is active now: the
                ' sparkline sheet after the grid form, or the "_Chart" copy.
                Dim ChartSheetAddress As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                Globals.ThisAddIn.Application.ActiveSheet.Range(ChartSheetAddress).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart.Select()
                Globals.ThisAddIn.Application.ActiveChart.ChartType = Excel.XlChartType.xlLine
                Globals.ThisAddIn.Application.ActiveChart.SetSourceData(Globals.ThisAddIn.Application.Range(ChartSheetAddress))
                Globals.ThisAddIn.Application.ActiveChart.ApplyLayout(1)

                ' Places the chart over columns nCol_Cnt + 1 to nCol_Cnt + 7 in rows 1 to 13, just
                ' right of the data: with 10 used columns that is K1:Q13. The column letters are
                ' read from the source sheet's cells, but a column's letter is the same on any
                ' sheet.
                If rb_RightofData.Checked = True Then
                    Dim nCol_Cnt As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                    Dim DataSheetColChartadd As String = ""
                    Dim FilEsheetColChartadd As String = ""
                    DataSheetColChartadd = Split(Globals.ThisAddIn.Application.Worksheets(CurrentSheetName).Cells(1, nCol_Cnt + 1).Address, "$")(1)
                    FilEsheetColChartadd = Split(Globals.ThisAddIn.Application.Worksheets(CurrentSheetName).Cells(1, nCol_Cnt + 7).Address, "$")(1)

                    Dim ChartRangeAddress As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range(DataSheetColChartadd & "1:" & FilEsheetColChartadd & "13")
                    Dim ch As Excel.ChartObject
                    Dim Chart1 As Excel.ChartObject
                    ' The highest-numbered ChartObject is the chart just added by AddChart.
                    ch = Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(Globals.ThisAddIn.Application.ActiveSheet.ChartObjects.Count)
                    Chart1 = ch
                    Chart1.Top = ChartRangeAddress(1).Top
                    Chart1.Left = ChartRangeAddress(1).Left
                    Chart1.Width = ChartRangeAddress.Width
                    Chart1.Height = ChartRangeAddress.Height
                    Chart1 = Nothing
                ElseIf rb_BelowData.Checked = True Then
                    Dim nRow_Cnt As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    ' Below the data: one blank row, then A to G over 14 rows, e.g. A42:G55 for 40
                    ' used rows.
                    Dim ChartRangeAddress As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range("A" & nRow_Cnt + 2 & ":G" & nRow_Cnt + 15)
                    Dim ch As Excel.ChartObject
                    Dim Chart1 As Excel.ChartObject
                    ch = Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(Globals.ThisAddIn.Application.ActiveSheet.ChartObjects.Count)
                    Chart1 = ch
                    Chart1.Top = ChartRangeAddress(1).Top
                    Chart1.Left = ChartRangeAddress(1).Left
                    Chart1.Width = ChartRangeAddress.Width
                    Chart1.Height = ChartRangeAddress.Height
                    Chart1 = Nothing
                End If

            End If
            Globals.ThisAddIn.Application.Range("A1").Select()
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Dim Row_Cnt As Long = 2
                ' Despite its name, Row_Cnt walks columns 2 to 7, the six places the moved
                ' statistic block can fill, and gives each one the Comma style. A column headed
                ' Count, in any case, is skipped so counts keep their whole-number format. If
                ' fewer statistics were chosen, the columns that follow within that span are
                ' styled too.
                Do While (Row_Cnt <= 7)
                    Dim label_name As String = Nothing
                    label_name = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, Row_Cnt).Value
                    If label_name = "Count" Then
                        Row_Cnt = Row_Cnt + 1
                        Continue Do
                    End If
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(Row_Cnt).Select()
                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    Globals.ThisAddIn.Application.Range("A1").Select()
                    Row_Cnt = Row_Cnt + 1
                Loop
            Catch ex As Exception
            End Try

            ' Normal exit: restores the Excel settings turned off at the start and closes the
            ' form.
            Call EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Close()

        Catch ex As Exception
            ' Any error not caught earlier lands here and is discarded without a message. Excel's
            ' settings are restored and the form closes, leaving the working copy as far as it
            ' got.
            Call EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Close()
        End Try
    End Sub
End Class
