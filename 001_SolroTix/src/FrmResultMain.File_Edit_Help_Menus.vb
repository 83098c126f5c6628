' Menu handlers for the result form that display, export and format the result table held in
' cDs.Tables(0). Save As reads the file name and extension the dialog leaves in shared values and
' passes the table to ExportCSV with a tab or comma separator, while the Excel menu copies the
' same table cell by cell into a new worksheet and then closes the form. Copy, select-all and the
' number and date format menus act on DataGridView1 directly, and the format menus pick columns by
' their Tag. ExportFiles numbers the rows in an added SC_NO column before handing the table to the
' Excel export, and ExportCSV leaves that column out by name. Option Compare Text makes every
' string "=" and "<>" here case-insensitive.
Option Compare Text
Imports Microsoft.Office.Core
Imports System.IO
Imports Microsoft.Office.Interop
Partial Public Class FrmResultMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' On an empty table it shows a message and returns an empty string. Otherwise it collapses the
    ''' table in place, binds it to the grid and returns the DataSet itself, so callers get
    ''' different types on the two paths.
    ''' </summary>
    Public Function PerodicityCheck_result()

        If cDs.Tables(0).Rows.Count = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            Return String.Empty
        Else


            Dim rowCount As Integer = cDs.Tables(0).Rows.Count
            Dim columnCount As Integer = cDs.Tables(0).Columns.Count

            If rowCount = 0 Then


            End If

            ' Each "Above+1" row takes its first three columns from the row above. The loop runs
            ' downward, so a run of markers all inherit the first unmarked value: A, Above+1,
            ' Above+1 becomes A, A, A. Row 0 has no row above and is never replaced.
            For i = 1 To rowCount - 1

                If cDs.Tables(0).Rows(i)(0) = "Above+1" Then
                    cDs.Tables(0).Rows(i)(0) = cDs.Tables(0).Rows(i - 1)(0)
                    cDs.Tables(0).Rows(i)(1) = cDs.Tables(0).Rows(i - 1)(1)
                    cDs.Tables(0).Rows(i)(2) = cDs.Tables(0).Rows(i - 1)(2)
                End If
            Next i


            rowCount = rowCount - 1

' Drops each row whose first column equals the previous row's, so one row is left per run of equal
' values: A, A, B, A leaves A, B, A. After each RemoveAt the later rows shift, which is why the
' scan restarts from the top.
Repeat:

            For i = 0 To cDs.Tables(0).Rows.Count - 2
                If cDs.Tables(0).Rows(i + 1)(0) = cDs.Tables(0).Rows(i)(0) Then
                    cDs.Tables(0).Rows.RemoveAt(i + 1)
                    GoTo Repeat
                End If
            Next i


' Rows still reading "Above+1" here can only come from a marked first row, since later markers
' were overwritten above. The bound Count - 2 means the last row is never checked.
Repeat1:
            For i = 0 To cDs.Tables(0).Rows.Count - 2
                If cDs.Tables(0).Rows(i)(0) = "Above+1" Then
                    cDs.Tables(0).Rows.RemoveAt(i)
                    GoTo Repeat1
                End If
            Next i

            ' Both loops above remove a row only while at least two rows exist, so at least one
            ' row is left and this removal of the final row can empty the table.
            cDs.Tables(0).Rows.RemoveAt(cDs.Tables(0).Rows.Count - 1)
            DataGridView1.DataSource = cDs.Tables(0)
            Return cDs
        End If


    End Function
    ''' <summary>
    ''' TopMost is turned off before the modal dialog opens so this form does not stay above it.
    ''' </summary>
    Private Sub MenuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSaveAs.Click
        TopMost = False
        Dim FrmSaveas As New FrmSaveAs
        FrmSaveas.ShowDialog()
        ' The dialog hands back its choice through these shared values, which are read only after
        ' ShowDialog returns.
        Dim pcurFile As String = SavaAsFilename
        Dim pcurFileExt As String = SaveAsFileExt
        ' Cancel leaves no file name: nothing is written and no message is shown.
        If pcurFile = Nothing Then Exit Sub
        ' "txt" in any letter case gives a tab-separated file, and any other extension, csv
        ' included, gets commas.
        If (Microsoft.VisualBasic.LCase(pcurFileExt) = "txt") Then


            Try

                ' If the write throws, the success message is skipped and the error is shown.
                ExportCSV(cDs.Tables(0).AsDataView.Table, SavaAsFilename, vbTab)
                MessageBox.Show("File Saved Successfully", "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)

            Catch ex As Exception
                MessageBox.Show(ex.Message, "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            End Try

        Else

            Try


                ExportCSV(cDs.Tables(0).AsDataView.Table, SavaAsFilename, ",")
                MessageBox.Show("File Saved Successfully", "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)

            Catch ex As Exception
                MessageBox.Show(ex.Message, "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            End Try

        End If

    End Sub
    ''' <summary>
    ''' Writes a header line and then one line per row, skipping any column named sc_no in any case.
    ''' FrmNavigate.HasNextExportColumn decides from the table and the column ordinal whether a
    ''' separator follows, so no separator is left after the last exported column. The StreamWriter
    ''' overwrites an existing file.
    ''' </summary>
    Public Sub ExportCSV(ByVal Table As DataTable, ByVal Location As String, Optional ByVal Delemeter As String = ",")

        Using SWriter As System.IO.StreamWriter = New StreamWriter(Location)
            For Each vDataColumn As DataColumn In Table.Columns
                If LCase(vDataColumn.ColumnName) <> "sc_no" Then


                    SWriter.Write(vDataColumn.ColumnName.ToString())
                    ' A separator is written only when another exported column follows.
                    If FrmNavigate.HasNextExportColumn(Table, vDataColumn.Ordinal) Then
                        SWriter.Write(Delemeter)
                    End If
                End If
            Next
            SWriter.WriteLine()
            For Each DataRow As DataRow In Table.Rows
                For Each DataColumns As DataColumn In Table.Columns
                    If LCase(DataColumns.ColumnName) <> "sc_no" Then
                        ' DBNull values fail this test and fall to the text branch, where ToString
                        ' writes them as empty fields.
                        If DataRow(DataColumns).GetType() Is GetType(Date) Then
                            ' Dates are written as a two-digit day, the full month name and a
                            ' four-digit year, so they look the same whatever the grid's date
                            ' format is.
                            SWriter.Write(CDate(DataRow(DataColumns)).ToString("dd MMMM yyyy"))
                        Else
                            Dim myString As String = DataRow(DataColumns).ToString()
                            ' Values containing a carriage return, the separator or a double
                            ' quote are quoted, with inner quotes doubled.
                            If myString.Contains(vbCr) OrElse myString.Contains(Delemeter) OrElse myString.Contains("""") Then
                                ' With a comma separator, the value He said "hi" is written as "He
                                ' said ""hi""". A value that holds only a line feed and no
                                ' carriage return is written unquoted.
                                SWriter.Write("""" & myString.Replace("""", """""") & """")
                            Else
                                SWriter.Write(DataRow(DataColumns).ToString())
                            End If

                        End If


                        If FrmNavigate.HasNextExportColumn(Table, DataColumns.Ordinal) Then
                            SWriter.Write(Delemeter)
                        End If
                    End If

                Next
                SWriter.WriteLine()
            Next
            SWriter.Close()
        End Using
    End Sub

    ''' <summary>
    ''' A grid with no rows stops here before any sheet is created. Worksheets.Add makes the new
    ''' sheet active, so each later ActiveSheet call writes to the sheet placed after AVSheet.
    ''' </summary>
    Private Sub MenuExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuExcel.Click
        If DataGridView1.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim xlWorkSheet As Object = objExcel.ActiveWorkbook.Worksheets
        Dim xlWorkSheetAfter As Object = xlWorkSheet.Add(After:=objWorkBook.Sheets(AVSheet))



        Dim SheetName As String

        SheetName = GFName
        ' ListOfSheetNames maps GFName to a sheet name. If the lookup or the rename fails, for
        ' example on a name already in use, the error is swallowed and the sheet keeps Excel's
        ' default name.
        Try
            Dim newWorksheet As String = ListOfSheetNames(SheetName)
            Globals.ThisAddIn.Application.ActiveSheet.Name = newWorksheet
        Catch
        End Try


        ' Row 1 gets every column name, SC_NO included, unlike the text export. Data starts in row
        ' 2, and Excel's one-based cells put table row 0, column 0 in A2.
        For i = 0 To cDs.Tables(0).Columns.Count - 1
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = cDs.Tables(0).Columns(i).ToString
        Next

        For j = 0 To cDs.Tables(0).Rows.Count - 1
            For i = 0 To cDs.Tables(0).Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = cDs.Tables(0).Rows(j).Item(i)
            Next
        Next


        ' Tab colour, fitted column widths and top-left alignment are applied to the used range
        ' after all values are written.
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        ' EnableDisableMenuAfterExcelView still runs after Close returns, so it must not rely on
        ' this form staying open.
        Me.Close()
        EnableDisableMenuAfterExcelView()
    End Sub
    ''' <summary>
    ''' Copies the whole grid in the grid's own clipboard formats. Passing True keeps the data on
    ''' the clipboard after the application exits, and the progress bar is ended on both the success
    ''' and the error path.
    ''' </summary>
    Private Sub MenuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCopy.Click
        Try
            STartProgressBar()

            DataGridView1.SelectAll()
            Dim dataObj As DataObject = DataGridView1.GetClipboardContent
            System.Windows.Forms.Clipboard.SetDataObject(dataObj, True)
            DataGridView1.ClearSelection()
            EndProgressBar()
        Catch eX As Exception
            EndProgressBar()
            MessageBox.Show(eX.Message, "eCAAT", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try


    End Sub


    ''' <summary>
    ''' Columns are named from each grid column's Name, not its header text, and get the default
    ''' String type, so cell values are stored as strings. Any exception, such as two grid columns
    ''' with the same name, returns Nothing rather than a partial table.
    ''' </summary>
    Public Function DataGridViewToDataTable(ByVal dtg As DataGridView, Optional ByVal DataTableName As String = "myDataTable") As System.Data.DataTable
        Try
            DataGridViewToDataTable = New System.Data.DataTable(DataTableName)
            Dim dc As DataColumn
            Dim dr As DataRow
            Dim ColCount As Integer = dtg.ColumnCount - 1
            For Each c As DataGridViewColumn In dtg.Columns
                dc = New DataColumn
                dc.ColumnName = c.Name
                DataGridViewToDataTable.Columns.Add(dc)
            Next
            For Each Drow As DataGridViewRow In dtg.Rows
                dr = DataGridViewToDataTable.NewRow()
                For c As Integer = 0 To ColCount
                    dr(c) = Drow.Cells(c).Value
                Next c
                DataGridViewToDataTable.Rows.Add(dr)
            Next Drow
        Catch ex As Exception
            DataGridViewToDataTable = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Sorting is turned off while the grid switches to full-row multi-selection and is restored
    ''' afterwards. The rows are then selected again so the selection stays in place after the sort
    ''' modes change.
    ''' </summary>
    Private Sub MenuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectAll.Click

        For Each c As DataGridViewColumn In DataGridView1.Columns

            c.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        DataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DataGridView1.MultiSelect = True

        DataGridView1.SelectAll()

        For Each c As DataGridViewColumn In DataGridView1.Columns
            c.SortMode = DataGridViewColumnSortMode.Automatic
        Next

        DataGridView1.SelectAll()

    End Sub

    ''' <summary>
    ''' The sampling form's grid is bound to the same DataTable object, not a copy, so changes made
    ''' there show up in cDs.
    ''' </summary>
    Private Sub MenuSampling_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSampling.Click
        TopMost = False
        Dim FrmExtractSampling As New FrmExtractSamplingSize
        FrmExtractSampling.DataGridView1.DataSource = cDs.Tables(0)
        FrmExtractSampling.ShowDialog()
    End Sub
    ''' <summary>
    ''' A missing or unreadable help file is ignored without any message. The Index and Search
    ''' handlers below differ only in the navigator they pass.
    ''' </summary>
    Private Sub MenuHelpContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHelpContents.Click
        Try
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.TableOfContents, "")
        Catch ex As Exception
            'continue
        End Try
    End Sub
    Private Sub MenuHelpIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHelpIndex.Click
        Try
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Index, "")
        Catch ex As Exception
            'continue
        End Try
    End Sub

    Private Sub MenuHelpSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHelpSearch.Click
        Try
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Find, "")
        Catch ex As Exception
            'continue
        End Try
    End Sub
    Private Sub MenuFAQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFAQ.Click
        ' The address opens in the shell's default handler, and a failure to start it is not
        ' caught here.
        System.Diagnostics.Process.Start("https://www.vendor.example/softcaat/faq.html")
    End Sub
    Private Sub MenuSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSupport.Click
        System.Diagnostics.Process.Start("https://www.vendor.example/softcaat/online.html")
    End Sub
    Private Sub MenuFeedBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFeedback.Click
        System.Diagnostics.Process.Start("https://www.vendor.example/softcaat/feedback.html")
    End Sub
    Private Sub MenuContactUs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuContactUs.Click
        System.Diagnostics.Process.Start("https://www.vendor.example/softcaat/contact.html")
    End Sub
    Private Sub MenuAboutUs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAboutUs.Click
        Dim Frmabout As New FrmUs
        Frmabout.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
        Frmabout.Dispose()
    End Sub

    Private Sub MenuClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuClose.Click
        DialogResult = System.Windows.Forms.DialogResult.None
        Close()
        GC.Collect()
    End Sub
    Private Sub MnuDecimal0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDecimal0.Click
        ' The first argument picks a case in NumericSettings (0, 1 or 2). The second becomes
        ' ThouSep, where 1 converts to True and turns on grouping.
        NumericSettings(0, 0)
    End Sub
    Private Sub MnuDecimal0Comma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDecimal0Comma.Click
        NumericSettings(0, 1)
    End Sub
    Private Sub MnuDecimal2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDecimal2.Click
        NumericSettings(1, 0)
    End Sub
    Private Sub MnuDecimal2Comma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDecimal2Comma.Click
        NumericSettings(1, 1)
    End Sub
    Private Sub MnuDecimal3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDecimal3.Click
        NumericSettings(2, 0)
    End Sub
    Private Sub MnuDecimal3Comma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDecimal3Comma.Click
        NumericSettings(2, 1)
    End Sub
    Private Sub MnuDate1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDate1.Click
        ' Quoting the separators keeps them literal. An unquoted '/' would be replaced by the
        ' current culture's date separator.
        DateSettings("dd' 'MMM' 'yyyy")
    End Sub
    Private Sub MnuDate2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDate2.Click
        DateSettings("dd'-'MM'-'yyyy")
    End Sub
    Private Sub MnuDate3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDate3.Click
        DateSettings("MM'-'dd'-'yyyy")
    End Sub
    Private Sub MnuDate4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDate4.Click
        DateSettings("dd'/'MM'/'yyyy")
    End Sub
    ''' <summary>
    ''' Only columns tagged "D", in either case, are changed, and only their display format changes,
    ''' not the stored values. The format takes effect only for cells whose values are dates.
    ''' </summary>
    Private Sub DateSettings(ByVal DateFormat As String)
        For Each Col As DataGridViewColumn In DataGridView1.Columns

            If Col.Tag = "D" Then 'Date Type
                DataGridView1.Columns(Col.Index).DefaultCellStyle.Format = DateFormat

            End If

        Next

    End Sub
    ''' <summary>
    ''' Applies to columns tagged "N" or "c", in either case. '#' placeholders show no leading
    ''' zeros, so a zero shows as blank. Any comma between placeholders turns on the culture's own
    ''' grouping, so 1234.56 shows as 1,235 with Case 0 and 1,234.6 with Case 1. A value other than
    ''' 0, 1 or 2 leaves the format unchanged.
    ''' </summary>
    Private Sub NumericSettings(ByVal DecimalPlaces As Single, ByVal ThouSep As Boolean)
        For Each Col As DataGridViewColumn In DataGridView1.Columns

            If Col.Tag = "N" Or Col.Tag = "c" Then 'Decimal Type
                Select Case DecimalPlaces
                    Case 0
                        If ThouSep = False Then
                            DataGridView1.Columns(Col.Index).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView1.Columns(Col.Index).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Case 1
                        If ThouSep = False Then
                            DataGridView1.Columns(Col.Index).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView1.Columns(Col.Index).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Case 2
                        If ThouSep = False Then
                            DataGridView1.Columns(Col.Index).DefaultCellStyle.Format = "#########.##"
                        Else
                            DataGridView1.Columns(Col.Index).DefaultCellStyle.Format = "##,##,##,###.##"
                        End If

                End Select


            End If

        Next

    End Sub

    ''' <summary>
    ''' Builds a fixed .xls path under pfFolderPath, resets the file to empty, numbers the rows and
    ''' passes the table to ExportToExcel_New. Every step swallows its own errors, so a failure
    ''' anywhere shows no message.
    ''' </summary>
    Public Sub ExportFiles(ByVal ResultTable As DataSet)
        Dim pcurrentfile = pfFolderPath & "\PRISAREX\eCAAT"
        Try


            ' Trailing backslashes are trimmed so that exactly one separator joins the folder and
            ' the file name.
            pcurrentfile = pcurrentfile.TrimEnd("\")
            pcurrentfile = pcurrentfile & "\" & "Prisarex.xls"

            Try

                System.IO.File.Delete(pcurrentfile)

            Catch ex As Exception

            End Try

            ' The file exists here only if the earlier delete failed, and then a second delete is
            ' tried, whose error falls to the outer Catch. Otherwise an empty file is created and
            ' its handle is released at once by Dispose.
            If Not System.IO.File.Exists(pcurrentfile) Then
                Try
                    System.IO.File.Create(pcurrentfile).Dispose()
                Catch
                End Try
            Else
                File.Delete(pcurrentfile)
            End If
        Catch
        End Try
        Try
            ' The column is added to the caller's DataSet. On a second call with the same table
            ' the Add throws, and the outer Catch then skips the numbering entirely.
            ResultTable.Tables(0).Columns.Add("SC_NO", GetType(Long))
            Dim pIndex As Integer = 0
            Dim pIndex1 As Integer = 0
            Dim pIndex2 As Integer = 0

            For j = 0 To ResultTable.Tables(0).Columns.Count - 1
                If ResultTable.Tables(0).Columns(j).ColumnName = "SC_NO" Then
                    pIndex2 = j
                End If
            Next
            ' Rows are numbered 1 to N in their current order, and a failed assignment skips only
            ' that row.
            For i = 0 To ResultTable.Tables(0).Rows.Count - 1
                Try
                    ResultTable.Tables(0).Rows(i)(pIndex2) = i + 1
                Catch

                End Try
            Next
        Catch ex As Exception

        End Try
        Try
            ' AsDataView.Table gives back the same table, so the export sees the SC_NO column
            ' added above, and any export error is ignored.
            ExportToExcel_New(ResultTable.Tables(0).AsDataView.Table, pcurrentfile)

        Catch
        End Try

    End Sub

End Class
