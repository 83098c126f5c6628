' Builds the SQL text for link-analysis and sampling runs from shared globals such as tabname,
' gReMinVal, gReMaxVal, gReFirstFld and gReActualcond, and runs queries against Excel workbooks
' through ADO and OLE DB. It also converts between ADODB recordsets and DataTables. Systematic
' sampling keeps every Nth row of a query result, and either writes it to a new worksheet or
' returns it as a table, while random sampling only returns a Top-N query string. Most functions
' set GFName as they run, and AddSQLQuotes and the sheet naming read it, so the order of calls
' matters. Option Compare Text makes the = and Select Case string tests below case-insensitive, so
' "yes" matches "Yes".
Option Compare Text

Imports SolroTix.Globals
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Core
Imports System.IO
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Data.OleDb
Imports System.Management
Imports System.Reflection
Imports System.Security.Principal

Partial Public Class GlobalVariable1

    ''' <summary>
    ''' Chooses the query shape from gReintFld, with the WHERE text taken from AItem, AItem1,
    ''' LA_GrThreeFiles, LA_GrThreeFiles1 and LA_GrThreeFilesNotIn. Any other gReintFld value
    ''' returns Nothing.
    ''' </summary>
    Public Shared Function LinkAnalysis_MoreThree() As String

        Dim SQLStr, SQL_Str1 As String
        SQLStr = Nothing
        ' Removes the text ",sf.<gReSecFld> as Sec_<gReSecFld>" from gReIncrVal without regard to
        ' case, holding the result in SQL_Str1.
        SQL_Str1 = Replace(gReIncrVal, ",sf." + gReSecFld + " as " + "Sec_" + gReSecFld, Nothing, 1, , CompareMethod.Text)
        Select Case gReintFld
            Case "Fully Matched"
                SQLStr = "Select " + gReMinVal + " from" + " " + "[" + tabname + "] " + "pf, " + ThdTable + " where " & AItem & ""

            Case "Not Matched"
                ' LA_GrThreeFilesNotIn follows UNION ALL, so it must be a complete SELECT that
                ' returns the same columns as gReMinVal.
                SQLStr = "Select " + gReMinVal + " from" + " " + "[" + tabname + "] " + "pf where " & AItem1 & " UNION ALL " & LA_GrThreeFilesNotIn & ""

            Case "Partially Matched"
                SQLStr = "Select " + gReMinVal + " FROM " + "[" + tabname + "] " + "pf, " + ThdTable + " where " + "" + LA_GrThreeFiles + " OR" + " " + LA_GrThreeFiles1 + ""
            Case "Consolidated"
                ' Consolidated chains the other three shapes with UNION ALL, so duplicates are
                ' kept and every branch must yield the same column list.
                SQLStr = "Select " + gReMinVal + " from" + " " + "[" + tabname + "] " + "pf, " + ThdTable + " where " & AItem & " UNION ALL " & "Select " & gReMinVal & " from [" & tabname & "] pf where " & AItem1 & " UNION ALL " & LA_GrThreeFilesNotIn & " UNION ALL " & "Select " & gReMinVal & " from [" & tabname & "] pf, " & ThdTable & " where " & LA_GrThreeFiles & " OR " & LA_GrThreeFiles1 & ""

        End Select
        ' GFName is set only after the string is built, so later readers of GFName see this label.
        GFName = "Link Analysis More Three"

        Return SQLStr
    End Function


    ''' <summary>
    ''' The parameter shadows the shared gReIncrVal, so only the passed text is used. Splits a comma
    ''' list and brackets each plain name, leaving any item that has ".", "(" or "[" as it is. For
    ''' example, "Amount,pf.Date,Sum(x)" becomes "[Amount],pf.Date,Sum(x)".
    ''' </summary>
    Public Shared Function AddSQLQuotes(ByVal gReIncrVal As String) As String
        Dim qry As String
        qry = gReIncrVal
        Dim qry1 As String
        qry1 = Nothing
        ' A trailing comma would otherwise give an empty last item. For example, "A,B," splits
        ' into "A", "B" and "", which gives "[A],[B],[]". Trimming happens only for this GFName.
        If GFName = "3_WayMatching" Then
            qry = qry.TrimEnd(",")
        End If
        ' Items are not trimmed, so a space after a comma ends up inside the brackets, as in "[
        ' B]". An empty input gives one empty item and so returns "[]".
        Dim arr() As String = qry.Split(",")
        For Each ar As String In arr 'only if you want to place quotes on each string
            If ar.Contains(".") Or ar.Contains("(") Or ar.Contains("[") Then
                qry1 += ar.ToString() & ","
            Else
                qry1 += "[" & ar.ToString() & "],"
            End If

        Next
        Try
            qry1 = qry1.TrimEnd(",") 'To remove the last comma
        Catch ex As Exception

        End Try
        Return qry1
    End Function


    ''' <summary>
    ''' Uses the OleDbDataAdapter.Fill overload that reads an ADODB recordset. Errors are swallowed,
    ''' so a failed copy returns an empty or partly filled table.
    ''' </summary>
    Public Shared Function RecordSetToDataTable(objRS As ADODB.Recordset) As DataTable
        Dim oleAdapter As New OleDb.OleDbDataAdapter()
        Dim tb As New DataTable
        Try
            oleAdapter.Fill(tb, objRS)
        Catch ex As Exception
        End Try

        Return tb

    End Function
    ''' <summary>
    ''' Builds a client-side, fabricated recordset that mirrors the table. Fields must be appended
    ''' before Open, and values are then copied by column index, so field order follows column
    ''' order.
    ''' </summary>
    Public Shared Function ConvertToRecordset1(inTable As DataTable) As ADODB.Recordset

        Dim resultRecordset As New ADODB.Recordset()
        resultRecordset.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim resultFields As ADODB.Fields = resultRecordset.Fields
        Dim inColumns As System.Data.DataColumnCollection = inTable.Columns

        For Each inColumn As DataColumn In inColumns
            ' 32 is adFldIsNullable and -1 is adFldUnspecified. MaxLength is -1 for non-string
            ' DataColumns.
            resultFields.Append(inColumn.ColumnName,
                                TranslateType(inColumn.DataType),
                                inColumn.MaxLength,
                                If(inColumn.AllowDBNull, 32, -1),
                                Nothing)

        Next
        ' Opening with Missing source and connection creates an in-memory recordset with no
        ' database behind it.
        resultRecordset.Open(System.Reflection.Missing.Value,
                             System.Reflection.Missing.Value,
                             ADODB.CursorTypeEnum.adOpenStatic,
                             ADODB.LockTypeEnum.adLockOptimistic, 0)
        For Each inRow As DataRow In inTable.Rows

            resultRecordset.AddNew(System.Reflection.Missing.Value,
                                   System.Reflection.Missing.Value)

            For columnIndex As Integer = 0 To inColumns.Count - 1
                resultFields(columnIndex).Value = inRow(columnIndex)
            Next
        Next

        Return resultRecordset
    End Function

    ''' <summary>
    ''' Maps a .NET type to an ADO type by its full name. Decimal maps to adCurrency, and String
    ''' maps to adVarWChar. A type with no case, such as Guid, falls off the end and returns the
    ''' enum default, 0.
    ''' </summary>
    Public Shared Function TranslateType(ByRef type As System.Type) _
     As ADODB.DataTypeEnum
        Try
            Select Case type.UnderlyingSystemType.ToString()
                Case "System.Boolean"
                    Return ADODB.DataTypeEnum.adBoolean
                Case "System.Byte"
                    Return ADODB.DataTypeEnum.adUnsignedTinyInt
                Case "System.Char"
                    Return ADODB.DataTypeEnum.adChar
                Case "System.DateTime"
                    Return ADODB.DataTypeEnum.adDate
                Case "System.Decimal"
                    Return ADODB.DataTypeEnum.adCurrency
                Case "System.Double"
                    Return ADODB.DataTypeEnum.adDouble
                Case "System.Int16"
                    Return ADODB.DataTypeEnum.adSmallInt
                Case "System.Int32"
                    Return ADODB.DataTypeEnum.adInteger
                Case "System.Int64"
                    Return ADODB.DataTypeEnum.adBigInt
                Case "System.SByte"
                    Return ADODB.DataTypeEnum.adTinyInt
                Case "System.Single"
                    Return ADODB.DataTypeEnum.adSingle
                Case "System.UInt16"
                    Return ADODB.DataTypeEnum.adUnsignedSmallInt
                Case "System.UInt32"
                    Return ADODB.DataTypeEnum.adUnsignedInt
                Case "System.UInt64"
                    Return ADODB.DataTypeEnum.adUnsignedBigInt
                Case "System.String"
                    Return ADODB.DataTypeEnum.adVarWChar
            End Select
        Catch ex As Exception
            ' Only an error while reading the type, such as a Nothing argument, reaches this
            ' point. The message is shown and 0 is returned.
            MsgBox(ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' "Yes" and "No" build the same query and differ only in where the interval comes from:
    ''' gReMinVal for "Yes" and gReFirstFld for "No". The picked rows are written to a new
    ''' worksheet, and "0" is returned as the string result.
    ''' </summary>
    Public Shared Function SystematicSampling() As String

        Dim SQLStr As String = Nothing

        If gReIncrVal = "Yes" Then
            SQLStr = "SELECT * FROM [" + (tabname) + "] " + gReActualcond + ""
        ElseIf gReIncrVal = "No" Then
            SQLStr = "SELECT * FROM [" + (tabname) + "] " + gReActualcond + ""
        Else
        End If

        GFName = "SystematicSampling"
        Dim objTempDBQuerySampling As ADODB.Recordset
        ' The query runs through GetContentFromDB123Jet against the workbook path held in s.
        objTempDBQuerySampling = GetContentFromDB123Jet(s, SQLStr)
        ' BOF and EOF both true means the recordset has no rows.
        If objTempDBQuerySampling.BOF And objTempDBQuerySampling.EOF Then
            MessageBox.Show("No Records met the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return (0)
        End If

        Try
            Dim resulttb1 As System.Data.DataTable = New System.Data.DataTable()
            resulttb1 = RecordSetToDataTable(objTempDBQuerySampling)
            Dim dt As System.Data.DataTable = New System.Data.DataTable()
            Dim j As Integer = 0
            For j = 0 To objTempDBQuerySampling.Fields.Count - 1
                ' Columns are added without a type, so they default to String. This matches the
                ' ToString copies below, where a DBNull becomes an empty string.
                dt.Columns.Add(objTempDBQuerySampling.Fields(j).Name)
            Next


            Dim n As Integer = 0
            Dim IncreVal As Integer = 0
            Dim k As Integer = 0
            If gReIncrVal = "Yes" Then
                IncreVal = CInt(gReMinVal)
            ElseIf gReIncrVal = "No" Then
                IncreVal = CInt(gReFirstFld)
            End If
            Dim p As Integer = 0
            Dim m As Integer = 0
            ' Assigning n - 1 to j inside the loop makes it jump ahead, so only rows IncreVal,
            ' 2*IncreVal, 3*IncreVal and so on (1-based) are taken. For example, 10 rows with an
            ' interval of 3 give rows 3, 6 and 9.
            For j = 0 To resulttb1.Rows.Count - 1
                n = n + IncreVal
                Dim strsamp As String = Nothing
                If n <= resulttb1.Rows.Count Then
                    dt.Rows.Add()
                    For p = 0 To resulttb1.Columns.Count - 1
                        dt.Rows(m).Item(p) = resulttb1.Rows(n - 1).Item(p).ToString()
                    Next
                    m = m + 1
                End If
                ' Setting j to n - 1 lets Next move j to n. The loop ends once that passes
                ' Rows.Count - 1: with 10 rows at interval 3, j reaches 11 after n becomes 12.
                j = n - 1
                Continue For
            Next

            Try
                Dim Eval As Object
                Dim exSheetName, SheetName As String
                ' The new sheet becomes the active sheet, and all later Cells calls write to it.
                ' If adding or naming the sheet fails, the error is ignored and the data goes to
                ' whichever sheet is active.
                Eval = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
                SheetName = CountValue(GFName)
                ' The sheet name is GFName plus the text from CountValue, then passed through
                ' ListOfSheetNames before it is assigned.
                exSheetName = GFName + SheetName
                exSheetName = ListOfSheetNames(exSheetName)
                Globals.ThisAddIn.Application.ActiveSheet.Name = exSheetName
            Catch
            End Try

            'populate Column Head (Field Name)
            Dim k1 As Integer = 1
            For i As Integer = 0 To dt.Columns.Count - 1

                ' Row 1 holds the field names in bold, and data starts in row 2.
                Globals.ThisAddIn.Application.Cells(1, k1).value = dt.Columns(i).ColumnName
                Globals.ThisAddIn.Application.Cells(1, k1).EntireRow.Font().Bold = True

                k1 += 1

            Next
            'populate data

            Dim b As Integer = 2
            Dim g As Integer = 1
            ' Writes column by column, one cell per call, copying the string values held in dt.
            For i As Integer = 0 To dt.Columns.Count - 1
                b = 2
                For j = 0 To dt.Rows.Count - 1
                    Globals.ThisAddIn.Application.Cells(b, g).Value = dt.Rows(j).ItemArray(i)
                    b += 1
                Next
                g += 1
            Next
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Return (0)


    End Function

    ''' <summary>
    ''' Same sampling as SystematicSampling, but it selects only the gReMaxVal columns, reads the
    ''' workbook through the ACE OLE DB provider and returns the picked rows instead of writing a
    ''' sheet. HDR=YES makes the first sheet row supply the column names.
    ''' </summary>
    Public Shared Function SystematicSamplingNEW() As DataTable

        Dim SQLstr As String
        SQLstr = Nothing

        If gReIncrVal = "Yes" Then
            SQLstr = "SELECT " + gReMaxVal + " FROM [" + (tabname) + "] " + gReActualcond + ""
        ElseIf gReIncrVal = "No" Then
            SQLstr = "SELECT " + gReMaxVal + " FROM [" + (tabname) + "] " + gReActualcond + ""
        Else
        End If

        GFName = "SystematicSampling"
        Dim resultTable As New DataTable

        Dim cn As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
        cn.Open()

        Dim da As New System.Data.OleDb.OleDbDataAdapter(SQLstr, cn)
        Dim ds As New DataSet
        Try
            ' Finally disposes the connection even when Fill throws. The exception is not caught
            ' here and passes to the caller.
            da.Fill(ds, "MyTable")
        Finally
            cn.Dispose()
        End Try

        ' resultTable was just created with New, so it is never Nothing. Merge therefore copies
        ' the schema and rows of ds.Tables(0) into the empty table.
        If IsNothing(resultTable) = True Then
            resultTable = ds.Tables(0)
        Else
            resultTable.Merge(ds.Tables(0))
        End If


        Dim dt As New DataTable

        Dim j As Integer = 0
        For j = 0 To resultTable.Columns.Count - 1
            dt.Columns.Add(resultTable.Columns(j).ColumnName)
        Next

        Dim n As Integer = 0
        Dim IncreVal As Integer = 0
        Dim k As Integer = 0
        If gReIncrVal = "Yes" Then
            IncreVal = CInt(gReMinVal)
        ElseIf gReIncrVal = "No" Then
            IncreVal = CInt(gReFirstFld)
        End If
        Dim p As Integer = 0
        Dim m As Integer = 0
        ' Same stepping as SystematicSampling: j is reset to n - 1 each pass, so rows IncreVal,
        ' 2*IncreVal and so on are copied, e.g. 10 rows at interval 5 give rows 5 and 10.
        For j = 0 To resultTable.Rows.Count - 1
            n = n + IncreVal
            Dim strsamp As String = Nothing
            If n <= resultTable.Rows.Count Then
                dt.Rows.Add()
                For p = 0 To resultTable.Columns.Count - 1
                    dt.Rows(m).Item(p) = resultTable.Rows(n - 1).Item(p).ToString()
                Next
                m = m + 1
            End If
            ' Same jump as above: with 10 rows at interval 5, j goes to 4, then to 9, and the loop
            ' ends.
            j = n - 1
            Continue For
        Next

        Return dt

    End Function


    ''' <summary>
    ''' Returns a query for gReFirstFld rows over the gReMaxVal columns, with gReActualcond appended
    ''' as given. "Top" sorts by gReMinVal descending. "Random" sorts by a per-row Rnd key. If
    ''' Rnd_Top_Status is neither value, the result is Nothing.
    ''' </summary>
    Public Shared Function RandomSampling() As String

        Dim SQLstr As String
        SQLstr = Nothing
        Dim SQLOrderBy As String = Nothing
        If TopLastDistinct = "Distinct" Then
            ' In the Distinct form, the order field is qualified with the table name so that it
            ' matches the GROUP BY expression.
            SQLOrderBy = "Order By [" & tabname & "].[" & gReMinVal & "] Desc"
        Else
            SQLOrderBy = "Order By [" & gReMinVal & "] Desc"
        End If


        GFName = "RandomSampling"
        If gCFNum.Count = 0 Then
            If Rnd_Top_Status = "Top" Then
                If TopLastDistinct = "Distinct" Then
                    ' Distinct groups on gReMinVal, so the select list must fit that grouping.
                    SQLstr = "Select Top " + gReFirstFld + " " + gReMaxVal + " From [" + (tabname) + "] " + gReActualcond + " Group By [" + (tabname) + "].[" + gReMinVal + "] " + SQLOrderBy + ""
                Else
                    SQLstr = "Select Top " + gReFirstFld + " " + gReMaxVal + " From [" + (tabname) + "] " + gReActualcond + " " + SQLOrderBy + ""
                End If

            ElseIf Rnd_Top_Status = "Random" Then
                ' Passing a field value into Rnd makes Jet evaluate it once per row rather than
                ' once per query, which gives each row its own random sort key. With no numeric
                ' field, the length of the chosen field gReMinVal is passed.
                If TopLastDistinct = "Distinct" Then
                    SQLstr = "Select Top " + gReFirstFld + " " + gReMaxVal + " From [" + (tabname) + "] " + gReActualcond + " Group By [" + (tabname) + "].[" + gReMinVal + "] " + " Order By Rnd(iif([" & gReMinVal & "] is null,1,Len([" & gReMinVal & "])))"
                Else
                    SQLstr = "Select Top " + gReFirstFld + " " + gReMaxVal + " From [" + (tabname) + "] " + gReActualcond + " Order By Rnd(iif([" & gReMinVal & "] is null,1,Len([" & gReMinVal & "])))"
                End If

            End If
        Else
            If Rnd_Top_Status = "Top" Then
                If TopLastDistinct = "Distinct" Then
                    SQLstr = "Select Top " + gReFirstFld + " " + gReMaxVal + " From [" + (tabname) + "] " + gReActualcond + " Group By [" + (tabname) + "].[" + gReMinVal + "] " + SQLOrderBy + ""
                Else
                    SQLstr = "Select Top " + gReFirstFld + " " + gReMaxVal + " From [" + (tabname) + "] " + gReActualcond + " " + SQLOrderBy + ""
                End If

            ElseIf Rnd_Top_Status = "Random" Then
                If TopLastDistinct = "Distinct" Then
                    ' With a numeric field, Rnd gets a negative seed, and Rnd returns the same
                    ' number for the same negative argument. The seed is the field value times
                    ' Time(), a fraction of a day. For example, value 5 at noon gives Rnd(-2.5),
                    ' so rows sharing a value share a key, while the order moves as the clock
                    ' changes. 1000 times Null is Null, so a null field uses 1.
                    SQLstr = "Select Top " + gReFirstFld + " " + gReMaxVal + " From [" + (tabname) + "] " + gReActualcond + " Group By [" + (tabname) + "].[" + gReMinVal + "] " + " Order By Rnd(-(iif(1000* " + "[" & gCFNum(0) & "] is null,1,[" & gCFNum(0) & "]))*Time())"
                Else
                    SQLstr = "Select Top " + gReFirstFld + " " + gReMaxVal + " From [" + (tabname) + "] " + gReActualcond + " Order By Rnd(-(iif(1000* " + "[" & gCFNum(0) & "] is null,1,[" & gCFNum(0) & "]))*Time())"
                End If

            End If
        End If

        Return SQLstr
    End Function

    ''' <summary>
    ''' Opens a read-only connection through the Excel ODBC driver and returns a late-bound
    ''' recordset: cursor type 1 is adOpenKeyset and lock type 3 is adLockOptimistic. On success the
    ''' connection stays open behind the recordset.
    ''' </summary>
    Public Shared Function GetContentFromDB123(strFileName, strSQLStatement) As Object

        Dim objConnection As Object = Nothing
        Dim objTempDBQuery As Object = Nothing

        Try

            'Create a COM instance of the ADODB connection object
            objConnection = CreateObject("ADODB.Connection")

            'Open the connection to the Excel file
            objConnection.Open("DRIVER={Microsoft Excel Driver (*.xls)};DBQ=" & strFileName & ";Readonly=True")

            'Create a COM instance of the ADODB recordSET object
            objTempDBQuery = CreateObject("ADODB.Recordset")

            objTempDBQuery.CursorLocation = 3            ' Client

            objTempDBQuery.Open(strSQLStatement, objConnection, 1, 3)

        Catch
            ' State 1 is adStateOpen. After a failure, the returned value is Nothing if the
            ' recordset was never created, or an unopened recordset if Open failed, so callers
            ' must check it.
            If objConnection IsNot Nothing AndAlso objConnection.state = 1 Then objConnection.Close()

            objConnection = Nothing
        End Try

        Return objTempDBQuery

    End Function

End Class
