Imports System.IO
Imports System.Linq
Imports System.Management
Imports System.Net.NetworkInformation
Imports System.Runtime.InteropServices

' No Namespace statement: the class stands in the global namespace of WinCAAT.exe (root namespace empty), where
' the add-in, which references the desktop program, uses it too.

''' <summary>
''' Hardware ids of this computer, which the licence binds to. On Windows they come from WMI; on
''' other systems (Mono, where System.Management does nothing) from the kernel: DMI board serial
''' or /etc/machine-id, the CPUID signature and feature bits from /proc/cpuinfo, the network
''' card's MAC address, and the file-system id of the root volume.
''' </summary>
Public Class cHardware

    Private Shared ReadOnly IsWindows As Boolean = (Environment.OSVersion.Platform = PlatformID.Win32NT)

    ''' <summary>Serial number of the main board.</summary>
    Public Shared Function GetMotherBoardID() As String
        If IsWindows Then Return Wmi("SELECT SerialNumber FROM Win32_BaseBoard", "SerialNumber")
        For Each f As String In {"/sys/class/dmi/id/board_serial", "/sys/class/dmi/id/product_uuid", "/etc/machine-id", "/var/lib/dbus/machine-id"}
            Try
                Dim v As String = File.ReadAllText(f).Trim()
                If v.Length > 0 Then Return v
            Catch ex As Exception
            End Try
        Next
        Return String.Empty
    End Function

    ''' <summary>Processor id as Windows shows it: CPUID(1) EDX feature bits and EAX signature, 16 hex digits.</summary>
    Public Shared Function GetProcessorId() As String
        If IsWindows Then Return Wmi("SELECT ProcessorId FROM Win32_Processor", "ProcessorId")
        Try
            Dim info As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each line As String In File.ReadAllLines("/proc/cpuinfo")
                If line.Trim().Length = 0 Then Exit For
                Dim i As Integer = line.IndexOf(":"c)
                If i > 0 AndAlso Not info.ContainsKey(line.Substring(0, i).Trim()) Then info(line.Substring(0, i).Trim()) = line.Substring(i + 1).Trim()
            Next
            Dim family As Integer = CInt(info("cpu family")), model As Integer = CInt(info("model"))
            Dim stepping As Integer = CInt(info("stepping"))
            ' EAX: stepping, model, family, with the extended model/family fields.
            Dim eax As Integer = stepping Or ((model And &HF) << 4) Or (Math.Min(family, 15) << 8)
            If family >= 6 Then eax = eax Or ((model >> 4) << 16)
            If family > 15 Then eax = eax Or ((family - 15) << 20)
            ' EDX: the feature flags of CPUID leaf 1, in bit order (Linux names).
            Dim edxFlags As String() = {"fpu", "vme", "de", "pse", "tsc", "msr", "pae", "mce", "cx8", "apic", "", "sep", "mtrr", "pge", "mca", "cmov", "pat", "pse36", "pn", "clflush", "", "dts", "acpi", "mmx", "fxsr", "sse", "sse2", "ss", "ht", "tm", "ia64", "pbe"}
            Dim flags As String() = If(info.ContainsKey("flags"), info("flags").Split(" "c), New String() {})
            Dim edx As UInteger = 0
            For bit As Integer = 0 To 31
                If edxFlags(bit).Length > 0 AndAlso flags.Contains(edxFlags(bit)) Then edx = edx Or (1UI << bit)
            Next
            Return edx.ToString("X8") & eax.ToString("X8")
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>MAC address of the first working network card, as "00:11:22:33:44:55".</summary>
    Public Shared Function GetMACAddress() As String
        If IsWindows Then Return Wmi("SELECT MACAddress FROM Win32_NetworkAdapterConfiguration WHERE IPEnabled = True", "MACAddress")
        Try
            For Each nic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces().OrderByDescending(Function(n) n.OperationalStatus = OperationalStatus.Up)
                If nic.NetworkInterfaceType = NetworkInterfaceType.Loopback Then Continue For
                Dim mac As Byte() = nic.GetPhysicalAddress().GetAddressBytes()
                If mac.Length = 6 AndAlso mac.Any(Function(b) b <> 0) Then
                    Return String.Join(":", mac.Select(Function(b) b.ToString("X2")))
                End If
            Next
        Catch ex As Exception
        End Try
        Return String.Empty
    End Function

    ''' <summary>Serial number of the volume of drive letter Drive ("C"); elsewhere the id of the root file system.</summary>
    Public Shared Function GetVolumeSerial(Optional ByVal Drive As String = "C") As String
        If IsWindows Then Return Wmi("SELECT VolumeSerialNumber FROM Win32_LogicalDisk WHERE DeviceID = '" & Drive.TrimEnd(":"c) & ":'", "VolumeSerialNumber")
        Try
            ' struct statvfs (64-bit Linux): eleven 8-byte fields, f_fsid is the 9th.
            Dim buf As IntPtr = Marshal.AllocHGlobal(256)
            Try
                If statvfs("/", buf) = 0 Then
                    Return (Marshal.ReadInt64(buf, 64) And &HFFFFFFFFL).ToString("X8")
                End If
            Finally
                Marshal.FreeHGlobal(buf)
            End Try
        Catch ex As Exception
        End Try
        Return String.Empty
    End Function

    <DllImport("libc", SetLastError:=True)>
    Private Shared Function statvfs(ByVal path As String, ByVal buf As IntPtr) As Integer
    End Function

    Private Shared Function Wmi(ByVal query As String, ByVal prop As String) As String
        Try
            Using searcher As New ManagementObjectSearcher(query)
                For Each mo As ManagementObject In searcher.Get()
                    Dim v As Object = mo(prop)
                    If v IsNot Nothing AndAlso v.ToString().Trim().Length > 0 Then Return v.ToString().Trim()
                Next
            End Using
        Catch ex As Exception
        End Try
        Return String.Empty
    End Function
End Class
