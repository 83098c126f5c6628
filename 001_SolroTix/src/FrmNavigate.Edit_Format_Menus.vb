' Handles the navigation form's edit, format, help, print, export and chart menus, all working on
' DataGridView1 and the first table of cDs. The format menus rewrite DefaultCellStyle.Format on
' columns chosen by their Tag. Printing runs from Mnu_Print through SetupThePrinting, which builds
' MyDataGridViewPrinter, and then through the preview dialog, which raises PrintPage once per
' page. Extract places the table in the shared Ds_Export before opening the export form, and the
' chart tab rebuilds Chart1 bound to the table's default view. Option Compare Text makes every
' string = comparison here case-insensitive, including the Tag and GFName checks.
Option Compare Text

Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Office.Interop
Imports System.ComponentModel
Imports System.Drawing
Imports System.Linq
Imports System.Diagnostics
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class FrmNavigate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns a 1-based column number into spreadsheet-style letters. For example, 1 gives "A" and
    ''' 27 gives "AA" (26\26+64 is "A" and 26 Mod 26+65 is "A"). 702 gives "ZZ", and anything
    ''' outside 1 to 702 gives "-".
    ''' </summary>
    Private Function ConvertToLetter(ByVal num As Integer) As String
        num = num - 1
        ' After the shift to 0-based, 701 is the last value that two letters can represent.
        If (num < 0) Or (num >= 702) Then Return "-"
        If (num < 26) Then Return Chr(num + 65) Else Return Chr(num \ 26 + 64) & Chr(num Mod 26 + 65)
    End Function

    ''' <summary>
    ''' ReleaseComObject decrements the interop wrapper's reference count. Any exception is
    ''' swallowed, and GC.Collect runs in every case because it sits in the Finally block.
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

    Private Sub MenuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCopy.Click
        Try
            STartProgressBar()
            ' The grid's clipboard content covers only selected cells, so everything is selected
            ' first and the selection is cleared again after copying.
            DataGridView1.SelectAll()
            Dim da As DataObject = DataGridView1.GetClipboardContent
            ' Passing True keeps the copied data on the clipboard after the application exits.
            Clipboard.SetDataObject(da, True)
            DataGridView1.ClearSelection()
            EndProgressBar()
            Exit Sub
        Catch ex As Exception
            ' Any failure ends the progress bar and shows the error; nothing is copied.
            EndProgressBar()
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub MenuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectAll.Click
        ' Every column is made NotSortable while the selection mode changes. Afterwards all
        ' columns are set to Automatic, so any earlier per-column sort mode is replaced.
        For Each column As DataGridViewColumn In DataGridView1.Columns
            column.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        DataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DataGridView1.MultiSelect = True
        DataGridView1.SelectAll()
        For Each column As DataGridViewColumn In DataGridView1.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        ' Selects all rows a second time, after the sort modes have been restored.
        DataGridView1.SelectAll()
    End Sub

    Private Sub MenuSampling_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSampling.Click
        STartProgressBar()
        Me.TopMost = False
        ' Close is called before the sampling dialog opens, but the rest of this handler still
        ' runs and shows the dialog modally over the first table of cDs.
        Me.Close()
        Dim f As New FrmExtractSamplingSize
        f.DataGridView1.DataSource = cDs.Tables(0)
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub MnuDecimal0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuDecimal0.Click
        ' The first argument picks the Case branch in NumericSettings: 0, 1 or 2 optional decimal
        ' digits. The second argument adds grouping separators.
        NumericSettings(0.0, False)
    End Sub

    Private Sub MnuDecimal0Comma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuDecimal0Comma.Click
        NumericSettings(0.0, True)
    End Sub

    Private Sub MnuDecimal2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuDecimal2.Click
        NumericSettings(1.0, False)
    End Sub

    Private Sub MnuDecimal2Comma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuDecimal2Comma.Click
        NumericSettings(1.0, True)
    End Sub

    Private Sub MnuDecimal3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuDecimal3.Click
        NumericSettings(2.0, False)
    End Sub

    Private Sub MnuDecimal3Comma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuDecimal3Comma.Click
        NumericSettings(2.0, True)
    End Sub

    Private Sub MnuDate1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuDate1.Click
        ' Quoted characters in these patterns are literal separators, so "dd'-'MM'-'yyyy" shows a
        ' date such as 05-03-2024 whatever the culture's date separator is.
        DateSettings("dd' 'MMM' 'yyyy")
    End Sub

    Private Sub MnuDate2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuDate2.Click
        DateSettings("dd'-'MM'-'yyyy")
    End Sub

    Private Sub MnuDate3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuDate3.Click
        DateSettings("MM'-'dd'-'yyyy")
    End Sub

    Private Sub MnuDate4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuDate4.Click
        DateSettings("dd'/'MM'/'yyyy")
    End Sub

    Private Sub DateSettings(ByVal DateFormat As String)
        For Each Column As DataGridViewColumn In DataGridView1.Columns
            ' Only columns tagged "D" get the date format. With Option Compare Text a lowercase
            ' "d" also matches.
            If Column.Tag = "D" Then
                DataGridView1.Columns(Column.Index).DefaultCellStyle.Format = DateFormat
            End If
        Next
    End Sub

    Private Sub NumericSettings(ByVal DecimalPlaces As Single, ByVal ThouSep As Boolean)
        For Each Column As DataGridViewColumn In DataGridView1.Columns
            ' Columns tagged "N" or "c" are numeric. Because comparison is case-insensitive, "n"
            ' and "C" match too.
            If Column.Tag = "N" Or Column.Tag = "c" Then
                ' Each "#" is an optional digit. In .NET custom formats a comma only turns
                ' grouping on and uses the culture's group size, so "##,##,##,###.##" formats
                ' 1234567.891 as "1,234,567.89" under en-US. "#########.#" gives "1234567.9".
                Select Case DecimalPlaces
                    Case 0 ' 0 decimal
                        If ThouSep = False Then
                            DataGridView1.Columns(Column.Index).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView1.Columns(Column.Index).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Case 1
                        If ThouSep = False Then
                            DataGridView1.Columns(Column.Index).DefaultCellStyle.Format = "#########.#"
                        Else
                            DataGridView1.Columns(Column.Index).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Case 2
                        If ThouSep = False Then
                            DataGridView1.Columns(Column.Index).DefaultCellStyle.Format = "#########.##"
                        Else
                            DataGridView1.Columns(Column.Index).DefaultCellStyle.Format = "##,##,##,###.##"
                        End If
                End Select
            End If
        Next
    End Sub

    Private Sub MenuHelpContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Opens the help file named by gReHelpFile at its table of contents. Any failure, such
            ' as a missing file, is silently ignored.
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.TableOfContents, "")
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub MenuHelpIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Index, "")
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub MenuHelpSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Find, "")
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub MenuFAQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Process.Start with a web address opens it in the user's default browser.
        System.Diagnostics.Process.Start("http://www.audit-vendor.example/softcaat/faq.html")
    End Sub

    Private Sub MenuSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        System.Diagnostics.Process.Start("http://www.audit-vendor.example/softcaat/online.html")
    End Sub

    Private Sub MenuFeedBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        System.Diagnostics.Process.Start("http://www.audit-vendor.example/softcaat/feedback.html")
    End Sub

    Private Sub MenuContactUs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        System.Diagnostics.Process.Start("http://www.audit-vendor.example/softcaat/contact.html")
    End Sub

    Private Sub MenuAboutUs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The form is shown modally and disposed right after it closes.
        Dim F As New FrmUs
        F.ShowDialog()
        F.Dispose()
    End Sub

    REM GLOBALLY APPLICABLE CODE---------------------------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub MenuClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuClose.Click
        ' DialogResult is set to None before closing, so anything that opened this form modally
        ' reads None as the result.
        Me.DialogResult = Windows.Forms.DialogResult.None
        Me.Close()
        GC.Collect()
    End Sub

    Private Sub Mnu_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Print.Click
        Me.TopMost = False
        Dim result As Boolean
        ' SetupThePrinting always returns True here, so the preview always opens.
        result = SetupThePrinting()
        If result Then
            Dim MyPrintPreviewDialog As New PrintPreviewDialog
            ' The preview dialog drives MyPrintDocument, which raises PrintPage once for each page
            ' it renders.
            MyPrintPreviewDialog.Document = MyPrintDocument
            MyPrintPreviewDialog.ShowDialog()
        End If
    End Sub

    Private Sub MyPrintDocument_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles MyPrintDocument.PrintPage
        ' DrawDataGridView returns True while rows remain. Setting HasMorePages makes the print
        ' document raise PrintPage again for the next page.
        Dim more As Boolean = MyDataGridViewPrinter.DrawDataGridView(e.Graphics)
        If more Then
            e.HasMorePages = True
        End If
    End Sub

    Private Function SetupThePrinting() As Boolean

        ' The dialog is configured but never shown, so the printer settings used below are the
        ' dialog's defaults.
        Dim MyPrintDialog As New PrintDialog
        Dim printingMessage As String
        MyPrintDialog.AllowCurrentPage = False
        MyPrintDialog.AllowPrintToFile = False
        MyPrintDialog.AllowSelection = False
        MyPrintDialog.AllowSomePages = False
        MyPrintDialog.PrintToFile = False
        MyPrintDialog.ShowHelp = False
        MyPrintDialog.ShowNetwork = False

        Dim Words() As String
        ' The path in s is split on backslashes, and its last segment is printed as the workbook
        ' name. For example, C:\data\ledger.xls prints as ledger.xls.
        Words = s.Split("\"c)
        ' A header block is produced only when an organisation name is set. Otherwise the printer
        ' gets Nothing as its message.
        If String.IsNullOrEmpty(gReOrganizationName) = True Then
            printingMessage = Nothing
        Else
            ' The trailing "$" is trimmed from tabname so that a sheet name such as "Sheet1$"
            ' prints as "Sheet1".
            printingMessage = If(vbCrLf & vbCrLf & "Company Name   : " & gReOrganizationName & "  " & vbCrLf & "Company Address: " & gReOrganizationAddress & " " & vbCrLf & "Workbook Name  : " & Words(Words.Length - 1) & "  " & vbCrLf & "WorkSheet Name : " & tabname.TrimEnd("$"c) & vbCrLf & "Function Name  : " & GFName & "      " & vbCrLf & "Performed On   : " & Now & vbCrLf & vbCrLf & vbCrLf, "")
        End If
        MyPrintDocument.PrinterSettings = MyPrintDialog.PrinterSettings
        MyPrintDocument.DefaultPageSettings = MyPrintDialog.PrinterSettings.DefaultPageSettings
        ' Margins are in hundredths of an inch, so 40 gives 0.4 inch on each side.
        MyPrintDocument.DefaultPageSettings.Margins = New Printing.Margins(40, 40, 40, 40)

        'Create the DataGridViewPrinter object
        MyDataGridViewPrinter = New Report_DataGridViewPrinter(DataGridView1, MyPrintDocument, False, True, printingMessage, New Font("Tahoma", 10, FontStyle.Regular, GraphicsUnit.Point), Color.Blue, True)

        Return True

    End Function

    Private Sub Mnu_Extract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Extract.Click
        STartProgressBar()
        ' Extract works only for these function names, and because of Option Compare Text the
        ' match ignores case. Any other GFName leaves the form unchanged.
        If GFName = "SummarizeDuplicatesSingle" Or GFName = "SummariseDuplicates" Or GFName = "Total" Or GFName = "Count" Or GFName = "KeySummarise" Or GFName = "QuickSummarise" Or GFName = "MIS" Or GFName = "Aging" Or GFName = "Aging_TwoFld" Or GFName = "SDate" Or GFName = "SCharacter" Or GFName = "SNumeric" Or GFName = "SKeyfield" Or GFName = "Classify" Or GFName = "TopLastRecord" Or GFName = "TopLastRecords" Or GFName = "MVF" Or GFName = "RSF" Or GFName = "Duplicates In Same Rows" Or GFName = "SoundEx" Or GFName = "ListToFind" Or GFName = "Compute_Compare" Or GFName = "SameSimilarity" Then
            Ds_Export = New DataTable
            ' Ds_Export ends up referring to the result table itself, not the empty DataTable
            ' created on the line above. The export form reads it through this shared variable.
            Ds_Export = cDs.Tables(0)

            ' The form is hidden while the export dialog is open, then shown and closed once the
            ' dialog returns.
            Me.Hide()
            Dim F As New Frm_ExportResult
            F.ShowDialog()
            F.Dispose()
            DataGridView1.Refresh()
            DataGridFilterExtender1.ClearFilters()
            Me.Show()
            Me.Close()
            ' Runs after Close, so the menu state is updated from within the closing sequence.
            EnableDisableMenuAfterExcelView()
        End If
    End Sub


    Private Sub ClickOnExtractButton()
        ' Performs the same export sequence as Mnu_Extract, but without the function-name check.
        Ds_Export = New DataTable
        Ds_Export = cDs.Tables(0)
        Me.Hide()
        Dim F As New Frm_ExportResult
        F.ShowDialog()
        F.Dispose()
        DataGridView1.Refresh()
        DataGridFilterExtender1.ClearFilters()
        Me.Show()
        Me.Close()
        EnableDisableMenuAfterExcelView()
    End Sub

    Private Sub TabControl1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabControl1.MouseClick
        If TabControl1.SelectedIndex = 0 Then
        ElseIf TabControl1.SelectedIndex = 1 Then
            If GFName = "Time" Or GFName = "Trend" Then Exit Sub
            If cDs.Tables(0).Columns.Count >= 2 Then
                ChartInitialize()
                ModifyChartView()
            Else
                MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    Public Sub ChartInitialize()
        Try

            ' A new Chart is created each time, and RemovePanel2Charts clears the previous ones
            ' out of Panel2 before this one is attached.
            Chart1 = New Chart()
            Chart1.Legends.Clear()
            Chart1.Series.Clear()
            ' Binding to DefaultView means the chart draws from the view, not directly from the
            ' table.
            Chart1.DataSource = cDs.Tables(0).DefaultView
            RemovePanel2Charts(SplitContainer1.Panel2)
            Chart1.Parent = SplitContainer1.Panel2
            Chart1.Dock = DockStyle.Fill

            Dim chartArea1 As New ChartArea()
            Dim legend1 As New Legend()
            Dim series1 As New Series()
            Dim series2 As New Series()
            '
            'chartArea1
            '
            chartArea1.Area3DStyle.Enable3D = True
            chartArea1.Area3DStyle.Inclination = 15
            chartArea1.Area3DStyle.IsClustered = True
            chartArea1.Area3DStyle.IsRightAngleAxes = False
            chartArea1.Area3DStyle.Perspective = 10
            chartArea1.Area3DStyle.Rotation = 10
            chartArea1.Area3DStyle.WallWidth = 0
            ' The name "Default" is what series1 and series2 use, through their ChartArea and
            ' Legend properties, to attach to this area and legend.
            chartArea1.Name = "Default"
            Chart1.ChartAreas.Add(chartArea1)

            'Legend

            legend1.BackColor = Color.Transparent
            ' The legend is added but disabled, so series names are not displayed.
            legend1.Enabled = False
            legend1.Font = New Font("Trebuchet MS", 8.25!, FontStyle.Bold)
            legend1.IsTextAutoFit = True
            legend1.Name = "Default"
            Chart1.Legends.Add(legend1)

            'series1

            series1.BorderColor = Color.FromArgb(CInt(CByte(180)), CInt(CByte(26)), CInt(CByte(59)), CInt(CByte(105)))
            series1.ChartArea = "Default"
            series1.Color = Color.FromArgb(CInt(CByte(220)), CInt(CByte(102)), CInt(CByte(0)), CInt(CByte(102)))
            series1.Legend = "Default"
            series1.Name = "Series1"

            'Series2

            series2.BorderColor = Color.FromArgb(CInt(CByte(180)), CInt(CByte(26)), CInt(CByte(59)), CInt(CByte(105)))
            series2.ChartArea = "Default"
            series2.Color = Color.FromArgb(CInt(CByte(220)), CInt(CByte(65)), CInt(CByte(140)), CInt(CByte(240)))
            series2.Legend = "Default"
            series2.Name = "Series2"

            Chart1.Series.Add(series1)
            Chart1.Series.Add(series2)

            'title
            title1.Font = New Font("Trebuchet MS", 14.25!, FontStyle.Bold)
            title1.ForeColor = Color.FromArgb(CInt(CByte(26)), CInt(CByte(59)), CInt(CByte(105)))
            title1.Name = "Title1"
            title1.ShadowColor = Color.FromArgb(CInt(CByte(32)), CInt(CByte(0)), CInt(CByte(0)), CInt(CByte(0)))
            title1.ShadowOffset = 3

            Chart1.Titles.Add(title1)

        Catch ex As Exception
        End Try
    End Sub

End Class
