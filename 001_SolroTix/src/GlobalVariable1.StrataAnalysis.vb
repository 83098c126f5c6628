Option Compare Text

Imports System.Data.OleDb

Partial Public Class GlobalVariable1
#Region " STRATA ANALYSIS"

    Public Shared Function StrataAnalysis() As String
        Dim l, m, cntr As Integer
        Dim NoOfStrt As Integer
        Dim FirstStrataCondn As String
        Dim TotalNoOfRecords As Double
        Dim Union_Cmnd As String
        Dim OutOfRange_Cmnd As String
        Dim NewRange_Cmnd As String
        Dim TotalSum As Double
        Dim ACCMonetaryExt As Boolean
        Dim FirstFldNam As String
        Dim SecFldNam As String
        'DATE and Filter 3/6/2015

        l = 0
        Dim Reader As OleDbDataReader
        Dim Dbcmd As OleDbCommand
        Dim cnn As System.Data.OleDb.OleDbConnection
        If gREeCAATDemo = True Then
            cnn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;" & "Jet OLEDB:Database Password=;")
        Else
            cnn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        Dim InvQRY As String


        Try
            cnn.Open()

            InvQRY = " SELECT (Count(isnull(" & gReFirstFld & "))) FROM [" & tabname & "] " & gReActualcond & " "

            Dbcmd = New OleDbCommand(InvQRY, cnn)
            Reader = Dbcmd.ExecuteReader()
            Do While Reader.Read
                TotalNoOfRecords = Reader.Item(0)
            Loop
            Reader.Close()
            Dbcmd.Cancel()
            Dim sqsumurr As String
            sqsumurr = " SELECT SUM(" & gReSecFld & ")  FROM [" & tabname & "] " & gReActualcond & " "
            Dim Dbsqsumurr As OleDbCommand
            Dbsqsumurr = New OleDbCommand(sqsumurr, cnn)
            Reader = Dbsqsumurr.ExecuteReader()



            Do While Reader.Read
                If Reader.Item(0) Is DBNull.Value Then
                    TotalSum = 0.0
                Else
                    TotalSum = Reader.Item(0)
                End If
            Loop
            Reader.Close()
            Dbsqsumurr.Cancel()
        Finally
            If Reader IsNot Nothing Then Reader.Close()
            cnn.Close()
        End Try

        '3/6/2015


        'this is used as the counter for stratification
        cntr = 1
        Dim FirstCond As String = Nothing
        For l = 0 To gLowerBound.Count - 1
            FirstCond = FirstCond & "(" & gReFirstFld & " not between " & gLowerBound(l) & " AND " & gUpperBound(l) & ") and "
        Next
        FirstCond = FirstCond & gReFirstFld & ">" & gLowerBound(0) & " and "
        FirstCond = FirstCond & gReFirstFld & "<" & gUpperBound(l - 1) & " "

        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            Union_Cmnd = "SELECT " & gReGroupBy & " " & gReSecFld & ", 'Strata Blanks' as range1 from [" & tabname & "] where isnull(" & gReFirstFld & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  Union all"
        Else
            Union_Cmnd = " SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", 'Strata Blanks' as range1 from [" & tabname & "] where isnull(" & gReFirstFld & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  Union all "
        End If
        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            Union_Cmnd = Union_Cmnd & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'Strata OutOfRange' as range1 from [" & tabname & "] where " & FirstCond & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  Union all"
        Else
            Union_Cmnd = Union_Cmnd & " SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", 'Strata OutOfRange' as range1 from [" & tabname & "] where " & FirstCond & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  Union all "
        End If

        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            Union_Cmnd = Union_Cmnd & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'Strata Lower Bound' as range1 from [" & tabname & "] where " & gReFirstFld & " <" & gLowerBound(0) & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  Union all"
        Else
            Union_Cmnd = Union_Cmnd & " SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", 'Strata Lower Bound' as range1 from [" & tabname & "] where " & gReFirstFld & " <" & gLowerBound(0) & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  Union all "
        End If
        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            For m = 0 To gLowerBound.Count - 1
                cntr = m + 1
                Union_Cmnd = Union_Cmnd & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'Strata " & cntr & " >=" & gLowerBound(m) & " to <= " & gUpperBound(m) & "' as range1 from [" & tabname & "] where " & gReFirstFld & " >=" & gLowerBound(m) & " AND " & gReFirstFld & "<=" & gUpperBound(m) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all"
            Next
            If gReGroupBy = Nothing Then
                Union_Cmnd = Union_Cmnd & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'Strata Upper Bound' as range1 FROM [" & tabname & "] where " & gReFirstFld & ">" & gUpperBound(m - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " )t GROUP BY t.range1"
            Else
                Union_Cmnd = Union_Cmnd & " SELECT " & gReGroupBy & " " & gReSecFld & ",'Strata Upper Bound' as range1 FROM [" & tabname & "] where " & gReFirstFld & ">" & gUpperBound(m - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  )  t  GROUP BY " & gReGroupBy & " t.range1"
            End If

        End If
        If LCase(gReFirstFld) <> LCase(gReSecFld) Then
            For m = 0 To gLowerBound.Count - 1
                cntr = m + 1
                Union_Cmnd = Union_Cmnd & " SELECT " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", 'Strata " & cntr & " >=" & gLowerBound(m) & " to <= " & gUpperBound(m) & "' as range1 from [" & tabname & "] where " & gReFirstFld & " >=" & gLowerBound(m) & " AND " & gReFirstFld & "<=" & gUpperBound(m) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  union all"
            Next
            If gReGroupBy = Nothing Then
                Union_Cmnd = Union_Cmnd & " SELECT " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", 'Strata Upper Bound' as range1 FROM [" & tabname & "] where " & gReFirstFld & ">" & gUpperBound(m - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " )t  GROUP BY t.range1"
            Else
                Union_Cmnd = Union_Cmnd & " SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ",'Strata Upper Bound' as range1 FROM [" & tabname & "] where " & gReFirstFld & ">" & gUpperBound(m - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " )t  GROUP BY " & gReGroupBy & " t.range1"
            End If

        End If

        FirstFldNam = gReFirstFld
        FirstFldNam = FirstFldNam.TrimStart("[")
        FirstFldNam = FirstFldNam.TrimEnd("]")
        FirstFldNam = FirstFldNam.TrimStart("'")
        SecFldNam = gReSecFld
        SecFldNam = SecFldNam.TrimStart("[")
        SecFldNam = SecFldNam.TrimEnd("]")
        SecFldNam = SecFldNam.TrimStart("'")
        If gReGroupBy = Nothing Then
            StrataAnalysis = "SELECT t.range1 AS [Range],  COUNT(*) AS [Cnt_" & FirstFldNam & "],  " & "(((COUNT(*)*100)/" & TotalNoOfRecords & ")) AS [PercOfCount_" & FirstFldNam & "],  " & "(SUM(" & gReSecFld & ")) AS [Sum_" & SecFldNam & "],  " & "((((SUM(" & gReSecFld & "))*100)/" & IIf(TotalSum = 0, "Null", Convert.ToString(TotalSum, System.Globalization.CultureInfo.InvariantCulture)) & ")) AS [PercOfSum_" & SecFldNam & "]  FROM  ( " & Union_Cmnd
        Else
            StrataAnalysis = "SELECT t.range1 AS [Range],  COUNT(*) AS [Cnt_" & FirstFldNam & "],  " & "(((COUNT(*)*100)/" & TotalNoOfRecords & ")) AS [PercOfCount_" & FirstFldNam & "],  " & "(SUM(" & gReSecFld & ")) AS [Sum_" & SecFldNam & "],  " & "((((SUM(" & gReSecFld & "))*100.00000)/" & IIf(TotalSum = 0, "Null", Convert.ToString(TotalSum, System.Globalization.CultureInfo.InvariantCulture)) & ")) AS [PercOfSum_" & SecFldNam & "] ," & gReGroupByQry & " FROM  ( " & Union_Cmnd
        End If
        DrilFileName = tabname
        GFName = "StrataAnalysis"
    End Function
#End Region
#Region "New ReFirstFld & ReSecFld"
#End Region
#Region "gloabal variables"

#End Region
End Class
