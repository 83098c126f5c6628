' Builds a per-group top or bottom N extract from the current table. It reads the distinct values
' of the field picked in lstGrpSelFlds, then builds one SELECT TOP query per value in the shared
' TopLastQry string, ordered by gReFirstFld, and passes it to
' ResultQueryDataTable_TopLastXRecords. The sort direction comes from gReIncrVal, and how each
' value is written as a literal comes from the type that CompPriFlds reports, with NumberLiteral
' handling numbers. The rows in TopLastDataAdapter are then written to a newly added worksheet:
' the header row first, then the values column by column. Option Compare Text makes every string
' comparison here case-insensitive, including the type, direction and empty-value checks.
Option Compare Text
Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class FrmTopToLastXRecords
    Inherits System.Windows.Forms.Form

#Region "Methods"

    ''' <summary>
    ''' The result is always the value 0 converted to the String "0", whatever happened. Callers see
    ''' the outcome only in TopLastQry, TopLastDataAdapter and the new worksheet.
    ''' </summary>
    Public Function TopLastXRecords_GroupBy() As String
        Dim query As Object
        Dim myarray1 As New ArrayList
        Dim count As Integer
        Try
            '***************To check whether the selected field is Number/Text**********************
            Dim rst1 As String
            ' The result picks one of three literal styles below: "text" quotes the value,
            ' "Number" goes through NumberLiteral, and any other result wraps the value in
            ' format(..., 'mm/dd/yyyy'). Because of Option Compare Text, "TEXT" or "number" match
            ' too.
            rst1 = CompPriFlds(gReGroupBy)
            '************************End************************************************************
            If lstGrpSelFlds.SelectedItem <> Nothing Then
                Dim bString3 As Object
                '***************To enclose the field name in brackets********************
                bString3 = "[" & lstGrpSelFlds.SelectedItem & "]"
                '************************End**********************************
                '*********To Open the Connection**********************
                Dim oledbconexcel As OleDbConnection
                ' When the demo flag is set, the data comes from an Access database. Otherwise it
                ' comes from the workbook at path s.
                If gREeCAATDemo = True Then
                    oledbconexcel = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=" & ";")
                Else
                    ' HDR=YES makes the ACE provider take the sheet's first row as column names,
                    ' so field and table names in the queries match those headers.
                    oledbconexcel = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                End If
                oledbconexcel.Open()
                ' The Finally closes the connection even when the distinct query or the read
                ' throws. The exception then reaches the outer Catch.
                Try
                    ' To End**************
                    query = "select distinct " & bString3 & " from " & "[" & GlobalVariable1.tabname & "] " & gReActualcond & "  order by " & bString3 & " Asc"
                    Dim oledbcmdexcel As New OleDbCommand(CStr(query), oledbconexcel)
                    oledbcmdexcel.CommandType = CommandType.Text
                    Dim srdrexcel As OleDbDataReader
                    srdrexcel = oledbcmdexcel.ExecuteReader
                    While srdrexcel.Read
                        ' Each value is stored as a string. A null group value comes back as
                        ' DBNull, and its ToString is empty, so it takes the IsNull branches
                        ' below.
                        myarray1.Add(srdrexcel.Item(0).ToString)
                    End While
                Finally
                    oledbconexcel.Close()
                End Try

                For count = 0 To myarray1.Count - 1
                    ' With "Top", each group is ordered by gReFirstFld ascending. Any other value
                    ' of gReIncrVal orders it descending. Either way, TOP gReMaxVal keeps the
                    ' first N rows in that order, so gReMaxVal = 3 with groups A and B asks for up
                    ' to 3 rows of A and 3 of B.
                    If gReIncrVal = "Top" Then
                        '******************************* Ascending order by desc as number top************************************
                        If rst1 = "text" Then
                            If myarray1.Item(count) = "" Then
                                ' An empty value can't be matched with "=", so the Access IsNull()
                                ' function selects the group's null rows instead.
                                TopLastQry = TopLastQry & "Select top " & gReMaxVal & " * from [" & GlobalVariable1.tabname & "]" & " where IsNull(" & bString3 & ") order by " & gReFirstFld & " Asc Union All "
                            Else
                                ' Single quotes are doubled so the value stays one SQL string
                                ' literal, for example a'b becomes 'a''b'.
                                TopLastQry = TopLastQry & "Select top " & gReMaxVal & " * from [" & GlobalVariable1.tabname & "]" & " where " & bString3 & "= '" & Replace(CStr(myarray1.Item(count)), "'", "''") & "' order by " & gReFirstFld & " Asc Union All "
                            End If
                        ElseIf rst1 = "Number" Then
                            If myarray1.Item(count) = "" Then
                                TopLastQry = TopLastQry & "Select top " & gReMaxVal & " * from [" & GlobalVariable1.tabname & "]" & " where IsNull(" & bString3 & ") order by " & gReFirstFld & " Asc Union All "
                            Else
                                ' NumberLiteral writes a parseable value unquoted in invariant
                                ' form. Otherwise it falls back to a quoted literal, so the WHERE
                                ' clause can still be parsed.
                                TopLastQry = TopLastQry & "Select top " & gReMaxVal & " * from [" & GlobalVariable1.tabname & "]" & " where " & bString3 & "= " & NumberLiteral(myarray1.Item(count)) & " order by " & gReFirstFld & " Asc Union All "
                            End If
                        Else
                            Dim Orarray As Object
                            Orarray = myarray1.Item(count)
                            If myarray1.Item(count) = "" Then
                                TopLastQry = TopLastQry & "Select top " & gReMaxVal & " * from [" & GlobalVariable1.tabname & "]" & " where IsNull(" & bString3 & ") order by " & gReFirstFld & " ASC Union All "
                            Else
                                ' The value read back as text is passed to the Access format()
                                ' function with an mm/dd/yyyy pattern, and the field is compared
                                ' with that result.
                                TopLastQry = TopLastQry & "Select top " & gReMaxVal & " * from [" & GlobalVariable1.tabname & "]" & " where " & bString3 & "=format('" & Replace(CStr(myarray1.Item(count)), "'", "''") & "','mm/dd/yyyy') order by " & gReFirstFld & " ASC Union All "
                            End If
                        End If
                    Else
                        '*********************************To order by desc as number bottom*********************************************
                        If rst1 = "text" Then
                            If myarray1.Item(count) = "" Then
                                ' This mirrors the ascending branch, and only the DESC ordering
                                ' differs. A change to the WHERE form has to be made in both
                                ' halves to keep Top and bottom results consistent.
                                TopLastQry = TopLastQry & "Select top " & gReMaxVal & " * from [" & GlobalVariable1.tabname & "]" & " where IsNull(" & bString3 & ") order by " & gReFirstFld & " DESC Union All "
                            Else
                                TopLastQry = TopLastQry & "Select top " & gReMaxVal & " * from [" & GlobalVariable1.tabname & "]" & " where " & bString3 & "= '" & Replace(CStr(myarray1.Item(count)), "'", "''") & "' order by " & gReFirstFld & " DESC Union All "
                            End If
                        ElseIf rst1 = "Number" Then
                            If myarray1.Item(count) = "" Then
                                TopLastQry = TopLastQry & "Select top " & gReMaxVal & " * from [" & GlobalVariable1.tabname & "]" & " where IsNull(" & bString3 & ") order by " & gReFirstFld & " DESC Union All "
                            Else
                                TopLastQry = TopLastQry & "Select top " & gReMaxVal & " * from [" & GlobalVariable1.tabname & "]" & " where " & bString3 & "= " & NumberLiteral(myarray1.Item(count)) & " order by " & gReFirstFld & " DESC Union All "
                            End If
                        Else
                            Dim Orarray As Object
                            Orarray = myarray1.Item(count)
                            If myarray1.Item(count) = "" Then
                                TopLastQry = TopLastQry & "Select top " & gReMaxVal & " * from [" & GlobalVariable1.tabname & "]" & " where IsNull(" & bString3 & ") order by " & gReFirstFld & " DESC Union All "
                            Else
                                TopLastQry = TopLastQry & "Select top " & gReMaxVal & " * from [" & GlobalVariable1.tabname & "]" & " where " & bString3 & "=format('" & Replace(CStr(myarray1.Item(count)), "'", "''") & "','mm/dd/yyyy') order by " & gReFirstFld & " DESC Union All "
                            End If
                        End If
                    End If
                    '************************************To generalise the query for all entries************************************************
                    If count = 45 Then
                        ' Every arm of this chain, the Else included, makes the same call and
                        ' reset. So each distinct value's query is run on its own as soon as it is
                        ' built, whatever the count.
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        ' Clearing TopLastQry makes sure the next iteration builds its SELECT on
                        ' an empty string. Otherwise a statement would be sent again.
                        TopLastQry = Nothing
                    ElseIf count = 90 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf count = 130 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf count = 170 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf count = 210 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf count = 250 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf count = 290 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf count = 330 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf count = 370 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf count = 410 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf count = 450 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf count = 490 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf count = 530 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf count = 570 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf count = 610 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf count = 640 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf count = 690 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf count = 730 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf count = 770 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf count = 810 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf count = 850 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf count = 890 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf count = 930 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf count = 970 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf count = 1100 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    Else
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    End If
                    '*************************End*************************************************************
                Next
                '=======================================================================================================================
                '=================================Worksheet Output Implementation=======================================================
                '=======================================================================================================================
                Try
                    DrilFileName = GlobalVariable1.tabname
                    GFName = "TopLastRecord"
                    ' If the table holds no rows, a message is shown and no sheet is added.
                    If TopLastDataAdapter.Rows.Count = 0 Then
                        MessageBox.Show(("No Records meet the set Criteria"), "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return 0
                    End If
                    ' The new sheet is placed right after the sheet indexed by AVSheet. Excel
                    ' makes an added sheet the active one, which the code below relies on when it
                    ' writes through ActiveSheet and Cells.
                    Dim myNewSheet As Object = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
                    Dim AlnameDiff As String = GFName
                    Try
                        ' If the name can't be produced or assigned, the empty Catch leaves
                        ' Excel's default sheet name and the output carries on.
                        Dim NewSheetName As String = ListOfSheetNames(AlnameDiff)
                        Globals.ThisAddIn.Application.ActiveSheet.Name = NewSheetName
                    Catch
                    End Try
                    '=================================================
                    '=====================For getting the Column Names====
                    Dim startrowheadr As Integer = 1
                    '=====To input the Column Name=======
                    For k = 0 To TopLastDataAdapter.Columns.Count - 1 Step 1
                        ' Column k of the table goes to row 1, column k+1, so three columns fill
                        ' A1:C1. Row 1 is bolded again on each pass, which gives the same result.
                        Globals.ThisAddIn.Application.Cells(1, startrowheadr).value() = TopLastDataAdapter.Columns(k).ColumnName
                        Globals.ThisAddIn.Application.Cells(1, startrowheadr).EntireRow.Font.Bold = True
                        startrowheadr = startrowheadr + 1
                    Next
                    startrowheadr = 2 'To start from 2 as 1 row contains the column names
                    '=================To supply values to the worksheet==================================
                    Dim startcolhead2 As Integer = 1
                    ' Values are written column-major, one cell at a time. With three columns and
                    ' ten rows, column 1 fills A2:A11, then B2:B11, then C2:C11, matching the
                    ' header positions.
                    For j = 0 To TopLastDataAdapter.Columns.Count - 1 Step 1
                        ' The row counter is reset for each column because the inner loop has
                        ' moved it past the last row of the previous column.
                        startrowheadr = 2 'To start from 2 as 1 row contains the column names
                        For k = 0 To TopLastDataAdapter.Rows.Count - 1 Step 1
                            Globals.ThisAddIn.Application.Cells(startrowheadr, startcolhead2).Value() = TopLastDataAdapter.Rows(k).ItemArray(j)
                            startrowheadr = startrowheadr + 1
                        Next
                        startcolhead2 = startcolhead2 + 1
                    Next
                    '=====================coloring of the tab========================================================
                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    '=========================Performing Autofit==============================================
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                    '========================End===========================================================
                Catch
                End Try
                '=======================================================================================================================
            End If
        Catch
            ' On any failure outside the worksheet block, the form is closed before the error
            ' message is shown, and the cursor is set back to the default pointer. The function
            ' then still returns 0.
            Me.Close()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
        End Try
        Return (0)
    End Function

    ''' <summary>
    ''' Returns the number in the invariant culture when Double.TryParse accepts the text. Otherwise it returns the text
    ''' quoted with single quotes doubled, for example "12.5" gives 12.5 and "n/a" gives 'n/a'.
    ''' </summary>
    Private Function NumberLiteral(ByVal value As Object) As String
        Dim text As String = CStr(value)
        Dim parsed As Double
        ' TryParse uses the current culture, so in a comma-decimal culture "1,5" parses to 1.5 and
        ' is emitted as 1.5. The SQL text therefore always uses a dot as the decimal separator.
        If Double.TryParse(text, parsed) Then
            Return parsed.ToString("R", System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return "'" & Replace(text, "'", "''") & "'"
    End Function

#End Region

End Class
