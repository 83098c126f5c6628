Option Compare Text

Imports System.Data.OleDb
Imports System.IO.File
Imports System.IO.Directory
Imports System.Diagnostics.Eventing
Imports System.Data.SqlClient
Imports System.Deployment.Application
Imports Newtonsoft.Json
Imports Microsoft.Office.Interop
Imports Newtonsoft
Partial Public Class GlobalVariable1



    '''''''<SUMMARY>
    ''''''' Builds the Benford's Law fourth digit test query
    '''''''</SUMMARY>
    Public Shared Function BFL_FourthDigit1(ByVal FieldToBlaw As Object, ByVal RTot As Object) As String
        RTot = Total_Acc_Count(FieldToBlaw)

        Dim SQLString As String
        SQLString = Nothing
        SQLString = "SELECT 0 AS Digit, 10.01 AS BlawPer, round((count(" & FieldToBlaw & ")/" & RTot & " * 100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count(" & FieldToBlaw & ") AS Actual_Occurrence, round((BlawPer * " & RTot & " /100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrence),0) AS Diff_Occurance FROM [" & tabname & "] WHERE mid(Round(" & FieldToBlaw & ",0),4,1)='0' and len(Round(" & FieldToBlaw & ",0))>=4 Union All "
        SQLString = SQLString & "SELECT 1 AS Digit, 10.01 AS BlawPer, round((count(" & FieldToBlaw & ")/" & RTot & " * 100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count(" & FieldToBlaw & ") AS Actual_Occurrence, round((BlawPer * " & RTot & " /100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrence),0) AS Diff_Occurance FROM [" & tabname & "] WHERE mid(Round(" & FieldToBlaw & ",0),4,1)='1' and len(Round(" & FieldToBlaw & ",0))>=4 Union All "
        SQLString = SQLString & "SELECT 2 AS Digit, 10.01 AS BlawPer, round((count(" & FieldToBlaw & ")/" & RTot & " * 100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count(" & FieldToBlaw & ") AS Actual_Occurrence, round((BlawPer * " & RTot & " /100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrence),0) AS Diff_Occurance FROM [" & tabname & "] WHERE mid(Round(" & FieldToBlaw & ",0),4,1)='2' and len(Round(" & FieldToBlaw & ",0))>=4 Union All "
        SQLString = SQLString & "SELECT 3 AS Digit, 10.01 AS BlawPer, round((count(" & FieldToBlaw & ")/" & RTot & " * 100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count(" & FieldToBlaw & ") AS Actual_Occurrence, round((BlawPer * " & RTot & " /100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrence),0) AS Diff_Occurance FROM [" & tabname & "] WHERE mid(Round(" & FieldToBlaw & ",0),4,1)='3' and len(Round(" & FieldToBlaw & ",0))>=4 Union All "
        SQLString = SQLString & "SELECT 4 AS Digit, 10.00 AS BlawPer, round((count(" & FieldToBlaw & ")/" & RTot & " * 100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count(" & FieldToBlaw & ") AS Actual_Occurrence, round((BlawPer * " & RTot & " /100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrence),0) AS Diff_Occurance FROM [" & tabname & "] WHERE mid(Round(" & FieldToBlaw & ",0),4,1)='4' and len(Round(" & FieldToBlaw & ",0))>=4 Union All "
        SQLString = SQLString & "SELECT 5 AS Digit, 9.99 AS BlawPer, round((count(" & FieldToBlaw & ")/" & RTot & " * 100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count(" & FieldToBlaw & ") AS Actual_Occurrence, round((BlawPer * " & RTot & " /100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrence),0) AS Diff_Occurance FROM [" & tabname & "] WHERE mid(Round(" & FieldToBlaw & ",0),4,1)='5' and len(Round(" & FieldToBlaw & ",0))>=4 Union All "
        SQLString = SQLString & "SELECT 6 AS Digit, 9.99 AS BlawPer, round((count(" & FieldToBlaw & ")/" & RTot & " * 100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count(" & FieldToBlaw & ") AS Actual_Occurrence, round((BlawPer * " & RTot & " /100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrence),0) AS Diff_Occurance FROM [" & tabname & "] WHERE mid(Round(" & FieldToBlaw & ",0),4,1)='6' and len(Round(" & FieldToBlaw & ",0))>=4 Union All "
        SQLString = SQLString & "SELECT 7 AS Digit, 9.99 AS BlawPer, round((count(" & FieldToBlaw & ")/" & RTot & " * 100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count(" & FieldToBlaw & ") AS Actual_Occurrence, round((BlawPer * " & RTot & " /100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrence),0) AS Diff_Occurance FROM [" & tabname & "] WHERE mid(Round(" & FieldToBlaw & ",0),4,1)='7' and len(Round(" & FieldToBlaw & ",0))>=4 Union All "
        SQLString = SQLString & "SELECT 8 AS Digit, 9.98 AS BlawPer, round((count(" & FieldToBlaw & ")/" & RTot & " * 100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count(" & FieldToBlaw & ") AS Actual_Occurrence, round((BlawPer * " & RTot & " /100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrence),0) AS Diff_Occurance FROM [" & tabname & "] WHERE mid(Round(" & FieldToBlaw & ",0),4,1)='8' and len(Round(" & FieldToBlaw & ",0))>=4 Union All "
        SQLString = SQLString & "SELECT 9 AS Digit, 9.98 AS BlawPer, round((count(" & FieldToBlaw & ")/" & RTot & " * 100),1) AS ActualPer, round((BlawPer-ActualPer),1) AS Diff, round( ((BlawPer-ActualPer)*100/BlawPer),1) AS Variance, count(" & FieldToBlaw & ") AS Actual_Occurrence, round((BlawPer * " & RTot & " /100),0) AS BLawOccur, round((BLawOccur-Actual_Occurrence),0) AS Diff_Occurance FROM [" & tabname & "] WHERE mid(Round(" & FieldToBlaw & ",0),4,1)='9' and len(Round(" & FieldToBlaw & ",0))>=4 "
        BenfordFourthQuery = SQLString

        Return BenfordFourthQuery

    End Function

    Public Shared Function AddSQLQuotesWithA(ByVal gReIncrVal As String) As String
        Dim abc As String = gReIncrVal
        Dim ResultStr As String = Nothing

        Dim words() As String
        Dim word As String
        words = gReIncrVal.Split(New Char() {","c})

        For Each word In words
            If word.Contains(".") Or word.Contains("(") Or word.Contains("[") Then
                ResultStr = ResultStr & "a" & ".[" & word.ToString & "]" & ","
            Else
                ResultStr = ResultStr & "a" & ".[" & word.ToString & "]" & ","
            End If
        Next

        Try
            ResultStr = ResultStr.TrimEnd(CChar(","))
        Catch ex As Exception

        End Try

        Return ResultStr
    End Function
    '''''''<SUMMARY>
    '''''''Identify Duplicates
    '''''''</SUMMARY>
    Public Shared Function IdentifyDuplicatesNew() As String
        Dim UIDQuery As String

        UIDQuery = Nothing
        If gRePeriodType = "Details" Then
            Dim words1() As String = gReFirstFld.Split(New Char() {","c})
            gReSecFld = words1(0)

            If gReGroupBy = Nothing Then
                If gReActualcond = Nothing Then
                    UIDQuery = "Select " & AddSQLQuotesWithA(gReIncrVal) & "  FROM  [" & tabname & "] as a where " & gReSecFld & " in (Select " & gReSecFld & " FROM [" & tabname & "] as Tmp " & gReActualcond & " Group By " & gReFirstFld & " HAVING Count(*)>1  " & gReMaxVal & ") ORDER BY " & gReFirstFld
                Else
                    UIDQuery = "Select " & AddSQLQuotesWithA(gReIncrVal) & "  FROM  [" & tabname & "] as a where " & gReSecFld & " in (Select " & gReSecFld & " FROM [" & tabname & "] as Tmp " & gReActualcond & " Group By " & gReFirstFld & " HAVING Count(*)>1  " & gReMaxVal & ") and " & Strings.Replace(gReActualcond, "where", "", 1, 1, CompareMethod.Text) & "   ORDER BY " & gReFirstFld
                End If
            Else
            End If
        ElseIf gRePeriodType = "Summary" Then
            Dim TotRecordCnt As Integer
            Dim SQLQuery As String
            Dim connString As String
            If gREeCAATDemo = True Then
                connString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;" & "Jet OLEDB:Database Password=;"
            Else
                connString = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & ControlChars.Quote & "Excel 12.0;HDR=YES;" & ControlChars.Quote
            End If
            Dim connection As New System.Data.OleDb.OleDbConnection
            Dim cmd As System.Data.OleDb.OleDbCommand
            Dim reader As OleDbDataReader
            connection.ConnectionString = connString
            Try
                connection.Open()
                SQLQuery = " SELECT COUNT(*) FROM [" & tabname & "] "
                cmd = New OleDbCommand(SQLQuery, connection)
                reader = cmd.ExecuteReader()
                While reader.Read()
                    TotRecordCnt = CInt(reader(0))
                End While
                reader.Close()
                cmd.Cancel()
            Finally
                connection.Close()
            End Try
            If gReGroupBy = Nothing Then
                UIDQuery = "SELECT Top " & TotRecordCnt & " " & gReFirstFld & ", Count(isnull(" & gReSecFld & ")) AS NumberOfDups  FROM  [" & tabname & "] " & gReActualcond & " GROUP BY " & gReFirstFld & " HAVING (" & gReMaxVal & ") order by  " & gReSecFld & " " & gReMinVal
            Else
                UIDQuery = "SELECT Top " & TotRecordCnt & " " & gReMaxVal & "," & gReSecFld & ", Count(isnull(" & gReMaxVal & ")) AS NumberOfDups ," & gReGroupBy & " FROM  [" & tabname & "] " & gReActualcond & " GROUP BY " & gReGroupBy & ",[" & gReMaxVal & "], [" & gReSecFld & "] HAVING (Count(isnull(" & gReMaxVal & "))>1) AND (Count (isnull(" & gReSecFld & "))>1) order by  " & gReMaxVal & " " & gReMinVal
            End If
        End If
        Return If(UIDQuery, String.Empty)
    End Function

    Public Shared Function IdentifyUniquesNew() As String
        Dim UIDQuery As String

        UIDQuery = Nothing
        If gReActualcond = Nothing Then
            UIDQuery = "Select " & AddSQLQuotesWithA(gReIncrVal) & "  FROM  [" & tabname & "] as a where " & gReSecFld & " in (Select " & gReSecFld & " FROM [" & tabname & "] as Tmp " & gReActualcond & " Group By " & gReFirstFld & " HAVING Count(*)<2  " & gReMaxVal & ") ORDER BY " & gReFirstFld
        Else
            UIDQuery = "Select " & AddSQLQuotesWithA(gReIncrVal) & "  FROM  [" & tabname & "] as a where " & gReSecFld & " in (Select " & gReSecFld & " FROM [" & tabname & "] as Tmp " & gReActualcond & " Group By " & gReFirstFld & " HAVING Count(*)<2  " & gReMaxVal & ") and " & Strings.Replace(gReActualcond, "where", "", 1, 1, CompareMethod.Text) & "  ORDER BY " & gReFirstFld
        End If

        Return UIDQuery.ToString()
    End Function

    '''''''<SUMMARY>
    '''''''Remove Duplicates
    '''''''</SUMMARY>
    Public Shared Function RemoveDuplicatesInDuplicatesNew() As String
        Dim UIDQuery As String

        UIDQuery = Nothing

        Dim kTSSMRDetailsAllFields As String = GetCurrentFileFIeldsWithoutSC_NO()
        Dim words As String() = kTSSMRDetailsAllFields.Split(New Char() {","c})
        Dim word As String

        Dim SQLString1 As String = Nothing
        For k As Integer = 0 To gRESelFld_ToDis.Count - 1
            SQLString1 = SQLString1 & "First([" & tabname & "].[" & gRESelFld_ToDis(k).ToString & "]) as [" & gRESelFld_ToDis(k).ToString & "]" & ","
        Next

        SQLString1 = SQLString1.TrimEnd(CChar(","))

        Dim words1() As String
        words1 = gReFirstFld.Split(New Char() {","c})

        Dim SQLString2 As String = Nothing
        For i = 0 To words1.Count - 1
            SQLString2 = SQLString2 & "[" & tabname & "]." & words1(i) & ","
        Next

        SQLString2 = SQLString2.TrimEnd(CChar(","))

        If gReGroupBy = Nothing Then
            UIDQuery = "SELECT " & SQLString1 & " FROM [" & tabname & "] " & " " & gReActualcond & " group by " & SQLString2
        End If

        Return If(UIDQuery, String.Empty)
    End Function
    '''''''<SUMMARY>
    '''''''Identify Duplicates
    '''''''</SUMMARY>
    Public Shared Function IdentifyDuplicates() As String
        Dim SQLString As String

        If gReGroupBy <> Nothing Then
            gReGroupBy = gReGroupBy.Substring(0, gReGroupBy.Length - 1)
        End If

        If gReGroupBy = Nothing Then
            SQLString = "Select " & gReIncrVal & " FROM [" & tabname & "] " & " where [" & gReFirstFld & "] in(Select [" & gReFirstFld & "] FROM [" & tabname & "] " & gReActualcond & " group by [" & gReFirstFld & "] having count(*)>1) " & Strings.Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text) & " order by [" & gReFirstFld & "] " & gReMinVal
        Else
            If gReActualcond = Nothing Then
                SQLString = "Select " & gReFirstFld & "," & gReGroupByQry & " FROM [" & tabname & "]  " & gReActualcond & " where [" & gReFirstFld & "] in(Select [" & gReFirstFld & "] FROM [" & tabname & "] group by [" & gReFirstFld & "]," & gReGroupBy & " having count(*)>1) Group By [" & gReFirstFld & "]," & gReGroupBy & " order by [" & gReFirstFld & "] " & gReMinVal
            Else
                SQLString = "Select " & gReFirstFld & "," & gReGroupByQry & " FROM [" & tabname & "]  " & gReActualcond & " and [" & gReFirstFld & "] in(Select [" & gReFirstFld & "] FROM [" & tabname & "] group by [" & gReFirstFld & "]," & gReGroupBy & " having count(*)>1) Group By " & gReFirstFld & "," & gReGroupBy & " order by [" & gReFirstFld & "] " & gReMinVal
            End If
        End If
        GFName = "DupIdentification"
        Return SQLString
    End Function

    '''''''<SUMMARY>
    ''''''' Identify Uniques
    '''''''</SUMMARY>
    Public Shared Function IdentifyUniques() As String
        Dim SQLString As String

        If gReGroupBy <> Nothing Then
            gReGroupBy = gReGroupBy.Substring(0, gReGroupBy.Length - 1)
        End If

        If gReGroupBy = Nothing Then
            SQLString = "Select " & gReIncrVal & " FROM [" & tabname & "] " & " where [" & gReFirstFld & "] in(Select [" & gReFirstFld & "] FROM [" & tabname & "] " & gReActualcond & " group by [" & gReFirstFld & "] having count(*)=1) order by [" & gReFirstFld & "] " & gReMinVal
        Else
            If gReActualcond = Nothing Then
                SQLString = "Select " & gReFirstFld & "," & gReGroupByQry & " FROM [" & tabname & "]  " & gReActualcond & " where [" & gReFirstFld & "] in(Select [" & gReFirstFld & "] FROM [" & tabname & "] group by [" & gReFirstFld & "]," & gReGroupBy & " having count(*)=1) Group By " & gReFirstFld & "," & gReGroupBy & " order by [" & gReFirstFld & "] " & gReMinVal
            Else
                SQLString = "Select " & gReFirstFld & "," & gReGroupByQry & " FROM [" & tabname & "]  " & gReActualcond & " and [" & gReFirstFld & "] in(Select [" & gReFirstFld & "] FROM [" & tabname & "] " & gReActualcond & " group by [" & gReFirstFld & "]," & gReGroupBy & " having count(*)=1) Group By " & gReFirstFld & "," & gReGroupBy & " order by [" & gReFirstFld & "] " & gReMinVal
            End If
        End If
        GFName = "UniqueIdentification"
        Return SQLString
    End Function

    ''''<SUMMARY>Summurize Duplicate
    ''''</SUMMARY>
    Public Shared Function SummarizeDuplicatesSIngle() As String
        Dim SQLString As String

        If gReGroupBy = Nothing Then
            SQLString = "SELECT First([" & tabname & "].[" & gReFirstFld & "]) as [" & gReFirstFld & "] , Count([" & tabname & "].[" & gReFirstFld & "]) AS [NumberOfDups] FROM  [" & tabname & "] " & gReActualcond & " GROUP BY [" & tabname & "].[" & gReFirstFld & "] HAVING (Count([" & tabname & "].[" & gReFirstFld & "])>1) order by [" & gReFirstFld & "] " & " " & gReintFld
        Else
            SQLString = "SELECT First([" & tabname & "].[" & gReFirstFld & "]) as [" & gReFirstFld & "], Count([" & tabname & "].[" & gReFirstFld & "]) AS NumberOfDups ," & gReGroupBy.TrimEnd(","c) & " FROM  [" & tabname & "] " & gReActualcond & " GROUP BY [" & tabname & "].[" & gReFirstFld & "]," & gReGroupBy.TrimEnd(","c) & " HAVING (Count([" & tabname & "].[" & gReFirstFld & "])>1) order by [" & gReFirstFld & "] " & " " & gReintFld & " "
        End If
        DrilFileName = tabname
        GFName = "SummarizeDuplicatesSingle"

        Return SQLString
    End Function
End Class
