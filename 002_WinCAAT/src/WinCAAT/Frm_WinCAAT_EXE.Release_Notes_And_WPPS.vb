Imports System.IO
Imports Microsoft.Win32

Namespace WinCAAT
Partial Public Class Frm_WinCAAT_EXE

    ''' <summary>
    ''' Removes the release-notes text files that "View release notes" writes into
    ''' %ProgramData%\PRISAREX\eCAAT (they are written again from the resources when asked for).
    ''' </summary>
    Private Sub Delete_Unwanted_files_folders_from_Different_Locations()
        Dim folder As String = pfFolderPath & "\PRISAREX\eCAAT"
        If Not Directory.Exists(folder) Then Exit Sub
        For Each notes As String In Directory.GetFiles(folder, "*_Release_Notes.txt")
            Try
                File.Delete(notes)
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' True when HKCU\Software\WinCAAT\Java holds a WPPS value (MAC@module flags) that decrypts,
    ''' i.e. this user's Excel has the WinCAAT modules set up and they can be enabled or disabled.
    ''' </summary>
    Private Function Read_from_registry_WPPS_Currentuser() As Boolean
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java", False)
            If key Is Nothing Then Return False
            Dim wpps As String = DecryprJustMeBoth_Global(gWinPwd, CStr(key.GetValue("WPPS", "")))
            Return wpps IsNot Nothing AndAlso wpps.Contains("@")
        End Using
    End Function

    ''' <summary>
    ''' Lists in Chk_list_Modules the licensed modules that have release notes, from the WPPS flags
    ''' in HKCU\Software\WinCAAT\Java (positions as in Frm_Documents_Available_on_server).
    ''' </summary>
    Private Sub Read_Registry_for_Release_Notes()
        Chk_list_Modules.Items.Clear()
        Try
            Dim wpps As String
            Using key As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java", False)
                wpps = DecryprJustMeBoth_Global(gWinPwd, CStr(key.GetValue("WPPS", "0")))
            End Using
            Dim flags As String() = wpps.Split("@"c)(1).Split(","c)
            Dim names As New Dictionary(Of Integer, String) From {{0, "eCAAT Ent"}, {2, "AUTO eCAAT"}, {6, "S-CAAT"}, {7, "eCAAT Pro"}, {9, "AUTO eCAATPro"}, {11, "AUTO S-CAAT"}}
            For Each entry As KeyValuePair(Of Integer, String) In names
                If entry.Key < flags.Length AndAlso flags(entry.Key) = "True" Then Chk_list_Modules.Items.Add(entry.Value)
            Next
        Catch ex As Exception
        End Try
    End Sub

End Class
End Namespace
