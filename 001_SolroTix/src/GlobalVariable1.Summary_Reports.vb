Option Compare Text
Imports System.Data.OleDb
Imports System.Management
Imports System.IO.Path
Imports SolroTix.GlobalVariable

Partial Public Class GlobalVariable1





    Public Shared Function IEB_Summary() As String
        Dim strsql As String

        strsql = Nothing
        Dim Con As New OleDbConnection
        Try
            If gREeCAATDemo = True Then
                Con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData" & "\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;")

            Else

                Con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

            End If
            Con.Open()

            Dim CmdActual As OleDbCommand
            Dim str As String
            Dim Dr As OleDbDataReader
            Dim strsql1 As String = ""
            Dim ActualCount As New ArrayList
            Dim SumFldMulti As String = ""
            Dim SumFldMultiQry As String = ""

            Try
                Dim strArr() As String
                strArr = DB_SecondFld.Split(",")
                For j As Integer = 0 To strArr.Count - 1
                    SumFldMulti = SumFldMulti & "sum([" & strArr(j) & "])" & ","
                    SumFldMultiQry = SumFldMultiQry & "," & strArr(j) & ""
                Next
                SumFldMulti = SumFldMulti.TrimEnd(",")
                SumFldMultiQry = SumFldMultiQry.TrimEnd(",")
                str = "select " & AddSQLQuotes(SumFldMulti) & " from [" & tabname & "] " & gReActualcond & ""

                CmdActual = New OleDbCommand(str, Con)
                Dr = CmdActual.ExecuteReader
                Dr.Read().ToString()
                Dim ActualSum As Decimal

                For i As Integer = 1 To Dr.FieldCount
                    ActualSum = If(IsDBNull(Dr(i - 1)), 0D, CDec(Dr(i - 1)))
                    ActualCount.Add(IIf(ActualSum = Nothing, "1", ActualSum.ToString(System.Globalization.CultureInfo.InvariantCulture)))
                Next
                Dr.Close()
                For k As Integer = 0 To strArr.Count - 1
                    Try
                        strsql1 = strsql1 & "sum([" & strArr(k) & "]) as [SumOf" & strArr(k) & "] ,sum([" & strArr(k) & "])*100.00000/" & ActualCount(k) & " as [PercentageOf" & strArr(k) & "]" & ","
                    Catch ex As Exception
                        Console.WriteLine(ex.Message)
                    End Try
                Next
                strsql1 = strsql1.TrimEnd(",")

            Catch ex As Exception

            End Try
            Dim totRcd As String
            totRcd = "select COUNT(*) FROM [" & tabname & "] " & gReActualcond & ""
            Dim cmdTot As New OleDbCommand(totRcd, Con)
            Dim rsTot As OleDbDataReader

            rsTot = cmdTot.ExecuteReader
            rsTot.Read()
            Dim noOfRcd As Long
            noOfRcd = rsTot(0)
            rsTot.Close()

            Con.Close()
            Dim sFirstFld As String
            sFirstFld = DB_FirstFld
            sFirstFld = sFirstFld.TrimStart("[")
            sFirstFld = sFirstFld.TrimEnd("]")
            sFirstFld = sFirstFld.TrimStart("'")
            sFirstFld = sFirstFld.Replace(" ", "")
            If strsql1 = "" Then
                strsql = "Select  " & DB_FirstFld & " as ClassifyOn_" & sFirstFld & ",COUNT(isnull(" & DB_FirstFld & ")) as CountOf" & sFirstFld & ",COUNT(isnull(" & DB_FirstFld & "))*100.00000/" & noOfRcd & ".00000    as PercentageOf" & sFirstFld & " FROM [" & tabname & "] " & gReActualcond & " group by " & DB_FirstFld & " order by " & DB_FirstFld & " Asc"
            Else
                strsql = "Select  " & DB_FirstFld & " as ClassifyOn_" & sFirstFld & ",COUNT(isnull(" & DB_FirstFld & ")) as CountOf" & sFirstFld & ",COUNT(isnull(" & DB_FirstFld & "))*100.00000/" & noOfRcd & ".00000    as PercentageOf" & sFirstFld & "," & strsql1 & " FROM [" & tabname & "] " & gReActualcond & " group by " & DB_FirstFld & " order by " & DB_FirstFld & " Asc"
            End If

        Catch ex As Exception
            Con.Close()
            Throw
        End Try
        DrilFileName = tabname
        Return strsql

    End Function

    Public Shared Function IE_Summary() As String

        Dim strsql As String

        strsql = Nothing
        Dim Con As New OleDbConnection
        Try
            If gREeCAATDemo = True Then
                Con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData" & "\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;")

            Else

                Con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

            End If
            Con.Open()

            Dim CmdActual As OleDbCommand
            Dim str As String
            Dim Dr As OleDbDataReader
            Dim strsql1 As String = ""
            Dim ActualCount As New ArrayList
            Dim SumFldMulti As String = ""
            Dim SumFldMultiQry As String = ""

            Try
                SumFldMulti = SumFldMulti & "sum([" & DB_SecondFld & "])" & ","
                SumFldMultiQry = SumFldMultiQry & "," & DB_SecondFld & ""
                SumFldMulti = SumFldMulti.TrimEnd(",")
                SumFldMultiQry = SumFldMultiQry.TrimEnd(",")
                str = "Select " & AddSQLQuotes(SumFldMulti) & " from [" & tabname & "] " & gReActualcond & ""

                CmdActual = New OleDbCommand(str, Con)
                Dr = CmdActual.ExecuteReader
                Dr.Read().ToString()
                Dim ActualSum As Decimal

                For i As Integer = 1 To Dr.FieldCount
                    ActualSum = If(IsDBNull(Dr(i - 1)), 0D, CDec(Dr(i - 1)))
                    ActualCount.Add(IIf(ActualSum = Nothing, "1", ActualSum.ToString(System.Globalization.CultureInfo.InvariantCulture)))
                Next
                Dr.Close()

                Try
                    strsql1 = strsql1 & "sum([" & DB_SecondFld & "]) as [SumOf" & DB_SecondFld & "] ,sum([" & DB_SecondFld & "])*100.00000/" & ActualCount(0) & " as [PercentageOf" & DB_SecondFld & "]" & ","
                Catch ex As Exception
                    Console.WriteLine(ex.Message)
                End Try
                strsql1 = strsql1.TrimEnd(",")

            Catch ex As Exception

            End Try
            Dim totRcd As String
            totRcd = "select COUNT(*) FROM [" & tabname & "] " & gReActualcond & ""
            Dim cmdTot As New OleDbCommand(totRcd, Con)
            Dim rsTot As OleDbDataReader

            rsTot = cmdTot.ExecuteReader
            rsTot.Read()
            Dim noOfRcd As Long
            noOfRcd = rsTot(0)
            rsTot.Close()
            Con.Close()
            Dim sFirstFld As String
            sFirstFld = DB_FirstFld
            sFirstFld = sFirstFld.TrimStart("[")
            sFirstFld = sFirstFld.TrimEnd("]")
            sFirstFld = sFirstFld.TrimStart("'")
            sFirstFld = sFirstFld.Replace(" ", "")
            If strsql1 = "" Then
                strsql = "select  " & DB_FirstFld & " as ClassifyOn_" & sFirstFld & ",COUNT(isnull(" & DB_FirstFld & ")) as CountOf" & sFirstFld & ",COUNT(isnull(" & DB_FirstFld & "))*100.00000/" & noOfRcd & ".00000    as PercentageOf" & sFirstFld & " FROM [" & tabname & "] " & gReActualcond & " group by " & DB_FirstFld & " order by " & DB_FirstFld & " Asc"
            Else
                strsql = "select  " & DB_FirstFld & " as ClassifyOn_" & sFirstFld & ",COUNT(isnull(" & DB_FirstFld & ")) as CountOf" & sFirstFld & ",COUNT(isnull(" & DB_FirstFld & "))*100.00000/" & noOfRcd & ".00000    as PercentageOf" & sFirstFld & "," & strsql1 & " FROM [" & tabname & "] " & gReActualcond & " group by " & DB_FirstFld & " order by " & DB_FirstFld & " Asc"
            End If

        Catch ex As Exception
            Con.Close()
            Throw
        End Try
        DrilFileName = tabname
        Return strsql
    End Function

    Public Shared Function Mon_IEB_Summary() As String
        Dim strsql As String
        strsql = Nothing
        If gReGroupBy <> Nothing Then
            gReGroupBy = gReGroupBy.TrimEnd(",")
        End If
        Try
            If gReGroupBy = "[Please select group by field]" Then

                strsql = "SELECT iif(x.MonthOffset is null,""""," & _
                         "(format(dateadd('m', x.MonthOffset,0),'mmm'))) as [Month] ,  " & _
                         "iif(x.MonthOffset is null,""""," & _
                         "(datepart('yyyy',dateadd('m', x.MonthOffset,0)))) as [Year], " & gRePeriodType & _
                         " FROM (SELECT datediff('m',0, " & gReFirstFld & _
                         ") as MonthOffset, " & gReSecFld & _
                         "FROM [" & tabname & "] " & gReActualcond & _
                         ") x GROUP BY MonthOffset ORDER BY MonthOffset"

            ElseIf gReGroupBy <> Nothing Then

                strsql = "SELECT iif(x.MonthOffset is null,""""," & _
                         "(format(dateadd('m', x.MonthOffset,0),'mmm'))) as [Month] ,  " & _
                         "iif(x.MonthOffset is null,""""," & _
                         "(datepart('yyyy',dateadd('m', x.MonthOffset,0)))) as [Year], " & gRePeriodType & "," & gReGroupByQry & _
                         " FROM (SELECT datediff('m',0, " & gReFirstFld & _
                         ") as MonthOffset, " & gReSecFld & "," & gReGroupBy & _
                         "  FROM [" & tabname & "] " & gReActualcond & _
                         ") x GROUP BY MonthOffset," & gReGroupBy & _
                         " ORDER BY MonthOffset "

            End If

        Catch ex As Exception

        End Try
        DrilFileName = tabname
        Return strsql
    End Function
    Public Shared Function CompareColumn() As String

        Dim strsql As String = Nothing
        Dim strFld As String = Nothing


        If gReGroupBy <> Nothing Then
            gReGroupBy = gReGroupBy.TrimEnd(",")
        End If
        For j As Integer = 0 To gRESelFld_ToDis.Count - 1
            strFld = strFld & "[" & gRESelFld_ToDis(j).ToString & "]" & ","
        Next
        strFld = strFld.TrimEnd(",")
        Select Case gReIncrVal
            Case "Avl_In_Both"
                If ClassifyDiff = Nothing Then
                    If gReGroupBy = Nothing Then
                        strsql = "SELECT " & strFld & " FROM " & tabname & " WHERE " & gReFirstFld & " = " & gReSecFld & ""
                    Else
                        strsql = "SELECT " & strFld & " FROM " & tabname & " WHERE " & gReFirstFld & " = " & gReSecFld & " Group By " & gReGroupBy & "," & strFld & ""
                    End If
                Else
                    If gReGroupBy = Nothing Then
                        strsql = "SELECT " & strFld & "," & ClassifyDiff & " FROM " & tabname & " WHERE " & gReFirstFld & " = " & gReSecFld & ""
                    Else
                        strsql = "SELECT " & strFld & "," & ClassifyDiff & " FROM " & tabname & " WHERE " & gReFirstFld & " = " & gReSecFld & " Group By " & gReGroupBy & "," & strFld & ""
                    End If
                End If
            Case "Avl_In_Unique"
                If ClassifyDiff = Nothing Then
                    If gReGroupBy = Nothing Then
                        strsql = "SELECT " & strFld & " FROM " & tabname & " WHERE " & gReFirstFld & " <> " & gReSecFld & ""
                    Else
                        strsql = "SELECT " & strFld & " FROM " & tabname & " WHERE " & gReFirstFld & " <> " & gReSecFld & " Group By " & gReGroupBy & "," & strFld & ""
                    End If
                Else
                    If gReGroupBy = Nothing Then
                        strsql = "SELECT " & strFld & "," & ClassifyDiff & " FROM " & tabname & " WHERE " & gReFirstFld & " <> " & gReSecFld & ""
                    Else
                        strsql = "SELECT " & strFld & "," & ClassifyDiff & " FROM " & tabname & " WHERE " & gReFirstFld & " <> " & gReSecFld & " Group By " & gReGroupBy & "," & strFld & ""
                    End If
                End If
            Case "Only_In_Primary"
                If ClassifyDiff = Nothing Then
                    If gReGroupBy = Nothing Then
                        strsql = "SELECT " & strFld & " FROM " & tabname & " WHERE " & gReFirstFld & " IS NOT NULL AND " & gReSecFld & " IS NULL"
                    Else
                        strsql = "SELECT " & strFld & " FROM " & tabname & " WHERE " & gReFirstFld & " IS NOT NULL AND " & gReSecFld & " IS NULL" & " GROUP BY " & gReGroupBy & "," & strFld & ""
                    End If

                Else
                    If gReGroupBy = Nothing Then
                        strsql = "SELECT " & strFld & "," & ClassifyDiff & " FROM " & tabname & " WHERE " & gReFirstFld & " IS NOT NULL AND " & gReSecFld & " IS NULL"
                    Else
                        strsql = "SELECT " & strFld & "," & ClassifyDiff & " FROM " & tabname & " WHERE " & gReFirstFld & " IS NOT NULL AND " & gReSecFld & " IS NULL" & " GROUP BY " & gReGroupBy & "," & strFld & ""
                    End If
                End If

            Case "Only_In_Secondary"
                If ClassifyDiff = Nothing Then
                    If gReGroupBy = Nothing Then
                        strsql = "SELECT " & strFld & " FROM " & tabname & " WHERE " & gReSecFld & " IS NOT NULL AND " & gReFirstFld & " IS NULL"
                    Else
                        strsql = "SELECT " & strFld & " FROM " & tabname & " WHERE " & gReSecFld & " IS NOT NULL AND " & gReFirstFld & " IS NULL" & " GROUP BY " & gReGroupBy & "," & strFld & ""
                    End If

                Else
                    If gReGroupBy = Nothing Then
                        strsql = "SELECT " & strFld & "," & ClassifyDiff & " FROM " & tabname & " WHERE " & gReSecFld & " IS NOT NULL AND " & gReFirstFld & " IS NULL"
                    Else
                        strsql = "SELECT " & strFld & "," & ClassifyDiff & " FROM " & tabname & " WHERE " & gReSecFld & " IS NOT NULL AND " & gReFirstFld & " IS NULL" & " GROUP BY " & gReGroupBy & "," & strFld & ""
                    End If
                End If


            Case "Consolidate"
                If ClassifyDiff = Nothing Then
                    If gReGroupBy = Nothing Then
                        strsql = "SELECT " & strFld & ",'Avl_In_Both' As Remarks FROM " & tabname & " WHERE " & gReFirstFld & " = " & gReSecFld & _
                                    " Union All SELECT " & strFld & ",'Unique_In_Both' As Remarks FROM " & tabname & " WHERE " & gReFirstFld & " <> " & gReSecFld & _
                                   " Union All SELECT " & strFld & ",'Only_In_Primary' As Remarks FROM " & tabname & " WHERE " & gReFirstFld & " IS NOT NULL AND " & gReSecFld & " IS NULL" & _
                                   " Union All SELECT " & strFld & ",'Only_In_Secondary' As Remarks FROM " & tabname & " WHERE " & gReSecFld & " IS NOT NULL AND " & gReFirstFld & " IS NULL"

                    Else
                        strsql = "SELECT " & strFld & ",'Avl_In_Both' As Remarks FROM " & tabname & " WHERE " & gReFirstFld & " = " & gReSecFld & _
                                    " Group By " & gReGroupBy & "," & strFld & _
                                    " Union All SELECT " & strFld & ",'Unique_In_Both' As Remarks FROM " & tabname & " WHERE " & gReFirstFld & " <> " & gReSecFld & _
                                   " Group By " & gReGroupBy & "," & strFld & _
                                   " Union All SELECT " & strFld & ",'Only_In_Primary' As Remarks FROM " & tabname & " WHERE " & gReFirstFld & " IS NOT NULL AND " & gReSecFld & " IS NULL" & _
                                   " Group By " & gReGroupBy & "," & strFld & _
                                   " Union All SELECT " & strFld & ",'Only_In_Secondary' As Remarks FROM " & tabname & " WHERE " & gReSecFld & " IS NOT NULL AND " & gReFirstFld & " IS NULL" & _
                                    " Group By " & gReGroupBy & "," & strFld
                    End If

                Else
                    If gReGroupBy = Nothing Then
                        strsql = "SELECT " & strFld & "," & ClassifyDiff & ",'Avl_In_Both' As Remarks FROM " & tabname & " WHERE " & gReFirstFld & " = " & gReSecFld & _
                                    " Union All SELECT " & strFld & "," & ClassifyDiff & ",'Unique_In_Both' As Remarks FROM " & tabname & " WHERE " & gReFirstFld & " <> " & gReSecFld & _
                                   " Union All SELECT " & strFld & "," & ClassifyDiff & ",'Only_In_Primary' As Remarks FROM " & tabname & " WHERE " & gReFirstFld & " IS NOT NULL AND " & gReSecFld & " IS NULL" & _
                                   " Union All SELECT " & strFld & "," & ClassifyDiff & ",'Only_In_Secondary' As Remarks FROM " & tabname & " WHERE " & gReSecFld & " IS NOT NULL AND " & gReFirstFld & " IS NULL"
                    Else
                        strsql = "SELECT " & strFld & "," & ClassifyDiff & ",'Avl_In_Both' As Remarks FROM " & tabname & " WHERE " & gReFirstFld & " = " & gReSecFld & _
                                    " Group By " & gReGroupBy & "," & strFld & _
                                    " Union All SELECT " & strFld & "," & ClassifyDiff & ",'Unique_In_Both' As Remarks FROM " & tabname & " WHERE " & gReFirstFld & " <> " & gReSecFld & _
                                   " Group By " & gReGroupBy & "," & strFld & _
                                   " Union All SELECT " & strFld & "," & ClassifyDiff & ",'Only_In_Primary' As Remarks FROM " & tabname & " WHERE " & gReFirstFld & " IS NOT NULL AND " & gReSecFld & " IS NULL" & _
                                   " Group By " & gReGroupBy & "," & strFld & _
                                   " Union All SELECT " & strFld & "," & ClassifyDiff & ",'Only_In_Secondary' As Remarks FROM " & tabname & " WHERE " & gReSecFld & " IS NOT NULL AND " & gReFirstFld & " IS NULL" & _
                                    " Group By " & gReGroupBy & "," & strFld

                    End If

                End If
        End Select
        DrilFileName = tabname
        GFName = "CompareColumns"
        Return strsql
    End Function


    Public Shared Sub SaveTallyLocation(ByVal Tallypath As String, ByVal Datapath As String)
        Dim con As New OleDbConnection
        Try


            Dim strtallyfileloc, strdatafileloc As String
            strtallyfileloc = Nothing
            strdatafileloc = Nothing
            strtallyfileloc = Tallypath
            strdatafileloc = Datapath
            Dim cmd As New OleDbCommand
            con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & pfFolderPath & "\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=" & "" & ";")
            con.Open()
            Dim strsql As String = Nothing
            Dim strinssql As String = Nothing
            strsql = "Delete from [Tallylocations]"
            cmd = New OleDbCommand(strsql, con)
            cmd.ExecuteNonQuery()
            strinssql = "Insert into [Tallylocations]([TallyLoc],[DataLoc]) values (?,?)"
            cmd = New OleDbCommand(strinssql, con)
            cmd.Parameters.AddWithValue("@TallyLoc", If(strtallyfileloc, ""))
            cmd.Parameters.AddWithValue("@DataLoc", If(strdatafileloc, ""))
            cmd.ExecuteNonQuery()
            con.Close()
        Catch ex As Exception
            con.Close()
            Throw
        End Try
    End Sub

    Public Shared Sub Insert_Into_Table_for_TrendLine(ByVal DataDs As DataSet)
        Try

            If IsNothing(SamplingDataAdapter) Then
                SamplingDataAdapter = DataDs.Tables(0)
            Else
                SamplingDataAdapter.Merge(DataDs.Tables(0))
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
