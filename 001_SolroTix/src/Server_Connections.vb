' Rebuilds a SQL Server table so it gains a leading auto-numbered sl_no column, then refreshes
' shared column lists. It reads the table's columns from INFORMATION_SCHEMA, creates My_Table with
' sl_no plus matching columns, copies rows using names already held in
' GlobalVariable1.gCFAllFields, drops the source and renames My_Table to the source name. A second
' connection then refills the GlobalVariable1 lists by type from the rebuilt table.
Option Compare Text

Imports System.Data.SqlClient

Partial Public Class Server_Connection

    ''' <summary>
    ''' TableName is the INFORMATION_SCHEMA filter, the copy source, the dropped table and the
    ''' sp_rename target, so every step acts on one table in Svr_Con_Initial_Catalog. gCFAllFields
    ''' must already name columns that exist in it.
    ''' </summary>
    Public Shared Function generate_Row_Numbers_in_Current_Table(ByVal TableName As String) As Boolean
        generate_Row_Numbers_in_Current_Table = False

        Try
            Dim str As String = Nothing
            Dim dr As SqlDataReader
            Dim str2 As String = Nothing
            Using connection As New SqlConnection(Svr_ConnectionString)
                connection.Open()

                ' Each accepted column appends "[name] type, ". For example, Name varchar and
                ' Amount money give "... identity(1,1),[Name] varchar(500), [Amount] money, "
                ' before trimming.
                str2 = " Create Table [My_Table] ( [sl_no] int identity(1,1),"
                str = "SELECT column_Name,Data_Type FROM INFORMATION_SCHEMA.columns WHERE  TABLE_CATALOG=@catalog and Table_Name = @tableName"
                Using command As New SqlCommand(str)
                    command.Connection = connection
                    command.Parameters.AddWithValue("@catalog", If(Server_Connection.Svr_Con_Initial_Catalog, String.Empty))
                    command.Parameters.AddWithValue("@tableName", If(TableName, String.Empty))
                    dr = command.ExecuteReader
                    Do While dr.Read
                        ' With Option Compare Text, these type checks ignore case. A column of any
                        ' other type stops the rebuild before My_Table is created.
                        If dr(1) = "datetime" Then
                            str2 = (str2 & "[" & dr(0) & "] " & dr(1) & ", ")
                        ElseIf dr(1) = "float" Or dr(1) = "int" Or dr(1) = "bigint" Then
                            str2 = (str2 & "[" & dr(0) & "] " & dr(1) & ", ")
                        ElseIf dr(1) = "nvarchar" Or dr(1) = "varchar" Then
                            If dr(1) = "nvarchar" Then
                                ' Data_Type holds only the base type name, so every nvarchar
                                ' becomes max and every varchar 500, whatever the original length.
                                str2 = (str2 & "[" & dr(0) & "] nvarchar(max), ")
                            ElseIf dr(1) = "varchar" Then
                                str2 = str2 & "[" & dr(0) & "] varchar(500), "
                            End If

                        ElseIf dr(1) = "money" Then
                            str2 = (str2 & "[" & dr(0) & "] " & dr(1) & ", ")
                        Else
                            Throw New InvalidOperationException("Column [" & dr(0) & "] (" & dr(1) & ") cannot be rebuilt")
                        End If
                    Loop
                    dr.Close()
                End Using
                Try
                    ' Removing the last space and comma, then adding ")", closes the list: the
                    ' example ends "... [Amount] money)".
                    str2 = str2.TrimEnd(" "c)
                    str2 = str2.TrimEnd(","c)
                    str2 = str2 + ")"
                Catch ex As Exception

                End Try

                Using Com_create_once As New SqlCommand
                    With Com_create_once
                        .CommandText = str2
                        .Connection = connection
                        .ExecuteNonQuery()
                        .Cancel()
                    End With
                End Using
                str2 = Nothing
                ' The copy uses the cached gCFAllFields, not the columns just read, joined
                ' unbracketed for both the insert and select lists. sl_no is left out, so SQL
                ' Server numbers the inserted rows 1, 2, 3 and so on.
                For p = 0 To GlobalVariable1.gCFAllFields.Count - 1
                    str2 = str2 & GlobalVariable1.gCFAllFields(p) & ","
                Next
                ' If gCFAllFields is empty, str2 stays Nothing and TrimEnd throws into the empty
                ' catch.
                Try
                    str2 = str2.TrimEnd(" "c)
                    str2 = str2.TrimEnd(","c)
                Catch ex As Exception
                End Try
                Using Com_Insert_Into_Table_Table As New SqlCommand
                    With Com_Insert_Into_Table_Table
                        ' Only the table name is bracketed and has "]" doubled; column names go in
                        ' as they are.
                        .CommandText = "insert into [My_Table] (" + str2 + ") ( Select " + str2 + " from [" + Replace(TableName, "]", "]]") & "])"
                        .Connection = connection
                        .ExecuteNonQuery()
                        .Cancel()

                    End With
                End Using
                str2 = Nothing
                Using com_Drop_Original_Table As New SqlCommand
                    With com_Drop_Original_Table
                        ' The drop runs only once the copy has completed without throwing.
                        .CommandText = "Drop Table [" + Replace(TableName, "]", "]]") & "]"
                        .Connection = connection
                        .ExecuteNonQuery()
                        .Cancel()

                    End With
                End Using

                Using Com_Rename_My_Table As New SqlCommand
                    With Com_Rename_My_Table
                        ' The new name is passed as a parameter, so TableName needs no quoting
                        ' here.
                        .CommandText = "Exec sp_rename 'My_Table', @newName;"
                        .Parameters.AddWithValue("@newName", If(TableName, String.Empty))
                        .Connection = connection
                        .ExecuteNonQuery()
                        .Cancel()

                    End With
                End Using

                connection.Close()
            End Using

            Using Connection2 As New SqlConnection(Svr_ConnectionString)
                Connection2.Open()
                ' New lists replace the old ones, so references held elsewhere keep the previous
                ' contents.
                GlobalVariable1.gCFAllFields = New ArrayList
                GlobalVariable1.gCFOrderFields = New ArrayList
                GlobalVariable1.gCFDate = New ArrayList
                GlobalVariable1.gCFMoney = New ArrayList
                GlobalVariable1.gCFNum = New ArrayList
                GlobalVariable1.gCFStr = New ArrayList
                str = "SELECT column_Name,Data_Type FROM INFORMATION_SCHEMA.columns WHERE  TABLE_CATALOG=@catalog and Table_Name = @tableName"
                Using Command_Load_All_Fields As New SqlCommand(str)
                    Command_Load_All_Fields.Connection = Connection2
                    Command_Load_All_Fields.Parameters.AddWithValue("@catalog", If(Server_Connection.Svr_Con_Initial_Catalog, String.Empty))
                    Command_Load_All_Fields.Parameters.AddWithValue("@tableName", If(TableName, String.Empty))
                    dr = Command_Load_All_Fields.ExecuteReader
                    Do While dr.Read
                        ' The rebuilt table now has sl_no, an int, so it lands in gCFAllFields,
                        ' gCFOrderFields and gCFNum. Untested types go only into the first two
                        ' lists.
                        GlobalVariable1.gCFAllFields.Add(dr(0))
                        GlobalVariable1.gCFOrderFields.Add(dr(0))
                        If dr(1) = "datetime" Then
                            GlobalVariable1.gCFDate.Add(dr(0))
                        ElseIf dr(1) = "float" Or dr(1) = "int" Or dr(1) = "bigint" Then
                            GlobalVariable1.gCFNum.Add(dr(0))
                        ElseIf dr(1) = "nvarchar" Or dr(1) = "varchar" Then
                            GlobalVariable1.gCFStr.Add(dr(0))
                        ElseIf dr(1) = "money" Then
                            GlobalVariable1.gCFMoney.Add(dr(0))
                        End If
                    Loop
                    dr.Close()
                End Using

                Connection2.Close()
            End Using

            generate_Row_Numbers_in_Current_Table = True

        Catch ex As Exception
            ' Any failure yields False, and the exception is discarded.
            generate_Row_Numbers_in_Current_Table = False
        End Try
        Return generate_Row_Numbers_in_Current_Table
    End Function


End Class
