' Writes an Altman Z-Score report into a new worksheet at the end of the active Excel workbook,
' through the add-in's Application object. Exporting rebuilds the fixed legend table, then writes
' three blocks in order: the input grid's table under PARAMETERS, the results grid's table under
' CALCULATIONS and the legend under LEGEND, each framed by a thick border. Each block's start row
' comes from the sheet's UsedRange row count after the previous block, so the blocks must be
' written top to bottom. Screen updating and alerts are off while writing and are turned back on
' after both success and failure.
Imports Excel = Microsoft.Office.Interop.Excel
Public Class Frm_AltmanZScoreResult
    Dim dtInput As New DataTable 'For Input Data
    ''' <summary>
    ''' Legend rows, filled by AddReportDAta and copied cell by cell into the LEGEND block on
    ''' export.
    ''' </summary>
    Dim dtReport As New DataTable  'For Report Data

    Private Sub Frm_AltmanZScoreResult_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Protected Sub AddReportDAta()

        ' Reset drops both the columns and the rows, so repeated exports rebuild the same six
        ' columns instead of adding more columns and duplicate rows.
        dtReport.Reset()

        ' Each column added with an empty name gets a generated default name, so the export loop
        ' can still read each cell by ColumnName.
        dtReport.Columns.Add("")
        dtReport.Columns.Add("")
        dtReport.Columns.Add("")
        dtReport.Columns.Add("")
        dtReport.Columns.Add("")
        dtReport.Columns.Add("")

        ' The two empty fields push the threshold values into sheet columns D to F, inside the A:F
        ' border drawn around the legend.
        dtReport.Rows.Add("Financially sound if greater than", "", "", "2.99", "2.9", "2.6")
        dtReport.Rows.Add("Caution required if between", "", "", "2.7 - 2.99", "", "")
        dtReport.Rows.Add("Likely to go bankrupt within 2 years if between", "", "", "1.8 - 2.7", "", "")
        dtReport.Rows.Add("Likelihood of bankruptcy is high if below", "", "", "1.8", "1.23", "1.1")
        dtReport.Rows.Add("Average for nonbankrupt companies", "", "", "5.02", "4.14", "7.7")
        dtReport.Rows.Add("Average for bankrupt companies", "", "", "-0.29", "0.15", "4.06")

    End Sub

    Private Sub Btn_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Close.Click
        Me.Close()
    End Sub


    Private Sub Btn_Selectpath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Selectpath.Click
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Txt_ExistingLocation.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub Btn_Export_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Export.Click

        AddReportDAta()
        Dim strColumnWidth As String = Nothing
        Dim iniRow As Integer = 1
        Dim iniColumn As Integer = 1
        Dim strfooter As String = Nothing

        Try
            GlobalVariable1.StartPrB()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' Adding after the last sheet puts the new sheet at the end and makes it the active
            ' sheet, which every later ActiveSheet call writes to.
            Globals.ThisAddIn.Application.Sheets.Add(, Globals.ThisAddIn.Application.Sheets(Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count))
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Name = "Altman_Z_Score_Result"
            Catch ex As Exception
                ' Renaming fails if a sheet with this name already exists, so a number starting at
                ' the current second is appended and raised until the name is unused, giving names
                ' like "Altman_Z_Score_Result37".
                Dim n As Integer = Now.Second
                Do While SheetExists("Altman_Z_Score_Result" & n)
                    n += 1
                Loop
                Globals.ThisAddIn.Application.ActiveSheet.Name = "Altman_Z_Score_Result" & n
            End Try

            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Interior.ColorIndex = Excel.Constants.xlAutomatic
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Value = "Altman Z-Score"
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Font.Bold = True
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Font.Size = 16

            ' With only the title in A1, this count is 1, so PARAMETERS goes in row 3.
            iniRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Dim ini As Integer = 1
            Dim iniC As Integer = 1


            ini = iniRow + 2
            Dim dt As DataTable = dgv_Input.DataSource
            Globals.ThisAddIn.Application.ActiveSheet.Cells(iniRow + 2, 1).Value = "PARAMETERS"
            Globals.ThisAddIn.Application.ActiveSheet.Cells(iniRow + 2, 1).Font.Bold = True
            iniColumn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Dim j As Integer = 0
            ' In the trace, iniColumn is 3 after the header, so i starts at 2 and the first row is
            ' written at i + 1 = 4, directly below the header.
            Dim i As Integer = iniColumn - 1
            For Each r As DataRow In dt.Rows
                i += 1
                j = 0
                For Each c As DataColumn In dt.Columns
                    j += 1
                    ' Cells are filled by column position: the first DataTable column goes to
                    ' column A, the second to B, and so on.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(i + 1, j) = r(c.ColumnName)
                Next
            Next
            iniRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            iniC = iniRow
            ' The box runs from the PARAMETERS header row down to the last used row, but only
            ' across columns A and B.
            Globals.ThisAddIn.Application.ActiveSheet.Range("A" & ini & ":B" & iniC). _
                              BorderAround(ColorIndex:=0, Weight:=Excel.XlBorderWeight.xlThick)
            ' Adding 2 leaves one blank row: if the parameters end in row 8, CALCULATIONS goes in
            ' row 10.
            ini = iniRow + 2

            Globals.ThisAddIn.Application.ActiveSheet.Cells(iniRow + 2, 1).Value = "CALCULATIONS"
            Globals.ThisAddIn.Application.ActiveSheet.Cells(iniRow + 2, 1).Font.Bold = True
            iniColumn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

            Dim dtRes As DataTable = Dgv_results.DataSource

            j = 0
            i = iniColumn - 1


            ' Uses the same positioning as the parameters loop, so the results start on the row
            ' right after the CALCULATIONS header.
            For Each Row As DataRow In dtRes.Rows
                i += 1
                j = 0
                For Each Col As DataColumn In dtRes.Columns
                    j += 1
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(i + 1, j) = Row(Col.ColumnName)

                Next
            Next

            iniRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            iniC = iniRow
            ' This box spans columns A to F, from the CALCULATIONS header to the last result row.
            Globals.ThisAddIn.Application.ActiveSheet.Range("A" & ini & ":F" & iniC). _
                              BorderAround(ColorIndex:=0, Weight:=Excel.XlBorderWeight.xlThick)

            ini = iniRow + 2

            Globals.ThisAddIn.Application.ActiveSheet.Cells(iniRow + 2, 1).Value = "LEGEND"

            Globals.ThisAddIn.Application.ActiveSheet.Cells(iniRow + 2, 1).Font.Bold = True

            iniColumn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            j = 0
            i = iniColumn - 1

            ' The legend rows come from dtReport, which was rebuilt at the start of this handler.
            For Each Row As DataRow In dtReport.Rows
                i += 1
                j = 0
                For Each Col As DataColumn In dtReport.Columns
                    j += 1
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(i + 1, j) = Row(Col.ColumnName)

                Next
            Next

            iniRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            iniC = iniRow
            Globals.ThisAddIn.Application.ActiveSheet.Range("A" & ini & ":F" & iniC). _
                     BorderAround(ColorIndex:=0, Weight:=Excel.XlBorderWeight.xlThick)

            ' Column widths are fitted after all three blocks are written, and selecting A1 brings
            ' the view back to the title.
            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
            Globals.ThisAddIn.Application.ActiveSheet.Range("A1:A1").Select()


            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            GlobalVariable1.EndPrb()
            MessageBox.Show("Results generated in excel.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' The form closes only after a successful export; on an error it stays open after the
            ' message.
            Me.Close()
        Catch ex As Exception
            ' Excel's screen updating and alerts, and the progress bar, are restored here too,
            ' because an exception skips the restore lines in the Try block.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            GlobalVariable1.EndPrb()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
