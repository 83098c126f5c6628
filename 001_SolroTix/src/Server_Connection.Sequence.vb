Option Compare Text

Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports System.Net.Mail
Imports System.Math
Imports Newtonsoft.Json
Imports System.Runtime.Serialization.Formatters.Binary

Partial Public Class Server_Connection
    Public Shared Function Sequence() As String
        Dim SqlStr As String = Nothing
        Dim cds1 As New DataTable
        Dim GrpByCndStr As New ArrayList

        If gReGroupBy = Nothing Then
            If gReActualcond = Nothing Then
                Dim i As New Integer
                i = 1
                SqlStr = "select Gap_From, Gap_To,((Gap_To-Gap_From) /" & i & ")+1 as [Range]  " &
                         "from (select Gap_To, rank () over (order by Gap_To) - " & i & " as upper_rank  " &
                         "from (SELECT [" & gReFirstFld & "]+n as Gap_To         from [" & Svr_gReTblNo & "]          , (SELECT 0 n   " &
                         "UNION         Select -" & i & "      ) T GROUP BY [" & gReFirstFld & "]+n HAVING MAx(n) = -" & i & " ) upper_1 ) upper_2  " &
                         "full join (select Gap_From , rank () over (order by Gap_From) as lower_rank " &
                         "from (SELECT [" & gReFirstFld & "]+n as Gap_From       from [" & Svr_gReTblNo & "]        , (SELECT 0 n     " &
                         "            UNION                       SELECT " & i & "                    ) T             " &
                         "GROUP BY [" & gReFirstFld & "]+n         HAVING MIN(n) = " & i & "       ) lower_1 ) lower_2 on upper_2.upper_rank  = lower_2.lower_rank " &
                         "Where Gap_to>=" & GlobalVariable1.gReMinVal & " And Gap_From<=" & GlobalVariable1.gReMaxVal & "    " &
                         "order by coalesce (Gap_From, Gap_To)"
            Else
                Dim dr1 As IDataReader
                dr1 = CType(Server_Connection.ExecuteScalar("IF  EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[MyNewTable]') AND type in (N'U')) DROP TABLE [dbo].[MyNewTable] ", CommandType.Text, Nothing), IDataReader)
                Dim dr11 As IDataReader
                dr11 = CType(Server_Connection.ExecuteScalar("SELECT * INTO MyNewTable FROM [" & Svr_gReTblNo & "] " & gReActualcond, CommandType.Text, Nothing), IDataReader)
                Dim cnn3 As String = "MyNewTable"
                Dim i As New Integer
                i = 1
                SqlStr = "select Gap_From, Gap_To,((Gap_To-Gap_From) /" & i & ")+1 as [Range]  " &
                         "from (select Gap_To, rank () over (order by Gap_To) - " & i & " as upper_rank  " &
                         "from (SELECT [" & gReFirstFld & "]+n as Gap_To         from [" & cnn3 & "]          , (SELECT 0 n   " &
                         "UNION         Select -" & i & "      ) T GROUP BY [" & gReFirstFld & "]+n HAVING MAx(n) = -" & i & " ) upper_1 ) upper_2  " &
                         "full join (select Gap_From , rank () over (order by Gap_From) as lower_rank " &
                         "from (SELECT [" & gReFirstFld & "]+n as Gap_From       from [" & cnn3 & "]        , (SELECT 0 n     " &
                         "            UNION                       SELECT " & i & "                    ) T             " &
                         "GROUP BY [" & gReFirstFld & "]+n         HAVING MIN(n) = " & i & "       ) lower_1 ) lower_2 on upper_2.upper_rank  = lower_2.lower_rank " &
                         "Where Gap_to>=" & GlobalVariable1.gReMinVal & " And Gap_From<=" & GlobalVariable1.gReMaxVal & "    " &
                         "order by coalesce (Gap_From, Gap_To)"
            End If

            Dim cnnm As SqlConnection
            cnnm = New SqlConnection(Svr_ConnectionString)
            cnnm.Open()
            Dim cmd3 As SqlCommand
            Dim dp3 As SqlDataAdapter
            Dim result3 As DataTable
            result3 = New DataTable()
            cmd3 = New SqlCommand(SqlStr, cnnm)
            dp3 = New SqlDataAdapter(cmd3)
            Try
                dp3.Fill(result3)
            Catch exp As Exception
                cnnm.Close()
                Throw
            End Try
            Try
                If result3 IsNot Nothing Then
                    If cds1 Is Nothing Then
                        cds1 = result3
                    Else
                        cds1.Merge(result3)
                    End If
                End If

            Catch ex As Exception
            End Try
            cnnm.Close()
        Else
            'Group By option given
            If gReActualcond = Nothing Then
                Dim dr As IDataReader
                dr = CType(Server_Connection.ExecuteReader("Select Distinct " & gReGroupBy & "  FROM [" & Svr_gReTblNo & "] ", CommandType.Text, Nothing), IDataReader)
                Do While dr.Read
                    If dr.Item(0) Is System.DBNull.Value Then
                        GrpByCndStr.Add(Nothing)
                    Else
                        GrpByCndStr.Add(dr.Item(0))
                    End If
                Loop
                dr.Close()

                Dim cnnm As SqlConnection
                cnnm = New SqlConnection(Svr_ConnectionString)
                cnnm.Open()
                For j As Integer = 0 To GrpByCndStr.Count - 1

                    Dim dr1 As IDataReader
                    dr1 = CType(Server_Connection.ExecuteScalar("IF  EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[MyNewTable]') AND type in (N'U')) DROP TABLE [dbo].[MyNewTable] ", CommandType.Text, Nothing), IDataReader)

                    If GrpByCndStr(j) Is Nothing OrElse GrpByCndStr(j) Is System.DBNull.Value Then
                        Dim dr2 As IDataReader
                        dr2 = CType(Server_Connection.ExecuteScalar("SELECT * INTO MyNewTable FROM [" & Svr_gReTblNo & "] Where " & gReGroupBy & "  is null ", CommandType.Text, Nothing), IDataReader)
                    Else
                        If GlobalVariable1.gCFDate.Contains(GlobalVariable1.gReGroupBy) Then
                            Dim dt As Date = GrpByCndStr(j)
                            Dim dr11 As IDataReader
                            dr11 = CType(Server_Connection.ExecuteScalar("SELECT * INTO MyNewTable FROM [" & Svr_gReTblNo & "] Where " & gReGroupBy & " = '" & dt.ToString("yyyy-MM-dd'T'HH:mm:ss.fff", System.Globalization.CultureInfo.InvariantCulture) & "' ", CommandType.Text, Nothing), IDataReader)
                        ElseIf gCFNum.Contains(gReGroupBy) Or gCFMoney.Contains(gReGroupBy) Then 'Num or money fields
                            Dim dr11 As IDataReader
                            dr11 = CType(Server_Connection.ExecuteScalar("SELECT * INTO MyNewTable FROM [" & Svr_gReTblNo & "] Where " & gReGroupBy & " = " & Convert.ToString(GrpByCndStr(j), System.Globalization.CultureInfo.InvariantCulture) & "  ", CommandType.Text, Nothing), IDataReader)
                        Else
                            Dim dr11 As IDataReader
                            dr11 = CType(Server_Connection.ExecuteScalar("SELECT * INTO MyNewTable FROM [" & Svr_gReTblNo & "] Where " & gReGroupBy & " = '" & Replace(CStr(GrpByCndStr(j)), "'", "''") & "' ", CommandType.Text, Nothing), IDataReader)

                        End If
                    End If


                    Dim cnn3 As String = "MyNewTable"
                    Dim i As New Integer
                    i = 1
                    SqlStr = "select Gap_From, Gap_To,((Gap_To-Gap_From) /" & i & ")+1 as [Range]," & gReGroupBy & "  " &
                             "from (select Gap_To, rank () over (order by Gap_To) - " & i & " as upper_rank," & gReGroupBy & "  " &
                             "from (SELECT [" & gReFirstFld & "]+n as Gap_To," & gReGroupBy & "         from [" & cnn3 & "]          , (SELECT 0 n   " &
                             "UNION         Select -" & i & "      ) T GROUP BY " & gReGroupBy & ",[" & gReFirstFld & "]+n HAVING MAx(n) = -" & i & " ) upper_1 ) upper_2  " &
                             "full join (select Gap_From , rank () over (order by Gap_From) as lower_rank " &
                             "from (SELECT [" & gReFirstFld & "]+n as Gap_From       from [" & cnn3 & "]        , (SELECT 0 n     " &
                             "            UNION                       SELECT " & i & "                    ) T             " &
                             "GROUP BY [" & gReFirstFld & "]+n         HAVING MIN(n) = " & i & "       ) lower_1 ) lower_2 on upper_2.upper_rank  = lower_2.lower_rank " &
                             "Where Gap_to>=" & GlobalVariable1.gReMinVal & " And Gap_From<=" & GlobalVariable1.gReMaxVal & "    " &
                             "order by coalesce (Gap_From, Gap_To)"
                    Dim result3 As DataTable
                    result3 = New DataTable()

                    Dim cmd3 As SqlCommand
                    cmd3 = New SqlCommand(SqlStr, cnnm)
                    Dim dp3 As SqlDataAdapter
                    dp3 = New SqlDataAdapter(cmd3)
                    Try
                        dp3.Fill(result3)
                    Catch exp As Exception
                        cnnm.Close()
                        Throw
                    End Try
                    Try
                        If result3 IsNot Nothing Then
                            If cds1 Is Nothing Then
                                cds1 = result3
                            Else
                                cds1.Merge(result3)
                            End If
                        End If
                    Catch ex As Exception
                    End Try

                Next
                cnnm.Close()
            Else

                Dim dr As IDataReader
                dr = CType(Server_Connection.ExecuteReader("Select Distinct " & gReGroupBy & "  FROM [" & Svr_gReTblNo & "] " & gReActualcond & " ", CommandType.Text, Nothing), IDataReader)
                Do While dr.Read
                    If dr.Item(0) Is System.DBNull.Value Then
                        GrpByCndStr.Add(Nothing)
                    Else
                        GrpByCndStr.Add(dr.Item(0))
                    End If
                Loop
                dr.Close()

                Dim cnnm2 As SqlConnection
                cnnm2 = New SqlConnection(Svr_ConnectionString)
                cnnm2.Open()
                For j As Integer = 0 To GrpByCndStr.Count - 1

                    Dim dr1 As IDataReader
                    dr1 = CType(Server_Connection.ExecuteScalar("IF  EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[MyNewTable]') AND type in (N'U')) DROP TABLE [dbo].[MyNewTable] ", CommandType.Text, Nothing), IDataReader)

                    If GrpByCndStr(j) Is Nothing OrElse GrpByCndStr(j) Is System.DBNull.Value Then
                        Dim dr2 As IDataReader
                        dr2 = CType(Server_Connection.ExecuteScalar("SELECT * INTO MyNewTable FROM (SELECT * FROM [" & Svr_gReTblNo & "] " & gReActualcond & ") AS SrcRows Where " & gReGroupBy & "  is null ", CommandType.Text, Nothing), IDataReader)
                    Else
                        If GlobalVariable1.gCFDate.Contains(GlobalVariable1.gReGroupBy) Then
                            Dim dt As Date = GrpByCndStr(j)
                            Dim dr11 As IDataReader
                            dr11 = CType(Server_Connection.ExecuteScalar("SELECT * INTO MyNewTable FROM (SELECT * FROM [" & Svr_gReTblNo & "] " & gReActualcond & ") AS SrcRows Where " & gReGroupBy & " = '" & dt.ToString("yyyy-MM-dd'T'HH:mm:ss.fff", System.Globalization.CultureInfo.InvariantCulture) & "' ", CommandType.Text, Nothing), IDataReader)
                        ElseIf gCFNum.Contains(gReGroupBy) Or gCFMoney.Contains(gReGroupBy) Then 'Num or money fields 

                            Dim dr11 As IDataReader
                            dr11 = CType(Server_Connection.ExecuteScalar("SELECT * INTO MyNewTable FROM (SELECT * FROM [" & Svr_gReTblNo & "] " & gReActualcond & ") AS SrcRows Where " & gReGroupBy & " = " & Convert.ToString(GrpByCndStr(j), System.Globalization.CultureInfo.InvariantCulture) & "  ", CommandType.Text, Nothing), IDataReader)

                        Else
                            Dim dr11 As IDataReader
                            dr11 = CType(Server_Connection.ExecuteScalar("SELECT * INTO MyNewTable FROM (SELECT * FROM [" & Svr_gReTblNo & "] " & gReActualcond & ") AS SrcRows Where " & gReGroupBy & " = '" & Replace(CStr(GrpByCndStr(j)), "'", "''") & "' ", CommandType.Text, Nothing), IDataReader)
                        End If
                    End If

                    Dim cnn3 As String = "MyNewTable"
                    Dim i As New Integer
                    i = 1
                    SqlStr = "select Gap_From, Gap_To,((Gap_To-Gap_From) /" & i & ")+1 as [Range]," & gReGroupBy & "  " &
                             "from (select Gap_To, rank () over (order by Gap_To) - " & i & " as upper_rank," & gReGroupBy & "  " &
                             "from (SELECT [" & gReFirstFld & "]+n as Gap_To," & gReGroupBy & "         from [" & cnn3 & "]          , (SELECT 0 n   " &
                             "UNION         Select -" & i & "      ) T GROUP BY " & gReGroupBy & ",[" & gReFirstFld & "]+n HAVING MAx(n) = -" & i & " ) upper_1 ) upper_2  " &
                             "full join (select Gap_From , rank () over (order by Gap_From) as lower_rank " &
                             "from (SELECT [" & gReFirstFld & "]+n as Gap_From       from [" & cnn3 & "]        , (SELECT 0 n     " &
                             "            UNION                       SELECT " & i & "                    ) T             " &
                             "GROUP BY [" & gReFirstFld & "]+n         HAVING MIN(n) = " & i & "       ) lower_1 ) lower_2 on upper_2.upper_rank  = lower_2.lower_rank " &
                             "Where Gap_to>=" & GlobalVariable1.gReMinVal & " And Gap_From<=" & GlobalVariable1.gReMaxVal & "    " &
                             "order by coalesce (Gap_From, Gap_To)"
                    Dim result3 As DataTable
                    result3 = New DataTable()

                    Dim cmd3 As SqlCommand
                    cmd3 = New SqlCommand(SqlStr, cnnm2)
                    Dim dp3 As SqlDataAdapter
                    dp3 = New SqlDataAdapter(cmd3)
                    Try
                        dp3.Fill(result3)
                    Catch exp As Exception
                        cnnm2.Close()
                        Throw
                    End Try
                    Try
                        If result3 IsNot Nothing Then
                            If cds1 Is Nothing Then
                                cds1 = result3
                            Else
                                cds1.Merge(result3)
                            End If
                        End If
                    Catch ex As Exception
                    End Try

                Next
                cnnm2.Close()

            End If

        End If

        cDs = New DataSet
        cDs.Tables.Add(cds1)

        Return If(SqlStr, String.Empty)
    End Function

    Public Shared Function SystematicSampling() As String
        Dim SQLstr As String = Nothing
        Dim SQLstr1 As String = Nothing
        Dim IsCheck As Boolean = False

        If gReIncrVal = "Yes" Then
            SQLstr = "SELECT " + gReMaxVal + " FROM (SELECT ROW_NUMBER() OVER (ORDER BY sl_no) AS RowNum, " + gReMaxVal + " FROM [" + Svr_gReTblNo + "] " + gReActualcond + ") sub WHERE RowNum in (select sl_no FROM [" + Svr_gReTblNo + "] where sl_no%" + gReMinVal + "=0)"
            Return SQLstr.ToString
        ElseIf gReIncrVal = "No" Then
            SQLstr1 = "SELECT  " + gReMaxVal + " FROM (SELECT ROW_NUMBER() OVER (ORDER BY sl_no) AS RowNum, " + gReMaxVal + " FROM [" + Svr_gReTblNo + "] " + gReActualcond + " )sub WHERE RowNum in (select sl_no FROM [" + Svr_gReTblNo + "] where sl_no%" + gReFirstFld + "=0)"
            Return SQLstr1.ToString
        Else
            Return String.Empty
        End If
    End Function

    Public Shared Function RandomSampling() As String
        Dim SQLstr As String = Nothing
        SQLstr = "select Top " + gReFirstFld + " " + gRePeriodType + " " _
                 + "FROM  [" + Svr_gReTblNo + "] " + gReActualcond + "  " _
                 + "order by NEWID()"
        Return SQLstr.ToString
    End Function
End Class
