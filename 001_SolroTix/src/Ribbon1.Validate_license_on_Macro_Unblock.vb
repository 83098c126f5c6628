' Reads an encrypted expiry date from the current user's registry key and either unlocks or locks
' the ribbon tab's groups and menus depending on whether that date has passed. The tab stays
' visible in every path, and a missing key, an unparsable date or any exception leaves it locked.
Imports Microsoft.Office.Interop

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    Private Sub Validate_license_on_Macro_Unblock()
        Try
            Dim rk As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\" + Reg_Key, True)
            If rk IsNot Nothing Then

                Dim sBuffer As String = Nothing
                Dim dt As Date

                ' A missing value returns 0, which then goes through decryption like any stored
                ' value.
                sBuffer = rk.GetValue("EXPID", 0)

                'Login Windows User Profile
                sBuffer = DecryprJustMeBoth_Global(gWinPwd, sBuffer)
                ' If parsing fails, dt keeps Date.MinValue, so the check below treats it as
                ' expired.
                If (Date.TryParse(sBuffer, dt)) Then
                End If

                'Profile Trail
                If dt < Now.Date Then
                    eCAATEnt.Visible = True
                    Hide_eCAAT_Groups()
                    Disable_eCAAT_Menus_on_No_License()
                Else
                    eCAATEnt.Visible = True
                    unHide_eCAAT_Groups()
                    Enable_eCAAT_Menus_on_No_License()
                End If

                rk.Close()
            Else
                eCAATEnt.Visible = True
                Hide_eCAAT_Groups()
                Disable_eCAAT_Menus_on_No_License()
            End If

        Catch ex As Exception
            eCAATEnt.Visible = True
            Hide_eCAAT_Groups()
            Disable_eCAAT_Menus_on_No_License()
        End Try
    End Sub

End Class
