Option Compare Text
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Public Class Server_Connection

    Public Shared Function CharacterGaps() As String
        Dim ReturnSQL As String = Nothing
        Dim RetList As New ArrayList
        Dim retdt As New DataTable
        Try
            gReFirstFld = gReFirstFld.Replace("[", "").Replace("]", "")
        Catch ex As Exception
        End Try
        If gReGroupBy = Nothing Then
            Dim groupch As Long
            Dim actch As Long
            For i As Integer = 0 To gReSecFld.Length - 1
                If UCase(gReSecFld(i)) = "N" Then
                    actch = actch + 1
                ElseIf UCase(gReSecFld(i)) = "C" Then
                    groupch = groupch + 1
                End If

            Next

            If gReActualcond = Nothing Then
                ReturnSQL = "Select CAST(left(l.[" & gReFirstFld & "]," & groupch & ") AS varchar(50)) + CAST((right(l.[" & gReFirstFld & "]," & actch & ") + 1) as varchar(50)) as IsMissing " & " from [" & Svr_gReTblNo & "] as l " _
                  & " left outer join [" & Svr_gReTblNo & "] as r on right(l.[" & gReFirstFld & "]," & actch & ") + 1 = right(r.[" & gReFirstFld & "]," & actch & ") " _
                  & " where CAST(left(l.[" & gReFirstFld & "]," & groupch & ") AS varchar(50)) + CAST((right(l.[" & gReFirstFld & "]," & actch & ") + 1) as varchar(50)) is not null and right(r.[" & gReFirstFld & "]," & actch & ") is null "
            Else
                ReturnSQL = "Select CAST(left(l.[" & gReFirstFld & "]," & groupch & ") AS varchar(50)) + CAST((right(l.[" & gReFirstFld & "]," & actch & ") + 1) as varchar(50)) as IsMissing " & " from [" & Svr_gReTblNo & "] as l " _
                  & " left outer join [" & Svr_gReTblNo & "] as r on right(l.[" & gReFirstFld & "]," & actch & ") + 1 = right(r.[" & gReFirstFld & "]," & actch & ") " _
                  & " where CAST(left(l.[" & gReFirstFld & "]," & groupch & ") AS varchar(50)) + CAST((right(l.[" & gReFirstFld & "]," & actch & ") + 1) as varchar(50)) is not null and right(r.[" & gReFirstFld & "]," & actch & ") is null " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text)
            End If
            Dim cn As New SqlConnection(Svr_ConnectionString)
            cn.Open()
            Dim dt As New DataTable
            Dim cmd As New SqlCommand(ReturnSQL, cn)
            Dim da As New SqlDataAdapter(cmd)
            Try
                da.Fill(dt)
            Catch ex As Exception
                cn.Close()
                Throw
            End Try

            Try
                If dt IsNot Nothing Then
                    If retdt Is Nothing Then
                        retdt = dt
                    Else
                        retdt.Merge(dt)
                    End If

                End If
            Catch ex As Exception
            End Try
            cn.Close()
        Else
            Dim dr As IDataReader = ExecuteReader("Select Distinct " & gReGroupBy & "  FROM [" & Svr_gReTblNo & "] " & gReActualcond & " ", CommandType.Text, Nothing)
            Do While dr.Read

                If dr.Item(0) Is DBNull.Value Then
                    RetList.Add(Nothing)
                Else
                    RetList.Add(dr.Item(0))
                End If
            Loop
            dr.Close()
            Using cn1 As New SqlConnection(Svr_ConnectionString)
                Dim dr1 As IDataReader
                cn1.Open()
                For j As Integer = 0 To RetList.Count - 1

                    dr1 = ExecuteReader("IF  EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[MyNewTable]') AND type in (N'U')) DROP TABLE [dbo].[MyNewTable] ", CommandType.Text, Nothing)
                    dr1.Close()
                    Dim mydr As IDataReader

                    If RetList(j) Is Nothing Then
                        mydr = ExecuteScalar("SELECT * INTO MyNewTable FROM [" & Svr_gReTblNo & "] where " & gReGroupBy & " is null ", CommandType.Text, Nothing)
                    Else
                        If gCFDate.Contains((gReGroupBy.Replace("[", "").Replace("]", ""))) Then
                            Dim Rdate As Date = RetList(j)
                            mydr = ExecuteScalar("SELECT * INTO MyNewTable FROM [" & Svr_gReTblNo & "] where " & gReGroupBy & " = '" & Rdate.ToString("yyyy-MM-dd'T'HH:mm:ss.fff", System.Globalization.CultureInfo.InvariantCulture) & "' ", CommandType.Text, Nothing)
                        ElseIf gCFNum.Contains((gReGroupBy.Replace("[", "").Replace("]", ""))) Or gCFMoney.Contains((gReGroupBy.Replace("[", "").Replace("]", ""))) Then
                            mydr = ExecuteScalar("SELECT * INTO MyNewTable FROM [" & Svr_gReTblNo & "] where " & gReGroupBy & " = " & Convert.ToString(RetList(j), System.Globalization.CultureInfo.InvariantCulture) & "  ", CommandType.Text, Nothing)
                        Else
                            Using cmdGroup As New SqlCommand("SELECT * INTO MyNewTable FROM [" & Svr_gReTblNo & "] where " & gReGroupBy & " = @GroupValue ", cn1)
                                cmdGroup.Parameters.AddWithValue("@GroupValue", CStr(RetList(j)))
                                cmdGroup.ExecuteNonQuery()
                            End Using
                        End If

                    End If
                    Dim escapedtable, strSQL1 As String
                    strSQL1 = Nothing
                    escapedtable = "MyNewTable"

                    Dim MyDr2 As IDataReader = ExecuteReader("select top 1 [" & gReFirstFld & "] from [" & escapedtable & "] where [" & gReFirstFld & "] is not null " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " ", CommandType.Text, Nothing)

                    Do While MyDr2.Read
                        strSQL1 = MyDr2.Item(0)
                        Exit Do
                    Loop
                    MyDr2.Close()

                    Dim groupch1 As Long = 0
                    Dim groupch As Long = 0
                    If strSQL1 Is Nothing Then Continue For
                    For i As Integer = 0 To strSQL1.Length - 1
                        If UCase(strSQL1(i)) = "N" Then
                            groupch1 = groupch1 + 1
                        ElseIf UCase(strSQL1(i)) = "C" Then
                            groupch = groupch + 1
                        End If

                    Next

                    If gReActualcond = Nothing Then
                        ReturnSQL = "Select CAST(left(l.[" & gReFirstFld & "]," & groupch & ") AS varchar(50)) + CAST((right(l.[" & gReFirstFld & "]," & groupch1 & ") + 1) as varchar(50)) as IsMissing,l." & gReGroupBy & " " & " from [" & escapedtable & "] as l " _
                  & " left outer join [" & escapedtable & "] as r on right(l.[" & gReFirstFld & "]," & groupch1 & ") + 1 = right(r.[" & gReFirstFld & "]," & groupch1 & ") " _
                  & " where CAST(left(l.[" & gReFirstFld & "]," & groupch & ") AS varchar(50)) + CAST((right(l.[" & gReFirstFld & "]," & groupch1 & ") + 1) as varchar(50)) is not null and right(r.[" & gReFirstFld & "]," & groupch1 & ") is null "
                    Else
                        ReturnSQL = "Select CAST(left(l.[" & gReFirstFld & "]," & groupch & ") AS varchar(50)) + CAST((right(l.[" & gReFirstFld & "]," & groupch1 & ") + 1) as varchar(50)) as IsMissing,l." & gReGroupBy & " " & " from [" & escapedtable & "] as l " _
                  & " left outer join [" & escapedtable & "] as r on right(l.[" & gReFirstFld & "]," & groupch1 & ") + 1 = right(r.[" & gReFirstFld & "]," & groupch1 & ") " _
                  & " where CAST(left(l.[" & gReFirstFld & "]," & groupch & ") AS varchar(50)) + CAST((right(l.[" & gReFirstFld & "]," & groupch1 & ") + 1) as varchar(50)) is not null and right(r.[" & gReFirstFld & "]," & groupch1 & ") is null " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text)


                    End If
                    Dim dt As New DataTable
                    Dim cmd1 As New SqlCommand(ReturnSQL, cn1)
                    Dim da1 As New SqlDataAdapter(cmd1)
                    Try
                        da1.Fill(dt)
                    Catch ex As Exception
                        Throw
                    End Try

                    Try
                        If dt IsNot Nothing Then
                            If retdt Is Nothing Then
                                retdt = dt
                            Else
                                retdt.Merge(dt)
                            End If

                        End If
                    Catch ex As Exception
                    End Try
                Next
                cn1.Close()
            End Using

        End If
        cDs = New DataSet
        cDs.Tables.Add(retdt)
        Return If(ReturnSQL, String.Empty)
    End Function
    Public Shared Function SameSameRows() As String
        If gReGroupBy <> Nothing Then gReGroupBy = gReGroupBy.Substring(0, gReGroupBy.Length - 1)
        Dim Str As String = Nothing
        Dim str1 As String = Nothing
        Try
            Dim s() As String = gReFirstFld.Split(","c)
            Dim NumOfFlds As Integer = s.Count - 2

            For i As Integer = 0 To NumOfFlds
                str1 = str1 & s(0) & " = " & s(i + 1) & " AND "
            Next
            str1 = str1.TrimEnd(" "c)
            str1 = str1.TrimEnd("D"c)
            str1 = str1.TrimEnd("N"c)
            str1 = str1.TrimEnd("A"c)
        Catch ex As Exception
        End Try
        If gRePeriodType = "Details" Then
            Str = "Select " & AddSQLQuotes(gReIncrVal) & " From [" & Svr_gReTblNo & "] where " & str1 & ""
        ElseIf gRePeriodType = "Summary" Then
            Str = "SELECT Top " & gCFTotalRows & " " & gReFirstFld & ", Count(isnull(" & gReSecFld & ",1)) AS NumberOfDups  FROM  [" & Svr_gReTblNo & "] where " & str1 & " " & Replace(gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & " GROUP BY " & gReFirstFld & " HAVING (" & gReMaxVal & ") order by  " & gReSecFld & " " & gReMinVal & ""
        End If
        GFName = "Duplicates In Same Rows"
        Return Str
    End Function
    Public Shared Function Count() As String
        Dim sFormula As String = Nothing
        Try

            If gReSecFld <> Nothing Then
                sFormula = "SELECT " & gReFirstFld & "," & gReGroupByQry & " from [" & Svr_gReTblNo & "] " & gReActualcond & " group by " & gReSecFld & ""
            ElseIf gReSecFld = Nothing Then
                Try
                    Dim STR, STR1 As String
                    STR = Nothing
                    STR1 = Nothing
                    Dim s() As String = gReFirstFld.Split(","c)
                    For Each item As String In s
                        If item <> Nothing And item <> "" Then
                            If item.Contains("Count") Then
                                STR = STR & item & ","
                            ElseIf item.Contains("Sum") Then
                                STR1 = STR1 & item & ","
                            End If
                        End If
                    Next
                    STR = STR.TrimEnd(",")
                    STR1 = STR1.TrimEnd(",")

                    sFormula = " Select * from (  Select 'Count' as [Function]," & STR & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & "  Union All  Select 'Sum' as [Function]," & STR1 & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & "  ) t  "
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try

        Return sFormula.ToString
    End Function
    Public Shared Function Total() As String
        Dim sFormula As String = Nothing
        If gReSecFld <> Nothing Then
            sFormula = "SELECT " & gReGroupByQry & "," & gReFirstFld & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & " group by " & gReSecFld & ""
        ElseIf gReSecFld = Nothing Then

            Try
                Dim STR, STR1, STR2 As String
                STR = Nothing
                STR1 = Nothing
                STR2 = Nothing
                Dim s() As String = gReFirstFld.Split(","c)
                For Each item As String In s
                    If item <> Nothing And item <> "" Then
                        If item.Contains("Avg") Then
                            STR = STR & item & ","
                        ElseIf item.Contains("Min") Then
                            STR1 = STR1 & item & ","
                        ElseIf item.Contains("Max") Then
                            STR2 = STR2 & item & ","
                        End If
                    End If
                Next
                STR = STR.TrimEnd(",")
                STR1 = STR1.TrimEnd(",")
                STR2 = STR2.TrimEnd(",")

                sFormula = " Select * from (  Select 'Average' as [Function]," & STR & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & "  Union All  Select 'Maximum' as [Function]," & STR2 & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & "  Union All  Select 'Minimum' as [Function]," & STR1 & " FROM [" & Svr_gReTblNo & "] " & gReActualcond & "  ) t  "
            Catch ex As Exception
            End Try

        End If
        Return sFormula.ToString
    End Function
End Class
