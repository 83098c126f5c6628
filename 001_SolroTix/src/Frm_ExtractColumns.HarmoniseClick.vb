' Runs the harmonise step from the column-extraction form, then resets the active sheet's first
' row to the General number format. It also lets the user clear the order-fields list, switch back
' to the current workbook and open the tip dialog.
Partial Public Class Frm_ExtractColumns
    Inherits System.Windows.Forms.Form

    Sub HarmoniseClick()

        Try
            Dim frm_Harmonise As New Frm_HarmoniseWorksheet
            ' ShowDialog blocks, so the formatting below runs only after the harmonise dialog
            ' closes, whatever it returned.
            frm_Harmonise.ShowDialog()

            ' Both flags are restored on success and in the Catch, so an error never leaves alerts
            ' or repainting off.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.ActiveSheet.Range("1:1").Select()

            'set number format to general
            Globals.ThisAddIn.Application.Selection.Numberformat = "General"

            'then redirect the range back to cell A1:A1
            Globals.ThisAddIn.Application.ActiveSheet.Range("A1:A1").Select()

            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            GlobalVariable1.LoadGlobalVariables()

        Catch ex As Exception
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            GlobalVariable1.LoadGlobalVariables()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Btn_Clear_Click(sender As Object, e As EventArgs) Handles Btn_Clear.Click
        lb_OrderFields.Items.Clear()
    End Sub

    Private Sub rb_CurrentWorkbook_CheckedChanged(sender As Object, e As EventArgs) Handles rb_CurrentWorkbook.CheckedChanged
        ' CheckedChanged fires on both check and uncheck, so these controls are hidden either way.
        txt_WorkbookPath.Visible = False
        btn_BrowseWorkbook.Visible = False
        ' The workbook a browse opened is closed, and its path dropped so that Cancel does not
        ' close the current workbook in its place.
        If rb_CurrentWorkbook.Checked = True AndAlso BrowsedWorkbook IsNot Nothing Then
            CloseBrowsedWorkbook()
            txt_WorkbookPath.Text = ""
        End If
    End Sub


    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' The Using block disposes the tip form once its dialog closes.
        Using frm_Tip As New Frm_TipOftheDay
            frm_Tip.ShowDialog()
        End Using

    End Sub
End Class
