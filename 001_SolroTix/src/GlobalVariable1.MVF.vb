Option Compare Text
Partial Public Class GlobalVariable1

#Region "Multiple Variables"
    Public Shared Function MVF() As String
        Dim Qry1 As String = Nothing

        If gReMinVal = "High" Then 'Question Max
            If gReGroupBy = Nothing Then
                Qry1 = "SELECT [" & gReFirstFld & "]" & ", count(isnull([" & gReFirstFld & "])) as [CountOf_" & gReFirstFld & "]" & ",MAX ([" & gReSecFld & "]) as [Max_" & gReSecFld & "]" & _
                           ",MIN ([" & gReSecFld & "]) as [Min_" & gReSecFld & "]" & _
                           ",(Max([" & gReSecFld & "]) - Min([" & gReSecFld & "])) as [Max_Variance]" & _
                           ",IIF(MIN([" & gReSecFld & "]) <>0,((Max([" & gReSecFld & "]) - Min([" & gReSecFld & "]))/(min([" & gReSecFld & "]))),0) as MVF" & _
                           ",IIF(MIN([" & gReSecFld & "])<>0,((Max([" & gReSecFld & "]) - Min([" & gReSecFld & "]))/(min([" & gReSecFld & "])))*100,0) as [MVF %] FROM [" & tabname & "] " & " " & gReActualcond & " GROUP BY [" & gReFirstFld & "] "
            Else
                Qry1 = "SELECT [" & gReFirstFld & "]" & ", " & gReGroupByQry & ", count(isnull([" & gReFirstFld & "])) as [CountOf_" & gReFirstFld & "]" & ",MAX ([" & gReSecFld & "]) as [Max_" & gReSecFld & "]" & _
                       ",MIN ([" & gReSecFld & "]) as [Min_" & gReSecFld & "]" & _
                       ",(Max([" & gReSecFld & "]) - Min([" & gReSecFld & "])) as [Max_Variance]" & _
                       ",IIF(MIN([" & gReSecFld & "]) <>0,((Max([" & gReSecFld & "]) - Min([" & gReSecFld & "]))/(min([" & gReSecFld & "]))),0) as MVF" & _
                       ",IIF(MIN([" & gReSecFld & "])<>0,((Max([" & gReSecFld & "]) - Min([" & gReSecFld & "]))/(min([" & gReSecFld & "])))*100,0) as [MVF %] FROM [" & tabname & "]  " & gReActualcond & " GROUP BY [" & gReFirstFld & "], " & gReGroupBy.TrimEnd(",") & " "
            End If
        ElseIf gReMinVal = "Low" Then
            If gReGroupBy = Nothing Then
                Qry1 = "SELECT [" & gReFirstFld & "]" & ", count(isnull([" & gReFirstFld & "])) as [CountOf_" & gReFirstFld & "]" & _
                           ",MAX ([" & gReSecFld & "]) as [Max_" & gReSecFld & "]" & _
                           ",MIN ([" & gReSecFld & "]) as [Min_" & gReSecFld & "]" & _
                           ",(Max([" & gReSecFld & "]) - Min([" & gReSecFld & "])) as [Max_Variance]" & _
                           ",IIF(MIN([" & gReSecFld & "]) <>0,((Max([" & gReSecFld & "]) - Min([" & gReSecFld & "]))/(min([" & gReSecFld & "]))),0) as MVF" & _
                           ",IIF(MIN([" & gReSecFld & "])<>0,((Max([" & gReSecFld & "]) - Min([" & gReSecFld & "]))/(min([" & gReSecFld & "])))*100,0) as [MVF %] FROM (SELECT * FROM [" & tabname & "] " & gReActualcond & ") AS [T1] " & " WHERE [" & gReSecFld & "] < (SELECT MAX([" & gReSecFld & "]) FROM [" & tabname & "])" & " GROUP BY [" & gReFirstFld & "] "
            Else
                Qry1 = "SELECT [" & gReFirstFld & "]" & ", " & gReGroupByQry & ", count(isnull([" & gReFirstFld & "])) as [CountOf_" & gReFirstFld & "]" & _
                       ",MAX ([" & gReSecFld & "]) as [Max_" & gReSecFld & "]" & _
                           ",MIN ([" & gReSecFld & "]) as [Min_" & gReSecFld & "]" & _
                           ",(Max([" & gReSecFld & "]) - Min([" & gReSecFld & "])) as [Max_Variance]" & _
                           ",IIF(MIN([" & gReSecFld & "]) <>0,((Max([" & gReSecFld & "]) - Min([" & gReSecFld & "]))/(min([" & gReSecFld & "]))),0) as MVF" & _
                           ",IIF(MIN([" & gReSecFld & "])<>0,((Max([" & gReSecFld & "]) - Min([" & gReSecFld & "]))/(min([" & gReSecFld & "])))*100,0) as [MVF %] FROM (SELECT * FROM [" & tabname & "] " & gReActualcond & ") AS [T1] " & " WHERE [" & gReSecFld & "] < (SELECT MAX([" & gReSecFld & "]) FROM [" & tabname & "])" & " GROUP BY [" & gReFirstFld & "], " & gReGroupBy.TrimEnd(",") & " "
            End If
        End If

        DrilFileName = tabname
        Return Qry1
    End Function
#End Region

    Public Shared Function RSF() As String
        Dim Qry1 As String = Nothing


        If gReMinVal = "High" Then 'Question
            If gReGroupBy = Nothing Then
                Qry1 = "SELECT [" & gReFirstFld & "]" & ", count(isnull([" & gReFirstFld & "])) as [CountOf_" & gReFirstFld & "]" & ",MAX ([" & gReSecFld & "]) as [1stMax_" & gReSecFld & "]" & _
                       " FROM [" & tabname & "] " & " " & gReActualcond & " GROUP BY [" & gReFirstFld & "] HAVING Count(isnull([" & gReFirstFld & "])) > 1"
            Else
                Qry1 = "SELECT [" & gReFirstFld & "]" & ", " & gReGroupByQry & ", count(isnull([" & gReFirstFld & "])) as [CountOf_" & gReFirstFld & "]" & _
                       ",MAX ([" & gReSecFld & "]) as [1stMax_" & gReSecFld & "]" & _
                       "  FROM [" & tabname & "] " & " " & gReActualcond & " GROUP BY [" & gReFirstFld & "], " & gReGroupBy.TrimEnd(",") & " HAVING Count(isnull([" & gReFirstFld & "])) > 1"
            End If
        ElseIf gReMinVal = "Low" Then 'Question Min
            If gReGroupBy = Nothing Then
                Qry1 = "SELECT [" & gReFirstFld & "]" & ", count(isnull([" & gReFirstFld & "])) as [CountOf_" & gReFirstFld & "]" & _
                       ",MIN ([" & gReSecFld & "]) as [1stMin_" & gReSecFld & "]" & _
                       "FROM [" & tabname & "] " & " " & gReActualcond & " GROUP BY [" & gReFirstFld & "] HAVING Count(isnull([" & gReFirstFld & "])) > 1"
            Else
                Qry1 = "SELECT [" & gReFirstFld & "]" & ", " & gReGroupByQry & ", count(isnull([" & gReFirstFld & "])) as [CountOf_" & gReFirstFld & "]" & _
                           ",MIN ([" & gReSecFld & "]) as [1stMin_" & gReSecFld & "]" & _
                       "  FROM [" & tabname & "] " & " " & gReActualcond & " GROUP BY [" & gReFirstFld & "], " & gReGroupBy.TrimEnd(",") & " HAVING Count(isnull([" & gReFirstFld & "])) > 1"
            End If

        End If

        DrilFileName = tabname
        Return Qry1
    End Function

End Class
