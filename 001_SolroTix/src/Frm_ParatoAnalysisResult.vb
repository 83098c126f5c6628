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
        For Each page As TabPage In TabControl1.TabPages
            Try
                Dim grid As DataGridView = DirectCast(page.Controls(0), DataGridView)
                Dim view As DataView = TryCast(grid.DataSource, DataView)
                If view Is Nothing AndAlso TypeOf grid.DataSource Is DataTable Then view = DirectCast(grid.DataSource, DataTable).DefaultView
                If view IsNot Nothing Then view.Sort = sortText
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Writes the grid of each tab that has rows to a sheet named after the tab and lists the sheets
    ''' in AryClassifyFld and AryClassifyDel, which the caller copies to a new workbook and deletes.
    ''' </summary>
    Public Sub ExportToExcel()
        For Each SheetName As String In ResultFormShared.ExportTabGrids(TabControl1, False)
            AryClassifyFld.Add(SheetName)
            AryClassifyDel.Add(SheetName)
        Next
    End Sub

    ''' <summary>Exports the grid of the tab on view to a new sheet named after the tab.</summary>
    Private Sub Btn_Export_Click(sender As Object, e As EventArgs) Handles Btn_Export.Click
        ResultFormShared.ExportTabGrids(TabControl1, True)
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
            ResultFormShared.ExportTabGrids(TabControl1, True)
            LoadGlobalVariables()
            Dim objCharts As New Charts
            objCharts.ShowDialog()
            objCharts.Dispose()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
