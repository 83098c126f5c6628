Option Compare Text

''' <summary>
''' Uninstall WinCAAT options: removes the WinCAAT add-in from Excel by starting WinCAAT.exe
''' (elevated) with the "Remove_WinCAAT_From_Excel" command it understands.
''' </summary>
Public Class Frm_User_Options

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        If Not Rb_RemoveFromExcel.Checked Then
            MessageBox.Show("Please select an option.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Migration_From_eCAAT_to_eCAAT_Family.Check_for_WinCAAT_exe_files_and_Dlls() = False Then
            MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Close()
            Exit Sub
        End If
        Try
            Dim p As New ProcessStartInfo
            p.FileName = pfFolderPath & "\PRISAREX\eCAAT\WinCAAT.exe"
            p.Arguments = "Frm_Customize_Tabs Remove_WinCAAT_From_Excel"
            p.Verb = "runas"
            Process.Start(p)
        Catch ex As Exception
        End Try
        Close()
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Close()
    End Sub

End Class
