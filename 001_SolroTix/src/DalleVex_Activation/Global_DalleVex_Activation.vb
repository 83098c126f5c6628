' Collects a machine fingerprint and registration details for license activation. It also checks
' the license stored under the current user's registry key to decide which ribbon groups and menus
' are shown, and it talks to the license server to check for updates and download patches.
' Client_Details builds a filled instance from hardware probes, network lookups and the registry.
' Read_Registry_For_License_Details decrypts the stored values with gWinPwd, checks the expiry
' date, then compares the stored motherboard and processor IDs with the live ones.
' Check_for_Desk_Audit_Updates posts through MakePostRequest, and DownloadAndInstallUpdate saves
' the installer and returns its path without running it. Option Compare Text makes every = string
' comparison in this file case-insensitive, including the hardware ID match.
Option Compare Text

Imports System.Management
Imports System.Net
Imports System.Net.Http
Imports System.Text
Imports System.IO
Imports Microsoft.Win32
Imports Newtonsoft.Json
Imports System.Threading.Tasks

Namespace DalleVex_Activation
Public Class Global_DalleVex_Activation
    ''' <summary>
    ''' Client_Details sets all fourteen of these properties on the new instance it returns, so the
    ''' instance works as a plain data carrier for the activation payload.
    ''' </summary>
    Public Property NameOfClient As String
    Public Property SerialNumber As String
    Public Property RegEmailId As String
    Public Property RegPassword As String
    Public Property MotherBoard As String
    Public Property ProcessorID As String
    Public Property VolumeSerial As String
    Public Property MacAddress As String
    Public Property OperatingSystem As String
    Public Property SystemName As String
    Public Property VersionNumber As String
    Public Property SysIpAddress As String
    Public Property PublicIpAddress As String
    Public Property MSOfficeVersion As String

    ''' <summary>
    ''' Builds and returns a new instance rather than filling Me, so the caller's own property
    ''' values are ignored. Hardware IDs fall back to "NotAvailable", while OS, IP and Office values
    ''' stay Nothing or "" when their lookups fail.
    ''' </summary>
    Public Function Client_Details(ByVal NameOfClient As String, ByVal SerialNumber As String,
                                  ByVal RegEmailId As String, ByVal RegPassword As String, ByVal VersionNumber As String) As Global_DalleVex_Activation
        Dim PrtMotherBoard As String = Nothing
        Dim PrtProcessor As String = Nothing
        Dim PrtVolume As String = Nothing
        Dim PrtMac As String = Nothing
        Dim PrtOperating As String = Nothing
        Dim PrtCurrentUser As String = Nothing
        Dim PrtSystemIpAddress As String = Nothing
        Dim PrtPublicIpAddress As String = Nothing
        Dim PrtMSOfficeVersion As String = Nothing

        ' Each probe on cHardware is called again for the check and for the value, so the stored
        ' ID is the result of the last call.
        If cHardware.GetMotherBoardID.Trim.ToString = "" Or cHardware.GetMotherBoardID.Trim.ToString Is Nothing Then
            PrtMotherBoard = "NotAvailable"
        Else
            PrtMotherBoard = cHardware.GetMotherBoardID.Trim.ToString
        End If

        If cHardware.GetProcessorId.Trim.ToString = "" Or cHardware.GetProcessorId.Trim.ToString Is Nothing Then
            PrtProcessor = "NotAvailable"
        Else
            PrtProcessor = cHardware.GetProcessorId.Trim.ToString
        End If

        ' The drive letter is fixed to C, and unlike the other IDs this value is not trimmed.
        If cHardware.GetVolumeSerial("C").ToString = "" Or cHardware.GetVolumeSerial("C").ToString Is Nothing Then
            PrtVolume = "NotAvailable"
        Else
            PrtVolume = cHardware.GetVolumeSerial("C").ToString
        End If

        If cHardware.GetMACAddress.Trim.ToString = "" Or cHardware.GetMACAddress.Trim.ToString Is Nothing Then
            PrtMac = "NotAvailable"
        Else

            PrtMac = cHardware.GetMACAddress.Trim.ToString
        End If

        Try
            ' Produces text such as the OS full name followed by ": 64 Bit". If the lookup throws,
            ' PrtOperating stays Nothing.
            If System.Environment.Is64BitOperatingSystem Then
                PrtOperating = My.Computer.Info.OSFullName + ": " + "64 Bit"
            Else
                PrtOperating = My.Computer.Info.OSFullName + ": " + "32 Bit"
            End If
        Catch ex As Exception

        End Try

        If System.Environment.MachineName.ToString = "" Or System.Environment.MachineName.ToString Is Nothing Then
            PrtCurrentUser = "NotAvailable"
        Else
            ' Combines machine and user as MACHINE/user, for example "PC01/jdoe".
            PrtCurrentUser = System.Environment.MachineName & "/" + System.Environment.UserName
        End If

        Try
            Dim strHostName As String = Dns.GetHostName()
            ' Takes only the first address the host lookup returns, which can be IPv4 or IPv6. Any
            ' failure leaves an empty string.
            PrtSystemIpAddress = Dns.GetHostByName(strHostName).AddressList(0).ToString
        Catch ex As Exception
            PrtSystemIpAddress = ""
        End Try

        Try
            Dim externalip As String = New WebClient().DownloadString("http://checkip.dyndns.org/")
            ' Keeps the first dotted-quad pattern found in the page text. If there is no match,
            ' indexing (0) throws and the Catch sets "".
            externalip = (New Text.RegularExpressions.Regex("\d{1,3}\.\d{1,3}\.\d{1,3}\.\d{1,3}")).Matches(externalip)(0).ToString()
            PrtPublicIpAddress = externalip
        Catch ex As Exception
            PrtPublicIpAddress = ""
        End Try

        Try
            ' Reads the CurVer subkey under the Excel ProgID. If either key is missing, the
            ' chained OpenSubKey throws and PrtMSOfficeVersion stays Nothing.
            Dim regExcel = My.Computer.Registry.ClassesRoot.OpenSubKey("Excel.Application", False).OpenSubKey("CurVer", False)

            ' GetValue("") reads the key's default value, which holds the registered version
            ' ProgID text.
            PrtMSOfficeVersion = regExcel.GetValue("").ToString
            regExcel.Close()
        Catch ex As Exception

        End Try

        Dim DalleVexApp As New Global_DalleVex_Activation
        DalleVexApp.NameOfClient = NameOfClient
        DalleVexApp.SerialNumber = SerialNumber
        DalleVexApp.RegEmailId = RegEmailId
        DalleVexApp.RegPassword = RegPassword
        DalleVexApp.MotherBoard = PrtMotherBoard
        DalleVexApp.ProcessorID = PrtProcessor
        DalleVexApp.VolumeSerial = PrtVolume
        DalleVexApp.MacAddress = PrtMac
        DalleVexApp.OperatingSystem = PrtOperating
        DalleVexApp.SystemName = PrtCurrentUser
        DalleVexApp.VersionNumber = VersionNumber
        DalleVexApp.SysIpAddress = PrtSystemIpAddress
        DalleVexApp.PublicIpAddress = PrtPublicIpAddress
        DalleVexApp.MSOfficeVersion = PrtMSOfficeVersion

        Return DalleVexApp
    End Function
    ''' <summary>
    ''' Decides the ribbon state in order. An expired or unreadable date shows only the license
    ''' entry and disables the menus. An updates flag of 1 hides the working groups and returns.
    ''' Otherwise the groups are unhidden and the stored motherboard and processor IDs must match
    ''' the live ones. Any exception falls back to the no-license state.
    ''' </summary>
    Public Shared Sub Read_Registry_For_License_Details()

        Try

            Dim keySoftware As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\" & Reg_Key, True)
            If Not keySoftware Is Nothing Then

                Dim _JAYEid As String = Nothing
                Dim _ACTID As String = Nothing
                Dim _EXPID As String = Nothing
                Dim _Updates As String = Nothing


                ' A missing value defaults to 0, which becomes the string "0" before decryption.
                _JAYEid = keySoftware.GetValue("UUID", 0)
                _ACTID = keySoftware.GetValue("ACTID", 0)
                _EXPID = keySoftware.GetValue("EXPID", 0)

                Try
                    _Updates = keySoftware.GetValue("Upds", 0)
                    _Updates = DecryprJustMeBoth_Global(gWinPwd, _Updates)
                Catch ex As Exception

                End Try
                _JAYEid = DecryprJustMeBoth_Global(gWinPwd, _JAYEid)
                _ACTID = DecryprJustMeBoth_Global(gWinPwd, _ACTID)
                _EXPID = DecryprJustMeBoth_Global(gWinPwd, _EXPID)

                Dim _Activationdate As DateTime
                ' A failed parse leaves DateTime.MinValue, so an undecryptable or absent expiry
                ' compares as earlier than today and takes the no-license branch.
                If DateTime.TryParse(_ACTID, _Activationdate) Then
                End If
                Dim _Expirydate As DateTime
                If DateTime.TryParse(_EXPID, _Expirydate) Then
                End If

                ' The license counts as expired only when the expiry date is strictly before
                ' today's date, so a license expiring today still passes.
                If DateTime.Compare(_Expirydate, Now.Date) < 0 Then

                    Globals.Ribbons.Ribbon1.eCAATEnt.Visible = True
                    Hide_eCAAT_Groups()
                    Disable_eCAAT_Menus_on_No_License()
                Else
                    ' The string is compared numerically. A non-numeric value throws, and the
                    ' outer Catch then applies the no-license state.
                    If _Updates = 1 Then
                        Globals.Ribbons.Ribbon1.eCAATEnt.Visible = True
                        Globals.Ribbons.Ribbon1.Group_Curate.Visible = False
                        Globals.Ribbons.Ribbon1.Group_Profile.Visible = False
                        Globals.Ribbons.Ribbon1.Group_Analyse.Visible = False
                        Globals.Ribbons.Ribbon1.Group_Sampling.Visible = False
                        Globals.Ribbons.Ribbon1.Group_Investigate.Visible = False
                        Globals.Ribbons.Ribbon1.Group_Utilities.Visible = False
                        Globals.Ribbons.Ribbon1.Grp_Analysis.Visible = False
                        Exit Sub
                    Else
                        Globals.Ribbons.Ribbon1.eCAATEnt.Visible = True
                        unHide_eCAAT_Groups()
                        Enable_eCAAT_Menus_on_No_License()
                    End If
                End If

                Dim readStatus As String = _JAYEid
                ' Expects the decrypted UUID in the form motherboard~processor~volume, for example
                ' "MB1~CPU1~VOL1".
                Dim dbsplit As String() = readStatus.Split("~"c)
                Dim dbMotherboard As String = Nothing
                Dim dbProcessor As String = Nothing
                Dim dbVolume As String = Nothing
                Dim dbMacAddress As String = Nothing
                Dim dbKeyValue As String = Nothing
                Dim dbCheck As Integer = 0

                Try
                    ' With fewer than three parts, indexing stops early and the remaining fields
                    ' stay Nothing, so a short UUID cannot reach the match count of 2.
                    dbMotherboard = dbsplit(0)
                    dbProcessor = dbsplit(1)
                    dbVolume = dbsplit(2)
                Catch ex As Exception

                End Try


                ' Despite its name, dbMacAddress holds the live motherboard ID, and dbKeyValue
                ' holds the live processor ID. Both use the same "NotAvailable" fallback as
                ' Client_Details, so the stored and live values are built the same way.
                If cHardware.GetMotherBoardID.Trim.ToString = "" Or cHardware.GetMotherBoardID.Trim.ToString Is Nothing Then
                    dbMacAddress = "NotAvailable"
                Else
                    dbMacAddress = cHardware.GetMotherBoardID.Trim.ToString
                End If

                If cHardware.GetProcessorId.Trim.ToString = "" Or cHardware.GetProcessorId.Trim.ToString Is Nothing Then
                    dbKeyValue = "NotAvailable"
                Else
                    dbKeyValue = cHardware.GetProcessorId.Trim.ToString
                End If

                If dbMacAddress = dbMotherboard Then
                    dbCheck = dbCheck + 1
                End If

                If dbKeyValue = dbProcessor Then
                    dbCheck = dbCheck + 1
                End If

                ' Both IDs must match. For example, a matching motherboard with a different
                ' processor gives dbCheck = 1, which marks the key as duplicated.
                If dbCheck = 2 Then

                Else
                    ' Writes an encrypted FAID marker into the license key before applying the
                    ' no-license state.
                    keySoftware.SetValue("FAID", EncryptJustMeBoth_Global(gWinPwd, "Duplicate_Registry"))
                    Globals.Ribbons.Ribbon1.eCAATEnt.Visible = True
                    Hide_eCAAT_Groups()
                    Disable_eCAAT_Menus_on_No_License()
                    Exit Sub
                End If

                keySoftware.Close()
            Else

                ' No license key under the current user means no license.
                Globals.Ribbons.Ribbon1.eCAATEnt.Visible = True
                Hide_eCAAT_Groups()
                Disable_eCAAT_Menus_on_No_License()
            End If

        Catch ex As Exception
            Globals.Ribbons.Ribbon1.eCAATEnt.Visible = True
            Hide_eCAAT_Groups()
            Disable_eCAAT_Menus_on_No_License()
        End Try

    End Sub

    ''' <summary>
    ''' Pings the host part of the DalleVexServer setting with a 3000 ms timeout. An invalid URI, a
    ''' ping failure or any other exception gives False.
    ''' </summary>
    Public Shared Function IsInternetAvailable() As Boolean
        Try
            Using ping As New Net.NetworkInformation.Ping()
                Dim reply = ping.Send(New Uri(My.Settings.DalleVexServer).Host, 3000)
                Return reply.Status = Net.NetworkInformation.IPStatus.Success
            End Using
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Removes the eCAAT subtree under Software. The False argument means a missing subtree raises
    ''' no error. If Software cannot be opened, the resulting exception is swallowed and Finally
    ''' skips Close.
    ''' </summary>
    Public Shared Sub Delete_Registry()
        Dim regkey As RegistryKey
        regkey = Registry.CurrentUser.OpenSubKey("Software", True)

        Try
            regkey.DeleteSubKeyTree("eCAAT", False)
        Catch ex As Exception

        Finally
            If regkey IsNot Nothing Then regkey.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Posts data as a UTF-8 JSON body and returns the response body whatever the status code. Only
    ''' HttpRequestException is turned into "", so other exceptions such as a cancelled task reach
    ''' the caller. The caller owns the HttpClient and its headers.
    ''' </summary>
    Public Async Function MakePostRequest(ByVal session As HttpClient, ByVal url As String, ByVal data As String) As Task(Of String)
        Try
            ' Ensure TLS 1.2 protocol is used
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

            Dim content As New StringContent(data, Encoding.UTF8, "application/json")

            ' Send the POST request and await the response
            Dim response As HttpResponseMessage = Await session.PostAsync(url, content)

            ' Read the response content as a string
            Dim responseContent As String = Await response.Content.ReadAsStringAsync()

            ' Return the response content
            Return responseContent
        Catch ex As HttpRequestException
            ' Return an empty string on request failure
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Reads the encrypted serial from SKeyID, defaulting to "0" when the key or value is missing,
    ''' and decrypts it. It then posts serial, myVersion and product name to the updates handler
    ''' with the serial as a Token header. A blank reply is normalised to "".
    ''' </summary>
    Public Shared Async Function Check_for_Desk_Audit_Updates() As Task(Of String)
        Dim sKey As String = Nothing
        Dim ProductName As String = "eCAAT"

        Dim regkey As RegistryKey
        regkey = Registry.CurrentUser.OpenSubKey("Software\" & Reg_Key & "", True)

        If regkey IsNot Nothing Then
            sKey = regkey.GetValue("SKeyID", "0")
            regkey.Close()
        Else
            sKey = "0"
        End If
        sKey = DecryprJustMeBoth_Global(gWinPwd, sKey)

        ' The JSON is built by concatenation, so the three values go into the body exactly as they
        ' are.
        Dim json As String = "{""SerialNumber"":""" & sKey & """,""VersionNumber"":""" & myVersion & """,""ProductName"":""" & ProductName & """}"
        ' A throwaway instance is needed only because MakePostRequest is an instance method.
        Dim iDeskObj As New Global_DalleVex_Activation
        Dim headers As New Dictionary(Of String, String) From {
                {"Token", sKey}
                }

        Using session As New HttpClient()
            session.DefaultRequestHeaders.Add("Token", sKey)

            ' The handler name is passed as a query string on ServerUrls.Updates.
            Dim response As String = Await iDeskObj.MakePostRequest(session, ServerUrls.Updates + "?handler=VerifyUpdatestatus", json)

            ' If the response is empty, return an empty string
            If Not String.IsNullOrWhiteSpace(response) Then
                Return response
            Else
                Return ""
            End If
        End Using
    End Function

    ''' <summary>
    ''' Returns either the full path of the saved installer or a string starting with "Error: ", so
    ''' callers must check that prefix rather than catch exceptions.
    ''' </summary>
    Public Shared Async Function DownloadAndInstallUpdate(ByVal url As String, Setupversion As String) As Task(Of String)
        Try
            ' Define the download folder and file path
            Dim downloadFolder As String = pfFolderPath & "\PRISAREX\eCAAT\"
            If Not Directory.Exists(downloadFolder) Then
                Directory.CreateDirectory(downloadFolder)
            End If

            ' For example, Setupversion "2.1" gives eCAAT_Setup_patch_2.1.exe inside the download
            ' folder.
            Dim setupFilePath As String = Path.Combine(downloadFolder, "eCAAT_" & "Setup_patch_" & Setupversion & ".exe")

            ' Delete existing file if present
            If File.Exists(setupFilePath) Then
                ' Removing any earlier file of the same name means a failed download leaves no
                ' stale installer behind under that name.
                File.Delete(setupFilePath)
            End If

            ' Use HttpClient to download (handles follow-redirects automatically)
            Using Client As New HttpClient()
                Client.DefaultRequestHeaders.UserAgent.ParseAdd("Mozilla/5.0") ' Mimic browser
                ' ResponseHeadersRead returns once the headers arrive, so the body is streamed to
                ' disk instead of being buffered in memory.
                Using response As HttpResponseMessage = Await Client.GetAsync(url, HttpCompletionOption.ResponseHeadersRead)
                    ' A non-success status throws here, and the outer Catch turns it into the
                    ' "Error: " result before any file is written.
                    response.EnsureSuccessStatusCode()

                    ' Stream content to file
                    Using stream As Stream = Await response.Content.ReadAsStreamAsync()
                        ' FileShare.None keeps other processes from opening the installer while it
                        ' is being written.
                        Using fileStream As New FileStream(setupFilePath, FileMode.Create, FileAccess.Write, FileShare.None)
                            Await stream.CopyToAsync(fileStream)
                        End Using
                    End Using
                End Using
            End Using

            ' Do not launch the installer here. Just return the path.
            Return setupFilePath
        Catch ex As Exception
            ' Return the error message
            Return "Error: " & ex.Message
        End Try
    End Function
End Class
End Namespace
