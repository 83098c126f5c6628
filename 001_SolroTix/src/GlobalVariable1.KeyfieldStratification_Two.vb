Option Compare Text
Imports System.Data.OleDb
Partial Public Class GlobalVariable1


    '******************************************************'
    Public Shared Function KeyfieldStratification_Two() As String
        Dim STR As String = Nothing  'to Store The Strata
        Dim Count1 As Integer = 0
        Dim A As Long
        Dim Sum As Double
        Dim pData As Integer
        Dim SQ1 As String
        Dim Str1 As String

        Dim conAccess As OleDbConnection
        If gREeCAATDemo = True Then
            conAccess = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            conAccess = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        conAccess.Open()
        Try
            Dim selectCountSQL As String = " SELECT COUNT(isnull(" & GlobalVariable1.gReFirstFld & ")) FROM [" & GlobalVariable1.tabname & "] " & GlobalVariable1.gReActualcond & ""
            Dim cmdAccess = New OleDbCommand(selectCountSQL, conAccess)
            Dim DrAccess As OleDbDataReader
            Dim DrAccessNew As OleDbDataReader
            DrAccess = cmdAccess.ExecuteReader
            Do While DrAccess.Read
                A = DrAccess.Item(0)
            Loop
            DrAccess.Close()
            cmdAccess.Cancel()

            SQ1 = " SELECT SUM((" & GlobalVariable1.gReFirstFld & ") * (" & gReSecFld & "))  FROM [" & GlobalVariable1.tabname & "] " & GlobalVariable1.gReActualcond & ""
            Dim cmdAccess1 = New OleDbCommand(SQ1, conAccess)
            DrAccessNew = cmdAccess1.ExecuteReader
            Do While DrAccessNew.Read
                If DrAccessNew.Item(0) Is DBNull.Value = True Then
                    Sum = 0
                Else
                    Sum = DrAccessNew.Item(0)
                End If
            Loop
            DrAccessNew.Close()
            cmdAccess1.Cancel()
        Finally
        conAccess.Close()
        End Try

        If LCase(GlobalVariable1.gReFirstFld) = LCase(GlobalVariable1.gReSecFld) Then
            Str1 = "SELECT " & GlobalVariable1.gReGroupBy & " " & GlobalVariable1.gReSecFld & ", 'Blanks' as range1 from [" & GlobalVariable1.tabname & "] where isnull(" & GlobalVariable1.gReFirstFld & ") " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  Union all"
        Else
            Str1 = " SELECT " & GlobalVariable1.gReGroupBy & " " & GlobalVariable1.gReFirstFld & "," & GlobalVariable1.gReSecFld & ", 'Blanks' as range1 from [" & GlobalVariable1.tabname & "] where isnull(" & GlobalVariable1.gReFirstFld & ") " & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  Union all "
        End If

        If LCase(GlobalVariable1.gReFirstFld) = LCase(GlobalVariable1.gReSecFld) Then
            Str1 = Str1 & " SELECT " & GlobalVariable1.gReGroupBy & " " & GlobalVariable1.gReSecFld & ", 'Lower Bound' as range1 from [" & GlobalVariable1.tabname & "] where " & GlobalVariable1.gReFirstFld & " <" & GlobalVariable1.gLowerBound(0) & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  Union all"
        Else
            Str1 = Str1 & " SELECT " & GlobalVariable1.gReGroupBy & " " & GlobalVariable1.gReFirstFld & "," & GlobalVariable1.gReSecFld & ", 'Lower Bound' as range1 from [" & GlobalVariable1.tabname & "] where " & GlobalVariable1.gReFirstFld & " <" & GlobalVariable1.gLowerBound(0) & Replace(GlobalVariable1.gReActualcond, "where", " and ", 1, 1, CompareMethod.Text) & "  Union all "
        End If

        If LCase(GlobalVariable1.gReFirstFld) = LCase(GlobalVariable1.gReSecFld) Then
            For pData = 0 To GlobalVariable1.gLowerBound.Count - 1
                Count1 = pData + 1
                Str1 = Str1 & " SELECT " & GlobalVariable1.gReGroupBy & " " & GlobalVariable1.gReSecFld & ", 'Strata " & Count1 & " >=" & GlobalVariable1.gLowerBound(pData) & " to <= " & GlobalVariable1.gUpperBound(pData) & "' as range1 from [" & GlobalVariable1.tabname & "] where " & GlobalVariable1.gReFirstFld & " >=" & GlobalVariable1.gLowerBound(pData) & " AND " & GlobalVariable1.gReFirstFld & "<=" & GlobalVariable1.gUpperBound(pData) & " " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " union all"
            Next

            If GlobalVariable1.gReGroupBy = Nothing Then
                Str1 = Str1 & " SELECT " & GlobalVariable1.gReGroupBy & " " & GlobalVariable1.gReSecFld & ", 'Upper Bound' as range1 FROM [" & GlobalVariable1.tabname & "] where " & GlobalVariable1.gReFirstFld & ">" & GlobalVariable1.gUpperBound(pData - 1) & " " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " )t  GROUP BY t.range1 order by val(mid(t.range1,8,2))"
                '***Code added on 3Feb2020 ***'
            Else
                Str1 = Str1 & " SELECT " & GlobalVariable1.gReGroupBy & " " & GlobalVariable1.gReSecFld & ", 'Upper Bound' as range1 FROM [" & GlobalVariable1.tabname & "] where " & GlobalVariable1.gReFirstFld & ">" & GlobalVariable1.gUpperBound(pData - 1) & " " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " )t  GROUP BY " & GlobalVariable1.gReGroupBy & " t.range1 order by val(mid(t.range1,8,2))"
                '***CODE ADDED UPTO HERE ***'
            End If
        End If

        If LCase(GlobalVariable1.gReFirstFld) <> LCase(GlobalVariable1.gReSecFld) Then
            For pData = 0 To GlobalVariable1.gLowerBound.Count - 1
                Count1 = pData + 1
                Str1 = Str1 & " SELECT " & GlobalVariable1.gReGroupBy & " " & GlobalVariable1.gReFirstFld & ", " & GlobalVariable1.gReSecFld & ", 'Strata " & Count1 & " >=" & GlobalVariable1.gLowerBound(pData) & " to <= " & GlobalVariable1.gUpperBound(pData) & "' as range1 from [" & GlobalVariable1.tabname & "] where " & GlobalVariable1.gReFirstFld & " >=" & GlobalVariable1.gLowerBound(pData) & " AND " & GlobalVariable1.gReFirstFld & "<=" & GlobalVariable1.gUpperBound(pData) & " " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " union all"
            Next

            If GlobalVariable1.gReGroupBy = Nothing Then
                Str1 = Str1 & " SELECT " & GlobalVariable1.gReGroupBy & " " & GlobalVariable1.gReFirstFld & ", " & GlobalVariable1.gReSecFld & ", 'Upper Bound' as range1 FROM [" & GlobalVariable1.tabname & "] where " & GlobalVariable1.gReFirstFld & ">" & GlobalVariable1.gUpperBound(pData - 1) & " " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " )t  GROUP BY t.range1 order by val(mid(t.range1,8,2))"
            Else
                Str1 = Str1 & " SELECT " & GlobalVariable1.gReGroupBy & " " & GlobalVariable1.gReFirstFld & ", " & GlobalVariable1.gReSecFld & ", 'Upper Bound' as range1 FROM [" & GlobalVariable1.tabname & "] where " & GlobalVariable1.gReFirstFld & ">" & GlobalVariable1.gUpperBound(pData - 1) & " " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " )t  GROUP BY " & GlobalVariable1.gReGroupBy & " t.range1 order by val(mid(t.range1,8,2))"
            End If
        End If

        '***Code added on 14Jan2019 ***'
        Dim backpart As String
        backpart = GlobalVariable1.gReFirstFld
        backpart = backpart.TrimStart("[")
        backpart = backpart.TrimEnd("]")
        Dim backpart1 As String
        backpart1 = GlobalVariable1.gReSecFld
        backpart1 = backpart1.TrimStart("[")
        backpart1 = backpart1.TrimEnd("]")
        '***Code added Upto Here***'

        If GlobalVariable1.gReGroupBy = Nothing Then
            If Stratify_CountStatus = "True" And Stratify_PercentageStatus = "True" Then
                If Sum = 0 Or Sum = "0" Then
                    STR = "SELECT t.range1 AS [Range],  COUNT(*) AS [Count_" & backpart & "],  round((((COUNT(" & GlobalVariable1.gReFirstFld & ")*100)/" & A & ")),2) AS [PercentageOfCount_" & backpart & "],  (SUM((" & GlobalVariable1.gReFirstFld & ") * (" & GlobalVariable1.gReSecFld & "))) AS [Sum_" & backpart1 & "],  '' AS [PercentageOfSum_" & backpart1 & "]  FROM  ( " & Str1
                Else
                    STR = "SELECT t.range1 AS [Range],  COUNT(*) AS [Count_" & backpart & "],  round((((COUNT(" & GlobalVariable1.gReFirstFld & ")*100)/" & A & ")),2) AS [PercentageOfCount_" & backpart & "],  (SUM((" & GlobalVariable1.gReFirstFld & ") * (" & GlobalVariable1.gReSecFld & "))) AS [Sum_" & backpart1 & "],  round(((((SUM((" & GlobalVariable1.gReFirstFld & ") * (" & GlobalVariable1.gReSecFld & "))*100))/" & Sum.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")),2) AS [PercentageOfSum_" & backpart1 & "]  FROM  ( " & Str1
                End If
            ElseIf Stratify_CountStatus = "True" Then
                If Sum = 0 Or Sum = "0" Then
                    STR = "SELECT t.range1 AS [Range],  COUNT(*) AS [Count_" & backpart & "],  (SUM((" & GlobalVariable1.gReFirstFld & ") * (" & GlobalVariable1.gReSecFld & "))) AS [Sum_" & backpart1 & "]  FROM  ( " & Str1
                Else
                    STR = "SELECT t.range1 AS [Range],  COUNT(*) AS [Count_" & backpart & "],  (SUM((" & GlobalVariable1.gReFirstFld & ") * (" & GlobalVariable1.gReSecFld & "))) AS [Sum_" & backpart1 & "]  FROM  ( " & Str1
                End If
            ElseIf Stratify_PercentageStatus = "True" Then
                If Sum = 0 Or Sum = "0" Then
                    STR = "SELECT t.range1 AS [Range],  round((((COUNT(" & GlobalVariable1.gReFirstFld & ")*100)/" & A & ")),2) AS [PercentageOfCount_" & backpart & "],  (SUM((" & GlobalVariable1.gReFirstFld & ") * (" & GlobalVariable1.gReSecFld & "))) AS [Sum_" & backpart1 & "],  '' AS [PercentageOfSum_" & backpart1 & "]  FROM  ( " & Str1
                Else
                    STR = "SELECT t.range1 AS [Range],  round((((COUNT(" & GlobalVariable1.gReFirstFld & ")*100)/" & A & ")),2) AS [PercentageOfCount_" & backpart & "],  (SUM((" & GlobalVariable1.gReFirstFld & ") * (" & GlobalVariable1.gReSecFld & "))) AS [Sum_" & backpart1 & "],  round(((((SUM((" & GlobalVariable1.gReFirstFld & ") * (" & GlobalVariable1.gReSecFld & "))*100))/" & Sum.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")),2) AS [PercentageOfSum_" & backpart1 & "]  FROM  ( " & Str1
                End If
            End If
        Else

            If Stratify_CountStatus = "True" And Stratify_PercentageStatus = "True" Then
                If Sum = 0 Or Sum = "0" Then
                    STR = "SELECT t.range1 AS [Range], " & GlobalVariable1.gReGroupByQry & ", COUNT(*) AS [Count_" & backpart & "],  round((((COUNT(" & GlobalVariable1.gReFirstFld & ")*100)/" & A & ")),2) AS [PercentageOfCount_" & backpart & "],  (SUM((" & GlobalVariable1.gReFirstFld & ") * (" & GlobalVariable1.gReSecFld & "))) AS [Sum_" & backpart1 & "],  '' AS [PercentageOfSum_" & backpart1 & "]  FROM  ( " & Str1
                Else
                    STR = "SELECT t.range1 AS [Range], " & GlobalVariable1.gReGroupByQry & ", COUNT(*) AS [Count_" & backpart & "],  round((((COUNT(" & GlobalVariable1.gReFirstFld & ")*100)/" & A & ")),2) AS [PercentageOfCount_" & backpart & "],  (SUM((" & GlobalVariable1.gReFirstFld & ") * (" & GlobalVariable1.gReSecFld & "))) AS [Sum_" & backpart1 & "],  round(((((SUM((" & GlobalVariable1.gReFirstFld & ") * (" & GlobalVariable1.gReSecFld & ")))*100)/" & Sum.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")),2) AS [PercentageOfSum_" & backpart1 & "]  FROM  ( " & Str1
                End If
            ElseIf Stratify_CountStatus = "True" Then
                If Sum = 0 Or Sum = "0" Then
                    STR = "SELECT t.range1 AS [Range], " & GlobalVariable1.gReGroupByQry & ", COUNT(*) AS [Count_" & backpart & "],  (SUM((" & GlobalVariable1.gReFirstFld & ") * (" & GlobalVariable1.gReSecFld & "))) AS [Sum_" & backpart1 & "]  FROM  ( " & Str1
                Else
                    STR = "SELECT t.range1 AS [Range], " & GlobalVariable1.gReGroupByQry & ", COUNT(*) AS [Count_" & backpart & "],  (SUM((" & GlobalVariable1.gReFirstFld & ") * (" & GlobalVariable1.gReSecFld & "))) AS [Sum_" & backpart1 & "]  FROM  ( " & Str1
                End If
            ElseIf Stratify_PercentageStatus = "True" Then
                If Sum = 0 Or Sum = "0" Then
                    STR = "SELECT t.range1 AS [Range], " & GlobalVariable1.gReGroupByQry & ", round((((COUNT(" & GlobalVariable1.gReFirstFld & ")*100)/" & A & ")),2) AS [PercentageOfCount_" & backpart & "],  (SUM((" & GlobalVariable1.gReFirstFld & ") * (" & GlobalVariable1.gReSecFld & "))) AS [Sum_" & backpart1 & "],  '' AS [PercentageOfSum_" & backpart1 & "]  FROM  ( " & Str1
                Else
                    STR = "SELECT t.range1 AS [Range], " & GlobalVariable1.gReGroupByQry & ", round((((COUNT(" & GlobalVariable1.gReFirstFld & ")*100)/" & A & ")),2) AS [PercentageOfCount_" & backpart & "],  (SUM((" & GlobalVariable1.gReFirstFld & ") * (" & GlobalVariable1.gReSecFld & "))) AS [Sum_" & backpart1 & "],  round(((((SUM((" & GlobalVariable1.gReFirstFld & ") * (" & GlobalVariable1.gReSecFld & ")))*100)/" & Sum.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")),2) AS [PercentageOfSum_" & backpart1 & "]  FROM  ( " & Str1
                End If
            End If
        End If

        GlobalVariable1.GFName = "SKeyfield_Two"
        Return STR

    End Function
    '********************************************************'

End Class
