Option Compare Text

''' <summary>
''' Result window of Pareto Analysis: the records within and beyond the Pareto cut-off and all records (one tab per grid).
''' The caller fills the grids, the tab captions and the fields below, then shows the window or calls
''' GroupByValidation and ExportToExcel to write the grids to sheets.
''' </summary>
Public Class Frm_ParatoAnalysisResult

    Public Rule1 As Integer
    Public Rule2 As Integer
    Public ChkFlag As Integer = 0
    Public DisplayType As String = Nothing

    ''' <summary>
    ''' Orders every result table by the group-by fields (gReGroupBy), so that each group's rows are
    ''' written together by ExportToExcel.
    ''' </summary>
    Public Sub GroupByValidation()
        If gReGroupBy = Nothing Then Exit Sub
        Dim sortText As String = gReGroupBy.Trim().TrimEnd(","c)
        For Each grid As DataGridView In FindGrids(Me)
            Try
                Dim view As DataView = TryCast(grid.DataSource, DataView)
                If view Is Nothing AndAlso TypeOf grid.DataSource Is DataTable Then view = DirectCast(grid.DataSource, DataTable).DefaultView
                If view IsNot Nothing Then view.Sort = sortText
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>Writes each grid with rows to a sheet named after its tab and closes the window.</summary>
    Public Sub ExportToExcel()
        ExportGridsToSheets(Me, "")
    End Sub

    Private Sub Btn_Export_Click(sender As Object, e As EventArgs) Handles Btn_Export.Click
        AryClassifyFld.Clear()
        AryClassifyDel.Clear()
        ExportToExcel()
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Exports the rows of the selected tab to a sheet and opens the chart picker on it, as the
    ''' other result forms do.
    ''' </summary>
    Private Sub Btn_Excel_Chart_Click(sender As Object, e As EventArgs) Handles Btn_Excel_Chart.Click
        Try
            Dim grid As DataGridView = FindGrids(TabControl1.SelectedTab)(0)
            WriteTableToSheet(AddResultSheet(TabControl1.SelectedTab.Text), GridToTable(grid))
            LoadGlobalVariables()
            Dim objCharts As New Charts
            objCharts.ShowDialog()
        Catch ex As Exception
        End Try
    End Sub

End Class
