' Turns the active sheet of the Excel host into a trendline statistics report. The sheet's raw
' data is shifted right to make room for a header row and six statistic columns (Count, Sum,
' Average, Minimum, Maximum, MVF). Those columns are filled with row formulas over the data, then
' turned into plain values. In "Occurence" mode, the sheet is swapped for a copy that keeps only
' rows whose Count passes a threshold. Finally, statistic columns the user opted out of are
' deleted and the sheet is tidied. Layout and options come from the shared fields gReGroupBy,
' DB_Trendline5/10/11/14/21, msoffice and the rb_ResultsSummary radio button.
Option Compare Text

Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Microsoft.Office.Interop
Imports System.Net.NetworkInformation
Imports System.Management
Imports System.Data.SqlClient
Imports WINCER_Tab

Partial Public Class Frm_Trendline
    Inherits Form

	''' <summary>
	''' Works in place on whatever sheet is active, and every step addresses cells by fixed letters.
	''' It therefore assumes the data starts in column A (one key column) or in columns A and B
	''' (regroup key plus one key column), with row 1 as the first data row.
	''' </summary>
	Private Sub AdditionalOptions()
        ' Alerts and redraw are switched off for the whole reshaping; they are turned back on only
        ' by the last two statements of this method.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        Dim lRowPos As Integer

        Try
            ' A failure to set this width is swallowed so the report is still built.
            Globals.ThisAddIn.Application.Columns("B:B").ColumnWidth = 13.57
        Catch ex As Exception
        End Try

        ' Pushes all existing rows down by one so that row 1 is free for the header labels written
        ' below.
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlDown, CopyOrigin:= _
         Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

        Try
            ' Single-key layout: used when there is no regroup column or a summary was asked for.
            ' Under Option Compare Text these string comparisons ignore case, so "summary" also
            ' matches.
            If gReGroupBy = "" Or DB_Trendline21 = "Summary" Then
                ' Each Insert on the selected whole column adds one empty column at B, so six
                ' calls move the original column B and everything right of it to column H onward.
                ' Column A keeps the key values.
                Globals.ThisAddIn.Application.Columns("B:B").Select()
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:= _
                 Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:= _
                 Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:= _
                 Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:= _
                 Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:= _
                 Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:= _
                 Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

                Globals.ThisAddIn.Application.Range("A1").Select()
                ' A1 labels the key column with the text held in DB_Trendline5; B1 to G1 label the
                ' six statistic columns in the order the formulas below expect.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "" & DB_Trendline5 & ""
                Globals.ThisAddIn.Application.Range("B1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Count"
                Globals.ThisAddIn.Application.Range("C1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Sum"
                Globals.ThisAddIn.Application.Range("D1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Average"
                Globals.ThisAddIn.Application.Range("E1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Minimum"
                Globals.ThisAddIn.Application.Range("F1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Maximum"
                Globals.ThisAddIn.Application.Range("G1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "MVF"
                Globals.ThisAddIn.Application.Range("A1:G1").Select()
                ' The integer format "0" is applied to all six statistic columns here; Average and
                ' MVF get their own formats later, once the values are in.
                Globals.ThisAddIn.Application.Columns("B:G").Select()
                Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                ' The header row is reselected because the bold, alignment and fill settings after
                ' this Try act on the current selection.
                Globals.ThisAddIn.Application.Range("A1:G1").Select()
            ElseIf gReGroupBy <> "" Then
                Globals.ThisAddIn.Application.Columns("C:C").Select()
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:= _
                 Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:= _
                 Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:= _
                 Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:= _
                 Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:= _
                 Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:= _
                 Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Range("A1").Select()
                ' Square brackets are stripped before the name is used as a header. The field
                ' itself is overwritten, so every later test of gReGroupBy in this method sees the
                ' stripped value.
                gReGroupBy = gReGroupBy.Replace("[", "")
                gReGroupBy = gReGroupBy.Replace("]", "")
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "" & gReGroupBy & ""
                Globals.ThisAddIn.Application.Range("B1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "" & DB_Trendline5 & ""
                Globals.ThisAddIn.Application.Range("C1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Count"
                Globals.ThisAddIn.Application.Range("D1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Sum"
                Globals.ThisAddIn.Application.Range("E1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Average"
                Globals.ThisAddIn.Application.Range("F1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Minimum"
                Globals.ThisAddIn.Application.Range("G1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Maximum"
                Globals.ThisAddIn.Application.Range("H1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "MVF"
                Globals.ThisAddIn.Application.Range("A1:H1").Select()
                Globals.ThisAddIn.Application.Columns("C:H").Select()
                Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                Globals.ThisAddIn.Application.Range("A1:H1").Select()
            End If
        Catch ex As Exception
        End Try

        ' The styling hits whatever is selected at this point, normally the header row chosen
        ' above. If the Try above failed early, it lands on an earlier selection instead.
        With Globals.ThisAddIn.Application.Selection.Font
            .Bold = True
        End With
        ' Centres the header labels and clears wrapping, rotation, indent and merging so each
        ' label sits on one line in its own cell.
        With Globals.ThisAddIn.Application.Selection
            .HorizontalAlignment = Excel.Constants.xlCenter
            .VerticalAlignment = Excel.Constants.xlBottom
            .WrapText = False
            .Orientation = 0
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = Excel.Constants.xlContext
            .MergeCells = False
        End With
        ' Gives the header row a solid fill.
        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Excel.Constants.xlSolid
            .PatternColorIndex = Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With

        ' lRowPos becomes the last row that is filled and autofilled. It is also used as the
        ' bottom of the filter range later.
        lRowPos = 0

        Try
            ' The used range's row count is taken as the last row, which holds when the used range
            ' starts at row 1. It includes the new header row, so data rows run from 2 to lRowPos.
            lRowPos = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            If gReGroupBy = "" Or DB_Trendline21 = "Summary" Then
                Globals.ThisAddIn.Application.Range("B2").Select()
                ' R1C1 offsets are relative to the formula's own cell. In B2 (column 2), RC[6] is
                ' column 8 (H) and RC[16382] is column 16384, the last sheet column. Each formula
                ' in B2 to F2 uses offsets that start at H and end at that last column, so each
                ' covers exactly the shifted data of its own row.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=COUNT(RC[6]:RC[16382])"
                Globals.ThisAddIn.Application.Range("C2").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=SUM(RC[5]:RC[16381])"
                Globals.ThisAddIn.Application.Range("D2").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=AVERAGE(RC[4]:RC[16380])"
                Globals.ThisAddIn.Application.Range("E2").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=MIN(RC[3]:RC[16379])"
                Globals.ThisAddIn.Application.Range("F2").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=MAX(RC[2]:RC[16378])"
                Globals.ThisAddIn.Application.Range("G2").Select()
                ' MVF is (Maximum minus Minimum) divided by Minimum, taken from F and E of the
                ' same row. For example, a minimum of 4 and a maximum of 10 give (10-4)/4 = 1.5,
                ' while a minimum of 0 gives #DIV/0!.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"
                Globals.ThisAddIn.Application.Range("B2:G2").Select()
                ' Copies the row 2 formulas down to every data row, keeping the relative
                ' references so each row computes over its own data.
                Globals.ThisAddIn.Application.Selection.AutoFill( _
                 Destination:=Globals.ThisAddIn.Application.Range("B2:G" & lRowPos & ""))
                Globals.ThisAddIn.Application.Range("B2:G" & lRowPos & "").Select()
                Try
                    ' Pasting the block back onto itself as values removes the formulas. Later
                    ' deleting the Minimum or Maximum column therefore cannot turn MVF into #REF!,
                    ' and the filtered copy keeps the numbers.
                    Globals.ThisAddIn.Application.Selection.Copy()
                    Globals.ThisAddIn.Application.Range("B2").Select()
                    Globals.ThisAddIn.Application.Selection.PasteSpecial( _
                                        Paste:=Excel.XlPasteType.xlPasteValues, _
                                        Operation:=Excel.Constants.xlNone, _
                                        SkipBlanks:=False, _
                                        Transpose:=False)
                    Globals.ThisAddIn.Application.Application.CutCopyMode = False
                Catch ex As Exception
                End Try
                Globals.ThisAddIn.Application.Range("A1").Select()
                Try
                    ' Average (D) is shown as a whole number and MVF (G) with two decimals,
                    ' overriding the "0" set on B:G earlier.
                    Globals.ThisAddIn.Application.Columns("D:D").Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                    Globals.ThisAddIn.Application.Columns("G:G").Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                    Globals.ThisAddIn.Application.Range("A1").Select()
                Catch ex As Exception
                End Try
            ElseIf gReGroupBy <> "" Then
                Globals.ThisAddIn.Application.Range("C2").Select()
                ' The same formulas, one column further right. From C2 (column 3), RC[6] is column
                ' 9 (I) and RC[16381] is column 16384, which matches where the data moved in this
                ' layout.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=COUNT(RC[6]:RC[16381])"
                Globals.ThisAddIn.Application.Range("D2").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=SUM(RC[5]:RC[16380])"
                Globals.ThisAddIn.Application.Range("E2").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=AVERAGE(RC[4]:RC[16379])"
                Globals.ThisAddIn.Application.Range("F2").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=MIN(RC[3]:RC[16378])"
                Globals.ThisAddIn.Application.Range("G2").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=MAX(RC[2]:RC[16377])"
                Globals.ThisAddIn.Application.Range("H2").Select()
                ' In this layout MVF in H2 reads Maximum from G and Minimum from F.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"
                Globals.ThisAddIn.Application.Range("C2:H2").Select()
                ' Fills, freezes and formats C to H exactly as the single-key branch does for B to
                ' G.
                Globals.ThisAddIn.Application.Selection.AutoFill( _
                 Destination:=Globals.ThisAddIn.Application.Range("C2:H" & lRowPos & ""))
                Globals.ThisAddIn.Application.Range("C2:H" & lRowPos & "").Select()
                Try
                    Globals.ThisAddIn.Application.Selection.Copy()
                    Globals.ThisAddIn.Application.Range("C2").Select()
                    Globals.ThisAddIn.Application.Selection.PasteSpecial( _
                        Paste:=Excel.XlPasteType.xlPasteValues, _
                        Operation:=Excel.Constants.xlNone, _
                        SkipBlanks:=False, _
                        Transpose:=False)
                    Globals.ThisAddIn.Application.Application.CutCopyMode = False
                Catch ex As Exception
                End Try
                Globals.ThisAddIn.Application.Cells(1, 1).Select()
                Try
                    ' Average is now in E and MVF in H.
                    Globals.ThisAddIn.Application.Columns("E:E").Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                    Globals.ThisAddIn.Application.Columns("H:H").Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                    Globals.ThisAddIn.Application.Range("A1").Select()
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try

        Try
            ' Only the exact text "Occurence" (case ignored under Option Compare Text) turns on
            ' the Count threshold filter.
            If DB_Trendline10 = "Occurence" Then
                If gReGroupBy = "" Or DB_Trendline21 = "Summary" Then
                    Globals.ThisAddIn.Application.Range("B1").Select()
                    ' Turns on AutoFilter for the header row so the Count column can be filtered.
                    Globals.ThisAddIn.Application.Selection.AutoFilter()
                    ' Field 2 of A:F is the Count column (B). The threshold is trimmed and
                    ' prefixed with ">", so a DB_Trendline11 of " 3 " keeps only rows whose Count
                    ' is 4 or more. The header row always stays visible.
                    Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$F$" & lRowPos & "").AutoFilter(Field:=2, _
                    Criteria1:=">" & Trim$(DB_Trendline11) & "", Operator:=Excel.XlAutoFilterOperator.xlAnd)
                    Globals.ThisAddIn.Application.Range("A1").Select()
                    ' Copying only visible cells carries the header plus the rows that passed the
                    ' filter, with the hidden rows left out.
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.SpecialCells(Excel.XlCellType.xlCellTypeVisible).Copy()
                    Dim sheetname As String = Globals.ThisAddIn.Application.ActiveSheet.Name
                    ' The temporary name is the sheet name without "$" plus "_EC", e.g. "Data$"
                    ' gives "Data_EC", after passing through ListOfSheetNames.
                    Dim exceptlist As String = sheetname.Replace("$", "")
                    exceptlist += "_EC"

                    exceptlist = ListOfSheetNames(exceptlist)
                    ' The filtered rows are pasted onto a new sheet placed right after the current
                    ' one, which becomes the active sheet.
                    Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name)) 'Add sheet
                    Globals.ThisAddIn.Application.ActiveSheet.Paste()
                    Globals.ThisAddIn.Application.ActiveSheet.name = exceptlist
                    Globals.ThisAddIn.Application.CutCopyMode = False   'Empty clipboard
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33     'Add color to tab
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.columns.Autofit()

                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    ' Sheet deletion would otherwise ask for confirmation. Removing the original
                    ' sheet frees its name, and only then can the copy take it over on the next
                    ' lines.
                    Globals.ThisAddIn.Application.Sheets(sheetname).Delete()
                    Globals.ThisAddIn.Application.Sheets(exceptlist).Activate()
                    ' The result is that the sheet keeps its original name but holds only the
                    ' filtered rows, on the new sheet with the coloured tab.
                    Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname
                ElseIf gReGroupBy <> "" Then
                    Globals.ThisAddIn.Application.Range("C1").Select()

                    Globals.ThisAddIn.Application.Selection.AutoFilter()
                    ' Same swap for the two-key layout: Count is column C, which is field 3 of the
                    ' A:G filter range.
                    Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$G$" & lRowPos & "").AutoFilter(Field:=3, _
                    Criteria1:=">" & Trim$(DB_Trendline11) & "", Operator:=Excel.XlAutoFilterOperator.xlAnd)
                    Globals.ThisAddIn.Application.Range("A1").Select()
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.SpecialCells(Excel.XlCellType.xlCellTypeVisible).Copy()
                    Dim sheetname As String = Globals.ThisAddIn.Application.ActiveSheet.Name
                    Dim exceptlist As String = sheetname.Replace("$", "")
                    exceptlist += "_EC"

                    exceptlist = ListOfSheetNames(exceptlist)
                    Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name)) 'Add sheet
                    Globals.ThisAddIn.Application.ActiveSheet.Paste()
                    Globals.ThisAddIn.Application.ActiveSheet.name = exceptlist
                    Globals.ThisAddIn.Application.CutCopyMode = False   'Empty clipboard
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33     'Add color to tab
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).Select()
                    Globals.ThisAddIn.Application.ActiveSheet.columns.Autofit()

                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.Sheets(sheetname).Delete()
                    Globals.ThisAddIn.Application.Sheets(exceptlist).Activate()
                    Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname
                End If

            End If
        Catch ex As Exception
        End Try

        Try
            ' Alerts are switched off again before any deletion, because the branches above may
            ' have changed the setting.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            ' String.Contains is an ordinal, case-sensitive search that Option Compare Text does
            ' not affect, so each marker must match DB_Trendline14 exactly in case.
            If gReGroupBy = "" Or DB_Trendline21 = "Summary" Then
                ' A column is deleted when DB_Trendline14 contains its marker.
                ' Deletion runs right to left, from MVF to Count, so each deletion leaves the
                ' letters of the columns still to be checked unchanged. Deleting B first would
                ' move MVF from G to F and the G deletion would then hit the wrong column.
                If DB_Trendline14.Contains("NAMVF") Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("G:G").Delete()
                End If
                If DB_Trendline14.Contains("NAMaximum") Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("F:F").Delete()
                End If
                If DB_Trendline14.Contains("NAMinimum") Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("E:E").Delete()
                End If
                If DB_Trendline14.Contains("NAAverage") Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("D:D").Delete()
                End If
                If DB_Trendline14.Contains("NASum") Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("C:C").Delete()
                End If
                If DB_Trendline14.Contains("NACount") Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("B:B").Delete()
                End If
            ElseIf gReGroupBy <> "" Then
                ' Two-key layout: the same right-to-left order runs from H (MVF) down to C
                ' (Count).
                If DB_Trendline14.Contains("NAMVF") Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("H:H").Delete()
                End If
                If DB_Trendline14.Contains("NAMaximum") Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("G:G").Delete()
                End If
                If DB_Trendline14.Contains("NAMinimum") Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("F:F").Delete()
                End If
                If DB_Trendline14.Contains("NAAverage") Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("E:E").Delete()
                End If
                If DB_Trendline14.Contains("NASum") Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("D:D").Delete()
                End If
                If DB_Trendline14.Contains("NACount") Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("C:C").Delete()
                End If
            End If
        Catch ex As Exception
        End Try

        Try
            ' Runs only when msoffice holds exactly this text, compared without regard to case. It
            ' replaces any "#DIV/0!" text in the given columns with "0".
            If msoffice = "Excel.Application.14" Then
                ' Here and in the next block the branch is chosen by rb_ResultsSummary instead of
                ' DB_Trendline21.
                If gReGroupBy = "" Or rb_ResultsSummary.Checked = True Then
                    Globals.ThisAddIn.Application.Columns("C:H").Select()
                    With Globals.ThisAddIn.Application.Selection
                        .Replace(What:="#DIV/0!", Replacement:="0", LookAt:=Excel.XlLookAt.xlPart, _
                                 SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, _
                                 ReplaceFormat:=False)
                    End With
                ElseIf gReGroupBy <> "" Then
                    ' Two-key layout, where the replacement range sits one column further right
                    ' than in the single-key case.
                    Globals.ThisAddIn.Application.Columns("D:I").Select()
                    With Globals.ThisAddIn.Application.Selection
                        .Replace(What:="#DIV/0!", Replacement:="0", LookAt:=Excel.XlLookAt.xlPart, _
                                 SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, _
                                 ReplaceFormat:=False)
                    End With
                End If
            End If
        Catch ex As Exception
        End Try

        Try
            If gReGroupBy = "" Or rb_ResultsSummary.Checked = True Then
                ' Widens the column where Count sits when it has not been deleted (B, or C with a
                ' regroup key). The Autofit that follows then sizes every column of the sheet to
                ' its contents.
                Globals.ThisAddIn.Application.ActiveSheet.Columns("B:B").ColumnWidth = 30
            ElseIf gReGroupBy <> "" Then
                Globals.ThisAddIn.Application.ActiveSheet.Columns("C:C").ColumnWidth = 30
            End If
        Catch ex As Exception
        End Try

        Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()

        Globals.ThisAddIn.Application.Range("A1").Select()
        ' Restores the alert and redraw settings that were switched off at the start.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

End Class
