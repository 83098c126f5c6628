Option Compare Text

''' <summary>
''' Preview of a table read from a web page: shows the cells of the current selection (the table
''' region the scraper selected on its sheet), first row as the headers.
''' </summary>
Public Class Frm_HtmlScraper_Result

    Private Sub Frm_HtmlScraper_Result_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim table As New DataTable
        Try
            Dim selection As Object = Globals.ThisAddIn.Application.Selection
            Dim rowCount As Integer = selection.Rows.Count
            Dim colCount As Integer = selection.Columns.Count
            For c As Integer = 1 To colCount
                Dim header As String = CStr(selection.Cells(1, c).Value)
                If header = "" OrElse table.Columns.Contains(header) Then header = "Column" & c
                table.Columns.Add(header, GetType(Object))
            Next
            For r As Integer = 2 To rowCount
                Dim values(colCount - 1) As Object
                For c As Integer = 1 To colCount
                    values(c - 1) = selection.Cells(r, c).Value
                Next
                table.Rows.Add(values)
            Next
        Catch ex As Exception
        End Try
        DataGridView1.DataSource = table
        lblRecords.Text = table.Rows.Count & " Records"
    End Sub

    Private Sub Btn_Close_Click(sender As Object, e As EventArgs) Handles Btn_Close.Click
        Close()
    End Sub

End Class
