' Exports the result grid to a new worksheet in the active Excel workbook and handles the form's
' menu commands for closing, copying, selecting and showing help. Export writes headers from
' cDs.Tables(0) into row 1, pastes the grid's cell text through the clipboard starting at A2, then
' formats the sheet through the application's ActiveSheet and closes the form. MenuCopy_Click
' relies on DataGridViewToDataTable to snapshot the grid before building tab-separated text.
' Option Compare Text makes the string comparisons here, such as the type-name checks in Export,
' case-insensitive.
Option Compare Text

Partial Public Class FrmAnaKeyFieldStratisficationResult
    Inherits System.Windows.Forms.Form

    '===================================================================================================================================================================================================================================
    'Sample vb code to export form contents to Excel
    '===================================================================================================================================================================================================================================

    Sub Export()

        ' An empty grid only shows the message; the form still closes at the end of the Sub.
        If DataGridView1.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else

            ' The new sheet is added after objWorkBook.Sheets(AVSheet), and Excel makes it the
            ' active sheet, which is why the rest of Export works through ActiveSheet.
            Dim pt As Object = objExcel.ActiveWorkbook.Worksheets
            Dim excel_sheet As Object = pt.Add(After:=objWorkBook.Sheets(AVSheet))
            Dim sheetname As String = GFName + "_" + tabname.TrimEnd(CType("$", Char))
            ' If naming fails, the empty Catch leaves Excel's default sheet name in place.
            Try
                Dim retsheetname As String = ListOfSheetNames(sheetname)
                Globals.ThisAddIn.Application.ActiveSheet.Name = retsheetname
            Catch
            End Try

            'Column headers are printed in row 1
            For colcount As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                ' Headers come from cDs.Tables(0), not from the grid, so its column order must
                ' match the grid's for headers to sit over the pasted data.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, colcount + 1) = cDs.Tables(0).Columns(colcount).ToString
            Next


            ' Grid column indexes are sorted by value type: String and Char get no list, Decimal
            ' goes into IntegerColumns and every other type into DecimalColumns. The indexes are
            ' zero-based and get +1 when used as Excel columns.
            Dim DecimalColumns As New ArrayList
            Dim IntegerColumns As New ArrayList
            Try
                For x As Integer = 0 To DataGridView1.Columns.Count - 1
                    Dim colType As Type = DataGridView1.Columns(x).ValueType
                    If colType.Name = "String" Or colType.Name = "Char" Then

                    ElseIf colType.Name = "Decimal" Then
                        IntegerColumns.Add(DataGridView1.Columns(x).Index)
                    Else
                        DecimalColumns.Add(DataGridView1.Columns(x).Index)
                    End If
                Next
            Catch ex As Exception

            End Try

            'Select the active sheet created to paste the result

            excel_sheet = Globals.ThisAddIn.Application.ActiveSheet

            'Column headers are formatted as Bold fonts
            Dim Missing As Object = System.Reflection.Missing.Value
            ' Missing.Value fills the optional second argument of the late-bound Range call.
            excel_sheet.Range("A1", Missing).EntireRow.Font.Bold = True

            ' Headers are left out of the copied text because row 1 already holds them.
            DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            DataGridView1.SelectAll()
            Dim result As String = TryCast(DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
            ' STEP 3 copy your gridview to the clipboard.
            Clipboard.SetText(result, TextDataFormat.UnicodeText)
            ' The paste area runs from A2 to the last grid column and row count plus one; for 3
            ' columns and 10 rows it is "A2:C11".
            excel_sheet.Range("A2:" & ConvertToLetter(DataGridView1.ColumnCount) & DataGridView1.RowCount + 1, Missing).Select()
            excel_sheet.Paste()
            ' The clipboard is cleared after pasting, so the copied grid text does not stay there.
            Clipboard.Clear()

            '================================================================================================================================================
            'Following Code reduces the column width to fit the contents.
            '-------------------------------------------------------------------------------------------------------

            temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)

            ' The interop reference is released here; the formatting that follows goes through
            ' ActiveSheet, not excel_sheet.
            releaseObject1(excel_sheet)
            'set the tab color of the sheet
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

            'auto fit all columns
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            ' Column A is set to left alignment, but a later loop can switch it to right if its
            ' index is in either numeric list.
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            Try
                For I As Integer = 0 To DecimalColumns.Count - 1
                    ' Each column listed in DecimalColumns is selected and right-aligned; errors
                    ' are swallowed so one bad column stops the loop without failing the export.
                    Globals.ThisAddIn.Application.ActiveSheet.columns(DecimalColumns(I) + 1).select
                    Globals.ThisAddIn.Application.Selection.entirecolumn.select
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                Next
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
            Catch ex As Exception

            End Try

            Try
                For I As Integer = 0 To IntegerColumns.Count - 1
                    ' Columns in IntegerColumns are right-aligned and given the workbook's "Comma"
                    ' style.
                    Globals.ThisAddIn.Application.ActiveSheet.columns(IntegerColumns(I) + 1).select
                    Globals.ThisAddIn.Application.Selection.entirecolumn.select
                    Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
                    Globals.ThisAddIn.Application.Selection.Style = "Comma"
                Next
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
            Catch ex As Exception

            End Try
            'freeze top row
            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select
            ' With row 2 selected, freezing panes locks row 1, keeping headers visible while
            ' scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

            'Column headers are formatted as Bold fonts
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
            ' Header row alignment is set last, so it overrides the right alignment applied to
            ' whole numeric columns above.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit

            '================================================================================================================================================
        End If
        Me.Close()

    End Sub

    ''' <summary>
    ''' Maps a 1-based column number to its Excel letters, for 1 to 702 (A to ZZ); anything else
    ''' returns "-". For 28: num becomes 27, 27 \ 26 = 1 gives "A" and 27 Mod 26 = 1 gives "B", so
    ''' "AB"; for 702, 701 \ 26 = 26 gives "Z" and 701 Mod 26 = 25 gives "Z", so "ZZ".
    ''' </summary>
    Private Function ConvertToLetter(ByVal num As Integer) As String
        num = num - 1
        If num < 0 Or num >= 702 Then Return "-"
        If num < 26 Then
            Return Chr(num + 65)
        Else
            Return Chr(num \ 26 + 64) & Chr(num Mod 26 + 65)
        End If
    End Function

    ''' <summary>
    ''' Releases a COM reference; GC.Collect in Finally runs whether or not the release throws.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Closes the form, then forces a garbage collection.
    ''' </summary>
    Private Sub MenuClose_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuClose.Click
        Me.Close()
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Puts the grid on the clipboard as tab-separated text: one header line of column names, then
    ''' one line per row. Nothing is copied if the grid cannot be converted.
    ''' </summary>
    Private Sub MenuCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCopy.Click
        Dim dtgToDatatable As New DataTable()
        dtgToDatatable = Me.DataGridViewToDataTable(DataGridView1, GFName)
        If dtgToDatatable Is Nothing Then Exit Sub
        Dim TextToCopy As String = ""
        'add column headers
        For Each col As DataColumn In dtgToDatatable.Columns
            ' The last column is found by reference comparison, so it gets a line break instead of
            ' a tab.
            If col Is dtgToDatatable.Columns(dtgToDatatable.Columns.Count - 1) Then
                TextToCopy = TextToCopy & col.ColumnName & vbNewLine
            Else
                TextToCopy = TextToCopy & col.ColumnName & vbTab
            End If
        Next

        'add the contents of the datagridview;
        Dim i As Integer = 0
        For Each row As DataRow In dtgToDatatable.Rows
            ' Rows are read by the running index i, which keeps pace with the For Each loop.
            Dim itemArray As Object() = dtgToDatatable.Rows(i).ItemArray

            For index As Integer = 0 To itemArray.Length - 1
                If index = itemArray.Length - 1 Then
                    TextToCopy = TextToCopy & itemArray(index)
                Else
                    TextToCopy = TextToCopy & itemArray(index) & vbTab
                End If
            Next
            TextToCopy = TextToCopy & vbNewLine
            i = i + 1
        Next
        Clipboard.SetText(TextToCopy)
    End Sub
    ''' <summary>
    ''' Copies every grid row, cell by cell, into a new table named DataTableName, using the grid's
    ''' column Names. The columns are created with the DataColumn default type, String. Any
    ''' exception makes the function return Nothing, which callers must check.
    ''' </summary>
    Public Function DataGridViewToDataTable(ByVal dtg As DataGridView, Optional ByVal DataTableName As String = "myDataTable") As DataTable
        Try
            Dim dt As DataTable
            Dim dr As DataRow
            dt = New DataTable(DataTableName)
            For col As Integer = 0 To dtg.ColumnCount - 1
                Dim column As DataColumn = New DataColumn()
                column.ColumnName = dtg.Columns(col).Name
                dt.Columns.Add(column)
            Next
            For Each dtgRow As DataGridViewRow In dtg.Rows
                dr = dt.NewRow()
                For col As Integer = 0 To dtg.ColumnCount - 1
                    dr(col) = dtgRow.Cells(col).Value
                Next
                dt.Rows.Add(dr)
            Next
            Return dt
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Sorting is turned off around the switch to full-row multi-select, then every column is set
    ''' back to Automatic, whatever its earlier mode. The selection is made again afterwards.
    ''' </summary>
    Private Sub MenuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectAll.Click
        For Each cm As DataGridViewColumn In DataGridView1.Columns
            cm.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        DataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DataGridView1.MultiSelect = True
        DataGridView1.SelectAll()
        For Each cm As DataGridViewColumn In DataGridView1.Columns
            cm.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        DataGridView1.SelectAll()
    End Sub

    ''' <summary>
    ''' Opens gHelpFile at its table of contents; any error is ignored so a missing help file does
    ''' not stop the form.
    ''' </summary>
    Private Sub MenuHelpContent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHelpContent.Click
        Try
            Help.ShowHelp(Me, gHelpFile, HelpNavigator.TableOfContents, "")
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same as the contents handler but opens the help index.
    ''' </summary>
    Private Sub MenuHelpIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHelpIndex.Click
        Try
            Help.ShowHelp(Me, gHelpFile, HelpNavigator.Index, "")
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same as the contents handler but opens the help search page.
    ''' </summary>
    Private Sub MenuHelpSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHelpSearch.Click
        Try
            Help.ShowHelp(Me, gHelpFile, HelpNavigator.Find, "")
        Catch ex As Exception

        End Try
    End Sub
End Class
