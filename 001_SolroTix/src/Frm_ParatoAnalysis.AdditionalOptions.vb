' Builds a per-row statistics block on the active Excel worksheet. It inserts a header row, opens
' six columns beside the label columns and computes Count, Sum, Average, Minimum, Maximum and MVF
' across the rest of each row. The layout follows the shared gReGroupBy and rb_ResultsSummary.
' With no grouping, or in results-summary mode, column A is the label and the block sits in B:G;
' otherwise A holds the group, B the analysis field and the block sits in C:H. The formulas are
' filled down, frozen as values and formatted, and then the statistics whose check boxes are
' cleared are deleted.
Option Compare Text

Imports COM_ClassBookmarks
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports WINCER_GRD
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Word
Imports Newtonsoft.Json

Partial Public Class Frm_ParatoAnalysis
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Works only through Select and Selection on the running Excel application, so each step
	''' depends on what the previous step left selected. The data is expected to start in row 1 of
	''' the active sheet when this runs.
	''' </summary>
	Private Sub AdditionalOptions()
           With Globals.ThisAddIn.Application
               .DisplayAlerts = False
               .ScreenUpdating = False
               ' The Finally restores alerts and screen updating even when the error handler below
               ' leaves the method early.
               Try
               ' A new row 1 pushes the existing data down, so headers go in row 1 and the first
               ' data row becomes row 2.
               .Rows("1:1").Select
               .Selection.Insert(Shift:=XlDirection.xlDown, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
               Try
                   ' Results-summary mode always uses the ungrouped B:G layout, even when a
                   ' group-by field is set.
                   If gReGroupBy = "" Or rb_ResultsSummary.Checked = True Then
                       .Columns("B:B").Select
                       ' Each insert pushes the current column B right, so after six inserts the
                       ' original column B sits in H. H is where the formulas below start
                       ' counting.
                       .Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                       .Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                       .Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                       .Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                       .Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                       .Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                       .Range("A1").Select()
                       If rb_ResultsSummary.Checked = True Then
                           ' If nothing is selected in the combo box, ToString throws, and the
                           ' empty Catch below skips the remaining headers.
                           .ActiveCell.FormulaR1C1 = cb_SummaryCol.SelectedItem.ToString
                       Else
                           .ActiveCell.FormulaR1C1 = cboAnalysisField.SelectedItem.ToString
                       End If
                       .Range("B1").Select()
                       .ActiveCell.FormulaR1C1 = "Count"
                       .Range("C1").Select()
                       .ActiveCell.FormulaR1C1 = "Sum"
                       .Range("D1").Select()
                       .ActiveCell.FormulaR1C1 = "Average"
                       .Range("E1").Select()
                       .ActiveCell.FormulaR1C1 = "Minimum"
                       .Range("F1").Select()
                       .ActiveCell.FormulaR1C1 = "Maximum"
                       .Range("G1").Select()
                       .ActiveCell.FormulaR1C1 = "MVF"
                       ' The header range is left selected on purpose because the font, alignment
                       ' and fill steps after this block apply to the Selection.
                       .Range("A1:G1").Select()
                   Else
                       If gReGroupBy <> "" Then
                           .Columns("C:C").Select
                           ' Inserting at C keeps A (group) and B (analysis field) in place, and
                           ' the original column C ends up in I.
                           .Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                           .Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                           .Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                           .Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                           .Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                           .Selection.Insert(Shift:=XlDirection.xlToRight, CopyOrigin:=XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                           .Range("A1").Select()
                           ' The brackets are stripped from the shared gReGroupBy itself, not a
                           ' copy, so the bracket-free name stays for any later reader.
                           gReGroupBy = gReGroupBy.Replace("[", "")
                           gReGroupBy = gReGroupBy.Replace("]", "")
                           .ActiveCell.FormulaR1C1 = gReGroupBy
                           .Range("B1").Select()
                           If rb_ResultsSummary.Checked = True Then
                               .ActiveCell.FormulaR1C1 = cb_SummaryCol.SelectedItem.ToString
                           Else
                               .ActiveCell.FormulaR1C1 = cboAnalysisField.SelectedItem.ToString
                           End If
                           .Range("C1").Select()
                           .ActiveCell.FormulaR1C1 = "Count"
                           .Range("D1").Select()
                           .ActiveCell.FormulaR1C1 = "Sum"
                           .Range("E1").Select()
                           .ActiveCell.FormulaR1C1 = "Average"
                           .Range("F1").Select()
                           .ActiveCell.FormulaR1C1 = "Minimum"
                           .Range("G1").Select()
                           .ActiveCell.FormulaR1C1 = "Maximum"
                           .Range("H1").Select()
                           .ActiveCell.FormulaR1C1 = "MVF"
                           .Range("A1:H1").Select()
                       End If
                   End If

               Catch ex As Exception
               End Try

               ' The formatting applies to whatever is selected. When the header step completed,
               ' that is A1:G1 or A1:H1.
               With .Selection.Font
                   .Bold = True
               End With
               With .Selection
                   .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
                   .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBottom
                   .WrapText = False
                   .Orientation = 0
                   .AddIndent = False
                   .IndentLevel = 0
                   .ShrinkToFit = False
                   .ReadingOrder = Microsoft.Office.Interop.Excel.Constants.xlContext
                   .MergeCells = False
               End With
               With .Selection.Interior
                   .Pattern = Microsoft.Office.Interop.Excel.Constants.xlSolid
                   .PatternColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
                   ' 65535 is 255 + 255*256, which is red and green at full strength with no blue:
                   ' a yellow fill.
                   .Color = 65535
                   .TintAndShade = 0
                   .PatternTintAndShade = 0
               End With
               Try
                   Dim LastRows As Integer = 0
                   ' Row 1 now holds headers, so the used range starts at row 1 and its row count
                   ' equals the last data row. For example, a header plus 10 data rows gives 11,
                   ' so the fill below covers B2:G11.
                   LastRows = .ActiveSheet.UsedRange.Rows.Count

                   If gReGroupBy = "" Or rb_ResultsSummary.Checked = True Then
                       'Add Formula
                       .Range("B2").Select()
                       ' From B2, RC[6] is column 8 (H) and RC[16382] is column 16384, the last
                       ' sheet column. Each later formula lowers both offsets by one, so all six
                       ' cover the same H-to-end range and never include the statistics block
                       ' itself.
                       .ActiveCell.FormulaR1C1 = "=COUNT(RC[6]:RC[16382])"
                       .Range("C2").Select()
                       .ActiveCell.FormulaR1C1 = "=SUM(RC[5]:RC[16381])"
                       .Range("D2").Select()
                       .ActiveCell.FormulaR1C1 = "=AVERAGE(RC[4]:RC[16380])"
                       .Range("E2").Select()
                       .ActiveCell.FormulaR1C1 = "=MIN(RC[3]:RC[16379])"
                       .Range("F2").Select()
                       .ActiveCell.FormulaR1C1 = "=MAX(RC[2]:RC[16378])"
                       .Range("G2").Select()
                       ' MVF is (Maximum − Minimum) / Minimum. For example, min 4 and max 10 give
                       ' 1.5, while a minimum of 0 gives #DIV/0!.
                       .ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"

                       'Fill Formula
                       .Range("B2:G2").Select()
                       ' AutoFill shifts the relative references down one row at a time. When
                       ' LastRows is 2 there is only one data row, which already holds the
                       ' formulas.
                       If LastRows > 2 Then .Selection.AutoFill(Destination:=.Range("B2:G" & LastRows), Type:=XlAutoFillType.xlFillDefault)
                       .Range("B2:G" & LastRows).Select()

                       'Copy & Paste formula As Value
                       Try
                           ' Pasting values in place freezes the results. After this the column
                           ' deletions below cannot turn the MVF references into #REF!.
                           .Selection.Copy
                           .Range("B2").Select()
                           .Selection.PasteSpecial(Paste:=Microsoft.Office.Interop.Excel.XlPasteType.xlPasteValues, Operation:=Microsoft.Office.Interop.Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                           .Application.CutCopyMode = False
                       Catch ex As Exception
                           ' The rethrown error reaches the outer Catch, which shows the message
                           ' and exits; the Finally still restores Excel.
                           Throw
                       End Try
                       .Range("A1").Select()
                       ''Format Number & FOrmat Cell
                       Try
                           .Columns("D:D").Select
                           ' Average is shown as a whole number and MVF with two decimals. Only
                           ' the display changes; the stored values keep full precision.
                           .Selection.NumberFormat = "0"
                           .Columns("G:G").Select
                           .Selection.NumberFormat = "0.00"
                           .Range("A1").Select()
                       Catch ex As Exception
                       End Try
                   Else
                       If gReGroupBy <> "" Then
                           'Add Formula
                           .Range("C2").Select()
                           ' From C2, RC[6] is column 9 (I) and RC[16381] again reaches column
                           ' 16384, so the range starts just past the block in C:H.
                           .ActiveCell.FormulaR1C1 = "=COUNT(RC[6]:RC[16381])"
                           .Range("D2").Select()
                           .ActiveCell.FormulaR1C1 = "=SUM(RC[5]:RC[16380])"
                           .Range("E2").Select()
                           .ActiveCell.FormulaR1C1 = "=AVERAGE(RC[4]:RC[16379])"
                           .Range("F2").Select()
                           .ActiveCell.FormulaR1C1 = "=MIN(RC[3]:RC[16378])"
                           .Range("G2").Select()
                           .ActiveCell.FormulaR1C1 = "=MAX(RC[2]:RC[16377])"
                           .Range("H2").Select()
                           .ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"

                           'Fill Formula
                           .Range("C2:H2").Select()
                           If LastRows > 2 Then .Selection.AutoFill(Destination:=.Range("C2:H" & LastRows), Type:=XlAutoFillType.xlFillDefault)
                           .Range("C2:H" & LastRows).Select()

                           'Copy & Paste formula As Value
                           Try
                               .Selection.Copy
                               .Range("C2").Select()
                               .Selection.PasteSpecial(Paste:=Microsoft.Office.Interop.Excel.XlPasteType.xlPasteValues, Operation:=Microsoft.Office.Interop.Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                               .Application.CutCopyMode = False
                           Catch ex As Exception
                               Throw
                           End Try
                           .Cells(1, 1).Select()
                           ''Format Number & FOrmat Cell
                           Try
                               .Columns("E:E").Select
                               .Selection.NumberFormat = "0"
                               .Columns("H:H").Select
                               .Selection.NumberFormat = "0.00"
                               .Range("A1").Select()
                           Catch ex As Exception
                           End Try

                       End If
                   End If

               Catch ex As Exception
                   ' Any failure while writing, filling or freezing formulas stops the method
                   ' here, before unchecked columns are deleted and before autofit.
                   MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                   Exit Sub
               End Try

               Try
                   If gReGroupBy = "" Or rb_ResultsSummary.Checked = True Then
                       ' Columns are deleted from right to left so the letters still to be checked
                       ' keep pointing at their original statistic. For example, with Sum and
                       ' Maximum cleared, F goes first and then C, leaving Count, Average, Minimum
                       ' and MVF in B:E.
                       If Chk_MVF.Checked = False Then
                           .DisplayAlerts = False
                           .ActiveSheet.Columns("G:G").Delete
                       End If
                       If Chk_Maximum.Checked = False Then
                           .DisplayAlerts = False
                           .ActiveSheet.Columns("F:F").Delete
                       End If
                       If Chk_Minimum.Checked = False Then
                           .DisplayAlerts = False
                           .ActiveSheet.Columns("E:E").Delete
                       End If
                       If Chk_Average.Checked = False Then
                           .DisplayAlerts = False
                           .ActiveSheet.Columns("D:D").Delete
                       End If
                       If Chk_Sum.Checked = False Then
                           .DisplayAlerts = False
                           .ActiveSheet.Columns("C:C").Delete
                       End If
                       If Chk_Count.Checked = False Then
                           .DisplayAlerts = False
                           .ActiveSheet.Columns("B:B").Delete
                       End If
                   Else
                       If gReGroupBy <> "" Then
                           ' The grouped layout follows the same right-to-left order, shifted one
                           ' column over, from H down to C.
                           If Chk_MVF.Checked = False Then
                               .DisplayAlerts = False
                               .ActiveSheet.Columns("H:H").Delete
                           End If
                           If Chk_Maximum.Checked = False Then
                               .DisplayAlerts = False
                               .ActiveSheet.Columns("G:G").Delete
                           End If
                           If Chk_Minimum.Checked = False Then
                               .DisplayAlerts = False
                               .ActiveSheet.Columns("F:F").Delete
                           End If
                           If Chk_Average.Checked = False Then
                               .DisplayAlerts = False
                               .ActiveSheet.Columns("E:E").Delete
                           End If
                           If Chk_Sum.Checked = False Then
                               .DisplayAlerts = False
                               .ActiveSheet.Columns("D:D").Delete
                           End If
                           If Chk_Count.Checked = False Then
                               .DisplayAlerts = False
                               .ActiveSheet.Columns("C:C").Delete
                           End If
                       End If
                   End If

               Catch ex As Exception
               End Try
               Try
                   ' B:H covers the statistics block in both layouts. The MVF column is where a
                   ' zero minimum leaves #DIV/0!, which this search turns into 0.
                   .Columns("B:H").Select
                   .Selection.Replace(What:="#DIV/0!", Replacement:="0", LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart, SearchOrder:=XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
               Catch ex As Exception
               End Try
               .Cells(1, 1).Select()
               ' Autofit runs after the deletions, so the widths match the columns that remain.
               .ActiveSheet.Columns.Autofit
               .Range("A1").Select()
               Finally
                   ' These restore the settings switched off at the start, which also undoes each
                   ' DisplayAlerts = False set during the deletions.
                   .DisplayAlerts = True
                   .ScreenUpdating = True
               End Try
           End With
	End Sub

End Class
