' The add-in's activation form. Activation runs in the desktop program (its frmactivation, started with the
' job name frmactivation_SU as the other licence forms of the add-in start theirs); this form hands it over.
Public Class frmactivation
    Inherits System.Windows.Forms.Form

    Friend niMain As New System.Windows.Forms.NotifyIcon()

    ''' <summary>The version the add-in reports to the desktop program (the same as the desktop program's own).</summary>
    Public Shared Sub Set_My_Version()
        myVersion = "25.05.27.01"
    End Sub

    Private Sub frmactivation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Migration_From_eCAAT_to_eCAAT_Family.Check_for_WinCAAT_exe_files_and_Dlls() = True Then
            Try
                Process.Start(GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT.exe", "frmactivation_SU")
            Catch ex As Exception
            End Try
        Else
            MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
