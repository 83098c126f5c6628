' Shows licence details for the calling tab: AboutUs_From_Which_Tab selects a per-tab subkey under
' HKLM, and its encrypted values are decrypted with the shared gWinPwd key to fill the licensee,
' serial, expiry, version and days-left labels. The decrypted LANG value feeds both the displayed
' expiry date and, through the date helpers, the day count that drives the expiry warning. If the
' subkey cannot be read, Check_From_Java_Registry_Key reads a fixed HKCU subkey instead. Option
' Compare Text makes = and Select Case string comparisons case-insensitive here.
' AboutUs_From_Which_Tab must be set before the window handle is created.
Option Compare Text
Imports System.Security.Cryptography
Imports Microsoft.Win32


Public Class FrmUs
    ''' <summary>
    ''' Parts are kept as text so Month can be swapped for its three-letter name before display.
    ''' </summary>
    Private Structure CurrentDate
        Dim Day As String
        Dim Month As String
        Dim Year As String
    End Structure
    ''' <summary>
    ''' Only 1 to 6 are recognised; any other value leaves both the tab name and the subkey Nothing.
    ''' </summary>
    Public AboutUs_From_Which_Tab As Integer
    ''' <summary>
    ''' Despite its name, this handles HandleCreated, so it runs when the window handle is created.
    ''' </summary>
    Private Sub FrmUs_CursorChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.HandleCreated

        Dim from_which_tab As String = Nothing
        Dim subkey_Java1 As String = Nothing
        If AboutUs_From_Which_Tab = 1 Then
            from_which_tab = "eCAAT"
            subkey_Java1 = "\MicrosoftWave3XL\Java_e"
        ElseIf AboutUs_From_Which_Tab = 2 Then
            from_which_tab = "TCAAT"
            subkey_Java1 = "\MicrosoftWave3XL\Java_T"
        ElseIf AboutUs_From_Which_Tab = 3 Then
            from_which_tab = "eC-Template"
            subkey_Java1 = "\MicrosoftWave3XL\Java_CE"
        ElseIf AboutUs_From_Which_Tab = 4 Then
            from_which_tab = "eCAAT BI"
            subkey_Java1 = "\MicrosoftWave3XL\Java_IB"
        ElseIf AboutUs_From_Which_Tab = 5 Then
            from_which_tab = "eCAAT TS"
            subkey_Java1 = "\MicrosoftWave3XL\Java_ST"
        ElseIf AboutUs_From_Which_Tab = 6 Then
            from_which_tab = "TC-Template"
            subkey_Java1 = "\MicrosoftWave3XL\Java_CT"
        End If
        Dim defaultSubKey As String = subkey_Java1


        Dim gDigit16 As String = Nothing
        Dim gUserID As String = Nothing
        Dim gCurDate As String = Nothing
        Dim gLanguage As String = Nothing

        Dim localMachine As RegistryKey = Registry.LocalMachine

        Dim Current_Date As CurrentDate
        Dim License_Expiry_Date As Date
        Dim Exact_Date_now As Date

        Try
            ' OpenSubKey returns Nothing for a missing key, so the first GetValue then throws and
            ' the outer Catch falls back to the HKCU reader.
            Dim eCAATSubKey_java As RegistryKey = localMachine.OpenSubKey("Software\" & defaultSubKey, False)

            ' A missing value comes back as the default "0", which the LANG check below uses to
            ' skip the expiry label.
            gDigit16 = eCAATSubKey_java.GetValue("Digit16", "0")
            gUserID = eCAATSubKey_java.GetValue("USERID", "0")
            gLanguage = eCAATSubKey_java.GetValue("LANG", "0")

            Try
                ' Each display step has its own Try so one bad value does not stop the remaining
                ' labels.
                lblLicencedTo.Text = lblLicencedTo.Text & " " & DecryprJustMeBoth(gWinPwd, gUserID.ToString)
                lblSerial.Text = lblSerial.Text & " " & DecryprJustMeBoth(gWinPwd, gDigit16.ToString)
            Catch ex As Exception

            End Try

            Try
                If gLanguage = "0" Then

                Else

                    ' For a decrypted value "05032025~~", trimming the '~' padding gives
                    ' "05032025", so Day "05", Month "03" becomes "MAR", Year "2025", shown as
                    ' "05-MAR-2025"; a value shorter than eight characters makes Substring throw
                    ' and hides the label.
                    gLanguage = DecryprJustMeBoth(gWinPwd, eCAATSubKey_java.GetValue("LANG").ToString()).ToString()
                    gLanguage = gLanguage.TrimEnd("~")
                    Current_Date.Day = gLanguage.Substring(0, 2)
                    Current_Date.Month = gLanguage.Substring(2, 2)
                    Current_Date.Year = gLanguage.Substring(4, 4)
                    Current_Date.Month = Get_Month_from_Number(Current_Date.Month)
                    Dim Expiry_Date_in_which_Date_Format As String = Current_Date.Day & "-" & Current_Date.Month & "-" & Current_Date.Year
                    lbl_Expiry_Date.Text = "Expiry Date : " & Expiry_Date_in_which_Date_Format
                End If
            Catch ex As Exception
                lbl_Expiry_Date.Visible = False
            End Try
            Try
                Dim gDNA_ID As String = Nothing
                gDNA_ID = DecryprJustMeBoth(gWinPwd, eCAATSubKey_java.GetValue("DNAID"))
                ' Only these two exact IDs change the version labels; any other result leaves them
                ' as designed.
                If gDNA_ID = "E7234A4327N3472L3724" Then
                    LabelVersion.Text = "eCAAT Version 7.0 (Demo Version)"
                    Lbl_Demo.Visible = True
                ElseIf gDNA_ID = "4273L2743N7234A4327E" Then
                    LabelVersion.Text = "eCAAT Version 7.0 "
                    Lbl_Demo.Visible = False
                End If
            Catch ex As Exception

            End Try

            Try
                ' If decryption or conversion fails, License_Expiry_Date keeps its default Date
                ' value.
                Dim gCurDate3 = DecryprJustMeBoth(gWinPwd, eCAATSubKey_java.GetValue("LANG")).ToString
                License_Expiry_Date = Offline_Check_For_Date_format_License_Expiry(gCurDate3)
            Catch ex As Exception
            End Try

            Try
                Exact_Date_now = Offline_Check_For_Date_format_License_CurrentDate()


            Catch ex As Exception
                ' Falls back to the system clock when the helper cannot supply today's date.
                Exact_Date_now = Now.Date.ToString("dd/MM/yyyy")
            End Try

            Dim no_of_days As Integer = 0
            Try
                ' Counts expiry minus today in whole days, e.g. today 1 March and expiry 5 March
                ' gives 4; an expired licence gives a negative count. The week arguments do not
                ' affect a Day interval.
                no_of_days = DateDiff(DateInterval.Day, Exact_Date_now.Date, License_Expiry_Date.Date, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                lblNoofDays.Text = lblNoofDays.Text & " " & no_of_days

            Catch ex As Exception

            End Try

            Try
                ' Zero and negative counts also pass, so expired licences get the warning too,
                ' overwriting any demo text on the same label.
                If no_of_days <= 7 Then
                    Lbl_Demo.Visible = True
                    Lbl_Demo.Text = "Your " & from_which_tab & " license is about to expire!"
                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception
            Check_From_Java_Registry_Key()
        End Try

    End Sub

    ''' <summary>
    ''' Closes the form first, then ends the shared progress bar.
    ''' </summary>
    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click
        Me.Close()
        GlobalVariable1.EndProgressBar()
    End Sub

    ''' <summary>
    ''' Treats the stored text as hex ciphertext and decrypts it with Rijndael keyed from pWinPwd.
    ''' Any failure returns Nothing, which &amp; turns into an empty string, so callers just show
    ''' their label text plus a space.
    ''' </summary>
    Private Function DecryprJustMeBoth(ByRef pWinPwd As String, ByVal pTextToEncrypt As String) As String
        Try
            Dim symmetric As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
            Dim data As New Encryption.Data With {.Hex = pTextToEncrypt}
            Dim descryptedData As Encryption.Data = symmetric.Decrypt(data, New Encryption.Data(pWinPwd))
            Dim EncrypterText As String = descryptedData.Text
            Return EncrypterText
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Sub LabelBuild_Click(sender As Object, e As EventArgs) Handles LabelBuild.Click

    End Sub

    Private Sub Check_From_Java_Registry_Key()
        Try
            Dim gDigit16 As String = Nothing
            Dim gUserID As String = Nothing
            Dim gKLID As String = Nothing
            Dim subkey As String = Nothing

            subkey = "\MicrosoftWave3XL\Java"

            ' Opens a fixed subkey under HKCU with write access and reads the same value names as
            ' the per-tab path, plus KLID.
            Dim eCAATSubKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\" & subkey, True)
            gDigit16 = eCAATSubKey.GetValue("Digit16", "0")
            gUserID = eCAATSubKey.GetValue("USERID", "0")
            gKLID = eCAATSubKey.GetValue("KLID", "0")

            ' A missing KLID yields "0" and takes the Else branch; only a stored empty string (or
            ' Nothing) reaches the activation path.
            If gKLID Is Nothing Or gKLID = "" Then
                Dim fa As New frmactivation
                fa.Show()
                fa.Dispose()
                Try
                    ' Here the licensee and day count come from the globals gLicCLient and
                    ' gLicNoofDays rather than from the registry.
                    lblLicencedTo.Text = lblLicencedTo.Text & " " & gLicCLient.ToString
                    lblSerial.Text = lblSerial.Text & " " & DecryprJustMeBoth(gWinPwd, gDigit16.ToString)
                    lblNoofDays.Text = lblNoofDays.Text & " " & gLicNoofDays.ToString
                Catch ex As Exception
                    Console.WriteLine(ex.Message)
                End Try
                WINCER_PF.processThread.Close()
            Else
                lblLicencedTo.Text = lblLicencedTo.Text & " " & DecryprJustMeBoth(gWinPwd, gUserID.ToString)
                lblSerial.Text = lblSerial.Text & " " & DecryprJustMeBoth(gWinPwd, gDigit16.ToString)
                ' The decrypted KLID is what is shown as the day count on this path.
                lblNoofDays.Text = lblNoofDays.Text & " " & DecryprJustMeBoth(gWinPwd, gKLID)

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Maps "01" to "12" to three-letter names; anything else, such as "1", is returned unchanged.
    ''' </summary>
    Private Function Get_Month_from_Number(ByVal Month_Num As String) As String
        Select Case Month_Num

            Case Is = "01"
                Get_Month_from_Number = "JAN"
            Case Is = "02"
                Get_Month_from_Number = "FEB"
            Case Is = "03"
                Get_Month_from_Number = "MAR"
            Case Is = "04"
                Get_Month_from_Number = "APR"
            Case Is = "05"
                Get_Month_from_Number = "MAY"
            Case Is = "06"
                Get_Month_from_Number = "JUN"
            Case Is = "07"
                Get_Month_from_Number = "JUL"
            Case Is = "08"
                Get_Month_from_Number = "AUG"
            Case Is = "09"
                Get_Month_from_Number = "SEP"
            Case Is = "10"
                Get_Month_from_Number = "OCT"
            Case Is = "11"
                Get_Month_from_Number = "NOV"
            Case Is = "12"
                Get_Month_from_Number = "DEC"
            Case Else
                Get_Month_from_Number = Month_Num
        End Select

    End Function


End Class
