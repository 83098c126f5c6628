' Copies the first table of the form's dataset into a new Excel worksheet, formats it and saves
' the workbook. The table is bound to DataGridView1, headers go to row 1, each grid cell is
' written to the sheet, and then the grid's text is pasted over rows 2 onward through the
' clipboard. Sheet naming, per-cell writes and percentage-column styling swallow their errors so
' one bad value does not stop the export. Excel screen updating and alerts are off for the whole
' run and are restored in the Finally block, even on the early exit when there are no rows.
Option Compare Text
Partial Public Class Frm_ResultForm_PatternAnalysis_Data
    Inherits System.Windows.Forms.Form

    Private Sub Load_to_Excel_Sheet()
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Try
        ' The grid is rebound only when the table has rows; otherwise it keeps its current
        ' DataSource, and the RowCount check below decides whether to stop.
        If Ds.Tables(0).Rows.Count <> 0 Then DataGridView1.DataSource = Ds.Tables(0)

        If DataGridView1.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' The second argument of Worksheets.Add is After, so the new sheet is placed right after
        ' the active sheet and becomes the active sheet.
        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
        Dim varName As String = GFName
        Dim name As String
        ' If the lookup or rename fails, the sheet keeps Excel's default name and Pareto_Chart is
        ' left unchanged.
        Try
            name = ListOfSheetNames(varName)
            Globals.ThisAddIn.Application.ActiveSheet.Name = name
            Pareto_Chart = name
        Catch ex As Exception

        End Try
        For i = 0 To Ds.Tables(0).Columns.Count - 1
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = Ds.Tables(0).Columns(i).ToString
        Next

        Dim value As String
        ' Data rows start at sheet row 2 (Count + 2) because row 1 holds the headers.
        For Count = 0 To DataGridView1.Rows.Count - 1
            Try
                value = Nothing
                For column_count = 0 To DataGridView1.Columns.Count - 1
                    Try
                        ' An empty cell gives Nothing, so ToString throws and the outer Catch
                        ' writes the raw value instead.
                        value = DataGridView1.Rows(Count).Cells(column_count).Value.ToString

                        ' Text with a decimal point is reformatted with "{0:n}" in the current
                        ' culture, so "1234.5" becomes "1,234.50" under en-US. The grid cell
                        ' itself is overwritten, which also changes the text copied for the paste
                        ' below. Text such as "a.b" fails CDec and is written unchanged.
                        If value.Contains(".") Then
                            Try
                                Dim TestDesc1 As Decimal
                                TestDesc1 = CDec(value)
                                DataGridView1.Rows(Count).Cells(column_count).Value = String.Format("{0:n}", TestDesc1)
                                Globals.ThisAddIn.Application.ActiveSheet.cells(Count + 2, column_count + 1) = DataGridView1.Rows(Count).Cells(column_count).Value
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.ActiveSheet.cells(Count + 2, column_count + 1) = DataGridView1.Rows(Count).Cells(column_count).Value
                            End Try

                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(Count + 2, column_count + 1) = DataGridView1.Rows(Count).Cells(column_count).Value
                        End If
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ActiveSheet.cells(Count + 2, column_count + 1) = DataGridView1.Rows(Count).Cells(column_count).Value
                    End Try
                Next
            Catch ex As Exception

            End Try
        Next

        Dim xlSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
        Dim misValue As Object = System.Reflection.Missing.Value
        With xlSheet
            .Range("A1", misValue).EntireRow.Font.Bold = True
            ' Headers are left out because row 1 is already filled. The paste range runs from A2
            ' to the letter for the column count and row RowCount + 1, so 10 rows end at row 11.
            DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            DataGridView1.SelectAll()
            Dim DataO As String = TryCast(DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
            System.Windows.Forms.Clipboard.SetText(DataO, TextDataFormat.UnicodeText)

            .Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & DataGridView1.RowCount + 1, misValue).Select()
            .Paste()
            Clipboard.Clear()
        End With

        temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
        releaseObject1(xlSheet)

        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
        ' Selecting row 2 before setting FreezePanes keeps the header row fixed above the
        ' scrolling data.
        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True

        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

        ' Under Option Compare Text this comparison ignores case. Each of the four recognised
        ' values right-aligns columns A to H, and any other value keeps the left alignment set
        ' above.
        If gRePeriodType = "First" Then
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
        ElseIf gRePeriodType = "Second" Then
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
        ElseIf gRePeriodType = "Third" Then
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
        ElseIf gRePeriodType = "Fourth" Then
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
        End If
        Try
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Dim TextValue As String = Nothing
            Dim ColumnNumber As Integer
            ' Header cells are scanned from column 50 back to column 1, so headers beyond column
            ' 50 are never checked. A blank header returns Nothing, Contains throws, and the inner
            ' Catch skips that column. String.Contains stays case-sensitive despite Option Compare
            ' Text.
            ColumnNumber = 50
            Do
                TextValue = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ColumnNumber).Value
                Try
                    If TextValue.Contains("Perc") Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, ColumnNumber).Select()
                        Dim TestDesc1 As Object
                        TestDesc1 = Globals.ThisAddIn.Application.Selection.Address
                        ' The cell address is passed through REMOVEALPHA, and the result is used
                        ' as the Columns key for applying the Comma style.
                        TestDesc1 = REMOVEALPHA(TestDesc1)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & TestDesc1 & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    End If

                Catch ex As Exception

                End Try
                ColumnNumber = ColumnNumber - 1
            Loop Until ColumnNumber < 1
        Catch ex As Exception

        End Try
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
        ' The header row is formatted again here because the UsedRange and A:H alignments above
        ' also changed row 1.
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter ' horizontal alignment center
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
        ' The Finally block still restores the Excel settings after the form closes, or when an
        ' exception here propagates.
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

        Me.Close()
        Me.Cursor = Cursors.Default
        Finally
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End Try
    End Sub
End Class
