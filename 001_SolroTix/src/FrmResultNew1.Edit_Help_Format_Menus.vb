' Implements the menu and chart-toolbar handlers of the result form, which all act on the grid
' DataGridView1 or the chart Chart2. The grid can be exported three ways: to a new worksheet in
' the running Excel session, to the clipboard as tab-separated text, or to a tab-separated file.
' Its numeric and date columns can be reformatted, chosen by each column's Tag. Shared settings
' and handles come from GlobalVariable1, such as the Excel workbook, the sheet name map, the help
' file and the Save As file name. That file name is read only after the FrmSaveAs dialog has
' closed.
Option Compare Text
Imports System.Resources
Imports WINCER_GRD
Imports SolroTix.My
Imports Microsoft.Office.Interop
Imports eCAATServer.ServerModule
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.IO
Imports Microsoft.Win32.TaskScheduler
Imports System.Net.Http

Partial Public Class FrmResultNew1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends the grid to Excel. Whether or not the grid had rows, the form closes and the menu
    ''' state is refreshed afterwards, because those two calls sit outside the If.
    ''' </summary>
    Private Sub MenuExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuExcel.Click
        If DataGridView1.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim oWorksheets As Object = GlobalVariable1.objExcel.ActiveWorkbook.Worksheets
            Dim oSheet As Object
            ' Excel makes a newly added sheet the active sheet, so every ActiveSheet reference
            ' below writes to this new sheet, which is placed after the sheet at index AVSheet.
            oSheet = oWorksheets.Add(After:=GlobalVariable1.objWorkBook.Sheets(GlobalVariable1.AVSheet))
            Dim sheetname As String
            sheetname = GlobalVariable1.GFName
            ' The sheet name is looked up by GFName. If the lookup or the rename throws, the error
            ' is swallowed and the sheet keeps the name Excel gave it.
            Try
                Dim str As String = GlobalVariable1.ListOfSheetNames(sheetname)
                Globals.ThisAddIn.Application.ActiveSheet.Name = str
            Catch
            End Try
            Dim j, i As Integer
            ' Excel cells are 1-based, and row 1 holds the grid's HeaderText values, so grid row j
            ' goes to sheet row j + 2; for example, grid cell (0, 0) lands in cell (2, 1).
            For i = 0 To DataGridView1.Columns.Count - 1
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, i + 1) = DataGridView1.Columns.Item(i).HeaderText.ToString
            Next
            For j = 0 To DataGridView1.Rows.Count - 1
                For i = 0 To DataGridView1.Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(j + 2, i + 1) = DataGridView1.Rows(j).Cells(i).Value
                Next
            Next
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            ' Alignment is set on UsedRange, so it covers only the header and data just written.
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        End If
        Me.Close()
        GlobalVariable1.EnableDisableMenuAfterExcelView()
    End Sub

    ''' <summary>
    ''' Builds tab-separated text with one line per row. Header names come from
    ''' DataGridViewToDataTable, which uses each grid column's Name, not its HeaderText.
    ''' </summary>
    Private Sub MenuCopy_Click(sender As System.Object, e As System.EventArgs) Handles MenuCopy.Click
        Dim dt As New DataTable
        dt = DataGridViewToDataTable(DataGridView1, GlobalVariable1.GFName)
        ' The conversion returns Nothing on any failure, and in that case the clipboard is left as
        ' it was.
        If dt Is Nothing Then Exit Sub
        Dim rws As String = ""
        Dim ToRw As Integer
        For Each dc As DataColumn In dt.Columns
            ' The last column is found by reference, so it ends the header line with a newline
            ' instead of a tab.
            If dc Is dt.Columns(dt.Columns.Count - 1) Then
                rws = rws + dc.ColumnName + vbNewLine
            Else
                rws = rws + dc.ColumnName + vbTab
            End If
        Next
        ToRw = 0
        ' ToRw advances in step with the loop, so dt.Rows(ToRw) is always the row currently being
        ' visited. For example, columns A and B with one row (1, 2) give "A<tab>B", newline,
        ' "1<tab>2", newline.
        For Each row As DataRow In dt.Rows
            Dim rwArray As Object() = dt.Rows(ToRw).ItemArray
            For x As Integer = 0 To rwArray.Length - 1
                If x = rwArray.Length - 1 Then
                    rws &= rwArray(x)
                Else
                    rws &= rwArray(x) & vbTab
                End If
            Next
            rws += vbNewLine
            ToRw += 1
        Next
        Clipboard.SetText(rws)

    End Sub

    ''' <summary>
    ''' Copies a grid into a new DataTable with one DataColumn per grid column, named by the
    ''' column's Name and using the default DataColumn type. Cells are copied by position. Any
    ''' exception makes it return Nothing, so callers must check for that.
    ''' </summary>
    Function DataGridViewToDataTable(ByVal dtg As DataGridView, Optional ByVal DataTableName As String = "myDataTable") As DataTable
        Try
            Dim dt As New DataTable(DataTableName)
            Dim Dr As DataRow
            ' The column count is taken once before the loops, and cell index x matches DataColumn
            ' index x because the columns were added in grid order.
            Dim end_int As Integer = dtg.ColumnCount - 1
            Dim temp_Col As DataColumn
            For Each tmp_Col As DataGridViewColumn In dtg.Columns

                temp_Col = New DataColumn()
                temp_Col.ColumnName = tmp_Col.Name
                dt.Columns.Add(temp_Col)
            Next
            For Each tmp_Row As DataGridViewRow In dtg.Rows
                Dr = dt.NewRow
                For x As Integer = 0 To end_int

                    Dr(x) = tmp_Row.Cells(x).Value

                Next
                dt.Rows.Add(Dr)
            Next
            Return dt

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Selects every row as full rows. Sorting is switched off for each column while the selection
    ''' mode changes, then set back to Automatic so the headers sort again, and SelectAll runs once
    ''' more after that.
    ''' </summary>
    Private Sub MenuSelectAll_Click(sender As System.Object, e As System.EventArgs) Handles MenuSelectAll.Click
        For Each col As DataGridViewColumn In DataGridView1.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        DataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DataGridView1.MultiSelect = True
        DataGridView1.SelectAll()
        For Each col As DataGridViewColumn In DataGridView1.Columns
            col.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        DataGridView1.SelectAll()
    End Sub

    Private Sub MenuSampling_Click(sender As System.Object, e As System.EventArgs) Handles MenuSampling.Click

    End Sub

    Private Sub MenuHelpContents_Click(sender As Object, e As EventArgs) Handles MenuHelpContents.Click
        Try
            ' ShowHelp opens gReHelpFile at its table of contents. Failures, such as a missing
            ' help file, are caught and ignored, as they are in the Index and Search handlers
            ' below.
            System.Windows.Forms.Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.TableOfContents, "")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MenuHelpIndex_Click(sender As Object, e As EventArgs) Handles MenuHelpIndex.Click
        Try
            System.Windows.Forms.Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Index, "")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MenuHelpSearch_Click(sender As Object, e As EventArgs) Handles MenuHelpSearch.Click
        Try
            System.Windows.Forms.Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Find, "")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub MenuFAQ_Click(sender As Object, e As EventArgs) Handles MenuFAQ.Click
        ' Process.Start hands the web address to the shell, which opens it in the default browser.
        ' The next three handlers do the same.
        Process.Start("https://www.vendor-site.example/product/faq.html")
    End Sub

    Private Sub MenuSupport_Click(sender As Object, e As EventArgs) Handles MenuSupport.Click
        Process.Start("https://www.vendor-site.example/product/online.html")
    End Sub

    Private Sub MenuFeedBack_Click(sender As Object, e As EventArgs) Handles MenuFeedback.Click
        Process.Start("https://www.vendor-site.example/product/feedback.html")
    End Sub

    Private Sub MenuContactUs_Click(sender As Object, e As EventArgs) Handles MenuContactUs.Click
        Process.Start("https://www.vendor-site.example/product/contact.html")
    End Sub

    Private Sub MenuAboutUs_Click(sender As Object, e As EventArgs) Handles MenuAboutUs.Click
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' after the dialog returns.
        Dim help As New FrmUs
        help.ShowDialog()
        help.Dispose()
    End Sub

    Private Sub MenuClose_Click(sender As Object, e As EventArgs) Handles MenuClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Each decimal item passes a Case selector from 0 to 2 to NumericSettings, and that number is
    ''' the count of digits after the point. So the Decimal2 items give 1 digit and the Decimal3
    ''' items give 2.
    ''' </summary>
    Private Sub MnuDecimal0_Click(sender As Object, e As EventArgs) Handles MenuDecimal0.Click
        NumericSettings(0, False)
    End Sub

    Private Sub MnuDecimal0Comma_Click(sender As Object, e As EventArgs) Handles MenuDecimal0Comma.Click
        NumericSettings(0, True)
    End Sub

    Private Sub MnuDecimal2_Click(sender As Object, e As EventArgs) Handles MenuDecimal2.Click
        NumericSettings(1, False)
    End Sub

    Private Sub MnuDecimal2Comma_Click(sender As Object, e As EventArgs) Handles MenuDecimal2Comma.Click
        NumericSettings(1, True)
    End Sub

    Private Sub MnuDecimal3_Click(sender As Object, e As EventArgs) Handles MenuDecimal3.Click
        NumericSettings(2, False)
    End Sub

    Private Sub MnuDecimal3Comma_Click(sender As Object, e As EventArgs) Handles MenuDecimal3Comma.Click
        NumericSettings(2, True)
    End Sub

    Private Sub MnuDate1_Click(sender As Object, e As EventArgs) Handles MenuDate1.Click
        ' The separators are quoted so they are written as literal characters; an unquoted "/"
        ' would be replaced by the culture's date separator.
        DateSettings("dd' 'MMM' 'yyyy")
    End Sub

    Private Sub MnuDate2_Click(sender As Object, e As EventArgs) Handles MenuDate2.Click
        DateSettings("dd'-'MM'-'yyyy")
    End Sub

    Private Sub MnuDate3_Click(sender As Object, e As EventArgs) Handles MenuDate3.Click
        DateSettings("MM'-'dd'-'yyyy")
    End Sub

    Private Sub MnuDate4_Click(sender As Object, e As EventArgs) Handles MenuDate4.Click
        DateSettings("dd'/'MM'/'yyyy")
    End Sub

    ''' <summary>
    ''' Changes only the display format of columns tagged "D". Under Option Compare Text, "d" also
    ''' matches, and a column with no Tag compares as empty and is skipped. The format affects only
    ''' formattable values such as DateTime; text values are shown as stored.
    ''' </summary>
    Private Sub DateSettings(DateFormat As String)
        For Each col As DataGridViewColumn In DataGridView1.Columns
            If col.Tag = "D" Then
                DataGridView1.Columns(col.Index).DefaultCellStyle.Format = DateFormat
            End If
        Next
    End Sub
    ''' <summary>
    ''' Applies to columns tagged "N" or "c", matched case-insensitively under Option Compare Text.
    ''' "#" placeholders drop insignificant zeros, so 0 shows as blank and 2.50 with two decimals
    ''' shows "2.5". A comma between placeholders turns on the culture's grouping, so 1234567.891
    ''' with two decimals shows "1,234,567.89" under 3-digit grouping.
    ''' </summary>
    Private Sub NumericSettings(DecimalPlaces As Single, ThouSep As Boolean)

        For Each col As DataGridViewColumn In DataGridView1.Columns
            If col.Tag = "N" Or col.Tag = "c" Then
                Select Case DecimalPlaces
                    Case 0
                        If ThouSep = False Then
                            DataGridView1.Columns(col.Index).DefaultCellStyle.Format = StrDup(9, "#")
                        Else
                            DataGridView1.Columns(col.Index).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Case 1
                        If ThouSep = False Then
                            DataGridView1.Columns(col.Index).DefaultCellStyle.Format = StrDup(9, "#") + "." + StrDup(1, "#")
                        Else
                            DataGridView1.Columns(col.Index).DefaultCellStyle.Format = "##,##,##,###" + "." + StrDup(1, "#")
                        End If
                    Case 2
                        If ThouSep = False Then
                            DataGridView1.Columns(col.Index).DefaultCellStyle.Format = StrDup(9, "#") + "." + StrDup(2, "#")
                        Else
                            DataGridView1.Columns(col.Index).DefaultCellStyle.Format = "##,##,##,###" + "." + StrDup(2, "#")
                        End If
                End Select
            End If
        Next
    End Sub
    ''' <summary>
    ''' Calls ReleaseComObject repeatedly until the runtime reference count reaches zero.
    ''' Exceptions, such as the one thrown when o is not a COM object, are swallowed.
    ''' </summary>
    Private Sub ReleaseObject(ByVal o As Object)
        Try
            While System.Runtime.InteropServices.Marshal.ReleaseComObject(o) > 0
            End While
        Catch
        Finally
            o = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Removes every "." by finding and deleting the first remaining dot until none is left; for
    ''' example, "a.b.c" becomes "abc".
    ''' </summary>
    Private Function OS(ByVal Word As String) As String
        Dim POS As Integer
        POS = Word.IndexOf(".")
        While (POS > -1)
            Word = Word.Remove(POS, 1)
            POS = Word.IndexOf(".")
        End While
        Return Word
    End Function

    ''' <summary>
    ''' FrmSaveAs sets GlobalVariable1.SavaAsFilename while it is open. A Nothing or empty name
    ''' compares equal to Nothing here, and the save is abandoned.
    ''' </summary>
    Private Sub MenuSaveAs_Click(sender As Object, e As EventArgs) Handles MenuSaveAs.Click
        Dim frmSave As New FrmSaveAs
        frmSave.ShowDialog()
        Dim SaveAsFilename = GlobalVariable1.SavaAsFilename
        Dim SaveAsFileext = GlobalVariable1.SaveAsFileExt
        If SaveAsFilename = Nothing Then

            Exit Sub
        End If
        Dim strFilename = SaveAsFilename
        Dim enteredText As String
        Dim colcount As Integer = 0
        Dim rowcount As Integer = 0
        Dim sTemp As String = ""
        Try
            ' The second argument, True, opens the file for appending, so an existing file gets
            ' the header and rows added to its end.
            Using objWriter As New System.IO.StreamWriter(strFilename, True)
            Dim ls As String
            ls = Nothing
            ' The header line uses column Name values, and each one is followed by a tab, the last
            ' one included.
            For colcount = 0 To DataGridView1.Columns.Count - 1
                ls = ls & DataGridView1.Columns(colcount).Name & vbTab
            Next
            objWriter.WriteLine(ls)
            For rowcount = 0 To DataGridView1.Rows.Count - 1
                For colcount = 0 To DataGridView1.Columns.Count - 1
                    ' DBNull cells are written as empty text. Every cell is followed by a space
                    ' and a tab, so a row (5, DBNull) becomes "5 <tab> <tab>".
                    If Not TypeOf (DataGridView1.Item(colcount, rowcount).Value) Is System.DBNull Then
                        enteredText = DataGridView1.Item(colcount, rowcount).Value
                    Else
                        enteredText = ""
                    End If
                    sTemp = sTemp & enteredText & " " & vbTab
                Next
                objWriter.WriteLine(sTemp)
                ' The buffer is cleared after each row so that rows do not accumulate into one
                ' line.
                sTemp = ""
            Next
            Call objWriter.Close()
            End Using
            MessageBox.Show("File Saved Successfully", "eCAAT", MessageBoxButtons.OK,
            MessageBoxIcon.Information)
        Catch ex As Exception
            ' Any failure while opening or writing the file lands here, and the success message is
            ' skipped.
            MessageBox.Show("Error occured while writing to the file." + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Serieslist holds series names, and each one is looked up in Chart2. A name that is not found
    ''' throws, the exception is caught, and the series after it keep their current label setting.
    ''' </summary>
    Private Sub chkLabels_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkLabels.CheckedChanged
        If Not chkLabels.Checked Then
            Try
                For i = 0 To Serieslist.Count - 1
                    Chart2.Series(Serieslist(i).ToString()).IsValueShownAsLabel = False
                Next
            Catch ex As Exception

            End Try
        Else
            Try
                For i = 0 To Serieslist.Count - 1
                    Chart2.Series(Serieslist(i).ToString()).IsValueShownAsLabel = True
                Next
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Turns on drag-to-zoom for both axes of the chart area named ChartArea1: 3D is switched off,
    ''' cursor selection is enabled, scrollbars are drawn inside the plot and their buttons reset
    ''' the zoom. The call throws if no area has that name.
    ''' </summary>
    Private Sub btnCharttwoMagnify_Click(sender As System.Object, e As System.EventArgs) Handles btnCharttwoMagnify.Click
        Me.Chart2.ChartAreas("ChartArea1").Area3DStyle.Enable3D = False
        Me.Chart2.ChartAreas("ChartArea1").CursorX.IsUserSelectionEnabled = True
        Me.Chart2.ChartAreas("ChartArea1").CursorY.IsUserSelectionEnabled = True
        Me.Chart2.ChartAreas("ChartArea1").CursorX.Position = 1
        Me.Chart2.ChartAreas("ChartArea1").CursorY.Position = 1
        Me.Chart2.ChartAreas("ChartArea1").AxisX.ScrollBar.IsPositionedInside = True
        Me.Chart2.ChartAreas("ChartArea1").AxisY.ScrollBar.IsPositionedInside = True
        Me.Chart2.ChartAreas("ChartArea1").AxisX.ScaleView.Zoomable = True
        Me.Chart2.ChartAreas("ChartArea1").AxisY.ScaleView.Zoomable = True
        Me.Chart2.ChartAreas("ChartArea1").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
        Me.Chart2.ChartAreas("ChartArea1").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
        Me.Chart2.ChartAreas("ChartArea1").CursorX.AutoScroll = True
        Me.Chart2.ChartAreas("ChartArea1").CursorY.AutoScroll = True
    End Sub

    Private Sub btnCharttwoSave_Click(sender As System.Object, e As System.EventArgs) Handles btnCharttwoSave.Click
        Dim myFileDialog As New SaveFileDialog
        myFileDialog.Filter = "Bitmap (*.bmp)|*.bmp|JPEG (*.jpg)|*.jpg|PNG (*.png)|*.png|EMF (*.emf)|*.emf|GIF (*.gif)|*.gif|TIFF (*.tif)|*.tif|All files (*.*)|*.*"
        ' FilterIndex is 1-based, so 2 preselects the JPEG filter.
        myFileDialog.FilterIndex = 2
        myFileDialog.RestoreDirectory = True
        If myFileDialog.ShowDialog() = DialogResult.OK Then
            ' The image format is chosen from the end of the chosen file name, and Bmp is kept
            ' when no listed extension matches.
            Dim myImageFormat As ChartImageFormat = ChartImageFormat.Bmp
            ' Option Compare Text does not apply to String methods, so each test passes
            ' OrdinalIgnoreCase and ".PNG" is saved as Png. Any extension not listed keeps Bmp.
            If myFileDialog.FileName.EndsWith("bmp", StringComparison.OrdinalIgnoreCase) Then
                myImageFormat = ChartImageFormat.Bmp
            ElseIf myFileDialog.FileName.EndsWith("jpg", StringComparison.OrdinalIgnoreCase) Then
                myImageFormat = ChartImageFormat.Jpeg
            ElseIf myFileDialog.FileName.EndsWith("emf", StringComparison.OrdinalIgnoreCase) Then
                myImageFormat = ChartImageFormat.Emf
            ElseIf myFileDialog.FileName.EndsWith("gif", StringComparison.OrdinalIgnoreCase) Then
                myImageFormat = ChartImageFormat.Gif
            ElseIf myFileDialog.FileName.EndsWith("png", StringComparison.OrdinalIgnoreCase) Then
                myImageFormat = ChartImageFormat.Png
            ElseIf myFileDialog.FileName.EndsWith("tif", StringComparison.OrdinalIgnoreCase) Then
                myImageFormat = ChartImageFormat.Tiff
            ElseIf myFileDialog.FileName.EndsWith("svg", StringComparison.OrdinalIgnoreCase) Then
                myImageFormat = ChartImageFormat.Jpeg
            End If
            Chart2.SaveImage(myFileDialog.FileName, myImageFormat)
        End If
    End Sub

    Private Sub btnCharttwoCopy_Click(sender As System.Object, e As System.EventArgs) Handles btnCharttwoCopy.Click
        ' The chart is rendered as a bitmap into memory, and a Bitmap is built from that stream
        ' for the clipboard.
        Dim ms As New MemoryStream()
        Chart2.SaveImage(ms, System.Drawing.Imaging.ImageFormat.Bmp)
        ' GDI+ needs the stream open for as long as the Bitmap is used, so ms is disposed after bmp.
        Dim bmp As New Bitmap(ms)
        ' With copy set to True, the image stays on the clipboard after this application exits.
        Clipboard.SetDataObject(bmp, True)
        bmp.Dispose()
        ms.Dispose()
    End Sub

End Class
