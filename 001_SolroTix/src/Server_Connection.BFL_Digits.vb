' Builds SQL Server query text, without running it, that compares the digits of one numeric column
' against Benford's law expected frequencies. The third- and fourth-digit builders take one digit
' position from each value, count it per digit, and join those counts to a lookup table of
' expected percentages. The first-digit builder instead unions nine per-digit selects with the
' expected percentages written into the text. Each builder reads rows from the table named by
' Svr_gReTblNo, calls Total_Acc_Count on the column, and saves its text in a matching
' GlobalVariable1 field before returning that same text, so later readers of the global see the
' latest query.
Option Compare Text
Imports System.IO.Ports
Imports System.IO.StreamReader
Imports CrystalDecisions.CrystalReports.Engine
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System.Data.SqlClient

Imports System.Data.Sql
Imports System.Math
Imports eCAATGlobal.eCAATClientGuids
Imports eCAATGlobal.DBConnection

Partial Public Class Server_Connection

    ''' <summary>
    ''' Returns a query with one row per digit held in BLAWTD: its count as the third digit, its
    ''' share of all counted rows, the Benford expected count and percentage, and the differences
    ''' between them. fieldToBLaw is placed into the SQL text as written, so it must be a column or
    ''' expression valid for that table.
    ''' </summary>
    Public Shared Function BFL_ThirdDigit(fieldToBLaw As Object, ByVal RTot As Object) As String
        RTot = Total_Acc_Count(fieldToBLaw)
        ' SUM(COUNT(...)) OVER () repeats the total of all qualifying rows on every row. With 1000
        ' rows and Law 10, BLawOccurrence is 100. An actual count of 120 then gives
        ' PerOf_Occurrence 12.00, Percentage_Diff -2.00, Occurrence_Diff -20 and VariancePer
        ' -20.0. If no row qualifies, that total is zero and the percentage divisions fail.
        Dim BFL_ThirdQuery As String = Nothing
        ' The digit is taken from the text of the absolute value converted to integer: 4567.89
        ' becomes 4567, left three characters give 456, and the rightmost of those gives 6. Values
        ' whose absolute value is shorter than three characters are filtered out. The right outer
        ' join keeps every row of BLAWTD, so a digit never seen still appears, with COUNT 0
        ' because COUNT skips the null digit.
        BFL_ThirdQuery = String.Format("SELECT Benford.d as Digit, " &
                                             " COUNT(ThirdDigit) Occurrence, " &
                                             " convert(decimal(5,2),100.0*COUNT(ThirdDigit)/SUM(COUNT(ThirdDigit)) OVER ()) PerOf_Occurrence,  " &
                                             " convert(decimal(5,0),(Benford.p*sum(Count(ThirdDigit)) over()/100)) BLawOccurrence,Benford.p Law, " &
                                             " (Benford.p-convert(decimal(5,2),100.0*COUNT(ThirdDigit)/SUM(COUNT(ThirdDigit)) OVER ())) as Percentage_Diff, " &
                                             " convert(decimal(5,0),(Benford.p*sum(Count(ThirdDigit)) over()/100))-COUNT(ThirdDigit) as Occurrence_Diff,convert(decimal(5,1),(100 *(Benford.p-convert(decimal(5,2),100.0*COUNT(ThirdDigit)/SUM(COUNT(ThirdDigit)) OVER ()))/Benford.p)) AS VariancePer" &
                                             " FROM ( " &
                                             "    SELECT right(left(convert(integer,abs(a.{0})),3),1) as ThirdDigit FROM [{1}] as a where len(abs(a.{2}))>=3" &
                                             " ) [ ] right outer join ( " &
                                             " Select [TD],[Per] from [BLAWTD]" &
                                             " ) Benford(d,p) on Benford.d = [ ].ThirdDigit" &
                                             " GROUP BY ThirdDigit, Benford.p,Benford.d Order by Benford.d", fieldToBLaw, Svr_gReTblNo, fieldToBLaw)



        ' The global is set before returning, so it holds the same text the caller receives.
        GlobalVariable1.BenfordsThirdQuery = BFL_ThirdQuery
        Return GlobalVariable1.BenfordsThirdQuery
    End Function
    ''' <summary>
    ''' Same query shape as BFL_ThirdDigit, but it counts the fourth digit position instead of the
    ''' third.
    ''' </summary>
    Public Shared Function BFL_FourthDigit(FieldToBlaw As Object, ByVal RTot As Object) As String
        RTot = Total_Acc_Count(FieldToBlaw)

        Dim BFL_FourthQuery As String = Nothing
        ' The fourth character of the integer text is used (4567 gives 7), only values at least
        ' four characters long are kept, and expected percentages come from BLAWFrthD, whose thD
        ' column holds the digits. The same zero-total rule applies.
        BFL_FourthQuery = String.Format("SELECT Benford.D as Digit,COUNT(FourthDigit) Occurrence, " &
                                               " convert(decimal(5,2),100.0*COUNT(FourthDigit)/SUM(COUNT(FourthDigit)) OVER ()) PerOf_Occurrence,   " &
                                               " convert(decimal(5,0),(Benford.p*sum(Count(FourthDigit)) over()/100)) BLawOccurrence,Benford.p Law, " &
                                               " (Benford.p-convert(decimal(5,2),100.0*COUNT(FourthDigit)/SUM(COUNT(FourthDigit)) OVER ())) as Percentage_Diff, " &
                                               " convert(decimal(5,0),(Benford.p*sum(Count(FourthDigit)) over()/100))-COUNT(FourthDigit) as Occurrence_Diff,convert(decimal(5,1),(100 *(Benford.p-convert(decimal(5,2),100.0*COUNT(FourthDigit)/SUM(COUNT(FourthDigit)) OVER ()))/Benford.p)) AS VariancePer" &
                                               " FROM (" &
                                               " SELECT right(left(convert(integer,abs(a.{0})),4),1) as FourthDigit FROM [{1}] as a where len(abs(a.{2}))>=4" &
                                               " ) [ ] right outer join (  " &
                                               " Select [thD],[Per] from [BLAWFrthD]" &
                                               " ) Benford(d,p) on Benford.d = [ ].FourthDigit" &
                                               " GROUP BY FourthDigit, Benford.p,Benford.D Order by Benford.D", FieldToBlaw, Svr_gReTblNo, FieldToBlaw)


        GlobalVariable1.BenfordFourthQuery = BFL_FourthQuery
        Return GlobalVariable1.BenfordFourthQuery
    End Function
    ''' <summary>
    ''' Builds a nine-branch UNION ALL query, one SELECT per leading digit from 1 to 9, with that
    ''' digit's Benford percentage written into the branch as BlawPer. Unlike the other builders,
    ''' the value tested is the column multiplied by GlobalVariable1.gReSecFld, and the total comes
    ''' from Total_Acc_Count instead of a window sum.
    ''' </summary>
    Public Shared Function BFL_FirstDigit1(fieldToBLaw As Object, ByVal RTot As Object) As String
        Try

            ' RTot serves both as the denominator of ActualPer and as the scale that turns BlawPer
            ' into an expected count. With RTot 1000, digit 1 expects 30.1 times 1000 over 100,
            ' which is 301.
            RTot = Total_Acc_Count(fieldToBLaw)

            ' The text is rebuilt only when the count is positive. Otherwise, and whenever
            ' anything in the Try throws, the empty Catch leaves BenfordFirstQuery holding its
            ' prior text, and that prior text is what gets returned.
            If RTot > 0 Then
                ' Each branch keeps the rows whose product, rounded to a whole number and cast to
                ' text, starts with the branch digit. For example, 12.3 times 20 gives 246, which
                ' falls in branch 2. A negative product starts with a minus sign, so it matches no
                ' branch.
                Dim BFL_First As String = "   SELECT 1 AS Digit, 30.1 AS BlawPer, round((count(" & fieldToBLaw & ") * (" & GlobalVariable1.gReSecFld & ")/" & RTot & "*100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count((" & fieldToBLaw & ") * (" & GlobalVariable1.gReSecFld & ")) AS Actual_Occurrence, round((BlawPer*" & RTot & "/100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrence),0) AS Diff_Occurance FROM [" & Svr_gReTblNo & "] WHERE substring(Cast(Round((" & fieldToBLaw & ") * ((" & GlobalVariable1.gReSecFld & ")),0) as Varchar(100)),1,1)='1' Union All "

                BFL_First = BFL_First & "  SELECT 2 AS Digit, 17.6 AS BlawPer,  round((count(" & fieldToBLaw & ") * (" & GlobalVariable1.gReSecFld & ")/" & RTot & "*100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count((" & fieldToBLaw & ") * (" & GlobalVariable1.gReSecFld & ")) AS Actual_Occurrence, round((BlawPer*" & RTot & "/100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrence),0) AS Diff_Occurance FROM [" & Svr_gReTblNo & "] WHERE substring(Cast(Round((" & fieldToBLaw & ") * ((" & GlobalVariable1.gReSecFld & ")),0) as Varchar(100)),1,1)='2' Union All "

                BFL_First = BFL_First & "  SELECT 3 AS Digit, 12.5 AS BlawPer, round((count(" & fieldToBLaw & ") * (" & GlobalVariable1.gReSecFld & ")/" & RTot & "*100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count((" & fieldToBLaw & ") * (" & GlobalVariable1.gReSecFld & ")) AS Actual_Occurrence, round((BlawPer*" & RTot & "/100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrence),0) AS Diff_Occurance FROM [" & Svr_gReTblNo & "] WHERE substring(Cast(Round((" & fieldToBLaw & ") * ((" & GlobalVariable1.gReSecFld & ")),0) as Varchar(100)),1,1)='3' Union All "

                BFL_First = BFL_First & "  SELECT 4 AS Digit, 9.7 AS BlawPer, round((count(" & fieldToBLaw & ") * (" & GlobalVariable1.gReSecFld & ")/" & RTot & "*100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count((" & fieldToBLaw & ") * (" & GlobalVariable1.gReSecFld & ")) AS Actual_Occurrence, round((BlawPer*" & RTot & "/100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrence),0) AS Diff_Occurance FROM [" & Svr_gReTblNo & "] WHERE substring(Cast(Round((" & fieldToBLaw & ") * ((" & GlobalVariable1.gReSecFld & ")),0) as Varchar(100)),1,1)='4' Union All "

                BFL_First = BFL_First & "  SELECT 5 AS Digit, 7.9 AS BlawPer, round((count(" & fieldToBLaw & ") * (" & GlobalVariable1.gReSecFld & ")/" & RTot & "*100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count((" & fieldToBLaw & ") * (" & GlobalVariable1.gReSecFld & ")) AS Actual_Occurrence, round((BlawPer*" & RTot & "/100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrence),0) AS Diff_Occurance FROM [" & Svr_gReTblNo & "] WHERE substring(Cast(Round((" & fieldToBLaw & ") * ((" & GlobalVariable1.gReSecFld & ")),0) as Varchar(100)),1,1)='5' Union All "

                BFL_First = BFL_First & "  SELECT 6 AS Digit, 6.7 AS BlawPer, round((count(" & fieldToBLaw & ") * (" & GlobalVariable1.gReSecFld & ")/" & RTot & "*100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count((" & fieldToBLaw & ") * (" & GlobalVariable1.gReSecFld & ")) AS Actual_Occurrence, round((BlawPer*" & RTot & "/100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrence),0) AS Diff_Occurance FROM [" & Svr_gReTblNo & "] WHERE substring(Cast(Round((" & fieldToBLaw & ") * ((" & GlobalVariable1.gReSecFld & ")),0) as Varchar(100)),1,1)='6' Union All "

                BFL_First = BFL_First & "  SELECT 7 AS Digit, 5.8 AS BlawPer, round((count(" & fieldToBLaw & ") * (" & GlobalVariable1.gReSecFld & ")/" & RTot & "*100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count((" & fieldToBLaw & ") * (" & GlobalVariable1.gReSecFld & ")) AS Actual_Occurrence, round((BlawPer*" & RTot & "/100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrence),0) AS Diff_Occurance FROM [" & Svr_gReTblNo & "] WHERE substring(Cast(Round((" & fieldToBLaw & ") * ((" & GlobalVariable1.gReSecFld & ")),0) as Varchar(100)),1,1)='7' Union All "

                BFL_First = BFL_First & "  SELECT 8 AS Digit, 5.1 AS BlawPer, round((count(" & fieldToBLaw & ") * (" & GlobalVariable1.gReSecFld & ")/" & RTot & "*100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count((" & fieldToBLaw & ") * (" & GlobalVariable1.gReSecFld & ")) AS Actual_Occurrence, round((BlawPer*" & RTot & "/100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrence),0) AS Diff_Occurance FROM [" & Svr_gReTblNo & "] WHERE substring(Cast(Round((" & fieldToBLaw & ") * ((" & GlobalVariable1.gReSecFld & ")),0) as Varchar(100)),1,1)='8' UNION ALL "

                ' Only the last branch omits the trailing UNION ALL, so the assembled text ends as
                ' one complete statement.
                BFL_First = BFL_First & "  SELECT 9 AS Digit, 4.6 AS BlawPer, round((count(" & fieldToBLaw & ") * (" & GlobalVariable1.gReSecFld & ")/" & RTot & "*100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count((" & fieldToBLaw & ") * (" & GlobalVariable1.gReSecFld & ")) AS Actual_Occurrence, round((BlawPer*" & RTot & "/100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrence),0) AS Diff_Occurance FROM [" & Svr_gReTblNo & "] WHERE substring(Cast(Round((" & fieldToBLaw & ") * ((" & GlobalVariable1.gReSecFld & ")),0) as Varchar(100)),1,1)='9'"
                ' This is the only place the global is updated, and it happens only after all nine
                ' branches are appended.
                GlobalVariable1.BenfordFirstQuery = BFL_First


            End If

        Catch
        End Try
        Return GlobalVariable1.BenfordFirstQuery
    End Function

End Class
