' Shows an about box for whichever product tab opened it. When the window handle is created it
' loads a logo and picks a heading and registry subkey from AboutUs_From_Which_Tab. It then reads
' encrypted license values from the current-user or local-machine hive, as Type_of_user selects,
' and decrypts them with DecryprJustMeBoth to fill the licensee, serial, expiry and day-count
' labels. Both public fields are read only at handle creation, so callers must set them before the
' form is shown. The logo bitmap is kept until FormClosed disposes it.
Imports Microsoft.Win32
Namespace WinCAAT
Public Class FrmUs
    ''' <summary>
    ''' Tab number from 1 to 13 that selects the heading text and the registry subkey; any other
    ''' value leaves both as Nothing.
    ''' </summary>
    Public AboutUs_From_Which_Tab As Integer
    ''' <summary>
    ''' Compared with 0 for the current-user hive and 1 for the local-machine hive; any other value
    ''' leaves the key unopened.
    ''' </summary>
    Public Type_of_user As String = Nothing
    Private Structure CurrentDate
        Dim Day As String
        Dim Month As String
        Dim Year As String
    End Structure
    ''' <summary>
    ''' Runs on HandleCreated, not Load, so the labels are filled once the window exists. Every step
    ''' sits in its own Try, so a failure only leaves that label unchanged or hidden.
    ''' </summary>
    Private Sub FrmUs_CursorChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.HandleCreated
        Dim Head_Tab_Aboutus As String = Nothing
        Dim Aboutus_Formest_Part As String = Nothing
        Dim expiryDATE As Date
        Try
            PictureBox1.Size = New Size(341, 75)
            PictureBox1.SizeMode = PictureBoxSizeMode.CenterImage
            ' The file image is copied into a new Bitmap so the Using block can dispose the
            ' original and release the file, while the copy stays on the PictureBox.
            Using Logo_Image As System.Drawing.Image = System.Drawing.Bitmap.FromFile(Activation_Global_Variables.pfFolderPath & "\PRISAREX\eCAAT\About_Images\DalleVex.png")
                PictureBox1.Image = New System.Drawing.Bitmap(Logo_Image)
            End Using
        Catch ex As Exception

        End Try
        ' Each branch sets only the heading shown in the expiry warning and the subkey under
        ' Software that holds that product's license values.
        If AboutUs_From_Which_Tab = 1 Then
            Head_Tab_Aboutus = "eCAAT"
            Aboutus_Formest_Part = "\WinCAAT\Java_e"
            Try
            Catch ex As Exception

            End Try
        ElseIf AboutUs_From_Which_Tab = 2 Then
            Head_Tab_Aboutus = "TCAAT"
            Aboutus_Formest_Part = "\WinCAAT\Java_T"
            Try
            Catch ex As Exception

            End Try
        ElseIf AboutUs_From_Which_Tab = 3 Then
            Head_Tab_Aboutus = "eC-Template"
            Aboutus_Formest_Part = "\WinCAAT\Java_CE"
            Try
            Catch ex As Exception

            End Try
        ElseIf AboutUs_From_Which_Tab = 4 Then
            Head_Tab_Aboutus = "eCAAT BI"
            Aboutus_Formest_Part = "\WinCAAT\Java_IB"
            Try
            Catch ex As Exception

            End Try

        ElseIf AboutUs_From_Which_Tab = 5 Then
            Head_Tab_Aboutus = "eCAAT TS"
            Aboutus_Formest_Part = "\WinCAAT\Java_ST"
            Try
            Catch ex As Exception

            End Try

        ElseIf AboutUs_From_Which_Tab = 6 Then
            Head_Tab_Aboutus = "TC-Template"
            Aboutus_Formest_Part = "\WinCAAT\Java_CT"
            Try
            Catch ex As Exception

            End Try

        ElseIf AboutUs_From_Which_Tab = 7 Then
            Head_Tab_Aboutus = "S-CAAT"
            Aboutus_Formest_Part = "\WinCAAT\Java_S"
            Try
            Catch ex As Exception

            End Try

        ElseIf AboutUs_From_Which_Tab = 8 Then
            Head_Tab_Aboutus = "eCAAT Pro"
            Aboutus_Formest_Part = "\WinCAAT\Java_eP"
            Try

            Catch ex As Exception

            End Try

        ElseIf AboutUs_From_Which_Tab = 9 Then
            Head_Tab_Aboutus = "T-CAAT Pro"
            Aboutus_Formest_Part = "\WinCAAT\Java_TP"
            Try

            Catch ex As Exception

            End Try
        ElseIf AboutUs_From_Which_Tab = 10 Then
            Head_Tab_Aboutus = "Auto eCAATPro"
            Aboutus_Formest_Part = "\WinCAAT\Java_CEP"
            Try
            Catch ex As Exception

            End Try
        ElseIf AboutUs_From_Which_Tab = 11 Then
            Head_Tab_Aboutus = "Auto T-CAATPro"
            Aboutus_Formest_Part = "\WinCAAT\Java_CTP"
            Try
            Catch ex As Exception

            End Try
        ElseIf AboutUs_From_Which_Tab = 12 Then
            Head_Tab_Aboutus = "Auto S-CAAT"
            Aboutus_Formest_Part = "\WinCAAT\Java_SCT"
            Try
            Catch ex As Exception

            End Try
        ElseIf AboutUs_From_Which_Tab = 13 Then
            Head_Tab_Aboutus = "GST-CAAT"
            Aboutus_Formest_Part = "\WinCAAT\Java_GSC"
            Try
            Catch ex As Exception

            End Try
        End If
        Dim My_Registry_path As String = Aboutus_Formest_Part
        Dim Registry_serial As String = Nothing
        Dim Registry_licenceTo As String = Nothing
        Dim Registry_authorisationcode As String = Nothing
        Dim Registry_License_Expiry As String = Nothing
        Try
            Dim RegQC As RegistryKey
            ' If Type_of_user is neither 0 nor 1, RegQC stays Nothing and the first GetValue
            ' throws. The outer Catch then skips every later label update.
            If (Type_of_user = 0) Then
                RegQC = Registry.CurrentUser.OpenSubKey("Software\" & My_Registry_path, False)
            ElseIf (Type_of_user = 1) Then
                RegQC = Registry.LocalMachine.OpenSubKey("Software\" & My_Registry_path, False)
            End If
            ' A missing value reads back as "0", which the expiry step below uses to mean no
            ' expiry is stored.
            Registry_serial = RegQC.GetValue("Digit16", "0")
            Registry_licenceTo = RegQC.GetValue("USERID", "0")
            Registry_License_Expiry = RegQC.GetValue("LANG", "0")
            Try
                ' Decryption failure returns Nothing, which VB concatenates as an empty string, so
                ' the label keeps its caption plus a space.
                lblLicencedTo.Text = lblLicencedTo.Text & " " & DecryprJustMeBoth(Activation_Global_Variables.gWinPwd, Registry_licenceTo.ToString)
                lblSerial.Text = lblSerial.Text & " " & DecryprJustMeBoth(Activation_Global_Variables.gWinPwd, Registry_serial.ToString)
            Catch ex As Exception

            End Try

            Try

                If (Registry_License_Expiry <> "0") Then
                    ' A decrypt failure returns Nothing, and ToString then throws, so the Catch
                    ' hides the expiry label.
                    Registry_License_Expiry = DecryprJustMeBoth(Activation_Global_Variables.gWinPwd, RegQC.GetValue("LANG")).ToString
                    Registry_License_Expiry = Registry_License_Expiry.TrimEnd("~".ToCharArray)
                    ' The value is split by position into yr (2 chars), mnt (2) and day (4). For
                    ' example, "12052030~~" trims to "12052030", giving "12", "05" and "2030", and
                    ' the label shows "12-MAY-2030". Text shorter than eight characters makes
                    ' Substring throw, which hides the label.
                    Dim yr As String = Registry_License_Expiry.Substring(0, 2)
                    Dim mnt As String = Registry_License_Expiry.Substring(2, 2)
                    Dim day As String = Registry_License_Expiry.Substring(4, 4)
                    mnt = Get_Month_from_Number(mnt)
                    Dim Excat_Day As String = yr & "-" & mnt & "-" & day
                    Try
                        ' The conversion from string uses the current culture. If it fails,
                        ' expiryDATE keeps its default Date value, and the warning check below
                        ' then counts it as already passed.
                        expiryDATE = yr & "-" & mnt & "-" & day
                    Catch ex As Exception

                    End Try

                    lbl_Expiry_Date.Text = "Expiry Date : " & Excat_Day
                End If

            Catch ex As Exception
                lbl_Expiry_Date.Visible = False
            End Try
            Try
                Dim Registry_DemoEdition As String = Nothing
                Registry_DemoEdition = DecryprJustMeBoth(Activation_Global_Variables.gWinPwd, RegQC.GetValue("DNAID"))
                ' The decrypted value is compared with two fixed strings: one shows the demo label
                ' and the other hides it. Any other result leaves its visibility unchanged.
                If Registry_DemoEdition = "E7234A4327N3472L3724" Then
                    Lbl_Demo.Visible = True
                ElseIf Registry_DemoEdition = "4273L2743N7234A4327E" Then
                    Lbl_Demo.Visible = False
                End If
            Catch ex As Exception

            End Try
            Dim Exact_Expiry_Date As Date
            Try
                Dim GET_FROM_STRING_EXPIRY_DATE As String
                GET_FROM_STRING_EXPIRY_DATE = DecryprJustMeBoth(Activation_Global_Variables.gWinPwd, RegQC.GetValue("LANG")).ToString
                ' This second parse of the same LANG value supplies the date used for the day
                ' count. If it fails, Exact_Expiry_Date stays at the default Date.
                Exact_Expiry_Date = Migration_From_eCAAT_to_eCAAT_Family.Offline_Check_For_Date_format_License_Expiry(GET_FROM_STRING_EXPIRY_DATE)
            Catch ex As Exception

            End Try
            Dim Current_Date_For_Arithmatic As Date
            Try
                Current_Date_For_Arithmatic = Migration_From_eCAAT_to_eCAAT_Family.Offline_Check_For_Date_format_License_CurrentDate
            Catch ex As Exception
                ' Falls back to today's local date, passed through a dd/MM/yyyy string and
                ' converted back to Date.
                Current_Date_For_Arithmatic = Now.Date.ToString("dd/MM/yyyy")
            End Try
            Dim davl As Integer = 0
            Try
                ' Days from the current date to expiry. For example, a current date of 1 MAR and
                ' an expiry of 8 MAR give 7. A negative result appends only a space, so no count
                ' is shown for a past expiry.
                davl = DateDiff(DateInterval.Day, Current_Date_For_Arithmatic.Date, Exact_Expiry_Date.Date)
                If (davl < 0) Then
                    lblNoofDays.Text = lblNoofDays.Text & " "
                Else
                    lblNoofDays.Text = lblNoofDays.Text & " " & davl
                End If
            Catch ex As Exception

            End Try
            Try
                ' Seven or fewer days left (including a negative count) overrides the demo label.
                ' Whether the message says "about to expire" or "expired" is decided by comparing
                ' today with expiryDATE from the label parse, not by davl.
                If (davl <= 7) Then
                    Dim intdvl As Integer = DateDiff("d", Now.Date, expiryDATE)
                    If (intdvl >= 0) Then
                        Lbl_Demo.Visible = True
                        Lbl_Demo.Text = "Your " & Head_Tab_Aboutus & " license is about to expire in " & davl & " days.!"
                    Else
                        Lbl_Demo.Visible = True
                        Lbl_Demo.Text = "Your " & Head_Tab_Aboutus & " license expired.! "
                    End If
                End If

            Catch ex As Exception

            End Try
        Catch ex As Exception
        End Try
        ' Brings the about box in front of its opener and gives it focus once all labels are set.
        Me.BringToFront()
        Activate()
    End Sub
    ''' <summary>
    ''' Treats pTextToEncrypt as hex ciphertext and decrypts it with Rijndael, using gwinpwd as the
    ''' key. Any exception, such as bad hex or a wrong key, returns Nothing instead of throwing.
    ''' </summary>
    Private Function DecryprJustMeBoth(ByRef gwinpwd As String, ByVal pTextToEncrypt As String) As String
        Try
            Dim oCrypto As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
            Dim oData As New Encryption.Data()

            oData.Hex = pTextToEncrypt
            oData = oCrypto.Decrypt(oData, New Encryption.Data(gwinpwd))
            Return oData.Text
        Catch ex As Exception

            Return Nothing

        End Try
    End Function
    ''' <summary>
    ''' Maps a two-digit month string from "01" to "12" to a three-letter name. Any other input,
    ''' such as "1" or "13", falls through and returns Nothing, which leaves an empty month between
    ''' the dashes.
    ''' </summary>
    Private Function Get_Month_from_Number(ByVal Month_Num As String) As String
        Select Case Month_Num
            Case "01"
                Return "JAN"
            Case "02"
                Return "FEB"
            Case "03"
                Return "MAR"
            Case "04"
                Return "APR"
            Case "05"
                Return "MAY"
            Case "06"
                Return "JUN"
            Case "07"
                Return "JUL"
            Case "08"
                Return "AUG"
            Case "09"
                Return "SEP"
            Case "10"
                Return "OCT"
            Case "11"
                Return "NOV"
            Case "12"
                Return "DEC"
        End Select
    End Function

    Private Sub FrmUs_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub FrmUs_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Disposes the copied logo bitmap made at handle creation so its memory is freed when the
        ' form closes.
        If PictureBox1.Image IsNot Nothing Then
            PictureBox1.Image.Dispose()
            PictureBox1.Image = Nothing
        End If
    End Sub
End Class
End Namespace
