Imports System.Data.SqlClient
Imports System.IO
Imports System.Management
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.FileIO.FileSystem

Namespace WinCAAT
Partial Public Class frmactivation
    Inherits System.Windows.Forms.Form



    Private Sub GetActivationDatFile(ByVal filepath As String)

        If txtFootPrint = Nothing Then
            WINCER_PF.processThread.Close()
            MessageBox.Show("Please enter Foot print", "WINCER Key Generator", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        'Create Dat File

        Dim pfootprint As String = txtFootPrintFile
        Dim footprint As String = AES_Encrypt(pfootprint, gWinPwd)
        footprint = AES_Encrypt(footprint, gWinPwd)
        footprint = AES_Encrypt(footprint, gWinPwd)
        txtActivationCodeEncrypted = footprint

        '------------- Descrypt -------------

        Dim footprint1 As String = AES_Decrypt(footprint, gWinPwd)
        footprint1 = AES_Decrypt(footprint1, gWinPwd)
        footprint1 = AES_Decrypt(footprint1, gWinPwd)

        Dim Renewallicense As String = AES_Decrypt(footprint1, gWinPwd)

        Dim days As Integer
        '------------------------------------
        Try
            Dim content As String = Renewallicense
            Dim lines As Array
            lines = content.Split(vbCr)

            ActCLientName = lines(0)
            ActSerialNo = lines(1)
            ActNoOfDays = lines(2)
            ActMotherBoard = lines(3)
            ActProcessorID = lines(4)
            ACtMAC = lines(5)
            ActVolume = lines(6)

            Try
                days = CInt(lines(1).ToString.Substring(10, 3))

            Catch ex As Exception

            End Try


        Catch
            WINCER_PF.processThread.Close()
            MsgBox("Please Contact the Vendor", vbInformation)
            Exit Sub
        End Try

        ActCLientName = ActCLientName.Replace(vbLf, Nothing)
        ActSerialNo = ActSerialNo.Replace(vbLf, Nothing)
        ActNoOfDays = ActNoOfDays.Replace(vbLf, Nothing)

        '-----------this for wincer key generator-------------------------
        Dim LicenseFolder As String = pfFolderPath & "\PRISAREX\eCAAT\License"
        If Directory.Exists(LicenseFolder) Then
        Else
            Directory.CreateDirectory(LicenseFolder)
        End If
        DatFIleName = DatFIleName.Replace(".licinfo", "")
        '-------------------------------------------------------------------

        '--------------Create DATFILE-----------
        Try
            Dim DatFilePath As String

            Try
                DatFilePath = LicenseFolder & "\" & Trim(DatFIleName).ToString & ".dat"

            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try


            If File.Exists(DatFilePath) Then
                File.Delete(DatFilePath)

            Else
            End If

            Dim sw As StreamWriter = New StreamWriter(DatFilePath)
            sw.Write(txtActivationCodeEncrypted)
            sw.Close()
        Catch ex As Exception
            Exit Sub
        End Try

        EnableDisableCOntinue()
        '_____________________________________________________

    End Sub


    Private Sub Radio_Offline_CheckedChanged(sender As Object, e As EventArgs) Handles Radio_Online.CheckedChanged, Radio_Offline.CheckedChanged
        If Radio_Offline.Checked Then

            CmdGetACtivationCode.Text = "Generate Activation Code Request File"
            Btn_Verify_SerialNumber.Enabled = True
            CmdGetACtivationCode.Enabled = True
            Btn_Offline_Activate.Visible = True

        ElseIf Radio_Online.Checked Then

            Btn_Next.Enabled = True
            Btn_Verify_SerialNumber.Enabled = True
            CmdGetACtivationCode.Enabled = False
            Btn_Offline_Activate.Visible = False
            Btn_Next.Enabled = False

        End If
    End Sub


    Private Sub Txt_16DigitSerialNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_16DigitSerialNumber.KeyPress

        If e.KeyChar = Convert.ToChar(8) Then
            'allow any non numeric character to be backspaced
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

    Private Sub Get_Plan_Details_From_Server(ByVal _16digtNumber As String, ByVal _NumericKey As String)


        ''-------------------------------------------------------------------------------------------
        Dim App_Activation_Plans As String = Nothing

        If Check_for_Demo_Paid_License = 1 Then
            Using myServerConn As New SqlConnection(CRM_Connection_String)
                myServerConn.Open()

                Dim getAppsforActivation As String
                getAppsforActivation = "Select [eCAAT],[TCAAT],[eC_Template],[eCAAT_BI],[eCAAT_TS] from Demo_Customers_Serial_Key_Mst where Generated_SerialNo = @SerialNo and ID = @CustID "
                Using cmLicCount As New SqlCommand(getAppsforActivation)
                    cmLicCount.Connection = myServerConn
                    cmLicCount.Parameters.AddWithValue("@SerialNo", If(_16digtNumber, String.Empty))
                    cmLicCount.Parameters.AddWithValue("@CustID", If(CStr(Demo_Customers_Serial_Key_Mst_Cust_ID), String.Empty))
                    Dim rsd As SqlDataReader = cmLicCount.ExecuteReader
                    While rsd.Read
                        App_Activation_Plans = rsd(0) & "," & rsd(1) & "," & rsd(2) & "," & rsd(3) & "," & rsd(4)
                    End While
                    rsd.Close()
                End Using
                myServerConn.Close()
            End Using

        ElseIf Check_for_Demo_Paid_License = 2 Then

            If Radio_Online.Checked Then

                Using myServerConn As New SqlConnection(CRM_Connection_String)
                    myServerConn.Open()
                    Dim getAppsforActivation As String
                    getAppsforActivation = "Select [eCAAT],[TallyMenu],[eC_Template],[eCAAT_BI],[eCAAT_TS],[TC_Template],[sCAAT],[eCAAT_Pro],[TCAAT_Pro],[eCTemp_Pro],[TCTemp_Pro],[SCTemplate],[GMS] from SerialNoKey_MST_New_Logic where Generated_SerialNo = @SerialNo and SerialNo_NumericKeY = @NumericKey "
                    Using cmLicCount As New SqlCommand(getAppsforActivation)
                        cmLicCount.Connection = myServerConn
                        cmLicCount.Parameters.AddWithValue("@SerialNo", If(_16digtNumber, String.Empty))
                        cmLicCount.Parameters.AddWithValue("@NumericKey", If(_NumericKey, String.Empty))
                        Dim rsd As SqlDataReader = cmLicCount.ExecuteReader
                        While rsd.Read
                            App_Activation_Plans = rsd(0) & "," & rsd(1) & "," & rsd(2) & "," & rsd(3) & "," & rsd(4) & "," & rsd(5) & "," & rsd(6) & "," & rsd(7) & "," & rsd(8) & "," & rsd(9) & "," & rsd(10) & "," & rsd(11) & "," & rsd(12)
                        End While
                        rsd.Close()
                    End Using
                    myServerConn.Close()
                End Using

            ElseIf Radio_Offline.Checked Then
                App_Activation_Plans = New_SerialNo_Enable_Plans_For_Activation
            End If

        End If

        Dim Plan_details() As String = App_Activation_Plans.Split(",")

        If (Plan_details(0) = True And Chk_Activate_eCAAT.Checked) Or (Chk_Demo_eCAAT.Checked) Then
            Add_Registry_Values_to_each_Applications("WinCAAT\Java_e", 0, "eCAAT_Active")
        End If

        If (Plan_details(1) = True And Chk_Activate_TCAAT.Checked) Or (Chk_Demo_TCAAT.Checked) Then
        End If

        If (Plan_details(2) = True And Chk_Activate_eCTemplates.Checked) Or (Chk_Demo_eC_Template.Checked) Then
            Add_Registry_Values_to_each_Applications("WinCAAT\Java_CE", 2, "eCTemplate_Active")
        End If

        If (Plan_details(3) = True And Chk_Activate_eCAAT_BI.Checked) Or (Chk_Demo_eCAAT_BI.Checked) Then
        End If

        If (Plan_details(4) = True And Chk_Activate_eCAAT_TS.Checked) Or (Chk_Demo_eCAAT_TS.Checked) Then
        End If

        Try
            If (Plan_details(5) = True And Chk_Activate_TCTemplates.Checked) Or (Chk_Demo_TC_Template.Checked) Then
            End If
        Catch ex As Exception
        End Try

        Try
            If (Plan_details(6) = True And Chk_Activate_sCAAT.Checked) Then
                Add_Registry_Values_to_each_Applications("WinCAAT\Java_S", 6, "sCAAT_Active")
            End If
        Catch ex As Exception
        End Try

        Try
            If (Plan_details(7) = True And Chk_Activate_eCAAT_Pro.Checked) Then
                Add_Registry_Values_to_each_Applications("WinCAAT\Java_eP", 7, "eCAAT_Pro_Active")
            End If
        Catch ex As Exception
        End Try

        Try
            If (Plan_details(8) = True And Chk_Activate_TCAAT_Pro.Checked) Then
            End If
        Catch ex As Exception
        End Try

        Try
            If (Plan_details(9) = True And Chk_Activate_eCTemplatesPro.Checked) Then
                Add_Registry_Values_to_each_Applications("WinCAAT\Java_CEP", 9, "eCTemplatePro_Active")
            End If
        Catch ex As Exception
        End Try

        Try
            If (Plan_details(10) = True And Chk_Activate_TCTemplatesPro.Checked) Then
            End If
        Catch ex As Exception
        End Try

        Try
            If (Plan_details(11) = True And Chk_Activate_SCTemplate.Checked) Then
                Add_Registry_Values_to_each_Applications("WinCAAT\Java_SCT", 11, "sCTemplate_Active")
            End If
        Catch ex As Exception
        End Try

        Try
            If (Plan_details(12) = True And Chk_Activate_GSTCAAT.Checked) Then
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Add_Registry_Values_to_each_Applications(ByVal CreatedSubKeyName As String, ByVal App_Type As Integer, ByVal AccessRights As String)

        '------------------------Save_Serial_Height------------------------------------
        Dim Mainbox As String = Nothing
        Dim Fuid As String = Nothing
        Dim Rfid As String
        Dim wid As String
        Dim ofid As String
        Dim mfid As String
        Dim yfid As String
        Dim CreatedKey As RegistryKey


        '---------------------Create Date month and year in Encrypted Lincence Format--------------------
        If UserType = "0" Then
            CreatedKey = Registry.CurrentUser.OpenSubKey("Software", True)
        ElseIf UserType = "1" Then
            CreatedKey = Registry.LocalMachine.OpenSubKey("Software", True)
        End If

        '------Maker the registry path under the software folder. 
        CreatedKey = CreatedKey.CreateSubKey(CreatedSubKeyName)
        '-----------------------------------------------------------------------------------      

        'Create motherBoard

        Try
            Mainbox = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID.Trim.ToString)
        Catch
            Mainbox = " "
        End Try
        CreatedKey.SetValue("CompID", Mainbox)
        'Create Processor Id

        Try
            Fuid = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId.ToString)
        Catch
            Fuid = " "
        End Try
        CreatedKey.SetValue("FUID", Fuid)
        'Create Volume Serial number

        Try
            Rfid = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString)
        Catch
            Rfid = " "
        End Try

        CreatedKey.SetValue("RFID", Rfid)
        'create mac Address
        Try
            wid = EncryptJustMeBoth(gWinPwd, cHardware.GetMACAddress.Trim.ToString)
        Catch
            wid = " "
        End Try
        CreatedKey.SetValue("WID", wid)

        Try
            ofid = System.DateTime.Now.Day.ToString
            mfid = System.DateTime.Now.Month.ToString
            yfid = System.DateTime.Now.Year.ToString
            ofid = EncryptJustMeBoth(gWinPwd, ofid)
            mfid = EncryptJustMeBoth(gWinPwd, mfid)
            yfid = EncryptJustMeBoth(gWinPwd, yfid)
            CreatedKey.SetValue("OFID", ofid)
            CreatedKey.SetValue("MFID", mfid)
            CreatedKey.SetValue("YFID", yfid)
        Catch
        End Try


        '--------------------------------------------
        Dim SerialNO As String = EncryptJustMeBoth(gWinPwd, ptxtActSerialNo.ToString)
        '-------------------------Password_update-----------------------------
        CreatedKey.SetValue("Yahoo", SerialNO)
        '---------------------------------------------------------------------
        Dim vpassword As String = EncryptJustMeBoth(gWinPwd, mintTrialPeriod.ToString)
        CreatedKey.SetValue("UUID", vpassword)
        Dim Expiry_Date As String
        Try
            Expiry_Date = Update_Expiry_Date_to_One_Standard_Format_from_Server(Date.Now.AddDays(mintTrialPeriod))
            Expiry_Date = EncryptJustMeBoth(gWinPwd, Expiry_Date)
            CreatedKey.SetValue("LANG", Expiry_Date)
        Catch
        End Try

        Try
            CreatedKey.SetValue("KLID", EncryptJustMeBoth(gWinPwd, pCboActivationDays)) 'No.of Days 
        Catch
        End Try

        Dim Digit16 As String = EncryptJustMeBoth(gWinPwd, Dig16SerialNo.Replace("_", "-"))
        CreatedKey.SetValue("Digit16", Digit16)

        Dim Demo_Signature As String
        Dim ClientName As String

        If Check_for_Demo_Paid_License = 1 Then

            Demo_Signature = EncryptJustMeBoth(gWinPwd, "DEMO")

            ClientName = EncryptJustMeBoth(gWinPwd, txt_DemoClientName.Text)
            CreatedKey.SetValue("USERID", ClientName)
            CreatedKey.SetValue("DPID", Demo_Signature)


        ElseIf Check_for_Demo_Paid_License = 2 Then


            Demo_Signature = EncryptJustMeBoth(gWinPwd, "PAID")

            ClientName = EncryptJustMeBoth(gWinPwd, txtGKClientName.Text)
            CreatedKey.SetValue("USERID", ClientName)
            CreatedKey.SetValue("DPID", Demo_Signature)

        End If

        If App_Type = 0 Then
            CreatedKey.SetValue("MAINSID", EncryptJustMeBoth_Global(gWinPwd, AccessRights)) 'eCAAT = Java_e
        ElseIf App_Type = 1 Then
            CreatedKey.SetValue("TMAID", EncryptJustMeBoth_Global(gWinPwd, AccessRights)) 'TCAAT = Java_T
        ElseIf App_Type = 2 Then
            CreatedKey.SetValue("eCTAID", EncryptJustMeBoth_Global(gWinPwd, AccessRights)) 'eCTemplate = Java_CE
        ElseIf App_Type = 3 Then
            CreatedKey.SetValue("TBISID", EncryptJustMeBoth_Global(gWinPwd, AccessRights)) 'TCAAT_BI = Java_TB
        ElseIf App_Type = 4 Then
            CreatedKey.SetValue("TTSID", EncryptJustMeBoth_Global(gWinPwd, AccessRights)) 'TCAAT_TS = Java_TG
        ElseIf App_Type = 5 Then
            CreatedKey.SetValue("TCTAID", EncryptJustMeBoth_Global(gWinPwd, AccessRights)) 'TCTemplates = Java_E
        ElseIf App_Type = 6 Then
            CreatedKey.SetValue("SSID", EncryptJustMeBoth_Global(gWinPwd, AccessRights)) 'sCAAT = Java_S
        ElseIf App_Type = 7 Then
            CreatedKey.SetValue("MAINSIDPro", EncryptJustMeBoth_Global(gWinPwd, AccessRights)) 'eCAAT Pro = Java_e
        ElseIf App_Type = 8 Then
            CreatedKey.SetValue("TMAIDPro", EncryptJustMeBoth_Global(gWinPwd, AccessRights)) 'TCAAT Pro = Java_T
        ElseIf App_Type = 9 Then
            CreatedKey.SetValue("eCTPAID", EncryptJustMeBoth_Global(gWinPwd, AccessRights)) 'eCTemplate Pro = Java_CE
        ElseIf App_Type = 10 Then
            CreatedKey.SetValue("TCTPAID", EncryptJustMeBoth_Global(gWinPwd, AccessRights)) 'TCTemplate Pro = Java_E
        ElseIf App_Type = 11 Then
            CreatedKey.SetValue("SCTID", EncryptJustMeBoth_Global(gWinPwd, AccessRights)) 'sCTemplate = Java_SCT
        ElseIf App_Type = 12 Then
            CreatedKey.SetValue("GSTID", EncryptJustMeBoth_Global(gWinPwd, AccessRights)) 'GSTCAAT = Java_STA
        End If

        CreatedKey.Close()

    End Sub

    Private Sub Delete_License_Folder_Details_From_Progamdata()

        Try
            Dim paymentpath As String = pfFolderPath & "\PRISAREX\eCAAT\License"
            If Directory.Exists(paymentpath) Then

                Dim s As String() = Directory.GetFiles(paymentpath)
                For Each foundFile As String In s
                    System.IO.File.Delete(foundFile)
                Next

            End If
        Catch ex As Exception
        End Try

    End Sub

End Class


End Namespace
