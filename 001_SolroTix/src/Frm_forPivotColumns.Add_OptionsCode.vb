' Builds per-column summary statistics on the active Excel sheet through the add-in's Application
' object. For each header text in Ary_TotColumns, it inserts six labelled columns directly before
' that header. It fills them from row 2 down with COUNTIF, SUM, AVERAGE, MIN, MAX and a (max −
' min) / min ratio over the columns that follow the header, then turns the results into plain
' values. The inserted labels are collected in six lists, and a second pass deletes every column
' of a kind whose checkbox is cleared, saving the workbook after each deletion. CalculatedCount
' sets how many columns each formula spans, and errors end steps silently rather than surfacing.
Imports System.Drawing.Drawing2D
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_forPivotColumns
    Inherits Form

    ''' <summary>
    ''' Works entirely through the current selection and active cell. Nearly every step selects a
    ''' range and then acts on Selection or ActiveCell, so the order of the Select calls decides
    ''' which cells each action touches. Failures are caught and ignored at three nesting levels, so
    ''' the method never reports an error to its caller.
    ''' </summary>
    Private Sub Add_OptionsCode()


        Try
            ' The six lists are emptied so that the removal pass below only sees labels created by
            ' this call, not ones left from an earlier run.
            Ary_Count.Clear()
            Ary_Sum.Clear()
            Ary_Average.Clear()
            Ary_Minimum.Clear()
            Ary_Maximum.Clear()
            Ary_MVF.Clear()
            Dim total_rows As Integer = 0

            ' After this decrement, every formula range spans CalculatedCount + 1 columns. For
            ' example, a value of 3 on entry becomes 2 and gives ranges three columns wide. The
            ' field keeps the lowered value, so each call reduces it by one again.
            CalculatedCount = CalculatedCount - 1

            ' Taken once, before any columns are inserted, and used as the last row of the
            ' AutoFill. UsedRange.Rows.Count is a count of rows, so it equals the last row number
            ' only when the used range starts in row 1.
            total_rows = CInt(Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count)


            ' An empty Ary_TotColumns skips straight to the removal pass, which then has nothing
            ' to remove because the lists were cleared.
            For i As Integer = 0 To Ary_TotColumns.Count - 1

                Dim temp1 As String = Nothing
                temp1 = Ary_TotColumns(i).ToString

                ' This searches the whole sheet for the header text as a whole-cell, case-insensitive
                ' match and takes the first hit after the active cell. If nothing matches, Find
                ' returns Nothing and Select throws. The outer Catch then ends the whole run
                ' silently, with no columns removed and no save.
                Globals.ThisAddIn.Application.Cells.Find(What:=temp1 & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()

                Dim sel1 As String = Nothing
                ' The address of the found header cell goes through REMOVEALPHA, and the result is
                ' used as a column reference in Columns(x:x) and Range(x & "1") below.
                sel1 = Globals.ThisAddIn.Application.Selection.Address
                sel1 = GlobalVariable1.REMOVEALPHA(sel1)

                Globals.ThisAddIn.Application.Columns(sel1 & "" & ":" & sel1 & "" & "").Select()

                ' CopyOrigin takes the new column's formatting from the left or above. The width
                ' of 13 set here is later replaced by the AutoFit at the end of the iteration.
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.ColumnWidth = 13

                Globals.ThisAddIn.Application.Range(sel1 & "" & "1").Select()
                ' The label number is i + 1, so the first header gets Count1, Sum1 and so on.
                ' Every later step finds the columns again by these labels, because positions
                ' change with each insertion and deletion.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "MVF" & (i + 1) & ""


                ' The second insert at the same letter moves the MVF column one place right, so
                ' the Maximum column written next sits directly left of it.
                Globals.ThisAddIn.Application.Columns(sel1 & "" & ":" & sel1 & "" & "").Select()

                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.ColumnWidth = 13


                Globals.ThisAddIn.Application.Range(sel1 & "" & "1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Maximum" & (i + 1) & ""
                Globals.ThisAddIn.Application.Columns(sel1 & "" & ":" & sel1 & "" & "").Select()

                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.ColumnWidth = 13

                Globals.ThisAddIn.Application.Range(sel1 & "" & "1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Minimum" & (i + 1) & ""
                Globals.ThisAddIn.Application.Columns(sel1 & "" & ":" & sel1 & "" & "").Select()

                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.ColumnWidth = 13

                Globals.ThisAddIn.Application.Range(sel1 & "" & "1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Average" & (i + 1) & ""
                Globals.ThisAddIn.Application.Columns(sel1 & "" & ":" & sel1 & "" & "").Select()

                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.ColumnWidth = 13


                Globals.ThisAddIn.Application.Range(sel1 & "" & "1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Sum" & (i + 1) & ""
                Globals.ThisAddIn.Application.Columns(sel1 & "" & ":" & sel1 & "" & "").Select()

                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.ColumnWidth = 13


                Globals.ThisAddIn.Application.Range(sel1 & "" & "1").Select()
                ' After this the active cell is the Count label, the leftmost of the six, and the
                ' row-1 lookups below start after it.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Count" & (i + 1) & ""
                Globals.ThisAddIn.Application.Range(sel1 & "" & "1").Select()

                Try
                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    ' The search is limited to row 1 and to the whole cell, so that it only hits
                    ' the header labels just written, never data cells or headers holding them.
                    Globals.ThisAddIn.Application.Selection.Find(What:="Count" & (i + 1) & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                    ' sel2 to sel7 hold the column references of Count, Sum, Average, Minimum,
                    ' Maximum and MVF, each found by its label rather than by an offset from sel1.
                    Dim sel2 As String = Nothing
                    sel2 = Globals.ThisAddIn.Application.Selection.Address
                    sel2 = GlobalVariable1.REMOVEALPHA(sel2)
                    Globals.ThisAddIn.Application.Range(sel2 & "" & "2").Select()
                    ' Each offset is chosen so its range starts in the first column after the
                    ' header. Count sits six columns left of the header, so RC[7] is one past it.
                    ' With the header in J and CalculatedCount 2, the Count cell D2 counts the
                    ' cells in K2:M2 that are greater than zero.
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=COUNTIF(RC[7]:RC[" & (7 + CalculatedCount) & "],"">0"")"
                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    Globals.ThisAddIn.Application.Selection.Find(What:="Sum" & (i + 1) & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()

                    Dim sel3 As String = Nothing
                    sel3 = Globals.ThisAddIn.Application.Selection.Address
                    sel3 = GlobalVariable1.REMOVEALPHA(sel3)
                    Globals.ThisAddIn.Application.Range(sel3 & "" & "2").Select()
                    ' Sum is one column right of Count, so its offset is one less. In the same
                    ' example E2 sums K2:M2. Average, Minimum and Maximum follow with offsets 5, 4
                    ' and 3 and reach the same K2:M2 block.
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=SUM(RC[6]:RC[" & (6 + CalculatedCount) & "])"
                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    Globals.ThisAddIn.Application.Selection.Find(What:="Average" & (i + 1) & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()

                    Dim sel4 As String = Nothing
                    sel4 = Globals.ThisAddIn.Application.Selection.Address
                    sel4 = GlobalVariable1.REMOVEALPHA(sel4)
                    Globals.ThisAddIn.Application.Range(sel4 & "" & "2").Select()
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=AVERAGE(RC[5]:RC[" & (5 + CalculatedCount) & "])"
                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    Globals.ThisAddIn.Application.Selection.Find(What:="Minimum" & (i + 1) & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                    Dim sel5 As String = Nothing
                    sel5 = Globals.ThisAddIn.Application.Selection.Address
                    sel5 = GlobalVariable1.REMOVEALPHA(sel5)
                    Globals.ThisAddIn.Application.Range(sel5 & "" & "2").Select()
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=MIN(RC[4]:RC[" & (4 + CalculatedCount) & "])"
                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    Globals.ThisAddIn.Application.Selection.Find(What:="Maximum" & (i + 1) & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                    Dim sel6 As String = Nothing
                    sel6 = Globals.ThisAddIn.Application.Selection.Address
                    sel6 = GlobalVariable1.REMOVEALPHA(sel6)
                    Globals.ThisAddIn.Application.Range(sel6 & "" & "2").Select()
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=MAX(RC[3]:RC[" & (3 + CalculatedCount) & "])"
                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    Globals.ThisAddIn.Application.Selection.Find(What:="MVF" & (i + 1) & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                    Dim sel7 As String = Nothing
                    sel7 = Globals.ThisAddIn.Application.Selection.Address
                    sel7 = GlobalVariable1.REMOVEALPHA(sel7)
                    Globals.ThisAddIn.Application.Range(sel7 & "" & "2").Select()
                    ' MVF is one column right of Maximum and two right of Minimum, so this
                    ' computes (Maximum − Minimum) / Minimum for the row. With Minimum 4 and
                    ' Maximum 10 it gives 1.5, and a Minimum of 0 gives #DIV/0!.
                    Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"
                    ' Only row 2 holds formulas. AutoFill copies them down to row total_rows, and
                    ' the relative R1C1 references follow each row.
                    Globals.ThisAddIn.Application.Range(sel2 & "" & "2" & ":" & sel7 & "" & "2").Select()
                    Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range(sel2 & "" & "2" & ":" & sel7 & "" & ((total_rows & "") & "")))
                    Globals.ThisAddIn.Application.Range(sel2 & "" & "2" & ":" & sel7 & "" & ((total_rows & "") & "")).Select()
                    Try
                        ' Pasting the values over the same block means that deleting the Minimum
                        ' or Maximum columns later cannot turn the MVF results into reference
                        ' errors. If the copy or paste fails, the formulas stay and the method
                        ' carries on.
                        Globals.ThisAddIn.Application.Selection.Copy()
                        Globals.ThisAddIn.Application.Range(sel2 & "" & "2").Select()
                        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                        Globals.ThisAddIn.Application.Application.CutCopyMode = False
                    Catch ex As Exception

                    End Try
                    Globals.ThisAddIn.Application.Range("A1").Select()

                    Try
                        Globals.ThisAddIn.Application.Columns(sel2 & "" & ":" & sel7 & "" & "").Select()
                        ' Runs after the values paste, across all six columns. It targets #DIV/0!
                        ' entries, such as MVF rows whose Minimum was zero, and writes 0 in their
                        ' place. With xlPart, a match anywhere in the cell counts.
                        Globals.ThisAddIn.Application.Selection.Replace("#DIV/0!", "0", LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                    Catch ex As Exception

                    End Try
                    Try
                        Globals.ThisAddIn.Application.Columns(sel2 & "" & ":" & sel2 & "" & "").Select()
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                        ' Count gets whole numbers. The range sel3:sel6 covers Sum, Average,
                        ' Minimum and Maximum with two decimals, while MVF keeps whatever format
                        ' it had.
                        Globals.ThisAddIn.Application.Columns(sel3 & "" & ":" & sel6 & "" & "").Select()
                        Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                        Globals.ThisAddIn.Application.Range("A1").Select()
                    Catch ex As Exception

                    End Try


                Catch ex As Exception

                End Try


                ' Reached even when the formula block above failed, since its errors are
                ' swallowed. AutoFit then sizes every column on the sheet, overriding the width of
                ' 13 set at insertion.
                Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                ' The labels are recorded whether or not their formulas were written. The removal
                ' pass therefore depends only on the labels existing in row 1.
                Ary_Count.Add("" & "Count" & (i + 1) & "" & "")
                Ary_Sum.Add("" & "Sum" & (i + 1) & "" & "")
                Ary_Average.Add("" & "Average" & (i + 1) & "" & "")
                Ary_Minimum.Add("" & "Minimum" & (i + 1) & "" & "")
                Ary_Maximum.Add("" & "Maximum" & (i + 1) & "" & "")
                Ary_MVF.Add("" & "MVF" & (i + 1) & "" & "")

            Next


            ' Returns to A1 before the removal pass, so each Find below starts from a known active
            ' cell.
            Globals.ThisAddIn.Application.Range("A1").Select()
            ' An unchecked box removes every column of that kind, one per header; a checked box
            ' keeps them.
            If Chk_Count.Checked = False Then


                For i As Integer = 0 To Ary_Count.Count - 1

                    ' Each label is searched afresh because every deletion shifts the columns to
                    ' its right one place left. An address saved earlier would point at the wrong
                    ' column after the first delete.
                    Dim temp1 As String = Ary_Count(i).ToString

                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    ' This is a whole-cell match starting after the active cell. If the label is
                    ' missing, Select throws and the outer Catch skips all remaining removals.
                    Globals.ThisAddIn.Application.Selection.Find(What:="" & temp1 & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                    Dim sel1 As String = Nothing
                    sel1 = Globals.ThisAddIn.Application.Selection.Address
                    sel1 = GlobalVariable1.REMOVEALPHA(sel1)
                    ' Turned off before the delete to suppress Excel prompts, and not switched
                    ' back within this method.
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & sel1 & "" & ":" & sel1 & "" & "").Delete()
                    Globals.ThisAddIn.Application.Range("A1").Select()
                    ' The workbook is saved after every single column deletion. With three headers
                    ' and all six boxes cleared, that is eighteen saves, and a failure partway
                    ' leaves the earlier deletions already saved.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
            End If

            ' Same label search, delete and save as the Count block, applied to the Sum labels.
            If Chk_Sum.Checked = False Then


                For i As Integer = 0 To Ary_Sum.Count - 1

                    Dim temp1 As String = Ary_Sum(i).ToString

                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    Globals.ThisAddIn.Application.Selection.Find(What:="" & temp1 & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                    Dim sel1 As String = Nothing
                    sel1 = Globals.ThisAddIn.Application.Selection.Address
                    sel1 = GlobalVariable1.REMOVEALPHA(sel1)
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & sel1 & "" & ":" & sel1 & "" & "").Delete()
                    Globals.ThisAddIn.Application.Range("A1").Select()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
            End If

            ' Same steps for the Average labels; earlier deletions have already shifted these
            ' columns left, which the label search absorbs.
            If Chk_Average.Checked = False Then


                For i As Integer = 0 To Ary_Average.Count - 1

                    Dim temp1 As String = Ary_Average(i).ToString

                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    Globals.ThisAddIn.Application.Selection.Find(What:="" & temp1 & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                    Dim sel1 As String = Nothing
                    sel1 = Globals.ThisAddIn.Application.Selection.Address
                    sel1 = GlobalVariable1.REMOVEALPHA(sel1)
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & sel1 & "" & ":" & sel1 & "" & "").Delete()
                    Globals.ThisAddIn.Application.Range("A1").Select()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
            End If


            If Chk_Minimum.Checked = False Then


                For i As Integer = 0 To Ary_Minimum.Count - 1

                    Dim temp1 As String = Ary_Minimum(i).ToString

                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    Globals.ThisAddIn.Application.Selection.Find(What:="" & temp1 & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                    Dim sel1 As String = Nothing
                    sel1 = Globals.ThisAddIn.Application.Selection.Address
                    sel1 = GlobalVariable1.REMOVEALPHA(sel1)
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & sel1 & "" & ":" & sel1 & "" & "").Delete()
                    Globals.ThisAddIn.Application.Range("A1").Select()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
            End If

            If Chk_Maximum.Checked = False Then


                For i As Integer = 0 To Ary_Maximum.Count - 1

                    Dim temp1 As String = Ary_Maximum(i).ToString

                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    Globals.ThisAddIn.Application.Selection.Find(What:="" & temp1 & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                    Dim sel1 As String = Nothing
                    sel1 = Globals.ThisAddIn.Application.Selection.Address
                    sel1 = GlobalVariable1.REMOVEALPHA(sel1)
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & sel1 & "" & ":" & sel1 & "" & "").Delete()
                    Globals.ThisAddIn.Application.Range("A1").Select()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
            End If

            ' MVF columns are removed last. Their values no longer depend on the Minimum and
            ' Maximum columns, so this block works whether or not those were deleted above.
            If Chk_MVF.Checked = False Then


                For i As Integer = 0 To Ary_MVF.Count - 1

                    Dim temp1 As String = Ary_MVF(i).ToString

                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    Globals.ThisAddIn.Application.Selection.Find(What:="" & temp1 & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                    Dim sel1 As String = Nothing
                    sel1 = Globals.ThisAddIn.Application.Selection.Address
                    sel1 = GlobalVariable1.REMOVEALPHA(sel1)
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("" & sel1 & "" & ":" & sel1 & "" & "").Delete()
                    Globals.ThisAddIn.Application.Range("A1").Select()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
            End If


        Catch ex As Exception

        End Try


    End Sub

End Class
