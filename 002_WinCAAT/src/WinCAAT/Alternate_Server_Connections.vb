' Runs a SQL statement against the database named by Alternate_Connection_string, but only when
' both status flags are True. Otherwise it does nothing. When identity insert is requested, the
' statement is wrapped between SET Identity_Insert ON and OFF for TableName, so that explicit
' identity values can be written. The connection string and the flags are module-level state that
' callers must set before calling.
Imports System.Data.SqlClient
Namespace WinCAAT
Module Alternate_Server_Connections

    Public Alternate_Connection_string As String = Nothing
    Public Godaddy_Connection_Status As Boolean = False
    Public Azure_Connection_Status As Boolean = False
    Public Sub Insert_Update_Delete_Query_for_Azure_Database(Query As String, TableName As String, Identity_Insert_status As Boolean)
        ' If either flag is False, the call returns without opening a connection or raising an
        ' error.
        If Godaddy_Connection_Status = True And Azure_Connection_Status = True Then
            Using con As New SqlConnection(Alternate_Connection_string)
                con.Open()
                ' Without identity insert, the query runs alone and any error reaches the caller
                ' unchanged.
                If Identity_Insert_status = False Then
                    Try
                        Using cmd As New SqlCommand(Query, con)
                            cmd.ExecuteNonQuery()
                        End Using
                    Catch ex As Exception
                        Throw
                    End Try
                ElseIf Identity_Insert_status = True Then

                    Try
                        ' Identity_Insert applies per session, so ON, the query and OFF must all
                        ' run on this one open connection. An error from ON is swallowed here.
                        Using cmd As New SqlCommand("SET Identity_Insert " + TableName + " ON", con)
                            cmd.ExecuteNonQuery()
                        End Using
                    Catch ex As Exception

                    End Try

                    Dim queryError As Exception = Nothing
                    Try
                        Using cmd As New SqlCommand(Query, con)
                            cmd.ExecuteNonQuery()
                        End Using
                    Catch ex As Exception
                        queryError = ex
                    End Try

                    ' A failure of ON or the query is held back so OFF still runs; a query
                    ' failure is raised after OFF.
                    Try
                        Using cmd As New SqlCommand("SET Identity_Insert " + TableName + " OFF", con)
                            cmd.ExecuteNonQuery()
                        End Using
                    Catch ex As Exception

                    End Try

                    ' The query's error is raised only after OFF has been attempted.
                    If queryError IsNot Nothing Then
                        Throw queryError
                    End If

                End If

                con.Close()
            End Using
        End If

    End Sub

End Module
End Namespace
