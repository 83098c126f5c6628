' Computes and shows per-quadrant statistics for the pattern analysis result form and handles its
' drill-down, sampling, header-click and tab-change actions. Grids 1 to 4 are summarised as
' Quadrant1 to Quadrant4 and grid 5 as Quadrant All. StatisticsTab totals the Sum_Pri_Fld column
' of each grid into DataGridView6, with percentages measured against grid 5. It then copies that
' summary into the shared GlobalVariable1.QS_cDs. Data reaches other forms only through
' GlobalVariable1: the drill query and its dataset, and the per-tab datasets bound into the
' sampling dialog. Option Compare Text makes every string comparison here case-insensitive,
' including the tab-name checks.
Option Compare Text
Partial Public Class Frm_ResultForm_PatternAnalysis_Data
    Inherits Form

    ''' <summary>
    ''' Runs a drill query and opens FrmDrillDownResult modally only if the first result table has
    ''' at least one row. Any failure ends in an error box, and nothing opens.
    ''' </summary>
    Private Sub DrillDownResult(DrilQuery As String)
        ' Clear removes the rows but keeps the tables. So when Svr_sCAAT_Active is True the query
        ' is not run, the count below reads 0 and the method returns without a message.
        GlobalVariable1.DrillDataSet.Clear()
        Dim recCount As Integer = 0
        Try
            If Svr_sCAAT_Active = False Then
                ' The returned dataset replaces the cleared one held in GlobalVariable1, which the
                ' drill-down form can reach after this method returns.
                GlobalVariable1.DrillDataSet = FillDataset(DrilQuery, CommandType.Text, Nothing)
            End If
            ' A dataset with no tables throws here. The Catch shows the error and returns.
            recCount = GlobalVariable1.DrillDataSet.Tables(0).Rows.Count
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ' This is set even when no rows are found, so it stays changed although no dialog opens.
        GlobalVariable1.ResultFormName = "Pattern Analysis"
        If recCount >= 1 Then
            Dim DrillDown As New FrmDrillDownResult
            ' The query is stored in shared state before the dialog opens, since
            ' FrmDrillDownResult is created with no arguments. ShowDialog blocks until the user
            ' closes it, so Dispose runs only after that.
            GlobalVariable1.DrillQryString = DrilQuery
            DrillDown.ShowDialog()
            DrillDown.Dispose()
        Else
            ' With the server flag set, an empty result returns with no message at all.
            If Svr_sCAAT_Active = False Then MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Hands the dataset behind the selected rule tab to a sampling dialog, then closes this form.
    ''' Close sits outside the Try with an empty Catch, so the form also closes when no tab name
    ''' matches or the dialog fails.
    ''' </summary>
    Private Sub Btn_Sampling_Click(sender As Object, e As EventArgs) Handles Btn_Sampling.Click
        Try
            ' Under Option Compare Text this match ignores case, so "tabpage_rule1" would also
            ' match.
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                Me.TopMost = False
                Dim ExtractSampling As New FrmExtractSamplingSize
                ' The sampling grid is bound straight to the first table of Ds1, so it shows the
                ' same table object this form was built from.
                ExtractSampling.DataGridView1.DataSource = GlobalVariable1.Ds1.Tables(0)
                ExtractSampling.ShowDialog()
                ExtractSampling.Dispose()
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                Me.TopMost = False
                Dim ExtractSampling As New FrmExtractSamplingSize
                ExtractSampling.DataGridView1.DataSource = GlobalVariable1.Ds2.Tables(0)
                ExtractSampling.ShowDialog()
                ExtractSampling.Dispose()
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                Me.TopMost = False
                Dim ExtractSampling As New FrmExtractSamplingSize
                ExtractSampling.DataGridView1.DataSource = GlobalVariable1.Ds3.Tables(0)
                ExtractSampling.ShowDialog()
                ExtractSampling.Dispose()
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                Me.TopMost = False
                Dim ExtractSampling As New FrmExtractSamplingSize
                ExtractSampling.DataGridView1.DataSource = GlobalVariable1.Ds4.Tables(0)
                ExtractSampling.ShowDialog()
                ExtractSampling.Dispose()
            ElseIf TabControl1.SelectedTab.Name = "TabPage1_Rule5" Then
                Me.TopMost = False
                Dim ExtractSampling As New FrmExtractSamplingSize
                ExtractSampling.DataGridView1.DataSource = GlobalVariable1.Ds.Tables(0)
                ExtractSampling.ShowDialog()
                ExtractSampling.Dispose()
            End If
        Catch ex As Exception
        End Try
        ' Reached after the dialog is disposed, or at once when nothing matched.
        Me.Close()
    End Sub
    ''' <summary>
    ''' The header click makes the clicked column the current one. It stores that column's Tag in
    ''' the form's Tag and its index in the shared ColumnIndex field before UpDateMyStatus and
    ''' ShowStatistics run.
    ''' </summary>
    Private Sub DataGridView1_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView1.Columns
            ' This is reapplied to every column on each click, so all columns stay sortable by
            ' header however the grid was filled.
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With Me.DataGridView1
            ' Without the blank new-row placeholder, this grid's RowCount afterwards counts only
            ' real rows. StatisticsTab uses that count for its quadrant counts.
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView1.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView1.Columns(e.ColumnIndex).Tag
        ' Only the index is kept, not the grid. After clicks on two grids, the field holds the
        ' later one.
        ColumnIndex = (e.ColumnIndex)
        UpDateMyStatus()
        ShowStatistics()
    End Sub

    ''' <summary>
    ''' Same steps as the DataGridView1 handler, applied to grid 2.
    ''' </summary>
    Private Sub DataGridView2_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView2.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView2.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With Me.DataGridView2
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView2.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView2.Columns(e.ColumnIndex).Tag
        ColumnIndex = (e.ColumnIndex)
        UpDateMyStatus()
        ShowStatistics()
    End Sub

    ''' <summary>
    ''' Same steps as the DataGridView1 handler, applied to grid 3.
    ''' </summary>
    Private Sub DataGridView3_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView3.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView3.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With Me.DataGridView3
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView3.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView3.Columns(e.ColumnIndex).Tag
        ColumnIndex = (e.ColumnIndex)
        UpDateMyStatus()
        ShowStatistics()
    End Sub
    ''' <summary>
    ''' Same steps as the DataGridView1 handler, applied to grid 4.
    ''' </summary>
    Private Sub DataGridView4_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView4.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView4.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With Me.DataGridView4
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView4.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView4.Columns(e.ColumnIndex).Tag
        ColumnIndex = (e.ColumnIndex)
        UpDateMyStatus()
        ShowStatistics()
    End Sub

    ''' <summary>
    ''' Same steps as the DataGridView1 handler, applied to the combined grid 5.
    ''' </summary>
    Private Sub DataGridView5_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView5.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView5.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        With Me.DataGridView5
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With
        DataGridView5.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView5.Columns(e.ColumnIndex).Tag
        ColumnIndex = (e.ColumnIndex)
        UpDateMyStatus()
        ShowStatistics()
    End Sub
    ''' <summary>
    ''' Sets up the chart or status display for the newly selected tab, then sets the Extract and
    ''' Excel-chart buttons by tab name.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            ' The tab at index 6 builds the chart only when the first table of Ds has at least two
            ' columns. With fewer, an information box is shown and no chart is set up.
            If TabControl1.SelectedIndex = 6 Then
                If GlobalVariable1.Ds.Tables(0).Columns.Count >= 2 Then
                    Btn_Excel_Chart.Visible = True
                    ' ChartInitialize is called before ModifyChartView on every visit to this tab,
                    ' so the chart is rebuilt each time.
                    Call ChartInitialize()
                    Call ModifyChartView()
                Else
                    MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                ' Every tab other than index 6 refreshes the status display.
                UpDateMyStatus()
                Btn_Excel_Chart.Visible = False
            End If
        Catch ex As Exception
            ' Exit Sub skips the name-based block below, so after an error both buttons stay
            ' hidden.
            Btn_Excel_Chart.Visible = False
            Btn_Extract.Visible = False
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ' This block runs after the one above and is a separate Try, so it has the final say on
        ' both buttons' visibility unless the chart setup failed.
        Try
            ' Names compare case-insensitively. A tab matching none of these names keeps whatever
            ' the first block set.
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                Btn_Excel_Chart.Visible = False
                Btn_Extract.Visible = True
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                Btn_Excel_Chart.Visible = False
                Btn_Extract.Visible = True
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                Btn_Excel_Chart.Visible = False
                Btn_Extract.Visible = True
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                Btn_Excel_Chart.Visible = False
                Btn_Extract.Visible = True
            ElseIf TabControl1.SelectedTab.Name = "TabPage1_Rule5" Then
                Btn_Excel_Chart.Visible = False
                Btn_Extract.Visible = True
            ElseIf TabControl1.SelectedTab.Name = "Chart" Then
                Btn_Excel_Chart.Visible = True
                Btn_Extract.Visible = False
            ElseIf TabControl1.SelectedTab.Name = "Statistics" Then
                Btn_Extract.Visible = False
                Btn_Excel_Chart.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Totals Sum_Pri_Fld in each of the five result grids and writes a five-row summary into
    ''' DataGridView6. Each row holds a label, row count, count share, rounded total and amount
    ''' share. The summary is then copied as text into a new table in GlobalVariable1.QS_cDs, and
    ''' all-zero rows are hidden. The outer empty Catch means any unexpected failure stops the fill
    ''' silently and leaves the summary partly written.
    ''' </summary>
    Private Sub StatisticsTab()
        Dim Totalamount As Double
        Dim Totalamount1 As Double
        Dim Totalamount2 As Double
        Dim Totalamount3 As Double
        Dim Totalamount4 As Double
        ' Every figure below reads this one column. A grid lacking it, or holding a value that
        ' cannot convert to Double, contributes 0 for that cell.
        Dim colname As String = "Sum_Pri_Fld"
        lblStat.Text = Nothing
        Try
            Dim HighestAmt1 As Double
            Dim HighestAmt2 As Double
            Dim HighestAmt3 As Double
            Dim HighestAmt4 As Double
            Dim HighestAmt5 As Double
            Try
                ' Each grid's highest value is seeded from its first row, so comparisons start
                ' from a real value rather than from 0.
                HighestAmt1 = DataGridView1.Rows(0).Cells(colname).Value
                HighestAmt2 = DataGridView2.Rows(0).Cells(colname).Value
                HighestAmt3 = DataGridView3.Rows(0).Cells(colname).Value
                HighestAmt4 = DataGridView4.Rows(0).Cells(colname).Value
                HighestAmt5 = DataGridView5.Rows(0).Cells(colname).Value
            Catch ex As Exception
                ' One failed read resets all five seeds, including grids already read. For
                ' example, an empty grid 3 also sets grids 1 and 2 back to a seed of 0.
                HighestAmt1 = 0
                HighestAmt2 = 0
                HighestAmt3 = 0
                HighestAmt4 = 0
                HighestAmt5 = 0
            End Try
            Dim LowestAmt1 As Double
            Dim LowestAmt2 As Double
            Dim LowestAmt3 As Double
            Dim LowestAmt4 As Double
            Dim LowestAmt5 As Double
            Try
                ' The lowest seeds follow the same first-row rule and the same all-or-nothing
                ' reset on failure.
                LowestAmt1 = DataGridView1.Rows(0).Cells(colname).Value
                LowestAmt2 = DataGridView2.Rows(0).Cells(colname).Value
                LowestAmt3 = DataGridView3.Rows(0).Cells(colname).Value
                LowestAmt4 = DataGridView4.Rows(0).Cells(colname).Value
                LowestAmt5 = DataGridView5.Rows(0).Cells(colname).Value
            Catch ex As Exception
                LowestAmt1 = 0
                LowestAmt2 = 0
                LowestAmt3 = 0
                LowestAmt4 = 0
                LowestAmt5 = 0
            End Try

            Dim colvalue As Double
            Dim colvalue2 As Double
            For i As Integer = 0 To DataGridView1.RowCount - 1
                Try
                    ' The cell's Object value is converted to Double. A failed conversion counts
                    ' as 0, and that 0 still takes part in the total and in the highest and lowest
                    ' checks.
                    colvalue = DataGridView1.Rows(i).Cells(colname).Value
                    colvalue2 = 1
                Catch ex As Exception
                    colvalue = 0
                    colvalue2 = 0
                End Try
                Totalamount += colvalue
                ' With a seed of 0 after a failed read, positive values such as 5 and 8 raise the
                ' highest to 8 while the lowest stays 0.
                If HighestAmt1 <= colvalue Then
                    HighestAmt1 = colvalue
                End If

                If LowestAmt1 >= colvalue Then
                    LowestAmt1 = colvalue
                End If
            Next
            ' Grid 2 is processed the same way into Totalamount1.
            For i As Integer = 0 To DataGridView2.RowCount - 1
                Try
                    colvalue = DataGridView2.Rows(i).Cells(colname).Value
                    colvalue2 = 1
                Catch ex As Exception
                    colvalue = 0
                    colvalue2 = 0
                End Try
                Totalamount1 += colvalue
                If HighestAmt2 <= colvalue Then
                    HighestAmt2 = colvalue
                End If

                If LowestAmt2 >= colvalue Then
                    LowestAmt2 = colvalue
                End If
            Next
            ' Grid 3 is processed the same way into Totalamount2.
            For i As Integer = 0 To DataGridView3.RowCount - 1
                Try
                    colvalue = DataGridView3.Rows(i).Cells(colname).Value
                    colvalue2 = 1
                Catch ex As Exception
                    colvalue = 0
                    colvalue2 = 0
                End Try
                Totalamount2 += colvalue
                If HighestAmt3 <= colvalue Then
                    HighestAmt3 = colvalue
                End If

                If LowestAmt3 >= colvalue Then
                    LowestAmt3 = colvalue
                End If
            Next
            ' Grid 4 is processed the same way into Totalamount3.
            For i As Integer = 0 To DataGridView4.RowCount - 1
                Try
                    colvalue = DataGridView4.Rows(i).Cells(colname).Value
                    colvalue2 = 1
                Catch ex As Exception
                    colvalue = 0
                    colvalue2 = 0
                End Try
                Totalamount3 += colvalue
                If HighestAmt4 <= colvalue Then
                    HighestAmt4 = colvalue
                End If

                If LowestAmt4 >= colvalue Then
                    LowestAmt4 = colvalue
                End If
            Next
            ' Grid 5's total, Totalamount4, is the denominator for every amount share below.
            For i As Integer = 0 To DataGridView5.RowCount - 1
                Try
                    colvalue = DataGridView5.Rows(i).Cells(colname).Value
                    colvalue2 = 1
                Catch ex As Exception
                    colvalue = 0
                    colvalue2 = 0
                End Try
                Totalamount4 += colvalue
                If HighestAmt5 <= colvalue Then
                    HighestAmt5 = colvalue
                End If

                If LowestAmt5 >= colvalue Then
                    LowestAmt5 = colvalue
                End If
            Next

            ' Fixed row indexes 0 to 4 assume DataGridView6 holds no data rows when this runs.
            ' Rows added by an earlier call would stay, and their cells would be overwritten.
            DataGridView6.Rows.Add()
            DataGridView6.Rows(0).Cells(0).Value = "Quadrant1"
            ' RowCount still includes a new-row placeholder if this grid has not yet had a header
            ' click that turned row adding off.
            DataGridView6.Rows(0).Cells(1).Value = DataGridView1.RowCount
            DataGridView6.Rows(0).Cells(3).Value = Math.Round(Totalamount)
            Try
                Dim x, y, xy As Double
                x = DataGridView1.RowCount
                y = DataGridView5.RowCount
                ' The count share is this quadrant's rows as a percentage of the combined grid's
                ' rows, e.g. 25 of 200 gives 12.5. Double division by a zero count does not throw,
                ' so an empty combined grid is checked first and gives 0.
                xy = If(y = 0, 0, (x * 100 / y))
                DataGridView6.Rows(0).Cells(2).Value = Math.Round(xy, 2)
            Catch ex As Exception

            End Try

            ' The amount share uses rounded totals. For example, 1234.6 and 5000.4 become 1235 and
            ' 5000, giving 24.7, and a zero combined total gives 0.
            Try
                Dim x, y, xy As Double
                x = Math.Round(Totalamount)
                y = Math.Round(Totalamount4)
                xy = If(y = 0, 0, (x * 100 / y))
                DataGridView6.Rows(0).Cells(4).Value = Math.Round(xy, 2)
            Catch ex As Exception

            End Try

            ' Quadrant2 follows the same layout from grid 2 and Totalamount1.
            DataGridView6.Rows.Add()
            DataGridView6.Rows(1).Cells(0).Value = "Quadrant2"
            DataGridView6.Rows(1).Cells(1).Value = DataGridView2.RowCount
            DataGridView6.Rows(1).Cells(3).Value = Math.Round(Totalamount1)
            Try
                Dim x, y, xy As Double
                x = DataGridView2.RowCount
                y = DataGridView5.RowCount
                xy = If(y = 0, 0, (x * 100 / y))
                DataGridView6.Rows(1).Cells(2).Value = Math.Round(xy, 2)
            Catch ex As Exception

            End Try

            Try
                Dim x, y, xy As Double
                x = Math.Round(Totalamount1)
                y = Math.Round(Totalamount4)
                xy = If(y = 0, 0, (x * 100 / y))
                DataGridView6.Rows(1).Cells(4).Value = Math.Round(xy, 2)
            Catch ex As Exception

            End Try

            ' Quadrant3 follows the same layout from grid 3 and Totalamount2.
            DataGridView6.Rows.Add()
            DataGridView6.Rows(2).Cells(0).Value = "Quadrant3"
            DataGridView6.Rows(2).Cells(1).Value = DataGridView3.RowCount
            DataGridView6.Rows(2).Cells(3).Value = Math.Round(Totalamount2)
            Try
                Dim x, y, xy As Double
                x = DataGridView3.RowCount
                y = DataGridView5.RowCount
                xy = If(y = 0, 0, (x * 100 / y))
                DataGridView6.Rows(2).Cells(2).Value = Math.Round(xy, 2)
            Catch ex As Exception

            End Try

            Try
                Dim x, y, xy As Double
                x = Math.Round(Totalamount2)
                y = Math.Round(Totalamount4)
                xy = If(y = 0, 0, (x * 100 / y))
                DataGridView6.Rows(2).Cells(4).Value = Math.Round(xy, 2)
            Catch ex As Exception

            End Try

            ' Quadrant4 follows the same layout from grid 4 and Totalamount3.
            DataGridView6.Rows.Add()
            DataGridView6.Rows(3).Cells(0).Value = "Quadrant4"
            DataGridView6.Rows(3).Cells(1).Value = DataGridView4.RowCount
            DataGridView6.Rows(3).Cells(3).Value = Math.Round(Totalamount3)
            Try
                Dim x, y, xy As Double
                x = DataGridView4.RowCount
                y = DataGridView5.RowCount
                xy = If(y = 0, 0, (x * 100 / y))
                DataGridView6.Rows(3).Cells(2).Value = Math.Round(xy, 2)
            Catch ex As Exception

            End Try

            Try
                Dim x, y, xy As Double
                x = Math.Round(Totalamount3)
                y = Math.Round(Totalamount4)
                xy = If(y = 0, 0, (x * 100 / y))
                DataGridView6.Rows(3).Cells(4).Value = Math.Round(xy, 2)
            Catch ex As Exception

            End Try

            ' The combined row measures grid 5 against itself, so both shares are 100 unless grid
            ' 5's count or rounded total is 0, which gives 0.
            DataGridView6.Rows.Add()
            DataGridView6.Rows(4).Cells(0).Value = "Quadrant All"
            DataGridView6.Rows(4).Cells(1).Value = DataGridView5.RowCount
            DataGridView6.Rows(4).Cells(3).Value = Math.Round(Totalamount4)
            Try
                Dim x, y, xy As Double
                x = DataGridView5.RowCount
                y = DataGridView5.RowCount
                xy = If(y = 0, 0, (x * 100 / y))
                DataGridView6.Rows(4).Cells(2).Value = Math.Round(xy, 2)
            Catch ex As Exception

            End Try

            Try
                Dim x, y, xy As Double
                x = Math.Round(Totalamount4)
                y = Math.Round(Totalamount4)
                xy = If(y = 0, 0, (x * 100 / y))
                DataGridView6.Rows(4).Cells(4).Value = Math.Round(xy, 2)
            Catch ex As Exception

            End Try

            DataGridView6.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView6.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView6.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView6.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' Each column of the copy is named by its header text and typed as String, so counts
            ' and percentages are stored as text.
            Dim dstTable As New DataTable
            Dim j As Integer
            For j = 0 To DataGridView6.ColumnCount - 1
                dstTable.Columns.Add(DataGridView6.Columns(j).HeaderText, Type.GetType("System.String"))
            Next
            ' The bound RowCount - 2 leaves out the grid's last row. With the new-row placeholder
            ' present, the five summary rows plus the placeholder give RowCount 6, and rows 0 to 4
            ' are copied.
            For i As Integer = 0 To DataGridView6.RowCount - 2
                Dim rov As DataRow = dstTable.NewRow
                For j = 0 To DataGridView6.ColumnCount - 1
                    rov(j) = DataGridView6.Rows(i).Cells(j).Value
                Next
                dstTable.Rows.Add(rov)
            Next
            ' A new table is added on every call, so repeated runs leave several summary tables in
            ' QS_cDs.
            GlobalVariable1.QS_cDs.Tables.Add(dstTable)

            'make 0 invisible
            Try
                ' And evaluates all four comparisons for each row. An empty quadrant has count 0,
                ' which makes its count share 0 as well, so it is hidden when its total and amount
                ' share are also 0.
                For k As Integer = 0 To DataGridView6.Rows.Count - 1
                    ' A row is hidden only when its count, both shares and its total all equal
                    ' zero.
                    If DataGridView6.Rows(k).Cells(1).Value = 0 And DataGridView6.Rows(k).Cells(2).Value = 0.00 And DataGridView6.Rows(k).Cells(3).Value = 0.00 And DataGridView6.Rows(k).Cells(4).Value = 0.00 Then
                        DataGridView6.Rows(k).Visible = False
                    End If
                Next
            Catch ex As Exception

            End Try
        Catch ex As Exception
        End Try
    End Sub

End Class
