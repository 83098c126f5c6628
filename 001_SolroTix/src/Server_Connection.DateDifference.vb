Option Compare Text

Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.BitConverter
Imports System.Net.Sockets
Imports System.Runtime.InteropServices
Imports SolroTix.DocumentManagement
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports System.Security
Imports System.Security.Permissions


Partial Public Class Server_Connection

    '******Query For DateDifference 

    Public Shared Function DateDifference() As String
        Dim sFrTbl As String = Nothing
        Dim sAftStr As String = Nothing

        Dim uSelFld As String = Nothing
        Dim dt As DataTable

        If gRESelFld_ToDis.Count <> 0 Then


            Dim tCnt As Integer = gRESelFld_ToDis.Count - 1

            For i As Integer = 0 To tCnt
                uSelFld = uSelFld & gRESelFld_ToDis(i) & ","
            Next

        Else

            Dim tCnt As Integer = gCFAllFields.Count - 1
            For i As Integer = 0 To tCnt

                uSelFld = uSelFld & gCFAllFields(i) & ","

            Next

        End If

        Try

            uSelFld = uSelFld.TrimEnd(CType(",", Char))
            uSelFld = uSelFld & "," & gReSecFld

        Catch ex As Exception

        End Try

        Diff_Option = sCAAT_Cond

        If Diff_Option = "ShowAllData" Then
            sAftStr = Nothing
        ElseIf Diff_Option = "ShowDifferenceOnly" Then
            sAftStr = " Where DateDiffCol <> 0"
        End If

        dt = New DataTable

        If gReGroupBy = Nothing Then

            If gReActualcond = Nothing Then

                Select Case gReIncrVal

                    Case "Date"

                        sFrTbl = "DECLARE @SalesTbl TABLE (" & gReintFld & " " & gReSecFld & " Int)"
                        sFrTbl = sFrTbl & " DECLARE @" & gReSecFld & " datetime "
                        sFrTbl = sFrTbl & " SET @" & gReSecFld & " = '" & gReMaxVal & "' "

                        sFrTbl = sFrTbl & " INSERT INTO @SalesTbl "

                        sFrTbl = sFrTbl & " SELECT " & gRePeriodType & ", null "
                        sFrTbl = sFrTbl & " FROM [" & Svr_gReTblNo & "] " & gReActualcond

                        sFrTbl = sFrTbl & "Order By [" & gReFirstFld & "] Asc"

                        sFrTbl = sFrTbl & " UPDATE @SalesTbl "
                        sFrTbl = sFrTbl & " SET " & gReSecFld & " = cast(DATEDIFF(Day, @" & gReSecFld & ", [" & gReFirstFld & "]) as int)"
                        sFrTbl = sFrTbl & " FROM @SalesTbl "

                        sFrTbl = sFrTbl & "SELECT " & uSelFld & " FROM @SalesTbl " & sAftStr & " order by DateDiffCol "

                    Case "Month"

                        sFrTbl = "DECLARE @SalesTbl TABLE (" & gReintFld & " " & gReSecFld & " Int)"
                        sFrTbl = sFrTbl & " DECLARE @" & gReSecFld & " datetime "
                        sFrTbl = sFrTbl & " SET @" & gReSecFld & " = '" & gReMaxVal & "' "
                        sFrTbl = sFrTbl & " INSERT INTO @SalesTbl "

                        sFrTbl = sFrTbl & " SELECT " & gRePeriodType & ", null "
                        sFrTbl = sFrTbl & " FROM [" & Svr_gReTblNo & "] " & gReActualcond

                        sFrTbl = sFrTbl & "Order By [" & gReFirstFld & "] Asc"

                        sFrTbl = sFrTbl & " UPDATE @SalesTbl "
                        sFrTbl = sFrTbl & " SET " & gReSecFld & " = cast(DATEDIFF(Month, @" & gReSecFld & ", [" & gReFirstFld & "]) as int)"
                        sFrTbl = sFrTbl & " FROM @SalesTbl "

                        sFrTbl = sFrTbl & "SELECT " & uSelFld & " FROM @SalesTbl " & sAftStr & "  order by DateDiffCol"

                    Case "Year"

                        sFrTbl = "DECLARE @SalesTbl TABLE (" & gReintFld & " " & gReSecFld & " Int)"
                        sFrTbl = sFrTbl & " DECLARE @" & gReSecFld & " datetime "
                        sFrTbl = sFrTbl & " SET @" & gReSecFld & " = '" & gReMaxVal & "' "
                        sFrTbl = sFrTbl & " INSERT INTO @SalesTbl "

                        sFrTbl = sFrTbl & " SELECT " & gRePeriodType & ", null "
                        sFrTbl = sFrTbl & " FROM [" & Svr_gReTblNo & "] " & gReActualcond

                        sFrTbl = sFrTbl & "Order By [" & gReFirstFld & "] Asc"

                        sFrTbl = sFrTbl & " UPDATE @SalesTbl "
                        sFrTbl = sFrTbl & " SET " & gReSecFld & " = cast(DATEDIFF(Year, @" & gReSecFld & ", [" & gReFirstFld & "]) as int)"
                        sFrTbl = sFrTbl & " FROM @SalesTbl "

                        sFrTbl = sFrTbl & "SELECT " & uSelFld & " FROM @SalesTbl " & sAftStr & " order by DateDiffCol"

                    Case "Quarter"

                        sFrTbl = "DECLARE @SalesTbl TABLE (" & gReintFld & " " & gReSecFld & " Int)"
                        sFrTbl = sFrTbl & " DECLARE @" & gReSecFld & " datetime "
                        sFrTbl = sFrTbl & " SET @" & gReSecFld & " = '" & gReMaxVal & "' "
                        sFrTbl = sFrTbl & " INSERT INTO @SalesTbl "

                        sFrTbl = sFrTbl & " SELECT " & gRePeriodType & ", null "
                        sFrTbl = sFrTbl & " FROM [" & Svr_gReTblNo & "] " & gReActualcond

                        sFrTbl = sFrTbl & "Order By [" & gReFirstFld & "] Asc"

                        sFrTbl = sFrTbl & " UPDATE @SalesTbl "
                        sFrTbl = sFrTbl & " SET " & gReSecFld & " = cast(DATEDIFF(Quarter, @" & gReSecFld & ", [" & gReFirstFld & "]) as int)"
                        sFrTbl = sFrTbl & " FROM @SalesTbl "

                        sFrTbl = sFrTbl & "SELECT " & uSelFld & " FROM @SalesTbl " & sAftStr & " order by DateDiffCol"

                    Case "Week"


                        sFrTbl = "DECLARE @SalesTbl TABLE (" & gReintFld & " " & gReSecFld & " Int)"
                        sFrTbl = sFrTbl & " DECLARE @" & gReSecFld & " datetime "
                        sFrTbl = sFrTbl & " SET @" & gReSecFld & " = '" & gReMaxVal & "' "
                        sFrTbl = sFrTbl & " INSERT INTO @SalesTbl "

                        sFrTbl = sFrTbl & " SELECT " & gRePeriodType & ", null "
                        sFrTbl = sFrTbl & " FROM [" & Svr_gReTblNo & "] " & gReActualcond

                        sFrTbl = sFrTbl & "Order By [" & gReFirstFld & "] Asc"

                        sFrTbl = sFrTbl & " UPDATE @SalesTbl "
                        sFrTbl = sFrTbl & " SET " & gReSecFld & " = cast(DATEDIFF(Week, @" & gReSecFld & ", [" & gReFirstFld & "]) as int)"
                        sFrTbl = sFrTbl & " FROM @SalesTbl "

                        sFrTbl = sFrTbl & "SELECT " & uSelFld & " FROM @SalesTbl " & sAftStr & " order by DateDiffCol"

                End Select

            Else
                Dim dr As IDataReader = ExecuteScalar("IF  EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[MyNewTable]') AND type in (N'U')) DROP TABLE [dbo].[MyNewTable] ",
                                                       CommandType.Text, Nothing)
                Dim dr1 As IDataReader = ExecuteScalar("SELECT * INTO MyNewTable FROM [" & Svr_gReTblNo & "] " & gReActualcond,
                                       CommandType.Text, Nothing)

                Dim dd As String = "MyNewTable"

                Select Case gReIncrVal

                    Case "Date"

                        sFrTbl = "DECLARE @SalesTbl TABLE (" & gReintFld & " " & gReSecFld & " Int)"
                        sFrTbl = sFrTbl & " DECLARE @" & gReSecFld & " datetime "
                        sFrTbl = sFrTbl & " SET @" & gReSecFld & " = '" & gReMaxVal & "' "

                        sFrTbl = sFrTbl & " INSERT INTO @SalesTbl "

                        sFrTbl = sFrTbl & " SELECT " & gRePeriodType & ", null "
                        sFrTbl = sFrTbl & " FROM [" & dd & "] " & gReActualcond

                        sFrTbl = sFrTbl & "Order By [" & gReFirstFld & "] Asc"

                        sFrTbl = sFrTbl & " UPDATE @SalesTbl "
                        sFrTbl = sFrTbl & " SET " & gReSecFld & " = cast(DATEDIFF(Day, @" & gReSecFld & ", [" & gReFirstFld & "]) as int)"
                        sFrTbl = sFrTbl & " FROM @SalesTbl "

                        sFrTbl = sFrTbl & "SELECT " & uSelFld & " FROM @SalesTbl " & sAftStr & " order by DateDiffCol"

                    Case "Month"

                        sFrTbl = "DECLARE @SalesTbl TABLE (" & gReintFld & " " & gReSecFld & " Int)"
                        sFrTbl = sFrTbl & " DECLARE @" & gReSecFld & " datetime "
                        sFrTbl = sFrTbl & " SET @" & gReSecFld & " = '" & gReMaxVal & "' "
                        sFrTbl = sFrTbl & " INSERT INTO @SalesTbl "

                        sFrTbl = sFrTbl & " SELECT " & gRePeriodType & ", null "
                        sFrTbl = sFrTbl & " FROM [" & dd & "] " & gReActualcond

                        sFrTbl = sFrTbl & "Order By [" & gReFirstFld & "] Asc"

                        sFrTbl = sFrTbl & " UPDATE @SalesTbl "
                        sFrTbl = sFrTbl & " SET " & gReSecFld & " = cast(DATEDIFF(Month, @" & gReSecFld & ", [" & gReFirstFld & "]) as int)"
                        sFrTbl = sFrTbl & " FROM @SalesTbl "

                        sFrTbl = sFrTbl & "SELECT " & uSelFld & " FROM @SalesTbl " & sAftStr & " order by DateDiffCol"

                    Case "Year"

                        sFrTbl = "DECLARE @SalesTbl TABLE (" & gReintFld & " " & gReSecFld & " Int)"
                        sFrTbl = sFrTbl & " DECLARE @" & gReSecFld & " datetime "
                        sFrTbl = sFrTbl & " SET @" & gReSecFld & " = '" & gReMaxVal & "' "
                        sFrTbl = sFrTbl & " INSERT INTO @SalesTbl "

                        sFrTbl = sFrTbl & " SELECT " & gRePeriodType & ", null "
                        sFrTbl = sFrTbl & " FROM [" & dd & "] " & gReActualcond

                        sFrTbl = sFrTbl & "Order By [" & gReFirstFld & "] Asc"

                        sFrTbl = sFrTbl & " UPDATE @SalesTbl "
                        sFrTbl = sFrTbl & " SET " & gReSecFld & " = cast(DATEDIFF(Year, @" & gReSecFld & ", [" & gReFirstFld & "]) as int)"
                        sFrTbl = sFrTbl & " FROM @SalesTbl "

                        sFrTbl = sFrTbl & "SELECT " & uSelFld & " FROM @SalesTbl " & sAftStr & " order by DateDiffCol"

                    Case "Quarter"

                        sFrTbl = "DECLARE @SalesTbl TABLE (" & gReintFld & " " & gReSecFld & " Int)"
                        sFrTbl = sFrTbl & " DECLARE @" & gReSecFld & " datetime "
                        sFrTbl = sFrTbl & " SET @" & gReSecFld & " = '" & gReMaxVal & "' "
                        sFrTbl = sFrTbl & " INSERT INTO @SalesTbl "

                        sFrTbl = sFrTbl & " SELECT " & gRePeriodType & ", null "
                        sFrTbl = sFrTbl & " FROM [" & dd & "] " & gReActualcond

                        sFrTbl = sFrTbl & "Order By [" & gReFirstFld & "] Asc"

                        sFrTbl = sFrTbl & " UPDATE @SalesTbl "
                        sFrTbl = sFrTbl & " SET " & gReSecFld & " = cast(DATEDIFF(Quarter, @" & gReSecFld & ", [" & gReFirstFld & "]) as int)"
                        sFrTbl = sFrTbl & " FROM @SalesTbl "

                        sFrTbl = sFrTbl & "SELECT " & uSelFld & " FROM @SalesTbl " & sAftStr & " order by DateDiffCol"

                    Case "Week"


                        sFrTbl = "DECLARE @SalesTbl TABLE (" & gReintFld & " " & gReSecFld & " Int)"
                        sFrTbl = sFrTbl & " DECLARE @" & gReSecFld & " datetime "
                        sFrTbl = sFrTbl & " SET @" & gReSecFld & " = '" & gReMaxVal & "' "
                        sFrTbl = sFrTbl & " INSERT INTO @SalesTbl "

                        sFrTbl = sFrTbl & " SELECT " & gRePeriodType & ", null "
                        sFrTbl = sFrTbl & " FROM [" & dd & "] " & gReActualcond

                        sFrTbl = sFrTbl & "Order By [" & gReFirstFld & "] Asc"

                        sFrTbl = sFrTbl & " UPDATE @SalesTbl "
                        sFrTbl = sFrTbl & " SET " & gReSecFld & " = cast(DATEDIFF(Week, @" & gReSecFld & ", [" & gReFirstFld & "]) as int)"
                        sFrTbl = sFrTbl & " FROM @SalesTbl "

                        sFrTbl = sFrTbl & "SELECT " & uSelFld & " FROM @SalesTbl " & sAftStr & " order by DateDiffCol"

                End Select

            End If

            Dim sqlConnection As New SqlConnection(Svr_ConnectionString)

            sqlConnection.Open()

            Dim dt1 As New DataTable

            Dim cmd1 As New SqlCommand(sFrTbl, sqlConnection)
            Dim da As New SqlDataAdapter(cmd1)

            Try
                da.Fill(dt1)
            Catch ex As Exception
                sqlConnection.Close()
                Throw
            End Try


            Try
                If Not dt1 Is Nothing Then
                    If dt Is Nothing Then
                        dt = dt1
                    Else
                        dt.Merge(dt1)
                    End If
                End If
            Catch ex As Exception

            End Try

            sqlConnection.Close()


        Else

            Dim sGB As New ArrayList

            Dim dr As IDataReader = ExecuteReader("Select Distinct " & gReGroupBy & "  FROM [" & Svr_gReTblNo & "] " & gReActualcond & " ",
                                        CommandType.Text, Nothing)
            Try
                Do While dr.Read()

                    If dr.Item(0) Is System.DBNull.Value Then
                        sGB.Add(Nothing)
                    Else
                        sGB.Add(dr.Item(0))
                    End If

                Loop

            Finally
                dr.Close()
            End Try

            Dim sqlConnection As New SqlConnection(Svr_ConnectionString)

            sqlConnection.Open()

            Try
                For j As Integer = 0 To sGB.Count - 1


                    Dim dr5 As IDataReader = ExecuteScalar("IF  EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[MyNewTable]') AND type in (N'U')) DROP TABLE [dbo].[MyNewTable] ",
                                             CommandType.Text, Nothing)

                    If sGB.Item(j) Is Nothing Then

                        Dim dr1 As IDataReader = ExecuteScalar("SELECT * INTO MyNewTable FROM (SELECT * FROM [" & Svr_gReTblNo & "] " & gReActualcond & ") AS t WHere  " & gReGroupBy & "  is null ",
                                                               CommandType.Text, Nothing)
                    Else

                        If gCFDate.Contains(gReGroupBy) Then

                            Dim dvalues As Date = sGB.Item(j)

                            Dim dr1 As IDataReader = ExecuteScalar("SELECT * INTO MyNewTable FROM (SELECT * FROM [" & Svr_gReTblNo & "] " & gReActualcond & ") AS t WHere " & gReGroupBy & " = '" & dvalues.ToString("yyyy-MM-dd'T'HH:mm:ss.fff", System.Globalization.CultureInfo.InvariantCulture) & "' ",
                                               CommandType.Text, Nothing)

                        ElseIf gCFNum.Contains(gReGroupBy) Or gCFMoney.Contains(gReGroupBy) Then

                            Dim dr1 As IDataReader = ExecuteScalar("SELECT * INTO MyNewTable FROM (SELECT * FROM [" & Svr_gReTblNo & "] " & gReActualcond & ") AS t WHere " & gReGroupBy & " = " & Convert.ToString(sGB.Item(j), System.Globalization.CultureInfo.InvariantCulture) & "  ",
                                                    CommandType.Text, Nothing)

                        Else
                            Dim dr1 As IDataReader = ExecuteScalar("SELECT * INTO MyNewTable FROM (SELECT * FROM [" & Svr_gReTblNo & "] " & gReActualcond & ") AS t WHere " & gReGroupBy & " = '" & Replace(CStr(sGB.Item(j)), "'", "''") & "' ",
                                             CommandType.Text, Nothing)
                        End If

                    End If

                    Dim dd As String = "MyNewTable"

                    Select Case gReIncrVal

                        Case "Date"

                            sFrTbl = "DECLARE @SalesTbl TABLE (" & gReintFld & " " & gReSecFld & " Int)"
                            sFrTbl = sFrTbl & " DECLARE @" & gReSecFld & " datetime "
                            sFrTbl = sFrTbl & " SET @" & gReSecFld & " = '" & gReMaxVal & "' "

                            sFrTbl = sFrTbl & " INSERT INTO @SalesTbl "

                            sFrTbl = sFrTbl & " SELECT " & gRePeriodType & ", null "
                            sFrTbl = sFrTbl & " FROM [" & dd & "] " & gReActualcond

                            sFrTbl = sFrTbl & "Order By [" & gReFirstFld & "] Asc"

                            sFrTbl = sFrTbl & " UPDATE @SalesTbl "
                            sFrTbl = sFrTbl & " SET " & gReSecFld & " = cast(DATEDIFF(Day, @" & gReSecFld & ", [" & gReFirstFld & "]) as int)"
                            sFrTbl = sFrTbl & " FROM @SalesTbl "

                            sFrTbl = sFrTbl & "SELECT " & uSelFld & " FROM @SalesTbl " & sAftStr & " order by DateDiffCol"


                        Case "Month"

                            sFrTbl = "DECLARE @SalesTbl TABLE (" & gReintFld & " " & gReSecFld & " Int)"
                            sFrTbl = sFrTbl & " DECLARE @" & gReSecFld & " datetime "
                            sFrTbl = sFrTbl & " SET @" & gReSecFld & " = '" & gReMaxVal & "' "
                            sFrTbl = sFrTbl & " INSERT INTO @SalesTbl "

                            sFrTbl = sFrTbl & " SELECT " & gRePeriodType & ", null "
                            sFrTbl = sFrTbl & " FROM [" & dd & "] " & gReActualcond

                            sFrTbl = sFrTbl & "Order By [" & gReFirstFld & "] Asc"

                            sFrTbl = sFrTbl & " UPDATE @SalesTbl "
                            sFrTbl = sFrTbl & " SET " & gReSecFld & " = cast(DATEDIFF(Month, @" & gReSecFld & ", [" & gReFirstFld & "]) as int)"
                            sFrTbl = sFrTbl & " FROM @SalesTbl "

                            sFrTbl = sFrTbl & "SELECT " & uSelFld & " FROM @SalesTbl " & sAftStr & " order by DateDiffCol"

                        Case "Year"

                            sFrTbl = "DECLARE @SalesTbl TABLE (" & gReintFld & " " & gReSecFld & " Int)"
                            sFrTbl = sFrTbl & " DECLARE @" & gReSecFld & " datetime "
                            sFrTbl = sFrTbl & " SET @" & gReSecFld & " = '" & gReMaxVal & "' "
                            sFrTbl = sFrTbl & " INSERT INTO @SalesTbl "

                            sFrTbl = sFrTbl & " SELECT " & gRePeriodType & ", null "
                            sFrTbl = sFrTbl & " FROM [" & dd & "] " & gReActualcond

                            sFrTbl = sFrTbl & "Order By [" & gReFirstFld & "] Asc"

                            sFrTbl = sFrTbl & " UPDATE @SalesTbl "
                            sFrTbl = sFrTbl & " SET " & gReSecFld & " = cast(DATEDIFF(Year, @" & gReSecFld & ", [" & gReFirstFld & "]) as int)"
                            sFrTbl = sFrTbl & " FROM @SalesTbl "

                            sFrTbl = sFrTbl & "SELECT " & uSelFld & " FROM @SalesTbl " & sAftStr & " order by DateDiffCol"

                        Case "Quarter"

                            sFrTbl = "DECLARE @SalesTbl TABLE (" & gReintFld & " " & gReSecFld & " Int)"
                            sFrTbl = sFrTbl & " DECLARE @" & gReSecFld & " datetime "
                            sFrTbl = sFrTbl & " SET @" & gReSecFld & " = '" & gReMaxVal & "' "
                            sFrTbl = sFrTbl & " INSERT INTO @SalesTbl "

                            sFrTbl = sFrTbl & " SELECT " & gRePeriodType & ", null "
                            sFrTbl = sFrTbl & " FROM [" & dd & "] " & gReActualcond

                            sFrTbl = sFrTbl & "Order By [" & gReFirstFld & "] Asc"

                            sFrTbl = sFrTbl & " UPDATE @SalesTbl "
                            sFrTbl = sFrTbl & " SET " & gReSecFld & " = cast(DATEDIFF(Quarter, @" & gReSecFld & ", [" & gReFirstFld & "]) as int)"
                            sFrTbl = sFrTbl & " FROM @SalesTbl "

                            sFrTbl = sFrTbl & "SELECT " & uSelFld & " FROM @SalesTbl " & sAftStr & " order by DateDiffCol"

                        Case "Week"


                            sFrTbl = "DECLARE @SalesTbl TABLE (" & gReintFld & " " & gReSecFld & " Int)"
                            sFrTbl = sFrTbl & " DECLARE @" & gReSecFld & " datetime "
                            sFrTbl = sFrTbl & " SET @" & gReSecFld & " = '" & gReMaxVal & "' "
                            sFrTbl = sFrTbl & " INSERT INTO @SalesTbl "

                            sFrTbl = sFrTbl & " SELECT " & gRePeriodType & ", null "
                            sFrTbl = sFrTbl & " FROM [" & dd & "] " & gReActualcond

                            sFrTbl = sFrTbl & "Order By [" & gReFirstFld & "] Asc"

                            sFrTbl = sFrTbl & " UPDATE @SalesTbl "
                            sFrTbl = sFrTbl & " SET " & gReSecFld & " = cast(DATEDIFF(Week, @" & gReSecFld & ", [" & gReFirstFld & "]) as int)"
                            sFrTbl = sFrTbl & " FROM @SalesTbl "

                            sFrTbl = sFrTbl & "SELECT " & uSelFld & " FROM @SalesTbl " & sAftStr & " order by DateDiffCol"

                    End Select

                    Dim dt1 As New DataTable

                    Dim cmd1 As New SqlCommand(sFrTbl, sqlConnection)
                    Dim da As New SqlDataAdapter(cmd1)

                    Try
                        da.Fill(dt1)
                    Catch ex As Exception
                        Throw
                    End Try

                    Try
                        If Not dt1 Is Nothing Then
                            If dt Is Nothing Then
                                dt = dt1
                            Else
                                dt.Merge(dt1)
                            End If
                        End If
                    Catch ex As Exception

                    End Try


                Next
            Finally
                sqlConnection.Close()
            End Try

        End If

        cDs = New DataSet
        cDs.Tables.Add(dt)

        Return sFrTbl

    End Function

End Class
