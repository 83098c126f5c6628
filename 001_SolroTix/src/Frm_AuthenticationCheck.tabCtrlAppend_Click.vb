' Handles the tabs and the tip button: clicking the multiple-workbook tab focuses and preselects
' the primary file box, then loads workbooks once. Text comparison makes the tab-name check ignore
' case.
Option Compare Text

Partial Public Class Frm_AuthenticationCheck
    Inherits System.Windows.Forms.Form


#Region "Append Data Into File 1 from Raw File"
    Private Sub tabCtrlAppend_Click(sender As Object, e As EventArgs) Handles tabCtrlAppend.Click
        Try

            If tabCtrlAppend.SelectedTab.Name = "MulWorkBook" Then
                CboAuthPriFile1.Focus()
                CboAuthPriFile1.SelectedItem = GlobalVariable1.AVSheet
                ' Loading only into an empty list avoids reloading on repeat clicks, and the catch
                ' clears it so a failed load is retried.
                If Cbo_MultipleWorkbook.Items.Count = 0 Then
                    GetWorkbook()
                End If
            End If
        Catch ex As Exception
            Cbo_MultipleWorkbook.Items.Clear()
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Quick Tips"

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click

        Dim Frm_TipOftheDay As New Frm_TipOftheDay
        ' Blocks until the tip form closes.
        Frm_TipOftheDay.ShowDialog()


    End Sub

#End Region


End Class
