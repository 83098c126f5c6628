Option Compare Text
Partial Public Class GlobalVariable1

    Public Shared Function Aging_TwoFld() As String
        Dim Aging_function As String
        Dim con As Data.OleDb.OleDbConnection
        Dim sql, sql2, sql5 As String
        Dim i As Integer = 0
        Dim ageTotalCnt, ageTotalSum As Double
        If gREeCAATDemo = True Then
            con = New Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            con = New Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If

        con.Open()
        Try

            Dim total As String
            total = " SELECT Count(isnull(" & gReFirstFld & ")) FROM [" & tabname & "] " & gReActualcond & " "
            Dim cmdtotal As New Data.OleDb.OleDbCommand(total, con)
            Dim rdrtotal As Data.OleDb.OleDbDataReader = cmdtotal.ExecuteReader()
            Do While rdrtotal.Read()
                ageTotalCnt = rdrtotal.Item(0)
            Loop
            rdrtotal.Close()
            cmdtotal.Cancel()

            Dim sumtotal As String
            sumtotal = " SELECT SUM(" & gReSecFld & ") FROM [" & tabname & "] " & gReActualcond & " "
            Dim cmdSumTotal As New Data.OleDb.OleDbCommand(sumtotal, con)
            rdrtotal = cmdSumTotal.ExecuteReader()
            Do While rdrtotal.Read()
                If rdrtotal.Item(0) Is System.DBNull.Value Then
                    ageTotalSum = 0
                Else
                    ageTotalSum = rdrtotal.Item(0)
                End If
            Loop
            rdrtotal.Close()
            cmdSumTotal.Cancel()

        Finally
            con.Close()
        End Try

        'Out of Range Exp
        Dim SNo As Integer
        SNo = 1
        Dim outofrangeexp As String = Nothing
        For i = 0 To gLowerBound.Count - 1
            outofrangeexp = outofrangeexp & "(" & gReFirstFld & " not between " & gLowerBound(i) & " AND " & gUpperBound(i) & ") and "
        Next
        outofrangeexp = outofrangeexp & gReFirstFld & ">" & gLowerBound(0) & " and "
        outofrangeexp = outofrangeexp & gReFirstFld & "<" & gUpperBound(i - 1) & " "

        '---Blanks record
        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            sql = " SELECT " & gReGroupBy & " " & gReSecFld & ", 'Blanks' as range1 from [" & tabname & "] where isnull(" & gReFirstFld & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1))
            sql = sql & "  Union all"
        Else
            sql = " SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", 'Blanks' as range1 from [" & tabname & "] where isnull(" & gReFirstFld & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1))
            sql = sql & "  Union all "
        End If

        '---Empty Record
        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            sql = sql & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'Empty' as range1 from [" & tabname & "] where " & gReFirstFld & " = 1597536987412 " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1))
            sql = sql & "  Union all"
        Else
            sql = sql & " SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", 'Empty' as range1 from [" & tabname & "] where " & gReFirstFld & " = 1597536987412 " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1))
            sql = sql & "  Union all "

        End If

        'Out Of Range records 
        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            sql2 = " SELECT " & gReGroupBy & " " & gReSecFld & ", 'OutOfRange' as range1 from [" & tabname & "] where " & outofrangeexp & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1))
            sql2 = sql & sql2
            sql2 = sql2 & "  Union all"
        Else
            sql2 = " SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", 'OutOfRange' as range1 from [" & tabname & "] where " & outofrangeexp & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1))
            sql2 = sql & sql2
            sql2 = sql2 & "  Union all "
        End If


        '--- Lower Bound
        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            sql5 = " SELECT " & gReGroupBy & " " & gReSecFld & ", " & "'Lower Bound < " & gLowerBound(0) & "'" & " as range1 from [" & tabname & "] where " & gReFirstFld & " <" & gLowerBound(0) & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1))
            sql5 = sql2 & sql5
            sql5 = sql5 & "  Union all"
        Else
            sql5 = " SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", " & "'Lower Bound < " & gLowerBound(0) & "'" & " as range1 from [" & tabname & "] where " & gReFirstFld & " <" & gLowerBound(0) & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1))
            sql5 = sql2 & sql5
            sql5 = sql5 & "  Union all "
        End If
        If LCase(gReFirstFld) = LCase(gReSecFld) Then

            For i = 0 To gLowerBound.Count - 1
                SNo = i + 1

                sql5 = sql5 & " SELECT " & gReGroupBy & " " & gReSecFld & ", " & "'Strata " & SNo & " >=" & gLowerBound(i) & " to <= " & gUpperBound(i) & "'" & " as range1 from [" & tabname & "] where " & gReFirstFld & " >=" & gLowerBound(i) & " AND " & gReFirstFld & "<=" & gUpperBound(i) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1))
                sql5 = sql5 & " union all"
            Next


            If gReGroupBy = Nothing Then
                sql5 = sql5 & " SELECT " & gReGroupBy & " " & gReSecFld & ", " & "'Upper Bound > " & gUpperBound(i - 1) & "'" & " as range1 FROM [" & tabname & "]" & " where " & gReFirstFld & ">" & gUpperBound(i - 1) & " And " & gReFirstFld & " <> 1597536987412 " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " )t" & " GROUP BY t.range1 order by val(mid(t.range1,8,2))"
            Else
                sql5 = sql5 & " SELECT " & gReGroupBy & " " & gReSecFld & ",'Upper Bound > " & gUpperBound(i - 1) & "'" & " as range1 FROM [" & tabname & "]" & " where " & gReFirstFld & ">" & gUpperBound(i - 1) & " And " & gReFirstFld & " <> 1597536987412 " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  )  t " & " GROUP BY " & gReGroupBy & " t.range1 order by val(mid(t.range1,8,2))"
            End If
        End If

        If LCase(gReFirstFld) <> LCase(gReSecFld) Then
            For i = 0 To gLowerBound.Count - 1
                SNo = i + 1

                sql5 = sql5 & " SELECT " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", " & "'Strata " & SNo & " >=" & gLowerBound(i) & " to <= " & gUpperBound(i) & "'" & " as range1 from [" & tabname & "] where " & gReFirstFld & " >=" & gLowerBound(i) & " AND " & gReFirstFld & "<=" & gUpperBound(i) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1))
                sql5 = sql5 & "  union all"
            Next

            If gReGroupBy = Nothing Then
                sql5 = sql5 & " SELECT " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", " & "'Upper Bound'" & " as range1 FROM [" & tabname & "]" & " where " & gReFirstFld & ">" & gUpperBound(i - 1) & " And " & gReFirstFld & " <> 1597536987412 " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " )t " & " GROUP BY t.range1 order by val(mid(t.range1,8,2))"
            Else
                sql5 = sql5 & " SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ",'Upper Bound'" & " as range1 FROM [" & tabname & "]" & " where " & gReFirstFld & ">" & gUpperBound(i - 1) & " And " & gReFirstFld & " <> 1597536987412 " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " )t " & " GROUP BY " & gReGroupBy & " t.range1 order by val(mid(t.range1,8,2))"
            End If
        End If
        Dim s1, s2 As String


        'Remove "[" "]" from fields

        s1 = gReFirstFld
        s1 = s1.TrimStart("[")
        s1 = s1.TrimEnd("]")
        s1 = s1.TrimStart("'")
        s2 = gReSecFld
        s2 = s2.TrimStart("[")
        s2 = s2.TrimEnd("]")
        s2 = s2.TrimStart("'")
        If gReGroupBy = Nothing Then
            If (ageTotalSum = 0) Or (ageTotalSum = "0.0") Then
                Aging_function = "SELECT t.range1 AS [Range],  COUNT(*) AS [Count_" & s1 & "]," & "  (((COUNT(*)*" & 100 & ")/" & ageTotalCnt & ")) AS [PercentageOfCount_" & s1 & "],  (SUM(" & gReSecFld & ")) AS [Sum_" & s2 & "],  '' AS [PercentageOfSum_" & s2 & "]  FROM  ( " & sql5

            Else
                Aging_function = "SELECT t.range1 AS [Range],  COUNT(*) AS [Count_" & s1 & "]," & "  (((COUNT(*)*" & 100 & ")/" & ageTotalCnt & ")) AS [PercentageOfCount_" & s1 & "],  (SUM(" & gReSecFld & ")) AS [Sum_" & s2 & "],  ((((SUM(" & gReSecFld & "))*" & 100 & ")/" & ageTotalSum.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")) AS [PercentageOfSum_" & s2 & "]  FROM  ( " & sql5
            End If
        Else
            If (ageTotalSum = 0) Or (ageTotalSum = "0.0") Then
                Aging_function = "SELECT t.range1 AS [Range], " & gReGroupByQry & ", COUNT(*) AS [Count_" & s1 & "],  (((COUNT(*)*" & 100 & ")/" & ageTotalCnt & ")) AS [PercentageOfCount_" & s1 & "],  (SUM(" & gReSecFld & ")) AS [Sum_" & s2 & "],  '' AS [PercentageOfSum_" & s2 & "]  FROM  ( " & sql5
            Else
                Aging_function = "SELECT t.range1 AS [Range], " & gReGroupByQry & ", COUNT(*) AS [Count_" & s1 & "],  (((COUNT(*)*" & 100 & ")/" & ageTotalCnt & ")) AS [PercentageOfCount_" & s1 & "],  (SUM(" & gReSecFld & ")) AS [Sum_" & s2 & "],  ((((SUM(" & gReSecFld & "))*100.00000)/" & ageTotalSum.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")) AS [PercentageOfSum_" & s2 & "]  FROM  ( " & sql5
            End If
        End If
        DrilFileName = tabname
        GFName = "Aging_TwoFld"
        Return Aging_function
    End Function

End Class
