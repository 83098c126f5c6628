Public Class ThisAddIn

    Private Sub ThisAddIn_Startup() Handles Me.Startup
        CreateDatabase("C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb", "Prisarex.sql")
        CreateDatabase("C:\ProgramData\PRISAREX\eCAAT\eCAAT_Tip_Of_The_Day.prk", "eCAAT_Tip_Of_The_Day.sql")
        ' The per-user folder for temporary files (Worksheet to Image, Split Sheet's default location, HTML to Table).
        IO.Directory.CreateDirectory("C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\TemporaryFiles\")
        ' The per-user folder of the undo copies that the cleaning commands save before they change a sheet.
        IO.Directory.CreateDirectory("C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles\")
        Call New Frm_Start_up_Events().Start_Up_Process_with_Initial_Step()
    End Sub

    Private Sub ThisAddIn_Shutdown() Handles Me.Shutdown

    End Sub

    ' A database of the add-in (Prisarex.mdb, the tip database). When it cannot be opened (missing), it is created and
    ' given the tables of Database\<sqlName> (embedded resource SolroTix.Database.<sqlName>).
    Friend Shared Sub CreateDatabase(dbPath As String, sqlName As String)
        Dim cs As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & dbPath & ";Jet OLEDB:Database Password=;"
        Try
            Using cn As New OleDb.OleDbConnection(cs)
                cn.Open()
            End Using
            Return
        Catch ex As Exception
        End Try
        Try
            Dim cat As New ADOX.Catalog
            cat.Create(cs)
            Dim sql As String
            Using rd As New IO.StreamReader(GetType(ThisAddIn).Assembly.GetManifestResourceStream("SolroTix.Database." & sqlName))
                sql = rd.ReadToEnd()
            End Using
            Dim lines = sql.Split({vbCrLf, vbLf}, StringSplitOptions.None).Where(Function(l) Not l.TrimStart().StartsWith("--"))
            Using cn As New OleDb.OleDbConnection(cs)
                cn.Open()
                For Each st In String.Join(vbLf, lines).Split(";"c)
                    If st.Trim() <> "" Then
                        Using cmd As New OleDb.OleDbCommand(st, cn)
                            cmd.ExecuteNonQuery()
                        End Using
                    End If
                Next
            End Using
        Catch ex As Exception
            Trace.WriteLine(dbPath & ": " & ex.Message)
        End Try
    End Sub

End Class
