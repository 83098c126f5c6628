Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Namespace WinCAAT
Partial Public Class Frm_ActivateFormattedSystem
    Inherits System.Windows.Forms.Form

    Private Sub Activate_Particular_Module_TCAAT()


        Dim ActivationDate As Date


        Dim YahooUN As String = Nothing
        Dim UUID As String = Nothing


        Dim KLID As String = Nothing
        Dim ExpiryDate As Date
        Dim CurrenDate As Date

        Dim No_of_Days As Integer


        Dim CmdString As String
        CmdString = "select SerialNoKey_MST_TCAAT.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_TCAAT.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_TCAAT.No_of_Days_License,SerialNoKey_MST_TCAAT.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()), " _
         & "datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_TCAAT.No_of_Days_License,SerialNoKey_MST_TCAAT.Activation_GeneratedDate)) as [Diff date] " _
         & "from SerialNoKey_MST_TCAAT " _
         & "Join SerialNoKey_MST_New_Logic " _
         & "on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCAAT.Sc_No and SerialNoKey_MST_TCAAT.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"
        Dim CrmRd As SqlDataReader
        Dim FinalDateforPersonalizedToUpload As String
        Dim UserId As String
        Dim DPID As String
        Dim TCAATMainID As String
        Dim strPath As String
        Dim KeyLicenseDetails As String
        Dim Yahoo_EncryPass As String
        Dim UUID_EncryPass As String
        Dim RSKEY As Microsoft.Win32.RegistryKey
        Dim CC_Exp As CurrentDate
        Dim Day As String = Nothing


        Using CrmCnn As New SqlConnection(Activation_Global_Variables.CRM_Connection_String)
            CrmCnn.Open()
            Using SqlCmd As New SqlCommand(CmdString, CrmCnn)
                SqlCmd.Parameters.AddWithValue("@SerialNo", If(Master_SerialNumber, String.Empty))
                CrmRd = SqlCmd.ExecuteReader
                While CrmRd.Read()

                    ActivationDate = CrmRd(0)
                    YahooUN = CrmRd(1)
                    UUID = CrmRd(2)
                    ExpiryDate = CrmRd(3)
                    CurrenDate = CrmRd(4)
                    KLID = CrmRd(5)
                    Day = CrmRd(5).ToString

                End While
                CrmRd.Close()
            End Using
            CrmCnn.Close()
        End Using

        If CurrenDate.Date > ExpiryDate.Date Then

            WINCER_PF.processThread.Close()
            MessageBox.Show("License Expired for Specified Serial Number.Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else

            Dim NowDate As Date
            NowDate = Now()
            If NowDate.Date <> CurrenDate.Date Then

                WINCER_PF.processThread.Close()
                MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim UniqueIdentifier As String = Nothing
                TCAATMainID = Nothing
                UserId = Nothing
                Dim Yahoo As String
                Dim CompID As String
                Dim FUID As String
                Dim RFID As String
                Dim wid As String
                Dim DepID As String

                Dim CC_Act As CurrentDate
                Try
                    wid = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetMACAddress().Trim.ToString)
                Catch ex As Exception
                    wid = " "
                End Try

                strPath = "WinCAAT\Java_T"


                If UserType = "0" Then
                    RSKEY = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
                ElseIf UserType = "1" Then
                    RSKEY = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
                End If

                RSKEY = RSKEY.CreateSubKey(strPath)

                Try

                    CompID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetMotherBoardID().Trim.ToString)
                Catch ex As Exception
                    CompID = " "
                End Try

                RSKEY.SetValue("CompID", CompID)


                Try

                    FUID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetProcessorId().ToString)
                Catch ex As Exception
                    FUID = " "
                End Try

                RSKEY.SetValue("FUID", FUID)

                Try

                    RFID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetVolumeSerial("C").ToString)
                Catch ex As Exception
                    RFID = " "
                End Try

                RSKEY.SetValue("RFID", RFID)
                RSKEY.SetValue("WID", wid)

                Try

                    CC_Exp.Day = CStr(ActivationDate.Day)
                    CC_Exp.Month = CStr(ActivationDate.Month)
                    CC_Exp.Year = CStr(ActivationDate.Year)
                    CC_Exp.Day = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, CC_Exp.Day)
                    CC_Exp.Month = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, CC_Exp.Month)
                    CC_Exp.Year = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, CC_Exp.Year)
                    RSKEY.SetValue("OFID", CC_Exp.Day)
                    RSKEY.SetValue("MFID", CC_Exp.Month)
                    RSKEY.SetValue("YFID", CC_Exp.Year)
                Catch ex As Exception


                End Try
                Yahoo_EncryPass = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, YahooUN)

                RSKEY.SetValue("Yahoo", Yahoo_EncryPass)
                UUID_EncryPass = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, UUID)

                RSKEY.SetValue("UUID", UUID_EncryPass)
                UniqueIdentifier = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Master_SerialNumber)
                RSKEY.SetValue("Digit16", UniqueIdentifier)
                TCAATMainID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, "TCAAT_Active")
                RSKEY.SetValue("TMAID", TCAATMainID)
                KLID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, KLID)
                RSKEY.SetValue("KLID", KLID)
                Try
                    If CInt(Day) <= 0 Or Day = Nothing Then
                        NowDate = Date.Now
                        NowDate = NowDate.AddDays(0)
                        FinalDateforPersonalizedToUpload = NowDate.ToString("MM/dd/yyyy")

                        FinalDateforPersonalizedToUpload = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, FinalDateforPersonalizedToUpload)
                        RSKEY.SetValue("LANG", FinalDateforPersonalizedToUpload)
                    Else
                        FinalDateforPersonalizedToUpload = Update_Expiry_Date_to_One_Standard_Format_from_Server(ExpiryDate.Date)

                        FinalDateforPersonalizedToUpload = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, FinalDateforPersonalizedToUpload)
                        RSKEY.SetValue("LANG", FinalDateforPersonalizedToUpload)

                    End If

                Catch ex As Exception

                End Try
                Try
                    DepID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, "PAID")
                    UserId = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Txt_ClientName.Text)
                    RSKEY.SetValue("USERID", UserId)
                    RSKEY.SetValue("DPID", DepID)

                Catch ex As Exception

                End Try

                RSKEY.Close()

                Dim insertstudentquery As String = Nothing
                Try

                    Using acconnection As New OleDbConnection(Activation_Global_Variables.GetConnectionStringTree())
                        acconnection.Open()
                        insertstudentquery = ("Insert Into [Java_T] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[TMAID])" _
                                    + " values (?,?,?,?,?,?,?,?,?,?,?,?,?)")
                        Using command As New OleDbCommand(insertstudentquery, acconnection)
                            command.Parameters.AddWithValue("@CompID", CompID.ToString)
                            command.Parameters.AddWithValue("@FUID", FUID.ToString)
                            command.Parameters.AddWithValue("@RFID", RFID.ToString)
                            command.Parameters.AddWithValue("@WID", wid.ToString)
                            command.Parameters.AddWithValue("@UserId", UserId.ToString)
                            command.Parameters.AddWithValue("@OFID", CC_Exp.Day.ToString)
                            command.Parameters.AddWithValue("@MFID", CC_Exp.Month.ToString)
                            command.Parameters.AddWithValue("@YFID", CC_Exp.Year.ToString)
                            command.Parameters.AddWithValue("@Yahoo", Yahoo_EncryPass.ToString)
                            command.Parameters.AddWithValue("@UUID", UUID_EncryPass.ToString)
                            command.Parameters.AddWithValue("@KLID", If(KLID, String.Empty))
                            command.Parameters.AddWithValue("@Digit16", UniqueIdentifier.ToString)
                            command.Parameters.AddWithValue("@TMAID", If(TCAATMainID, String.Empty))
                            command.ExecuteNonQuery()
                        End Using
                        acconnection.Close()
                    End Using
                Catch ex As Exception

                End Try

            End If
        End If

    End Sub
    Private Sub Activate_Particular_Module_eCAATBI()


        Dim ActivationDate As Date


        Dim YahooUN As String = Nothing
        Dim UUID As String = Nothing


        Dim KLID As String = Nothing
        Dim ExpiryDate As Date
        Dim CurrenDate As Date

        Dim No_of_Days As Integer


        Dim CmdString As String
        CmdString = "select SerialNoKey_MST_eCAAT_BI.Activation_GeneratedDate,SerialNoKey_MST_New_Logic.SerialNo_NumericKey,SerialNoKey_MST_eCAAT_BI.No_of_Days_License ,DATEADD(day,SerialNoKey_MST_eCAAT_BI.No_of_Days_License,SerialNoKey_MST_eCAAT_BI.Activation_GeneratedDate) as [Expiry Date],DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()), " _
         & "datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,SerialNoKey_MST_eCAAT_BI.No_of_Days_License,SerialNoKey_MST_eCAAT_BI.Activation_GeneratedDate)) as [Diff date] " _
         & "from SerialNoKey_MST_eCAAT_BI " _
         & "Join SerialNoKey_MST_New_Logic " _
         & "on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT_BI.Sc_No and SerialNoKey_MST_eCAAT_BI.Generated_SerialNo = SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo"

        Dim CrmRd As SqlDataReader
        Dim FinalDateforPersonalizedToUpload As String
        Dim UserId As String
        Dim DPID As String
        Dim eCAATBIMainID As String
        Dim strPath As String
        Dim KeyLicenseDetails As String
        Dim Yahoo_EncryPass As String
        Dim UUID_EncryPass As String
        Dim RSKEY As Microsoft.Win32.RegistryKey
        Dim CC_Exp As CurrentDate
        Dim Day As String = Nothing


        Using CrmCnn As New SqlConnection(Activation_Global_Variables.CRM_Connection_String)
            CrmCnn.Open()
            Using SqlCmd As New SqlCommand(CmdString, CrmCnn)
                SqlCmd.Parameters.AddWithValue("@SerialNo", If(Master_SerialNumber, String.Empty))
                CrmRd = SqlCmd.ExecuteReader
                While CrmRd.Read()

                    ActivationDate = CrmRd(0)
                    YahooUN = CrmRd(1)
                    UUID = CrmRd(2)
                    ExpiryDate = CrmRd(3)
                    CurrenDate = CrmRd(4)
                    KLID = CrmRd(5)
                    Day = CrmRd(5)

                End While
                CrmRd.Close()
            End Using
            CrmCnn.Close()
        End Using

        If CurrenDate.Date > ExpiryDate.Date Then

            WINCER_PF.processThread.Close()
            MessageBox.Show("License Expired for Specified Serial Number.Please contact WinCAAT Support Team", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else

            Dim NowDate As Date
            NowDate = Now()
            If NowDate.Date <> CurrenDate.Date Then

                WINCER_PF.processThread.Close()
                MessageBox.Show("Please check your System date", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim UniqueIdentifier As String = Nothing
                eCAATBIMainID = Nothing
                UserId = Nothing
                Dim Yahoo As String
                Dim CompID As String
                Dim FUID As String
                Dim RFID As String
                Dim wid As String
                Dim DepID As String

                Dim CC_Act As CurrentDate
                Try
                    wid = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetMACAddress().Trim.ToString)
                Catch ex As Exception
                    wid = " "
                End Try

                strPath = "WinCAAT\Java_IB"


                If UserType = "0" Then
                    RSKEY = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
                ElseIf UserType = "1" Then
                    RSKEY = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
                End If

                RSKEY = RSKEY.CreateSubKey(strPath)

                Try

                    CompID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetMotherBoardID().Trim.ToString)
                Catch ex As Exception
                    CompID = " "
                End Try

                RSKEY.SetValue("CompID", CompID)


                Try

                    FUID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetProcessorId().ToString)
                Catch ex As Exception
                    FUID = " "
                End Try

                RSKEY.SetValue("FUID", FUID)

                Try

                    RFID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetVolumeSerial("C").ToString)
                Catch ex As Exception
                    RFID = " "
                End Try

                RSKEY.SetValue("RFID", RFID)
                RSKEY.SetValue("WID", wid)

                Try

                    CC_Exp.Day = CStr(ActivationDate.Day)
                    CC_Exp.Month = CStr(ActivationDate.Month)
                    CC_Exp.Year = CStr(ActivationDate.Year)
                    CC_Exp.Day = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, CC_Exp.Day)
                    CC_Exp.Month = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, CC_Exp.Month)
                    CC_Exp.Year = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, CC_Exp.Year)
                    RSKEY.SetValue("OFID", CC_Exp.Day)
                    RSKEY.SetValue("MFID", CC_Exp.Month)
                    RSKEY.SetValue("YFID", CC_Exp.Year)
                Catch ex As Exception


                End Try
                Yahoo_EncryPass = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, YahooUN)

                RSKEY.SetValue("Yahoo", Yahoo_EncryPass)
                UUID_EncryPass = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, UUID)

                RSKEY.SetValue("UUID", UUID_EncryPass)
                UniqueIdentifier = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Master_SerialNumber)
                RSKEY.SetValue("Digit16", UniqueIdentifier)
                eCAATBIMainID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, "eCAATBI_Active")
                RSKEY.SetValue("TBISID", eCAATBIMainID)
                KLID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, KLID)
                RSKEY.SetValue("KLID", KLID)
                Try
                    If CInt(Day) <= 0 Or Day = Nothing Then
                        NowDate = Date.Now
                        NowDate = NowDate.AddDays(0)
                        FinalDateforPersonalizedToUpload = NowDate.ToString("MM/dd/yyyy")

                        FinalDateforPersonalizedToUpload = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, FinalDateforPersonalizedToUpload)
                        RSKEY.SetValue("LANG", FinalDateforPersonalizedToUpload)
                    Else

                        FinalDateforPersonalizedToUpload = Update_Expiry_Date_to_One_Standard_Format_from_Server(ExpiryDate.Date)

                        FinalDateforPersonalizedToUpload = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, FinalDateforPersonalizedToUpload)
                        RSKEY.SetValue("LANG", FinalDateforPersonalizedToUpload)

                    End If

                Catch ex As Exception

                End Try
                Try
                    DepID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, "PAID")
                    UserId = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Txt_ClientName.Text)
                    RSKEY.SetValue("USERID", UserId)
                    RSKEY.SetValue("DPID", DepID)

                Catch ex As Exception

                End Try

                RSKEY.Close()

                Dim insertstudentquery As String = Nothing
                Try

                    Using acconnection As New OleDbConnection(Activation_Global_Variables.GetConnectionStringTree())
                        acconnection.Open()
                        insertstudentquery = ("Insert Into [Java_IB] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[TBISID])" _
                                    + " values (?,?,?,?,?,?,?,?,?,?,?,?,?)")
                        Using command As New OleDbCommand(insertstudentquery, acconnection)
                            command.Parameters.AddWithValue("@CompID", CompID.ToString)
                            command.Parameters.AddWithValue("@FUID", FUID.ToString)
                            command.Parameters.AddWithValue("@RFID", RFID.ToString)
                            command.Parameters.AddWithValue("@WID", wid.ToString)
                            command.Parameters.AddWithValue("@UserId", UserId.ToString)
                            command.Parameters.AddWithValue("@OFID", CC_Exp.Day.ToString)
                            command.Parameters.AddWithValue("@MFID", CC_Exp.Month.ToString)
                            command.Parameters.AddWithValue("@YFID", CC_Exp.Year.ToString)
                            command.Parameters.AddWithValue("@Yahoo", Yahoo_EncryPass.ToString)
                            command.Parameters.AddWithValue("@UUID", UUID_EncryPass.ToString)
                            command.Parameters.AddWithValue("@KLID", If(KLID, String.Empty))
                            command.Parameters.AddWithValue("@Digit16", UniqueIdentifier.ToString)
                            command.Parameters.AddWithValue("@TBISID", If(eCAATBIMainID, String.Empty))
                            command.ExecuteNonQuery()
                        End Using
                        acconnection.Close()
                    End Using
                Catch ex As Exception

                End Try

            End If
        End If

    End Sub
End Class
End Namespace
