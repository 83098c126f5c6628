Imports System.Windows.Forms
Imports Xunit

''' <summary>A result form's own ribbon and filter boxes, on a result a job produced.</summary>
Public Class ResultFormTests
    <Fact>
    Public Sub FrmNavigate_FilterBoxNarrowsTheRowsAndTheExcelButtonWritesThemToANewSheet()
        Dim rows As New List(Of Object()) From {New Object() {"Party", "Amount"}}
        For i = 1 To 9
            rows.Add(New Object() {"P" & i, i * 100})
        Next
        Dim a As New AddIn(rows.ToArray())
        Dim until = Date.Now.AddSeconds(3)
        While Date.Now < until
            Application.DoEvents() : Threading.Thread.Sleep(50)
        End While
        Dim shown As String() = Nothing, failure = ""
        Dim done = False
        Dim onResult As Action(Of Form) =
            Sub(f)
                If done OrElse f.GetType().Name <> "FrmNavigate" Then Return
                done = True
                Try
                    Dim g = AddIn.Ctl(Of DataGridView)(f, "DataGridView1")
                    Dim box = g.Controls.OfType(Of TextBox)().OrderBy(Function(t) t.Left).First()
                    box.Text = "P6"
                    shown = g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) r.Visible AndAlso Not r.IsNewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray()
                    Dim excel = CType(f.GetType().GetProperty("MenuExcel", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).GetValue(f), RibbonButton)
                    excel.PerformClick()
                Catch ex As Exception
                    failure = ex.ToString()
                End Try
                f.BeginInvoke(New Action(AddressOf f.Close))
            End Sub
        a.Press("Mnu_Systematic",
                Sub(f)
                    AddIn.Ctl(Of Control)(f, "txtResultSelectionInterval").Text = "3"
                    Dim t As New Timer With {.Interval = 50}
                    AddHandler t.Tick, Sub()
                                           t.Stop()
                                           AddIn.Ctl(Of Button)(f, "buttonOK").PerformClick()
                                       End Sub
                    t.Start()
                End Sub, onResult, onResult, onResult, onResult, onResult)
        Assert.True(failure = "", failure & String.Join("|", a.Messages))
        Assert.Equal({"P6"}, shown)
        Dim sheet = a.Excel.ActiveSheet
        Assert.Equal("Party", CStr(sheet.Cells(1, 1).Value))
        Assert.Equal("P6", CStr(sheet.Cells(2, 1).Value))
        Assert.True(String.IsNullOrEmpty(CStr(sheet.Cells(3, 1).Value)))
    End Sub

    ''' <summary>Result form, Save As a comma-separated file: a party name holding a comma is quoted, so it stays one
    ''' field, and the sc_no column, left out and last in the table, leaves no empty field at the end of each line.</summary>
    <Fact>
    Public Sub FrmNavigate_SaveAsCsvQuotesACommaAndEndsEachLineAtTheLastExportedColumn()
        Dim t As New Data.DataTable
        t.Columns.Add("Party", GetType(String))
        t.Columns.Add("Amount", GetType(Integer))
        t.Columns.Add("sc_no", GetType(Integer))
        t.Rows.Add("Acme, Ltd", 100, 1)
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "saveas_" & Guid.NewGuid().ToString("N") & ".csv")
        Using f As New SolroTix.FrmNavigate()
            f.ExportCSV(t, file, ",")
        End Using
        Assert.Equal({"Party,Amount", """Acme, Ltd"",100"}, IO.File.ReadAllLines(file))
    End Sub

    ''' <summary>Result form exported to a sheet (LoadClassify styles the grid first): a Yes/No column, bound as a check
    ''' box column, no longer stops the styling, so the amount column after it is still right-aligned as a number.</summary>
    <Fact>
    Public Sub FrmNavigate_ABooleanColumnLeavesTheNextColumnStyledAsANumber()
        Dim a As New AddIn({"Paid", "Amount"}, {True, 100})
        Dim t As New Data.DataTable
        t.Columns.Add("Paid", GetType(Boolean))
        t.Columns.Add("Amount", GetType(Double))
        t.Rows.Add(True, 100)
        SolroTix.GlobalVariable1.cDs = New Data.DataSet
        SolroTix.GlobalVariable1.cDs.Tables.Add(t)
        SolroTix.GlobalVariable1.GFName = "Total"
        Using f As New SolroTix.FrmNavigate()
            f.LoadClassify()
            Dim amount = AddIn.Ctl(Of DataGridView)(f, "DataGridView1").Columns("Amount")
            Assert.Equal(DataGridViewContentAlignment.MiddleRight, amount.DefaultCellStyle.Alignment)
        End Using
    End Sub

    ''' <summary>A result's chart tab, first clicked: the Bar chart it starts with is set up in full (its title, the scroll
    ''' bars), though the axis lists are filled only after it, and no error is shown.</summary>
    <Fact>
    Public Sub FrmNavigate_ChartTabFirstClicked_SetsUpTheBarChartInFull()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 100}, {"Bolt", 50}, {"Acme", 30})
        Dim seen As String = Nothing
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        a.Press("Mnu_Classify",
                Sub(f)
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cboAnalysisClassifyClassification"), "Party")
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lvSelFlds"), "Amount")
                    f.BeginInvoke(New Action(Sub()
                                                 AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                                                 If f.Visible Then f.Close()
                                             End Sub))
                End Sub,
                Sub(f)
                    Dim tabs = AddIn.Ctl(Of TabControl)(f, "TabControl1")
                    tabs.SelectedIndex = 1
                    tabs.GetType().GetMethod("OnMouseClick", flags).Invoke(tabs, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
                    Dim chart = CType(f.GetType().GetField("Chart1", flags).GetValue(f), DataVisualization.Charting.Chart)
                    seen = chart.Titles(0).Text & "|" & chart.ChartAreas("Default").AxisX.ScrollBar.Size
                    f.Close()
                End Sub)
        Assert.Empty(a.Messages)
        Assert.Equal("3D Bar chart.|15", seen)
    End Sub

    ''' <summary>Numeric Analysis result: a click on a column's header states its statistics over the numbers only; a
    ''' blank amount (here the first row) is left out, so the minimum is the smallest amount, not 0 (which prints blank).</summary>
    <Fact>
    Public Sub FrmNumericAnalysisResult_HeaderClickLeavesABlankAmountOutOfTheStatistics()
        Using f As New SolroTix.Frm_NumericAnalysisResult()
            Dim t As New Data.DataTable
            t.Columns.Add("Amount", GetType(Double))
            For Each v In New Object() {DBNull.Value, 500, 300}
                t.Rows.Add(v)
            Next
            Dim g = AddIn.Ctl(Of DataGridView)(f, "DataGridView1")
            g.DataSource = t
            Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
            g.GetType().GetMethod("OnColumnHeaderMouseClick", flags).Invoke(g, {New DataGridViewCellMouseEventArgs(0, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))})
            Dim stat = CType(f.GetType().GetProperty("lblStat", flags).GetValue(f), ToolStripStatusLabel).Text
            Assert.Contains("Count: 2             Sum: 800             Max: 500            Min: 300            Avg: 400", stat)
        End Using
    End Sub

    ''' <summary>Percentile result, Statistics tab, on a Summary run's bands (Acme 4 rows, Bolt 3, Cyan 2, Dyne 1 fall in
    ''' 21-30, 41-50, 71-80 and 91-100): the summary field's name is no column of that result, so its amounts total 0; each
    ''' share of that total is then 0, not NaN, and the bands with no records are hidden.</summary>
    <Fact>
    Public Sub FrmPercAnalysisResult_StatisticsOnAZeroTotalShowNoNaNAndHideTheEmptyBands()
        SolroTix.GlobalVariable1.gReSecFld = "Amount"
        SolroTix.GlobalVariable1.gRePeriodType = "Summary"
        SolroTix.GlobalVariable1.Perc_Quadrant = "PercDefault"
        SolroTix.GlobalVariable1.PercStatistics = "True"
        SolroTix.GlobalVariable1.PercS_cDs = New Data.DataSet()
        Using f As New SolroTix.Frm_PercAnalysisResult()
            Dim all As New Data.DataTable
            all.Columns.Add("Party", GetType(String))
            all.Columns.Add("Count_Party", GetType(Integer))
            all.Columns.Add("Percentage_Party", GetType(Double))
            all.Columns.Add("Sum_Amount", GetType(Double))
            all.Columns.Add("Percentage_Amount", GetType(Double))
            all.Rows.Add("Acme", 4, 40, 400, 40)
            all.Rows.Add("Bolt", 3, 30, 300, 30)
            all.Rows.Add("Cyan", 2, 20, 200, 20)
            all.Rows.Add("Dyne", 1, 10, 100, 10)
            Dim band = {-1, -1, 0, -1, 1, -1, -1, 2, -1, 3} ' the row of all in each tenth
            For i = 1 To 10
                Dim t = all.Clone()
                If band(i - 1) >= 0 Then t.ImportRow(all.Rows(band(i - 1)))
                AddIn.Ctl(Of DataGridView)(f, "DataGridView" & i).DataSource = t
            Next
            AddIn.Ctl(Of DataGridView)(f, "DataGridView11").DataSource = all
            AddIn.Ctl(Of ComboBox)(f, "Cbo_LoadTab").Items.Add("--None--")
            f.Frm_PercAnalysisResult_Load(Nothing, Nothing)
            Dim rows = AddIn.Ctl(Of DataGridView)(f, "DataGridView12").Rows.Cast(Of DataGridViewRow)()
            Assert.Equal({"Percentile: 21-30|1|25", "Percentile: 41-50|1|25", "Percentile: 71-80|1|25", "Percentile: 91-100|1|25", "Percentile-All|4|100"},
                         rows.Where(Function(r) r.Visible).Select(Function(r) r.Cells(0).Value & "|" & r.Cells(1).Value & "|" & r.Cells(2).Value).ToArray())
            Assert.DoesNotContain(rows, Function(r) Double.IsNaN(CDbl(r.Cells(4).Value)) OrElse Double.IsInfinity(CDbl(r.Cells(4).Value)))
        End Using
    End Sub

    ''' <summary>Percentile result (Frm_PercAnalysis, Details), a band's records: the band's codes are text ("007", "012")
    ''' and the run's condition [Region] = 'North' holds for the records of every band row, not only of the last.</summary>
    <Fact>
    Public Sub FrmPercAnalysisResult_BandRecordsMatchTextCodesUnderTheRunsCondition()
        Dim a As New AddIn({"Code", "Amount", "Region"}, {"'007", 500, "North"}, {"'007", 500, "South"}, {"'012", 600, "North"},
                           {"'012", 600, "South"}, {"'099", 700, "North"})
        SolroTix.GlobalVariable1.s = a.Excel.ActiveWorkbook.FullName
        SolroTix.GlobalVariable1.tabname = "Sheet1$"
        SolroTix.GlobalVariable1.gReFirstFld = "Code"
        SolroTix.GlobalVariable1.gReSecFld = "Amount"
        SolroTix.GlobalVariable1.gRESelFld_ToDis = New ArrayList From {"Code", "Amount", "Region"}
        SolroTix.GlobalVariable1.gReActualcond = " WHERE [Region] = 'North'"
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub() Application.OpenForms.OfType(Of Form)().Where(Function(m) m.GetType().Name = "MessageBoxForm").ToList().ForEach(Sub(m) m.Close())
        closer.Start()
        Using f As New SolroTix.Frm_PercAnalysisResult()
            f.DisplayType = "Details"
            Dim band As New Data.DataTable
            band.Columns.Add("Code", GetType(String))
            band.Columns.Add("Amount", GetType(Double))
            band.Rows.Add("007", 500) : band.Rows.Add("012", 600)
            Dim g = AddIn.Ctl(Of DataGridView)(f, "DataGridView5")
            g.DataSource = band
            f.GetType().GetMethod("DataGridView5_Details", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, Nothing)
            Assert.Equal({"007|500|North", "012|600|North"}, g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(0).Value & "|" & r.Cells(1).Value & "|" & r.Cells(2).Value))
        End Using
        closer.Stop()
    End Sub

    ''' <summary>Percentile result, Excel chart with no records on the tab: Excel gets its screen updating and alerts
    ''' back.</summary>
    <Fact>
    Public Sub FrmPercAnalysisResult_ExcelChartWithNoRecordsGivesExcelBackItsScreen()
        Dim a As New AddIn({"Code", "Amount"}, {"A", 10})
        SolroTix.GlobalVariable1.cDs = New Data.DataSet
        SolroTix.GlobalVariable1.cDs.Tables.Add(New Data.DataTable)
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub() Application.OpenForms.OfType(Of Form)().Where(Function(m) m.GetType().Name = "MessageBoxForm").ToList().ForEach(Sub(m) m.Close())
        closer.Start()
        Using f As New SolroTix.Frm_PercAnalysisResult()
            f.GetType().GetMethod("Load_to_Excel_Sheet", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, Nothing)
        End Using
        closer.Stop()
        Assert.True(a.Excel.ScreenUpdating AndAlso a.Excel.DisplayAlerts)
    End Sub

    ''' <summary>Percentile result (a Summary run by Party), the chart of all percentiles, drawn by the shared chart code:
    ''' after Cylinder, Bar and Column draw plain bars again, and the spline types keep their line tension.</summary>
    <Theory>
    <InlineData("Bar", "DrawingStyle", "Default")>
    <InlineData("Column", "DrawingStyle", "Default")>
    <InlineData("SplineArea", "LineTension", "0.6")>
    <InlineData("SplineRange", "LineTension", "0.5")>
    Public Sub FrmPercAnalysisResultData_ChartTypeAfterCylinderKeepsItsOwnStyle(type As String, prop As String, expected As String)
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 10}, {"Bolt", 20}, {"Acme", 30}, {"Cyan", 40}, {"Bolt", 50}, {"Dyne", 60})
        Dim seen As String = Nothing
        Dim answer As Action(Of Form) =
            Sub(f)
                Select Case f.GetType().Name
                    Case "Frm_PercentileAnalysisData"
                        AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Party"
                        AddIn.Ctl(Of RadioButton)(f, "Rb_Summary").Checked = True
                        f.BeginInvoke(New Action(Sub()
                                                     AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                     If f.Visible Then f.Close()
                                                 End Sub))
                    Case "Frm_PercAnalysisResultData"
                        AddIn.Ctl(Of ComboBox)(f, "Cbo_LoadTab").SelectedItem = "Percentile-All"
                        Dim types = AddIn.Ctl(Of ComboBox)(f, "lstChartType")
                        types.SelectedItem = "Cylinder"
                        types.SelectedItem = type
                        Dim chart = CType(f.GetType().GetMethod("CurrentChart", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, Nothing), DataVisualization.Charting.Chart)
                        seen = chart.Series("Series1")(prop)
                        f.Close()
                    Case "Form" ' the wait window
                    Case Else
                        f.Close()
                End Select
            End Sub
        a.Press("Mnu_Percentile", Enumerable.Repeat(answer, 12).ToArray())
        Assert.Empty(a.Messages)
        Assert.Equal(expected, seen)
    End Sub

    ''' <summary>A result form's amounts with no decimal or one: as with two, a six-column grid formats its amount columns 3
    ''' and 5 and a seven-column grid 4 and 6, leaving the others as they are.</summary>
    <Theory>
    <InlineData("Frm_AgingAnalysisResult")>
    <InlineData("Frm_Analysis_Pattern_Result")>
    <InlineData("Frm_CharacterAnalysisResult")>
    <InlineData("Frm_ClusterAnalysisResult")>
    <InlineData("Frm_DateAnalysisResult")>
    <InlineData("Frm_Monthly_Analysis_Result")>
    <InlineData("Frm_Pattern_Result")>
    <InlineData("Frm_PercAnalysisResult")>
    <InlineData("Frm_Quarterly_Analysis_Result")>
    <InlineData("Frm_ResultForm_PatternAnalysis")>
    <InlineData("Frm_ResultForm_PatternAnalysis_Data")>
    <InlineData("Temp_Frm_ABCDAnalysisResult")>
    Public Sub NumericSettings_OneDecimalFormatsTheAmountColumnsOfASixAndASevenColumnGrid(form As String)
        Using f = CType(Activator.CreateInstance(GetType(SolroTix.ThisAddIn).Assembly.GetType("SolroTix." & form)), Form)
            Dim six = AddIn.Ctl(Of DataGridView)(f, "DataGridView1"), seven = AddIn.Ctl(Of DataGridView)(f, "DataGridView2")
            six.ColumnCount = 6 : seven.ColumnCount = 7
            f.GetType().GetMethod("NumericSettings", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {1.0F, False})
            Assert.Equal({"", "", "", "#########.#", "", "#########.#"}, six.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.DefaultCellStyle.Format))
            Assert.Equal({"", "", "", "", "#########.#", "", "#########.#"}, seven.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.DefaultCellStyle.Format))
        End Using
    End Sub

    ''' <summary>A result form's amounts with no decimal: a grid of four columns no longer stops the formatting, so the
    ''' next grid's amount columns 2 and 4 are formatted.</summary>
    <Theory>
    <InlineData("Frm_AgingAnalysisResult")>
    <InlineData("Frm_Analysis_Pattern_Result")>
    <InlineData("Frm_CharacterAnalysisResult")>
    <InlineData("Frm_ClusterAnalysisResult")>
    <InlineData("Frm_DateAnalysisResult")>
    <InlineData("Frm_Monthly_Analysis_Result")>
    <InlineData("Frm_NumericAnalysisResult")>
    <InlineData("Frm_Pattern_Result")>
    <InlineData("Frm_PercAnalysisResult")>
    <InlineData("Frm_PercAnalysisResultData")>
    <InlineData("Frm_Quarterly_Analysis_Result")>
    <InlineData("Frm_ResultForm_PatternAnalysis")>
    <InlineData("Frm_ResultForm_PatternAnalysis_Data")>
    <InlineData("Temp_Frm_ABCDAnalysisResult")>
    Public Sub NumericSettings_AGridOfFourColumnsLeavesTheNextGridFormatted(form As String)
        Using f = CType(Activator.CreateInstance(GetType(SolroTix.ThisAddIn).Assembly.GetType("SolroTix." & form)), Form)
            AddIn.Ctl(Of DataGridView)(f, "DataGridView1").ColumnCount = 4
            Dim g = AddIn.Ctl(Of DataGridView)(f, "DataGridView2")
            g.ColumnCount = 5
            f.GetType().GetMethod("NumericSettings", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {0.0F, True})
            Assert.Equal({"", "", "##,##,##,###", "", "##,##,##,###"}, g.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.DefaultCellStyle.Format))
        End Using
    End Sub
End Class
