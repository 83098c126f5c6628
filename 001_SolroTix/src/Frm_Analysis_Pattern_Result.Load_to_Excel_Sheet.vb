' Shows a pattern-analysis result in a grid and exports it to Excel. AllSummary calls
' LoadIntervals to copy the nine user-set ranges of the primary and secondary fields into the P_Re
' and S_Re fields. It then runs one UNION ALL query over those ranges and leaves the rows in the
' shared Ds DataSet, bound to DataGridView10. Load_to_Excel_Sheet reads that same Ds and grid,
' writes them onto a new worksheet, formats the sheet and saves the workbook. Btn_Sampling_Click
' passes the DataTable of the selected rule tab to a sampling dialog. Under Option Compare Text,
' the = and Select Case string tests here ignore case, while String.Contains stays case-sensitive.
Option Compare Text
Imports Microsoft.Office.Interop
Imports System.Web.HttpUtility
Partial Public Class Frm_Analysis_Pattern_Result
    Inherits System.Windows.Forms.Form

    Private Sub Load_to_Excel_Sheet()


        ' Screen updating and alerts are off so the cell-by-cell writes, the rename and the Save
        ' run without redraws or prompts. The Finally block turns both back on at every exit,
        ' including the early Exit Sub for an empty result.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Try
        ' The grid is rebound only when the query returned rows; otherwise it keeps its old
        ' source, and the RowCount test below decides whether to go on.
        If Ds.Tables(0).Rows.Count <> 0 Then
            DataGridView10.DataSource = Ds.Tables(0)
        End If


        If DataGridView10.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Worksheets.Add with only its After argument places the new sheet right after the active
        ' one, and Excel activates it, so every ActiveSheet reference below addresses the new
        ' sheet.
        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))
        Dim t As String
        t = GFName
        ' If the ListOfSheetNames lookup for GFName or the rename throws, the sheet keeps Excel's
        ' default name and Pareto_Chart is left unchanged.
        Try
            Dim sheetname As String = ListOfSheetNames(t)
            Globals.ThisAddIn.Application.ActiveSheet.Name = sheetname
            Pareto_Chart = sheetname
        Catch ex As Exception

        End Try

        ' Row 1 holds the DataTable column names, and data starts at row 2, so grid row r lands in
        ' sheet row r + 2 (grid row 0 goes to row 2).
        For Column As Integer = 0 To Ds.Tables(0).Columns.Count - 1
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, Column + 1) = Ds.Tables(0).Columns(Column).ToString
        Next

        For Row As Integer = 0 To DataGridView10.Rows.Count - 1

            Try

                Dim special_char As String = Nothing

                For x As Integer = 0 To DataGridView10.Columns.Count - 1
                    Try
                        ' A null cell value makes ToString throw; the outer catch still writes the
                        ' raw value.
                        special_char = DataGridView10.Rows(Row).Cells(x).Value.ToString
                        ' Only text containing a decimal point is parsed. For example, "1234.5"
                        ' becomes "1,234.50" through the "n" format of the current culture. The
                        ' formatted text is also written back into the grid cell, so the clipboard
                        ' copy below carries it. Text that CDec rejects is written unchanged by
                        ' the catch.
                        If special_char.Contains(".") Then
                            Try
                                Dim Value As Decimal = CDec(special_char)
                                DataGridView10.Rows(Row).Cells(x).Value = String.Format("{0:n}", Value)

                                Globals.ThisAddIn.Application.ActiveSheet.cells(Row + 2, x + 1) = DataGridView10.Rows(Row).Cells(x).Value
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.ActiveSheet.cells(Row + 2, x + 1) = DataGridView10.Rows(Row).Cells(x).Value
                            End Try


                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(Row + 2, x + 1) = DataGridView10.Rows(Row).Cells(x).Value
                        End If


                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ActiveSheet.cells(Row + 2, x + 1) = DataGridView10.Rows(Row).Cells(x).Value
                    End Try

                Next

            Catch ex As Exception

            End Try
        Next

        Dim sheet As Object
        Dim missing As Object

        sheet = Globals.ThisAddIn.Application.ActiveSheet
        missing = System.Reflection.Missing.Value

        With sheet.Range("A1", missing)
            .EntireRow.Font.Bold = True
        End With

        'colunm header
        DataGridView10.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        ' Selecting the whole grid and copying it without header text yields tab-separated Unicode
        ' text of the data rows only. That text is placed on the system clipboard for the paste
        ' into the sheet.
        DataGridView10.SelectAll()
        Dim dataObj As DataObject = DataGridView10.GetClipboardContent()
        Dim astr As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
        Clipboard.SetText(astr, TextDataFormat.UnicodeText)

        With sheet
            ' The target block starts at A2 and spans one column per grid column and rows 2 to
            ' RowCount + 1; for example, 10 grid rows end at row 11.
            .Range("A2:" & ConvertToLetter(DataGridView10.ColumnCount) & DataGridView10.RowCount + 1, missing).Select()
            .Paste()
        End With

        Clipboard.Clear()

        temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
        releaseObject1(sheet)
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
        ' Selecting row 2 before setting FreezePanes freezes everything above it, so the header
        ' row stays visible while scrolling.
        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select
        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
        ' All four period types apply the same right alignment to columns A to H; any other value
        ' keeps the left alignment set just above.
        If gRePeriodType = "First" Then
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
        ElseIf gRePeriodType = "Second" Then
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
        ElseIf gRePeriodType = "Third" Then
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
        ElseIf gRePeriodType = "Fourth" Then
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
        End If


        Try
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Dim Col_header As String = Nothing
            Dim ColNo As Integer = 50
            ' Columns are scanned from 50 down to 1, so only headers within the first 50 columns
            ' are checked. An empty header cell yields Nothing, whose Contains call throws and is
            ' skipped by the inner catch. Only "Perc" with exactly that capitalization matches.
            For i As Integer = ColNo To 1 Step -1
                Col_header = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value
                Try
                    If Col_header.Contains("Perc") Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select
                        ' The header cell's address is passed through REMOVEALPHA, and the result
                        ' is used as the Columns key, so the Comma style covers that whole column.
                        Dim NY As String = Globals.ThisAddIn.Application.Selection.Address

                        NY = REMOVEALPHA(NY)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & NY & "").EntireColumn.Select
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    End If
                Catch ex As Exception

                End Try

            Next i
        Catch ex As Exception

        End Try

        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select
        ' The header row is re-formatted last so its centering overrides the used-range and A:H
        ' alignments set earlier. The columns are autofitted again because the Comma style can
        ' change widths.
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select

        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

        ' The form closes only when every step succeeded. Any exception outside the inner catches
        ' skips this line, passes through the Finally and propagates to the caller.
        Me.Close()
        Me.Cursor = Cursors.Default
        Finally
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        End Try


    End Sub

    ''' <summary>
    ''' Picks the data of the selected rule tab, TabPage_Rule1 to TabPage_Rule10, paired with DT1 to
    ''' DT10; for example, TabPage_Rule3 shows DT3. No other tab opens anything.
    ''' </summary>
    Private Sub Btn_Sampling_Click(sender As Object, e As EventArgs) Handles Btn_Sampling.Click
        Try
            Try
                If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                    ' TopMost is cleared so this form cannot cover the modal dialog. The dialog is
                    ' disposed explicitly because a form shown with ShowDialog is not disposed
                    ' when it closes.
                    Me.TopMost = False
                    Dim frm As New FrmExtractSamplingSize
                    frm.DataGridView1.DataSource = DT1
                    frm.ShowDialog()
                    frm.Dispose()


                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                    Me.TopMost = False
                    Dim frm As New FrmExtractSamplingSize
                    frm.DataGridView1.DataSource = DT2
                    frm.ShowDialog()
                    frm.Dispose()


                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                    Me.TopMost = False
                    Dim frm As New FrmExtractSamplingSize
                    frm.DataGridView1.DataSource = DT3
                    frm.ShowDialog()
                    frm.Dispose()


                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                    Me.TopMost = False
                    Dim frm As New FrmExtractSamplingSize
                    frm.DataGridView1.DataSource = DT4
                    frm.ShowDialog()
                    frm.Dispose()


                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                    Me.TopMost = False
                    Dim frm As New FrmExtractSamplingSize
                    frm.DataGridView1.DataSource = DT5
                    frm.ShowDialog()
                    frm.Dispose()


                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                    Me.TopMost = False
                    Dim frm As New FrmExtractSamplingSize
                    frm.DataGridView1.DataSource = DT6
                    frm.ShowDialog()
                    frm.Dispose()


                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                    Me.TopMost = False
                    Dim frm As New FrmExtractSamplingSize
                    frm.DataGridView1.DataSource = DT7
                    frm.ShowDialog()
                    frm.Dispose()


                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                    Me.TopMost = False
                    Dim frm As New FrmExtractSamplingSize
                    frm.DataGridView1.DataSource = DT8
                    frm.ShowDialog()
                    frm.Dispose()


                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                    Me.TopMost = False
                    Dim frm As New FrmExtractSamplingSize
                    frm.DataGridView1.DataSource = DT9
                    frm.ShowDialog()
                    frm.Dispose()


                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                    Me.TopMost = False
                    Dim frm As New FrmExtractSamplingSize
                    frm.DataGridView1.DataSource = DT10
                    frm.ShowDialog()
                    frm.Dispose()


                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception

        End Try

        ' This form closes after the dialog returns, and also when no tab matched or an error was
        ' swallowed.
        Me.Close()
    End Sub


    ''' <summary>
    ''' Loads the nine intervals of the primary field into P_Re1 to P_Re18 (start, end of each,
    ''' from Perc_Ary_StartVal / Perc_Ary_EndVal) and those of the secondary field into S_Re1 to
    ''' S_Re18 (from Perc_Ary_StartVal1 / Perc_Ary_EndVal1). An interval the user did not set
    ''' stays 0 to 0.
    ''' </summary>
    Private Sub LoadIntervals()
        ' The 18 slots hold nine start/end pairs, with interval i using slots 2i and 2i + 1. For
        ' example, the third interval (i = 2) fills P(4) and P(5), which become P_Re5 and P_Re6.
        Dim P(17) As Integer
        Dim S(17) As Integer
        For i As Integer = 0 To 8
            ' Each field's pair has its own Try, so a missing or unconvertible value for the
            ' primary field does not skip the secondary one, and vice versa.
            Try
                P(2 * i) = Perc_Ary_StartVal(i)
                P(2 * i + 1) = Perc_Ary_EndVal(i)
            Catch ex As Exception
            End Try
            Try
                S(2 * i) = Perc_Ary_StartVal1(i)
                S(2 * i + 1) = Perc_Ary_EndVal1(i)
            Catch ex As Exception
            End Try
        Next
        P_Re1 = P(0) : P_Re2 = P(1) : P_Re3 = P(2) : P_Re4 = P(3) : P_Re5 = P(4) : P_Re6 = P(5) : P_Re7 = P(6) : P_Re8 = P(7) : P_Re9 = P(8)
        P_Re10 = P(9) : P_Re11 = P(10) : P_Re12 = P(11) : P_Re13 = P(12) : P_Re14 = P(13) : P_Re15 = P(14) : P_Re16 = P(15) : P_Re17 = P(16) : P_Re18 = P(17)
        S_Re1 = S(0) : S_Re2 = S(1) : S_Re3 = S(2) : S_Re4 = S(3) : S_Re5 = S(4) : S_Re6 = S(5) : S_Re7 = S(6) : S_Re8 = S(7) : S_Re9 = S(8)
        S_Re10 = S(9) : S_Re11 = S(10) : S_Re12 = S(11) : S_Re13 = S(12) : S_Re14 = S(13) : S_Re15 = S(14) : S_Re16 = S(15) : S_Re17 = S(16) : S_Re18 = S(17)
    End Sub

    ''' <summary>
    ''' The "Summary" result: one row per interval of the primary field ("C 1.1 To C 1.9" to
    ''' "C 9.1 To C 9.9") with the count and the sums of both fields (per gReMinVal group when one
    ''' was chosen), sorted as Pattern_Result / Pattern_Result_Sort ask, in DataGridView10.
    ''' </summary>
    Private Sub AllSummary()
        ' LoadIntervals must run first, because Bounds is read from the P_Re fields it sets.
        LoadIntervals()
        Dim Bounds() As Integer = {P_Re1, P_Re2, P_Re3, P_Re4, P_Re5, P_Re6, P_Re7, P_Re8, P_Re9, P_Re10, P_Re11, P_Re12, P_Re13, P_Re14, P_Re15, P_Re16, P_Re17, P_Re18}
        ' A String compares equal to Nothing when it is Nothing or empty. Either way, no group
        ' column is added; otherwise that field is selected and grouped, giving one row per group
        ' per interval.
        Dim GroupFld As String = If(gReMinVal = Nothing, "", "," & gReMinVal)
        Dim sSQL As String = Nothing
        ' Builds nine SELECTs joined by UNION ALL, each filtering the primary field inclusively
        ' between Bounds(2i) and Bounds(2i + 1). For example, bounds 10 and 99 on a field Amt give
        ' "WHERE Amt >= 10 and Amt <= 99". The first "WHERE" in gReActualcond becomes " and ", so
        ' its condition extends this filter instead of starting a second WHERE.
        For i As Integer = 0 To 8
            If i > 0 Then sSQL = sSQL & " Union All "
            sSQL = sSQL & "Select 'C " & (i + 1) & ".1 To C " & (i + 1) & ".9' as C_Identifier" & GroupFld & ", " _
                & "Count (" & gReFirstFld & ") As Count_PS, Sum (" & gReFirstFld & ") As Sum_Pri_Fld, Sum (" & gReSecFld & ") As Sum_Sec_Fld " _
                & "from [" & tabname & "] WHERE " & gReFirstFld & " >= " & Bounds(2 * i) & " and " & gReFirstFld & " <= " & Bounds(2 * i + 1) & " " _
                & Replace(gReActualcond, "WHERE", " and ", 1, 1) & If(gReMinVal = Nothing, "", " Group By " & gReMinVal)
        Next
        ' A fresh DataSet replaces the previous result. If anything below throws, the catch leaves
        ' it with no table.
        Ds = New DataSet
        Try
            Dim cn As OleDb.OleDbConnection
            ' For the listed workbook tools and for the default branch, the Excel file at s is
            ' opened with its first row as headers. Demo mode and the second group of GFName
            ' values query the local Access database instead.
            If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                cn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            ElseIf gREeCAATDemo = True Or GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                cn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                cn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            cn.Open()
            Try
            Dim sAdapter As New OleDb.OleDbDataAdapter(sSQL, cn)
            sAdapter.Fill(Ds)
            Finally
            ' The connection is closed even when Fill throws.
            cn.Close()
            End Try
            Dim SortFld As String = Nothing
            ' Sorting is applied only when both a known sort column and the direction Ascending or
            ' Descending are set; otherwise rows keep the union order. For example, "Count" with
            ' "Descending" gives "Count_PS Desc".
            Select Case Pattern_Result_Sort
                Case "Count" : SortFld = "Count_PS"
                Case "Sum - Primary" : SortFld = "Sum_Pri_Fld"
                Case "Sum - Secondary" : SortFld = "Sum_Sec_Fld"
            End Select
            If SortFld <> Nothing And (Pattern_Result = "Ascending" Or Pattern_Result = "Descending") Then
                Ds.Tables(0).DefaultView.Sort = SortFld & If(Pattern_Result = "Ascending", " Asc", " Desc")
            End If
            ' The grid shows the DataTable's DefaultView, so the sort set above decides the row
            ' order here. Load_to_Excel_Sheet then copies that same order from the grid onto the
            ' sheet.
            DataGridView10.DataSource = Ds.Tables(0)
        Catch ex As Exception
        End Try
    End Sub
End Class
