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
    ''' <summary>Writes Valid/Invalid beside each row of the PAN column the combo selects (5 letters, 4 digits, 1 letter).</summary>
    Private Sub Btn_Ok_Click(sender As Object, e As EventArgs) Handles Btn_Ok.Click
        If Cbo_PanField.SelectedIndex <= 0 Then
            MsgBox("Please Select Column Name", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim Sht = Globals.ThisAddIn.Application.ActiveSheet
        Dim FldPos As Integer = gCFOrderFields.IndexOf(Cbo_PanField.SelectedItem.ToString()) + 1
        Dim TotUsed_Rows As Integer = Sht.UsedRange.Rows.Count
        Dim LastCol_Position As Integer = Sht.UsedRange.Columns.Count
        Sht.Cells(1, LastCol_Position + 1).Value = CheckListOfFieldName("PAN_Validation")
        For Rnum As Integer = 2 To TotUsed_Rows
            pan = Trim(CStr(If(Sht.Cells(Rnum, FldPos).Value, "")))
            Sht.Cells(Rnum, LastCol_Position + 1).Value = If(System.Text.RegularExpressions.Regex.IsMatch(pan, "^[A-Z]{5}[0-9]{4}[A-Z]$"), "Valid", "Invalid")
        Next
        Me.Close()
    End Sub
End Class
