' Sets up local storage for the activation form. On first run it creates the folder chain under
' pfFolderPath, passes each folder to GiveFUllPermissionsToFolder with the account name Everyone,
' creates the password-protected Access file Tree_DB.mdb through ADOX, and then adds its tables
' over one OLE DB connection. Whether Tree_DB.mdb exists is the only check: once it exists,
' nothing is created or altered. The click handler checks the client name, then the serial number,
' and calls Verify_SerialNumber only when both are filled.
Imports System.Data.OleDb
Imports System.Windows.Forms.ComboBox
Imports System.ComponentModel
Imports System.Security.AccessControl
Namespace WinCAAT
Partial Public Class frmactivation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Because the whole build depends on the file being absent, a table missing from an existing
    ''' Tree_DB.mdb is never added later; deleting the file is the only way to rebuild it.
    ''' </summary>
    Private Sub Create_Tree_DB_file_And_Create_Folders_in_ProgramDATA()

        ''pf
        Dim PeCAAT As String = pfFolderPath & "\PRISAREX\eCAAT"
        ' The same provider, path and gWinPwd password are passed to Catalog.Create below, so this
        ' connection can open the file that call creates.
        Dim strConnect As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & PeCAAT & "\Tree_DB.mdb" & ";Jet OLEDB:Database Password=" & gWinPwd & ";"
        ' The connection object is built on every call, but it is opened only in the branch that
        ' creates the file.
        Dim Oconn As OleDb.OleDbConnection = New OleDb.OleDbConnection(strConnect)

        Try
            ' The existence test builds the same path as PeCAAT plus the file name; the empty Then
            ' branch means an existing file skips all setup.
            If System.IO.File.Exists(pfFolderPath & "\PRISAREX\eCAAT\Tree_DB.mdb") = True Then

            Else
                Try
                    ' CreateDirectory also creates every missing parent, so this one call builds
                    ' the whole chain down to License. The folder must exist before Catalog.Create
                    ' writes the .mdb file into it.
                    System.IO.Directory.CreateDirectory(pfFolderPath & "\PRISAREX\eCAAT\License")
                    ' Permissions are applied parent first, down to License, using the account
                    ' name Everyone.
                    GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX", "Everyone")
                    GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX\eCAAT", "Everyone")
                    GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX\eCAAT\License", "Everyone")

                Catch ex As Exception
                    ' A folder or permission failure is only written to the console and setup
                    ' continues. If the folder is still missing, Catalog.Create throws into the
                    ' outer Catch.
                    Console.WriteLine(ex.Message)
                End Try

                Dim cat As New ADOX.Catalog
                ' ADOX creates a new empty database file protected by gWinPwd; Oconn.Open below
                ' needs this file to exist.
                cat.Create("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & PeCAAT & "\Tree_DB.mdb" & ";Jet OLEDB:Database Password=" & gWinPwd & ";")
                cat = Nothing
                Oconn.Open()

                Try
                    ' Each CREATE TABLE has its own Try with an empty Catch, so one failing
                    ' statement, for example for a table that already exists, is silently skipped
                    ' and the later tables are still created. Java is the only table with this
                    ' five-column layout ending in WPPS.
                    Using Oleda As OleDbCommand = New OleDbCommand("create table Java([CompID] Memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[WPPS] Memo)", Oconn)
                        Oleda.ExecuteNonQuery()
                        Oleda.Cancel()


                    End Using
                Catch ex As Exception

                End Try

                Try
                    ' The tables from here on share twelve leading Memo columns, CompID through
                    ' Digit16. Each table then has one ID column of its own, followed by LANG. For
                    ' example, Java_e has 12 + MainSID + LANG = 14 columns.
                    Using OC As OleDbCommand = New OleDbCommand("Create table Java_e ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[MainSID] Memo,[LANG] Memo)", Oconn)
                        OC.ExecuteNonQuery()
                        OC.Cancel()

                    End Using
                Catch ex As Exception
                End Try
                Try
                    Using OC As OleDbCommand = New OleDbCommand("Create table Java_T ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[TMAID] Memo,[LANG] Memo)", Oconn)
                        OC.ExecuteNonQuery()
                        OC.Cancel()


                    End Using
                Catch ex As Exception

                End Try
                Try
                    Using OC As OleDbCommand = New OleDbCommand("Create table Java_CE ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[eCTAID] Memo,[LANG] Memo)", Oconn)
                        OC.ExecuteNonQuery()
                        OC.Cancel()

                    End Using
                Catch ex As Exception

                End Try
                Try
                    Using OC As OleDbCommand = New OleDbCommand("Create table Java_IB ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[TBISID] Memo,[LANG] Memo)", Oconn)
                        OC.ExecuteNonQuery()
                        OC.Cancel()


                    End Using
                Catch ex As Exception

                End Try


                Try
                    Using OC As OleDbCommand = New OleDbCommand("Create table Java_ST ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[TTSID] Memo,[LANG] Memo)", Oconn)
                        OC.ExecuteNonQuery()
                        OC.Cancel()


                    End Using
                Catch ex As Exception

                End Try




                ' Same layout as the tables above; only the table name and its own ID column
                ' (TCTAID) differ.
                Try
                    Using OC As OleDbCommand = New OleDbCommand("Create table Java_CT ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[TCTAID] Memo,[LANG] Memo)", Oconn)
                        OC.ExecuteNonQuery()
                        OC.Cancel()


                    End Using
                Catch ex As Exception

                End Try


                Try
                    Using OC As OleDbCommand = New OleDbCommand("Create table Java_S ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[SSID] Memo,[LANG] Memo)", Oconn)
                        OC.ExecuteNonQuery()
                        OC.Cancel()


                    End Using
                Catch ex As Exception

                End Try


                Try
                    Using OC As OleDbCommand = New OleDbCommand("Create table Java_eP ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[MAINSIDPro] Memo,[LANG] Memo)", Oconn)
                        OC.ExecuteNonQuery()
                        OC.Cancel()

                    End Using
                Catch ex As Exception

                End Try
                Try
                    Using OC As OleDbCommand = New OleDbCommand("Create table Java_TP ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[TMAIDPro] Memo,[LANG] Memo)", Oconn)
                        OC.ExecuteNonQuery()
                        OC.Cancel()

                    End Using
                Catch ex As Exception

                End Try


                Try
                    Using OC As OleDbCommand = New OleDbCommand("Create table Java_CE ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[eCTPAID] Memo,[LANG] Memo)", Oconn)
                        OC.ExecuteNonQuery()
                        OC.Cancel()


                    End Using
                Catch ex As Exception

                End Try


                Try
                    Using OC As OleDbCommand = New OleDbCommand("Create table Java_CTP ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[TCTPAID] Memo,[LANG] Memo)", Oconn)
                        OC.ExecuteNonQuery()
                        OC.Cancel()


                    End Using
                Catch ex As Exception

                End Try


                Try
                    Using OC As OleDbCommand = New OleDbCommand("Create table Java_SCT ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[SCTID] Memo,[LANG] Memo)", Oconn)
                        OC.ExecuteNonQuery()
                        OC.Cancel()


                    End Using
                Catch ex As Exception

                End Try


                Try
                    ' This is the last table in the sequence; GSTID is its own ID column.
                    Using OC As OleDbCommand = New OleDbCommand("Create table Java_GSC ([CompID] memo,[FUID] Memo,[RFID] Memo,[WID] Memo,[UserId] Memo,[OFID] Memo,[MFID] Memo,[YFID] Memo,[Yahoo] Memo,[UUID]  Memo,[KLID] Memo,[Digit16] Memo,[GSTID] Memo,[LANG] Memo)", Oconn)
                        OC.ExecuteNonQuery()
                        OC.Cancel()


                    End Using
                Catch ex As Exception

                End Try

            End If

            ' This line is reached both when the file already existed and after the tables are
            ' built, so here Close runs on a connection that may never have been opened.
            Oconn.Close()
        Catch ex As Exception
            ' The outer Catch handles failures from Catalog.Create or Oconn.Open, since the table
            ' statements handle their own errors. Closing here releases the connection if Open had
            ' succeeded.
            Oconn.Close()
            Console.WriteLine(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The handler validates the fields in order and reports only the first empty one.
    ''' Verify_SerialNumber runs only when both text boxes hold text.
    ''' </summary>
    Private Sub Btn_Verify_SerialNumber_Click(sender As Object, e As EventArgs) Handles Btn_Verify_SerialNumber.Click
        ' In VB, comparing a String to vbNullString with = treats an empty box as equal, so an
        ' empty box fails here. Text made only of spaces is not empty, so it passes this check.
        If txtGKClientName.Text = vbNullString Then
            MessageBox.Show("Please enter client name.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Else
            ' This check only tests for an empty box; the length and format of the 16-digit serial
            ' are not checked here.
            If Txt_16DigitSerialNumber.Text = vbNullString Then
                MessageBox.Show("Please enter 16 digit serial number.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' Verifying the serial number is left entirely to Verify_SerialNumber; this
                ' handler passes it nothing and uses no result from it.
                Verify_SerialNumber()
                Exit Sub
            End If
        End If
    End Sub

End Class
End Namespace
