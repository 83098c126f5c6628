' Exports the rows of the first table in cDs to a new worksheet added after the active one, and in
' columnar mode reshapes and summarises them. The data is bound to a FrmNavigate grid, the header
' row is written from the column names, and the grid's text goes through the clipboard onto the
' sheet from A2 before formatting. In columnar mode, each block of columns headed by a "Sec_" cell
' is cut and stacked under the existing rows, and the sheet is sorted on column B. If the summary
' option is also checked, the sheet is queried through OLE DB to build a grouped count, sum and
' percentage query, and its result is shown in the navigator dialog. Shared state read or changed
' here includes cDs, gReintFld, tabname, temp_sheetnames, gReSecFld and gReFirstFld.
Option Compare Text

Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_Link_Analysis_New
    Inherits System.Windows.Forms.Form

    Private Sub Load_to_Excel_Sheet2()

        ' Declared outside the Try so the outer Catch can dispose the navigator form if any later
        ' step fails.
        Dim frmnav As FrmNavigate = Nothing
        Try
            frmnav = New FrmNavigate

            With frmnav
                ' The grid is only bound when there are rows, so an empty table leaves RowCount at
                ' zero and the message below ends the export.
                If cDs.Tables(0).Rows.Count <> 0 Then
                    frmnav.DataGridView1.DataSource = cDs.Tables(0)
                End If

                Dim excelsheet As String

                excelsheet = Nothing

                If frmnav.DataGridView1.RowCount = 0 Then
                    MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub

                Else

                    ' Worksheets.Add with the active sheet as the After argument inserts the new
                    ' sheet to its right and activates it, so every later ActiveSheet call refers
                    ' to the new sheet.
                    Dim objNewSheet As Object = CType(Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name)), Microsoft.Office.Interop.Excel.Worksheet)
                    Dim sheetName As String = Nothing

                    ' Option Compare Text makes these comparisons case-insensitive. A value
                    ' matching none of them leaves sheetName as Nothing.
                    If gReintFld = "Fully Matched" Then
                        sheetName = "Fully_Matched"
                    ElseIf gReintFld = "Not Matched" Then
                        sheetName = "Not_Matched"
                    ElseIf gReintFld = "Partially Matched" Then
                        sheetName = "Partially_Matched"
                    ElseIf gReintFld = "Consolidated" Then
                        sheetName = "Consolidated"
                    End If

                    ' A failure here is ignored and the sheet keeps the name Excel gave it.
                    ' excelsheet then stays Nothing, and the summary table name below is built
                    ' from it.
                    Try
                        excelsheet = ListOfSheetNames(sheetName)
                        Globals.ThisAddIn.Application.ActiveSheet.Name = excelsheet
                    Catch

                    End Try

                    Dim i As Integer

                    ' Excel cells are 1-based, so grid column i lands in sheet column i + 1 of the
                    ' header row.
                    For i = 0 To (cDs.Tables(0).Columns.Count - 1)

                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, (i + 1)) = cDs.Tables(0).Columns(i).ToString
                    Next
                    ' Collects the 0-based grid indexes of columns tagged N, c or D, so those
                    ' columns can be right-aligned after the paste.
                    Dim alDateColumnIndex As New ArrayList
                    Try
                        For Each column As DataGridViewColumn In frmnav.DataGridView1.Columns
                            If (column.Tag = "N" Or column.Tag = "c" Or column.Tag = "D") Then
                                alDateColumnIndex.Add(column.Index)
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    Dim rngTitle As Object = Globals.ThisAddIn.Application.ActiveSheet
                    Dim misObj As Object = System.Reflection.Missing.Value
                    rngTitle.Range(CType("A1", String), misObj).EntireRow.Font.Bold = True

                    With frmnav.DataGridView1


                        ' Headers are left out of the copy because row 1 already holds them. The
                        ' tab-separated Unicode text splits into cells when it is pasted.
                        .ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                        .SelectAll()
                        Dim s As String = TryCast(.GetClipboardContent().GetData(DataFormats.UnicodeText), String)

                        Clipboard.SetText(s, TextDataFormat.UnicodeText)


                        ' The data sits one row below the header, so the target runs from A2 to
                        ' row RowCount + 1. With 5 columns and 100 rows it ends at row 101, in the
                        ' column ConvertToLetter returns for 5.
                        rngTitle.Range(CType("A2:" & ConvertToLetter(.ColumnCount) & (.RowCount + 1), String), misObj).Select()
                        rngTitle.paste()
                        ' Clears the clipboard so the exported text is not left behind after the
                        ' paste.
                        Clipboard.Clear()

                    End With
                    rngTitle = Nothing
                    ' Records the final sheet name in temp_sheetnames. The COM reference from Add
                    ' is then handed to releaseObject1, and later steps reach the sheet only
                    ' through ActiveSheet.
                    temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
                    Call releaseObject1(objNewSheet)

                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = excel.XlHAlign.xlHAlignLeft
                    ' Selecting row 2 before setting FreezePanes freezes everything above it,
                    ' which keeps the header row in view while scrolling.
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()

                    Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                    Try

                        Dim k As Integer
                        ' Each stored index is 0-based, so 1 is added to address the Excel column.
                        ' Any error in this loop is ignored, and the sheet simply keeps its left
                        ' alignment.
                        For k = 0 To (alDateColumnIndex.Count - 1)
                            Globals.ThisAddIn.Application.ActiveSheet.columns(alDateColumnIndex(k) + 1).select()
                            Globals.ThisAddIn.Application.Selection.entirecolumn.select()
                            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = excel.XlHAlign.xlHAlignRight
                        Next

                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                    Catch ex As Exception
                    End Try
                    ' The header row is re-aligned after the whole used range was set to top-left,
                    ' so it ends up centered both ways and bold.
                    With Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow
                        .VerticalAlignment = excel.XlVAlign.xlVAlignCenter
                    End With

                    With Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow
                        .HorizontalAlignment = excel.XlHAlign.xlHAlignCenter
                    End With

                    With Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).entirerow.font
                        .bold = True
                    End With
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

                    If Rb_Columnar.Checked = True Then

                        Dim current_sheet As String = Globals.ThisAddIn.Application.ActiveSheet.Name



                        ' Runs once per entry in AryLinkAnalysis. Each pass moves one block of
                        ' secondary columns to column A, just under the rows already there.
                        For i = 0 To AryLinkAnalysis.Count - 1
                            Dim lastrow As String = Nothing
                            ' The address of the last used cell is passed to REMOVENUMERIC, and
                            ' the result is taken as a row number. Adding 1 to it gives the first
                            ' empty row for the paste.
                            Globals.ThisAddIn.Application.ActiveCell.SpecialCells(excel.XlCellType.xlCellTypeLastCell).Select()
                            lastrow = Globals.ThisAddIn.Application.Selection.Address
                            lastrow = REMOVENUMERIC(lastrow)
                            lastrow = CDbl(lastrow) + 1
                            ' Searches from the active cell for any cell containing "Sec_". If
                            ' none is found, Find returns Nothing, and Activate fails into the
                            ' outer handler's message.
                            Globals.ThisAddIn.Application.Cells.Find(What:="Sec_", After:=Globals.ThisAddIn.Application.ActiveCell, LookAt:=excel.XlLookAt.xlPart, LookIn:=excel.XlFindLookIn.xlFormulas, SearchOrder:=excel.XlSearchOrder.xlByRows, SearchDirection:=excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Activate()
                            ' Extends the selection right to the end of the block and then down to
                            ' its last row before cutting it.
                            Globals.ThisAddIn.Application(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(excel.XlDirection.xlToRight)).Select()
                            Globals.ThisAddIn.Application(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(excel.XlDirection.xlDown)).Select()
                            Globals.ThisAddIn.Application.Selection.Cut()
                            Globals.ThisAddIn.Application("A" + lastrow).Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Paste()


                        Next
                        Globals.ThisAddIn.Application("B2").Select()
                        ' UsedRange.Address has the form "$A$1:$K$240". Splitting on the colon and
                        ' removing the dollar signs gives "K240", so the sort covers A2:K240 and
                        ' leaves the header out.
                        Dim rangedata As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                        Dim rangesordata() As String = rangedata.Split(":")
                        rangesordata(1) = rangesordata(1).Replace("$", "")
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(current_sheet).Sort.SortFields.Clear()
                        ' Sorts ascending on column B. Header is xlNo because the range already
                        ' starts below row 1.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(current_sheet).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.ActiveSheet.Range("B2"), SortOn:=excel.XlSortOn.xlSortOnValues, Order:=excel.XlSortOrder.xlAscending, DataOption:=excel.XlSortDataOption.xlSortNormal)
                        With Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(current_sheet).Sort
                            .SetRange(Globals.ThisAddIn.Application.ActiveSheet.Range("A2:" & rangesordata(1)))
                            .Header = excel.XlYesNoGuess.xlNo
                            .MatchCase = False
                            .Orientation = excel.Constants.xlBoth
                            .SortMethod = excel.XlSortMethod.xlPinYin
                            .Apply()
                        End With

                        Dim sqlquery As String = Nothing

                        Try
                            ' The summary runs only in columnar mode. Alerts and screen updating
                            ' are turned off here and are not restored within this method.
                            If Rb_Summary.Checked = True Then
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                ' tabname is saved and restored after the summary, so other code
                                ' sees its earlier value.
                                OldSheetName = tabname


                                ' With the ACE provider, a worksheet is addressed as a table named
                                ' after the sheet with "$" appended.
                                tabname = excelsheet & "$"
                                Dim sumstr As String = Nothing
                                Dim sumstr1 As String = Nothing
                                sumstr = sumstr & "(sum([Pri_" + Cbo_Summary.SelectedItem.ToString + "])),"
                                sumstr1 = sumstr1 & ",[Pri_" + Cbo_Summary.SelectedItem.ToString + "]"
                                sumstr = sumstr.TrimEnd(",")
                                sumstr1 = sumstr1.TrimEnd(",")
                                ' gReSecFld holds the single field to sum. It is split on commas
                                ' below, so with one selected item the loops run once.
                                gReSecFld = "Pri_" + Cbo_Summary.SelectedItem.ToString
                                Dim cnnexcel1 As New OleDbConnection

                                ' The gREeCAATDemo flag selects which OLE DB source the summary
                                ' queries run against.
                                If gREeCAATDemo = True Then
                                    cnnexcel1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                                Else
                                    cnnexcel1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                End If

                                cnnexcel1.Open()
                                Dim cmdexcel1 As OleDbCommand
                                Try
                                    Dim strsql As String
                                    Dim reader As OleDbDataReader

                                    Dim str_summ As String = ""

                                    Dim Arytemp As New ArrayList
                                    Dim amt_str As String = ""
                                    Dim sumstr2 As String = ""
                                    Dim sql_str() As String = gReSecFld.Split(",")
                                    Dim k As Integer
                                    For k = 0 To sql_str.Count - 1


                                        ' For a field Pri_Amount this builds "sum([Pri_Amount])".
                                        ' Terms are comma-joined and the trailing comma is trimmed
                                        ' afterwards.
                                        amt_str = amt_str & "sum([" & sql_str.ElementAt(k) & "])" & ","
                                        sumstr2 = sumstr2 & "," & sql_str.ElementAt(k) & ""
                                    Next
                                    amt_str = amt_str.TrimEnd(",")
                                    sumstr2 = sumstr2.TrimEnd(",")

                                    ' The grand totals honour the same condition text
                                    ' (gReActualcond) as the grouped query, so the percentages are
                                    ' relative to the filtered rows.
                                    strsql = "select " & AddSQLQuotes(amt_str) & " from [" & tabname & "] " & gReActualcond

                                    cmdexcel1 = New OleDbCommand(strsql, cnnexcel1)
                                    reader = cmdexcel1.ExecuteReader()

                                    ' The single row returned holds one grand total per summed
                                    ' field, read by position. A DBNull total counts as zero.
                                    Dim outdata As String = reader.Read().ToString()
                                    Dim totalfds As Integer = reader.FieldCount
                                    Dim totalamt As Decimal
                                    For k = 1 To totalfds
                                        totalamt = If(IsDBNull(reader(k - 1)), 0D, CDec(reader(k - 1)))
                                        ' A zero total is replaced by 1 so the percentage query
                                        ' never divides by zero. A group then shows 0 percent.
                                        ' With a total of 2500, a group summing 500 shows 20.
                                        Arytemp.Add(IIf(totalamt = 0, "1", totalamt.ToString(System.Globalization.CultureInfo.InvariantCulture)))
                                    Next
                                    reader.Close()

                                    For k = 0 To sql_str.Count - 1
                                        Try

                                            ' Adds a SumOf and a PercentageOf column for each
                                            ' field. Multiplying by 100.00000 keeps the division
                                            ' decimal, and the divisor is the invariant-culture
                                            ' total stored in Arytemp.
                                            str_summ = str_summ & "sum([" & sql_str.ElementAt(k) & "]) as [SumOf" & sql_str.ElementAt(k) & "] " & ",sum([" & sql_str.ElementAt(k) & "])" & "*100.00000/" & Arytemp.Item(k) & " as [PercentageOf" & sql_str.ElementAt(k) & "]" & ","

                                        Catch ex As Exception
                                            Console.WriteLine(ex.Message)
                                        End Try
                                    Next

                                    str_summ = str_summ.TrimEnd(",")

                                    Dim strquery As String

                                    Dim cmd1 As OleDbCommand
                                    Dim reader1 As OleDbDataReader
                                    ' Counts the filtered rows, which becomes the divisor for each
                                    ' group's count percentage.
                                    strquery = "select COUNT(*) FROM [" & tabname & "] " & gReActualcond & ""

                                    cmd1 = New OleDbCommand(strquery, cnnexcel1)
                                    reader1 = cmd1.ExecuteReader()

                                    reader1.Read()
                                    Dim totcount As Long = reader1(0)
                                    reader1.Close()
                                    ' The alias suffix drops the brackets, a leading quote and the
                                    ' spaces. "[Pri_Vendor Name]" gives the column
                                    ' ClassifyOn_Pri_VendorName.
                                    gReFirstFld = "[Pri_" + Cbo_AnalysisField.SelectedItem.ToString + "]"
                                    Dim sumstr_final As String = gReFirstFld
                                    sumstr_final = sumstr_final.TrimStart("[")
                                    sumstr_final = sumstr_final.TrimEnd("]")
                                    sumstr_final = sumstr_final.TrimStart("'")
                                    sumstr_final = sumstr_final.Replace(" ", "")
                                    ' Both forms group by the analysis field in descending order.
                                    ' Appending ".00000" to totcount makes it a decimal literal.
                                    ' With 200 rows, a group of 50 shows 25.
                                    If str_summ = "" Then
                                        sqlquery = "select  " & gReFirstFld & " as ClassifyOn_" & sumstr_final & "," & "COUNT(isnull(" & gReFirstFld & ")) as CountOf" & sumstr_final & "," & "COUNT(isnull(" & gReFirstFld & "))*100.00000/" & totcount & ".00000   " & " as PercentageOf" & sumstr_final & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " " & "Desc"
                                    Else
                                        sqlquery = "select  " & gReFirstFld & " as ClassifyOn_" & sumstr_final & "," & "COUNT(isnull(" & gReFirstFld & ")) as CountOf" & sumstr_final & "," & "COUNT(isnull(" & gReFirstFld & "))*100.00000/" & totcount & ".00000   " & " as PercentageOf" & sumstr_final & "," & str_summ & " FROM [" & tabname & "] " & gReActualcond & " group by " & gReFirstFld & " order by " & gReFirstFld & " " & "Desc"
                                    End If
                                    cnnexcel1.Close()
                                Catch ex As Exception
                                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Finally
                                    cnnexcel1.Dispose()
                                End Try

                                Try
                                    If sqlquery IsNot Nothing Then
                                        ' FillDataset replaces cDs with the summary result, which
                                        ' is bound to the grid and shown modally. If the query was
                                        ' never built, no dialog appears.
                                        cDs = FillDataset(sqlquery, CommandType.Text, Nothing)
                                        If cDs.Tables(0).Rows.Count <> 0 Then
                                            frmnav.DataGridView1.DataSource = cDs.Tables(0)
                                        End If

                                        Call frmnav.ShowDialog()
                                    End If
                                Catch ex As Exception
                                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End Try
                                tabname = OldSheetName
                            End If
                        Catch ex As Exception
                        End Try
                    End If

                    ' Final autofit and cursor reset. This form is closed and the navigator
                    ' disposed, whether or not the summary ran.
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                    Me.Close()
                    frmnav.Hide()
                    frmnav.Dispose()
                    frmnav = Nothing
                    Me.Cursor = Cursors.Default

                End If

            End With

        Catch ex As Exception
            ' Any failure shows the message, clears the clipboard in case the export was midway,
            ' and disposes the navigator.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Clipboard.Clear()
            If frmnav IsNot Nothing Then frmnav.Dispose()
        End Try

    End Sub

End Class
