' Runs a caller-supplied SQL statement against the database named by Alternate_Connection_string,
' but only when both status flags are True. Callers must set the string and flags first. On
' request, the statement runs between turning IDENTITY_INSERT on and off for the given table.
Imports System.Data.SqlClient
Module Alternate_Server_Connections
    Public Alternate_Connection_string As String = Nothing
    Public Godaddy_Connection_Status As Boolean = False
    Public Azure_Connection_Status As Boolean = False
    Public Sub Insert_Update_Delete_Query_for_Azure_Database(Query As String, TableName As String, Identity_Insert_status As Boolean)
        ' Both flags must be True; if either is False the call returns without doing anything.
        If Godaddy_Connection_Status And Azure_Connection_Status = True Then
            Using connection As New SqlConnection(Alternate_Connection_string)
                connection.Open()
                If Identity_Insert_status = False Then
                    Try
                        Using com As New SqlCommand(Query, connection)
                            com.ExecuteNonQuery()
                        End Using
                    Catch ex As Exception
                        ' In the plain path, failures reach the caller.
                        Throw
                    End Try
                ElseIf Identity_Insert_status = True Then
                    Try
                        ' IDENTITY_INSERT is a session setting, so it runs on the same open
                        ' connection as the query.
                        Using com As New SqlCommand("SET Identity_Insert " + TableName + " ON", connection)
                            com.ExecuteNonQuery()
                        End Using
                    Catch ex As Exception

                    End Try
                    ' Exceptions in each of these three steps are discarded, so later steps still
                    ' run and no error reaches the caller.
                    Try
                        Using com As New SqlCommand(Query, connection)
                            com.ExecuteNonQuery()
                        End Using
                    Catch ex As Exception

                    End Try
                    Try
                        ' Turned off after the query, whether or not the query succeeded.
                        Using com As New SqlCommand("SET Identity_Insert " + TableName + " OFF", connection)
                            com.ExecuteNonQuery()
                        End Using
                    Catch ex As Exception

                    End Try
                End If

                connection.Close()
            End Using
        End If
    End Sub
End Module
