' Exports the result table in cDs to a new worksheet in the active Excel workbook and formats it
' there, with optional reshaping and summarizing. A FrmNavigate grid receives the table, and its
' rows are pasted below a header row through the clipboard. The sheet is then named, coloured,
' aligned and frozen. With the columnar option, the columns from the first "s_" header onward are
' moved under the primary rows and sorted by column B. With the summary option also set, the sheet
' is queried through OLE DB for grouped counts, sums and percentages, which replace cDs and are
' shown in the grid as a dialog. With Option Compare Text, the = comparisons of strings in this
' file ignore case.
Option Compare Text

Partial Public Class Frm_LinkAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The grid is bound only when cDs has rows, so an empty table leaves RowCount at 0 and ends in
    ''' the "No Records" message. That early Exit Sub still passes through the Finally block, which
    ''' disposes the helper form. Any exception, including a cDs with no tables, is shown in a
    ''' message box by the outer handler.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet()
        Dim frmR4 As FrmNavigate = Nothing
        Try
            frmR4 = New FrmNavigate
            With frmR4
                If cDs.Tables(0).Rows.Count <> 0 Then
                    frmR4.DataGridView1.DataSource = cDs.Tables(0)
                End If
                Dim TemSheetname As String = Nothing
                Dim Ty As String = Nothing
                If frmR4.DataGridView1.RowCount = 0 Then
                    MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Dim barr As Object
                    ' Excel activates a sheet it has just added, so every later ActiveSheet call
                    ' works on this new sheet, placed right after the sheet that was active
                    ' before.
                    barr = Globals.ThisAddin.Application.ActiveWorkbook.Worksheets.Add(After:=Globals.ThisAddin.Application.ActiveWorkbook.Sheets(Globals.ThisAddin.Application.ActiveSheet.name))
                    TemSheetname = Nothing
                    ' Only these eight labels give a sheet name. Any other gReintFld leaves
                    ' TemSheetname as Nothing, and that is still passed to ListOfSheetNames.
                    ' Because of Option Compare Text, "fully matched" also matches.
                    If gReintFld = "Fully Matched" Then
                        TemSheetname = "Fully_Matched"
                    ElseIf gReintFld = "Only In Primary" Then
                        TemSheetname = "Only_In_Primary"
                    ElseIf gReintFld = "Only In Secondary" Then
                        TemSheetname = "Only_In_Secondary"
                    ElseIf gReintFld = "Avl In Primary Not In Secondary" Then
                        TemSheetname = "Avl_In_Pri_Not_In_Sec"
                    ElseIf gReintFld = "Avl In Secondary Not In Primary" Then
                        TemSheetname = "Avl_In_Sec_Not_In_Pri"
                    ElseIf gReintFld = "Not Matched" Then
                        TemSheetname = "Not_Matched"
                    ElseIf gReintFld = "Partially Matched" Then
                        TemSheetname = "Partially_Matched"
                    ElseIf gReintFld = "Consolidated" Then
                        TemSheetname = "Consolidated"
                    End If
                    Try

                        ' A failure in ListOfSheetNames or in the rename is ignored, so the sheet
                        ' keeps Excel's default name and the export goes on. Ty stays Nothing and
                        ' is still used for tabname if the summary runs.
                        Ty = ListOfSheetNames(TemSheetname)
                        Globals.ThisAddin.Application.ActiveSheet.Name = Ty

                    Catch

                    End Try
                    ' Row 1 gets the DataTable column names. Excel columns are 1-based, so table
                    ' column 0 goes to column A.
                    For j As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                        Globals.ThisAddin.Application.ActiveSheet.cells(1, j + 1) = cDs.Tables(0).Columns(j).ToString
                    Next
                    Dim s As New ArrayList
                    Try
                        ' Collects the zero-based indexes of grid columns tagged "N", "c" or "D",
                        ' which are right-aligned later. With Option Compare Text, "C", "n" and
                        ' "d" also match. Any error here is ignored and leaves the list as it
                        ' stands.
                        For Each dr As DataGridViewColumn In frmR4.DataGridView1.Columns
                            If dr.Tag = "N" Or dr.Tag = "c" Or dr.Tag = "D" Then
                                s.Add(dr.Index)
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    Dim a = Globals.ThisAddin.Application.ActiveSheet
                    Dim missing As Object = System.Reflection.Missing.Value
                    With a
                        .Range("A1", missing).EntireRow.Font.Bold = True
                        ' The header row is already written, so headers are left out of the copy.
                        ' Only the cell text, separated by tabs, is put on the clipboard.
                        frmR4.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                        frmR4.DataGridView1.SelectAll()
                        Dim dataObj As DataObject = (frmR4.DataGridView1.GetClipboardContent)
                        Dim dataObjString As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
                        Clipboard.SetText(dataObjString, TextDataFormat.UnicodeText)
                        ' The target range is as large as the grid and starts one row down. For
                        ' example, 10 grid rows fill rows 2 to 11, and the column count picks the
                        ' last column letter through ConvertToLetter.
                        .Range("A2:" & ConvertToLetter(frmR4.DataGridView1.ColumnCount) & CStr(frmR4.DataGridView1.RowCount + 1), missing).Select()
                        .Paste()
                        ' The clipboard is cleared once the paste is done.
                        Clipboard.Clear()
                    End With

                    ' The final sheet name is recorded in temp_sheetnames.
                    temp_sheetnames.Add(Globals.ThisAddin.Application.ActiveSheet.Name)
                    releaseObject1(a)
                    Globals.ThisAddin.Application.ActiveSheet.Tab.ColorIndex = 33

                    Globals.ThisAddin.Application.ActiveSheet.columns.autofit()
                    Globals.ThisAddin.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                    Globals.ThisAddin.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddin.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                    Globals.ThisAddin.Application.ActiveSheet.Rows(2).Select()
                    ' With row 2 selected, FreezePanes keeps the header row in view while
                    ' scrolling.
                    Globals.ThisAddin.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                    Globals.ThisAddin.Application.ActiveSheet.cells(1, 1).select()

                    Try
                        For j As Integer = 0 To s.Count - 1
                            ' s holds zero-based grid indexes, so 1 is added to get the Excel
                            ' column number. For example, grid index 2 right-aligns column 3, that
                            ' is column C.
                            Globals.ThisAddin.Application.ActiveSheet.columns(s(j) + 1).select()
                            Globals.ThisAddin.Application.Selection.entirecolumn.select()
                            Globals.ThisAddin.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                        Next j
                        Globals.ThisAddin.Application.ActiveSheet.cells(1, 1).select()
                    Catch ex As Exception

                    End Try
                    ' This runs after the tagged columns are right-aligned, so the header row is
                    ' centered again. That includes the headers of those right-aligned columns.
                    Globals.ThisAddin.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                    Globals.ThisAddin.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                    Globals.ThisAddin.Application.ActiveSheet.cells(1, 1).entirerow.font.bold = True

                    ' Column widths are fitted again after the alignment and bold changes.
                    Globals.ThisAddin.Application.ActiveSheet.columns.autofit()

                    If Rb_Columnar.Checked = True Then
                        ' The name is kept so the sort below can find this sheet in Worksheets by
                        ' name.
                        Dim sheetname As String = Globals.ThisAddin.Application.ActiveSheet.Name
                        Dim endrow As String = Nothing
                        ' The selection jumps to the last used cell of the sheet, and its address
                        ' goes through REMOVENUMERIC.
                        Globals.ThisAddin.Application.ActiveCell.SpecialCells(Microsoft.Office.Interop.Excel.XlCellType.xlCellTypeLastCell).Select()
                        endrow = Globals.ThisAddin.Application.Selection.Address
                        endrow = REMOVENUMERIC(endrow)
                        ' endrow is text. Adding 1 converts it to a number and stores the sum back
                        ' as text. That value is then used as the row in "A" & endrow.
                        endrow = endrow + 1
                        ' Finds the first header containing "s_" and treats it as the start of the
                        ' secondary columns. The search begins after the last cell and wraps, so
                        ' it hits row 1 first. If no header matches, Find returns Nothing and
                        ' Activate throws. Control then jumps to the outer handler, which reports
                        ' the error and releases the helper form.
                        Globals.ThisAddin.Application.Cells.Find(What:="s_", After:=Globals.ThisAddin.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Activate()
                        ' From the found "s_" header, the selection grows right to the last filled
                        ' column and then down to the last filled row. This block is cut.
                        Globals.ThisAddin.Application.Range(Globals.ThisAddin.Application.Selection, Globals.ThisAddin.Application.Selection.End(Microsoft.Office.Interop.Excel.XlDirection.xlToRight)).select()
                        Globals.ThisAddin.Application.Range(Globals.ThisAddin.Application.Selection, Globals.ThisAddin.Application.Selection.End(Microsoft.Office.Interop.Excel.XlDirection.xlDown)).Select()
                        Globals.ThisAddin.Application.Selection.Cut()
                        Globals.ThisAddin.Application.Range("A" & endrow & "").Select()
                        Globals.ThisAddin.Application.ActiveSheet.Paste()
                        ' The first pasted row holds the moved "s_" headers, so its whole row is
                        ' deleted. That leaves secondary data stacked directly under the primary
                        ' data.
                        Globals.ThisAddin.Application.Range("A" & endrow & "").Select()
                        Globals.ThisAddin.Application.Range(Globals.ThisAddin.Application.Selection, Globals.ThisAddin.Application.Selection.End(Microsoft.Office.Interop.Excel.XlDirection.xlToRight)).Select()
                        Globals.ThisAddin.Application.Selection.EntireRow.Delete()
                        Globals.ThisAddin.Application.Range("B2").Select()

                        ' UsedRange.Address gives a form such as "$A$1:$F$40", and after the split
                        ' and the $ removal the second part is "F40". A sheet whose used range is
                        ' a single cell has no colon, so index 1 throws and the outer handler
                        ' takes over.
                        Dim tempcolcount As String = Globals.ThisAddin.Application.ActiveSheet.UsedRange.address
                        Dim columncoutn() As String = tempcolcount.Split(":")
                        columncoutn(1) = columncoutn(1).Replace("$", "")
                        Globals.ThisAddin.Application.ActiveWorkbook.Worksheets(sheetname).Sort.SortFields.Clear()
                        ' Sorts rows 2 to the last used cell on column B, ascending, with no
                        ' header row. This mixes the moved secondary rows in with the primary
                        ' rows.
                        Globals.ThisAddin.Application.ActiveWorkbook.Worksheets(sheetname).Sort.SortFields.Add(Key:=Globals.ThisAddIn.Application.ActiveSheet.Range("B2"), SortOn:=Microsoft.Office.Interop.Excel.XlSortOn.xlSortOnValues, Order:=Microsoft.Office.Interop.Excel.XlSortOrder.xlAscending, DataOption:=Microsoft.Office.Interop.Excel.XlSortDataOption.xlSortNormal)
                        With Globals.ThisAddin.Application.ActiveWorkbook.Worksheets(sheetname).Sort
                            .SetRange(Globals.ThisAddIn.Application.ActiveSheet.Range("A2:" & columncoutn(1)))
                            .Header = Microsoft.Office.Interop.Excel.XlYesNoGuess.xlNo
                            .MatchCase = False
                            .Orientation = Microsoft.Office.Interop.Excel.Constants.xlBoth
                            .SortMethod = Microsoft.Office.Interop.Excel.XlSortMethod.xlPinYin
                            .Apply()
                        End With

                        Dim tmp2 As String = Nothing
                        Dim tmp3 As String
                        Try
                            If Rb_Summary.Checked = True Then
                                Globals.ThisAddin.Application.DisplayAlerts = False
                                Globals.ThisAddin.Application.ScreenUpdating = False
                                ' tabname is borrowed to point the queries at this sheet. Through
                                ' the Excel OLE DB provider, a worksheet is addressed as its name
                                ' followed by "$". The previous value is put back after the
                                ' summary dialog.
                                OldSheetName = tabname
                                tabname = Ty & "$"
                                Dim f1 As String
                                Dim f2 As String
                                f1 = Nothing
                                f2 = Nothing
                                f1 = f1 & "(sum([p_" + Cbo_Summary.SelectedItem.ToString + "])),"
                                f2 = f2 & ",[p_" + Cbo_Summary.SelectedItem.ToString + "]"
                                f1 = f1.TrimEnd(",")
                                f2 = f2.TrimEnd(",")

                                ' The sum field is the chosen summary item with the "p_" prefix,
                                ' which matches the pasted primary column headers.
                                gReSecFld = "p_" + Cbo_Summary.SelectedItem.ToString

                                Dim con As New OleDb.OleDbConnection
                                ' In demo mode the queries run against the local Access database.
                                ' Otherwise they run against the workbook at GlobalVariable1.s,
                                ' with HDR=YES so that row 1 gives the field names.
                                If gREeCAATDemo = True Then
                                    con = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                                Else
                                    con = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & GlobalVariable1.s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34) & "")
                                End If
                                con.Open()
                                Try
                                    Dim tmpstr As String = ""
                                    Dim tmp1 As New ArrayList
                                    Dim slprolline As String = ""
                                    Dim slprolline2 As String = ""
                                    Dim tmparray() As String = gReSecFld.Split(",")
                                    Dim cc As Double

                                    ' Builds one sum([field]) term per comma-separated name in
                                    ' gReSecFld. For example, "p_Amount" gives "sum([p_Amount])".
                                    For ss As Integer = 0 To tmparray.Count - 1
                                        slprolline = slprolline & "sum([" & tmparray(ss) & "]),"
                                        slprolline2 = slprolline2 & "," & tmparray(ss) & ""
                                    Next ss
                                    slprolline = slprolline.TrimEnd(",")
                                    slprolline2 = slprolline2.TrimEnd(",")

                                    Dim sumSql As String = "select " + AddSQLQuotes(slprolline) + " from [" & tabname & "] " + gReActualcond

                                    Dim cmd As New OleDb.OleDbCommand(sumSql, con)
                                    ' Only the first row is read. It holds one grand total per
                                    ' summed field, each under the same condition used for the
                                    ' grouped query.
                                    Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader
                                    dr.Read.ToString()
                                    For i As Integer = 1 To dr.FieldCount
                                        cc = CDbl(dr(i - 1).ToString)
                                        ' A zero total is replaced by 1 so the percentage below
                                        ' never divides by zero. A total of 0 means every group
                                        ' sum is 0, so the result is 0%. The total keeps its
                                        ' fraction, and an empty (null) sum makes CDbl throw.
                                        tmp1.Add(IIf(cc = 0, 1, cc.ToString(System.Globalization.CultureInfo.InvariantCulture)))
                                    Next i
                                    dr.Close()

                                    For aa As Integer = 0 To tmparray.Count - 1
                                        Try
                                            ' Each field adds a group sum and its share of the
                                            ' grand total. For example, a group sum of 50 against
                                            ' a total of 200 gives 50*100/200 = 25. tmp1 is
                                            ' indexed in the same order as tmparray, and an index
                                            ' error only writes to the console.
                                            tmpstr = tmpstr & "sum([" & tmparray(aa) & "]) as [SumOf" & tmparray(aa) & "] ,sum([" & tmparray(aa) & "])*100.00000/" & tmp1(aa) & " as [PercentageOf" & tmparray(aa) & "],"
                                        Catch ex As Exception
                                            Console.WriteLine(ex.Message)
                                        End Try
                                    Next aa
                                    tmpstr = tmpstr.TrimEnd(",")

                                    ' tt is the number of rows that meet gReActualcond. It is the
                                    ' base for the count percentage below.
                                    tmp3 = "select COUNT(*) FROM [" & tabname & "] " & gReActualcond + ""
                                    Dim cmd2 As New OleDb.OleDbCommand(tmp3, con)
                                    Dim dr2 As OleDb.OleDbDataReader = cmd2.ExecuteReader
                                    dr2.Read()
                                    Dim tt As Long = dr2(0)
                                    dr2.Close()

                                    gReFirstFld = "[p_" + Cbo_AnalysisField.SelectedItem.ToString + "]"

                                    Dim tmp4 As String = gReFirstFld
                                    ' Strips the brackets, any leading quote and all spaces to
                                    ' make alias text. For example, "[p_Cust Name]" becomes
                                    ' "p_CustName", which gives the aliases ClassifyOn_p_CustName,
                                    ' CountOfp_CustName and PercentageOfp_CustName.
                                    tmp4 = tmp4.TrimStart("[")
                                    tmp4 = tmp4.TrimEnd("]")
                                    tmp4 = tmp4.TrimStart("'")
                                    tmp4 = tmp4.Replace(" ", "")


                                    If tmpstr = "" Then
                                        ' isnull returns a non-null true or false for each row, so
                                        ' COUNT counts every row of a group, blanks included. The
                                        ' percentage is that count out of tt; for example, 10 rows
                                        ' out of 40 gives 25. Groups are listed in descending
                                        ' order of the classify field.
                                        tmp2 = "select  " & gReFirstFld & " as ClassifyOn_" & tmp4 & ",COUNT(isnull(" & gReFirstFld + ")) as CountOf" & tmp4 & ",COUNT(isnull(" + gReFirstFld & "))*100.00000/" & tt & ".00000    as PercentageOf" & tmp4 & " FROM [" & tabname & "] " + gReActualcond & " group by " & gReFirstFld & " order by " + gReFirstFld & " Desc"
                                    Else
                                        ' Same as the query above, with the sum and percentage
                                        ' columns from tmpstr added for each summed field.
                                        tmp2 = "select  " & gReFirstFld & " as ClassifyOn_" & tmp4 & ",COUNT(isnull(" & gReFirstFld + ")) as CountOf" & tmp4 & ",COUNT(isnull(" + gReFirstFld & "))*100.00000/" & tt & ".00000    as PercentageOf" & tmp4 & "," & tmpstr & " FROM [" & tabname & "] " + gReActualcond & " group by " & gReFirstFld & " order by " + gReFirstFld & " Desc"
                                    End If

                                Catch ex As Exception
                                    ' If building the query fails, tmp2 stays Nothing, so the step
                                    ' below is skipped and no dialog opens.
                                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Finally
                                    con.Close()
                                End Try
                                If tmp2 IsNot Nothing Then
                                    Try
                                        ' If this fails, an error is shown and the dialog is not
                                        ' opened.
                                        cDs = FillDataset(tmp2, CommandType.Text, Nothing)
                                        If cDs.Tables(0).Rows.Count <> 0 Then
                                            frmR4.DataGridView1.DataSource = cDs.Tables(0)
                                        End If

                                        ' Opens the grid modally with the summary. The code
                                        ' continues only after the user closes it.
                                        frmR4.ShowDialog()
                                    Catch ex As Exception
                                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End Try
                                End If
                                tabname = OldSheetName
                            End If

                        Catch ex As Exception

                        End Try
                    End If

                End If
                ' Runs after both the plain export and the optional columnar and summary steps. It
                ' fits column widths once more and leaves A1 selected.
                Globals.ThisAddin.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddin.Application.ActiveSheet.Cells(1, 1).Select()
                ' This form is closed before the helper grid is hidden and disposed. The Finally
                ' block below disposes the helper grid on every exit path as well.
                Me.Close()
                frmR4.Hide()
                frmR4.Dispose()
                Me.Cursor = Cursors.Default
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Cursor = Cursors.Default
        Finally
            If frmR4 IsNot Nothing Then frmR4.Dispose()
        End Try
    End Sub

End Class
