' Turns each row of the active Excel sheet into a row of statistics. A header row and six summary
' columns are inserted in front of the data. Each summary column is filled with a formula over the
' rest of its row, and the results are then frozen as plain values. Any statistic whose checkbox
' is cleared is deleted, and #DIV/0! results are replaced. When gReGroupBy is empty, only column A
' is a label column; otherwise A and B both are, and every column letter used below is one further
' to the right. Alerts and screen updating are switched off for the whole run and switched back on
' in the Finally block.
Option Compare Text
Imports Microsoft.Office.Core
Imports WinCER_Tab
Imports System.Net.NetworkInformation
Imports System.Data.OleDb
Imports DevExpress.DataAccess.Native.Excel
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Runtime.Remoting
Imports SolroTix.SharedClass
Imports Telerik.Windows.Controls
Imports Telerik.Windows.Controls.Styling
Imports Telerik.Windows.Data
Imports Telerik.Windows.Documents.Model
Imports System.Data.Entity.Migrations.Model
Imports SolroTix.FrmJeCommun

Partial Public Class FrmAnalysisOutLiers
    Inherits Form

    ''' <summary>
    ''' Works on the active sheet through Selection and ActiveCell, so each step depends on the
    ''' selection left by the step before it.
    ''' </summary>
    Private Sub AdditionalOptions()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try

        ' Pushing the existing content down one row frees row 1 for the titles, which means the
        ' first data row is row 2, where the formulas are written.
        Globals.ThisAddIn.Application.Rows("1:1").Select
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlDown, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove) 'Define Titles Group
        ' Any failure while inserting columns or writing titles is swallowed here. The bold and
        ' fill formatting that follows is then applied to whatever range happens to be selected.
        Try
            If gReGroupBy = "" Then
                ' Each Insert pushes the selected column to the right and leaves the new empty
                ' column selected, so six inserts give the empty block B:G. The old column B
                ' becomes H, which is the first column the formulas read.
                Globals.ThisAddIn.Application.Columns("B:B").Select
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)

                Globals.ThisAddIn.Application.Range("A1").Select()
                ' If nothing is selected in CBoGroupBy, the concatenation yields an empty title
                ' rather than an error.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "" & CBoGroupBy.SelectedItem & ""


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
                Globals.ThisAddIn.Application.Range("A1:G1").Select
            ElseIf gReGroupBy <> "" Then
                ' Columns A and B are kept as labels, so the six new columns go in at C. The old
                ' column C moves to I.
                Globals.ThisAddIn.Application.Columns("C:C").Select
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                Globals.ThisAddIn.Application.Selection.Insert(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToRight, CopyOrigin:=Microsoft.Office.Interop.Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)


                Globals.ThisAddIn.Application.Range("A1").Select()
                ' The stripped text is written back into gReGroupBy itself, so it stays without
                ' brackets after this method returns.
                gReGroupBy = gReGroupBy.Replace("[", "")
                gReGroupBy = gReGroupBy.Replace("]", "")
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "" & gReGroupBy & ""

                Globals.ThisAddIn.Application.Range("B1").Select()
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "" & CBoGroupBy.SelectedItem & ""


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

                Globals.ThisAddIn.Application.Range("A1:H1").Select
            End If
        Catch ex As Exception

        End Try
        ' At this point the selection is still the title range (A1:G1 or A1:H1) chosen at the end
        ' of the branch above.
        Globals.ThisAddIn.Application.Selection.Font.Bold = True

        With Globals.ThisAddIn.Application.Selection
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

        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Microsoft.Office.Interop.Excel.Constants.xlSolid
            .PatternColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With

        'Insert Formula
        Try
            ' UsedRange.Rows.Count counts the rows in use. Because row 1 now holds titles, this
            ' count equals the number of the last data row.
            Dim nRows As Integer = 0
            nRows = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count '  Dernier ligne du fichier excel
            If gReGroupBy = "" Then
                Globals.ThisAddIn.Application.Range("B2").Select()
                ' The offsets all reach the same span: from B (column 2), RC[6] is column 8 (H)
                ' and RC[16382] is column 16384, the last column of the sheet. So every statistic
                ' covers the whole of its own row after the inserted block.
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
                ' MVF is (Maximum − Minimum) / Minimum from the two cells to its left. For
                ' example, Min 4 and Max 10 give (10−4)/4 = 1.5. A minimum of 0 produces #DIV/0!.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"

                Globals.ThisAddIn.Application.Range("B2:G2").Select
                ' AutoFill copies the relative formulas down to the last row, so each row
                ' summarises only its own values. With one data row there is nothing to fill, and
                ' Excel refuses a fill onto the source range itself.
                If nRows > 2 Then Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("B2:G" & CInt(nRows) & ""))
                ' The whole filled block is selected so that it can be copied and pasted back over
                ' itself as values.
                Globals.ThisAddIn.Application.Range("B2:G" & CInt(nRows) & "").Select
                Try
                    ' The results are pasted back as values because MVF refers to the Max and Min
                    ' columns. If those were deleted below while still formulas, MVF would turn
                    ' into #REF!. If this copy fails, the values are written in place instead.
                    Globals.ThisAddIn.Application.Selection.Copy()
                    Globals.ThisAddIn.Application.Range("B2").Select()
                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Microsoft.Office.Interop.Excel.XlPasteType.xlPasteValues, Operation:=Microsoft.Office.Interop.Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                    Globals.ThisAddIn.Application.Application.CutCopyMode = False
                Catch ex As Exception
                    ' Assigning a range's Value to itself replaces every formula with its current
                    ' result, which gives the same outcome as the paste.
                    Globals.ThisAddIn.Application.Range("B2:G" & CInt(nRows) & "").Value = Globals.ThisAddIn.Application.Range("B2:G" & CInt(nRows) & "").Value
                End Try
                Globals.ThisAddIn.Application.Range("A1").Select
                Try
                    ' Average is shown with no decimals and MVF with two. A formatting failure is
                    ' ignored, because the values are already in place.
                    Globals.ThisAddIn.Application.Columns("D:D").Select
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0"

                    Globals.ThisAddIn.Application.Columns("G:G").Select
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"

                    Globals.ThisAddIn.Application.Range("A1").Select
                Catch ex As Exception
                End Try

            ElseIf gReGroupBy <> "" Then
                Globals.ThisAddIn.Application.Range("C2").Select()
                ' From C (column 3), RC[6] is column 9 (I), where the data starts after the two
                ' label columns and six statistics. RC[16381] is again column 16384.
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
                ' Here Maximum is in G and Minimum is in F, so the result is (G − F) / F.
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"

                Globals.ThisAddIn.Application.Range("C2:H2").Select()
                If nRows > 2 Then Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("C2:H" & CInt(nRows) & ""))
                Globals.ThisAddIn.Application.Range("C2:H" & CInt(nRows) & "").Select()
                Try
                    Globals.ThisAddIn.Application.Selection.Copy()
                    Globals.ThisAddIn.Application.Range("C2").Select()
                    Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Microsoft.Office.Interop.Excel.XlPasteType.xlPasteValues, Operation:=Microsoft.Office.Interop.Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                    Globals.ThisAddIn.Application.Application.CutCopyMode = False
                Catch ex As Exception
                    Globals.ThisAddIn.Application.Range("C2:H" & CInt(nRows) & "").Value = Globals.ThisAddIn.Application.Range("C2:H" & CInt(nRows) & "").Value
                End Try
                Globals.ThisAddIn.Application.Cells(1, 1).Select
                Try
                    Globals.ThisAddIn.Application.Columns("E:E").Select
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                    Globals.ThisAddIn.Application.Columns("H:H").Select
                    Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                    Globals.ThisAddIn.Application.Range("A1").Select
                Catch ex As Exception
                End Try

            End If
        Catch ex As Exception
            ' Exit Sub still runs the outer Finally, so alerts and screen updating come back on
            ' even after this error. Columns that were not checked are not deleted on this path.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Try
            If gReGroupBy = "" Then
                ' Columns are deleted from right to left because each deletion shifts the columns
                ' to its right one place left. If Count (B) were deleted first, Sum would move
                ' into B, and the later deletion of C:C would remove Average instead.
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
            ElseIf gReGroupBy <> "" Then
                ' This uses the same right-to-left order as above, with every letter moved one
                ' column right because column B is a label.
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
        Try
            ' Only the statistic columns that remain are searched: they start at B or C by layout.
            Dim nStats As Integer = If(Chk_Count.Checked = False, 0, 1) + If(Chk_Sum.Checked = False, 0, 1) + If(Chk_Average.Checked = False, 0, 1) + If(Chk_Minimum.Checked = False, 0, 1) + If(Chk_Maximum.Checked = False, 0, 1) + If(Chk_MVF.Checked = False, 0, 1)
            ' The kept statistic columns are contiguous, because the cleared ones were just
            ' deleted. For example, if only Count and MVF are checked, nStats is 2 and B:C is
            ' selected. If nothing is checked, nStats is 0, Excel rejects Resize with zero
            ' columns, and the empty Catch skips the replacement.
            Globals.ThisAddIn.Application.ActiveSheet.Columns(If(gReGroupBy = "", 2, 3)).Resize(ColumnSize:=nStats).Select
            ' #DIV/0! comes from AVERAGE over a row with no numbers and from MVF when Minimum is
            ' 0. For instance, an empty data row gives Count 0, Min 0, Max 0, and MVF (0−0)/0.
            ' LookAt xlPart matches the text anywhere inside a cell.
            Globals.ThisAddIn.Application.Selection.Replace(What:="#DIV/0!", Replacement:="0", LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
        Catch ex As Exception

        End Try


        'Redimensionner Les colonnes 
        Globals.ThisAddIn.Application.Cells(1, 1).Select
        ' Autofit runs only after the deletions, so column widths match the final layout.
        Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit

        Globals.ThisAddIn.Application.Range("A1").Select
        Finally
        ' This runs on every exit path, whether the method ends normally, leaves through the Exit
        ' Sub above, or hits an exception.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try

    End Sub
End Class
