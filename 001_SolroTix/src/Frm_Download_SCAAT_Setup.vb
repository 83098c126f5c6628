' Verifies a typed serial number against a SQL table and, if it grants access, lets the user
' download the installer that matches the operating system's bitness into a chosen folder. The
' user types the serial (dashes are inserted while typing) and presses Verify, which enables
' Panel1 and the Download button. Browse and Download then share Txt_Selectedpath as the target
' directory. Option Compare Text makes the file's string comparisons case-insensitive.
Option Compare Text

Public Class Frm_Download_SCAAT_Setup
    Private Sub Frm_Download_SCAAT_Setup_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
    ''' <summary>
    ''' The selected folder is written to Txt_Selectedpath, where both download routines read it.
    ''' Cancelling the dialog keeps the previous text.
    ''' </summary>
    Private Sub Btn_Browse_Click(sender As Object, e As EventArgs) Handles Btn_Browse.Click
        Try
            If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Txt_Selectedpath.Text = FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' If no network is available, nothing is downloaded and the form simply closes. An empty path
    ''' shows a message and returns with the form still open. Any exception while downloading shows
    ''' the connection message and also keeps the form open.
    ''' </summary>
    Private Sub btn_Download_Click(sender As Object, e As EventArgs) Handles btn_Download.Click
        Try
            If My.Computer.Network.IsAvailable Then
                If Txt_Selectedpath.Text = vbNullString Then
                    EndProgressBar()
                    MessageBox.Show("Please browse Location to download exe file", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                STartProgressBar()


                ' Only the file name differs by bitness; for example, 64-bit Windows gets
                ' sCAAT_Setup_64_bit.exe.
                If Environment.Is64BitOperatingSystem = True Then
                    Downloading_in_background_Logic("sCAAT_Setup_64_bit.exe")
                Else
                    Downloading_in_background_Logic("sCAAT_Setup_32_bit.exe")
                End If
                EndProgressBar()

                MessageBox.Show("Downloading completed....", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("Please check your internet connection", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    ''' <summary>
    ''' The target is folder &amp; "\" &amp; file name. An existing file of that name is deleted
    ''' first so the download writes a fresh copy. DownloadFile blocks until it finishes, which is
    ''' why the caller can end the progress bar right after this returns.
    ''' </summary>
    Private Sub Downloading_in_background_Logic(Setup_Version_to_download As String)
        If My.Computer.Network.IsAvailable Then
            If System.IO.File.Exists(Txt_Selectedpath.Text & "\" & Setup_Version_to_download) Then
                System.IO.File.Delete(Txt_Selectedpath.Text & "\" & Setup_Version_to_download)
                My.Computer.Network.DownloadFile("https://setups.example/setups/New/" & Setup_Version_to_download, Txt_Selectedpath.Text & "\" & Setup_Version_to_download)
            Else
                My.Computer.Network.DownloadFile("https://setups.example/setups/New/" & Setup_Version_to_download, Txt_Selectedpath.Text & "\" & Setup_Version_to_download)
            End If
        Else
            MessageBox.Show("Please check your internet connection", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' KeyPress runs before the typed character is added, so a dash is inserted once the text
    ''' reaches 4, 9 or 14 characters. The caret then moves to the end so the new character follows
    ''' the dash, giving XXXX-XXXX-XXXX-XXXX. For example, "ABCD" plus typing "E" becomes "ABCD-E".
    ''' Backspace (char 8) is skipped so deleting never re-adds dashes.
    ''' </summary>
    Private Sub Txt_16DigitSerialNumber_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_16DigitSerialNumber.KeyPress


        If e.KeyChar = Convert.ToChar(8) Then
            Exit Sub
        End If
        If Len(Txt_16DigitSerialNumber.Text) = 4 Then
            Txt_16DigitSerialNumber.Text = Txt_16DigitSerialNumber.Text.Insert(4, "-")
            Txt_16DigitSerialNumber.SelectionStart = Txt_16DigitSerialNumber.TextLength
        ElseIf Len(Txt_16DigitSerialNumber.Text) = 9 Then
            Txt_16DigitSerialNumber.Text = Txt_16DigitSerialNumber.Text.Insert(9, "-")
            Txt_16DigitSerialNumber.SelectionStart = Txt_16DigitSerialNumber.TextLength
        ElseIf Len(Txt_16DigitSerialNumber.Text) = 14 Then
            Txt_16DigitSerialNumber.Text = Txt_16DigitSerialNumber.Text.Insert(14, "-")
            Txt_16DigitSerialNumber.SelectionStart = Txt_16DigitSerialNumber.TextLength
        End If
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Passing verification is what unlocks the download controls.
    ''' </summary>
    Private Sub Btn_Verify_serialNumber_Click(sender As Object, e As EventArgs) Handles Btn_Verify_serialNumber.Click

        If Check_Serial_Key_Valid_for_sCAAT() = True Then
            MessageBox.Show("Serial key verified successfully,Please browse the location to download S-CAAT setup", "SelveTec", MessageBoxButtons.OK)
            Panel1.Enabled = True
            btn_Download.Enabled = True
        Else
            MessageBox.Show("Entered serial key is not having access for downloading sCAAT software", "SelveTec", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Refreshes CRM_Connection_String first, ignoring any error, then looks up the sCAAT flag for
    ''' the entered serial through a parameter. If no row matches, the return value is never
    ''' assigned and the Boolean default False is returned.
    ''' </summary>
    Private Function Check_Serial_Key_Valid_for_sCAAT() As Boolean

        Dim dbDataReader As System.Data.SqlClient.SqlDataReader


        Dim strSQL As String
        Dim DBConnString As String
        Try
            Check_for_Which_CRM_Connection_String_to_Use()
        Catch ex As Exception
        End Try
        strSQL = vbNullString
        DBConnString = CRM_Connection_String
        strSQL = "Select [sCAAT] from [SerialNoKey_MST_New_Logic] where Generated_SerialNo = @SerialNo"
        Using CRM_DBConnection = New System.Data.SqlClient.SqlConnection(DBConnString)
            CRM_DBConnection.Open()
            Using SqlCmd = New System.Data.SqlClient.SqlCommand(strSQL, CRM_DBConnection)
                SqlCmd.Parameters.AddWithValue("@SerialNo", Txt_16DigitSerialNumber.Text)
                dbDataReader = SqlCmd.ExecuteReader()
                Do While dbDataReader.Read()
                    ' Only the first matching row decides the result.
                    If dbDataReader.Item(0) = True Then
                        Check_Serial_Key_Valid_for_sCAAT = True
                    Else
                        Check_Serial_Key_Valid_for_sCAAT = False
                    End If
                    Exit Function
                Loop
                'Close the data reader
                dbDataReader.Close()
            End Using
        End Using
    End Function

End Class
