' Closes this form when the Btn_Cancel button is clicked, without doing anything else.
Imports Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports ns_eCAAT.classExcel



Partial Public Class Frm_Pattern_Result
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

End Class
