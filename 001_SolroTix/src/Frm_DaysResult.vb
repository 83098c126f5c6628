''' <summary>
''' Adds Day and Date columns to the list view when the form loads, and closes the form on OK.
''' </summary>
Public Class Frm_DaysResult
    Private Sub Frm_DaysResult_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Column widths are in pixels.
        Lvw_dayresult.Columns.Add("Day", 80)
        Lvw_dayresult.Columns.Add("Date", 120)
    End Sub

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        Me.Close()
    End Sub
End Class
