' Shows Frm_TipOftheDay as a modal dialog when Btn_QuickTip is clicked.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization.Charting
Imports WINCER_HtmlTextEditor.JTControls
Imports Newtonsoft.Json.Linq
Imports ExpandableGridView
Imports eCAAT
Partial Public Class Frm_ListToDelete
    Inherits Form

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the form after ShowDialog returns, because WinForms does not dispose a
        ' modally shown form when it closes.
        Using frm As New Frm_TipOftheDay
            frm.ShowDialog()
        End Using
    End Sub

End Class
