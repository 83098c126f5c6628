' Exports the aging analysis result held in Ds into a new Excel worksheet through the add-in's
' Application object, then formats it, saves the workbook and closes the form. Load_to_Excel_Sheet
' binds the table to DataGridView10, writes headers and values cell by cell, and then pastes the
' grid's clipboard text over the data area, so the grid is the final source of the cell contents.
' The combo handler hides all charts for "--None--" or rebuilds them through ChartInitialize and
' ModifyChartView. Option Compare Text makes the "=" string tests here case-insensitive.
Option Compare Text
Imports WINCER_GRD
Imports WINCER_PF
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms.TextDataFormat
Partial Public Class Frm_AgingAnalysisResult
    Inherits System.Windows.Forms.Form

    Private Sub Load_to_Excel_Sheet()
        ' Screen updating and alerts stay off for the whole export; the Finally block turns them
        ' back on, including after the early Exit Sub.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Try
        ' The grid is rebound only when the table has rows, so an empty table leaves the grid's
        ' earlier source in place for the count check below.
        If Ds.Tables(0).Rows.Count <> 0 Then
            DataGridView10.DataSource = Ds.Tables(0)
        End If

        If DataGridView10.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else
            ' The new sheet is added after the current active sheet and becomes the active sheet,
            ' so every later ActiveSheet call targets it.
            Dim Worksheetcount As Object = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
            Dim xlmaxRowIndex As Integer
            Dim xlColumnIndex As Integer
            Dim Fieldname As String = GFName
            Dim Mysheetname As String

            ' If the name lookup or rename fails, the sheet keeps Excel's default name and
            ' Pareto_Chart is not updated.
            Try
                Mysheetname = ListOfSheetNames(Fieldname)
                Globals.ThisAddIn.Application.ActiveSheet.Name = Mysheetname
                Pareto_Chart = Mysheetname
            Catch ex As Exception

            End Try
            ' Headers go to row 1, shifted by one because Excel columns are 1-based.
            For xlColumnIndex = 0 To Ds.Tables(0).Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, (xlColumnIndex + 1)) = Ds.Tables(0).Columns(xlColumnIndex).ToString
            Next

            ' Grid row i is written to sheet row i + 2, below the header row.
            For xlmaxRowIndex = 0 To DataGridView10.Rows.Count - 1
                Try
                    Dim dmrValue As String = Nothing
                    For xlColumnIndex = 0 To DataGridView10.Columns.Count - 1
                        Try
                            dmrValue = DataGridView10.Rows(xlmaxRowIndex).Cells(xlColumnIndex).Value.ToString()
                            ' Text containing "." is parsed as Decimal and written back to the
                            ' grid with "{0:n}", for example "1234.5" becomes "1,234.50" under
                            ' en-US, so the later paste carries the formatted text. Text that
                            ' fails to parse is written unchanged.
                            If dmrValue.Contains(".") Then
                                Try
                                    Dim str As Decimal = CDec(dmrValue)
                                    DataGridView10.Rows(xlmaxRowIndex).Cells(xlColumnIndex).Value = String.Format("{0:n}", str)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(xlmaxRowIndex + 2, xlColumnIndex + 1) = DataGridView10.Rows(xlmaxRowIndex).Cells(xlColumnIndex).Value
                                Catch ex As Exception
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(xlmaxRowIndex + 2, xlColumnIndex + 1) = DataGridView10.Rows(xlmaxRowIndex).Cells(xlColumnIndex).Value
                                End Try
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.cells(xlmaxRowIndex + 2, xlColumnIndex + 1) = DataGridView10.Rows(xlmaxRowIndex).Cells(xlColumnIndex).Value
                            End If
                        Catch ex As Exception
                            ' Reading a cell whose value is Nothing throws on ToString, and this
                            ' handler writes the raw value instead.
                            Globals.ThisAddIn.Application.ActiveSheet.cells(xlmaxRowIndex + 2, xlColumnIndex + 1) = DataGridView10.Rows(xlmaxRowIndex).Cells(xlColumnIndex).Value
                        End Try

                    Next
                Catch ex As Exception
                End Try
            Next
            Dim xlWorkSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
            Dim misValue As Object = System.Reflection.Missing.Value
            With xlWorkSheet
                .Range("A1", misValue).EntireRow.Font.Bold = True
                ' Header text is left out of the copied block so the paste into A2 does not
                ' overwrite row 1.
                DataGridView10.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                DataGridView10.SelectAll()
                Dim abc As String = TryCast(DataGridView10.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(abc, UnicodeText)
                ' The target range spans A2 down to row RowCount + 1, for example 10 rows and 5
                ' columns give "A2:" & ConvertToLetter(5) & "11".
                .Range("A2:" & ConvertToLetter(DataGridView10.ColumnCount) & (DataGridView10.RowCount + 1), misValue).Select()
                .Paste()
                Clipboard.Clear()
            End With
            temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
            releaseObject1(xlWorkSheet)

            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
            ' Freezing panes with row 2 selected keeps the header row visible while scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()

        End If

        ' All four period types right-align columns A to H; any other value leaves the left
        ' alignment set above.
        If gRePeriodType = "First" Then
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:" & "H").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
        ElseIf gRePeriodType = "Second" Then
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:" & "H").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
        ElseIf gRePeriodType = "Third" Then
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:" & "H").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
        ElseIf gRePeriodType = "Fourth" Then
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:" & "H").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight

        End If
        Try
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Dim Myvalue As String = Nothing
            ' Header cells 50 down to 1 are scanned. Contains is case-sensitive despite Option
            ' Compare Text, and an empty header gives Nothing, whose Contains call throws into the
            ' inner handler so the scan moves on.
            For x As Integer = 50 To 1 Step -1
                Myvalue = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, x).Value
                Try
                    If Myvalue.Contains("Perc") Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, x).Select()
                        Dim str As Object = Globals.ThisAddIn.Application.Selection.Address
                        ' The selected cell's address is passed through REMOVEALPHA and its result
                        ' is used as the column reference that gets the "Comma" style.
                        str = REMOVEALPHA(str)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & str & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    End If
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try

        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
        ' The workbook is saved before the form closes, so the new sheet is persisted even though
        ' the form is gone.
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Close()
        Cursor = System.Windows.Forms.Cursors.Default
        Finally
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End Try
    End Sub

    Private Sub Cbo_LoadTab_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_LoadTab.SelectedIndexChanged
        Try
            ' The comparison is case-insensitive; a Nothing SelectedItem throws and the handler
            ' silently ignores it.
            If Cbo_LoadTab.SelectedItem.ToString = "--None--" Then
                DisableCtrls()
                Chart1.Visible = False
                Chart2.Visible = False
                Chart3.Visible = False
                Chart4.Visible = False
                Chart5.Visible = False
                Chart6.Visible = False
                Exit Sub
            End If

            ' Charts are initialised before ModifyChartView adjusts them; the order matters
            ' because the second call works on the charts the first prepares.
            ChartInitialize()
            ModifyChartView()
        Catch ex As Exception
        End Try

    End Sub
End Class
