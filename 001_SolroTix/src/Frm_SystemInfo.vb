Option Compare Text

''' <summary>System Info: shows the computer, operating system, memory and Excel details.</summary>
Public Class Frm_SystemInfo

    Private Sub Frm_SystemInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim info As New List(Of String())
        info.Add({"Computer Name", Environment.MachineName})
        info.Add({"User Name", Environment.UserName})
        info.Add({"Operating System", My.Computer.Info.OSFullName & " (" & Environment.OSVersion.VersionString & ")"})
        info.Add({"64-bit Operating System", Environment.Is64BitOperatingSystem.ToString})
        info.Add({"Processors", Environment.ProcessorCount.ToString})
        info.Add({"Total Physical Memory (MB)", (My.Computer.Info.TotalPhysicalMemory \ (1024UL * 1024UL)).ToString})
        info.Add({"Available Physical Memory (MB)", (My.Computer.Info.AvailablePhysicalMemory \ (1024UL * 1024UL)).ToString})
        info.Add({".NET Runtime", Environment.Version.ToString})
        Try
            info.Add({"Excel Version", CStr(Globals.ThisAddIn.Application.Version)})
        Catch ex As Exception
        End Try
        For Each pair In info
            DataGridView1.Rows.Add(pair(0), pair(1))
        Next
    End Sub

    Private Sub Btn_Close_Click(sender As Object, e As EventArgs) Handles Btn_Close.Click
        Close()
    End Sub

End Class
