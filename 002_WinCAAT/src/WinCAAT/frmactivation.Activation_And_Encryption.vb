Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports PRISAREX_PF
Imports WinCAAT.Encryption
Imports System.Data.SqlClient

Namespace WinCAAT
Partial Public Class frmactivation
    Inherits System.Windows.Forms.Form



    Private Function Check_No_of_Days_Available_for_the_Module() As Integer
        Dim No_of_days As New List(Of Long)
        Dim Generated_Date As New List(Of Date)
        Dim RDR As SqlDataReader
        Dim Qry As String = Nothing
        Dim Days As Long
        Using CRM_Conn As New SqlConnection(Activation_Global_Variables.CRM_Connection_String)
            CRM_Conn.Open()
            Qry = Nothing
            Qry = "select   SerialNoKey_MST_eCAAT.No_of_Days_License as [eCAAT_Days], " & _
            "SerialNoKey_MST_TCAAT.No_of_Days_License as [TCAAT_Days], " & _
            "SerialNoKey_MST_eCTemplate.No_of_Days_License as [Auto_eCAAT_Days], " & _
            "SerialNoKey_MST_eCAAT_BI.No_of_Days_License as [eCAATBI_Days], " & _
            "SerialNoKey_MST_eCAAT_TS.No_of_Days_License as [eCAATTS_Days], " & _
            "SerialNoKey_MST_TCTemplate.No_of_Days_License as [Auto_TCAAT_Days], " & _
            "SerialNoKey_MST_sCAAT.No_of_Days_License as [SCAAT_Days], " & _
            "SerialNoKey_MST_eCAAT_Pro.No_of_Days_License as [eCAATPro_Days], " & _
            "SerialNoKey_MST_TCAAT_Pro.No_of_Days_License as [TCAATPro_Days], " & _
            "SerialNoKey_MST_eCTemplate_pro.No_of_Days_License as [AutoeCAATPro_Days], " & _
            "SerialNoKey_MST_TCTemplate_pro.No_of_Days_License as [AutoTCAATPro_Days], " & _
            "SerialNoKey_MST_SCTemplate.No_of_Days_License as [AutoSCAAT_Days], " & _
            "SerialNoKey_MST_GMS.No_of_Days_License as [GSTCAAT_Days] " & _
            "from SerialNoKey_MST_New_Logic  Join SerialNoKey_MST_eCAAT on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT.Sc_No and SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_eCAAT.Generated_SerialNo  " & _
            "Join SerialNoKey_MST_TCAAT on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCAAT.Sc_No and SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_TCAAT.Generated_SerialNo  " & _
            "Join SerialNoKey_MST_eCTemplate on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCTemplate.Sc_No and SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_eCTemplate.Generated_SerialNo  " & _
            "Join SerialNoKey_MST_eCAAT_BI on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT_BI.Sc_No and SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_eCAAT_BI.Generated_SerialNo  " & _
            "Join SerialNoKey_MST_eCAAT_TS on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT_TS.Sc_No and SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_eCAAT_TS.Generated_SerialNo  " & _
            "Join SerialNoKey_MST_TCTemplate on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCTemplate.Sc_No and SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_TCTemplate.Generated_SerialNo  " & _
            "Join SerialNoKey_MST_sCAAT on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_sCAAT.Sc_No and SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_sCAAT.Generated_SerialNo  " & _
            "Join SerialNoKey_MST_eCAAT_Pro on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT_Pro.Sc_No and SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_eCAAT_Pro.Generated_SerialNo  " & _
            "Join SerialNoKey_MST_TCAAT_Pro on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCAAT_Pro.Sc_No and SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_TCAAT_Pro.Generated_SerialNo  " & _
            "Join SerialNoKey_MST_eCTemplate_pro on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCTemplate_pro.Sc_No and SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_eCTemplate_pro.Generated_SerialNo  " & _
            "Join SerialNoKey_MST_TCTemplate_pro on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCTemplate_pro.Sc_No and SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_TCTemplate_pro.Generated_SerialNo  " & _
            "Join SerialNoKey_MST_SCTemplate on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_SCTemplate.Sc_No and SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_SCTemplate.Generated_SerialNo  " & _
            "Join SerialNoKey_MST_GMS on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_GMS.Sc_No and SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_GMS.Generated_SerialNo  " & _
            "where SerialNoKey_MST_New_Logic.Generated_SerialNo =@SerialNo and SerialNoKey_MST_New_Logic.Activation_status = 0"
            Using Cmd As New SqlCommand(Qry, CRM_Conn)
                Cmd.Parameters.AddWithValue("@SerialNo", Me.Txt_16DigitSerialNumber.Text)
                RDR = Cmd.ExecuteReader
                Do While RDR.Read
                    No_of_days.Add(RDR(0))
                    No_of_days.Add(RDR(1))
                    No_of_days.Add(RDR(2))
                    No_of_days.Add(RDR(3))
                    No_of_days.Add(RDR(4))
                    No_of_days.Add(RDR(5))
                    No_of_days.Add(RDR(6))
                    No_of_days.Add(RDR(7))
                    No_of_days.Add(RDR(8))
                    No_of_days.Add(RDR(9))
                    No_of_days.Add(RDR(10))
                    No_of_days.Add(RDR(11))
                    No_of_days.Add(RDR(12))
                Loop

                RDR.Close()
            End Using

            Qry = Nothing
            Qry = "select   SerialNoKey_MST_eCAAT.SerialNo_GeneratedDate as [eCAAT Serial key Generated], " & _
            "SerialNoKey_MST_TCAAT.SerialNo_GeneratedDate as [TCAAT Serial key Generated], " & _
            "SerialNoKey_MST_eCTemplate.SerialNo_GeneratedDate as [Auto Serial key Generated], " & _
            "SerialNoKey_MST_eCAAT_BI.SerialNo_GeneratedDate as [eCAATBI Serial key Generated], " & _
            "SerialNoKey_MST_eCAAT_TS.SerialNo_GeneratedDate as [eCAATTS Serial key Generated], " & _
            "SerialNoKey_MST_TCTemplate.SerialNo_GeneratedDate as [Auto Serial key Generated], " & _
            "SerialNoKey_MST_sCAAT.SerialNo_GeneratedDate as [SCAAT Serial key Generated], " & _
            "SerialNoKey_MST_eCAAT_Pro.SerialNo_GeneratedDate as [eCAATPro Serial key Generated], " & _
            "SerialNoKey_MST_TCAAT_Pro.SerialNo_GeneratedDate as [TCAATPro Serial key Generated], " & _
            "SerialNoKey_MST_eCTemplate_pro.SerialNo_GeneratedDate as [AutoeCAATPro Serial key Generated], " & _
            "SerialNoKey_MST_TCTemplate_pro.SerialNo_GeneratedDate as [AutoTCAATPro Serial key Generated], " & _
            "SerialNoKey_MST_SCTemplate.SerialNo_GeneratedDate as [AutoSCAAT Serial key Generated], " & _
            "SerialNoKey_MST_GMS.SerialNo_GeneratedDate as [GSTCAAT Serial key Generated] " & _
            "from SerialNoKey_MST_New_Logic  Join SerialNoKey_MST_eCAAT on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT.Sc_No and SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_eCAAT.Generated_SerialNo  " & _
            "Join SerialNoKey_MST_TCAAT on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCAAT.Sc_No and SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_TCAAT.Generated_SerialNo  " & _
            "Join SerialNoKey_MST_eCTemplate on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCTemplate.Sc_No and SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_eCTemplate.Generated_SerialNo  " & _
            "Join SerialNoKey_MST_eCAAT_BI on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT_BI.Sc_No and SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_eCAAT_BI.Generated_SerialNo  " & _
            "Join SerialNoKey_MST_eCAAT_TS on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT_TS.Sc_No and SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_eCAAT_TS.Generated_SerialNo  " & _
            "Join SerialNoKey_MST_TCTemplate on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCTemplate.Sc_No and SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_TCTemplate.Generated_SerialNo  " & _
            "Join SerialNoKey_MST_sCAAT on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_sCAAT.Sc_No and SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_sCAAT.Generated_SerialNo  " & _
            "Join SerialNoKey_MST_eCAAT_Pro on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT_Pro.Sc_No and SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_eCAAT_Pro.Generated_SerialNo  " & _
            "Join SerialNoKey_MST_TCAAT_Pro on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCAAT_Pro.Sc_No and SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_TCAAT_Pro.Generated_SerialNo  " & _
            "Join SerialNoKey_MST_eCTemplate_pro on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCTemplate_pro.Sc_No and SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_eCTemplate_pro.Generated_SerialNo  " & _
            "Join SerialNoKey_MST_TCTemplate_pro on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCTemplate_pro.Sc_No and SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_TCTemplate_pro.Generated_SerialNo  " & _
            "Join SerialNoKey_MST_SCTemplate on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_SCTemplate.Sc_No and SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_SCTemplate.Generated_SerialNo  " & _
            "Join SerialNoKey_MST_GMS on SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_GMS.Sc_No and SerialNoKey_MST_New_Logic.Generated_SerialNo = SerialNoKey_MST_GMS.Generated_SerialNo  " & _
            "where SerialNoKey_MST_New_Logic.Generated_SerialNo =@SerialNo and SerialNoKey_MST_New_Logic.Activation_status = 0"
            Using Cmd As New SqlCommand(Qry, CRM_Conn)
                Cmd.Parameters.AddWithValue("@SerialNo", Me.Txt_16DigitSerialNumber.Text)
                RDR = Cmd.ExecuteReader
                Do While RDR.Read
                    Generated_Date.Add(RDR(0))
                    Generated_Date.Add(RDR(1))
                    Generated_Date.Add(RDR(2))
                    Generated_Date.Add(RDR(3))
                    Generated_Date.Add(RDR(4))
                    Generated_Date.Add(RDR(5))
                    Generated_Date.Add(RDR(6))
                    Generated_Date.Add(RDR(7))
                    Generated_Date.Add(RDR(8))
                    Generated_Date.Add(RDR(9))
                    Generated_Date.Add(RDR(10))
                    Generated_Date.Add(RDR(11))
                    Generated_Date.Add(RDR(12))
                Loop

                RDR.Close()
            End Using
            CRM_Conn.Close()

        End Using
        Try
            Days = No_of_days.Max
        Catch ex As Exception

        End Try
        Try
            Serial_Key_Generated_in_CRM = Generated_Date.Min
        Catch ex As Exception

        End Try

        Return Days

    End Function
    Private Sub CmdACtivation_Click()

        Dim strClientname As String = ""
        Dim strDisplayClientName As String = ""
        Dim strSerialNo As String = ""
        Dim strDisplaySerialNo As String = ""
        Dim strNoOfDays As String = ""
        Dim strDisplayNoOfDays As String = ""
        Dim strGeneratedFootPrint As String = ""
        Dim strMotherBoardNo As String = ""
        Dim strProcessorNo As String = ""
        Dim strSystemMACAddress As String = ""
        Dim strHardDisk As String = ""
        Dim NoOfDaysGeneratedFromSerialNumber As Integer
        Dim strActivationCode As String
        Dim strFingerPrintWindowBase64 As String
        Dim strFingerPrintWindowBase64Decr As String
        Dim strDecoded As String
        strActivationCode = ptxtActivationCode
        strDecoded = AES_Decrypt(strActivationCode, Activation_Global_Variables.gWinPwd)
        strDecoded = AES_Decrypt(strDecoded, Activation_Global_Variables.gWinPwd)
        strDecoded = AES_Decrypt(strDecoded, Activation_Global_Variables.gWinPwd)
        Dim DecryptActivationCode = AES_Decrypt(strDecoded, Activation_Global_Variables.gWinPwd)
        Try
            Dim myArrayList As Array = DecryptActivationCode.Split(vbCrLf)


            strDisplayClientName = myArrayList(0)
            strDisplaySerialNo = myArrayList(1).ToString.Trim
            strDisplayNoOfDays = myArrayList(2).ToString.Trim
            strMotherBoardNo = myArrayList(3).ToString.Trim
            strProcessorNo = myArrayList(4).ToString.Trim
            strSystemMACAddress = myArrayList(5).ToString.Trim
            strHardDisk = myArrayList(6).ToString.Trim
            Try
                NoOfDaysGeneratedFromSerialNumber = myArrayList(1).ToString.Substring(10, 3)
            Catch ex As Exception

            End Try

        Catch ex As Exception
            processThread.Close()
            MsgBox("Please Contact the Vendor", MsgBoxStyle.Information)
            Exit Sub
        End Try

        strClientname = strDisplayClientName
        strSerialNo = strDisplaySerialNo.ToString.Trim
        strNoOfDays = strDisplayNoOfDays.ToString.Trim
        strGeneratedFootPrint = GetFootPrint(strClientname, strSerialNo, strNoOfDays)

        strFingerPrintWindowBase64 = strGeneratedFootPrint
        strFingerPrintWindowBase64Decr = strFingerPrintWindowBase64
        strFingerPrintWindowBase64Decr = AES_Decrypt(strFingerPrintWindowBase64, Activation_Global_Variables.gWinPwd)

        If String.Compare(strFingerPrintWindowBase64Decr, DecryptActivationCode) = 0 Then
            Console.WriteLine("True")
        Else
            Console.WriteLine("False")
        End If

        'Keep this part secret From Public
        If strFingerPrintWindowBase64Decr = DecryptActivationCode Then
            'continue with the Activation Process
            ptxtActivationCLientName = strClientname


            ptxtActSerialNo = strSerialNo
            pCboActivationDays = strNoOfDays
            mintTrialPeriod = CInt(pCboActivationDays)

            Try
                Dim arrHardware As New ArrayList()
                arrHardware.AddRange(strCompID.Split(","c))

                If arrHardware.Contains(EncryptJustMeBoth(Activation_Global_Variables.gWinPwd, ptxtActSerialNo)) Then
                    processThread.Close()
                    lblVKStatus.Text = "Please Contact Vendor for Serial Number"
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

            If AuthorizeComputer(Activation_Global_Variables.gWinPwd.ToString, ptxtActivationCLientName.ToString, ptxtActSerialNo.ToString, ptxtActivationCode.ToString) = True Then

                CmdACtivation.Enabled = False
                btnTestKey.Enabled = True
                CmdCancel.Enabled = False
            Else
                CmdACtivation.Enabled = False
                btnTestKey.Enabled = False
                CmdCancel.Enabled = True

            End If

        Else

            processThread.Close()
            MsgBox("Please Contact the Vendor", MsgBoxStyle.Information)
            Exit Sub
        End If

    End Sub
    Public Function AES_Encrypt(ByVal input As String, ByVal pass As String) As String
        Dim AES As New RijndaelManaged
        Dim Hash_AES As New MD5CryptoServiceProvider
        Dim encrypted As String = ""
        Try
            Dim hash(31) As Byte

            Dim temp As Byte() = Hash_AES.ComputeHash(ASCIIEncoding.ASCII.GetBytes(pass))

            Array.Copy(temp, 0, hash, 0, 16)

            Array.Copy(temp, 0, hash, 15, 16)

            AES.Key = hash

            AES.Mode = Security.Cryptography.CipherMode.ECB

            Dim DESEncrypter As ICryptoTransform = AES.CreateEncryptor

            Dim Buffer As Byte() = ASCIIEncoding.ASCII.GetBytes(input)

            encrypted = Convert.ToBase64String(DESEncrypter.TransformFinalBlock(Buffer, 0, Buffer.Length))

            Return encrypted

        Catch ex As Exception
        End Try

    End Function
    Public Function AES_Decrypt(ByVal input As String, ByVal pass As String) As String
        Dim AES As New RijndaelManaged
        Dim Hash_AES As New MD5CryptoServiceProvider
        Dim decrypted As String = ""
        Try
            Dim hash(31) As Byte

            Dim temp As Byte() = Hash_AES.ComputeHash(System.Text.ASCIIEncoding.ASCII.GetBytes(pass))

            Array.Copy(temp, 0, hash, 0, 16)

            Array.Copy(temp, 0, hash, 15, 16)

            AES.Key = hash

            AES.Mode = Security.Cryptography.CipherMode.ECB

            Dim DESDecrypter As ICryptoTransform = AES.CreateDecryptor

            Dim buffer As Byte() = Convert.FromBase64String(input)

            decrypted = ASCIIEncoding.ASCII.GetString(DESDecrypter.TransformFinalBlock(buffer, 0, buffer.Length))

            Return decrypted

        Catch ex As Exception
        End Try

    End Function

    Private Function GetFootPrint(ClientName As String, SerialNum As String, NoOfDays As String) As String
        Try

            Dim sHDSerial As String
            Dim MotherBoardID As String
            Dim ProcessorID As String
            Dim MACAddress As String

            Dim strString As String

            Try
                MotherBoardID = cHardware.GetMotherBoardID().Trim
            Catch ex As Exception
                MotherBoardID = " "
            End Try
            Try
                ProcessorID = cHardware.GetProcessorId().Trim

            Catch ex As Exception
                ProcessorID = " "

            End Try
            Try
                MACAddress = cHardware.GetMACAddress().Trim

            Catch ex As Exception
                MACAddress = " "

            End Try

            Try

                sHDSerial = cHardware.GetVolumeSerial("C").Trim
            Catch ex As Exception
                sHDSerial = " "

            End Try
            strString = ClientName + vbCrLf + SerialNum + vbCrLf + NoOfDays + vbCrLf + MotherBoardID + vbCrLf + ProcessorID + vbCrLf +
                      MACAddress + vbCrLf + sHDSerial
            Dim strECryptString, strECryptString1, strEDecryptString1, strEDecryptString2 As String

            strECryptString = AES_Encrypt(strString, Activation_Global_Variables.gWinPwd)

            strECryptString1 = AES_Encrypt(strECryptString, Activation_Global_Variables.gWinPwd)

            strECryptString1 = AES_Encrypt(strECryptString1, Activation_Global_Variables.gWinPwd)
            strECryptString1 = AES_Encrypt(strECryptString1, Activation_Global_Variables.gWinPwd)
            strEDecryptString1 = AES_Decrypt(strECryptString1, Activation_Global_Variables.gWinPwd)
            strEDecryptString1 = AES_Decrypt(strEDecryptString1, Activation_Global_Variables.gWinPwd)
            strEDecryptString1 = AES_Decrypt(strEDecryptString1, Activation_Global_Variables.gWinPwd)


            strEDecryptString2 = AES_Decrypt(strEDecryptString1, Activation_Global_Variables.gWinPwd)


            Return strECryptString
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Function
    Private Function EncryptJustMeBoth(ByRef gwinpwd As String, pTextToEncrypt As String) As String


        If gwinpwd.Length > 16 Then
            gwinpwd = gwinpwd.Substring(0, 16)
        End If

        If pTextToEncrypt.Trim.Length = 0 Then
            Return String.Empty
        End If

        Dim key As New Data(gwinpwd)
        Dim sym As New Symmetric(Symmetric.Provider.Rijndael, True)
        Dim encrypted As Data = sym.Encrypt(New Data(pTextToEncrypt), key)
        Return encrypted.ToHex
    End Function
    Private Function DecryprJustMeBoth(ByRef gwinpwd As String, pTextToEncrypt As String) As String
        Try
            Dim sym As Symmetric = New Symmetric(Symmetric.Provider.Rijndael, True)
            Dim encrypted As Data = New Data()
            encrypted.Hex = pTextToEncrypt
            Dim text As Data = sym.Decrypt(encrypted, New Data(gwinpwd))
            Return text.Text
        Catch
            Return Nothing
        End Try

    End Function
    Public Function GetMeCorrectly(strSource As String) As String
        Dim strDisplayName As String
        strDisplayName = DecryptString(Activation_Global_Variables.gWinPwd, strSource)
        strDisplayName = strDisplayName.ToString
        Return strDisplayName

    End Function
    Private Function DecryptString(ByRef pPassPhrase As String, pHexStream As String) As String
        Try
            Dim sym As New Symmetric(Symmetric.Provider.Rijndael, True)
            Dim encrypted As New Data
            encrypted.Text = pHexStream
            encrypted.Hex = encrypted.ToHex
            Return encrypted.Hex
        Catch
            Return Nothing
        End Try
    End Function
    Private Sub CmdCancel_Click(sender As Object, e As EventArgs) Handles CmdCancel.Click
        Me.Close()
        Activation_Global_Variables.EndProgressBar()
    End Sub
    Public Sub CreatePage(ByVal HTMLTitle As String, ByVal HTMLText As String, ByVal HTMLFileName As String)
        myCOn = Nothing
        FileToDelete = Environment.CurrentDirectory() & "\" & HTMLFileName & "_" & Me.txtGetActSerialNo.Text & ".html"
        strFile = Nothing
        strFile = "<html>" & vbCrLf
        strFile = strFile & "<head>" & vbCrLf
        strFile = strFile & "<title>" & HTMLTitle & "</title>" & vbCrLf
        strFile = strFile & "</head><body>" & vbCrLf

        myCOn = myCOn & "Hello eCAAT Support Team," + System.Environment.NewLine + " Please send the Activation Details for " + System.Environment.NewLine
        strFile = strFile & "</p>" & "Hello eCAAT Support Team," + System.Environment.NewLine + " Please send the Activation Details for " + System.Environment.NewLine

        strFile = strFile & "<br>" & vbCrLf

        strFile = strFile & "<TABLE WIDTH=""100"" BGCOLOR=""#B6EBFF"" BORDER=""3"" CELLSPACING=""4"" CELLPADDING = ""4"" WORD-BREAK:BREAK-ALL;  >" & vbCrLf
        strFile = strFile & "<tr>" & vbCrLf
        strFile = strFile & "<td align=center>&nbsp;Client Name</td>" & vbCrLf
        strFile = strFile & "<td align=Left>" & Me.txtGKClientName.Text & "</td>" & vbCrLf
        myCOn = myCOn & vbCrLf & "Client Name : " & Me.txtGKClientName.Text + System.Environment.NewLine
        strFile = strFile & "</tr>" & vbCrLf
        strFile = strFile & "<tr>" & vbCrLf
        strFile = strFile & "<td align=center>&nbsp;Serial Number</td>" & vbCrLf
        strFile = strFile & "<td align=Left>" & Me.txtGetActSerialNo.Text & "</td>" & vbCrLf
        strFile = strFile & "</tr>" & vbCrLf
        myCOn = myCOn & vbCrLf & "Serial Number : " & Me.txtGetActSerialNo.Text + System.Environment.NewLine
        strFile = strFile & "<tr>" & vbCrLf
        strFile = strFile & "<td align=center>&nbsp;License Period</td>" & vbCrLf
        strFile = strFile & "<td align=Left>" & Me.CboDays.Text & "</td>" & vbCrLf
        strFile = strFile & "</tr>" & vbCrLf
        myCOn = myCOn & vbCrLf & "License Period : " & Me.CboDays.Text + System.Environment.NewLine
        strFile = strFile & "<tr>" & vbCrLf
        strFile = strFile & "<td align=center>&nbsp;Foot Print</td>" & vbCrLf
        strFile = strFile & "<td align=Left>" & Me.txtGeneratedKey.Text & "</td>" & vbCrLf
        strFile = strFile & "</tr>" & vbCrLf
        myCOn = myCOn & vbCrLf & "Foot Print : " & Me.txtGeneratedKey.Text + System.Environment.NewLine

        strFile = strFile & "</p>" & "Thanks" & "<p>" & vbCrLf
        strFile = strFile & "<br>" & vbCrLf
        myCOn = myCOn & vbCrLf & "Thanks" + System.Environment.NewLine

        strFile = strFile & "</table>" & vbCrLf
        strFile = strFile & "<br>" & vbCrLf
        strFile = strFile & "<p>Please mail these details to <a href=""mailto:support@vendor.example?subject=Please send the Activation Code for eCAAT 2013"">Support@vendor.example</a> to recieve the activation code.</p>" & vbCrLf
        strFile = strFile & "</body></html>"

        If File.Exists(FileToDelete) Then
            File.Delete(FileToDelete)
        End If

        Dim sw As New IO.StreamWriter(FileToDelete)

        sw.WriteLine(strFile)

        sw.Close()

        ExecuteFile(FileToDelete)
    End Sub
    Public Function SaveTextToFile(ByVal strData As String, ByVal FullPath As String, Optional ByVal ErrInfo As String = "") As Boolean
        Dim bAns As Boolean = False
        Dim objReader As StreamWriter = Nothing
        Try
            objReader = New StreamWriter(FullPath)
            objReader.Write(strData)
            objReader.Close()
            bAns = True
        Catch Ex As Exception
            ErrInfo = Ex.Message
        Finally
            If objReader IsNot Nothing Then
                Try
                    objReader.Dispose()
                Catch
                End Try
            End If
        End Try

        Return bAns
    End Function

End Class
End Namespace
