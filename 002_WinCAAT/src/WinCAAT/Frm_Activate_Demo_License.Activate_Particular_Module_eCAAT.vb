Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.Text.RegularExpressions

Namespace WinCAAT
Partial Public Class Frm_Activate_Demo_License
    Inherits System.Windows.Forms.Form





    Private Sub Frm_Activate_Demo_License_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            System_Mother_Board = cHardware.GetMotherBoardID.Trim.ToString
        Catch ex As Exception
            System_Mother_Board = ""
        End Try
        Try
            System_Processor_ID = cHardware.GetProcessorId.Trim.ToString

        Catch ex As Exception
            System_Processor_ID = ""
        End Try
        Try
            System_VolumeSerial = cHardware.GetVolumeSerial("C").Trim.ToString
        Catch ex As Exception
            System_VolumeSerial = ""
        End Try
        Try
            System_MAC_Address = cHardware.GetMACAddress.Trim.ToString
        Catch ex As Exception
            System_MAC_Address = ""
        End Try

        Me.BringToFront()
        Me.Activate()

        Try


            TabControl1.TabPages.RemoveAt(1)
            Btn_ActivateSurrender.Text = "Verify && Activate"


        Catch ex As Exception
        End Try

    End Sub



    Private Function GetConnectionString_CRM() As String

        Dim GWINCER_CRM_DBValues As String = Nothing

        If GWINCER_CRM_DBValues = Nothing Then

            Return Activation_Global_Variables.CRM_Connection_String

        Else

            Return GWINCER_CRM_DBValues
        End If
    End Function

    Private Sub OpengREConnString_CRM()

        gWinUn_CRM = "CrmServiceUser"
        gWinPwd_CRM = "<password>"

        SQLDBConn = New SqlConnection
        SQLDBConn.ConnectionString = GetConnectionString_CRM()

        If SQLDBConn.State = ConnectionState.Open Then
            SQLDBConn.Close()
            SQLDBConn.Open()

        ElseIf SQLDBConn.State = ConnectionState.Closed Then
            SQLDBConn.Open()

        End If

    End Sub

    Private Sub ClosegREConnString_CRM()

        SQLDBConn = New SqlConnection
        SQLDBConn.ConnectionString = GetConnectionString_CRM()

        If SQLDBConn.State = ConnectionState.Open Then
            SQLDBConn.Close()

        End If

    End Sub

    Private Function DecryprJustMeBoth(ByRef gwinpwd As String, ByVal pTextToEncrypt As String) As String

        Try

            Dim Symmetric As New WinCAAT.Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
            Dim Data As New WinCAAT.Encryption.Data
            Data.Hex = pTextToEncrypt
            Dim decrypted As Encryption.Data
            decrypted = Symmetric.Decrypt(Data, New Encryption.Data(gwinpwd))

            DecryprJustMeBoth = decrypted.Text

        Catch

            DecryprJustMeBoth = Nothing

        End Try

    End Function

    Private Function EncryptJustMeBoth(ByRef gwinpwd As String, ByVal pTextToEncrypt As String) As String

        If gwinpwd.Length > 16 Then
            gwinpwd = gwinpwd.Substring(0, 16)
        End If

        If pTextToEncrypt.Trim.Length = 0 Then Return String.Empty

        Dim EncryptionKey As New WinCAAT.Encryption.Data(gwinpwd)
        Dim Symmetric As New WinCAAT.Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
        Dim encrypted As Encryption.Data
        encrypted = Symmetric.Encrypt(New WinCAAT.Encryption.Data(pTextToEncrypt), EncryptionKey)

        EncryptJustMeBoth = encrypted.ToHex

    End Function

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click

        Dim Fileloc As String = Activation_Global_Variables.gReHelpFile
        Help.ShowHelp(Me, Fileloc, HelpNavigator.Topic, "Activate_eCAAT.htm")

    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click

        Me.Close()


    End Sub

    Private Sub Txt_16DigitSerialNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_16DigitSerialNumber.KeyPress

        If e.KeyChar = Convert.ToChar(Keys.Back) Then
            Exit Sub
        End If

        If Len(Txt_16DigitSerialNumber.Text) = 4 Then
            Txt_16DigitSerialNumber.Text = Txt_16DigitSerialNumber.Text.Insert(4, "-")
            Txt_16DigitSerialNumber.SelectionStart = Txt_16DigitSerialNumber.TextLength
        ElseIf Len(Txt_16DigitSerialNumber.Text) = 9 Then
            Txt_16DigitSerialNumber.Text = Txt_16DigitSerialNumber.Text.Insert(9, "-")
            Txt_16DigitSerialNumber.SelectionStart = Txt_16DigitSerialNumber.TextLength
        ElseIf Len(Txt_16DigitSerialNumber.Text) = 14 Then
            Txt_16DigitSerialNumber.Text = Txt_16DigitSerialNumber.Text.Insert(14, "-")
            Txt_16DigitSerialNumber.SelectionStart = Txt_16DigitSerialNumber.TextLength
        End If

    End Sub

    Private Sub Btn_ActivateSurrender_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ActivateSurrender.Click


        Click_On_Activate_Formatted_System_Ok_Button()


    End Sub

    Private Function _1st_Step_of_Validation() As Boolean

        If Txt_ClientName.Text = Nothing Or Len(Txt_ClientName.Text.Trim) = 0 Then

            Activation_Global_Variables.EndProgressBar()

            MessageBox.Show("Specify the Client Name", "SELVETEC", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Return False
        Else
        End If

        If Txt_16DigitSerialNumber.Text = Nothing Then
            Activation_Global_Variables.EndProgressBar()

            MessageBox.Show("Specify the Serial Number", "SELVETEC", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        ElseIf Txt_16DigitSerialNumber.Text.Length <> 19 Then
            Activation_Global_Variables.EndProgressBar()

            MessageBox.Show("Specify a correct Serial Number", "SELVETEC", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Else
        End If
        Try
            If My.Computer.Network.IsAvailable Then
            Else
                Activation_Global_Variables.EndProgressBar()

                MessageBox.Show("There is no internet connection. Internet connection is required.", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        Catch ex As Exception
            Activation_Global_Variables.EndProgressBar()

            MessageBox.Show("There is no internet connection. Internet connection is required.", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End Try

    End Function
    Private Sub Txt_EmailID_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_EmailID.KeyDown

        If (e.KeyCode = Keys.Space) Then
            e.SuppressKeyPress = True
        End If

    End Sub

    Private Function Validate_EmailID_Format(ByVal EmailID As String) As Boolean
        Dim pattern As String = "^[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]@[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]\.[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$"
        Dim match As Match = Regex.Match(EmailID, pattern)
        If match.Success Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub Activate_Particular_Module_eCAAT()

        Dim myReader As SqlDataReader
        Dim Converted_ReadTime_in_Date As Date


        Dim Database_ProductKey As String = Nothing
        Dim NoofDays As String = Nothing

        Dim ServerDate_Expiry As Date
        Dim CurrentSystemDate As Date
        Dim Expiry_Date As String = Nothing

        Dim Free_Trial_For_Free_Training_Key As String = Nothing

        Dim strsql As String

        If Activation_Global_Variables.Free_Training_Key = "Training" Then
            strsql = "select DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE())," & _
                         "Demo_ProductKeys_Mst.SerialNo_NumericKey," & _
                         "Demo_Customers_Serial_Key_Mst.No_of_Days_License ," & _
                         "DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE())) as [Expiry Date]," & _
                         "DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()), " & _
                         "datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()))) as [Diff date] " & _
                         " from Demo_Customers_Serial_Key_Mst Join Demo_ProductKeys_Mst on Demo_Customers_Serial_Key_Mst.Product_ID  = Demo_ProductKeys_Mst.ID and" & _
                         " Demo_Customers_Serial_Key_Mst.Generated_SerialNo = Demo_ProductKeys_Mst.Generated_Key" & _
                         " where Demo_Customers_Serial_Key_Mst.Generated_SerialNo = @SerialNo and Demo_Customers_Serial_Key_Mst.Demo_CustID = @CustID and Demo_Customers_Serial_Key_Mst.ID = @SerialKeyID "


        ElseIf Activation_Global_Variables.Free_Training_Key = "Free Trial" Then

            strsql = "select DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE())," & _
                            "Demo_ProductKeys_Mst.SerialNo_NumericKey," & _
                            "Demo_Customers_Serial_Key_Mst.No_of_Days_License ," & _
                            "DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,Demo_Customers_Serial_Key_Mst.Registered_Date) as [Expiry Date]," & _
                            "DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()), " & _
                            "datediff (d, DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()),DATEADD(day,Demo_Customers_Serial_Key_Mst.No_of_Days_License,DATEADD(minute," & Activation_Global_Variables.Time_2_add_For_server & ",GETDATE()))) as [Diff date] " & _
                            " from Demo_Customers_Serial_Key_Mst Join Demo_ProductKeys_Mst on Demo_Customers_Serial_Key_Mst.Product_ID  = Demo_ProductKeys_Mst.ID and" & _
                            " Demo_Customers_Serial_Key_Mst.Generated_SerialNo = Demo_ProductKeys_Mst.Generated_Key" & _
                            " where Demo_Customers_Serial_Key_Mst.Generated_SerialNo = @SerialNo and Demo_Customers_Serial_Key_Mst.Demo_CustID = @CustID and Demo_Customers_Serial_Key_Mst.ID = @SerialKeyID "

        End If


        Using SQLDBConn As New SqlConnection(Activation_Global_Variables.CRM_Connection_String)

            SQLDBConn.Open()

            Using sqlcmd As New SqlCommand(strsql, SQLDBConn)

                sqlcmd.Parameters.AddWithValue("@SerialNo", Txt_16DigitSerialNumber.Text)
                sqlcmd.Parameters.AddWithValue("@CustID", CStr(EmailID_Holder_CustID))
                sqlcmd.Parameters.AddWithValue("@SerialKeyID", If(CStr(Activation_Global_Variables.Demo_Customers_Serial_Key_Mst_Cust_ID), String.Empty))

                myReader = sqlcmd.ExecuteReader

                While myReader.Read()

                    Converted_ReadTime_in_Date = myReader(0)

                    Database_ProductKey = myReader(1)
                    NoofDays = myReader(2)

                    ServerDate_Expiry = myReader(3)
                    CurrentSystemDate = myReader(4)
                    Expiry_Date = myReader(5)
                    Free_Trial_For_Free_Training_Key = myReader(5)

                End While

                myReader.Close()

            End Using

            SQLDBConn.Close()

        End Using


        If CurrentSystemDate.Date > ServerDate_Expiry.Date Then

            WINCER_PF.processThread.Close()

            MessageBox.Show("License Expired for Specified Serial Number.Please contact SelveTec Support Team", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Exit Sub
        End If


        Dim CurrentSystemUserInputDate As Date
        CurrentSystemUserInputDate = Now
        If CurrentSystemUserInputDate.Date = CurrentSystemDate.Date Then

        Else
            WINCER_PF.processThread.Close()

            MessageBox.Show("Please check your System date", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Exit Sub
        End If

        Dim sKey_Digit16 As String = Nothing
        Dim sKey_SidValue As String = Nothing
        Dim UserID As String = Nothing
        Dim WID As String

        Try
            WID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetMACAddress.Trim.ToString)
        Catch ex As Exception
            WID = " "
        End Try

        Dim GCompanyNAme As String
        GCompanyNAme = "WinCAAT\" & "Java_e"

        Dim sKey As RegistryKey
        If UserType = "0" Then
            sKey = Registry.CurrentUser.OpenSubKey("Software", True)
        ElseIf UserType = "1" Then
            sKey = Registry.LocalMachine.OpenSubKey("Software", True)
        End If

        sKey = sKey.CreateSubKey(GCompanyNAme)
        Dim CompId As String
        Try
            CompId = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetMotherBoardID.Trim.ToString)
        Catch ex As Exception
            CompId = " "
        End Try
        sKey.SetValue("CompID", CompId)

        Dim Processor_ID As String
        Try
            Processor_ID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetProcessorId.ToString)

        Catch ex As Exception
            Processor_ID = " "
        End Try
        sKey.SetValue("FUID", Processor_ID)

        Dim Motherboard_ID As String
        Try
            Motherboard_ID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, cHardware.GetVolumeSerial("C").ToString)

        Catch ex As Exception
            Motherboard_ID = " "
        End Try
        sKey.SetValue("RFID", Motherboard_ID)

        sKey.SetValue("WID", WID)

        Dim CurrentDate As New CurrentDate
        Try
            CurrentDate.Day = Converted_ReadTime_in_Date.Day
            CurrentDate.Month = Converted_ReadTime_in_Date.Month
            CurrentDate.Year = Converted_ReadTime_in_Date.Year

            CurrentDate.Day = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, CurrentDate.Day)
            CurrentDate.Month = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, CurrentDate.Month)
            CurrentDate.Year = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, CurrentDate.Year)

            sKey.SetValue("OFID", CurrentDate.Day)
            sKey.SetValue("MFID", CurrentDate.Month)
            sKey.SetValue("YFID", CurrentDate.Year)

        Catch ex As Exception

        End Try

        Dim EmailID As String
        EmailID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Database_ProductKey)
        sKey.SetValue("Yahoo", EmailID)

        Dim sessnid As String
        sessnid = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, NoofDays)
        sKey.SetValue("UUID", sessnid)

        sKey_Digit16 = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Txt_16DigitSerialNumber.Text)
        sKey.SetValue("Digit16", sKey_Digit16)

        sKey_SidValue = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, "eCAAT_Active")
        sKey.SetValue("MAINSID", sKey_SidValue)

        Dim langname As String

        Expiry_Date = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Expiry_Date)
        sKey.SetValue("KLID", Expiry_Date)

        Try
            If CInt(Free_Trial_For_Free_Training_Key) <= 0 Or Free_Trial_For_Free_Training_Key = Nothing Then
                CurrentSystemUserInputDate = DateTime.Now
                CurrentSystemUserInputDate = CurrentSystemUserInputDate.AddDays(0)
                langname = CurrentSystemUserInputDate.ToString("MM/dd/yyyy")
                langname = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, langname)
                sKey.SetValue("LANG", langname)
            Else

                langname = Update_Expiry_Date_to_One_Standard_Format_from_Server(ServerDate_Expiry.Date)

                langname = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, langname)
                sKey.SetValue("LANG", langname)

            End If
        Catch ex As Exception

        End Try
        Try

            Dim GWinLdgr As String
            GWinLdgr = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, "DEMO")

            UserID = EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, Txt_ClientName.Text)

            sKey.SetValue("USERID", UserID)
            sKey.SetValue("DPID", GWinLdgr)

        Catch ex As Exception

        End Try

        sKey.Close()

        Dim strSQLCommand As String = Nothing
        Try

            Using cnn As New OleDbConnection(Activation_Global_Variables.GetConnectionStringTree())
                cnn.Open()

                strSQLCommand = "Insert Into [Java_e] ([CompID],[FUID],[RFID],[WID],[UserId],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[MainSID]) " & _
                "values (?,?,?,?,?,?,?,?,?,?,?,?,?)"


                Using cmd As New OleDbCommand(strSQLCommand, cnn)
                    cmd.Parameters.AddWithValue("?", CompId.ToString)
                    cmd.Parameters.AddWithValue("?", Processor_ID.ToString)
                    cmd.Parameters.AddWithValue("?", Motherboard_ID.ToString)
                    cmd.Parameters.AddWithValue("?", WID.ToString)
                    cmd.Parameters.AddWithValue("?", UserID.ToString)
                    cmd.Parameters.AddWithValue("?", CurrentDate.Day.ToString)
                    cmd.Parameters.AddWithValue("?", CurrentDate.Month.ToString)
                    cmd.Parameters.AddWithValue("?", CurrentDate.Year.ToString)
                    cmd.Parameters.AddWithValue("?", EmailID.ToString)
                    cmd.Parameters.AddWithValue("?", sessnid.ToString)
                    cmd.Parameters.AddWithValue("?", Expiry_Date)
                    cmd.Parameters.AddWithValue("?", sKey_Digit16.ToString)
                    cmd.Parameters.AddWithValue("?", sKey_SidValue)
                    cmd.ExecuteNonQuery()
                End Using

                cnn.Close()
            End Using

        Catch ex As Exception

        End Try

    End Sub


End Class
End Namespace
