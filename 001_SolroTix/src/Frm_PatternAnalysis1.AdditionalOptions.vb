' Builds a summary table on the active Excel sheet, placing one statistics row beside each data
' row. It inserts a header row and six statistics columns (Count, Sum, Average, Minimum, Maximum,
' MVF) ahead of the data, either after column A or, when the shared gReGroupBy value is set, after
' columns A and B. Each statistic is written as a row formula, filled down, then frozen to values.
' Columns for statistics whose checkboxes are cleared are then deleted, division errors are
' replaced with 0, and the columns are autofitted. Excel alerts and screen updating are off for
' the whole run and are turned back on in a Finally block.
Option Compare Text

Imports System.Data
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.DataVisualization.Charting
Imports PrisarexFunctions
Imports PRISAREX_GRD
Imports Microsoft.VisualBasic
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Excel
Imports System.Runtime.InteropServices
Imports System.Reflection.Emit
Imports Microsoft.Win32
Imports ExpandableGridTest
Imports PRISAREX_Tab

Partial Public Class Frm_PatternAnalysis1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works only through the Selection and ActiveCell of the add-in's Excel application, so each
    ''' step relies on the Select call just before it. The layout always depends on whether
    ''' GlobalVariable1.gReGroupBy is empty: with no group column the statistics go in B:G,
    ''' otherwise in C:H.
    ''' </summary>
    Private Sub AdditionalOptions()
        '-----Formatting Table etc----------------------------------------------------------------------------
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' This Try has no Catch, only the Finally at the end, so errors from the row insert or the
        ' header formatting pass to the caller after alerts and screen updating are restored.
        Try

        ' Pushes the existing data down one row, freeing row 1 for headers, so the data starts on
        ' row 2, where the formulas below begin.
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlDown,
                                                    CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

        Dim FieldName As String = Nothing

        ' The chosen analysis field only becomes a header label; no data is read from it.
        FieldName = Cbo_AnalysisFld.SelectedItem

        Try

            ' Empty gReGroupBy means column A holds the analysed field's values and every column
            ' from B rightwards is data.
            If GlobalVariable1.gReGroupBy = "" Then
                ' Six inserts at column B shift the data right by six, leaving B:G empty for the
                ' six statistics, with the data starting at H.
                Globals.ThisAddIn.Application.Columns("B:B").Select()
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight,
                                                        CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight,
                                                            CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight,
                                                            CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight,
                                                            CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight,
                                                            CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight,
                                                            CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

                ' Header order matters: the formulas and deletes below assume Count through MVF
                ' sit in B through G in this exact order.
                Globals.ThisAddIn.Application.Range("A1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = FieldName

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

                ' The header range is left selected because the bold, alignment and colour
                ' settings after this Try apply to the Selection.
                Globals.ThisAddIn.Application.Range("A1:G1").Select()

            ElseIf GlobalVariable1.gReGroupBy <> "" Then
                Globals.ThisAddIn.Application.Columns("C:C").Select()
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight,
                                                        CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight,
                                                            CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight,
                                                            CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight,
                                                            CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight,
                                                            CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight,
                                                            CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

                Globals.ThisAddIn.Application.Range("A1").Select()

                ' Square brackets are stripped so the header shows a plain column name; the change
                ' is stored back into the shared global, so later code sees the stripped value.
                GlobalVariable1.gReGroupBy = GlobalVariable1.gReGroupBy.Replace("[", "")
                GlobalVariable1.gReGroupBy = GlobalVariable1.gReGroupBy.Replace("]", "")

                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = GlobalVariable1.gReGroupBy

                Globals.ThisAddIn.Application.Range("B1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = FieldName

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

                ' Left selected for the header formatting below, which uses the Selection.
                Globals.ThisAddIn.Application.Range("A1:H1").Select()

            End If

        Catch ex As Exception
        End Try

        '****************************************
        'Fix Font at Top Row
        Globals.ThisAddIn.Application.Selection.Font.Bold = True
        ' Alignment and wrap settings are set explicitly so the header row gets one uniform format
        ' whatever the inserted row copied from above or left.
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

        '****************************************
        'Fix Background Colour of Top Row
        With Globals.ThisAddIn.Application.Selection.Interior
            ' Fills the header cells with a solid background colour; the colour is given as a raw
            ' Excel colour value.
            .Pattern = Excel.Constants.xlBoth
            .PatternColorIndex = Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With

        Try

            ' UsedRange.Rows.Count is used as the last data row, which holds only if the used
            ' range starts at row 1; the new header row makes that so. Example: 50 data rows plus
            ' the header gives 51, so formulas fill rows 2 to 51.
            Dim intrw As Integer = 0  'Find Last Row after Nulls Dropped
            intrw = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

            If GlobalVariable1.gReGroupBy = "" Then
                'Add COUNT Formulae
                Globals.ThisAddIn.Application.Range("B2").Select()
                ' Relative R1C1 range: from B (column 2), RC[6] is column H, where data begins,
                ' and RC[16382] is column 16384, the sheet's last column, so each statistic covers
                ' the whole row to the right of the statistics block. Each formula below shrinks
                ' its offsets by one, so all of them span H to the last column.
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
                ' MVF is (Maximum - Minimum) / Minimum, using the F and E columns. Example: min 4,
                ' max 10 gives (10 - 4) / 4 = 1.5. A minimum of 0 gives #DIV/0!, which is replaced
                ' with 0 further down.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"

                'INSERT FILLDOWN FORMULA (FILLDOWN TO LAST ROW RECORD IN DATASET)

                'Range Selection for the following FillDown (APPLIES TO BOTH OPTIONS)
                Globals.ThisAddIn.Application.Range("B2:G2").Select()

                ' AutoFill is skipped when only one data row exists (intrw = 2), because row 2
                ' already holds the formulas.
                If intrw > 2 Then Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=
                                                                 Globals.ThisAddIn.Application.Range("B2:G" & intrw & ""))

                ' Selects every formula cell, from row 2 to the last data row, so the copy below
                ' freezes them all at once.
                Globals.ThisAddIn.Application.Range("B2:G" & intrw & "").Select()

                'Convert Formulae to values
                Try
                    ' Formulas are replaced by their values before any statistics column is
                    ' deleted, because MVF refers to the Min and Max columns and deleting them
                    ' would otherwise break its formula.
                    Globals.ThisAddIn.Application.Selection.Copy()
                    Globals.ThisAddIn.Application.Range("B2").Select()
                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues,
                                                                      Operation:=Excel.Constants.xlNone,
                                                                      SkipBlanks:=False,
                                                                      Transpose:=False)
                    ' Clears Excel's copy marquee so the clipboard selection does not linger after
                    ' the paste.
                    Globals.ThisAddIn.Application.Application.CutCopyMode = False

                Catch ex As Exception
                    ' Rethrown so the outer Catch shows the message and leaves before the column
                    ' deletes run on half-converted data.
                    Throw
                End Try

                'Default focus back to Cell "A1"
                Globals.ThisAddIn.Application.Range("A1").Select()

                'TO NUMBERFORMAT
                Try
                    ' Average is shown with no decimal places; only the display changes, the
                    ' stored value keeps its fraction.
                    Globals.ThisAddIn.Application.Columns("D:D").Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0"

                    ' MVF shows two decimals, for example 1.50.
                    Globals.ThisAddIn.Application.Columns("G:G").Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"

                    'Default focus back to Cell "A1"
                    Globals.ThisAddIn.Application.Range("A1").Select()
                Catch ex As Exception

                End Try

            ElseIf GlobalVariable1.gReGroupBy <> "" Then
                ' Same formulas shifted one column right: from C (column 3), RC[6] is column I,
                ' where data starts here, and RC[16381] is still column 16384.
                Globals.ThisAddIn.Application.Range("C2").Select()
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
                ' MVF here is (G - F) / F, that is (Maximum - Minimum) / Minimum in the grouped
                ' layout.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"

                'INSERT FILLDOWN FORMULA (FILLDOWN TO LAST ROW RECORD IN DATASET)

                'Range Selection for the following FillDown (APPLIES TO BOTH OPTIONS)
                Globals.ThisAddIn.Application.Range("C2:H2").Select()

                ' Same single-row guard as the ungrouped branch, filling C:H down to the last data
                ' row.
                If intrw > 2 Then Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=
                                                                 Globals.ThisAddIn.Application.Range("C2:H" & intrw & ""))

                Globals.ThisAddIn.Application.Range("C2:H" & intrw & "").Select()

                'Convert Formulae to values
                Try
                    ' Freezes the grouped formulas to values for the same reason: the MVF column
                    ' refers to the Min and Max columns, which may be deleted.
                    Globals.ThisAddIn.Application.Selection.Copy()
                    Globals.ThisAddIn.Application.Range("C2").Select()
                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues,
                                                                     Operation:=Excel.Constants.xlNone,
                                                                     SkipBlanks:=False,
                                                                     Transpose:=False)
                    Globals.ThisAddIn.Application.Application.CutCopyMode = False

                Catch ex As Exception
                    Throw
                End Try

                'Default focus back to Cell "A1"
                Globals.ThisAddIn.Application.Cells(1, 1).Select()

                'TO NUMBERFORMAT
                Try
                    ' Grouped layout puts Average in E and MVF in H, one column right of the
                    ' ungrouped layout.
                    Globals.ThisAddIn.Application.Columns("E:E").Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0"

                    Globals.ThisAddIn.Application.Columns("H:H").Select()
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"

                    'Default focus back to Cell "A1"
                    Globals.ThisAddIn.Application.Range("A1").Select()
                Catch ex As Exception

                End Try

            End If

        Catch ex As Exception
            ' Exit Sub skips the deletes, the error replacement and the autofit, but the Finally
            ' still restores alerts and screen updating.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' Columns are deleted from right to left so each deletion leaves the letters of the
        ' columns still to be checked unchanged. Example: with Max and Sum unchecked, F goes first
        ' and Sum is still in C; going left to right would shift Maximum into E.
        Try
            'Delete Columns
            If GlobalVariable1.gReGroupBy = "" Then
                If Chk_MVF.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("G:G").Delete
                End If
                If Chk_Maximum.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("F:F").Delete
                End If
                If Chk_Minimum.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("E:E").Delete
                End If
                If Chk_Average.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("D:D").Delete
                End If
                If Chk_Sum.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("C:C").Delete
                End If
                If Chk_Count.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("B:B").Delete
                End If
            ElseIf GlobalVariable1.gReGroupBy <> "" Then
                ' Grouped layout: the same right-to-left order over H down to C.
                If Chk_MVF.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("H:H").Delete
                End If
                If Chk_Maximum.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("G:G").Delete
                End If
                If Chk_Minimum.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("F:F").Delete
                End If
                If Chk_Average.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("E:E").Delete
                End If
                If Chk_Sum.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("D:D").Delete
                End If
                If Chk_Count.Checked = False Then
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("C:C").Delete
                End If
            End If

        Catch ex As Exception

        End Try

        ' Division errors come from a Minimum of 0 in MVF, or from AVERAGE over a row with no
        ' numbers; they become 0. Columns B:H cover both layouts.
        Try
            'Replace #Div/0! error with 0
            Globals.ThisAddIn.Application.Columns("B:H").Select()
            Globals.ThisAddIn.Application.Selection.Replace(What:="#DIV/0!", Replacement:="0", LookAt:=Excel.XlLookAt.xlPart,
                                                     SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False,
                                                     SearchFormat:=False, ReplaceFormat:=False)
        Catch ex As Exception
        End Try


        'AutoSize Columns
        Globals.ThisAddIn.Application.Cells(1, 1).Select()
        ' Autofit runs after the deletes and replacements so widths match the final content.
        Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit

        Globals.ThisAddIn.Application.Range("A1").Select()
        '---------------------------------------------------------------------------------------------------------

        Finally
            ' Runs on every exit path, including the early Exit Sub and errors passed to the
            ' caller, so Excel is never left with alerts or screen updating off.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try

    End Sub

End Class
