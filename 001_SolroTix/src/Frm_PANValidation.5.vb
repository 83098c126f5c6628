Partial Public Class Frm_PANValidation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the pattern window for the checked identifier type, testing PAN, then TAN, then GSTIN.
    ''' Nothing opens if none is checked.
    ''' </summary>
    Private Sub Btn_ViewPattern_Click(sender As Object, e As EventArgs) Handles Btn_ViewPattern.Click
        Try
            If RB_PAN.Checked = True Then
                ' ShowDialog blocks this screen until the pattern window closes.
                Dim C As Frm_ViewPAN = New Frm_ViewPAN
                C.ShowDialog()
            ElseIf RB_TAN.Checked = True Then
                Dim C As Frm_ViewTAN = New Frm_ViewTAN
                C.ShowDialog()
            ElseIf Rb_GSTIN.Checked = True Then
                Dim C As Frm_ViewGSTIN = New Frm_ViewGSTIN
                C.ShowDialog()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_ViewPattern1_Click(sender As Object, e As EventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_ViewPattern2_Click(sender As Object, e As EventArgs)
        Try
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Modal, so input returns here only after the tip window closes.
        Dim TipOfDay As Frm_TipOftheDay = New Frm_TipOftheDay()
        TipOfDay.ShowDialog()
    End Sub
End Class
