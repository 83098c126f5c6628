' Drives the tabbed result window of a pattern analysis, which has five rule grids, a chart tab
' and a statistics tab. Tab changes toggle the Extract, chart-export and Sampling buttons. A
' header click on any rule grid records the clicked column before refreshing the status and
' statistics display. The Sampling button hands the current rule tab's first result table to a
' sampling dialog and then closes this form. StatisticsTab totals the Sum_Pri_Fld column of each
' grid into a five-row summary in DataGridView6, measures each grid against grid 5, and appends a
' text copy of that summary to GlobalVariable1.QS_cDs. Option Compare Text makes every string
' comparison here case-insensitive, including the tab-name checks.
Option Compare Text

Partial Public Class Frm_ResultForm_PatternAnalysis
    Inherits System.Windows.Forms.Form

#Region "Public Procedure"
    ''' <summary>
    ''' Clears the shared drill dataset, refills it from DrilQuery, and opens the drill-down dialog
    ''' only when the first table has rows. Any exception during the fill or the count is swallowed
    ''' and leaves DrillCount at 0, which sends control to the no-records branch.
    ''' </summary>
    Private Sub DrillDownResult(ByVal DrilQuery As String)
        GlobalVariable1.DrillDataSet.Clear()
        Dim DrillCount As Integer = 0
        Try
            ' The query runs only when Svr_sCAAT_Active is False. When it is True, the dataset was
            ' just cleared and not refilled, so the count is 0 or the read throws. The method then
            ' ends with neither the message nor the dialog.
            If Server_Connection.Svr_sCAAT_Active = False Then
                GlobalVariable1.DrillDataSet = GlobalVariable1.FillDataset(DrilQuery, CommandType.Text, Nothing)
            End If
            DrillCount = GlobalVariable1.DrillDataSet.Tables(0).Rows.Count
        Catch ex As Exception

        End Try
        ' Set before the branch, so it holds "Pattern Analysis" whether or not the dialog opens.
        GlobalVariable1.ResultFormName = "Pattern Analysis"
        If DrillCount < 1 Then
            If Server_Connection.Svr_sCAAT_Active = False Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            Dim DrillDownResultObj As New FrmDrillDownResult
            ' Stored before ShowDialog, so the query text is in place for the whole life of the
            ' modal dialog. Dispose follows because a form shown with ShowDialog is not disposed
            ' when it closes.
            GlobalVariable1.DrillQryString = DrilQuery
            DrillDownResultObj.ShowDialog()
            DrillDownResultObj.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Maps the selected tab to its result set: TabPage_Rule1 to TabPage_Rule4 use Ds1 to Ds4, and
    ''' TabPage1_Rule5 uses Ds. The sampling dialog receives Tables(0) of that set as its grid
    ''' source and is disposed after it closes. Any other tab opens nothing.
    ''' </summary>
    Private Sub Btn_Sampling_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Sampling.Click
        Try
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                Dim ExtractSampling As New FrmExtractSamplingSize
                ExtractSampling.DataGridView1.DataSource = GlobalVariable1.Ds1.Tables(0)
                ExtractSampling.ShowDialog()
                ExtractSampling.Dispose()
                Exit Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                Dim ExtractSampling As New FrmExtractSamplingSize
                ExtractSampling.DataGridView1.DataSource = GlobalVariable1.Ds2.Tables(0)
                ExtractSampling.ShowDialog()
                ExtractSampling.Dispose()
                Exit Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                Dim ExtractSampling As New FrmExtractSamplingSize
                ExtractSampling.DataGridView1.DataSource = GlobalVariable1.Ds3.Tables(0)
                ExtractSampling.ShowDialog()
                ExtractSampling.Dispose()
                Exit Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                Dim ExtractSampling As New FrmExtractSamplingSize
                ExtractSampling.DataGridView1.DataSource = GlobalVariable1.Ds4.Tables(0)
                ExtractSampling.ShowDialog()
                ExtractSampling.Dispose()
                Exit Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage1_Rule5" Then
                Dim ExtractSampling As New FrmExtractSamplingSize
                ExtractSampling.DataGridView1.DataSource = GlobalVariable1.Ds.Tables(0)
                ExtractSampling.ShowDialog()
                ExtractSampling.Dispose()
                Exit Try
            End If
        Catch ex As Exception

        End Try

        ' Reached after the dialog closes, and also when no rule tab is selected or a step threw.
        ' Every click on this button therefore closes the form.
        Me.Close()
        Me.TopMost = False
    End Sub

#End Region
#Region "Grid View Events"
    ''' <summary>
    ''' The clicked column becomes the grid's selected column, its Tag is copied to the form's Tag,
    ''' and its index goes to ColumnIndex. Only then are UpDateMyStatus and ShowStatistics called,
    ''' so both values already reflect this click when those run.
    ''' </summary>
    Private Sub DataGridView1_ColumnHeaderMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView1.Columns
            ' Automatic mode lets header clicks sort the grid by that column. It is reapplied to
            ' every column on every click.
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next

        With Me.DataGridView1
            ' With MultiSelect off, selecting the clicked column below leaves it as the grid's
            ' only selection.
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        Me.DataGridView1.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView1.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        UpDateMyStatus()
        ShowStatistics()
    End Sub
    ''' <summary>
    ''' Same sequence as the DataGridView1 handler, but for grid 2. All five handlers write the same
    ''' form Tag and ColumnIndex, so the last header clicked in any grid wins.
    ''' </summary>
    Private Sub DataGridView2_ColumnHeaderMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView2.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView2.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next

        With Me.DataGridView2
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        Me.DataGridView2.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView2.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        UpDateMyStatus()
        ShowStatistics()
    End Sub
    ''' <summary>
    ''' Same sequence for grid 3, sharing Tag and ColumnIndex with the other grids.
    ''' </summary>
    Private Sub DataGridView3_ColumnHeaderMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView3.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView3.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next

        With Me.DataGridView3
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        Me.DataGridView3.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView3.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        UpDateMyStatus()
        ShowStatistics()
    End Sub
    ''' <summary>
    ''' Same sequence for grid 4.
    ''' </summary>
    Private Sub DataGridView4_ColumnHeaderMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView4.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView4.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next

        With Me.DataGridView4
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        Me.DataGridView4.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView4.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        UpDateMyStatus()
        ShowStatistics()
    End Sub
    ''' <summary>
    ''' Same sequence for grid 5.
    ''' </summary>
    Private Sub DataGridView5_ColumnHeaderMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView5.ColumnHeaderMouseClick
        For Each column As DataGridViewColumn In DataGridView5.Columns
            column.SortMode = DataGridViewColumnSortMode.Automatic
        Next

        With Me.DataGridView5
            .AllowUserToAddRows = False
            .MultiSelect = False
        End With

        Me.DataGridView5.Columns(e.ColumnIndex).Selected = True
        Me.Tag = DataGridView5.Columns(e.ColumnIndex).Tag
        ColumnIndex = e.ColumnIndex
        UpDateMyStatus()
        ShowStatistics()
    End Sub
#End Region
#Region "Tab Events"
    ''' <summary>
    ''' Works in two stages. The first stage handles the chart tab by its index, and the second sets
    ''' button visibility by tab name. A failure in the first stage hides the chart button, shows
    ''' the error text and returns before the name checks run.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
         TabControl1.SelectedIndexChanged
        Try
            ' Only tab index 6 builds the chart, and only when the combined table has at least two
            ' columns. The name checks below run afterwards, so their Btn_Excel_Chart settings
            ' take effect over this block, unless the chart build fails.
            If TabControl1.SelectedIndex <> 6 Then
                ' Any tab other than index 6 refreshes the status line and hides the chart-export
                ' button.
                UpDateMyStatus()
                Btn_Excel_Chart.Visible = False
            Else

                ' The chart is built only when the combined table Ds has two or more columns; with
                ' fewer, only an information box appears.
                If GlobalVariable1.Ds.Tables(0).Columns.Count >= 2 Then
                    Btn_Excel_Chart.Visible = True
                    ChartInitialize()
                    ModifyChartView()
                Else
                    MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            Btn_Excel_Chart.Visible = False
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Try
            ' The Chart branch shows the export button and leaves Btn_Extract as the previous tab
            ' set it. The Statistics branch is the only place in this handler that changes
            ' Btn_Sampling, and it hides it. A tab matching no name keeps the visibility set by
            ' the first stage.
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                Btn_Extract.Visible = True
                Btn_Excel_Chart.Visible = False
                Exit Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                Btn_Extract.Visible = True
                Btn_Excel_Chart.Visible = False
                Exit Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                Btn_Extract.Visible = True
                Btn_Excel_Chart.Visible = False
                Exit Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                Btn_Extract.Visible = True
                Btn_Excel_Chart.Visible = False
                Exit Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage1_Rule5" Then
                Btn_Extract.Visible = True
                Btn_Excel_Chart.Visible = False
                Exit Try
            ElseIf TabControl1.SelectedTab.Name = "Chart" Then
                Btn_Excel_Chart.Visible = True
                Exit Try
            ElseIf TabControl1.SelectedTab.Name = "Statistics" Then
                Btn_Extract.Visible = False
                Btn_Excel_Chart.Visible = False
                Btn_Sampling.Visible = False
                Exit Try
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "Statistics"
    ''' <summary>
    ''' Fills DataGridView6 with one row for each of grids 1 to 5: a label, the row count, the count
    ''' as a percent of grid 5's count, the rounded Sum_Pri_Fld total, and that total as a percent
    ''' of grid 5's total. It then copies the summary to QS_cDs and hides all-zero rows. One outer
    ''' Try wraps everything, so an exception ends the method quietly with whatever was written so
    ''' far.
    ''' </summary>
    Private Sub StatisticsTab()
        Dim RowCount1 As Double = 0
        Dim RowCount2 As Double = 0
        Dim RowCount3 As Double = 0
        Dim RowCount4 As Double = 0
        Dim RowCount5 As Double = 0
        ' Every total and sum percentage comes from this column. In a grid without it, each cell
        ' read throws and the value is taken as 0.
        Dim Column_RowCount_Name As String = "Sum_Pri_Fld"
        Dim Rmax As Double
        Dim R1max As Double
        Dim R2max As Double
        Dim R3max As Double
        Dim R4max As Double
        Dim Rmin As Double
        Dim R1min As Double
        Dim R2min As Double
        Dim R3min As Double
        Dim R4min As Double
        lblStat.Text = Nothing
        Try

            ' Seeds each grid's running maximum and minimum from its first row. One Try covers all
            ' five reads, so a failed read on any grid resets all five seeds to 0, not just that
            ' grid's.
            Try
                Rmax = CType(DataGridView1.Rows(0).Cells(Column_RowCount_Name).Value, Double)
                R1max = CType(DataGridView2.Rows(0).Cells(Column_RowCount_Name).Value, Double)
                R2max = CType(DataGridView3.Rows(0).Cells(Column_RowCount_Name).Value, Double)
                R3max = CType(DataGridView4.Rows(0).Cells(Column_RowCount_Name).Value, Double)
                R4max = CType(DataGridView5.Rows(0).Cells(Column_RowCount_Name).Value, Double)
            Catch
                Rmax = 0
                R1max = 0
                R2max = 0
                R3max = 0
                R4max = 0
            End Try
            Try
                Rmin = CType(DataGridView1.Rows(0).Cells(Column_RowCount_Name).Value, Double)
                R1min = CType(DataGridView2.Rows(0).Cells(Column_RowCount_Name).Value, Double)
                R2min = CType(DataGridView3.Rows(0).Cells(Column_RowCount_Name).Value, Double)
                R3min = CType(DataGridView4.Rows(0).Cells(Column_RowCount_Name).Value, Double)
                R4min = CType(DataGridView5.Rows(0).Cells(Column_RowCount_Name).Value, Double)
            Catch
                Rmin = 0
                R1min = 0
                R2min = 0
                R3min = 0
                R4min = 0
            End Try

            ' Sums Sum_Pri_Fld over every row of grid 1 into RowCount1. A cell that fails to
            ' convert counts as 0, so values 12, "x" and 30 give a total of 42. An empty cell
            ' (Nothing) converts to 0 without throwing.
            For rowIndexCount As Integer = 0 To DataGridView1.RowCount - 1
                Dim Sum_Pri_Field As Double
                Dim P1 As Double
                Try
                    Sum_Pri_Field = CType(DataGridView1.Rows(rowIndexCount).Cells(Column_RowCount_Name).Value, Double)
                    P1 = 1
                Catch ex As Exception
                    Sum_Pri_Field = 0
                    P1 = 0
                End Try

                RowCount1 = RowCount1 + Sum_Pri_Field
                If Rmax <= Sum_Pri_Field Then
                    Rmax = Sum_Pri_Field
                End If
                If Rmin >= Sum_Pri_Field Then
                    Rmin = Sum_Pri_Field
                End If
            Next


            ' Same scan for grid 2 into RowCount2.
            For rowIndexCount As Integer = 0 To DataGridView2.RowCount - 1
                Dim Sum_Pri_Field As Double
                Dim P2 As Double
                Try
                    Sum_Pri_Field = CType(DataGridView2.Rows(rowIndexCount).Cells(Column_RowCount_Name).Value, Double)
                    P2 = 1
                Catch ex As Exception
                    Sum_Pri_Field = 0
                    P2 = 0
                End Try

                RowCount2 = RowCount2 + Sum_Pri_Field
                If R1max <= Sum_Pri_Field Then
                    R1max = Sum_Pri_Field
                End If
                If R1min >= Sum_Pri_Field Then
                    R1min = Sum_Pri_Field
                End If
            Next

            ' Same scan for grid 3 into RowCount3.
            For rowIndexCount As Integer = 0 To DataGridView3.RowCount - 1
                Dim Sum_Pri_Field As Double
                Dim P3 As Double
                Try
                    Sum_Pri_Field = CType(DataGridView3.Rows(rowIndexCount).Cells(Column_RowCount_Name).Value, Double)
                    P3 = 1
                Catch ex As Exception
                    Sum_Pri_Field = 0
                    P3 = 0
                End Try

                RowCount3 = RowCount3 + Sum_Pri_Field
                If R2max <= Sum_Pri_Field Then
                    R2max = Sum_Pri_Field
                End If
                If R2min >= Sum_Pri_Field Then
                    R2min = Sum_Pri_Field
                End If
            Next

            ' Same scan for grid 4 into RowCount4.
            For rowIndexCount As Integer = 0 To DataGridView4.RowCount - 1
                Dim Sum_Pri_Field As Double
                Dim P4 As Double
                Try
                    Sum_Pri_Field = CType(DataGridView4.Rows(rowIndexCount).Cells(Column_RowCount_Name).Value, Double)
                    P4 = 1
                Catch ex As Exception
                    Sum_Pri_Field = 0
                    P4 = 0
                End Try
                RowCount4 = RowCount4 + Sum_Pri_Field
                If R3max <= Sum_Pri_Field Then
                    R3max = Sum_Pri_Field
                End If
                If R3min >= Sum_Pri_Field Then
                    R3min = Sum_Pri_Field
                End If
            Next


            ' Grid 5's total, RowCount5, is the denominator for every sum percentage below, and
            ' its row count is the denominator for every count percentage.
            For rowIndexCount As Integer = 0 To DataGridView5.RowCount - 1
                Dim Sum_Pri_Field As Double
                Dim P5 As Double
                Try
                    Sum_Pri_Field = CType(DataGridView5.Rows(rowIndexCount).Cells(Column_RowCount_Name).Value, Double)
                    P5 = 1
                Catch ex As Exception
                    Sum_Pri_Field = 0
                    P5 = 0
                End Try
                RowCount5 = RowCount5 + Sum_Pri_Field
                If R4max <= Sum_Pri_Field Then
                    R4max = Sum_Pri_Field
                End If
                If R4min >= Sum_Pri_Field Then
                    R4min = Sum_Pri_Field
                End If
            Next
            ' Rows are addressed by fixed indexes 0 to 4 right after each Add. Each Add must
            ' therefore create the row at the next index for the labels and figures to line up.
            DataGridView6.Rows.Add()
            DataGridView6.Rows(0).Cells(0).Value = "Quadrant1"
            DataGridView6.Rows(0).Cells(1).Value = DataGridView1.RowCount
            ' Math.Round with no digit count rounds halves to even, so a total of 42.5 shows as 42
            ' and 43.5 shows as 44.
            DataGridView6.Rows(0).Cells(3).Value = Math.Round(RowCount1)
            Try

                Dim Dvalue1 As Double = DataGridView1.RowCount
                Dim Dvalue2 As Double = DataGridView5.RowCount
                ' Percent of combined rows, e.g. 30 rows against 120 gives 25. This Double
                ' division does not throw, so an empty grid 5 is checked first and gives 0.
                Dim Dresult As Double = If(Dvalue2 = 0, 0, (Dvalue1 * 100) / Dvalue2)
                DataGridView6.Rows(0).Cells(2).Value = Math.Round(Dresult, 2)
            Catch ex As Exception

            End Try
            Try
                ' Both sums are rounded before dividing. For example, 249.6 and 999.7 become 250
                ' and 1000, giving 25 in column 4. A rounded grid 5 total of 0 gives 0 instead of
                ' dividing.
                Dim Dvalue1 As Double = Math.Round(RowCount1)
                Dim Dvalue2 As Double = Math.Round(RowCount5)
                Dim Dresult As Double = If(Dvalue2 = 0, 0, (Dvalue1 * 100) / Dvalue2)
                DataGridView6.Rows(0).Cells(4).Value = Math.Round(Dresult, 2)
            Catch ex As Exception

            End Try
            ' Quadrant2 repeats Quadrant1's layout with grid 2's count and total.
            DataGridView6.Rows.Add()
            DataGridView6.Rows(1).Cells(0).Value = "Quadrant2"
            DataGridView6.Rows(1).Cells(1).Value = DataGridView2.RowCount
            DataGridView6.Rows(1).Cells(3).Value = Math.Round(RowCount2)
            Try
                Dim Dvalue1 As Double = DataGridView2.RowCount
                Dim Dvalue2 As Double = DataGridView5.RowCount
                Dim Dresult As Double = If(Dvalue2 = 0, 0, (Dvalue1 * 100) / Dvalue2)
                DataGridView6.Rows(1).Cells(2).Value = Math.Round(Dresult, 2)
            Catch ex As Exception

            End Try

            Try
                Dim Dvalue1 As Double = Math.Round(RowCount2)
                Dim Dvalue2 As Double = Math.Round(RowCount5)
                Dim Dresult As Double = If(Dvalue2 = 0, 0, (Dvalue1 * 100) / Dvalue2)
                DataGridView6.Rows(1).Cells(4).Value = Math.Round(Dresult, 2)
            Catch ex As Exception

            End Try
            ' Quadrant3 uses grid 3's count and total.
            DataGridView6.Rows.Add()
            DataGridView6.Rows(2).Cells(0).Value = "Quadrant3"
            DataGridView6.Rows(2).Cells(1).Value = DataGridView3.RowCount
            DataGridView6.Rows(2).Cells(3).Value = Math.Round(RowCount3)
            Try
                Dim Dvalue1 As Double = DataGridView3.RowCount
                Dim Dvalue2 As Double = DataGridView5.RowCount
                Dim Dresult As Double = If(Dvalue2 = 0, 0, (Dvalue1 * 100) / Dvalue2)
                DataGridView6.Rows(2).Cells(2).Value = Math.Round(Dresult, 2)
            Catch ex As Exception

            End Try

            Try
                Dim Dvalue1 As Double = Math.Round(RowCount3)
                Dim Dvalue2 As Double = Math.Round(RowCount5)
                Dim Dresult As Double = If(Dvalue2 = 0, 0, (Dvalue1 * 100) / Dvalue2)
                DataGridView6.Rows(2).Cells(4).Value = Math.Round(Dresult, 2)
            Catch ex As Exception
            End Try

            ' Quadrant4 uses grid 4's count and total.
            DataGridView6.Rows.Add()
            DataGridView6.Rows(3).Cells(0).Value = "Quadrant4"
            DataGridView6.Rows(3).Cells(1).Value = DataGridView4.RowCount
            DataGridView6.Rows(3).Cells(3).Value = Math.Round(RowCount4)
            Try
                Dim Dvalue1 As Double = DataGridView4.RowCount
                Dim Dvalue2 As Double = DataGridView5.RowCount
                Dim Dresult As Double = If(Dvalue2 = 0, 0, (Dvalue1 * 100) / Dvalue2)
                DataGridView6.Rows(3).Cells(2).Value = Math.Round(Dresult, 2)
            Catch ex As Exception

            End Try

            Try
                Dim Dvalue1 As Double = Math.Round(RowCount4)
                Dim Dvalue2 As Double = Math.Round(RowCount5)
                Dim Dresult As Double = If(Dvalue2 = 0, 0, (Dvalue1 * 100) / Dvalue2)
                DataGridView6.Rows(3).Cells(4).Value = Math.Round(Dresult, 2)
            Catch ex As Exception

            End Try
            DataGridView6.Rows.Add()
            ' This row compares grid 5 with itself. Each percentage is therefore 100 when its
            ' denominator is nonzero (a negative total also gives 100) and 0 when it is zero.
            DataGridView6.Rows(4).Cells(0).Value = "Quadrant All"
            DataGridView6.Rows(4).Cells(1).Value = DataGridView5.RowCount
            DataGridView6.Rows(4).Cells(3).Value = Math.Round(RowCount5)

            Try
                Dim Dvalue1 As Double = DataGridView5.RowCount
                Dim Dvalue2 As Double = DataGridView5.RowCount
                Dim Dresult As Double = If(Dvalue2 = 0, 0, (Dvalue1 * 100) / Dvalue2)
                DataGridView6.Rows(4).Cells(2).Value = Math.Round(Dresult, 2)
            Catch ex As Exception

            End Try
            Try
                Dim Dvalue1 As Double = Math.Round(RowCount5)
                Dim Dvalue2 As Double = Math.Round(RowCount5)
                Dim Dresult As Double = If(Dvalue2 = 0, 0, (Dvalue1 * 100) / Dvalue2)
                DataGridView6.Rows(4).Cells(4).Value = Math.Round(Dresult, 2)
            Catch ex As Exception

            End Try
            ' Right-aligns the four numeric columns: count, count percent, total and total
            ' percent.
            DataGridView6.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView6.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView6.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView6.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' Copies the summary into a new DataTable whose column names are the grid's header
            ' texts. Every column is typed String, so the numbers are stored as text.
            Dim arrJobPrty As DataTable
            arrJobPrty = New DataTable
            Dim arrJobPrtyColumnIndex As Integer
            For arrJobPrtyColumnIndex = 0 To DataGridView6.ColumnCount - 1
                arrJobPrty.Columns.Add(DataGridView6.Columns(arrJobPrtyColumnIndex).HeaderText, Type.GetType("System.String"))
            Next
            ' Stops at RowCount - 2, so the grid's last row is not copied. When the grid shows its
            ' new-row line, that line is the row left out.
            For arrJobPrtyRowIndex As Integer = 0 To DataGridView6.RowCount - 2
                Dim arrJobPrtyRow As DataRow
                arrJobPrtyRow = arrJobPrty.NewRow()
                For PrtyGridCol As Integer = 0 To DataGridView6.ColumnCount - 1
                    arrJobPrtyRow(PrtyGridCol) = DataGridView6.Rows(arrJobPrtyRowIndex).Cells(PrtyGridCol).Value
                Next
                arrJobPrty.Rows.Add(arrJobPrtyRow)
            Next
            ' The copy is appended to the shared QS_cDs on every run of this method; nothing here
            ' removes earlier copies.
            GlobalVariable1.QS_cDs.Tables.Add(arrJobPrty)
            ' Hides a quadrant row when its count and all three other figures equal zero. The cell
            ' values are Objects compared by late binding, and And evaluates all four comparisons.
            ' An exception stops the loop and leaves the remaining rows visible.
            Try
                For i As Integer = 0 To DataGridView6.Rows.Count - 1
                    If (DataGridView6.Rows(i).Cells(1).Value = 0 And DataGridView6.Rows(i).Cells(2).Value = 0.0 And DataGridView6.Rows(i).Cells(3).Value = 0.0 And DataGridView6.Rows(i).Cells(4).Value = 0.0) Then
                        DataGridView6.Rows(i).Visible = False

                    End If
                Next
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

#End Region
End Class
