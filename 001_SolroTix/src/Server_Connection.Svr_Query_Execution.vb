Option Compare Text

Imports System.Data
Imports System.Data.SqlClient

Partial Public Class Server_Connection

    Public Shared Function Svr_FillDataset(ByVal cmd As String, ByVal cmdType As CommandType, Optional ByVal parameters As System.Data.SqlClient.SqlParameter() = Nothing) As System.Data.DataSet

        Dim ds As System.Data.DataSet
        ds = New System.Data.DataSet
        Dim conn As SqlConnection = Nothing
        Dim command As SqlCommand = Nothing
        Dim adapter As SqlDataAdapter = Nothing
        Try
            conn = New SqlConnection(Svr_ConnectionString)
            command = New SqlCommand(cmd, conn)
            command.CommandType = cmdType
            command.CommandTimeout = 300
            Svr_AssignParameters(command, parameters)
            adapter = New SqlDataAdapter(command)
            adapter.Fill(ds)
        Catch ex As SqlException
            Beep()
            Dim errMsg As String = Nothing
            For i As Integer = 0 To ex.Errors.Count - 1
                errMsg += "Index #" & i.ToString() & vbCrLf _
                 & "Message: " & ex.Errors(i).Message & vbCrLf _
                & "LineNumber: " & ex.Errors(i).LineNumber & vbCrLf _
                & "Source: " & ex.Errors(i).Source & vbCrLf _
                 & "Procedure: " & ex.Errors(i).Procedure & vbCrLf
            Next i
            Throw

        Finally
            If Not (conn Is Nothing) Then
                conn.Dispose()
            End If
            If Not (command Is Nothing) Then
                command.Dispose()
            End If
            If Not (adapter Is Nothing) Then
                adapter.Dispose()
            End If
        End Try
        Return ds

    End Function

    Private Shared Sub Svr_AssignParameters(ByVal cmd As SqlCommand, ByVal cmdParameters() As SqlParameter)
        If cmdParameters Is Nothing Then
            Exit Sub
        End If

        For Each p As SqlParameter In cmdParameters
            cmd.Parameters.Add(p)
        Next
    End Sub

    Public Shared Function ExecuteReader(ByVal cmd As String, ByVal cmdType As CommandType, Optional ByVal parameters As System.Data.SqlClient.SqlParameter() = Nothing) As System.Data.IDataReader

        ' Create and prepare an SqlCommand, and then execute it.
        Dim reader As SqlDataReader = Nothing

        Dim conn As SqlConnection = Nothing
        Dim command As SqlCommand = Nothing
        Try
            conn = New SqlConnection(Svr_ConnectionString)
            command = New SqlCommand(cmd, conn)
            command.CommandType = cmdType
            Svr_AssignParameters(command, parameters)
            ' Open the connection and execute the reader.
            conn.Open()
            reader = command.ExecuteReader(CommandBehavior.CloseConnection)
        Catch ex As Exception
            If Not (conn Is Nothing) Then
                conn.Dispose()
            End If
            Throw
        End Try
        Return reader

    End Function
    Public Shared Function ExecuteScalar(ByVal cmd As String, ByVal cmdType As CommandType, Optional ByVal parameters As System.Data.SqlClient.SqlParameter() = Nothing) As Object

        Dim val As Object = Nothing
        Dim conn As SqlConnection = Nothing
        Dim trn As SqlTransaction = Nothing
        Dim command As SqlCommand = Nothing
        Try
            conn = New SqlConnection(Svr_ConnectionString)
            command = New SqlCommand(cmd, conn)
            command.CommandType = cmdType
            Svr_AssignParameters(command, parameters)
            conn.Open()
            trn = conn.BeginTransaction()
            command.Transaction = trn
            val = command.ExecuteScalar()

            trn.Commit()

        Catch ex As Exception
            If Not (trn Is Nothing) Then
                trn.Rollback()
            End If
            Throw
        Finally

            If Not (conn Is Nothing) AndAlso conn.State = ConnectionState.Open Then
                conn.Close()
            End If
            If Not (command Is Nothing) Then
                command.Dispose()
            End If
            If Not (trn Is Nothing) Then
                trn.Dispose()
            End If
        End Try
        Return val
    End Function
    Public Shared Sub CreateClusteredIndex(ByVal tblno As String, ByVal FieldName As String)
        Dim cmdString As String
        Dim tblName As String = Replace(tblno, "]", "]]")
        Dim fldName As String = Replace(FieldName, "]", "]]")
        cmdString = "IF  EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[" & Replace(tblName, "'", "''") & "]') AND name = N'idx_" & Replace(FieldName, "'", "''") & "')" & _
                    " DROP INDEX [idx_" & fldName & "] ON [dbo].[" & tblName & "] WITH ( ONLINE = OFF );" & _
                    " CREATE CLUSTERED INDEX [idx_" & fldName & "] ON [dbo].[" & tblName & "]" & _
                    " (" & _
                    vbTab & "[" & fldName & "] ASC " & _
                    ")WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, SORT_IN_TEMPDB = OFF, IGNORE_DUP_KEY = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY]"

        Dim cnString As SqlClient.SqlConnection = New SqlClient.SqlConnection
        cnString.ConnectionString = Svr_ConnectionString
        cnString.Open()
        Try
            Dim cmdCreateIndex As SqlClient.SqlCommand = New SqlClient.SqlCommand(cmdString, cnString)
            cmdCreateIndex.ExecuteNonQuery()
            cmdCreateIndex.Cancel()

        Catch ex As Exception

        Finally
            cnString.Dispose()
        End Try

    End Sub
    Private Shared Function Svr_QuoteIdent(ByVal name As String) As String
        Return "[" & Replace(name & "", "]", "]]") & "]"
    End Function

    Public Shared Function SoundEx() As String
        Dim Sqlstr As String = Nothing
        Try
            Dim tbl As String = Svr_QuoteIdent(Svr_gReTblNo)
            Dim fld1 As String = Svr_QuoteIdent(gReFirstFld)
            Dim fld2 As String = Svr_QuoteIdent(gReSecFld)
            If gRePeriodType = "Default_Appr_Str" Then
                Sqlstr = Nothing
                Sqlstr = "select *, " & "Soundex(" & fld1 & ")" & " As 'SoundEx' FROM " & tbl & " " & gReActualcond & ""
            ElseIf gRePeriodType = "Default_Appr_Dup_Det" Then
                Sqlstr = Nothing
                Sqlstr = "Select *,Soundex(" & fld1 & ") " & "As 'SoundEx'" & " FROM " & tbl & " as a " & _
                "where Soundex(" & fld1 & ") " & "in " & "(Select Soundex(" & fld1 & ") FROM " & tbl & " as Tmp  Group By Soundex(" & fld1 & ")HAVING Count(*)>1) " & _
                "ORDER BY Soundex(" & fld1 & ") " & "Asc"

            ElseIf gRePeriodType = "Default_Appr_Dup_Sum" Then
                Sqlstr = Nothing
                Sqlstr = "SELECT" & " Soundex(" & fld1 & ")" & " As 'SoundEx'" & "," & " Count((Soundex(" & fld1 & "))) AS NumberOfDups " & "FROM  " & tbl & "GROUP BY" & " Soundex(" & fld1 & ") " & "HAVING" & " (Count((Soundex(" & fld1 & ")))>1)" & " order by Soundex(" & fld1 & ")" & " Asc"


            ElseIf gRePeriodType = "User_Appr_Str" Then
                Sqlstr = Nothing
                Sqlstr = "Select *,Soundex (" & fld1 & ") " & "As 'SoundEx' " & "from " & tbl & " " & "Where" & " Soundex(" & fld1 & ") " & "= Soundex('" & Replace(gReSecFld, "'", "''") & "')"

            ElseIf gRePeriodType = "User_Appr_Dup_Det" Then
                Sqlstr = Nothing
                Sqlstr = "SELECT" & " " & fld1 & " " & "FROM  " & tbl & " Where Soundex(" & fld1 & ") " & "= Soundex('" & Replace(gReMaxVal, "'", "''") & "')"

            ElseIf gRePeriodType = "User_Appr_Dup_Sum" Then
                Sqlstr = Nothing
                Sqlstr = "SELECT" & " Soundex(" & fld1 & ")" & " As 'SoundEx'" & "," & " Count((Soundex(" & fld1 & "))) AS NumberOfDups " & "FROM  " & tbl & " Where Soundex(" & fld1 & ") " & "= Soundex('" & Replace(gReMaxVal, "'", "''") & "') " & "GROUP BY" & " Soundex(" & fld1 & " )"
                ''''''''''''Default
            ElseIf gRePeriodType = "Default_Appr_Cellwise" Then
                Sqlstr = Nothing
                Sqlstr = " Select * from " & tbl & " Where Soundex (" & fld1 & ")" & " = Soundex(" & fld2 & ")"

            ElseIf gRePeriodType = "Default_Appr_Colwise" Then
                Sqlstr = Nothing
                Dim Ssql As String = Nothing
                Sqlstr = "Select * from " & tbl & " Where " & fld2 & " IN " & "(Select " & fld1 & " From " & tbl & " ) Order By " & fld1 & " Asc"
                ''''''''User defined
            ElseIf gRePeriodType = "User_Appr_Cellwise" Then
                Sqlstr = Nothing
                Sqlstr = "Select * From " & tbl & " Where Soundex(" & fld1 & ")" & " = Soundex('" & Replace(gReMaxVal, "'", "''") & "')"
            ElseIf gRePeriodType = "User_Appr_Colwise" Then
                Sqlstr = Nothing
                Sqlstr = "Select * From " & tbl & " Where Soundex(" & fld1 & ")" & " = Soundex('" & Replace(gReMaxVal, "'", "''") & "') Or Soundex (" & fld2 & ")" & " = Soundex ('" & Replace(gReMaxVal, "'", "''") & "')"
            End If

        Catch ex As Exception

        End Try
        Return Sqlstr.ToString
    End Function

End Class
