Option Compare Text

Imports Microsoft.Office.Interop.Excel
Imports WINCER_GRD.GRDsheet
Imports System.Security
Imports System.Collections
Imports System.Data.OleDb
Imports System.Management
Imports Microsoft.Win32
Imports System.Globalization.CultureInfo
Imports WINCER_PF

Partial Public Class GlobalVariable1


    Public Shared Function StrataAnalysis_Org() As String
        Dim res, fner, field, until, fname1, stcase, tmpcase As String
        Dim noofrows, j As Integer
        Dim alltotal, grandtotal As Double
        Dim dr, dr1 As OleDbDataReader
        Dim cmd, cmd1 As OleDbCommand
        Dim con As OleDbConnection
        Dim stdblType As String
        Dim i, colct As Integer


        If gREeCAATDemo = True Then
            con = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            con = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

        End If
        con.Open()
        Try

            'find total count and total sum
            fner = " SELECT (Count(isnull(" & gReFirstFld & "))) FROM " & "[" & tabname & "] " & gReActualcond & " "
            cmd = New OleDbCommand(fner, con)
            dr = cmd.ExecuteReader()
            While (dr.Read() = True)
                alltotal = dr(0)
            End While
            dr.Close()
            cmd.Cancel()

            fner = " SELECT SUM(" & gReSecFld & ") " & " FROM " & "[" & tabname & "] " & gReActualcond & " "
            cmd = New OleDbCommand(fner, con)
            dr = cmd.ExecuteReader()
            While (dr.Read() = True)
                If dr(0) Is DBNull.Value Then
                    grandtotal = 0.0
                Else
                    grandtotal = dr(0)
                End If
            End While
            dr.Close()
            cmd.Cancel()
        Finally
            con.Close()
        End Try

        'where condition for values outside all strata

        Dim lowb As Integer
        lowb = 1
        Dim wherecond As String = Nothing
        For i = 0 To gLowerBound.Count - 1
            wherecond = wherecond & "(" & gReFirstFld & " not between " & gLowerBound.Item(i) & " AND " & gUpperBound.Item(i) & ") and "
        Next
        wherecond = wherecond & gReFirstFld & ">" & gLowerBound.Item(0) & " and "
        wherecond = wherecond & gReFirstFld & "<" & gUpperBound.Item(i - 1) & " "

        Dim tablename As String
        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            tablename = "SELECT " & gReGroupBy & " " & gReSecFld & ", 'Blanks' as range1 from " & "[" & tabname & "] where isnull(" & gReFirstFld & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  Union all"
        Else
            tablename = " SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", 'Blanks' as range1 from " & "[" & tabname & "] where isnull(" & gReFirstFld & ") " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  Union all "
        End If


        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            tablename = tablename & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'OutOfRange' as range1 from " & "[" & tabname & "] where " & wherecond & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  Union all"
        Else
            tablename = tablename & " SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", 'OutOfRange' as range1 from " & "[" & tabname & "] where " & wherecond & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  Union all "
        End If

        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            tablename = tablename & " SELECT " & gReGroupBy & " " & gReSecFld & ", 'Lower Bound' as range1 from " & "[" & tabname & "] where " & gReFirstFld & " <" & gLowerBound.Item(0) & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  Union all"
        Else
            tablename = tablename & " SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & ", 'Lower Bound' as range1 from " & "[" & tabname & "] where " & gReFirstFld & " <" & gLowerBound.Item(0) & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  Union all "
        End If


        'between condition for each stratum
        If LCase(gReFirstFld) = LCase(gReSecFld) Then
            For i = 0 To gLowerBound.Count - 1
                j = i + 1
                tablename = tablename & " SELECT " & gReGroupBy & " " & gReSecFld & ", " & "'Strata " & j & " >=" & gLowerBound.Item(i) & " to <= " & gUpperBound.Item(i) & "' as range1 from " & "[" & tabname & "] where " & gReFirstFld & " >=" & gLowerBound.Item(i) & " AND " & gReFirstFld & "<=" & gUpperBound.Item(i) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " union all"
            Next
            'values above the upper bound
            If gReGroupBy = Nothing Then
                tablename = tablename & " SELECT " & gReGroupBy & " " & gReSecFld & ", " & "'Upper Bound' as range1 FROM " & "[" & tabname & "] where " & gReFirstFld & ">" & gUpperBound.Item(i - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " )t GROUP BY t.range1 order by val(mid(t.range1,8,2))"
            Else
                tablename = tablename & " SELECT " & gReGroupBy & " " & gReSecFld & ",'Upper Bound' as range1 FROM " & "[" & tabname & "] where " & gReFirstFld & ">" & gUpperBound.Item(i - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  )  t  GROUP BY " & gReGroupBy & " t.range1 order by val(mid(t.range1,8,2))"
            End If

        End If

        If LCase(gReFirstFld) <> LCase(gReSecFld) Then
            For i = 0 To gLowerBound.Count - 1
                j = i + 1
                tablename = tablename & " SELECT " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", " & "'Strata " & j & " >=" & gLowerBound.Item(i) & " to <= " & gUpperBound.Item(i) & "' as range1 from " & "[" & tabname & "] where " & gReFirstFld & " >=" & gLowerBound.Item(i) & " AND " & gReFirstFld & "<=" & gUpperBound.Item(i) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & "  union all"
            Next
            If gReGroupBy = Nothing Then
                tablename = tablename & " SELECT " & gReGroupBy & " " & gReFirstFld & ", " & gReSecFld & ", " & "'Upper Bound' as range1 FROM " & "[" & tabname & "] where " & gReFirstFld & ">" & gUpperBound.Item(i - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " )t  GROUP BY t.range1 order by val(mid(t.range1,8,2))"
            Else
                tablename = tablename & " SELECT " & gReGroupBy & " " & gReFirstFld & "," & gReSecFld & "," & "'Upper Bound' as range1 FROM " & "[" & tabname & "] where " & gReFirstFld & ">" & gUpperBound.Item(i - 1) & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " )t  GROUP BY " & gReGroupBy & " t.range1 order by val(mid(t.range1,8,2))"
            End If
        End If
        field = gReFirstFld
        field = field.TrimStart("["c)
        field = field.TrimEnd("]"c)
        field = field.TrimStart("'"c)
        Dim field1 As String
        field1 = gReSecFld
        field1 = field1.TrimStart("["c)
        field1 = field1.TrimEnd("]"c)
        field1 = field1.TrimStart("'"c)
        If gReGroupBy = Nothing Then
            stcase = "SELECT t.range1 AS [Range],  COUNT(*) AS [Cnt_" & field & "],  (((COUNT(*)*100)/" & alltotal & ")) AS [PercOfCount_" & field & "],  (SUM(" & gReSecFld & ")) AS [Sum_" & field1 & "],  " & If(grandtotal = 0, "Null", "((((SUM(" & gReSecFld & "))*100)/" & Convert.ToString(grandtotal, System.Globalization.CultureInfo.InvariantCulture) & "))") & " AS [PercOfSum_" & field1 & "]  FROM  ( " & tablename
        Else
            stcase = "SELECT t.range1 AS [Range],  COUNT(*) AS [Cnt_" & field & "],  (((COUNT(*)*100)/" & alltotal & ")) AS [PercOfCount_" & field & "],  (SUM(" & gReSecFld & ")) AS [Sum_" & field1 & "],  " & If(grandtotal = 0, "Null", "((((SUM(" & gReSecFld & "))*100.00000)/" & Convert.ToString(grandtotal, System.Globalization.CultureInfo.InvariantCulture) & "))") & " AS [PercOfSum_" & field1 & "] ," & gReGroupByQry & " FROM  ( " & tablename
        End If
        DrilFileName = tabname
        GFName = "StrataAnalysis"
        StrataAnalysis_Org = stcase
    End Function

    Public Shared Function ExcelSheetManualAlignment()
        Dim line As String
        Dim lin, tabc As Integer

        lin = 0
        lin = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
        tabc = lin

        For lin = tabc To 1 Step -1
            line = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, lin).Value
            If line Is Nothing Then line = ""
            If (line.Contains("Count") Or line.Contains("Cnt")) Then
                Globals.ThisAddIn.Application.ActiveSheet.Columns(lin).Select
                With Globals.ThisAddIn.Application.Selection
                    .HorizontalAlignment = Constants.xlRight
                    .WrapText = False
                    .Orientation = 0
                    .AddIndent = False
                    .IndentLevel = 0
                    .ShrinkToFit = False
                    .ReadingOrder = Constants.xlContext
                    .MergeCells = False
                End With

            End If

            If (line.Contains("Sum") Or line.Contains("Total")) Then
                Globals.ThisAddIn.Application.ActiveSheet.Columns(lin).Select
                With Globals.ThisAddIn.Application.Selection
                    .HorizontalAlignment = Constants.xlRight
                    .WrapText = False
                    .Orientation = 0
                    .AddIndent = False
                    .IndentLevel = 0
                    .ShrinkToFit = False
                    .ReadingOrder = Constants.xlContext
                    .MergeCells = False
                End With
                Globals.ThisAddIn.Application.Selection.Style = "Comma"

            End If

            If (line.Contains("Percentage")) Then
                Globals.ThisAddIn.Application.ActiveSheet.Columns(lin).Select
                With Globals.ThisAddIn.Application.Selection
                    .HorizontalAlignment = Constants.xlRight
                    .WrapText = False
                    .Orientation = 0
                    .AddIndent = False
                    .IndentLevel = 0
                    .ShrinkToFit = False
                    .ReadingOrder = Constants.xlContext
                    .MergeCells = False
                End With
                Globals.ThisAddIn.Application.Selection.Style = "Comma"

            End If

            If (line.Contains("Date")) Then
                Globals.ThisAddIn.Application.ActiveSheet.Columns(lin).Select
                With Globals.ThisAddIn.Application.Selection
                    .HorizontalAlignment = Constants.xlRight
                    .WrapText = False
                    .Orientation = 0
                    .AddIndent = False
                    .IndentLevel = 0
                    .ShrinkToFit = False
                    .ReadingOrder = Constants.xlContext
                    .MergeCells = False
                End With

            End If
        Next

        Globals.ThisAddIn.Application.Range("A2").Select()
        Return 0

    End Function


End Class
