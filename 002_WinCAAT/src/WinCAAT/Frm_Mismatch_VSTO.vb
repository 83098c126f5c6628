' Troubleshooter form that runs a bundled batch script matching the OS bitness and waits for any
' VSTOInstaller process to finish. Once no installer is left, it runs the EndPrb cleanup and
' starts WinCAAT.exe again. It can also rename a tag string inside the local and roaming
' Excel.officeUI ribbon files. The window title shows whether the process holds the Administrator
' role.
Imports System.Security.Principal
Imports System.IO
Imports PRISAREX_PF

Namespace WinCAAT
Public Class Frm_Mismatch_VSTO
    Private Sub Frm_Mismatch_VSTO_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The title is set once on load from the current Windows identity.
        If Check_for_Admin_Mode() = True Then
            Me.Text = "WinCAAT Troubleshooter (Admin Mode)"

        Else
            Me.Text = "WinCAAT Troubleshooter"

        End If
    End Sub

    Private Sub Btn_Run_Click(sender As Object, e As EventArgs) Handles Btn_Run.Click

        Try

            ' cntr counts one-second polls of the installer.
            Dim cntr As Integer = 0
            Dim batExitCode As String = Nothing
            ' The choice follows the bitness of the operating system, not of this process. The
            ' script is written fresh into WNC_Files, then run with empty arguments.
            If Environment.Is64BitOperatingSystem Then
                Generate_Bat_Files("VSTO_64.bat")
                Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\VSTO_64.bat", "")

            Else
                Generate_Bat_Files("VSTO_32.bat")
                Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\VSTO_32.bat", "")

            End If

            ' This message is shown only after the script run has returned.
            processThread.Show("Please click OK in the Un-installer dialog box...")

TryAgain:
            ' After 31 polls (about 31 seconds of waiting) control leaves the loop through
            ' ExitProcedure without relaunching.
            If cntr > 30 Then
                GoTo ExitProcedure
            End If

CheckAgain:
            ' While any VSTOInstaller process exists, sleep one second and count another poll.
            Dim p() = Process.GetProcessesByName("VSTOInstaller")
            If p.Length > 0 Then
                Threading.Thread.Sleep(1000)
                cntr += 1
                GoTo TryAgain

            End If


            ' No installer remains, so run cleanup, request exit and start the executable through
            ' the shell.
            EndPrb()

            Application.Exit()
            Dim install_proc As Process = Nothing
            Dim CMDSTART As New ProcessStartInfo()
            CMDSTART.FileName = "C:\ProgramData\PRISAREX\eCAAT\WinCAAT.exe"
            CMDSTART.WindowStyle = ProcessWindowStyle.Normal
            CMDSTART.UseShellExecute = True
            install_proc = Process.Start(CMDSTART)
            Exit Sub
' This is the timeout path: it does the same cleanup but starts no executable.
ExitProcedure:
            EndPrb()
            Application.Exit()
            Me.Close()
        Catch ex As Exception
            ' Any failure, including one rethrown from Generate_Bat_Files, is shown with the form
            ' title.
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Btn_Close_Click(sender As Object, e As EventArgs) Handles Btn_Close.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' If WNC_Files exists, every file in it is deleted so that only the new script remains.
    ''' Otherwise the folder is created and the current user gets full permissions on all three
    ''' folder levels, and permission errors are ignored. A filename other than the two cases writes
    ''' nothing.
    ''' </summary>
    Private Sub Generate_Bat_Files(ByVal filename As String)

        Try

            If Directory.Exists(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files") Then

                For Each batFile In Directory.GetFiles(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files")
                    File.Delete(batFile)
                Next


            Else
                Try
                    Directory.CreateDirectory(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files")
                    GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX", Environment.UserDomainName & "\" & Environment.UserName)
                    GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX\eCAAT", Environment.UserDomainName & "\" & Environment.UserName)
                    GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files", Environment.UserDomainName & "\" & Environment.UserName)
                Catch ex As Exception
                End Try

            End If

            Select Case filename
                Case "VSTO_32.bat"
                    Call SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\" + filename + "", My.Resources.VSTO_32)

                Case "VSTO_64.bat"
                    Call SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\" + filename + "", My.Resources.VSTO_64)

            End Select


        Catch ex As Exception
            ' The exception passes up to the caller's handler.
            Throw
        End Try


    End Sub
    ''' <summary>
    ''' Returns True only when the current identity is in the built-in Administrators role.
    ''' </summary>
    Private Function Check_for_Admin_Mode() As Boolean

        Dim principal As WindowsPrincipal

        Dim identity As WindowsIdentity = WindowsIdentity.GetCurrent()
        principal = New WindowsPrincipal(identity)
        Dim isElevated As Boolean
        isElevated = principal.IsInRole(WindowsBuiltInRole.Administrator)

        If (isElevated = True) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' For each of the two Excel.officeUI files that exists, the whole file is read. If the tag
    ''' text is present, every occurrence is replaced and the file is overwritten. WriteLine adds a
    ''' trailing newline. Any exception ends the handler silently.
    ''' </summary>
    Private Sub Btn_Delete_Click(sender As Object, e As EventArgs) Handles Btn_Delete.Click
        Dim Str As String = Nothing
        Try

            Dim Excel_officeUI_File = Environ("USERPROFILE") & "\AppData\Local\Microsoft\Office\Excel.officeUI"
            If File.Exists(Excel_officeUI_File) Then


                Dim sr As New StreamReader(Excel_officeUI_File)
                Dim fileContent = sr.ReadToEnd
                Str = fileContent
                sr.Close()

                If fileContent.Contains("eCAAT") Then
                    Str = Str.Replace("eCAAT", "e_CAAT_Tab1_Stat")
                    Dim sw As New StreamWriter(Excel_officeUI_File)
                    sw.WriteLine(Str)
                    sw.Close()
                End If


            End If

            ' The roaming copy is handled on its own, whether or not the local file existed.
            Dim Excel_officeUI_File2 = Environ("USERPROFILE") & "\AppData\Roaming\Microsoft\Office\Excel.officeUI"

            If File.Exists(Excel_officeUI_File2) Then


                Dim sr As New StreamReader(Excel_officeUI_File2)
                Dim fileContent = sr.ReadToEnd
                Str = fileContent
                sr.Close()

                If fileContent.Contains("eCAAT") Then
                    Str = Str.Replace("eCAAT", "e_CAAT_Tab1_Stat")
                    Dim sw As New StreamWriter(Excel_officeUI_File2)
                    sw.WriteLine(Str)
                    sw.Close()
                End If


            End If

        Catch ex As Exception

        End Try

    End Sub


End Class
End Namespace
