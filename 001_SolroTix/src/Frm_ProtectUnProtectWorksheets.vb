' A dialog that lists the active workbook's worksheets in a checked list and then protects or
' unprotects the checked ones with a password. Load fills the list, and OK checks the input, turns
' off alerts and screen updating, applies the selected action by matching sheet names, closes the
' form and restores both settings. Cancel closes and restores the same settings, and Help opens
' one of two help files depending on eCAAT_TS_SelectState.
Option Compare Text

Imports System.Windows.Forms

Public Class Frm_ProtectUnProtectWorksheets

    Private Sub Frm_ProtectUnProtectWorksheets_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If eCAAT_TS_SelectState = True Then
            QuickTip = "Protect Worksheets"
        Else
            QuickTip = "Protect Worksheets"
        End If

        ' Any exception here is swallowed, so the list may be left partly filled with no message
        ' shown.
        Try

            For Each ws In Globals.ThisAddIn.Application.Worksheets
                Chlb_SelectWorksheet.Items.Add(ws.Name)
            Next
        Catch ex As Exception

        End Try

    End Sub

    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click

        ' This check uses the untrimmed text, while the password that gets applied is trimmed
        ' first.
        If Txt_Passwords.Text = "" Then

            MessageBox.Show("Please set password to protect/unprotect worksheets", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Else
            If Chlb_SelectWorksheet.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select atleast one worksheet to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)


                ' Leaving here happens before alerts and screen updating are turned off, so
                ' nothing needs restoring.
                Exit Sub
            End If
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Try
                If Rb_ProtectWorksheet.Checked = True Then

                    Dim Strpassword As String = ""
                    Strpassword = Trim(Txt_Passwords.Text)

                    For Each ws In Globals.ThisAddIn.Application.Worksheets
                        ' Each worksheet is compared with every checked name, so a sheet is
                        ' handled once if its name appears among the checked items.
                        For i As Integer = 0 To Chlb_SelectWorksheet.CheckedItems.Count - 1
                            ' Option Compare Text makes this match case-insensitive: a checked
                            ' item "Sheet1" matches a worksheet named "SHEET1".
                            If Chlb_SelectWorksheet.CheckedItems(i).ToString = ws.Name Then
                                ws.Protect(Password:=Strpassword)
                            End If
                        Next
                    Next
                ElseIf Rb_UnprotectWorksheets.Checked = True Then
                    Dim Strpassword As String = ""
                    Strpassword = Trim(Txt_Passwords.Text)

                    For Each ws In Globals.ThisAddIn.Application.Worksheets
                        For i As Integer = 0 To Chlb_SelectWorksheet.CheckedItems.Count - 1
                            If Chlb_SelectWorksheet.CheckedItems(i).ToString = ws.Name Then
                                ws.Unprotect(Password:=Strpassword)
                            End If
                        Next
                    Next

                End If

            Catch ex As Exception
                ' The first failing sheet ends the loop, so sheets handled before it keep their
                ' new protection state.
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            Me.Close()

            EndProgressBar()
            ' This runs whether or not the loop failed, because the Catch does not rethrow.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True

        End If
    End Sub

    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click

        If eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "ProtectWorksheets.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ProtectWorksheets.html")
        End If

    End Sub


    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once the modal dialog returns.
        Using FrmQuickTips As New Frm_TipOftheDay

            FrmQuickTips.ShowDialog()
        End Using
    End Sub

    Private Sub Chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            SelectAll(Chlb_SelectWorksheet)
        Else
            UnSelectAll(Chlb_SelectWorksheet)
        End If
    End Sub

End Class
