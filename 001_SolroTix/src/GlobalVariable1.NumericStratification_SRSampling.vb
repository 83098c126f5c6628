Option Compare Text
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient
Imports System.DBNull
Imports Microsoft.Office
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.FileIO
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Imports System.Data.OleDb


Partial Public Class GlobalVariable1

    ''Added on Oct,22 2017
#Region "Numeric Stratification"
#End Region

    Public Shared Function NumericStratification_SRSampling() As String

        Dim sql As String
        Dim z As Integer = 0
        Dim btsum1, btsum As Double

        Dim GT As String
        Dim k As Integer
        Dim val As String
        Dim cal1 As String
        Dim ST As String
        Dim cnt As Integer
        Dim vals As String
        Dim oledbconn As OleDb.OleDbConnection
        Dim Comm As OleDb.OleDbCommand
        Dim READER As OleDb.OleDbDataReader = Nothing
        If gREeCAATDemo = True Then
            oledbconn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" _
                               & ";Jet OLEDB:Database Password=" & "" & ";")
        Else
            oledbconn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s _
                           & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        oledbconn.Open()
        Try

            Dim sql1 As String = " SELECT (Count(isnull(" & gReFirstFld & "))) FROM [" & tabname & "] " & gReActualcond & " "
            Dim Comm1 As New OleDb.OleDbCommand(sql1, oledbconn)
            READER = Comm1.ExecuteReader
            While (READER.Read())
                btsum1 = READER(0)
            End While
            READER.Close()
            Comm1.Cancel()

            Dim sql2 As String = " SELECT SUM(" & gReSecFld & ")  FROM [" & tabname & "] " & gReActualcond & " "
            Dim Comm2 As New OleDb.OleDbCommand(sql2, oledbconn)
            READER = Comm2.ExecuteReader
            While (READER.Read())
                If READER(0) Is Global.System.DBNull.Value Then
                    btsum = 0
                Else
                    btsum = READER(0)
                End If
            End While
            READER.Close()
            Comm2.Cancel()

        Finally
            If READER IsNot Nothing AndAlso Not READER.IsClosed Then READER.Close()
            oledbconn.Close()
        End Try


        Dim i As Integer

        Dim j As Integer = 1

        Dim sLoopVar As String

        sLoopVar = ""

        For k = 0 To gLowerBound.Count - 1

            sLoopVar = sLoopVar & "(" & gReFirstFld & " not between " & gLowerBound(k) & " AND " & gUpperBound(k) & ") and "

        Next

        sLoopVar = sLoopVar & gReFirstFld & ">" & gLowerBound(0) & " and "
        sLoopVar = sLoopVar & gReFirstFld & "<" & gUpperBound(k - 1) & " "

        Dim strFld1 As String
        Dim strFld2 As String

        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            GT = "SELECT " & gReGroupBy & " " & gReSecFld & ", 'Blanks' as range1 from [" & tabname & "] where isnull(" & gReFirstFld & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  Union all"
        Else
            GT = " SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", 'Blanks' as range1 from [" & tabname & "] where isnull(" & gReFirstFld & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  Union all "
        End If

        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            GT = GT & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'OutOfRange' as range1 from [" & tabname & "] where " & sLoopVar & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  Union all"
        Else
            GT = GT & " SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", 'OutOfRange' as range1 from [" & tabname & "] where " & sLoopVar & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  Union all "
        End If
        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            GT = GT & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'Lower Bound' as range1 from [" & tabname & "] where " & gReFirstFld & " <" & gLowerBound(0) & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  Union all"
        Else
            GT = GT & " SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", 'Lower Bound' as range1 from [" & tabname & "] where " & gReFirstFld & " <" & gLowerBound(0) & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  Union all "
        End If

        If LCase(gReFirstFld) = LCase(gReSecFld) Then

            For k = 0 To gLowerBound.Count - 1
                j = k + 1  'Strata
                GT = GT & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'Strata " & j & " >=" & gLowerBound(k) & " to <= " & gUpperBound(k) & "' as range1 from [" & tabname & "] where " & gReFirstFld & " >=" & gLowerBound(k) & " AND " & gReFirstFld & "<=" & gUpperBound(k) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all"
            Next

            If gReGroupBy = Nothing Then
                GT = GT & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'Upper Bound' as range1 FROM [" & tabname & "] where " & gReFirstFld & ">" & gUpperBound(k - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " )t GROUP BY t.range1 order by val(mid(t.range1,8,2))"
            Else
                GT = GT & " SELECT " & gReGroupBy & " " & gReSecFld & ",'Upper Bound' as range1 FROM [" & tabname & "] where " & gReFirstFld & ">" & gUpperBound(k - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  )  t  GROUP BY " & gReGroupBy & " t.range1 order by val(mid(t.range1,8,2))"
            End If
        End If

        If LCase(gReFirstFld) <> LCase(gReSecFld) Then

            For k = 0 To gLowerBound.Count - 1

                j = k + 1  'Strata
                GT = GT & " SELECT " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", 'Strata " & j & " >=" & gLowerBound(k) & " to <= " & gUpperBound(k) & "' as range1 from [" & tabname & "] where " & gReFirstFld & " >=" & gLowerBound(k) & " AND " & gReFirstFld & "<=" & gUpperBound(k) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  union all"
            Next

            If gReGroupBy = Nothing Then
                GT = GT & " SELECT " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", 'Upper Bound' as range1 FROM [" & tabname & "] where " & gReFirstFld & ">" & gUpperBound(k - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " )t  GROUP BY t.range1 order by val(mid(t.range1,8,2))"
            Else
                GT = GT & " SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ",'Upper Bound' as range1 FROM [" & tabname & "] where " & gReFirstFld & ">" & gUpperBound(k - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " )t  GROUP BY " & gReGroupBy & " t.range1 order by val(mid(t.range1,8,2))"
            End If
        End If

        strFld1 = gReFirstFld
        strFld1 = strFld1.TrimStart("["c)
        strFld1 = strFld1.TrimEnd("]"c)
        strFld1 = strFld1.TrimStart("'"c)

        strFld2 = gReSecFld
        strFld2 = strFld2.TrimStart("["c)
        strFld2 = strFld2.TrimEnd("]"c)
        strFld2 = strFld2.TrimStart("'"c)

        If gReGroupBy = Nothing Then
            If btsum = 0 Or btsum = "0.0" Then
                sql = "SELECT t.range1 AS [Range], " & " COUNT(*) AS [Count_" & strFld1 & "], " & " (((COUNT(" & gReFirstFld & ")*100)/" & btsum1 & ")) AS [PercentageOfCount_" & strFld1 & "], " & " (SUM(" & gReSecFld & ")) AS [Sum_" & strFld2 & "], " & " '' AS [PercentageOfSum_" & strFld2 & "] " & " FROM " & " ( " & GT
            Else
                sql = "SELECT t.range1 AS [Range], " & " COUNT(*) AS [Count_" & strFld1 & "], " & " (((COUNT(" & gReFirstFld & ")*100)/" & btsum1 & ")) AS [PercentageOfCount_" & strFld1 & "], " & " (SUM(" & gReSecFld & ")) AS [Sum_" & strFld2 & "], " & " ((((SUM(" & gReSecFld & "))*100)/" & btsum & ")) AS [PercentageOfSum_" & strFld2 & "] " & " FROM " & " ( " & GT
            End If
        Else
            If btsum = 0 Or btsum = "0.0" Then
                sql = "SELECT t.range1 AS [Range], " & gReGroupByQry & ", COUNT(*) AS [Count_" & strFld1 & "], " & " (((COUNT(" & gReFirstFld & ")*100)/" & btsum1 & ")) AS [PercentageOfCount_" & strFld1 & "], " & " (SUM(" & gReSecFld & ")) AS [Sum_" & strFld2 & "], " & " '' AS [PercentageOfSum_" & strFld2 & "] " & " FROM " & " ( " & GT
            Else
                sql = "SELECT t.range1 AS [Range], " & gReGroupByQry & ", COUNT(*) AS [Count_" & strFld1 & "], " & " (((COUNT(" & gReFirstFld & ")*100)/" & btsum1 & ")) AS [PercentageOfCount_" & strFld1 & "], " & " (SUM(" & gReSecFld & ")) AS [Sum_" & strFld2 & "], " & " ((((SUM(" & gReSecFld & "))*100.00000)/" & btsum & ")) AS [PercentageOfSum_" & strFld2 & "] " & " FROM " & " ( " & GT
            End If
        End If
        DrilFileName = tabname
        Return sql
    End Function

End Class
