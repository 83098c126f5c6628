Imports System.Data.OleDb

Namespace WinCAAT
Partial Public Class frmactivation
    Inherits System.Windows.Forms.Form

    Private Function AuthorizeComputer(ByVal gwinpwd As String, _
            ByVal pUsername As String, _
            ByVal SerialNum As String, _
            ByVal pRegCode As String) As Boolean
        Try
            Dim MotherPWD As String
            Dim ProcIDpwd As String
            Dim VolpwdSerial As String
            Dim pUsernamePath As String
            Dim WMACPWD As String
            Dim MACANDWPPS As String

            Dim parts As CurrentDate

            Dim KAID As String
            Dim PCSNID As String
            Dim TMID As String
            Dim LNID As String

            Dim FORegCode As Microsoft.Win32.RegistryKey

            Try
                MotherPWD = EncryptJustMeBoth(gwinpwd, cHardware.GetMotherBoardID().Trim().ToString())

            Catch ex As exception
                MotherPWD = " "
            End Try

            Try
                ProcIDpwd = EncryptJustMeBoth(gwinpwd, cHardware.GetProcessorId().Trim().ToString())

            Catch ex As exception
                ProcIDpwd = " "
            End Try
            Try
                VolpwdSerial = EncryptJustMeBoth(gwinpwd, cHardware.GetVolumeSerial("C").Trim().ToString())

            Catch ex As exception
                VolpwdSerial = " "
            End Try


            Dim macd As String = Nothing
            Try
                macd = cHardware.GetMACAddress().Trim().ToString()
                WMACPWD = EncryptJustMeBoth(gwinpwd, macd)
            Catch ex As Exception
                WMACPWD = " "
            End Try


            Try

                MACANDWPPS = macd + "@" + Activation_Global_Variables.Original_Global_WPPS_For_Activation
                MACANDWPPS = EncryptJustMeBoth(gwinpwd, MACANDWPPS)
            Catch ex As Exception
            End Try


            Try
                pUsernamePath = EncryptJustMeBoth(gwinpwd, pUsername)
            Catch ex As Exception

            End Try

            parts.Day = Date.Now.Day.ToString()
            parts.Month = Date.Now.Month.ToString
            parts.Year = Date.Now.Year.ToString

            Try

                parts.Day = EncryptJustMeBoth(gwinpwd, parts.Day)
                parts.Month = EncryptJustMeBoth(gwinpwd, parts.Month)
                parts.Year = EncryptJustMeBoth(gwinpwd, parts.Year)

            Catch ex As Exception


            End Try


            Try
                PCSNID = EncryptJustMeBoth(gwinpwd, SerialNum.ToString())
            Catch ex As exception
                PCSNID = " "
            End Try

            Try
                TMID = EncryptJustMeBoth(gwinpwd, mintTrialPeriod.ToString())
            Catch ex As exception
                TMID = " "
            End Try

            Try
                LNID = EncryptJustMeBoth(gwinpwd, pCboActivationDays)
            Catch ex As Exception

            End Try

            Try
                KAID = EncryptJustMeBoth(gwinpwd, Dig16SerialNo.Replace("_", "-"))
            Catch ex As Exception

            End Try
            If UserType = "0" Then
                FORegCode = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)

            ElseIf UserType = "1" Then
                FORegCode = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)

            End If
            FORegCode = FORegCode.CreateSubKey(kstrRegSubKeyName)
            FORegCode.SetValue("CompID", MotherPWD.ToString)
            FORegCode.SetValue("FUID", ProcIDpwd)
            FORegCode.SetValue("RFID", VolpwdSerial)

            FORegCode.SetValue("WID", WMACPWD)

            FORegCode.SetValue("KAID", "L23I56E467CV")

            Try

                FORegCode.SetValue("WPPS", MACANDWPPS)


            Catch

            End Try

            If UserType = "0" Then
                FORegCode.SetValue("UType", EncryptJustMeBoth(gwinpwd, CStr(0)))
            ElseIf UserType = "1" Then
                FORegCode.SetValue("UType", EncryptJustMeBoth(gwinpwd, CStr(1)))

            End If
            Try
                Change_END_Value_After_Activation_Functions()
            Catch ex As exception
            End Try

            Dim aStr As String = EncryptJustMeBoth(gwinpwd, SerialNum.ToString()) & ","
            FORegCode.Close()

            '*******CREATING REGISTRY KEYS IN OTHER LOCATIONS FOR SECURITY*****'
            CreateRegKeys(gwinpwd)
            Try
                GiveFUllPermissionsToFolder(Activation_Global_Variables.pfFolderPath & "\PRISAREX\eCAAT\License", "Everyone")
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try

            Try
                Dim sqlStr As String = Nothing

                Using DBConn As New OleDbConnection(Activation_Global_Variables.GetConnectionStringTree)
                    DBConn.Open()

                    sqlStr = Nothing
                    sqlStr = "INSERT INTO [Java] ([CompID],[FUID],[RFID],[WID],[WPPS]) values (?,?,?,?,?)"
                    Dim sqlValues As String() = {MotherPWD.ToString, _
                    ProcIDpwd.ToString, _
                    VolpwdSerial.ToString, _
                    WMACPWD.ToString, _
                    If(MACANDWPPS, "")}

                    Using Com As New OleDbCommand(sqlStr, DBConn)
                        For Each sqlValue As String In sqlValues
                            Com.Parameters.AddWithValue("?", sqlValue)
                        Next

                        Try

                            Com.ExecuteNonQuery()
                        Catch ex As Exception
                            Com.Cancel()

                        End Try

                    End Using
                    DBConn.Close()
                End Using

                Dim DBConnA As New OleDbConnection(Activation_Global_Variables.GetConnectionStringTree)
                DBConnA.Open()
                Dim strt As String = Activation_Global_Variables.New_SerialNo_Enable_Plans_For_Activation
                Dim arStr As String() = strt.Split(","c)
                sqlStr = Nothing
                Dim AllValues As String = Nothing

                Try
                    If arStr(0) = "True" And Chk_Activate_eCAAT.Checked = True Or Chk_Demo_eCAAT.Checked = True Then
                        AllValues = Nothing
                        AllValues = EncryptJustMeBoth(gwinpwd, "eCAAT_Active")
                        sqlStr = "Insert Into [Java_e] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[MainSID]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        Dim sqlValues As String() = {MotherPWD.ToString, _
                        ProcIDpwd.ToString, _
                        VolpwdSerial.ToString, _
                        WMACPWD.ToString, _
                        pUsernamePath.ToString, _
                        parts.Day.ToString, _
                        parts.Month.ToString(), _
                        parts.Year.ToString(), _
                        PCSNID.ToString(), _
                        TMID.ToString, _
                        LNID.ToString, _
                        KAID.ToString, _
                        If(AllValues, "")}

                        Dim com1 As New OleDbCommand("", DBConnA)
                        com1.CommandText = sqlStr
                        For Each sqlValue As String In sqlValues
                            com1.Parameters.AddWithValue("?", sqlValue)
                        Next
                        Try
                            com1.ExecuteNonQuery()
                        Catch ex As Exception
                            Console.WriteLine(ex.Message)
                        End Try
                        com1.Dispose()
                    End If
                Catch ex As Exception
                End Try

                Try
                    sqlStr = Nothing
                Catch ex As Exception
                End Try

                Try
                    sqlStr = Nothing
                    If arStr(2) = "True" And Chk_Activate_eCTemplates.Checked = True Or Chk_Demo_eC_Template.Checked = True Then
                        AllValues = Nothing
                        AllValues = EncryptJustMeBoth(gwinpwd, "eCTemplate_Active")

                        sqlStr = "Insert Into [Java_CE] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[eCTAID]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        Dim sqlValues As String() = {MotherPWD.ToString, _
                        ProcIDpwd.ToString, _
                        VolpwdSerial.ToString, _
                        WMACPWD.ToString, _
                        pUsernamePath.ToString, _
                        parts.Day.ToString, _
                        parts.Month.ToString(), _
                        parts.Year.ToString(), _
                        PCSNID.ToString(), _
                        TMID.ToString, _
                        LNID.ToString, _
                        KAID.ToString, _
                        If(AllValues, "")}

                        Dim com1A As New OleDbCommand("", DBConnA)
                        com1A.CommandText = sqlStr
                        For Each sqlValue As String In sqlValues
                            com1A.Parameters.AddWithValue("?", sqlValue)
                        Next
                        Try
                            com1A.ExecuteNonQuery()
                        Catch ex As Exception
                            Console.WriteLine(ex.Message)
                        End Try
                        com1A.Dispose()
                    End If
                Catch ex As Exception
                End Try


                Try
                    sqlStr = Nothing
                Catch ex As Exception
                End Try

                Try
                    sqlStr = Nothing
                Catch ex As Exception
                End Try

                Try
                    sqlStr = Nothing
                Catch ex As Exception
                End Try

                Try
                    sqlStr = Nothing
                    If arStr(6) = "True" And Chk_Activate_sCAAT.Checked = True Then
                        AllValues = Nothing
                        AllValues = EncryptJustMeBoth(gwinpwd, "sCAAT_Active")

                        sqlStr = "Insert Into [Java_S] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[SSID]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        Dim sqlValues As String() = {MotherPWD.ToString, _
                        ProcIDpwd.ToString, _
                        VolpwdSerial.ToString, _
                        WMACPWD.ToString, _
                        pUsernamePath.ToString, _
                        parts.Day.ToString, _
                        parts.Month.ToString(), _
                        parts.Year.ToString(), _
                        PCSNID.ToString(), _
                        TMID.ToString, _
                        LNID.ToString, _
                        KAID.ToString, _
                        If(AllValues, "")}

                        Dim comS1 As New OleDbCommand("", DBConnA)
                        comS1.CommandText = sqlStr
                        For Each sqlValue As String In sqlValues
                            comS1.Parameters.AddWithValue("?", sqlValue)
                        Next
                        Try
                            comS1.ExecuteNonQuery()
                        Catch ex As Exception
                            Console.WriteLine(ex.Message)
                        End Try
                        comS1.Dispose()
                    End If
                Catch ex As Exception
                End Try


                Try
                    sqlStr = Nothing
                    If arStr(7) = "True" And Chk_Activate_eCAAT_Pro.Checked = True Then
                        AllValues = Nothing
                        AllValues = EncryptJustMeBoth(gwinpwd, "eCAAT_pro_Active")

                        sqlStr = "Insert Into [Java_eP] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[MainSIDPro]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        Dim sqlValues As String() = {MotherPWD.ToString, _
                        ProcIDpwd.ToString, _
                        VolpwdSerial.ToString, _
                        WMACPWD.ToString, _
                        pUsernamePath.ToString, _
                        parts.Day.ToString, _
                        parts.Month.ToString(), _
                        parts.Year.ToString(), _
                        PCSNID.ToString(), _
                        TMID.ToString, _
                        LNID.ToString, _
                        KAID.ToString, _
                        If(AllValues, "")}

                        Dim comEP1 As New OleDbCommand("", DBConnA)
                        comEP1.CommandText = sqlStr
                        For Each sqlValue As String In sqlValues
                            comEP1.Parameters.AddWithValue("?", sqlValue)
                        Next
                        Try
                            comEP1.ExecuteNonQuery()
                        Catch ex As Exception
                            Console.WriteLine(ex.Message)
                        End Try
                        comEP1.Dispose()
                    End If
                Catch ex As Exception
                End Try


                Try
                    sqlStr = Nothing
                Catch ex As Exception
                End Try

                Try
                    sqlStr = Nothing
                    If arStr(9) = "True" And Chk_Activate_eCTemplatesPro.Checked = True Then
                        AllValues = Nothing
                        AllValues = EncryptJustMeBoth(gwinpwd, "eCTemplatePro_Active")

                        sqlStr = "Insert Into [Java_CEP] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[eCTPAID]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        Dim sqlValues As String() = {MotherPWD.ToString, _
                        ProcIDpwd.ToString, _
                        VolpwdSerial.ToString, _
                        WMACPWD.ToString, _
                        pUsernamePath.ToString, _
                        parts.Day.ToString, _
                        parts.Month.ToString(), _
                        parts.Year.ToString(), _
                        PCSNID.ToString(), _
                        TMID.ToString, _
                        LNID.ToString, _
                        KAID.ToString, _
                        If(AllValues, "")}

                        Dim comCEP1 As New OleDbCommand("", DBConnA)
                        comCEP1.CommandText = sqlStr
                        For Each sqlValue As String In sqlValues
                            comCEP1.Parameters.AddWithValue("?", sqlValue)
                        Next
                        Try
                            comCEP1.ExecuteNonQuery()
                        Catch ex As Exception
                            Console.WriteLine(ex.Message)
                        End Try
                        comCEP1.Dispose()
                    End If
                Catch ex As Exception
                End Try

                Try
                    sqlStr = Nothing
                Catch ex As Exception
                End Try

                Try
                    sqlStr = Nothing
                    If arStr(11) = "True" And Chk_Activate_SCTemplate.Checked = True Then
                        AllValues = Nothing
                        AllValues = EncryptJustMeBoth(gwinpwd, "sCTemplate_Active")

                        sqlStr = "Insert Into [Java_SCT] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[SCTID]) values (?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        Dim sqlValues As String() = {MotherPWD.ToString, _
                        ProcIDpwd.ToString, _
                        VolpwdSerial.ToString, _
                        WMACPWD.ToString, _
                        pUsernamePath.ToString, _
                        parts.Day.ToString, _
                        parts.Month.ToString(), _
                        parts.Year.ToString(), _
                        PCSNID.ToString(), _
                        TMID.ToString, _
                        LNID.ToString, _
                        KAID.ToString, _
                        If(AllValues, "")}

                        Dim comSCT1 As New OleDbCommand("", DBConnA)
                        comSCT1.CommandText = sqlStr
                        For Each sqlValue As String In sqlValues
                            comSCT1.Parameters.AddWithValue("?", sqlValue)
                        Next
                        Try
                            comSCT1.ExecuteNonQuery()
                        Catch ex As Exception
                            Console.WriteLine(ex.Message)
                        End Try
                        comSCT1.Dispose()
                    End If
                Catch ex As Exception
                End Try

                Try
                    sqlStr = Nothing
                Catch ex As Exception
                End Try


                DBConnA.Dispose()

            Catch ex As Exception

            End Try

            PRISAREX_PF.processThread.Close()
            Try
                TabControl1.TabPages.RemoveAt(3)
                TabControl1.TabPages.RemoveAt(2)
                TabControl1.TabPages.RemoveAt(1)
                TabControl1.SelectedIndex = 0
            Catch ex As Exception
            End Try

            If Activation_Global_Variables.Hide_Msg_box_for_Combo_Offer = False Then
                MessageBox.Show("Congratulations!! WinCAAT Products have been activated for " & pCboActivationDays.ToString & " days!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            lblApplicationStatus.Text = "Congratulations!!! WinCAAT Products have been activated for " & pCboActivationDays.ToString & " Days! "
            lblVKStatus.Text = "Licensed To: " & ptxtActivationCLientName.Replace("_", " ") & " Serial No: " & Dig16SerialNo.Replace("_", "-")

            If Radio_Online.Checked = True Then

                PRISAREX_PF.processThread.Show("Loading Default Setting. " & vbCrLf & " Please Wait...")

                If Activation_Global_Variables.UpdateSerialNoStatusOnline(Digit16SerialNumber, txtGetActSerialNo.Text.ToString, ActNoOfDays, ActMotherBoard, ActProcessorID, ACtMAC, ActVolume, UserType, LCase(Reg_EmailID), Reg_Password) = True Then

                End If

                PRISAREX_PF.processThread.Close()

            End If

            Return True
        Catch ex As Exception

            PRISAREX_PF.processThread.Close()
            MessageBox.Show("Unable to activate WinCAAT", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            MessageBox.Show(ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            btnTestKey.Enabled = False
            lblApplicationStatus.Text = "Unable to activate WinCAAT"
            lblVKStatus.Text = Nothing
            Return False
        End Try

    End Function
    Private Function CheckSum(ByVal SerialNo As String) As String
        Dim chkint As Integer
        Do
            chkint = 0
            Dim chkStr As String
            For Each S As Char In SerialNo
                Console.WriteLine(S.ToString)
                chkint = chkint + CInt(S.ToString)
            Next

            chkStr = CStr(chkint)
            If Not (Len(chkStr) > 1) Then
                Exit Do
            End If
            SerialNo = CStr(chkint)
        Loop

        Return CStr(chkint)
    End Function
    Private Sub CheckAndAssignRegistryKey(ByVal IstDay As String, _
        ByVal IstMonth As String, _
        ByVal IstYear As String, _
        ByVal PUserName1 As String, _
        ByVal PSerialNo1 As String, _
        ByVal CompID As String, _
        ByVal Yahoo As String, _
        ByVal UUID As String, _
        ByVal FUID As String, _
        ByVal RFID As String, _
        ByVal DIG16 As String, ByVal WPPS As String)
        Dim Regcodewpwd As String
        Dim CurrentReg As Microsoft.Win32.RegistryKey
        Try
            Try
                Regcodewpwd = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetMotherBoardID().Trim().ToString())
            Catch ex As exception

            End Try
            If UserType = "0" Then
                CurrentReg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
            ElseIf UserType = "1" Then
                CurrentReg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
            End If
            CurrentReg = CurrentReg.CreateSubKey(kstrRegSubKeyName)
            Dim CID As String = CurrentReg.GetValue("CompID", "0")
            Dim FUID1 As String = CurrentReg.GetValue("FUID", "0")
            Dim LOCALPATH1 As String = CurrentReg.GetValue("LOCALPATH", "0")
            Dim RFID1 As String = CurrentReg.GetValue("RFID", "0")
            Dim USERID1 As String = CurrentReg.GetValue("USERID", "0")

            Dim IstDay1 As String = Nothing
            Dim IstMonth1 As String = Nothing

            CurrentReg.SetValue("OFID", IstDay)
            CurrentReg.SetValue("MFID", IstMonth)
            CurrentReg.SetValue("YFID", IstYear)

            CurrentReg.SetValue("USERID", PUserName1)
            CurrentReg.SetValue("LOCALPATH", PSerialNo1)
            CurrentReg.SetValue("Enable", "")
            CurrentReg.SetValue("CompID", CompID)
            CurrentReg.SetValue("FUID", FUID)
            CurrentReg.SetValue("RFID", RFID)
            CurrentReg.SetValue("WPPS", WPPS)
            CurrentReg.Close()

        Catch ex As Exception

        End Try
    End Sub

End Class
End Namespace
