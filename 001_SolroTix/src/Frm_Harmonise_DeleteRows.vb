' Collects a column number of the active sheet and a trimmed label, and stores both in shared
' HarmoniseSheet values for later use. Loading fills the combo box with column numbers and
' prefills the label. OK records the chosen column once, then closes the form.
Option Compare Text
Imports System.Data.OleDb
Imports Microsoft.Office

Public Class Frm_Harmonise_DeleteRows

    Private Sub Frm_Harmonise_DeleteRows_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Txt_ChangeItem.Text = HarmoniseSheet_SubTotalName
        Try
            Cbo_ColumnNo.Items.Clear()
            ' The count is the used range's width, so data in A to E gives the choices 1 to 5.
            Dim colscount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.count
            For i As Integer = 1 To colscount
                Cbo_ColumnNo.Items.Add(i)
            Next
        Catch ex As Exception

        End Try


    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub Btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click
        Try
            ' With nothing chosen the message is shown and the form stays open.
            If Cbo_ColumnNo.SelectedItem Is Nothing OrElse Cbo_ColumnNo.SelectedItem.ToString = "" Then
                MessageBox.Show("Please select Column No", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        HarmoniseSheet_SubTotal = Trim(Txt_ChangeItem.Text)
        ' Contains prevents the same column number from being added twice, while the label above
        ' is always overwritten.
        If HarmoniseSheet_ArrayColNo.Contains(Cbo_ColumnNo.SelectedItem) Then
        Else
            HarmoniseSheet_ArrayColNo.Add(Cbo_ColumnNo.SelectedItem)
        End If
        Me.Close()
    End Sub

End Class
