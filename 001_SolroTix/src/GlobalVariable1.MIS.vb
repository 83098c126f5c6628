Option Compare Text
Imports System.Data.OleDb

Partial Public Class GlobalVariable1

    Public Shared Function MIS() As String
        Dim Qry As String = Nothing

        'Trim the trailing comma from the group by values
        If gReGroupBy <> Nothing Then
            gReGroupBy = gReGroupBy.TrimEnd(",")
        End If
        Dim Dfld As String = Nothing
        Dim DGrpFld As String = Nothing
        If DisplayFlds = Nothing Then
            Dfld = ""
        Else
            Dfld = "," & DisplayFlds
        End If

        If DisplayGrpFlds = Nothing Then
            DGrpFld = ""
        Else
            DGrpFld = DisplayGrpFlds & ","
        End If


        Dim filter1 As String = Nothing
        Dim filter2 As String = Nothing


        If Classify_CompareCond = Nothing Then
            filter1 = ""
            filter2 = ""
        Else
            filter1 = "Select * From ("
            If ClassifyDiff = Nothing Then
                filter2 = ") As temp1 "
                If gReActualcond = Nothing Then
                    Classify_CompareCond = "WHERE " & Classify_CompareCond
                Else
                    Classify_CompareCond = "AND " & Classify_CompareCond
                End If


            Else
                filter2 = ") As temp1 " & "WHERE " & Classify_CompareCond & ""

            End If
        End If

        Try
            If Display_Condition = "Default" Then
                filter1 = ""
                filter2 = ""
            End If
        Catch ex As Exception

        End Try


        Select Case gReIncrVal
            Case "Day"
                If ClassifyDiff = Nothing Then
                    Qry = "" & filter1 & " SELECT Format(iif(x.MonthOffset is Null,"""",dateadd('y',x.MonthOffset,0)),'dd-MMM-yyyy') as [Day]  " & gReComma & " " & gReGroupByQry & ", " & _
                                gRePeriodType & "" & Dfld & " FROM  (  SELECT datediff('y',0, " & gReFirstFld & ") as MonthOffset  " & gReComma & " " & gReGroupBy & ", " & gReSecFld & "   " & _
                                "FROM [" & tabname & "] " & gReActualcond & "" & Classify_CompareCond & ") x  GROUP BY " & DGrpFld & " MonthOffset " & gReComma & "" & _
                                gReGroupBy & "  ORDER BY MonthOffset " & filter2 & ""

                Else
                    Qry = filter1 & " SELECT Format(iif(x.MonthOffset is Null,"""",dateadd('y',x.MonthOffset,0)),'dd-MMM-yyyy') as [Day] " & gReComma & " " & gReGroupByQry & ", " & _
                               gRePeriodType & "" & Dfld & "," & ClassifyDiff & " FROM  (  SELECT datediff('y',0, " & gReFirstFld & ") as MonthOffset " & gReComma & " " & gReGroupBy & ", " & gReSecFld & "   " & _
                               "FROM [" & tabname & "] " & gReActualcond & ") x  GROUP BY " & DGrpFld & " MonthOffset " & gReComma & "" & _
                               gReGroupBy & "  ORDER BY MonthOffset " & filter2 & ""

                End If
            Case "Quarter"
                If ClassifyDiff = Nothing Then
                    Qry = "" & filter1 & " SELECT iif(x.MonthOffset is null,"""",'Q'+format(dateadd('q', x.MonthOffset,0),'q')) as [Quarter], " & _
                              " iif(x.MonthOffset is null,"""",datepart('yyyy',dateadd('q', x.MonthOffset,0))) as [Year],"""" as [Quarter Name] " & gReComma & "" & gReGroupByQry & "," & gRePeriodType & "" & Dfld & " FROM  ( " & _
                              " SELECT datediff('q',0, " & gReFirstFld & ") as MonthOffset " & gReComma & " " & gReGroupBy & ", " & gReSecFld & "   FROM [" & tabname & "] " & gReActualcond & "" & Classify_CompareCond & ") x " & _
                              " GROUP BY " & DGrpFld & " MonthOffset " & gReComma & gReGroupBy & " " & _
                                " ORDER BY MonthOffset " & filter2 & ""

                Else
                    Qry = filter1 & " SELECT iif(x.MonthOffset is null,"""",'Q'+format(dateadd('q', x.MonthOffset,0),'q')) as [Quarter], " & _
                             " iif(x.MonthOffset is null,"""",datepart('yyyy',dateadd('q', x.MonthOffset,0))) as [Year],"""" as [Quarter Name] " & gReComma & "" & gReGroupByQry & "," & gRePeriodType & "" & Dfld & "," & ClassifyDiff & " FROM  ( " & _
                             " SELECT datediff('q',0, " & gReFirstFld & ") as MonthOffset " & gReComma & _
                             gReGroupBy & ", " & gReSecFld & "   FROM [" & tabname & "] " & gReActualcond & ") x " & _
                             " GROUP BY " & DGrpFld & " MonthOffset " & gReComma & gReGroupBy & " " & _
                               " ORDER BY MonthOffset " & filter2 & ""
                End If

            Case "Month"
                If ClassifyDiff = Nothing Then
                    Qry = "" & filter1 & " SELECT  iif(x.MonthOffset is null,"""",(format(dateadd('m', x.MonthOffset,0),'mmm'))) as [Month] , " & _
                    " iif(x.MonthOffset is null,"""",(datepart('yyyy',dateadd('m', x.MonthOffset,0)))) as [Year] " & gReComma & "" & gReGroupByQry & ", " & gRePeriodType & "" & Dfld & "" & _
                    " FROM  (  SELECT datediff('m',0, " & gReFirstFld & ") as MonthOffset " & gReComma & gReGroupBy & ", " & gReSecFld & "     FROM [" & tabname & "] " & gReActualcond & "" & Classify_CompareCond & ") x  GROUP BY " & DGrpFld & " MonthOffset " & gReComma & "" & _
                    gReGroupBy & "  ORDER BY MonthOffset " & filter2 & ""
                Else
                    Qry = filter1 & " SELECT  iif(x.MonthOffset is null,"""",(format(dateadd('m', x.MonthOffset,0),'mmm'))) as [Month] , " & _
                          " iif(x.MonthOffset is null,"""",(datepart('yyyy',dateadd('m', x.MonthOffset,0)))) as [Year] " & gReComma & "" & gReGroupByQry & " , " & gRePeriodType & "" & Dfld & "," & ClassifyDiff & " FROM  (  SELECT datediff('m',0, " & gReFirstFld & ") as MonthOffset " & gReComma & gReGroupBy & " , " & gReSecFld & "     FROM [" & tabname & "] " & gReActualcond & ") x  GROUP BY " & DGrpFld & " MonthOffset " & gReComma & "" & _
                          gReGroupBy & "  ORDER BY MonthOffset " & filter2 & ""
                End If

            Case "Year"
                If ClassifyDiff = Nothing Then
                    Qry = "" & filter1 & " SELECT iif(x.MonthOffset is null,"""",datepart('yyyy',dateadd('yyyy',x.MonthOffset,0))) as [Year] " & gReComma & "" & gReGroupByQry & " , " & gRePeriodType & "" & Dfld & "" & _
                            " FROM  (  SELECT  datediff('yyyy',0, " & gReFirstFld & ") as MonthOffset " & gReComma & gReGroupBy & " , " & gReSecFld & "    FROM [" & tabname & "] " & gReActualcond & "" & Classify_CompareCond & ") x" & _
                                "  GROUP BY " & DGrpFld & " MonthOffset " & gReComma & gReGroupBy & "  ORDER BY MonthOffset " & filter2 & ""
                Else
                    Qry = "" & filter1 & " SELECT iif(x.MonthOffset is null,"""",datepart('yyyy',dateadd('yyyy',x.MonthOffset,0))) as [Year] " & gReComma & "" & gReGroupByQry & ", " & gRePeriodType & "" & Dfld & "," & ClassifyDiff & " FROM  (  SELECT  datediff('yyyy',0, " & gReFirstFld & ") as MonthOffset " & gReComma & gReGroupBy & " , " & gReSecFld & "    FROM [" & tabname & "] " & gReActualcond & ") x" & _
                                "  GROUP BY " & DGrpFld & " MonthOffset " & gReComma & gReGroupBy & "  ORDER BY MonthOffset " & filter2 & ""
                End If

            Case "WeekDay"
                If ClassifyDiff = Nothing Then
                    If gReGroupBy = Nothing Then
                        Qry = "" & filter1 & " select Switch((weekday(" & gReFirstFld & "))=1,'Sunday',(weekday(" & gReFirstFld & "))=2,'Monday',(weekday(" & gReFirstFld & "))=3,'Tuesday',(weekday(" & gReFirstFld & "))=4,'Wednesday',(weekday(" & gReFirstFld & "))=5,'Thursday',(weekday(" & gReFirstFld & "))=6,'Friday',(weekday(" & gReFirstFld & "))=7,'Saturday') as [Day]," & gRePeriodType & " " & Dfld & " from [" & tabname & "] " & gReActualcond & " " & Classify_CompareCond & _
                                    " group by " & DGrpFld & " (weekday(" & gReFirstFld & ")) " & filter2 & ""
                    Else
                        Qry = "" & filter1 & " select Switch((weekday(" & gReFirstFld & "))=1,'Sunday',(weekday(" & gReFirstFld & "))=2,'Monday',(weekday(" & gReFirstFld & "))=3,'Tuesday',(weekday(" & gReFirstFld & "))=4,'Wednesday',(weekday(" & gReFirstFld & "))=5,'Thursday',(weekday(" & gReFirstFld & "))=6,'Friday',(weekday(" & gReFirstFld & "))=7,'Saturday') as [Day]," & gReGroupBy & "," & gRePeriodType & " " & Dfld & " from [" & tabname & "] " & gReActualcond & " " & Classify_CompareCond & _
                                    " group by " & DGrpFld & " (weekday(" & gReFirstFld & "))," & gReGroupBy & " " & filter2 & ""
                    End If
                Else
                    If gReGroupBy = Nothing Then
                        Qry = "" & filter1 & " select Switch((weekday(" & gReFirstFld & "))=1,'Sunday',(weekday(" & gReFirstFld & "))=2,'Monday',(weekday(" & gReFirstFld & "))=3,'Tuesday',(weekday(" & gReFirstFld & "))=4,'Wednesday',(weekday(" & gReFirstFld & "))=5,'Thursday',(weekday(" & gReFirstFld & "))=6,'Friday',(weekday(" & gReFirstFld & "))=7,'Saturday') as [Day]," & gRePeriodType & "" & Dfld & "," & ClassifyDiff & " from [" & tabname & "] " & gReActualcond & " " & _
                                    " group by " & DGrpFld & " (weekday(" & gReFirstFld & ")) " & filter2 & ""
                    Else
                        Qry = "" & filter1 & " select Switch((weekday(" & gReFirstFld & "))=1,'Sunday',(weekday(" & gReFirstFld & "))=2,'Monday',(weekday(" & gReFirstFld & "))=3,'Tuesday',(weekday(" & gReFirstFld & "))=4,'Wednesday',(weekday(" & gReFirstFld & "))=5,'Thursday',(weekday(" & gReFirstFld & "))=6,'Friday',(weekday(" & gReFirstFld & "))=7,'Saturday') as [Day]," & gReGroupBy & "," & gRePeriodType & "" & Dfld & "," & ClassifyDiff & " from [" & tabname & "] " & gReActualcond & _
                                    " group by " & DGrpFld & " (weekday(" & gReFirstFld & "))," & gReGroupBy & " " & filter2 & ""
                    End If
                End If

            Case "DayOfYear"
                If ClassifyDiff = Nothing Then
                    If gReGroupBy = Nothing Then
                        Qry = "" & filter1 & " select Switch((Day(" & gReFirstFld & "))=1,'1',(Day(" & gReFirstFld & "))=2,'2',(Day(" & gReFirstFld & "))=3,'3',(Day(" & gReFirstFld & "))=4,'4',(Day(" & gReFirstFld & "))=5,'5',(Day(" & gReFirstFld & "))=6,'6',(Day(" & gReFirstFld & "))=7,'7',(Day(" & gReFirstFld & "))=8,'8',(Day(" & gReFirstFld & "))=9,'9',(Day(" & gReFirstFld & "))=10,'10',(Day(" & gReFirstFld & "))=11,'11',(Day(" & gReFirstFld & "))=12,'12',(Day(" & gReFirstFld & "))=13,'13',(Day(" & gReFirstFld & "))=14,'14') as [Day]," & gRePeriodType & " " & Dfld & " from [" & tabname & "]  where Day(" & gReFirstFld & ")<=14 and Day(" & gReFirstFld & ") is not null " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by " & _
                                "(Day(" & gReFirstFld & ")) " & _
                                "Union All select Switch((Day(" & gReFirstFld & "))=15,'15',(Day(" & gReFirstFld & "))=16,'16',(Day(" & gReFirstFld & "))=17,'17',(Day(" & gReFirstFld & "))=18,'18',(Day(" & gReFirstFld & "))=19,'19',(Day(" & gReFirstFld & "))=20,'20',(Day(" & gReFirstFld & "))=21,'21',(Day(" & gReFirstFld & "))=22,'22',(Day(" & gReFirstFld & "))=23,'23',(Day(" & gReFirstFld & "))=24,'24',(Day(" & gReFirstFld & "))=25,'25',(Day(" & gReFirstFld & "))=26,'26',(Day(" & gReFirstFld & "))=27,'27',(Day(" & gReFirstFld & "))=28,'28') as [Day]," & gRePeriodType & " " & Dfld & " from [" & tabname & "]  where Day(" & gReFirstFld & ")>14 and Day(" & gReFirstFld & ")<=28 and Day(" & gReFirstFld & ") is not null" & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by " & _
                                "(Day(" & gReFirstFld & ")) " & _
                                "Union All select Switch((Day(" & gReFirstFld & "))=29,'29',(Day(" & gReFirstFld & "))=30,'30',(Day(" & gReFirstFld & "))=31,'31') as [Day]," & gRePeriodType & " " & Dfld & " from [" & tabname & "]  where Day(" & gReFirstFld & ")>28 and Day(" & gReFirstFld & ") is not null" & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by " & _
                                        "(Day(" & gReFirstFld & ")) union all select Switch((Day(" & gReFirstFld & ")) is null,"""") as [Day]," & gRePeriodType & " " & Dfld & " from [" & tabname & "]  where Day(" & gReFirstFld & ") is null" & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by " & _
                                        "(Day(" & gReFirstFld & ")) " & filter2 & ""
                    Else
                        Qry = "" & filter1 & " select Switch((Day(" & gReFirstFld & "))=1,'1',(Day(" & gReFirstFld & "))=2,'2',(Day(" & gReFirstFld & "))=3,'3',(Day(" & gReFirstFld & "))=4,'4',(Day(" & gReFirstFld & "))=5,'5',(Day(" & gReFirstFld & "))=6,'6',(Day(" & gReFirstFld & "))=7,'7',(Day(" & gReFirstFld & "))=8,'8',(Day(" & gReFirstFld & "))=9,'9',(Day(" & gReFirstFld & "))=10,'10',(Day(" & gReFirstFld & "))=11,'11',(Day(" & gReFirstFld & "))=12,'12',(Day(" & gReFirstFld & "))=13,'13',(Day(" & gReFirstFld & "))=14,'14') as [Day]," & gReGroupBy & "," & gRePeriodType & " " & Dfld & " from [" & tabname & "]  where Day(" & gReFirstFld & ")<=14 and Day(" & gReFirstFld & ") is not null " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by " & _
                                "(Day(" & gReFirstFld & "))," & gReGroupBy & _
                            " Union All select Switch((Day(" & gReFirstFld & "))=15,'15',(Day(" & gReFirstFld & "))=16,'16',(Day(" & gReFirstFld & "))=17,'17',(Day(" & gReFirstFld & "))=18,'18',(Day(" & gReFirstFld & "))=19,'19',(Day(" & gReFirstFld & "))=20,'20',(Day(" & gReFirstFld & "))=21,'21',(Day(" & gReFirstFld & "))=22,'22',(Day(" & gReFirstFld & "))=23,'23',(Day(" & gReFirstFld & "))=24,'24',(Day(" & gReFirstFld & "))=25,'25',(Day(" & gReFirstFld & "))=26,'26',(Day(" & gReFirstFld & "))=27,'27',(Day(" & gReFirstFld & "))=28,'28') as [Day]," & gReGroupBy & "," & gRePeriodType & " " & Dfld & " from [" & tabname & "]  where Day(" & gReFirstFld & ")>14 and Day(" & gReFirstFld & ")<=28 and Day(" & gReFirstFld & ") is not null " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by " & _
                            "(Day(" & gReFirstFld & "))," & gReGroupBy & _
                            " Union All select Switch((Day(" & gReFirstFld & "))=29,'29',(Day(" & gReFirstFld & "))=30,'30',(Day(" & gReFirstFld & "))=31,'31') as [Day]," & gReGroupBy & "," & gRePeriodType & " " & Dfld & " from [" & tabname & "]  where Day(" & gReFirstFld & ")>28 and Day(" & gReFirstFld & ") is not null " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by " & _
                            "(Day(" & gReFirstFld & "))," & gReGroupBy & _
                            " union all select Switch((Day(" & gReFirstFld & ")) is null,"""") as [Day]," & gReGroupBy & "," & gRePeriodType & " " & Dfld & " from [" & tabname & "]  where Day(" & gReFirstFld & ") is null" & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by " & _
                            "(Day(" & gReFirstFld & "))," & gReGroupBy & "   " & filter2 & ""
                    End If
                Else
                    If gReGroupBy = Nothing Then
                        Qry = "" & filter1 & " select Switch((Day(" & gReFirstFld & "))=1,'1',(Day(" & gReFirstFld & "))=2,'2',(Day(" & gReFirstFld & "))=3,'3',(Day(" & gReFirstFld & "))=4,'4',(Day(" & gReFirstFld & "))=5,'5',(Day(" & gReFirstFld & "))=6,'6',(Day(" & gReFirstFld & "))=7,'7',(Day(" & gReFirstFld & "))=8,'8',(Day(" & gReFirstFld & "))=9,'9',(Day(" & gReFirstFld & "))=10,'10',(Day(" & gReFirstFld & "))=11,'11',(Day(" & gReFirstFld & "))=12,'12',(Day(" & gReFirstFld & "))=13,'13',(Day(" & gReFirstFld & "))=14,'14') as [Day]," & gRePeriodType & " " & Dfld & "," & ClassifyDiff & " from [" & tabname & "]  where Day(" & gReFirstFld & ")<=14 and Day(" & gReFirstFld & ") is not null " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by " & _
                                "(Day(" & gReFirstFld & ")) " & _
                                "Union All select Switch((Day(" & gReFirstFld & "))=15,'15',(Day(" & gReFirstFld & "))=16,'16',(Day(" & gReFirstFld & "))=17,'17',(Day(" & gReFirstFld & "))=18,'18',(Day(" & gReFirstFld & "))=19,'19',(Day(" & gReFirstFld & "))=20,'20',(Day(" & gReFirstFld & "))=21,'21',(Day(" & gReFirstFld & "))=22,'22',(Day(" & gReFirstFld & "))=23,'23',(Day(" & gReFirstFld & "))=24,'24',(Day(" & gReFirstFld & "))=25,'25',(Day(" & gReFirstFld & "))=26,'26',(Day(" & gReFirstFld & "))=27,'27',(Day(" & gReFirstFld & "))=28,'28') as [Day]," & gRePeriodType & " " & Dfld & "," & ClassifyDiff & " from [" & tabname & "]  where Day(" & gReFirstFld & ")>14 and Day(" & gReFirstFld & ")<=28 and Day(" & gReFirstFld & ") is not null" & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by " & _
                                "(Day(" & gReFirstFld & ")) " & _
                                "Union All select Switch((Day(" & gReFirstFld & "))=29,'29',(Day(" & gReFirstFld & "))=30,'30',(Day(" & gReFirstFld & "))=31,'31') as [Day]," & gRePeriodType & " " & Dfld & "," & ClassifyDiff & " from [" & tabname & "]  where Day(" & gReFirstFld & ")>28 and Day(" & gReFirstFld & ") is not null" & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by " & _
                                        "(Day(" & gReFirstFld & ")) union all select Switch((Day(" & gReFirstFld & ")) is null,"""") as [Day]," & gRePeriodType & " " & Dfld & "," & ClassifyDiff & " from [" & tabname & "]  where Day(" & gReFirstFld & ") is null" & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by " & _
                                        "(Day(" & gReFirstFld & ")) " & filter2 & ""
                    Else
                        Qry = "" & filter1 & " select Switch((Day(" & gReFirstFld & "))=1,'1',(Day(" & gReFirstFld & "))=2,'2',(Day(" & gReFirstFld & "))=3,'3',(Day(" & gReFirstFld & "))=4,'4',(Day(" & gReFirstFld & "))=5,'5',(Day(" & gReFirstFld & "))=6,'6',(Day(" & gReFirstFld & "))=7,'7',(Day(" & gReFirstFld & "))=8,'8',(Day(" & gReFirstFld & "))=9,'9',(Day(" & gReFirstFld & "))=10,'10',(Day(" & gReFirstFld & "))=11,'11',(Day(" & gReFirstFld & "))=12,'12',(Day(" & gReFirstFld & "))=13,'13',(Day(" & gReFirstFld & "))=14,'14') as [Day]," & gReGroupBy & "," & gRePeriodType & " " & Dfld & "," & ClassifyDiff & " from [" & tabname & "]  where Day(" & gReFirstFld & ")<=14 and Day(" & gReFirstFld & ") is not null " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by " & _
                                "(Day(" & gReFirstFld & "))," & gReGroupBy & _
                            " Union All select Switch((Day(" & gReFirstFld & "))=15,'15',(Day(" & gReFirstFld & "))=16,'16',(Day(" & gReFirstFld & "))=17,'17',(Day(" & gReFirstFld & "))=18,'18',(Day(" & gReFirstFld & "))=19,'19',(Day(" & gReFirstFld & "))=20,'20',(Day(" & gReFirstFld & "))=21,'21',(Day(" & gReFirstFld & "))=22,'22',(Day(" & gReFirstFld & "))=23,'23',(Day(" & gReFirstFld & "))=24,'24',(Day(" & gReFirstFld & "))=25,'25',(Day(" & gReFirstFld & "))=26,'26',(Day(" & gReFirstFld & "))=27,'27',(Day(" & gReFirstFld & "))=28,'28') as [Day]," & gReGroupBy & "," & gRePeriodType & " " & Dfld & "," & ClassifyDiff & " from [" & tabname & "]  where Day(" & gReFirstFld & ")>14 and Day(" & gReFirstFld & ")<=28 and Day(" & gReFirstFld & ") is not null " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by " & _
                            "(Day(" & gReFirstFld & "))," & gReGroupBy & _
                            " Union All select Switch((Day(" & gReFirstFld & "))=29,'29',(Day(" & gReFirstFld & "))=30,'30',(Day(" & gReFirstFld & "))=31,'31') as [Day]," & gReGroupBy & "," & gRePeriodType & " " & Dfld & "," & ClassifyDiff & " from [" & tabname & "]  where Day(" & gReFirstFld & ")>28 and Day(" & gReFirstFld & ") is not null " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by " & _
                                        "(Day(" & gReFirstFld & "))," & gReGroupBy & _
                                        " union all select Switch((Day(" & gReFirstFld & ")) is null,"""") as [Day]," & gReGroupBy & "," & gRePeriodType & " " & Dfld & "," & ClassifyDiff & " from [" & tabname & "]  where Day(" & gReFirstFld & ") is null" & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by " & _
                                        "(Day(" & gReFirstFld & "))," & gReGroupBy & "   " & filter2 & ""
                    End If
                End If
            Case "WeekOfYear"
                Dim gReGroupByVar As String = Nothing
                If gReGroupBy = Nothing Then
                    gReGroupByVar = Nothing
                Else
                    gReGroupByVar = gReGroupBy & ","
                End If

                Dim new_ds As New DataSet
                Dim new_qry As String = Nothing
                Dim weekno As Integer = 0
                Dim j As Integer = 0
                Dim new_oCmd As OleDbCommand = Nothing
                Dim new_oDa As OleDbDataAdapter = Nothing
                Dim new_connection As OleDbConnection
                Dim new_oDs As New DataSet

                If GFName = "JoinSheets" Or GFName = "CompareNColumn" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Then
                    new_connection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                ElseIf gREeCAATDemo Then
                    new_connection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                ElseIf GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "RandomSampling" Or GFName = "DateDifference" Or GFName = "CompareFiles" Then
                    new_connection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    new_connection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                End If

                If ClassifyDiff = Nothing Then
                    If gReGroupBy = Nothing Then
                        new_qry = "SELECT t.WeekNum  AS [WeekNumber],t.[Week_StartingDate],t.[Week_EndingDate]," & gRePeriodType & " " & Dfld & _
                                " FROM ( "
                    Else
                        new_qry = "SELECT t.WeekNum  AS [WeekNumber],t.[Week_StartingDate],t.[Week_EndingDate] " & gReComma & "" & gReGroupByQry & " , " & gRePeriodType & " " & Dfld & _
                                " FROM ( "
                    End If
                Else
                    If gReGroupBy = Nothing Then
                        new_qry = "SELECT t.WeekNum  AS [WeekNumber],t.[Week_StartingDate],t.[Week_EndingDate]," & gRePeriodType & " " & Dfld & "," & ClassifyDiff & _
                                " FROM ( "
                    Else
                        new_qry = "SELECT t.WeekNum  AS [WeekNumber],t.[Week_StartingDate],t.[Week_EndingDate] " & gReComma & "" & gReGroupByQry & " , " & gRePeriodType & " " & Dfld & "," & ClassifyDiff & _
                                " FROM ( "
                    End If
                End If
                Qry = "SELECT " & gReGroupByVar & " " & gReFirstFld & "," & gReSecFld & ", 'Lower Bound' as [WeekNum],"""" as [Week_StartingDate],"""" as [Week_EndingDate] from [" & tabname & "] WHERE " & gReFirstFld & "< CDate('" & gLowerBound(0) & "') " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all  "
                Qry = Qry & "SELECT " & gReGroupByVar & " " & gReFirstFld & "," & gReSecFld & ", 'Blanks'  as [WeekNum],"""" as [Week_StartingDate],"""" as [Week_EndingDate] from [" & tabname & "] where isnull(" & gReFirstFld & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all  "
                Qry = Qry & "SELECT " & gReGroupByVar & " " & gReFirstFld & "," & gReSecFld & ", 'Upper Bound'  as [WeekNum],"""" as [Week_StartingDate],"""" as [Week_EndingDate] from [" & tabname & "] where " & gReFirstFld & "> CDate('" & gUpperBound(gUpperBound.Count - 1) & "') " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all  "

                Do
                    For i = weekno To (gLowerBound.Count - 1)
                        Qry = Qry & "select " & gReGroupByVar & " " & gReFirstFld & "," & gReSecFld & ",'Weeknum " & i + 1 & "' as [WeekNum],('" & gLowerBound(i) & "') as [Week_StartingDate], ('" & gUpperBound(i) & "') as [Week_EndingDate] from [" & tabname & "] WHERE " & gReFirstFld & " >=CDate('" & gLowerBound(i) & "') AND " & gReFirstFld & "<=CDate('" & gUpperBound(i) & "') " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all "
                        weekno = weekno + 1
                        j = j + 1
                        If j = 39 Then
                            Exit For
                        End If
                    Next

                    Qry = Qry.TrimEnd(" ")
                    Qry = Qry.TrimEnd("l")
                    Qry = Qry.TrimEnd("l")
                    Qry = Qry.TrimEnd("a")
                    Qry = Qry.TrimEnd(" ")
                    Qry = Qry.TrimEnd("n")
                    Qry = Qry.TrimEnd("o")
                    Qry = Qry.TrimEnd("i")
                    Qry = Qry.TrimEnd("n")
                    Qry = Qry.TrimEnd("u")

                    If gReGroupBy = Nothing Then
                        Qry = filter1 & new_qry & Qry & ") t GROUP BY " & DGrpFld & " t.WeekNum,t.[Week_StartingDate],t.[Week_EndingDate]  order by val(mid(t.WeekNum,9,2)) " & filter2 & ""
                    Else
                        Qry = filter1 & new_qry & Qry & ") t GROUP BY " & DGrpFld & " " & gReGroupByVar & " t.WeekNum,t.[Week_StartingDate],t.[Week_EndingDate]  order by val(mid(t.WeekNum,9,2)) " & filter2 & ""
                    End If

                    Try



                        new_ds = New DataSet
                        new_oCmd = New OleDb.OleDbCommand(Qry, new_connection)
                        new_oCmd.CommandType = CommandType.Text
                        new_oCmd.CommandTimeout = 300
                        AssignParameters(new_oCmd, Nothing)
                        new_oDa = New OleDb.OleDbDataAdapter(new_oCmd)
                        new_oDa.Fill(new_ds)

                        Try

                            new_ds.Tables(0).DefaultView.Sort = "Year Asc"

                        Catch ex As Exception

                        End Try

                        new_oCmd.Cancel()

                        If IsNothing(new_oDs) Then
                            new_oDs = new_ds
                        Else
                            new_oDs.Merge(new_ds)
                        End If


                    Catch ex As Exception
                        Throw
                    End Try

                    'Loop Till The Upper Bound Is Executed
                    If weekno < gLowerBound.Count Then
                        Qry = Nothing
                        j = 0
                    Else
                        Exit Do
                    End If
                Loop

                Qry = Nothing


                cDs = new_oDs
                new_connection.Close()



            Case "SumOfDays"
                Dim gReGroupByVar As String = Nothing
                If gReGroupBy = Nothing Then
                    gReGroupByVar = Nothing
                Else
                    gReGroupByVar = gReGroupBy & ","
                End If

                Dim new_ds As New DataSet
                Dim new_qry As String = Nothing
                Dim weekno As Integer = 0
                Dim j As Integer = 0
                Dim new_oCmd As OleDbCommand = Nothing
                Dim new_oDa As OleDbDataAdapter = Nothing
                Dim new_connection As OleDbConnection
                Dim new_oDs As New DataSet

                If GFName = "JoinSheets" Or GFName = "CompareNColumn" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Then
                    new_connection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                ElseIf gREeCAATDemo Then
                    new_connection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                ElseIf GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "RandomSampling" Or GFName = "DateDifference" Or GFName = "CompareFiles" Then
                    new_connection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    new_connection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                End If

                If ClassifyDiff = Nothing Then
                    If gReGroupBy = Nothing Then
                        new_qry = "SELECT t.WeekNum  AS [WeekNumber],t.[Week_StartingDate],t.[Week_EndingDate]," & gRePeriodType & " " & Dfld & _
                                " FROM ( "
                    Else
                        new_qry = "SELECT t.WeekNum  AS [WeekNumber],t.[Week_StartingDate],t.[Week_EndingDate] " & gReComma & "" & gReGroupByQry & " , " & gRePeriodType & " " & Dfld & _
                                " FROM ( "
                    End If
                Else
                    If gReGroupBy = Nothing Then
                        new_qry = "SELECT t.WeekNum  AS [WeekNumber],t.[Week_StartingDate],t.[Week_EndingDate]," & gRePeriodType & " " & Dfld & "," & ClassifyDiff & _
                                " FROM ( "
                    Else
                        new_qry = "SELECT t.WeekNum  AS [WeekNumber],t.[Week_StartingDate],t.[Week_EndingDate] " & gReComma & "" & gReGroupByQry & " , " & gRePeriodType & " " & Dfld & "," & ClassifyDiff & _
                                " FROM ( "
                    End If
                End If
                Qry = "SELECT " & gReGroupByVar & " " & gReFirstFld & "," & gReSecFld & ", 'Lower Bound' as [WeekNum],"""" as [Week_StartingDate],"""" as [Week_EndingDate] from [" & tabname & "] WHERE " & gReFirstFld & "< CDate('" & gLowerBound(0) & "') " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all  "
                Qry = Qry & "SELECT " & gReGroupByVar & " " & gReFirstFld & "," & gReSecFld & ", 'Blanks'  as [WeekNum],"""" as [Week_StartingDate],"""" as [Week_EndingDate] from [" & tabname & "] where isnull(" & gReFirstFld & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all  "
                Qry = Qry & "SELECT " & gReGroupByVar & " " & gReFirstFld & "," & gReSecFld & ", 'Upper Bound'  as [WeekNum],"""" as [Week_StartingDate],"""" as [Week_EndingDate] from [" & tabname & "] where " & gReFirstFld & "> CDate('" & gUpperBound(gUpperBound.Count - 1) & "') " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all  "
                Do
                    For i = weekno To (gLowerBound.Count - 1)
                        Qry = Qry & "select " & gReGroupByVar & " " & gReFirstFld & "," & gReSecFld & ",'Weeknum " & i + 1 & "' as [WeekNum],('" & gLowerBound(i) & "') as [Week_StartingDate], ('" & gUpperBound(i) & "') as [Week_EndingDate] from [" & tabname & "] WHERE " & gReFirstFld & " >=CDate('" & gLowerBound(i) & "') AND " & gReFirstFld & "<=CDate('" & gUpperBound(i) & "') " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all "
                        weekno = weekno + 1
                        j = j + 1
                        If j = 39 Then
                            Exit For
                        End If
                    Next

                    Qry = Qry.TrimEnd(" ")
                    Qry = Qry.TrimEnd("l")
                    Qry = Qry.TrimEnd("l")
                    Qry = Qry.TrimEnd("a")
                    Qry = Qry.TrimEnd(" ")
                    Qry = Qry.TrimEnd("n")
                    Qry = Qry.TrimEnd("o")
                    Qry = Qry.TrimEnd("i")
                    Qry = Qry.TrimEnd("n")
                    Qry = Qry.TrimEnd("u")

                    If gReGroupBy = Nothing Then
                        Qry = filter1 & new_qry & Qry & ") t GROUP BY " & DGrpFld & " t.WeekNum,t.[Week_StartingDate],t.[Week_EndingDate]  order by val(mid(t.WeekNum,9,2)) " & filter2 & ""
                    Else
                        Qry = filter1 & new_qry & Qry & ") t GROUP BY " & DGrpFld & " " & gReGroupByVar & " t.WeekNum,t.[Week_StartingDate],t.[Week_EndingDate]  order by val(mid(t.WeekNum,9,2)) " & filter2 & ""
                    End If
                    Try



                        new_ds = New DataSet
                        new_oCmd = New OleDb.OleDbCommand(Qry, new_connection)
                        new_oCmd.CommandType = CommandType.Text
                        new_oCmd.CommandTimeout = 300
                        AssignParameters(new_oCmd, Nothing)
                        new_oDa = New OleDb.OleDbDataAdapter(new_oCmd)
                        new_oDa.Fill(new_ds)

                        Try

                            new_ds.Tables(0).DefaultView.Sort = "Year Asc"

                        Catch ex As Exception

                        End Try

                        new_oCmd.Cancel()

                        If IsNothing(new_oDs) Then
                            new_oDs = new_ds
                        Else
                            new_oDs.Merge(new_ds)
                        End If


                    Catch ex As Exception
                        Throw
                    End Try

                    'Loop Till The Upper Bound Is Executed
                    If weekno < gLowerBound.Count Then
                        Qry = Nothing
                        j = 0
                    Else
                        Exit Do
                    End If
                Loop

                Qry = Nothing


                cDs = new_oDs
                new_connection.Close()

        End Select
        DrilFileName = tabname
        GFName = "MIS"

        MIS = Qry
    End Function
End Class
