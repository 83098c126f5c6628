' Builds a trend-analysis copy of the active worksheet from the choices on this form. The copy can
' be sorted on a base column, rows can be dropped using per-row statistics over the selected
' range, and it can gain statistic columns, a sparkline column and a line chart. Everything runs
' top to bottom in one method that reads the form's controls directly and works on whichever sheet
' Excel has active, so the order of the Copy, Activate and Select calls matters. Each statistic
' column is written as a formula in row 2, filled down, used to delete rows bottom-up, frozen as
' values and finally moved to start at column B. Option Compare Text makes the header comparisons
' in this file ignore case.
Option Compare Text
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop
Imports SolroTix.ExtensionMethods


Partial Public Class Frm_TCAAT_Sparklines
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Expects txt_selectRange to hold an address of the form start:end on the active sheet.
        ''' Any failure not swallowed by an inner Try lands in the outer Catch, which stops the
        ''' progress bar, restores the Excel flags and closes the form.
        ''' </summary>
        Protected Sub AddSparkLines()
            Try

                ' Screen updating and alerts are switched off so the many Select, Copy and Delete
                ' calls below neither redraw nor prompt; the normal end path and the outer Catch
                ' both switch them back on.
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ActiveWindow.FreezePanes = False

                Dim CSheetName As String = Globals.ThisAddIn.Application.ActiveSheet.Name
                ' r1 and c1 describe the source sheet's used range. r1 bounds the sort key rows,
                ' and c1 bounds the header scan on the copy, which starts with the same columns.
                Dim r1 As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Dim c1 As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                Dim rangeaddss As String = ""
                rangeaddss = txt_selectRange.Text
                Try
                    ' Only when combining is ticked is the typed address rewritten. Any exception
                    ' in this block, such as fewer than two parts after the split, is swallowed,
                    ' and rangeaddss then keeps the typed text.
                    If Chk_CombineMultipleDrCr.Checked = True Then
                        Dim Range As String
                        Dim CellStart As String
                        Dim CellEnd As String
                        Range = rangeaddss
                        CellStart = Nothing
                        CellEnd = Nothing
                        Range = REMOVEALPHA(Range)
                        Dim Rangelist As String() = Range.Split(":")
                        CellStart = Rangelist(1)
                        ' Asc reads only the first character of CellStart and lowers its code by
                        ' TotColCnt, so a CellStart starting with "9" and TotColCnt 3 gives
                        ' Chr(54), "6". Replace then swaps every occurrence of the whole CellStart
                        ' text anywhere in the typed address.
                        CellEnd = Chr(Asc(CellStart) - TotColCnt)
                        rangeaddss = rangeaddss.Replace((If(CellStart, "")), (If(CellEnd, "")))
                    End If
                Catch ex As Exception

                End Try

                ' An address Excel cannot parse throws here into the outer Catch. The 12-column
                ' cap below applies only to the column and win/loss types; every other choice
                ' skips the check.
                Dim rngg As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range(rangeaddss)
                Dim cols As Integer = rngg.Columns.Count
                If rb_Column.Checked = True Then
                    If cols > 12 Then
                        EndPrb()
                        MessageBox.Show("Columns sparklines cannot be applied for more than 12 columns", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Else
                    If rb_winLoss.Checked = True Then
                        If cols > 12 Then
                            EndPrb()
                            MessageBox.Show("Win / Loss sparklines cannot be applied for more than 12 columns", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    End If
                End If
                Dim mainrow As Integer = 0, Resrow As Integer = 0, mainCol As Integer = 0, O_MainCol As Integer = 0
                ' All later work happens on a copy. Copy with after: places it right after the
                ' source sheet and makes it the active sheet, and every following ActiveSheet call
                ' relies on that.
                Globals.ThisAddIn.Application.Sheets(CSheetName).Copy(after:=Globals.ThisAddIn.Application.ActiveSheet)
                Dim Sh As String = ""
                ' The copy is named with whatever ListOfSheetNames returns for the prefixed source
                ' name. If that rename fails, a fixed name for the chosen type is used; with none
                ' of the three types ticked, the copy keeps Excel's default name. A failing
                ' fallback rename goes to the outer Catch.
                Sh = ListOfSheetNames("Sparklines_" & CSheetName)
                Try
                    Globals.ThisAddIn.Application.ActiveSheet.Name = Sh
                Catch ex As Exception
                    If rb_Lines.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "Sparklines_Lines"
                    ElseIf rb_Column.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "Sparklines_Column"
                    ElseIf rb_winLoss.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "Sparklines_WinLoss"
                    End If

                End Try
                ' The name is read back from the sheet, so later Worksheets(SheetName) lookups use
                ' whichever name actually stuck.
                Dim SheetName As String = Globals.ThisAddIn.Application.ActiveSheet.Name
                Dim FinalSparklineColumn As String = ""
                ' Scans row 1 of the copy for the header equal to the item picked in
                ' cb_BaseColumn. There is no Exit For, so if a header repeats, the last match
                ' wins. The column letter comes from the absolute address: column 11 gives "$K$1",
                ' and Split on "$" yields "", "K", "1", so index 1 is "K". With no match
                ' FinalSparklineColumn stays empty, the sort ranges built from it are invalid, and
                ' the sort's Catch skips sorting.
                For i As Integer = 1 To c1

                    If cb_BaseColumn.SelectedItem = Globals.ThisAddIn.Application.Worksheets(SheetName).Cells(1, i).Value Then
                        mainCol = i

                        FinalSparklineColumn = Split(Globals.ThisAddIn.Application.Worksheets(SheetName).Cells(1, i).Address, "$")(1)
                    End If

                Next
                Globals.ThisAddIn.Application.Worksheets(SheetName).Activate()
                Dim usedrng As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.UsedRange

                ' useaddress, for example "A1:M200", is the whole used range without dollar signs.
                ' The sort covers all of it so every column moves with its row.
                Dim useaddress As String = usedrng.Address.ToString.Replace("$", "")

                Try
                    ' SortFields is cleared first so keys left from earlier sorts on this sheet
                    ' are not applied as well. The key covers rows 2 through r1 of the base
                    ' column, and Header = xlYes keeps row 1 in place, so the headers read later
                    ' stay in row 1. With neither order ticked the rows keep their order, and any
                    ' sort failure is swallowed so processing continues on unsorted data.
                    If rb_PriAscending.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(SheetName).Sort.SortFields.Clear()

                        Globals.ThisAddIn.Application.Worksheets(SheetName).Columns(FinalSparklineColumn & ":" & FinalSparklineColumn).Select()

                        With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(SheetName).Sort.SortFields
                            .Add(Key:=Globals.ThisAddIn.Application.Worksheets(SheetName).Range(FinalSparklineColumn & "2:" & FinalSparklineColumn & r1), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlAscending, DataOption _
                                :=Excel.XlSortDataOption.xlSortNormal)
                        End With

                        With Globals.ThisAddIn.Application.Worksheets(SheetName).Sort
                            .SetRange(Globals.ThisAddIn.Application.Range(useaddress))
                            .Header = Excel.XlYesNoGuess.xlYes
                            .MatchCase = False
                            .Orientation = Excel.Constants.xlBoth
                            .SortMethod = Excel.XlSortMethod.xlPinYin
                            .Apply()

                        End With
                    ElseIf rb_PriDescending.Checked = True Then

                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(SheetName).Sort.SortFields.Clear()

                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(SheetName).Sort.SortFields.Clear()

                        Globals.ThisAddIn.Application.Worksheets(SheetName).Columns(FinalSparklineColumn & ":" & FinalSparklineColumn).Select()

                        With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(SheetName).Sort.SortFields
                            .Add(Key:=Globals.ThisAddIn.Application.Worksheets(SheetName).Range(FinalSparklineColumn & "2:" & FinalSparklineColumn & r1), SortOn:=Excel.XlSortOn.xlSortOnValues, Order:=Excel.XlSortOrder.xlDescending, DataOption _
                                :=Excel.XlSortDataOption.xlSortNormal)
                        End With
                        With Globals.ThisAddIn.Application.Worksheets(SheetName).Sort
                            .SetRange(Globals.ThisAddIn.Application.Range(useaddress))
                            .Header = Excel.XlYesNoGuess.xlYes
                            .MatchCase = False
                            .Orientation = Excel.Constants.xlBoth
                            .SortMethod = Excel.XlSortMethod.xlPinYin
                            .Apply()

                        End With
                    End If
                    Globals.ThisAddIn.Application.Worksheets(SheetName).Cells(1, 1).Select()
                Catch ex As Exception

                End Try

                ' Splits the selection into start and end cells. Range gives the row, and the
                ' regex keeps only letters for the column, so "C2:N200" yields C "C", R 2, eC "N"
                ' and eR 200; dollar signs vanish in the regex too. A selection without a colon
                ' fails at the second Split and lands in the outer Catch.
                Dim rangeadss As String = Split(rangeaddss, ":")(0)

                Dim dRange As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range(rangeadss)

                Dim R As Integer = dRange.Row

                Dim C As String = Regex.Replace(rangeadss, "[^a-zA-Z]", "")

                Dim eRange As String = Split(rangeaddss, ":")(1)

                Dim eR_ As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range(eRange)

                Dim eR As Integer = eR_.Row

                Dim eC As String = Regex.Replace(eRange, "[^a-zA-Z]", "")


                Dim rnge As String = ""


                ' cols1 is measured on the copy after sorting, so the helper columns start just
                ' right of the existing data.
                Dim cols1 As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

                ' rnge covers only the first row of the selection, for example "C2:N2". The
                ' statistic formulas are written in row 2 and FillDown shifts the row of that
                ' reference with each target row. When R is 2, row i therefore refers to Ci:Ni;
                ' for any other R, each row keeps the same distance between formula row and data
                ' row.
                rnge = Globals.ThisAddIn.Application.Range(C & R & ":" & eC & R).Address.ToString.Replace("$", "")
                Try
                    ' Variance is (MAX-MIN)*100/MIN over the row, so values 150 and 100 give 50.
                    ' Rows whose variance is above txt_Resultcondition are kept, and the others
                    ' are deleted only when Chk_Variances is ticked; with threshold 20, a row at
                    ' 35 stays and a row at 10 goes.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, cols1 + 1).Value = "Variance"

                    Globals.ThisAddIn.Application.ActiveSheet.Cells(2, cols1 + 1).Value = "=(MAX(" & rnge & ")-MIN(" & rnge & ")) *100/MIN(" & rnge & ")"

                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.ActiveSheet.Cells(2, cols1 + 1), Globals.ThisAddIn.Application.ActiveSheet.Cells(eR, cols1 + 1)).FillDown()

                    ' Walking from eR up to row 2 means a deleted row never shifts a row that is
                    ' still to be visited. codee is an Integer, so the cell value is rounded to a
                    ' whole number before the comparison.
                    For i As Integer = eR To 2 Step -1

                        Dim rowe As Integer = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, cols1 + 1).Value

                        Dim codee As Integer = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, cols1 + 1).Value
                        ' A non-numeric threshold throws here. The Catch then skips the rest of
                        ' the block, and the Catch removes the variance column itself.
                        If codee > CInt(txt_Resultcondition.Text) Then
                            GoTo REREFE20
                        End If
                        If Chk_Variances.Checked = True Then

                            Globals.ThisAddIn.Application.ActiveSheet.Rows(i).EntireRow.Delete()
                        End If
REREFE20:
                    Next

                    ' The variance column only serves as a filter and is removed on success as
                    ' well. Removing it leaves column cols1+1 empty while the next helper starts
                    ' at cols1+2; the empty-column sweep further down closes that gap.
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(cols1 + 1).EntireColumn.Delete()
                Catch ex As Exception
                    If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, cols1 + 1).Value = "Variance" Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(cols1 + 1).EntireColumn.Delete()
                    End If
                End Try


                ' cols2 tracks the last column holding a kept statistic. Count writes to cols2+1
                ' and advances cols2 only when its column is kept, so a discarded Count column's
                ' slot is reused by the next statistic. The later blocks advance cols2 first and
                ' always keep their column.
                Dim cols2 As Integer = cols1 + 1
                Try

                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, cols2 + 1).Value = "Count"

                    ' COUNT counts only numeric cells in the row's range, so blanks and text lower
                    ' it. Rows whose count is at or below txt_TrendCondtion are deleted when
                    ' Chk_Count_Occurrence is ticked.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(2, cols2 + 1).Value = "=Count(" & rnge & ")"

                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.ActiveSheet.Cells(2, cols2 + 1), Globals.ThisAddIn.Application.ActiveSheet.Cells(eR, cols2 + 1)).FillDown()
                    For i As Integer = eR To 2 Step -1

                        Dim codee As Integer = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, cols2 + 1).Value
                        If codee > CInt(txt_TrendCondtion.Text) Then
                            GoTo REREFE21
                        End If
                        If Chk_Count_Occurrence.Checked = True Then

                            Globals.ThisAddIn.Application.ActiveSheet.Rows(i).EntireRow.Delete()
                        End If
REREFE21:
                    Next
                    ' With Chk_Count unticked, the Count column has served only as a filter and is
                    ' removed.
                    If Chk_Count.Checked = False Then

                        Globals.ThisAddIn.Application.ActiveSheet.Columns(cols2 + 1).EntireColumn.Delete()

                    Else
                        cols2 = cols2 + 1
                        Try

                            ' Copying the column and pasting values over itself replaces the
                            ' formulas with fixed numbers that no longer depend on the data cells.
                            ' Format "0" then shows them as whole numbers.
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(cols2).Select()

                            Globals.ThisAddIn.Application.Selection.Copy()

                            Globals.ThisAddIn.Application.ActiveSheet.Columns(cols2).Select()

                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)

                            Globals.ThisAddIn.Application.ActiveSheet.Columns(cols2).Select()

                            Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                        Catch ex As Exception

                        End Try
                    End If
                Catch ex As Exception

                End Try
                ' Sum, Average, Minimum, Maximum and MVF repeat the Count pattern: formula in row
                ' 2, fill down, bottom-up filter, then freeze as values. Each filters with the
                ' same txt_TrendCondtion threshold and the same Chk_Count_Occurrence flag, so with
                ' filtering on, a row survives only if it is above the threshold in every ticked
                ' statistic. A failure inside one block is swallowed and the next block still
                ' runs.
                If Chk_Sum.Checked = True Then
                    Try
                        cols2 = cols2 + 1

                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, cols2).Value = "Sum"

                        Globals.ThisAddIn.Application.ActiveSheet.Cells(2, cols2).Value = "=Sum(" & rnge & ")"

                        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.ActiveSheet.Cells(2, cols2), Globals.ThisAddIn.Application.ActiveSheet.Cells(eR, cols2)).FillDown()

                        For n = eR To 2 Step -1

                            ' The Integer codee rounds the row sum before the comparison, so a sum
                            ' of 12.6 is compared as 13.
                            Dim codee As Integer = Globals.ThisAddIn.Application.ActiveSheet.Cells(n, cols2).Value
                            If codee > CInt(txt_TrendCondtion.Text) Then
                                GoTo REREFE22
                            End If
                            If Chk_Count_Occurrence.Checked = True Then

                                Globals.ThisAddIn.Application.ActiveSheet.Rows(n).EntireRow.Delete()
                            End If
REREFE22:
                        Next
                        Try

                            Globals.ThisAddIn.Application.ActiveSheet.Columns(cols2).Select()

                            Globals.ThisAddIn.Application.Selection.Copy()

                            Globals.ThisAddIn.Application.ActiveSheet.Columns(cols2).Select()

                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)

                            Globals.ThisAddIn.Application.ActiveSheet.Columns(cols2).Select()

                            Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                        Catch ex As Exception

                        End Try

                    Catch ex As Exception

                    End Try
                End If
                If Chk_Average.Checked = True Then

                    Try
                        cols2 = cols2 + 1

                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, cols2).Value = "Average"

                        ' AVERAGE ignores blanks and text in the row, so values 10, blank and 20
                        ' give 15, not 10.
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(2, cols2).Value = "=Average(" & rnge & ")"

                        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.ActiveSheet.Cells(2, cols2), Globals.ThisAddIn.Application.ActiveSheet.Cells(eR, cols2)).FillDown()

                        For i As Integer = eR To 2 Step -1

                            Dim codee As Integer = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, cols2).Value
                            If codee > CInt(txt_TrendCondtion.Text) Then
                                GoTo REREFE23
                            End If
                            If Chk_Count_Occurrence.Checked = True Then

                                Globals.ThisAddIn.Application.ActiveSheet.Rows(i).EntireRow.Delete()
                            End If
REREFE23:
                        Next
                        Try

                            Globals.ThisAddIn.Application.ActiveSheet.Columns(cols2).Select()

                            Globals.ThisAddIn.Application.Selection.Copy()

                            Globals.ThisAddIn.Application.ActiveSheet.Columns(cols2).Select()

                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)

                            Globals.ThisAddIn.Application.ActiveSheet.Columns(cols2).Select()

                            Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                        Catch ex As Exception

                        End Try

                    Catch ex As Exception

                    End Try
                End If
                If Chk_Minimum.Checked = True Then

                    Try
                        cols2 = cols2 + 1

                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, cols2).Value = "Minimum"

                        ' MIN and MAX also skip blanks and text, so a row holding only text cells
                        ' yields 0 here.
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(2, cols2).Value = "=Min(" & rnge & ")"

                        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.ActiveSheet.Cells(2, cols2), Globals.ThisAddIn.Application.ActiveSheet.Cells(eR, cols2)).FillDown()

                        For i As Integer = eR To 2 Step -1

                            Dim codee As Integer = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, cols2).Value
                            If codee > CInt(txt_TrendCondtion.Text) Then
                                GoTo REREFE24
                            End If
                            If Chk_Count_Occurrence.Checked = True Then

                                Globals.ThisAddIn.Application.ActiveSheet.Rows(i).EntireRow.Delete()
                            End If
REREFE24:
                        Next
                        Try

                            Globals.ThisAddIn.Application.ActiveSheet.Columns(cols2).Select()

                            Globals.ThisAddIn.Application.Selection.Copy()

                            Globals.ThisAddIn.Application.ActiveSheet.Columns(cols2).Select()

                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)

                            Globals.ThisAddIn.Application.ActiveSheet.Columns(cols2).Select()

                            Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                        Catch ex As Exception

                        End Try

                    Catch ex As Exception

                    End Try

                End If
                If Chk_Maximum.Checked = True Then

                    Try
                        cols2 = cols2 + 1

                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, cols2).Value = "Maximum"

                        Globals.ThisAddIn.Application.ActiveSheet.Cells(2, cols2).Value = "=Max(" & rnge & ")"

                        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.ActiveSheet.Cells(2, cols2), Globals.ThisAddIn.Application.ActiveSheet.Cells(eR, cols2)).FillDown()

                        For i As Integer = eR To 2 Step -1

                            Dim codee As Integer = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, cols2).Value
                            If codee > CInt(txt_TrendCondtion.Text) Then
                                GoTo REREFE25
                            End If
                            If Chk_Count_Occurrence.Checked = True Then

                                Globals.ThisAddIn.Application.ActiveSheet.Rows(i).EntireRow.Delete()
                            End If
REREFE25:
                        Next
                        Try

                            Globals.ThisAddIn.Application.ActiveSheet.Columns(cols2).Select()

                            Globals.ThisAddIn.Application.Selection.Copy()

                            Globals.ThisAddIn.Application.ActiveSheet.Columns(cols2).Select()

                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)

                            Globals.ThisAddIn.Application.ActiveSheet.Columns(cols2).Select()

                            Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                        Catch ex As Exception

                        End Try

                    Catch ex As Exception

                    End Try
                End If
                ' MVF is the same spread as Variance but kept as a ratio without the *100, so 150
                ' and 100 give 0.5. Because codee is an Integer, 0.5 rounds to 0 and 1.5 rounds to
                ' 2 (round half to even) before the comparison with the threshold.
                If Chk_MVF.Checked = True Then

                    Try
                        cols2 = cols2 + 1

                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, cols2).Value = "MVF"

                        Globals.ThisAddIn.Application.ActiveSheet.Cells(2, cols2).Value = "=(Max(" & rnge & ")-Min(" & rnge & "))/Min(" & rnge & ")"

                        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.ActiveSheet.Cells(2, cols2), Globals.ThisAddIn.Application.ActiveSheet.Cells(eR, cols2)).FillDown()

                        For n = eR To 2 Step -1

                            Dim codee As Integer = Globals.ThisAddIn.Application.ActiveSheet.Cells(n, cols2).Value
                            If codee > CInt(txt_TrendCondtion.Text) Then
                                GoTo REREFE28
                            End If
                            If Chk_Count_Occurrence.Checked = True Then

                                Globals.ThisAddIn.Application.ActiveSheet.Rows(n).EntireRow.Delete()
                            End If
REREFE28:
                        Next
                        Try

                            Globals.ThisAddIn.Application.ActiveSheet.Columns(cols2).Select()

                            Globals.ThisAddIn.Application.Selection.Copy()

                            Globals.ThisAddIn.Application.ActiveSheet.Columns(cols2).Select()

                            Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)

                            Globals.ThisAddIn.Application.ActiveSheet.Columns(cols2).Select()

                            ' A row whose minimum is 0 makes the division give #DIV/0!. After the
                            ' values are pasted, Replace turns those results into 0, and format
                            ' "0.00" shows two decimals, so 0.5 displays as 0.50.
                            Globals.ThisAddIn.Application.Selection.Replace(What:="#DIV/0!", Replacement:="0", LookAt:=Excel.XlLookAt.xlPart, _
                              SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, _
                              SearchFormat:=False, ReplaceFormat:=False)

                            Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                        Catch ex As Exception

                        End Try
                    Catch ex As Exception

                    End Try
                End If
                ' Sparklines go into a new column B. Inserting that column shifts every data
                ' column one place right, which is why the source address is moved with Offset(0,
                ' 1): "C2:N200" becomes "$D$2:$O$200". The group covers column B from row R to eR,
                ' one sparkline per row.
                If rb_SparkLine.Checked = True Then
                    Dim rr As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    Dim adddd As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address

                    Try
                        adddd = Split(adddd, ":")(1)
                        adddd = adddd.Replace("$", "")

                        Globals.ThisAddIn.Application.ActiveSheet.Columns("B").Insert(Shift:=Excel.XlInsertShiftDirection.xlShiftToRight)

                        Globals.ThisAddIn.Application.ActiveSheet.Range("B1").Value = "Sparklines"

                        Globals.ThisAddIn.Application.ActiveSheet.Range("C" & R & ":" & eRange).Select()

                        ' Column B must still be the selection when the styling lines run, because
                        ' they read Selection.SparklineGroups.Item(1), the group just added to
                        ' those cells.
                        Globals.ThisAddIn.Application.ActiveSheet.Range("B" & R & ":B" & eR).Select()

                        rangeaddss = Globals.ThisAddIn.Application.ActiveSheet.Range(rangeaddss).Offset(0, 1).Address

                        If rb_Lines.Checked = True Then

                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$" & R & ":$B$" & eR).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkLine, SourceData:=rangeaddss)
                        ElseIf rb_Column.Checked = True Then

                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$" & R & ":$B$" & eR).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumn, SourceData:=rangeaddss)
                        ElseIf rb_winLoss.Checked = True Then

                            ' xlSparkColumnStacked100 is Excel's enum value for the win/loss
                            ' sparkline type.
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$B$" & R & ":$B$" & eR).SparklineGroups.Add(Type:=Excel.XlSparkType.xlSparkColumnStacked100, SourceData:=rangeaddss)
                        End If

                        ' Each TintAndShade below takes a value from -1 (darker) to 1 (lighter)
                        ' applied to the theme colour set on the line before it.
                        Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).SeriesColor.ThemeColor = 5 'seriescolor

                        Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).SeriesColor.TintAndShade = -0.499984740745262

                        Globals.ThisAddIn.Application.Selection.SparklineGroups.Item(1).Points.Negative.Color.ThemeColor = 6 'negative color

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

                ' Deletes every fully empty column, walking from the last used column back to
                ' column 1 so a deletion never shifts a column still to be checked. This removes
                ' the gap where the variance column stood.
                Dim colse As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                For icount As Long = colse To 1 Step -1

                    Dim countm As Boolean = Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(icount)) = 0
                    If countm = True Then

                        Globals.ThisAddIn.Application.ActiveSheet.Columns(icount).EntireColumn.Delete()
                    End If
                Next
                colse = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                Dim list = New List(Of Integer)()

                ' Collects statistic columns by their header from right to left, so list(0) is the
                ' rightmost and the last entry the leftmost. Option Compare Text makes the match
                ' ignore case.
                For i As Long = colse To 2 Step -1
                    Dim rep As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value
                    Select Case rep
                        Case "MVF", "Maximum", "Minimum", "Count", "Average", "Sum"
                            list.Add(i)
                    End Select
                Next

                Try
                    ' The statistic columns were appended side by side, so the span from list(0)
                    ' to the last entry covers them. Cutting that span and inserting it at column
                    ' 2 moves it to start at B and pushes the sparkline column and the data to the
                    ' right. With no statistic columns, list(0) throws and the Catch leaves the
                    ' layout unchanged.
                    Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.ActiveSheet.cells(1, list(0)).Entirecolumn, Globals.ThisAddIn.Application.ActiveSheet.cells(1, list(list.Count - 1)).Entirecolumn).Select()

                    Globals.ThisAddIn.Application.Selection.Cut()

                    Globals.ThisAddIn.Application.ActiveSheet.Columns(2).Select()

                    Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlInsertShiftDirection.xlShiftToRight)
                Catch ex As Exception

                End Try

                ' Every border on every cell of the sheet, diagonals included, is cleared before
                ' the column widths are autofitted to the new content.
                Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()

                Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.Constants.xlNone

                Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.Constants.xlNone

                Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.Constants.xlNone

                Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.Constants.xlNone

                Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlNone

                Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.Constants.xlNone

                Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlInsideVertical).LineStyle = Excel.Constants.xlNone

                Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.Constants.xlNone

                Globals.ThisAddIn.Application.Worksheets(SheetName).Columns.AutoFit()

                Globals.ThisAddIn.Application.Worksheets(SheetName).Cells(1, 1).Select()

                If rb_Chart.Checked = True Then
                    If Rb_DisplayForm.Checked = True Then
                        Dim oleBasic As New OleDb.OleDbConnection
                        Dim DtBasic As New DataTable
                        ' Reads the sheet named by GlobalVariable1.tabname from the workbook file
                        ' at GlobalVariable1.s through the ACE OLE DB provider; HDR=YES takes row
                        ' 1 as column names. It reads the file, not the open sheet, and keeps the
                        ' table in the form field cDs.
                        oleBasic = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";" & "Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
                        oleBasic.Open()
                        Dim stSQL As String = "Select * from [" & GlobalVariable1.tabname & "]"
                        Dim da As New OleDb.OleDbDataAdapter(stSQL, oleBasic)
                        da.Fill(DtBasic)
                        cDs = New DataSet
                        cDs.Tables.Add(DtBasic)
                        oleBasic.Close()
                        Dim FrmNvg As FrmNavigate = New FrmNavigate

                        GlobalVariable1.STartProgressBar()

                        With FrmNvg

                            ' An empty table ends here with a message, and the form closes.
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Me.Close()
                                Exit Sub
                            End If
                            .DataGridView1.DoubleBuffered(True)
                            Try

                                ' At 255 or more columns the navigation form is not shown. The
                                ' user may instead have the table written out by DatatableToExcel
                                ' and charted there; answering No just closes the form.
                                If cDs.Tables(0).Columns.Count >= 255 Then
                                    If MessageBox.Show("Results cannot be displayed in the Display Form.Do you want to display the chart in Excel?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then

                                        GlobalVariable1.DatatableToExcel(cDs.Tables(0))

                                        Dim Pointsheet As String = Globals.ThisAddIn.Application.ActiveSheet.Name

                                        Dim Pointsheets As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address

                                        Globals.ThisAddIn.Application.ActiveSheet.Range(Pointsheets).Select()
                                        Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart().Select()
                                        Globals.ThisAddIn.Application.ActiveChart.ChartType = Excel.XlChartType.xlLine

                                        CType(Globals.ThisAddIn.Application.ActiveChart, Excel._Chart).SetSourceData(Globals.ThisAddIn.Application.Range(Pointsheets, Type.Missing))
                                        Globals.ThisAddIn.Application.ActiveChart.ApplyLayout(1)
                                        Dim ix As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                                        ' The chart is placed two rows under the data in columns A
                                        ' to G. With a used range of 100 rows it covers A102:G115,
                                        ' 14 rows by 7 columns.
                                        Dim rgnew As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range("A" & ix + 2 & ":G" & ix + 15)

                                        Dim Cshape As Excel.ChartObject = (Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1))
                                        With Cshape
                                            .Top = (rgnew(1).Top)
                                            .Left = (rgnew(1).Left)
                                            .Width = rgnew.Width
                                            .Height = rgnew.Height
                                        End With
                                        EndProgressBar()
                                    Else
                                        EndProgressBar()
                                        Me.Close()
                                        Exit Sub
                                    End If
                                Else
                                    ' ShowDialog blocks until the navigation form is closed, and
                                    ' only then is the progress bar ended.
                                    FrmNvg.ShowDialog()
                                    EndProgressBar()
                                End If

                            Catch ex As Exception

                            End Try
                        End With
                    Else
                        ' The new-sheet option copies the result sheet right after itself and
                        ' names the copy with "_Chart". If that rename fails, for example because
                        ' the name exists or passes Excel's 31-character limit, the suffix gains
                        ' the current second and SheetName is cut to keep the total at most 31;
                        ' "_Chart7" is 7 characters, so up to 24 are kept. Without the option, the
                        ' chart goes on the result sheet itself.
                        If rb_newsheet.Checked = True Then
                            Dim chartname As String = ""

                            Globals.ThisAddIn.Application.Sheets(SheetName).Copy(After:=Globals.ThisAddIn.Application.Sheets(SheetName))

                            Try
                                chartname = SheetName & "_Chart"

                                Globals.ThisAddIn.Application.ActiveSheet.Name = chartname
                            Catch ex As Exception
                                Dim strChartSuffix As String = "_Chart" & Now.Second
                                chartname = Strings.Left(SheetName, 31 - Len(strChartSuffix)) & strChartSuffix

                                Globals.ThisAddIn.Application.ActiveSheet.Name = chartname

                            End Try

                            Globals.ThisAddIn.Application.Worksheets(chartname).Activate()
                        End If

                        ' The chart source is the whole used range of the active sheet, including
                        ' the statistic and sparkline columns.
                        Dim Pointsheet1 As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address

                        Globals.ThisAddIn.Application.ActiveSheet.Range(Pointsheet1).Select()

                        Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart().Select()

                        Globals.ThisAddIn.Application.ActiveChart.ChartType = Excel.XlChartType.xlLine

                        CType(Globals.ThisAddIn.Application.ActiveChart, Excel._Chart).SetSourceData(Globals.ThisAddIn.Application.Range(Pointsheet1, Type.Missing))

                        Globals.ThisAddIn.Application.ActiveChart.ApplyLayout(1)
                        If rb_RightofData.Checked = True Then

                            ' Right-of-data placement spans the seven columns after the used
                            ' range, rows 1 to 13. The source sheet's cell addresses serve only to
                            ' turn column numbers into letters, so 10 used columns give K and Q,
                            ' and the range is K1:Q13.
                            Dim ix As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                            Dim secord As String = ""
                            Dim thirdcord As String = ""

                            secord = Split(Globals.ThisAddIn.Application.Worksheets(CSheetName).Cells(1, ix + 1).Address, "$")(1)

                            thirdcord = Split(Globals.ThisAddIn.Application.Worksheets(CSheetName).Cells(1, ix + 7).Address, "$")(1)

                            Dim rgnew1 As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range(secord & "1:" & thirdcord & "13")

                            Dim Cshape1 As Excel.ChartObject

                            Cshape1 = (Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1))
                            With Cshape1
                                .Top = (rgnew1(1).Top)
                                .Left = (rgnew1(1).Left)
                                .Width = rgnew1.Width
                                .Height = rgnew1.Height
                            End With
                        ElseIf rb_BelowData.Checked = True Then
                            ' Below-data placement uses the same A to G block, two rows under the
                            ' used range, as the display-form path.
                            Dim ix As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

                            Dim rgnew As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range("A" & ix + 2 & ":G" & ix + 15)

                            Dim Cshape As Excel.ChartObject = (Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1))
                            With Cshape
                                .Top = rgnew(1).Top
                                .Left = rgnew(1).Left
                                .Width = rgnew.Width
                                .Height = rgnew.Height
                            End With
                        End If
                    End If

                End If

                ' On the normal exit A1 is selected, the progress bar stops, the Excel flags are
                ' restored and the form closes.
                Globals.ThisAddIn.Application.Range("A1").Select()
                EndPrb()
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True

                Me.Close()
            Catch ex As Exception
                ' Any failure not caught further in gets the same cleanup, except the final A1
                ' selection.
                EndPrb()
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True

                Me.Close()
            End Try
        End Sub



End Class
