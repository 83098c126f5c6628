Option Compare Text

Imports System.IO.Path
Imports System.Text.RegularExpressions
Imports Microsoft.Win32.TaskScheduler
Imports System.Security.Cryptography

Partial Public Class GlobalVariable1
    'alter on 06.10.09
    Public Shared Function MIS_Org() As String


        Dim MIS_Create As String = Nothing

        If gReGroupBy <> Nothing Then

            gReGroupBy = gReGroupBy.TrimEnd(",")

        End If

        Dim Display_FLds1 As String = Nothing
        Dim Display_GRPeFLds As String = Nothing

        If DisplayFlds = Nothing Then
            Display_FLds1 = ""

        Else

            Display_FLds1 = ("," & DisplayFlds)


        End If

        If DisplayGrpFlds = Nothing Then
            Display_GRPeFLds = ""
        Else
            Display_GRPeFLds = (DisplayGrpFlds & ",")
        End If
        Dim Display_Condi1 As String = Nothing
        Dim Display_Condi2 As String = Nothing

        If Classify_CompareCond = Nothing Then
            Display_Condi1 = ""

            Display_Condi2 = ""
        Else
            Display_Condi1 = "Select * From ("

            If ClassifyDiff = Nothing Then
                Display_Condi2 = ") As temp1 "

                If gReActualcond = Nothing Then

                    Classify_CompareCond = "WHERE " & Classify_CompareCond
                Else
                    Classify_CompareCond = "AND " & Classify_CompareCond
                End If

            Else
                Display_Condi2 = ") As temp1 WHERE " & Classify_CompareCond & ""
            End If

        End If

        Try
            If Display_Condition = "Default" Then
                Display_Condi1 = ""

                Display_Condi2 = ""
            End If
        Catch ex As Exception

        End Try


        Select Case gReIncrVal

            Case "Day"
                If ClassifyDiff = Nothing Then

                    MIS_Create = Display_Condi1 & " SELECT Format(iif(x.MonthOffset is Null,"""",dateadd('y',x.MonthOffset,0)),'dd-MMM-yyyy') as [Day], " & gRePeriodType & gReComma & gReGroupByQry & Display_FLds1 & " FROM  (  SELECT datediff('y',0, " & gReFirstFld & ") as MonthOffset, " & gReSecFld & gReComma & gReGroupBy & "   FROM [" & tabname & "] " & gReActualcond & Classify_CompareCond & ")" & " x " & " GROUP BY " & Display_GRPeFLds & " MonthOffset " & gReComma & gReGroupBy & "  ORDER BY MonthOffset " & Display_Condi2 & ""

                Else

                    MIS_Create = Display_Condi1 & " SELECT Format(iif(x.MonthOffset is Null,"""",dateadd('y',x.MonthOffset,0)),'dd-MMM-yyyy') as [Day], " & gRePeriodType & gReComma & gReGroupByQry & Display_FLds1 & "," & ClassifyDiff & " FROM  (  SELECT datediff('y',0, " & gReFirstFld & ") as MonthOffset, " & gReSecFld & gReComma & gReGroupBy & "   FROM [" & tabname & "] " & gReActualcond & ")" & " x " & " GROUP BY " & Display_GRPeFLds & " MonthOffset " & gReComma & gReGroupBy & "  ORDER BY MonthOffset " & Display_Condi2 & ""


                End If


            Case "Quarter"


                If ClassifyDiff = Nothing Then


                    MIS_Create = Display_Condi1 & " SELECT iif(x.MonthOffset is null,"""",'Q'+format(dateadd('q', x.MonthOffset,0),'q')) as [Quarter],  iif(x.MonthOffset is null,"""",datepart('yyyy',dateadd('q', x.MonthOffset,0))) as [Year],"""" as [Quarter Name]," & gRePeriodType & gReComma & gReGroupByQry & Display_FLds1 & " FROM  (  SELECT datediff('q',0, " & gReFirstFld & ") as MonthOffset, " & gReSecFld & " " & gReComma & gReGroupBy & "  FROM [" & tabname & "] " & gReActualcond & Classify_CompareCond & ")" & " x " & " GROUP BY " & Display_GRPeFLds & " MonthOffset " & gReComma & gReGroupBy & "  ORDER BY MonthOffset " & Display_Condi2 & ""
                Else

                    MIS_Create = Display_Condi1 & " SELECT iif(x.MonthOffset is null,"""",'Q'+format(dateadd('q', x.MonthOffset,0),'q')) as [Quarter],  iif(x.MonthOffset is null,"""",datepart('yyyy',dateadd('q', x.MonthOffset,0))) as [Year],"""" as [Quarter Name]," & gRePeriodType & gReComma & gReGroupByQry & Display_FLds1 & "," & ClassifyDiff & " FROM  (  SELECT datediff('q',0, " & gReFirstFld & ") as MonthOffset, " & gReSecFld & " " & gReComma & gReGroupBy & "  FROM [" & tabname & "] " & gReActualcond & ")" & " x " & " GROUP BY " & Display_GRPeFLds & " MonthOffset " & gReComma & gReGroupBy & "  ORDER BY MonthOffset " & Display_Condi2 & ""

                End If


            Case "Month"

                If ClassifyDiff = Nothing Then

                    MIS_Create = Display_Condi1 & " SELECT  iif(x.MonthOffset is null,"""",(format(dateadd('m', x.MonthOffset,0),'mmm'))) as [Month] ,  iif(x.MonthOffset is null,"""",(datepart('yyyy',dateadd('m', x.MonthOffset,0)))) as [Year], " & gRePeriodType & gReComma & gReGroupByQry & Display_FLds1 & " FROM  (  SELECT datediff('m',0, " & gReFirstFld & ") as MonthOffset, " & gReSecFld & " " & gReComma & gReGroupBy & "    FROM [" & tabname & "] " & gReActualcond & Classify_CompareCond & ")" & " x " & " GROUP BY " & Display_GRPeFLds & " MonthOffset " & gReComma & gReGroupBy & "  ORDER BY MonthOffset " & Display_Condi2 & ""
                Else

                    MIS_Create = Display_Condi1 & " SELECT  iif(x.MonthOffset is null,"""",(format(dateadd('m', x.MonthOffset,0),'mmm'))) as [Month] ,  iif(x.MonthOffset is null,"""",(datepart('yyyy',dateadd('m', x.MonthOffset,0)))) as [Year], " & gRePeriodType & gReComma & gReGroupByQry & Display_FLds1 & "," & ClassifyDiff & " FROM  (  SELECT datediff('m',0, " & gReFirstFld & ") as MonthOffset, " & gReSecFld & " " & gReComma & gReGroupBy & "    FROM [" & tabname & "] " & gReActualcond & ")" & " x " & " GROUP BY " & Display_GRPeFLds & " MonthOffset " & gReComma & gReGroupBy & "  ORDER BY MonthOffset " & Display_Condi2 & ""
                End If

            Case "Year"
                If ClassifyDiff = Nothing Then

                    MIS_Create = Display_Condi1 & " SELECT iif(x.MonthOffset is null,"""",datepart('yyyy',dateadd('yyyy',x.MonthOffset,0))) as [Year], " & gRePeriodType & gReComma & gReGroupByQry & Display_FLds1 & " FROM  (  SELECT  datediff('yyyy',0, " & gReFirstFld & ") as MonthOffset, " & gReSecFld & " " & gReComma & gReGroupBy & "   FROM [" & tabname & "] " & gReActualcond & Classify_CompareCond & ")" & " x " & " GROUP BY " & Display_GRPeFLds & " MonthOffset " & gReComma & gReGroupBy & "  ORDER BY MonthOffset " & Display_Condi2 & ""
                Else

                    MIS_Create = Display_Condi1 & " SELECT iif(x.MonthOffset is null,"""",datepart('yyyy',dateadd('yyyy',x.MonthOffset,0))) as [Year], " & gRePeriodType & gReComma & gReGroupByQry & Display_FLds1 & "," & ClassifyDiff & " FROM  (  SELECT  datediff('yyyy',0, " & gReFirstFld & ") as MonthOffset, " & gReSecFld & " " & gReComma & gReGroupBy & "   FROM [" & tabname & "] " & gReActualcond & ")" & " x " & " GROUP BY " & Display_GRPeFLds & " MonthOffset " & gReComma & gReGroupBy & "  ORDER BY MonthOffset " & Display_Condi2 & ""
                End If

            Case "WeekDay"

                If ClassifyDiff = Nothing Then

                    If gReGroupBy = Nothing Then
                        MIS_Create = Display_Condi1 & " select Switch((weekday(" & gReFirstFld & "))=1,'Sunday',(weekday(" & gReFirstFld & "))=2,'Monday',(weekday(" & gReFirstFld & "))=3,'Tuesday',(weekday(" & gReFirstFld & "))=4,'Wednesday',(weekday(" & gReFirstFld & "))=5,'Thursday',(weekday(" & gReFirstFld & "))=6,'Friday',(weekday(" & gReFirstFld & "))=7,'Saturday') as [Day]," & gRePeriodType & " " & Display_FLds1 & " from [" & tabname & "] " & gReActualcond & " " & Classify_CompareCond & " group by " & Display_GRPeFLds & " (weekday(" & gReFirstFld & ")) " & Display_Condi2 & ""
                    Else
                        MIS_Create = Display_Condi1 & " select Switch((weekday(" & gReFirstFld & "))=1,'Sunday',(weekday(" & gReFirstFld & "))=2,'Monday',(weekday(" & gReFirstFld & "))=3,'Tuesday',(weekday(" & gReFirstFld & "))=4,'Wednesday',(weekday(" & gReFirstFld & "))=5,'Thursday',(weekday(" & gReFirstFld & "))=6,'Friday',(weekday(" & gReFirstFld & "))=7,'Saturday') as [Day]," & gReGroupBy & "," & gRePeriodType & " " & Display_FLds1 & " from [" & tabname & "] " & gReActualcond & " " & Classify_CompareCond & " group by " & Display_GRPeFLds & " (weekday(" & gReFirstFld & "))," & gReGroupBy & " " & Display_Condi2 & ""
                    End If
                Else

                    If gReGroupBy = Nothing Then
                        MIS_Create = Display_Condi1 & " select Switch((weekday(" & gReFirstFld & "))=1,'Sunday',(weekday(" & gReFirstFld & "))=2,'Monday',(weekday(" & gReFirstFld & "))=3,'Tuesday',(weekday(" & gReFirstFld & "))=4,'Wednesday',(weekday(" & gReFirstFld & "))=5,'Thursday',(weekday(" & gReFirstFld & "))=6,'Friday',(weekday(" & gReFirstFld & "))=7,'Saturday') as [Day]," & gRePeriodType & Display_FLds1 & "," & ClassifyDiff & " from [" & tabname & "] " & gReActualcond & "  group by " & Display_GRPeFLds & " (weekday(" & gReFirstFld & ")) " & Display_Condi2 & ""
                    Else
                        MIS_Create = Display_Condi1 & " select Switch((weekday(" & gReFirstFld & "))=1,'Sunday',(weekday(" & gReFirstFld & "))=2,'Monday',(weekday(" & gReFirstFld & "))=3,'Tuesday',(weekday(" & gReFirstFld & "))=4,'Wednesday',(weekday(" & gReFirstFld & "))=5,'Thursday',(weekday(" & gReFirstFld & "))=6,'Friday',(weekday(" & gReFirstFld & "))=7,'Saturday') as [Day]," & gReGroupBy & "," & gRePeriodType & Display_FLds1 & "," & ClassifyDiff & " from [" & tabname & "] " & gReActualcond & " group by " & Display_GRPeFLds & " (weekday(" & gReFirstFld & "))," & gReGroupBy & " " & Display_Condi2 & ""
                    End If

                End If
                '#################################New Code 08.09.09#################################################### 

            Case "DayOfYear"
                If ClassifyDiff = Nothing Then
                    If gReGroupBy = Nothing Then
                        MIS_Create = Display_Condi1 & " select Switch((Day(" & gReFirstFld & "))=1,'1',(Day(" & gReFirstFld & "))=2,'2',(Day(" & gReFirstFld & "))=3,'3',(Day(" & gReFirstFld & "))=4,'4',(Day(" & gReFirstFld & "))=5,'5',(Day(" & gReFirstFld & "))=6,'6',(Day(" & gReFirstFld & "))=7,'7',(Day(" & gReFirstFld & "))=8,'8',(Day(" & gReFirstFld & "))=9,'9',(Day(" & gReFirstFld & "))=10,'10',(Day(" & gReFirstFld & "))=11,'11',(Day(" & gReFirstFld & "))=12,'12',(Day(" & gReFirstFld & "))=13,'13',(Day(" & gReFirstFld & "))=14,'14') as [Day]," & gRePeriodType & " " & Display_FLds1 & " from [" & tabname & "]  where Day(" & gReFirstFld & ")<=14 and Day(" & gReFirstFld & ") is not null " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by (Day(" & gReFirstFld & ")) " & "Union All select Switch((Day(" & gReFirstFld & "))=15,'15',(Day(" & gReFirstFld & "))=16,'16',(Day(" & gReFirstFld & "))=17,'17',(Day(" & gReFirstFld & "))=18,'18',(Day(" & gReFirstFld & "))=19,'19',(Day(" & gReFirstFld & "))=20,'20',(Day(" & gReFirstFld & "))=21,'21',(Day(" & gReFirstFld & "))=22,'22',(Day(" & gReFirstFld & "))=23,'23',(Day(" & gReFirstFld & "))=24,'24',(Day(" & gReFirstFld & "))=25,'25',(Day(" & gReFirstFld & "))=26,'26',(Day(" & gReFirstFld & "))=27,'27',(Day(" & gReFirstFld & "))=28,'28') as [Day]," & gRePeriodType & " " & Display_FLds1 & " from [" & tabname & "]  where Day(" & gReFirstFld & ")>14 and Day(" & gReFirstFld & ")<=28 and Day(" & gReFirstFld & ") is not null" & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by (Day(" & gReFirstFld & ")) " & "Union All select Switch((Day(" & gReFirstFld & "))=29,'29',(Day(" & gReFirstFld & "))=30,'30',(Day(" & gReFirstFld & "))=31,'31') as [Day]," & gRePeriodType & " " & Display_FLds1 & " from [" & tabname & "]  where Day(" & gReFirstFld & ")>28 and Day(" & gReFirstFld & ") is not null" & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by (Day(" & gReFirstFld & "))" & " union all select Switch((Day(" & gReFirstFld & ")) is null,"""") as [Day]," & gRePeriodType & " " & Display_FLds1 & " from [" & tabname & "]  where Day(" & gReFirstFld & ") is null" & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by (Day(" & gReFirstFld & ")) " & Display_Condi2 & ""
                    Else
                        MIS_Create = Display_Condi1 & " select Switch((Day(" & gReFirstFld & "))=1,'1',(Day(" & gReFirstFld & "))=2,'2',(Day(" & gReFirstFld & "))=3,'3',(Day(" & gReFirstFld & "))=4,'4',(Day(" & gReFirstFld & "))=5,'5',(Day(" & gReFirstFld & "))=6,'6',(Day(" & gReFirstFld & "))=7,'7',(Day(" & gReFirstFld & "))=8,'8',(Day(" & gReFirstFld & "))=9,'9',(Day(" & gReFirstFld & "))=10,'10',(Day(" & gReFirstFld & "))=11,'11',(Day(" & gReFirstFld & "))=12,'12',(Day(" & gReFirstFld & "))=13,'13',(Day(" & gReFirstFld & "))=14,'14') as [Day]," & gReGroupBy & "," & gRePeriodType & " " & Display_FLds1 & " from [" & tabname & "] " & " where Day(" & gReFirstFld & ")<=14 and Day(" & gReFirstFld & ") is not null " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by (Day(" & gReFirstFld & "))," & gReGroupBy & " " & "Union All select Switch((Day(" & gReFirstFld & "))=15,'15',(Day(" & gReFirstFld & "))=16,'16',(Day(" & gReFirstFld & "))=17,'17',(Day(" & gReFirstFld & "))=18,'18',(Day(" & gReFirstFld & "))=19,'19',(Day(" & gReFirstFld & "))=20,'20',(Day(" & gReFirstFld & "))=21,'21',(Day(" & gReFirstFld & "))=22,'22',(Day(" & gReFirstFld & "))=23,'23',(Day(" & gReFirstFld & "))=24,'24',(Day(" & gReFirstFld & "))=25,'25',(Day(" & gReFirstFld & "))=26,'26',(Day(" & gReFirstFld & "))=27,'27',(Day(" & gReFirstFld & "))=28,'28') as [Day]," & gReGroupBy & "," & gRePeriodType & " " & Display_FLds1 & " from [" & tabname & "]  where Day(" & gReFirstFld & ")>14 and Day(" & gReFirstFld & ")<=28 and Day(" & gReFirstFld & ") is not null " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by (Day(" & gReFirstFld & "))," & gReGroupBy & " " & "Union All select Switch((Day(" & gReFirstFld & "))=29,'29',(Day(" & gReFirstFld & "))=30,'30',(Day(" & gReFirstFld & "))=31,'31') as [Day]," & gReGroupBy & "," & gRePeriodType & " " & Display_FLds1 & " from [" & tabname & "]  where Day(" & gReFirstFld & ")>28 and Day(" & gReFirstFld & ") is not null " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by (Day(" & gReFirstFld & "))," & gReGroupBy & " union all select Switch((Day(" & gReFirstFld & ")) is null,"""") as [Day]," & gReGroupBy & "," & gRePeriodType & " " & Display_FLds1 & " from [" & tabname & "]  where Day(" & gReFirstFld & ") is null" & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by (Day(" & gReFirstFld & "))," & gReGroupBy & "   " & Display_Condi2 & ""
                    End If
                Else
                    If gReGroupBy = Nothing Then
                        MIS_Create = Display_Condi1 & " select Switch((Day(" & gReFirstFld & "))=1,'1',(Day(" & gReFirstFld & "))=2,'2',(Day(" & gReFirstFld & "))=3,'3',(Day(" & gReFirstFld & "))=4,'4',(Day(" & gReFirstFld & "))=5,'5',(Day(" & gReFirstFld & "))=6,'6',(Day(" & gReFirstFld & "))=7,'7',(Day(" & gReFirstFld & "))=8,'8',(Day(" & gReFirstFld & "))=9,'9',(Day(" & gReFirstFld & "))=10,'10',(Day(" & gReFirstFld & "))=11,'11',(Day(" & gReFirstFld & "))=12,'12',(Day(" & gReFirstFld & "))=13,'13',(Day(" & gReFirstFld & "))=14,'14') as [Day]," & gRePeriodType & " " & Display_FLds1 & "," & ClassifyDiff & " from [" & tabname & "]  where Day(" & gReFirstFld & ")<=14 and Day(" & gReFirstFld & ") is not null " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by (Day(" & gReFirstFld & ")) " & "Union All select Switch((Day(" & gReFirstFld & "))=15,'15',(Day(" & gReFirstFld & "))=16,'16',(Day(" & gReFirstFld & "))=17,'17',(Day(" & gReFirstFld & "))=18,'18',(Day(" & gReFirstFld & "))=19,'19',(Day(" & gReFirstFld & "))=20,'20',(Day(" & gReFirstFld & "))=21,'21',(Day(" & gReFirstFld & "))=22,'22',(Day(" & gReFirstFld & "))=23,'23',(Day(" & gReFirstFld & "))=24,'24',(Day(" & gReFirstFld & "))=25,'25',(Day(" & gReFirstFld & "))=26,'26',(Day(" & gReFirstFld & "))=27,'27',(Day(" & gReFirstFld & "))=28,'28') as [Day]," & gRePeriodType & " " & Display_FLds1 & "," & ClassifyDiff & " from [" & tabname & "]  where Day(" & gReFirstFld & ")>14 and Day(" & gReFirstFld & ")<=28 and Day(" & gReFirstFld & ") is not null" & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by (Day(" & gReFirstFld & ")) " & "Union All select Switch((Day(" & gReFirstFld & "))=29,'29',(Day(" & gReFirstFld & "))=30,'30',(Day(" & gReFirstFld & "))=31,'31') as [Day]," & gRePeriodType & " " & Display_FLds1 & "," & ClassifyDiff & " from [" & tabname & "]  where Day(" & gReFirstFld & ")>28 and Day(" & gReFirstFld & ") is not null" & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by (Day(" & gReFirstFld & "))" & " union all select Switch((Day(" & gReFirstFld & ")) is null,"""") as [Day]," & gRePeriodType & " " & Display_FLds1 & "," & ClassifyDiff & " from [" & tabname & "]  where Day(" & gReFirstFld & ") is null" & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by (Day(" & gReFirstFld & "))" & " " & Display_Condi2 & ""
                    Else
                        MIS_Create = Display_Condi1 & " select Switch((Day(" & gReFirstFld & "))=1,'1',(Day(" & gReFirstFld & "))=2,'2',(Day(" & gReFirstFld & "))=3,'3',(Day(" & gReFirstFld & "))=4,'4',(Day(" & gReFirstFld & "))=5,'5',(Day(" & gReFirstFld & "))=6,'6',(Day(" & gReFirstFld & "))=7,'7',(Day(" & gReFirstFld & "))=8,'8',(Day(" & gReFirstFld & "))=9,'9',(Day(" & gReFirstFld & "))=10,'10',(Day(" & gReFirstFld & "))=11,'11',(Day(" & gReFirstFld & "))=12,'12',(Day(" & gReFirstFld & "))=13,'13',(Day(" & gReFirstFld & "))=14,'14') as [Day]," & gReGroupBy & "," & gRePeriodType & " " & Display_FLds1 & "," & ClassifyDiff & " from [" & tabname & "]  where Day(" & gReFirstFld & ")<=14 and Day(" & gReFirstFld & ") is not null " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by (Day(" & gReFirstFld & "))," & gReGroupBy & " " & "Union All select Switch((Day(" & gReFirstFld & "))=15,'15',(Day(" & gReFirstFld & "))=16,'16',(Day(" & gReFirstFld & "))=17,'17',(Day(" & gReFirstFld & "))=18,'18',(Day(" & gReFirstFld & "))=19,'19',(Day(" & gReFirstFld & "))=20,'20',(Day(" & gReFirstFld & "))=21,'21',(Day(" & gReFirstFld & "))=22,'22',(Day(" & gReFirstFld & "))=23,'23',(Day(" & gReFirstFld & "))=24,'24',(Day(" & gReFirstFld & "))=25,'25',(Day(" & gReFirstFld & "))=26,'26',(Day(" & gReFirstFld & "))=27,'27',(Day(" & gReFirstFld & "))=28,'28') as [Day]," & gReGroupBy & "," & gRePeriodType & " " & Display_FLds1 & "," & ClassifyDiff & " from [" & tabname & "]  where Day(" & gReFirstFld & ")>14 and Day(" & gReFirstFld & ")<=28 and Day(" & gReFirstFld & ") is not null " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by (Day(" & gReFirstFld & "))," & gReGroupBy & " " & "Union All select Switch((Day(" & gReFirstFld & "))=29,'29',(Day(" & gReFirstFld & "))=30,'30',(Day(" & gReFirstFld & "))=31,'31') as [Day]," & gReGroupBy & "," & gRePeriodType & " " & Display_FLds1 & "," & ClassifyDiff & " from [" & tabname & "]  where Day(" & gReFirstFld & ")>28 and Day(" & gReFirstFld & ") is not null " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by (Day(" & gReFirstFld & "))," & gReGroupBy & " union all select Switch((Day(" & gReFirstFld & ")) is null,"""") as [Day]," & gReGroupBy & "," & gRePeriodType & " " & Display_FLds1 & "," & ClassifyDiff & " from [" & tabname & "]  where Day(" & gReFirstFld & ") is null" & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  group by (Day(" & gReFirstFld & "))," & gReGroupBy & "   " & Display_Condi2 & ""
                    End If



                End If


            Case "WeekOfYear"
                Dim GrpByComma As String = Nothing

                If gReGroupBy = Nothing Then
                    GrpByComma = Nothing
                Else
                    GrpByComma = gReGroupBy & ","
                End If

                Dim dsMultiRunQryAppendedRecords As New DataSet
                Dim MultiRunQry1 As String = Nothing
                Dim loopcount As Integer = 0, loopstop As Integer = 0
                Dim aCmdExt As OleDb.OleDbCommand = Nothing
                Dim aDaExt As OleDb.OleDbDataAdapter = Nothing
                Dim odbcNewCnn As OleDb.OleDbConnection
                Dim LoopRunQryRecords As New DataSet
                If GFName = "JoinSheets" Or GFName = "CompareNColumn" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Then
                    odbcNewCnn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                ElseIf gREeCAATDemo Then
                    odbcNewCnn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

                ElseIf GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "RandomSampling" Or GFName = "DateDifference" Or GFName = "CompareFiles" Then
                    odbcNewCnn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

                Else
                    odbcNewCnn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                End If
                If ClassifyDiff = Nothing Then
                    If gReGroupBy = Nothing Then
                        MultiRunQry1 = "SELECT t.WeekNum  AS [WeekNumber],t.[Week_StartingDate],t.[Week_EndingDate]," & gRePeriodType & " " & Display_FLds1 & " FROM ( "

                    Else
                        MultiRunQry1 = "SELECT t.WeekNum  AS [WeekNumber],t.[Week_StartingDate],t.[Week_EndingDate], " & gRePeriodType & gReComma & gReGroupByQry & " " & Display_FLds1 & " FROM ( "

                    End If

                Else
                    If gReGroupBy = Nothing Then
                        MultiRunQry1 = "SELECT t.WeekNum  AS [WeekNumber],t.[Week_StartingDate],t.[Week_EndingDate]," & gRePeriodType & " " & Display_FLds1 & "," & ClassifyDiff & " FROM ( "
                    Else
                        MultiRunQry1 = "SELECT t.WeekNum  AS [WeekNumber],t.[Week_StartingDate],t.[Week_EndingDate], " & gRePeriodType & gReComma & gReGroupByQry & " " & Display_FLds1 & "," & ClassifyDiff & " FROM ( "
                    End If

                End If


                MIS_Create = "SELECT " & GrpByComma & " " & gReFirstFld & "," & gReSecFld & ", 'Lower Bound' as [WeekNum],"""" as [Week_StartingDate],"""" as [Week_EndingDate] from [" & tabname & "] WHERE " & gReFirstFld & "< CDate('" & gLowerBound(0) & "') " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all  "
                MIS_Create = MIS_Create & "SELECT " & GrpByComma & " " & gReFirstFld & "," & gReSecFld & ", 'Blanks'  as [WeekNum],"""" as [Week_StartingDate],"""" as [Week_EndingDate] from [" & tabname & "] where isnull(" & gReFirstFld & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all  "
                MIS_Create = MIS_Create & "SELECT " & GrpByComma & " " & gReFirstFld & "," & gReSecFld & ", 'Upper Bound'  as [WeekNum],"""" as [Week_StartingDate],"""" as [Week_EndingDate] from [" & tabname & "] where " & gReFirstFld & "> CDate('" & gUpperBound(gUpperBound.Count - 1) & "') " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all  "

                Do
                    For i As Integer = loopcount To gLowerBound.Count - 1
                        MIS_Create = MIS_Create & "select " & GrpByComma & " " & gReFirstFld & "," & gReSecFld & ",'Weeknum " & (i + 1) & "' as [WeekNum],('" & gLowerBound(i) & "') as [Week_StartingDate], ('" & gUpperBound(i) & "') as [Week_EndingDate] from [" & tabname & "] WHERE " & gReFirstFld & " >=CDate('" & gLowerBound(i) & "') AND " & gReFirstFld & "<=CDate('" & gUpperBound(i) & "') " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all "
                        loopcount = loopcount + 1

                        loopstop = loopstop + 1

                        If loopstop = 39 Then

                            Exit For
                        End If
                    Next
                    MIS_Create = MIS_Create.TrimEnd(" ")
                    MIS_Create = MIS_Create.TrimEnd("l")
                    MIS_Create = MIS_Create.TrimEnd("l")
                    MIS_Create = MIS_Create.TrimEnd("a")
                    MIS_Create = MIS_Create.TrimEnd(" ")
                    MIS_Create = MIS_Create.TrimEnd("n")
                    MIS_Create = MIS_Create.TrimEnd("o")
                    MIS_Create = MIS_Create.TrimEnd("i")
                    MIS_Create = MIS_Create.TrimEnd("n")
                    MIS_Create = MIS_Create.TrimEnd("u")
                    If gReGroupBy = Nothing Then

                        MIS_Create = (Display_Condi1 & MultiRunQry1 & MIS_Create & ")" & " t GROUP BY " & Display_GRPeFLds & " t.WeekNum,t.[Week_StartingDate],t.[Week_EndingDate]  order by val(mid(t.WeekNum,9,2)) " & Display_Condi2 & "")

                    Else

                        MIS_Create = (Display_Condi1 & MultiRunQry1 & MIS_Create & ")" & " t GROUP BY " & Display_GRPeFLds & " " & GrpByComma & " t.WeekNum,t.[Week_StartingDate],t.[Week_EndingDate]  order by val(mid(t.WeekNum,9,2)) " & Display_Condi2 & "")

                    End If


                    Try
                        LoopRunQryRecords = New DataSet
                        aCmdExt = New OleDb.OleDbCommand(MIS_Create, odbcNewCnn)
                        aCmdExt.CommandType = CommandType.Text
                        aCmdExt.CommandTimeout = 300
                        AssignParameters(aCmdExt, Nothing)
                        aDaExt = New OleDb.OleDbDataAdapter(aCmdExt)
                        aDaExt.Fill(LoopRunQryRecords)

                        Try
                            LoopRunQryRecords.Tables(0).DefaultView.Sort = "Year Asc"
                        Catch ex As Exception

                        End Try
                        aCmdExt.Cancel()
                        If IsNothing(dsMultiRunQryAppendedRecords) Then
                            dsMultiRunQryAppendedRecords = LoopRunQryRecords
                        Else
                            dsMultiRunQryAppendedRecords.Merge(LoopRunQryRecords)
                        End If

                    Catch ex As Exception
                        Throw
                    End Try

                    If Not loopcount < gLowerBound.Count Then
                        Exit Do
                    End If

                    MIS_Create = Nothing
                    loopstop = 0
                Loop
                MIS_Create = Nothing
                cDs = dsMultiRunQryAppendedRecords
                odbcNewCnn.Close()
            Case "SumOfDays"
                Dim GrpByComma As String = Nothing

                If gReGroupBy = Nothing Then
                    GrpByComma = Nothing
                Else
                    GrpByComma = gReGroupBy & ","
                End If

                Dim dsMultiRunQryAppendedRecords As New DataSet
                Dim MultiRunQry1 As String = Nothing
                Dim loopcount As Integer = 0, loopstop As Integer = 0
                Dim aCmdExt As OleDb.OleDbCommand = Nothing
                Dim aDaExt As OleDb.OleDbDataAdapter = Nothing
                Dim odbcNewCnn As OleDb.OleDbConnection
                Dim LoopRunQryRecords As New DataSet
                If GFName = "JoinSheets" Or GFName = "CompareNColumn" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Then
                    odbcNewCnn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                ElseIf gREeCAATDemo Then
                    odbcNewCnn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

                ElseIf GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "RandomSampling" Or GFName = "DateDifference" Or GFName = "CompareFiles" Then
                    odbcNewCnn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

                Else
                    odbcNewCnn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                End If
                If ClassifyDiff = Nothing Then
                    If gReGroupBy = Nothing Then
                        MultiRunQry1 = "SELECT t.WeekNum  AS [WeekNumber],t.[Week_StartingDate],t.[Week_EndingDate]," & gRePeriodType & " " & Display_FLds1 & " FROM ( "

                    Else
                        MultiRunQry1 = "SELECT t.WeekNum  AS [WeekNumber],t.[Week_StartingDate],t.[Week_EndingDate], " & gRePeriodType & gReComma & gReGroupByQry & " " & Display_FLds1 & " FROM ( "

                    End If

                Else
                    If gReGroupBy = Nothing Then
                        MultiRunQry1 = "SELECT t.WeekNum  AS [WeekNumber],t.[Week_StartingDate],t.[Week_EndingDate]," & gRePeriodType & " " & Display_FLds1 & "," & ClassifyDiff & " FROM ( "
                    Else
                        MultiRunQry1 = "SELECT t.WeekNum  AS [WeekNumber],t.[Week_StartingDate],t.[Week_EndingDate], " & gRePeriodType & gReComma & gReGroupByQry & " " & Display_FLds1 & "," & ClassifyDiff & " FROM ( "
                    End If

                End If


                MIS_Create = "SELECT " & GrpByComma & " " & gReFirstFld & "," & gReSecFld & ", 'Lower Bound' as [WeekNum],"""" as [Week_StartingDate],"""" as [Week_EndingDate] from [" & tabname & "] WHERE " & gReFirstFld & "< CDate('" & gLowerBound(0) & "') " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all  "
                MIS_Create = MIS_Create & "SELECT " & GrpByComma & " " & gReFirstFld & "," & gReSecFld & ", 'Blanks'  as [WeekNum],"""" as [Week_StartingDate],"""" as [Week_EndingDate] from [" & tabname & "] where isnull(" & gReFirstFld & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all  "
                MIS_Create = MIS_Create & "SELECT " & GrpByComma & " " & gReFirstFld & "," & gReSecFld & ", 'Upper Bound'  as [WeekNum],"""" as [Week_StartingDate],"""" as [Week_EndingDate] from [" & tabname & "] where " & gReFirstFld & "> CDate('" & gUpperBound(gUpperBound.Count - 1) & "') " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all  "

                Do
                    For i As Integer = loopcount To gLowerBound.Count - 1
                        MIS_Create = MIS_Create & "select " & GrpByComma & " " & gReFirstFld & "," & gReSecFld & ",'Weeknum " & (i + 1) & "' as [WeekNum],('" & gLowerBound(i) & "') as [Week_StartingDate], ('" & gUpperBound(i) & "') as [Week_EndingDate] from [" & tabname & "] WHERE " & gReFirstFld & " >=CDate('" & gLowerBound(i) & "') AND " & gReFirstFld & "<=CDate('" & gUpperBound(i) & "') " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all "
                        loopcount = loopcount + 1

                        loopstop = loopstop + 1

                        If loopstop = 39 Then

                            Exit For
                        End If
                    Next
                    MIS_Create = MIS_Create.TrimEnd(" ")
                    MIS_Create = MIS_Create.TrimEnd("l")
                    MIS_Create = MIS_Create.TrimEnd("l")
                    MIS_Create = MIS_Create.TrimEnd("a")
                    MIS_Create = MIS_Create.TrimEnd(" ")
                    MIS_Create = MIS_Create.TrimEnd("n")
                    MIS_Create = MIS_Create.TrimEnd("o")
                    MIS_Create = MIS_Create.TrimEnd("i")
                    MIS_Create = MIS_Create.TrimEnd("n")
                    MIS_Create = MIS_Create.TrimEnd("u")
                    If gReGroupBy = Nothing Then

                        MIS_Create = (Display_Condi1 & MultiRunQry1 & MIS_Create & ")" & " t GROUP BY " & Display_GRPeFLds & " t.WeekNum,t.[Week_StartingDate],t.[Week_EndingDate]  order by val(mid(t.WeekNum,9,2)) " & Display_Condi2 & "")

                    Else

                        MIS_Create = (Display_Condi1 & MultiRunQry1 & MIS_Create & ")" & " t GROUP BY " & Display_GRPeFLds & " " & GrpByComma & " t.WeekNum,t.[Week_StartingDate],t.[Week_EndingDate]  order by val(mid(t.WeekNum,9,2)) " & Display_Condi2 & "")

                    End If


                    Try
                        LoopRunQryRecords = New DataSet
                        aCmdExt = New OleDb.OleDbCommand(MIS_Create, odbcNewCnn)
                        aCmdExt.CommandType = CommandType.Text
                        aCmdExt.CommandTimeout = 300
                        AssignParameters(aCmdExt, Nothing)
                        aDaExt = New OleDb.OleDbDataAdapter(aCmdExt)
                        aDaExt.Fill(LoopRunQryRecords)

                        Try
                            LoopRunQryRecords.Tables(0).DefaultView.Sort = "Year Asc"
                        Catch ex As Exception

                        End Try
                        aCmdExt.Cancel()
                        If IsNothing(dsMultiRunQryAppendedRecords) Then
                            dsMultiRunQryAppendedRecords = LoopRunQryRecords
                        Else
                            dsMultiRunQryAppendedRecords.Merge(LoopRunQryRecords)
                        End If

                    Catch ex As Exception
                        Throw
                    End Try

                    If Not loopcount < gLowerBound.Count Then
                        Exit Do
                    End If

                    MIS_Create = Nothing
                    loopstop = 0
                Loop
                MIS_Create = Nothing
                cDs = dsMultiRunQryAppendedRecords
                odbcNewCnn.Close()
        End Select

        DrilFileName = tabname
        GFName = "MIS"
        Return MIS_Create

    End Function

End Class
