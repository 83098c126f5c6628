' Handles license activation for the form. It scans a license folder for pending .dat activation
' files and passes each one to CmdACtivation_Click. It checks registry entries for an existing
' update allowance, and it runs the Next and Activate buttons. The Activate path checks the serial
' and takes eight characters from fixed positions. It reduces their digit sum to one digit that
' maps to a day count, adjusts the available days by dates, and writes a footprint to a .licinfo
' file named after the serial. Registry access goes under Software in the current-user hive when
' UserType is "0" and the machine hive when "1". Btn_Activate_Click reads LicenseDirectory, which
' this file assigns only in EnableDisableCOntinue.
Imports Microsoft.Win32
Imports System.IO
Imports System.Text
Imports PRISAREX_PF

Namespace WinCAAT
Partial Public Class frmactivation
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs activation setup, then processes pending .dat files. When Check_Status passes, registry
    ''' keys are created, and the method goes on only if the status label still asks for activation.
    ''' When Check_Status fails, it goes straight to the file scan.
    ''' </summary>
    Private Sub EnableDisableCOntinue()
        btnTestKey.Enabled = False

        If (Check_Status() = True) Then

            CreateRegKeysNew(gWinPwd)
            btnTestKey.Enabled = True
            ' The exact label text decides whether pending files are processed; any other status
            ' returns here before the scan.
            If lblApplicationStatus.Text = "Please Activate !" Then

                Try
                    'Add the registry entry even when the application is not activated
                    Dim myWINCERkey As RegistryKey

                    ' The subkey is created under Software so that later reads of LOCALPATH find
                    ' an existing key; failures are ignored.
                    If UserType = "0" Then
                        myWINCERkey = Registry.CurrentUser.OpenSubKey("Software", True)
                    ElseIf UserType = "1" Then
                        myWINCERkey = Registry.LocalMachine.OpenSubKey("Software", True)
                    End If

                    myWINCERkey = myWINCERkey.CreateSubKey(kstrRegSubKeyName)
                    myWINCERkey.Close()
                Catch ex As Exception

                End Try
            Else
                Exit Sub
            End If

        End If

        btnTestKey.Enabled = False

        ' LicenseDirectory is shared state; Btn_Activate_Click later builds the .licinfo path from
        ' it.
        LicenseDirectory = pfFolderPath + "\PRISAREX\eCAAT\License"
        Dim di As DirectoryInfo = New DirectoryInfo(LicenseDirectory)

        Dim arrFiles As FileInfo()
        ' GetFiles throws when the folder is missing, so the catch creates the folder and retries,
        ' which gives an empty array for a new folder.
        Try
            arrFiles = di.GetFiles
        Catch ex As Exception
            Directory.CreateDirectory(LicenseDirectory)
            arrFiles = di.GetFiles
        End Try

        Dim fileName As FileInfo

        Dim arrValue As ArrayList

        Dim t_searchSerialNo As String
        ' The serial box depends on license type: 1 reads the demo box and 2 the 16-digit box. The
        ' text is only tested for being non-empty below and is never matched against file names.
        If Check_for_Demo_Paid_License = 1 Then
            t_searchSerialNo = txt_DemoSerialNumber.Text
        ElseIf Check_for_Demo_Paid_License = 2 Then
            t_searchSerialNo = Txt_16DigitSerialNumber.Text
        End If
        For Each fileName In arrFiles
            ' The first file that is not .dat, or an empty serial text, ends the whole scan with
            ' Exit For instead of skipping that file, so results depend on the order GetFiles
            ' returns.
            If fileName.Extension = ".dat" And t_searchSerialNo <> Nothing Then
                Dim regObject As RegistryKey

                If UserType = "0" Then
                    regObject = Registry.CurrentUser.OpenSubKey("Software", True)
                ElseIf UserType = "1" Then
                    regObject = Registry.LocalMachine.OpenSubKey("Software", True)
                End If

                Dim WINCERkey7 As RegistryKey
                ' CreateSubKey opens the key if present or creates it, so the read-only open just
                ' after finds it.
                WINCERkey7 = regObject.CreateSubKey(kstrRegSubKeyName)

                If UserType = "0" Then
                    regObject = Registry.CurrentUser.OpenSubKey("Software\" + kstrRegSubKeyName)
                ElseIf UserType = "1" Then
                    regObject = Registry.LocalMachine.OpenSubKey("Software\" + kstrRegSubKeyName)
                End If

                Dim strValue As String

                ' A missing LOCALPATH value makes GetValue return Nothing and ToString throw. The
                ' catch leaves strValue as Nothing, the Split below then fails into its own catch,
                ' arrValue stays empty, and the file is processed.
                Try
                    strValue = regObject.GetValue("LOCALPATH").ToString
                Catch ex As Exception

                End Try

                arrValue = New ArrayList()
                Try
                    arrValue.AddRange(strValue.Split(","c))
                Catch ex As Exception

                End Try

                ' The file name minus ".dat" is taken as the serial, e.g.
                ' "1234-5678-9012-3456.dat" gives "1234-5678-9012-3456".
                Dig16SerialNo = fileName.Name.Replace(".dat", "")

                Dim strBuilder As StringBuilder
                strBuilder = New StringBuilder(Dig16SerialNo)

                ' Takes the characters at indices 2, 3, 6, 8, 10, 13, 15 and 16, which needs a
                ' name of at least 17 characters. In a 19-character dashed serial these positions
                ' skip the dashes at 4, 9 and 14, so the example gives "34689234".
                Serial8 = strBuilder(2) + strBuilder(3) + strBuilder(6) + strBuilder(8) + strBuilder(10) + strBuilder(13) + strBuilder(15) + strBuilder(16)

                ' LOCALPATH holds a comma-separated list of encrypted short serials; a match skips
                ' the file so the same serial is not activated again.
                If arrValue.Contains(EncryptJustMeBoth(gWinPwd, Serial8)) Then
                    Continue For
                End If
                Dim strActivationCode As String
                Dim strActivationCode1 As String

                ' The whole file content is taken as the activation code and stored in the shared
                ' ptxtActivationCode field before CmdACtivation_Click is called.
                Using objStreamReader As New StreamReader(fileName.FullName.ToString)
                    strActivationCode = objStreamReader.ReadToEnd()
                End Using

                strActivationCode1 = strActivationCode

                Dim ByteValue As Byte() = Encoding.ASCII.GetBytes(strActivationCode1)

                ptxtActivationCode = strActivationCode1

                CmdACtivation_Click()
                ' The file is deleted after the activation call returns, so each pending file is
                ' used once.
                File.Delete(fileName.FullName.ToString)
            Else
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns True as soon as one of three registry subkeys holds a KLID value that decrypts to a
    ''' positive integer, checking them in a fixed order, and returns False otherwise. Each block
    ''' has its own catch, so a missing key (OpenSubKey returning Nothing), a failed decrypt or a
    ''' non-numeric value only moves on to the next key.
    ''' </summary>
    Private Function Verify_No_Of_days_For_Update_Purpose() As Boolean
        Dim tempJAVA_e As Integer
        Dim tempJAVA_CE As Integer
        Dim tempJAVA_TRANET As Integer

        Dim pcacEntryStr As String
        Dim regObject As RegistryKey

        ' Default result for when none of the keys gives a positive count.
        Verify_No_Of_days_For_Update_Purpose = False

        Try
            pcacEntryStr = "\WinCAAT\Java_e"
            If UserType = "0" Then
                regObject = Registry.CurrentUser.OpenSubKey("Software\" + pcacEntryStr, True)
            ElseIf UserType = "1" Then
                regObject = Registry.LocalMachine.OpenSubKey("Software\" + pcacEntryStr, True)
            End If

            tempJAVA_e = CInt(DecryprJustMeBoth(gWinPwd, regObject.GetValue("KLID", "0")))

            regObject.Close()
            If tempJAVA_e > 0 Then
                Return True
            End If
        Catch ex As Exception
        End Try

        Try
            pcacEntryStr = "\WinCAAT\Java_CE"
            If UserType = "0" Then
                regObject = Registry.CurrentUser.OpenSubKey("Software\" + pcacEntryStr, True)
            ElseIf UserType = "1" Then
                regObject = Registry.LocalMachine.OpenSubKey("Software\" + pcacEntryStr, True)
            End If

            tempJAVA_CE = CInt(DecryprJustMeBoth(gWinPwd, regObject.GetValue("KLID", "0")))

            regObject.Close()
            If tempJAVA_CE > 0 Then
                Return True
            End If
        Catch ex As Exception
        End Try

        Try
            pcacEntryStr = "\WinCAAT\Java_CT"
            If UserType = "0" Then
                regObject = Registry.CurrentUser.OpenSubKey("Software\" + pcacEntryStr, True)
            ElseIf UserType = "1" Then
                regObject = Registry.LocalMachine.OpenSubKey("Software\" + pcacEntryStr, True)
            End If

            tempJAVA_TRANET = CInt(DecryprJustMeBoth(gWinPwd, regObject.GetValue("KLID", "0")))

            regObject.Close()
            If tempJAVA_TRANET > 0 Then
                Return True
            End If
        Catch ex As Exception
        End Try
    End Function


    ''' <summary>
    ''' The tab at index 2 starts disabled, and serial verification runs on load only when
    ''' Navigating_From_exe is set.
    ''' </summary>
    Private Sub frmactivation_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Me.Text = "Activation -(Build No." + myVersion + ")"

        TabControl1.TabPages(2).Enabled = False

        If Navigating_From_exe Then
            Verify_SerialNumber()

        End If

    End Sub

    Private Sub frmactivation_HelpButtonClicked(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Activation.htm")
    End Sub

    Private Sub CmdGetACtivationCode_Click(sender As System.Object, e As System.EventArgs) Handles CmdGetACtivationCode.Click

    End Sub

    ''' <summary>
    ''' Moves from the details tab to the tab at index 3 once client name and serial are both
    ''' filled; the controls on tab 1 are disabled after that.
    ''' </summary>
    Private Sub Btn_Next_Click(sender As Object, e As EventArgs) Handles Btn_Next.Click

        If txtGKClientName.Text = Nothing Or Txt_16DigitSerialNumber.Text = Nothing Then
            MessageBox.Show("Please fill the mantatory fields", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        TabControl1.TabPages(1).Enabled = False

        ' In multi-user mode the typed serial is replaced by the verified one, so
        ' Btn_Activate_Click later reads the verified value.
        If One_License_with_Multiple_User = True Then
            Txt_16DigitSerialNumber.Text = txt_Verified_SerialNumber.Text

        End If
        TabControl1.TabPages(3).Enabled = True
        TabControl1.SelectedIndex = 3
        'Register Wada Members
        Try
            ' A customer ID containing the marker forces the existing-registration option and
            ' relabels it; the catch covers Reg_CustID being Nothing.
            If Reg_CustID.Contains("WADA") Then
                Rb_New_Registration.Enabled = False
                Rb_New_Registration.Checked = False
                Rb_Existing_Registration.Checked = True
                Rb_Existing_Registration.Text = "Enter Enrolled Email Id"
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the license footprint and writes it to a .licinfo file named after the serial. In
    ''' offline mode it then prompts the user to send the file, and in online mode it submits the
    ''' file.
    ''' </summary>
    Private Sub Btn_Activate_Click(sender As Object, e As EventArgs) Handles Btn_Activate.Click

        If Validation_for_Valid_EmailID_Password() = False Then
            EndProgressBar()
            Exit Sub
        End If

        ' Errors while creating folders are ignored so that activation still goes ahead.
        Try
            Create_Tree_DB_file_And_Create_Folders_in_ProgramDATA()
        Catch ex As Exception

        End Try

        If Radio_Online.Checked = True Then
            Dim Check_Network_Connnection As Boolean
            Try

                ' Online mode needs a network: with one, stored license folder details are cleared
                ' first; without one, the method stops before any file is written.
                Check_Network_Connnection = My.Computer.Network.IsAvailable
                If Check_Network_Connnection = True Then
                    Try
                        Delete_License_Folder_Details_From_Progamdata()
                    Catch ex As Exception

                    End Try
                Else
                    STartProgressBar()
                    MessageBox.Show("Please check your internet Connection.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Catch ex As Exception
                STartProgressBar()
                MessageBox.Show("Please check your internet Connection.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try
        End If
        Try
            ' Setting None keeps a modal form open instead of closing it when the handler returns.
            DialogResult = Windows.Forms.DialogResult.None

            Dim ActualNumberOfDaysAllowed As Integer

            Dim Client_Name_Txt As String

            Try

                If txtGKClientName.Text = Nothing Then
                    STartProgressBar()
                    MessageBox.Show("Please enter Client Name", "WINCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf Txt_16DigitSerialNumber.Text = Nothing Then
                    STartProgressBar()
                    MessageBox.Show("Please enter serial number.", "WINCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' Dashes become underscores for use in the file name; a dashed 16-digit serial is
                ' 19 characters, the shortest length accepted.
                DigitKey_16 = Txt_16DigitSerialNumber.Text.Replace("-", "_")

                Digit16SerialNumber = Txt_16DigitSerialNumber.Text
                If DigitKey_16.Length < 19 Then
                    MessageBox.Show("Serial Number is not valid", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Exit Sub
                End If

                Dim strBuilder As StringBuilder
                strBuilder = New StringBuilder(DigitKey_16)
                ' Uses the same eight positions as EnableDisableCOntinue, so "1234_5678_9012_3456"
                ' gives "34689234".
                txtGetActSerialNo.Text = strBuilder(2) + strBuilder(3) + strBuilder(6) + strBuilder(8) + strBuilder(10) + strBuilder(13) + strBuilder(15) + strBuilder(16)
                If txtGetActSerialNo.Text.Length < 8 Then
                    MessageBox.Show("Serial Number is not valid", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Exit Sub
                End If


            Catch ex As Exception
            End Try

            Dim intGoodSerialNo As Integer
            Dim JDCS As Integer
            Dim intSum As Integer
            Dim intCharValue As Integer
            Dim ThenumberOfDaysAllowed As Integer
            Dim NGHLK As Integer
            Dim MyMyVal As Integer

            ' The eight characters are summed as digits, and the digits of that sum are summed
            ' again, for up to three rounds, until a single digit remains.
            intSum = 0
            intCharValue = 0
            Try
                Dim ACTSERNo As Integer
                For ACTSERNo = 0 To Len(txtGetActSerialNo.Text) - 1
                    ' CInt on a non-digit character throws. The catch below shows the message, and
                    ' control falls through to the label with the day digit still 0.
                    intGoodSerialNo = intGoodSerialNo + CInt((txtGetActSerialNo.Text(ACTSERNo)).ToString())
                Next

                intCharValue = 0
                ' Len on an Integer variable gives its storage size of 4 bytes, not its digit
                ' count, so this test passes for every value and the digits are always summed.
                If Len(intGoodSerialNo) > 1 Then
                    MyMyVal = Len(intGoodSerialNo.ToString()) - 1
                    For GHLK = 0 To MyMyVal
                        intCharValue = intCharValue + CInt((intGoodSerialNo.ToString()(GHLK)).ToString())
                    Next
                End If

                ' Example: "34689234" sums to 39, and 3+9 gives 12. That is still two digits, so
                ' another round follows.
                If Len(intCharValue.ToString()) = 1 Then
                    ThenumberOfDaysAllowed = intCharValue
                    GoTo DayvalueTakenFromGK
                End If

                JDCS = 0
                If Len(intCharValue) > 1 Then
                    MyMyVal = Len(intCharValue.ToString()) - 1
                    For GHLK = 0 To MyMyVal
                        JDCS = JDCS + CInt((intCharValue.ToString()(GHLK)).ToString())
                    Next
                End If

                ' In the example, 1+2 gives 3, a single digit, so 3 is taken as the day digit.
                If Len(JDCS.ToString()) = 1 Then
                    ThenumberOfDaysAllowed = JDCS
                    GoTo DayvalueTakenFromGK
                End If

                NGHLK = 0
                If Len(JDCS) > 1 Then
                    MyMyVal = Len(JDCS.ToString()) - 1
                    For GHLK = 0 To MyMyVal
                        NGHLK = NGHLK + CInt((JDCS.ToString()(GHLK)).ToString())
                    Next
                End If

                If Len(NGHLK.ToString()) = 1 Then
                    ThenumberOfDaysAllowed = NGHLK
                    GoTo DayvalueTakenFromGK
                End If


            Catch ex As Exception
                EndProgressBar()
                MessageBox.Show(ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End Try


DayvalueTakenFromGK:
            ' Digits 1 to 8 pick periods from 30 up to 1825 days, and 9 picks 15. A digit of 0,
            ' from a failed parse, matches no case and stays 0. In the example, digit 3 becomes
            ' 90.
            Select Case ThenumberOfDaysAllowed
                Case 1
                    ThenumberOfDaysAllowed = 30
                Case 2
                    ThenumberOfDaysAllowed = 60
                Case 3
                    ThenumberOfDaysAllowed = 90
                Case 4
                    ThenumberOfDaysAllowed = 180
                Case 5
                    ThenumberOfDaysAllowed = 365
                Case 6
                    ThenumberOfDaysAllowed = 730
                Case 7
                    ThenumberOfDaysAllowed = 1095
                Case 8
                    ThenumberOfDaysAllowed = 1825
                Case 9
                    ThenumberOfDaysAllowed = 15
            End Select

            ' The day count passed into the footprint comes from this call and the date
            ' adjustments below.
            Days_Available_for_Activation = Check_No_of_Days_Available_for_the_Module()

            ' In multi-user mode, days already passed since the stored activation date are
            ' deducted. If none have passed, the same 60-day rule as single-user mode is used, but
            ' My_activated_date is left unchanged.
            If One_License_with_Multiple_User = True Then
                Dim Activated_Previos_License_Date As Integer = 0
                Activated_Previos_License_Date = DateDiff(DateInterval.Day, My_activated_date, Multiple_User_Server_Date)
                If Activated_Previos_License_Date > 0 Then
                    Days_Available_for_Activation = Days_Available_for_Activation - Activated_Previos_License_Date
                Else
                    Dim No_of_days_From_Activated_date As Integer = 0
                    No_of_days_From_Activated_date = DateDiff(DateInterval.Day, Serial_Key_Generated_in_CRM, Multiple_User_Server_Date)

                    No_of_days_From_Activated_date = No_of_days_From_Activated_date + 1
                    If (No_of_days_From_Activated_date > 60) Then
                        No_of_days_From_Activated_date = No_of_days_From_Activated_date - 60
                        Days_Available_for_Activation = Days_Available_for_Activation - No_of_days_From_Activated_date
                    Else
                        Days_Available_for_Activation = Days_Available_for_Activation
                    End If
                End If
            Else

                ' Counts days from serial generation to the server date, inclusive (+1), and
                ' deducts only the days beyond 60. For example, 100 days passed gives 101, so 41
                ' are deducted and the activation date is set 41 days before the server date. With
                ' 50 days passed nothing is deducted, and the server date becomes the activation
                ' date.
                Dim No_of_days_From_Activated_date As Integer = 0
                No_of_days_From_Activated_date = DateDiff(DateInterval.Day, Serial_Key_Generated_in_CRM, Multiple_User_Server_Date)

                No_of_days_From_Activated_date = No_of_days_From_Activated_date + 1
                If (No_of_days_From_Activated_date > 60) Then
                    No_of_days_From_Activated_date = No_of_days_From_Activated_date - 60
                    Days_Available_for_Activation = Days_Available_for_Activation - No_of_days_From_Activated_date
                    Try
                        My_activated_date = Multiple_User_Server_Date.AddDays(-No_of_days_From_Activated_date)
                    Catch ex As Exception
                    End Try
                Else
                    Days_Available_for_Activation = Days_Available_for_Activation
                    My_activated_date = Multiple_User_Server_Date
                End If
            End If

            ActualNumberOfDaysAllowed = Days_Available_for_Activation
            Client_Name_Txt = txtGKClientName.Text

            Try
                Client_Name_Txt = Client_Name_Txt.Replace(" ", "_")
                ' Spaces in the client name become underscores before the footprint is built from
                ' the name, the eight-character serial and the available days.
                txtGeneratedKey.Text = GetFootPrint(Client_Name_Txt, txtGetActSerialNo.Text, ActualNumberOfDaysAllowed.ToString())
                Dim WFDWES As String = ""
                WFDWES = Client_Name_Txt + vbCrLf + txtGetActSerialNo.Text + CboDays.Text + txtGeneratedKey.Text


                Dim ObjectFolderPath As String = ""
                ObjectFolderPath = pfFolderPath + "\PRISAREX\eCAAT\License"

                ' Makes sure the default license folder exists; it is the same path that
                ' EnableDisableCOntinue gives LicenseDirectory.
                If (Directory.Exists(ObjectFolderPath)) Then
                Else
                    Directory.CreateDirectory(ObjectFolderPath)
                End If


            Catch ex As Exception
                MessageBox.Show(ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try

            Try
                ' Points gHelpFile at a folder under the user's roaming AppData, which is used as
                ' the second location when writing to the license folder fails.
                gHelpFile = "C:\Users\" + Environment.UserName + "\AppData\Roaming\PRISAREX Infotech Ltd"

            Catch ex As Exception
            End Try

            'Writing a text file.
            Dim objTextStream As StreamWriter
            Dim GK_file_location As String = Nothing
            Try
                ' Any existing .licinfo for the same serial is deleted first, so the new footprint
                ' replaces it.
                GK_file_location = LicenseDirectory + "\" + DigitKey_16 + ".licinfo"
                If File.Exists(GK_file_location) Then
                    File.Delete(GK_file_location)
                Else
                End If
                objTextStream = New StreamWriter(GK_file_location)
                objTextStream.Write(txtGeneratedKey.Text)
                objTextStream.Close()

            Catch ex As Exception

                ' Second location: the footprint is written to the roaming folder, and the offline
                ' prompt or online submission runs from there. The first failure's message is
                ' still shown afterwards and the method exits, so the prompt on the normal path
                ' below is skipped.
                Try
                    GK_file_location = gHelpFile + "\" + DigitKey_16 + ".licinfo"
                    Dim objTextStream5 As StreamWriter
                    objTextStream5 = New StreamWriter(GK_file_location)
                    objTextStream5.Write(txtGeneratedKey.Text)
                    objTextStream5.Close()

                    If Radio_Offline.Checked = True Then
                        If MessageBox.Show("Please send the file " + vbCrLf + " " + DigitKey_16 + ".licinfo " + vbCrLf _
                        + "to support@licensing.example to recieve the activation code." + vbCrLf + " Do you want to goto the location of the file", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
                            Dim p As Process
                            p = Process.Start(gHelpFile)
                        End If

                    ElseIf Radio_Online.Checked = True Then
                        processThread.Show("Activating the application" & vbCrLf & "Please Wait")
                        CallOnlineActivationDetails(GK_file_location)
                        processThread.Close()

                    End If

                Catch ex2 As Exception
                    MessageBox.Show(ex2.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    System.Console.WriteLine(ex2.Message)
                End Try

                MessageBox.Show(ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                System.Console.WriteLine(ex.Message)

                Exit Sub
            End Try
            ' Offline mode asks the user to send the file and can open the license folder in the
            ' shell. Online mode shows a wait window while CallOnlineActivationDetails gets the
            ' file path, and closes it after the call returns.
            If Radio_Offline.Checked = True Then
                If MessageBox.Show("Please send the file " + vbCrLf + " " + DigitKey_16 + ".licinfo " + vbCrLf _
                + "to support@licensing.example to recieve the activation code." + vbCrLf + " Do you want to goto the location of the file", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
                    Dim p As Process
                    p = Process.Start(LicenseDirectory)
                End If

            ElseIf Radio_Online.Checked = True Then
                processThread.Show("Activating the application" & vbCrLf & "Please Wait")
                CallOnlineActivationDetails(GK_file_location)
                processThread.Close()

            End If


        Catch ex As Exception
            ' Any other failure is shown with the shared error message instead of the exception
            ' text.
            MessageBox.Show(PRISAREX_Err_Msg, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub


End Class
End Namespace
