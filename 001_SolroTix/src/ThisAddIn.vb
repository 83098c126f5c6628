Public Class ThisAddIn

    Private Sub ThisAddIn_Startup() Handles Me.Startup
        CreateDatabase()
        Call New Frm_Start_up_Events().Start_Up_Process_with_Initial_Step()
    End Sub

    Private Sub ThisAddIn_Shutdown() Handles Me.Shutdown

    End Sub

    ' The add-in's own database. When it cannot be opened (missing), it is created and given the tables of
    ' Database\Prisarex.sql (embedded resource SolroTix.Database.Prisarex.sql).
    Friend Shared Sub CreateDatabase()
        Const cs As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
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
            Using rd As New IO.StreamReader(GetType(ThisAddIn).Assembly.GetManifestResourceStream("SolroTix.Database.Prisarex.sql"))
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
            Trace.WriteLine("Prisarex.mdb: " & ex.Message)
        End Try
    End Sub

End Class
