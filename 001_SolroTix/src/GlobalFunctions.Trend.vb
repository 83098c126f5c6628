Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class GlobalFunctions

    ''' <summary>
    ''' Trendline output for the "Display Form" choice: the trend data is shown in the display form
    ''' (FrmNavigate keeps its chart tab while TrendChartDisplayForm is True). A table too wide for
    ''' the grid (255 columns or more) is offered as a sheet with a line chart instead, as
    ''' Frm_Sparklines does. cDs is put back afterwards, so the caller's own result is unchanged.
    ''' </summary>
    Public Shared Sub addTrendlineNewlogic(ByVal dt As DataTable)
        Dim keepDs As DataSet = cDs
        Try
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                EndProgressBar()
                MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If dt.Columns.Count >= 255 Then
                If MessageBox.Show("Results cannot be displayed in the Display Form.Do you want to display the chart in Excel?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> DialogResult.Yes Then Exit Sub
                DatatableToExcel(dt)
                Dim rng As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                Globals.ThisAddIn.Application.ActiveSheet.Range(rng).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart.Select()
                Globals.ThisAddIn.Application.ActiveChart.ChartType = Excel.XlChartType.xlLine
                Globals.ThisAddIn.Application.ActiveChart.SetSourceData(Globals.ThisAddIn.Application.Range(rng))
                Globals.ThisAddIn.Application.ActiveChart.ApplyLayout(1)
                ' The chart goes one blank row below the data, over A to G and 14 rows.
                Dim lastRow As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                Dim place As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range("A" & lastRow + 2 & ":G" & lastRow + 15)
                With Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1)
                    .Top = place(1).Top
                    .Left = place(1).Left
                    .Width = place.Width
                    .Height = place.Height
                End With
                EndProgressBar()
                Exit Sub
            End If
            ' The table may already belong to a DataSet (it is often cDs.Tables(0)), so a copy is
            ' shown.
            cDs = New DataSet
            cDs.Tables.Add(dt.Copy())
            Dim win As New FrmNavigate
            win.ShowDialog()
            EndProgressBar()
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show("Unable to add trendline. " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            cDs = keepDs
        End Try
    End Sub

End Class
