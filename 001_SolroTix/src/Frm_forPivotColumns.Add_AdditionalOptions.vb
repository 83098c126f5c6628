Imports SolroTix.FunctionFilterRows
Imports SolroTix.FunctionDataValidation

Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_forPivotColumns
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assumes the active sheet holds the base column in A with headers in row 1. All form input is
    ''' read from controls: cb_BaseColumn, the Chk_ boxes, the rb_ radio buttons and
    ''' txt_TrendCondtion.
    ''' </summary>
    Private Sub Add_AdditionalOptions()
        Dim int_Row_Count As Integer

        ' Alerts stay off for the later deletes and renames so Excel does not prompt. This method
        ' does not turn alerts or screen updating back on.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        Try
            ' The width is set before the inserts below, so it ends up on the column that shifts
            ' to H.
            Globals.ThisAddIn.Application.Columns("B:B").ColumnWidth = 13.57
        Catch ex As Exception
        End Try

        Try
            ' Each insert pushes the old column B one place to the right. After six inserts the
            ' old B sits in H, and B:G are empty for the statistics.
            Globals.ThisAddIn.Application.Columns("B:B").Select()
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

            Globals.ThisAddIn.Application.Range("A1").Select()
            ' A1 gets the name chosen in the base-column combo box.
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = cb_BaseColumn.SelectedItem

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
            Globals.ThisAddIn.Application.Columns("B:G").Select()
            ' Whole columns B:G get an integer format. Columns B:F are reformatted later.
            Globals.ThisAddIn.Application.Selection.NumberFormat = "0"

            Globals.ThisAddIn.Application.Range("A1:G1").Select()

        Catch ex As Exception
        End Try


        ' Stays 0 if reading UsedRange fails. Every step that uses it sits in the same guarded
        ' block, so none of them runs on 0.
        int_Row_Count = 0

        Try
            ' This is a count of rows, not the last row number. The two match only when the used
            ' range starts at row 1.
            int_Row_Count = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

            Globals.ThisAddIn.Application.Range("B2").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=COUNTIF(RC[7]:RC[16382],"">0"")"

            Globals.ThisAddIn.Application.Range("C2").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=SUM(RC[6]:RC[16381])"

            Globals.ThisAddIn.Application.Range("D2").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=AVERAGE(RC[5]:RC[16380])"

            Globals.ThisAddIn.Application.Range("E2").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=MIN(RC[4]:RC[16379])"

            Globals.ThisAddIn.Application.Range("F2").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=MAX(RC[3]:RC[16378])"

            Globals.ThisAddIn.Application.Range("G2").Select()
            ' MVF is (Maximum − Minimum) / Minimum. For a row with Minimum 4 and Maximum 10, it
            ' gives (10−4)/4 = 1.5. A Minimum of 0 gives #DIV/0!, which is replaced later.
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"

            Globals.ThisAddIn.Application.Range("B2:G2").Select()
            ' Copies the row-2 formulas down to row int_Row_Count. For example, with 50 used rows
            ' it fills B2:G50.
            Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("B2:G" & int_Row_Count & ""))

            Globals.ThisAddIn.Application.Range("B2:G" & int_Row_Count & "").Select()

            Try
                ' Pasting values over the same range turns the formulas into fixed numbers. The
                ' columns can then be moved or deleted below without breaking references.
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Range("B2").Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, _
                             Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                Globals.ThisAddIn.Application.Application.CutCopyMode = False

            Catch ex As Exception
            End Try

            Globals.ThisAddIn.Application.Range("A1").Select()

            Try
                ' Count and Sum show as integers, and Average, Minimum and Maximum show two
                ' decimals. MVF in G keeps the integer format set earlier.
                Globals.ThisAddIn.Application.Columns("B:C").Select()
                Globals.ThisAddIn.Application.Selection.NumberFormat = "0"

                Globals.ThisAddIn.Application.Columns("D:F").Select()
                Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"

                Globals.ThisAddIn.Application.Range("A1").Select()
            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try


        Try
            ' Keeps only rows whose Count is greater than the trimmed text box value. For example,
            ' "3" becomes the criterion ">3". The filter range A:F uses field 2, which is column B
            ' (Count).
            If (Chk_Count_Occurrence.Checked = True) Then
                Globals.ThisAddIn.Application.Range("B1").Select()
                Globals.ThisAddIn.Application.Selection.AutoFilter()

                '---------Here our soul is 2nd column has been hardcoded as per the order of columns selected b all the users------

                Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$F$" & int_Row_Count & "").AutoFilter(Field:=2, Criteria1:=">" & Trim(txt_TrendCondtion.Text) & "", Operator:=Excel.XlAutoFilterOperator.xlAnd)

                Globals.ThisAddIn.Application.Range("A1").Select()

                ' Copies only the rows the filter left visible, together with the header row.
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.SpecialCells(Excel.XlCellType.xlCellTypeVisible).Copy()

                Dim strname As String

                strname = CStr(Globals.ThisAddIn.Application.ActiveSheet.Name)

                Dim strfnalname As String

                ' For example, a sheet named "Data$" gives "Data" and then "Data_EC". That string
                ' goes through ListOfSheetNames, and its result becomes the new sheet's name.
                strfnalname = strname.Replace("$", "")

                strfnalname = strfnalname & "_EC"

                strfnalname = GlobalVariable1.ListOfSheetNames(strfnalname)

                Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))

                Globals.ThisAddIn.Application.ActiveSheet.Paste()

                ' The new sheet cannot take the original name yet, because the original sheet
                ' still exists under it.
                Globals.ThisAddIn.Application.ActiveSheet.name = strfnalname
                Globals.ThisAddIn.Application.CutCopyMode = False

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).Select()

                Globals.ThisAddIn.Application.ActiveSheet.columns.Autofit()
                Globals.ThisAddIn.Application.DisplayAlerts = False
                ' The unfiltered original is deleted, and the new sheet takes its name. This keeps
                ' later code that refers to the sheet by name working.
                Globals.ThisAddIn.Application.Sheets(strname).Delete()
                Globals.ThisAddIn.Application.Sheets(strfnalname).Activate()
                Globals.ThisAddIn.Application.ActiveSheet.Name = strname


            End If
        Catch ex As Exception
        End Try


        Try

            ' The stat block is cut from B1:G1 down as far as column B's filled cells run, then
            ' inserted before column I.
            If rb_SparkLine.Checked = True Then
                Globals.ThisAddIn.Application.Range("B1:G1").Select()
                Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlDown)).Select()
                Globals.ThisAddIn.Application.Selection.Cut()
                Globals.ThisAddIn.Application.Columns("I:I").Select()
                ' Inserting the cut cells shifts the columns in between to the left. The old H
                ' (the first data column) lands in B, and the statistics occupy C:H.
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)
                Globals.ThisAddIn.Application.Range("B1").Select()
                ' Column B is relabelled as the place for sparklines, taking the header that came
                ' from H.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Sparklines"
                Globals.ThisAddIn.Application.Cells.Select()
                Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
                Globals.ThisAddIn.Application.Range("A1").Select()
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Range("B1").Select()
                ' Only the formatting of A1 is copied to the new B1 header.
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteFormats, _
                             Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                Globals.ThisAddIn.Application.Application.CutCopyMode = False
                Globals.ThisAddIn.Application.Range("A1").Select()
            End If

            Globals.ThisAddIn.Application.Range("A1").Select()
        Catch ex As Exception

        End Try

        If rb_SparkLine.Checked = True Then
            Try
                ' Deletes run from the rightmost column to the leftmost. A delete then never
                ' shifts a column that is still to be checked. Here the stats are at C (Count) to
                ' H (MVF).
                If Chk_MVF.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("H:H").Delete()
                End If

                If Chk_Maximum.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("G:G").Delete()
                End If

                If Chk_Minimum.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("F:F").Delete()
                End If

                If Chk_Average.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("E:E").Delete()
                End If

                If Chk_Sum.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("D:D").Delete()
                End If

                If Chk_Count.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("C:C").Delete()
                End If
            Catch ex As Exception
            End Try

            Try
                Globals.ThisAddIn.Application.Columns("C:H").Select()
                ' Replaces the text #DIV/0! with 0 in the remaining stat columns. LookAt xlPart
                ' also matches cells where it is only part of the text.
                Globals.ThisAddIn.Application.Selection.Replace(What:="#DIV/0!",
                         Replacement:="0",
                         LookAt:=Excel.XlLookAt.xlPart,
                         SearchOrder:=Excel.XlSearchOrder.xlByRows,
                         MatchCase:=False,
                         SearchFormat:=False,
                         ReplaceFormat:=False)
            Catch ex As Exception
            End Try

        ElseIf rb_Chart.Checked = True Then
            Try
                ' With the chart layout the stats are still at B (Count) to G (MVF). The same
                ' right-to-left order keeps each letter valid.
                If Chk_MVF.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("G:G").Delete()
                End If

                If Chk_Maximum.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("F:F").Delete()
                End If

                If Chk_Minimum.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("E:E").Delete()
                End If

                If Chk_Average.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("D:D").Delete()
                End If

                If Chk_Sum.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("C:C").Delete()
                End If

                If Chk_Count.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("B:B").Delete()
                End If
            Catch ex As Exception
            End Try

            Try
                Globals.ThisAddIn.Application.Columns("B:G").Select()
                Globals.ThisAddIn.Application.Selection.Replace(What:="#DIV/0!",
                         Replacement:="0",
                         LookAt:=Excel.XlLookAt.xlPart,
                         SearchOrder:=Excel.XlSearchOrder.xlByRows,
                         MatchCase:=False,
                         SearchFormat:=False,
                         ReplaceFormat:=False)
            Catch ex As Exception
            End Try

        End If

        Globals.ThisAddIn.Application.Range("A1").Select()

        ' Extends from A1 to the right until the first empty header cell, so the styling covers
        ' only the contiguous header row.
        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlToRight)).Select()

        ' Header cells are bold, centred, unwrapped, unmerged and filled with a solid colour.
        With Globals.ThisAddIn.Application.Selection.Font
            .Bold = True
        End With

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

        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Excel.Constants.xlBoth
            .PatternColorIndex = Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With

        Globals.ThisAddIn.Application.Cells(1, 1).Select()
        ' Autofit runs last, so column widths match the final headers and values after the
        ' deletes.
        Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()

        Globals.ThisAddIn.Application.Range("A1").Select()
    End Sub
End Class
