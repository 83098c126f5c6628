' Form that asks for an install folder and runs the regodbc32.exe or regodbc64.exe helper found
' there, chosen by a bit width the caller sets. Before showing the form, the caller sets
' My_Excel_Bit_architecture and Got_Tally_Installed_Location. The second field decides whether
' Browse is offered on load and whether Run first rewrites the folder's ini port through
' Class_exe_Loading. Run checks the path, stops while a process named tally is running, starts one
' or both helpers, then closes the form. A separate button opens a troubleshooting PDF under the
' shared program folder path.
Namespace WinCAAT
Public Class Frm_Tally_Check
    ''' <summary>
    ''' 32 and 64 each pick one helper; any other value, including the default 0, makes Run try
    ''' both.
    ''' </summary>
    Public My_Excel_Bit_architecture As Integer = 0
    ''' <summary>
    ''' When False, Browse is shown and Run updates the ini port first; when True, Browse is hidden,
    ''' so Txt_Selectedpath must already hold the folder.
    ''' </summary>
    Public Got_Tally_Installed_Location As Boolean = False
    Private Sub Frm_Tally_Check_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The label text is identical in both branches; only Browse visibility differs.
        If Got_Tally_Installed_Location = False Then
            Lbl_Tally_Location.Text = "Tally install location folder path :"
            Btn_Browse.Visible = True
        Else
            Lbl_Tally_Location.Text = "Tally install location folder path :"
            Btn_Browse.Visible = False
        End If
        ' The help button appears only if the guide exists when the form loads.
        If System.IO.File.Exists(Activation_Global_Variables.pfFolderPath & "\PRISAREX\eCAAT\T_CAAT_Troubleshooting_Guide.pdf") = True Then
            Btn_open_TCAAT_Trob_Pdf.Visible = True
        Else
            Btn_open_TCAAT_Trob_Pdf.Visible = False
        End If
    End Sub
    Private Sub Btn_Browse_Click(sender As Object, e As EventArgs) Handles Btn_Browse.Click
        Try
            ' Cancelling the dialog leaves any earlier path in the box unchanged.
            If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Txt_Selectedpath.Text = FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Btn_Run_Click(sender As Object, e As EventArgs) Handles Btn_Run.Click
        ' With =, VB treats Nothing as an empty string, so a blank box also stops here.
        If Txt_Selectedpath.Text = Nothing Then
            MessageBox.Show("Please select Tally install location folder path using the Browse button", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else

        End If
        If System.IO.File.Exists(Txt_Selectedpath.Text & "\tally.exe") = True Then

        Else
            MessageBox.Show("Tally.exe not found in specified path", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Exceptions from the ini update are swallowed so that registration still goes ahead.
        If Got_Tally_Installed_Location = False Then
            Try
                Class_exe_Loading.Check_Tally_Ini_file_and_replace_Port_Number_to_Nine_zero(Txt_Selectedpath.Text)
            Catch ex As Exception

            End Try
        End If

        ' This check runs after the ini update, so the port may already be rewritten even when Run
        ' stops here.
        Dim pList As Process() = Process.GetProcessesByName("tally")

        If pList.Length >= 1 Then
            MessageBox.Show("Please close Tally to perform this function", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If My_Excel_Bit_architecture = 32 Then
            If System.IO.File.Exists(Txt_Selectedpath.Text & "\regodbc32.exe") = True Then
                ' Shell starts the helper without waiting, so the success message shows before the
                ' helper has finished.
                Shell("""" & Txt_Selectedpath.Text & "\regodbc32.exe""")
                MessageBox.Show("Bit architecture mismatch issue resolved,Open excel to perform T-CAAT functions", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("32 bit File Not Found", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        ElseIf My_Excel_Bit_architecture = 64 Then
            If System.IO.File.Exists(Txt_Selectedpath.Text & "\regodbc64.exe") = True Then
                Shell("""" & Txt_Selectedpath.Text & "\regodbc64.exe""")
                MessageBox.Show("Bit architecture mismatch issue resolved,Open excel to perform T-CAAT functions", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("64 bit File Not Found", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            ' Separate Try blocks let the 64-bit attempt run even if the 32-bit one throws, and
            ' each missing file gets its own message.
            Try
                If System.IO.File.Exists(Txt_Selectedpath.Text & "\regodbc32.exe") = True Then
                    Shell("""" & Txt_Selectedpath.Text & "\regodbc32.exe""")
                    MessageBox.Show("Bit architecture mismatch issue resolved,Open excel to perform T-CAAT functions", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("32 bit File Not Found", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
            Try
                If System.IO.File.Exists(Txt_Selectedpath.Text & "\regodbc64.exe") = True Then
                    Shell("""" & Txt_Selectedpath.Text & "\regodbc64.exe""")
                    MessageBox.Show("Bit architecture mismatch issue resolved,Open excel to perform T-CAAT functions", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("64 bit File Not Found", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If

        ' Reached on every path past the running-process check, even when a helper file was not
        ' found.
        Me.Close()
    End Sub
    Private Sub Btn_Close_Click(sender As Object, e As EventArgs) Handles Btn_Close.Click
        Me.Close()
    End Sub

    Private Sub Btn_open_TCAAT_Trob_Pdf_Click(sender As Object, e As EventArgs) Handles Btn_open_TCAAT_Trob_Pdf.Click
        Try
            If System.IO.File.Exists(Activation_Global_Variables.pfFolderPath & "\PRISAREX\eCAAT\T_CAAT_Troubleshooting_Guide.pdf") = True Then
                ' The progress bar brackets the wait, and the Catch also ends it so it does not
                ' stay running after an error.
                Activation_Global_Variables.STartProgressBar()
                Activation_Global_Variables.Wait_For_Process_to_Complete(Activation_Global_Variables.pfFolderPath & "\PRISAREX\eCAAT\T_CAAT_Troubleshooting_Guide.pdf", "")
                Activation_Global_Variables.EndProgressBar()
            End If
        Catch ex As Exception
            Activation_Global_Variables.EndProgressBar()
        End Try
    End Sub
End Class
End Namespace
