' Gathers details about the running machine and sends them to Mixpanel as a user profile update,
' then as a tracked event. Add_MixPanel builds an OS string, an IPv4 address and a network-card
' address with the private shared helpers. It uses MixPanel_serialkey as the identity for both
' requests, so the profile and the event belong to the same user.
Option Compare Text
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports Microsoft.Win32.TaskScheduler
Imports SolroTix.MixpanelAnalytics
Partial Public Class GlobalFunctions
    Private Structure CurrentDate
        Dim Day As String
        Dim Month As String
        Dim Year As String
    End Structure
    ''' <summary>
    ''' Maps a two-digit month such as "03" to "MAR"; an unpadded "3" falls into Case Else, which
    ''' assigns nothing, so the function returns Nothing.
    ''' </summary>
    Private Shared  Function Get_Month_from_Number(ByVal Month_Num As String) As String
        Select Case Month_Num
            Case "01"
                Get_Month_from_Number = "JAN"
            Case "02"
                Get_Month_from_Number = "FEB"
            Case "03"
                Get_Month_from_Number = "MAR"
            Case "04"
                Get_Month_from_Number = "APR"
            Case "05"
                Get_Month_from_Number = "MAY"
            Case "06"
                Get_Month_from_Number = "JUN"
            Case "07"
                Get_Month_from_Number = "JUL"
            Case "08"
                Get_Month_from_Number = "AUG"
            Case "09"
                Get_Month_from_Number = "SEP"
            Case "10"
                Get_Month_from_Number = "OCT"
            Case "11"
                Get_Month_from_Number = "NOV"
            Case "12"
                Get_Month_from_Number = "DEC"
            Case Else
        End Select
    End Function
    ''' <summary>
    ''' Returns the first IPv4 address DNS reports for this host's own name, skipping IPv6 entries,
    ''' or the text "Unknown" when there is none.
    ''' </summary>
    Private Shared  Function GetLocalIPAddress() As String
        Dim host = System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName())
        For Each ip In host.AddressList
            If ip.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then
                Return ip.ToString()
            End If
        Next
        Return "Unknown"
    End Function

    ''' <summary>
    ''' Takes the hardware address of the first interface that is up and not loopback, as hex digits
    ''' without separators.
    ''' </summary>
    Private Shared  Function GetMachineIdentifier() As String
        Dim macAddress = System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces() _
                   .FirstOrDefault(Function(nic) nic.OperationalStatus = System.Net.NetworkInformation.OperationalStatus.Up AndAlso
                                                  nic.NetworkInterfaceType <> System.Net.NetworkInformation.NetworkInterfaceType.Loopback)?.GetPhysicalAddress().ToString()

        ' With no such interface a new random GUID is returned, so the identifier then changes on
        ' every call.
        Return If(macAddress, Guid.NewGuid().ToString())
    End Function

End Class



Partial Public Class GlobalFunctions
Public Shared  Async Function Add_MixPanel(ByVal EventName As String, ByVal panelname As String, ByVal Menuname As String) As Task

        Dim OSVersion As String = Nothing
        Dim platform As String = Nothing
        ' If reading the OS name fails, OSVersion stays Nothing and is sent that way; otherwise it
        ' reads like "<OS name>:64 Bit".
        Try
            If System.Environment.Is64BitOperatingSystem Then
                platform = "64 Bit"
            Else
                platform = "32 Bit"
            End If

            OSVersion = My.Computer.Info.OSFullName + ":" + platform

        Catch ex As Exception
        End Try
        ' Runs before the reads of MixPanel_serialkey and MixPanel_SerialExpiryDate below.
        GlobalFunctions.Get_SerialKey()
        Dim sessionInfo = New With {
.MachineName = Environment.MachineName,
.UserName = Environment.UserName,
.OSVersion = OSVersion,
.IPAddress = GlobalFunctions.GetLocalIPAddress(),
.MachineId = GlobalFunctions.GetMachineIdentifier()
}
        Dim client As MixpanelClient
        client = New MixpanelClient(GlobalVariable1.Mixpanel_TokenId)

        ' The profile is awaited before the event is sent, and client errors are not caught, so
        ' they reach the caller.
        Await client.SetUserProfileAsync(GlobalFunctions.MixPanel_serialkey, New Dictionary(Of String, Object) From {
    {"MacAddress", sessionInfo.MachineId},
    {"$Lic_Expired", GlobalFunctions.MixPanel_SerialExpiryDate},
    {"$Version_Used", GlobalVariable1.myVersion},
    {"Ip_address", sessionInfo.IPAddress},
    {"Operating_System", sessionInfo.OSVersion}
})

        ' Track an event


        Await client.TrackEventAsync(EventName, GlobalFunctions.MixPanel_serialkey, New Dictionary(Of String, Object) From {
    {"Panel_name", panelname},
    {"Menu Name", Menuname}
})

    End Function

    
End Class
