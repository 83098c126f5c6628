Option Compare Text

''' <summary>
''' Scroll - Apply Limit: restricts scrolling and selection on the active sheet to the given range
''' (the sheet's ScrollArea). Remove Limit clears it.
''' </summary>
Public Class Frm_LimitScrolling

    Private Sub Frm_LimitScrolling_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        QuickTip = "Scroll - Apply Limit"
        Try
            Stylize(Me)
        Catch ex As Exception
        End Try
        Try
            txtRange.Text = CStr(Globals.ThisAddIn.Application.Selection.Address).Replace("$", "")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_UsedRange_Click(sender As Object, e As EventArgs) Handles Btn_UsedRange.Click
        Try
            txtRange.Text = CStr(Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address).Replace("$", "")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Close()
    End Sub

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        Dim sheet As Object = Globals.ThisAddIn.Application.ActiveSheet
        Dim address As String
        Try
            address = CStr(sheet.Range(Trim(txtRange.Text)).Address)
        Catch ex As Exception
            MessageBox.Show("Please enter a valid range (e.g. A1:H50)", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try
        sheet.ScrollArea = address
        Close()
    End Sub

End Class
