Imports System.Windows.Forms
Imports Xunit

Public Class Sampling2Tests
    Private Shared Failure As String

    ''' <summary>Ten rows: Party (text), Region (text), Amount (number), Posted (date).</summary>
    Private Shared Function Book() As AddIn
        Dim rows As New List(Of Object()) From {New Object() {"Party", "Region", "Amount", "Posted"}}
        For i = 1 To 10
            rows.Add(New Object() {"P" & i, If(i <= 4, "North", "South"), i * 100, New Date(2024, 1, i)})
        Next
        Return Settled(New AddIn(rows.ToArray()))
    End Function

    ''' <summary>Lets the add-in's start-up work end before the first button.</summary>
    Private Shared Function Settled(a As AddIn) As AddIn
        Dim until = Date.Now.AddSeconds(3)
        While Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        Return a
    End Function

    ''' <summary>The dialog's answer, then the answer for the form of that type name. Wait windows (plain forms, also
    ''' one left from an earlier job) take answers too, so both are offered several times, pass those by and act once.</summary>
    Private Shared Function Then_(dialog As Action(Of Form), formName As String, act As Action(Of Form)) As Action(Of Form)()
        Dim asked = False, done = False
        Failure = ""
        Dim one As Action(Of Form) = Sub(f)
                                         If f.GetType() Is GetType(Form) Then Return
                                         Try
                                             If f.GetType().Name = formName Then
                                                 If done Then Return
                                                 done = True
                                                 act(f)
                                             ElseIf Not asked Then
                                                 asked = True
                                                 dialog(f)
                                             End If
                                         Catch ex As Exception
                                             Failure &= ex.ToString()
                                             f.Close()
                                         End Try
                                     End Sub
        Return Enumerable.Repeat(one, 8).ToArray()
    End Function

    ''' <summary>Clicks the button once the answer has returned, so the messages it shows are answered too.</summary>
    Private Shared Sub Click(f As Form, name As String, Optional thenClose As Boolean = False)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               t.Stop()
                               AddIn.Ctl(Of Button)(f, name).PerformClick()
                               If thenClose Then f.Close()
                           End Sub
        t.Start()
    End Sub

    ''' <summary>The rows of a result form's grid, each as its cell texts.</summary>
    Private Shared Function Rows(f As Form, Optional grid As String = "DataGridView1", Optional close As Boolean = True) As List(Of String())
        Dim g = AddIn.Ctl(Of DataGridView)(f, grid)
        If close Then f.BeginInvoke(New Action(AddressOf f.Close))
        Return g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
            Select(Function(r) r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value)).ToArray()).ToList()
    End Function

    ''' <summary>Runs the job as eLambda does, over a listed workbook that is not open and then the add-in's own, on
    ''' Sheet1: fills the dialog and presses OK, and gives how many result forms (of that type name) it showed.</summary>
    Private Shared Function ResultsViaELambda(a As AddIn, button As String, resultForm As String, fill As Action(Of Form)) As Integer
        Dim results = 0, asked = False
        Dim answer As Action(Of Form) = Sub(f)
                                            If f.GetType().Name = resultForm Then
                                                results += 1
                                                f.BeginInvoke(New Action(AddressOf f.Close))
                                            ElseIf f.GetType() IsNot GetType(Form) AndAlso Not asked Then
                                                asked = True
                                                SolroTix.GlobalVariable1.eLambda_Status = "True"
                                                SolroTix.GlobalVariable1.eLambda_WorkbookNames.Add("Closed.xlsx")
                                                SolroTix.GlobalVariable1.eLambda_WorkbookNames.Add(a.Excel.ActiveWorkbook.Name)
                                                SolroTix.GlobalVariable1.eLambda_WorksheetNames.Add("Sheet1")
                                                fill(f)
                                                Click(f, "Btn_OK")
                                            End If
                                        End Sub
        Try
            a.Press(button, Enumerable.Repeat(answer, 8).ToArray())
        Finally
            SolroTix.GlobalVariable1.eLambda_Status = "False"
        End Try
        Return results
    End Function

    ''' <summary>Default percentiles split the ten amounts into ten groups of one (10 percent each).</summary>
    <Fact>
    Public Sub Mnu_Sampling_Percentile_SplitsAmountsIntoTenPercentiles()
        Dim a = Book()
        Dim first, all As List(Of String())
        a.Press("Mnu_Sampling_Percentile", Then_(
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                    Click(f, "Btn_OK")
                End Sub, "Frm_PercAnalysisResultData",
                Sub(f)
                    first = Rows(f, "DataGridView1", False)
                    all = Rows(f, "DataGridView11")
                End Sub))
        Assert.True(all IsNot Nothing, String.Join("|", a.Messages) & Failure)
        Assert.Equal({"100", "1", "10"}, first.Single())
        Assert.Equal(Enumerable.Range(1, 10).Select(Function(i) CStr(i * 100)).ToArray(), all.Select(Function(r) r(0)).ToArray())
    End Sub

    ''' <summary>Patterns count and sum the amounts inside each interval typed into the interval grid (the form's Fill
    ''' button has no handler, so the rows are put in as Fill leaves them, with an empty last row).</summary>
    <Fact>
    Public Sub Mnu_Sampl_Pattern_CountsAndSumsAmountsPerInterval()
        Dim a = Book()
        Dim got As List(Of String()) = Nothing
        a.Press("Mnu_Sampl_Pattern", Then_(
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                    Dim g = AddIn.Ctl(Of DataGridView)(f, "dgIntervals")
                    g.Rows.Add(100, 350)
                    g.Rows.Add(351, 700)
                    g.Rows.Add(701, 1000)
                    g.Rows.Add()
                    Click(f, "Btn_OK")
                End Sub, "Frm_Pattern_Result",
                Sub(f) got = {1, 2, 3}.SelectMany(Function(i) Rows(f, "DataGridView" & i, i = 3)).ToList()))
        Assert.True(got IsNot Nothing, String.Join("|", a.Messages) & Failure)
        ' One tab per pattern: 100-350 holds 100..300, 351-700 holds 400..700, 701-1000 holds 800..1000.
        Assert.Equal({"C 1.1|3|600", "C 2.1|4|2200", "C 3.1|3|2700"}, got.Select(Function(r) String.Join("|", r)).ToArray())
    End Sub

    ''' <summary>Patterns as eLambda runs them: the listed workbook that is not open is skipped, not run again on the
    ''' open one, so Sheet1 gives one result.</summary>
    <Fact>
    Public Sub Mnu_Sampl_Pattern_ViaELambda_SkipsAListedWorkbookThatIsNotOpen()
        Dim a = Book()
        Dim results = ResultsViaELambda(a, "Mnu_Sampl_Pattern", "Frm_Pattern_Result",
                                        Sub(f)
                                            AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                                            Dim g = AddIn.Ctl(Of DataGridView)(f, "dgIntervals")
                                            g.Rows.Add(100, 1000)
                                            g.Rows.Add()
                                        End Sub)
        Assert.True(results = 1, results & " results: " & String.Join("|", a.Messages))
    End Sub

    ''' <summary>The stratified chooser opens the dialog of the chosen data type.</summary>
    <Fact>
    Public Sub Mnu_StratifiedRandom_OpensTheDialogOfTheChosenType()
        Dim a = Book()
        Dim opened As New List(Of String)
        For Each choice In {"radioNumeric", "radioDate", "radioCharacter"}
            Dim c = choice
            Dim chosen = False
            ' Offered to each form the job opens (a wait window left from an earlier job takes answers too).
            Dim answer As Action(Of Form) = Sub(f)
                                                If f.GetType().Name = "FrmSatisfiedRandomSampling" Then
                                                    If chosen Then Return
                                                    chosen = True
                                                    AddIn.Ctl(Of RadioButton)(f, c).Checked = True
                                                    Click(f, "buttonOK")
                                                ElseIf f.GetType().Name.Contains("Strat") OrElse f.GetType().Name.Contains("satisfied") Then
                                                    opened.Add(f.GetType().Name)
                                                    f.BeginInvoke(New Action(AddressOf f.Close))
                                                End If
                                            End Sub
            a.Press("Mnu_StratifiedRandom", answer, answer, answer, answer, answer)
        Next
        Assert.Equal({"frmsatisfiedRandomNumeric", "FrmStratifiedRandomDate", "FrmStratifiedRandomCharacter"}, opened)
    End Sub

    ''' <summary>The chooser checks the sheet has a column of the chosen type.</summary>
    <Fact>
    Public Sub Mnu_StratifiedRandom_DateOnANumbersAndTextSheet_SaysNoDateField()
        Dim a = Settled(New AddIn({"Party", "Amount"}, {"Acme", 100}, {"Beta", 200}, {"Cobalt", 300}))
        a.Press("Mnu_StratifiedRandom",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "radioDate").Checked = True
                    Click(f, "buttonOK")
                End Sub)
        Assert.Equal({"No Date Field Available."}, a.Messages)
    End Sub

    ''' <summary>Summarised sampling counts and sums each distinct amount within each ticked group-by field.</summary>
    <Fact>
    Public Sub Mnu_Sampling_QuickSummarise_CountsAndSumsEachAmountPerRegion()
        Dim a = Settled(New AddIn({"Region", "Amount"}, {"North", 100}, {"South", 50}, {"North", 100}, {"South", 100}))
        Dim got As List(Of String()) = Nothing
        a.Press("Mnu_Sampling_QuickSummarise", Then_(
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboField").Text = "Amount"
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstGrpSelFlds"), "Region")
                    Click(f, "buttonOk")
                End Sub, "FrmNavigate",
                Sub(f) got = Rows(f)))
        Assert.True(got IsNot Nothing, String.Join("|", a.Messages) & Failure)
        Assert.Equal({"50|South|1|50", "100|North|2|200", "100|South|1|100"}, got.Select(Function(r) String.Join("|", r)).ToArray())
    End Sub

    ''' <summary>No at the prompt about the special characters in the sheet's name ends the job with Excel's alerts and
    ''' screen updating back on.</summary>
    <Fact>
    Public Sub Mnu_Sampling_QuickSummarise_NoToRenamingTheSheet_TurnsAlertsBackOn()
        Dim a = Settled(New AddIn({"Region", "Amount"}, {"North", 100}, {"South", 50}))
        a.Sheet.Name = "A-B"
        AddIn.WithMessageAnswer("No", Sub() a.Press("Mnu_Sampling_QuickSummarise"))
        Assert.Empty(a.Messages)
        Assert.Equal("A-B", CStr(a.Sheet.Name))
        Assert.True(a.Excel.DisplayAlerts AndAlso a.Excel.ScreenUpdating)
    End Sub

    ''' <summary>Classified sampling groups a character column with its row count and the sum of a number column.</summary>
    <Fact>
    Public Sub Mnu_Sampling_Classify_GroupsRegionWithCountAndSum()
        Dim a = Book()
        Dim got As List(Of String()) = Nothing
        a.Press("Mnu_Sampling_Classify", Then_(
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisClassifyClassification").SelectedItem = "Region"
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lvSelFlds"), "Amount")
                    Click(f, "cmdOK")
                End Sub, "FrmNavigate",
                Sub(f) got = Rows(f)))
        Assert.True(got IsNot Nothing, String.Join("|", a.Messages) & Failure)
        Assert.Equal({"North|4|1000|18.1818181818182", "South|6|4500|81.8181818181818"}, got.Select(Function(r) String.Join("|", r)).ToArray())
    End Sub

    ''' <summary>A pair added with the Difference button gives a column of the sum of Amount less Tax per group, once,
    ''' also after an OK refused for having no summed field ticked.</summary>
    <Fact>
    Public Sub Mnu_Sampling_Classify_DifferencePairAddsTheSumOfTheDifference()
        Dim a = Settled(New AddIn({"Region", "Amount", "Tax"}, {"North", 100, 10}, {"South", 50, 5}, {"North", 30, 3}))
        Dim got As List(Of String()) = Nothing
        a.Press("Mnu_Sampling_Classify", Then_(
                Sub(f)
                    Dim t As New Timer With {.Interval = 50}
                    AddHandler t.Tick, Sub()
                                           t.Stop()
                                           Dim summed = AddIn.Ctl(Of CheckedListBox)(f, "lvSelFlds")
                                           AddIn.Tick(summed, "Amount", "Tax")
                                           summed.SelectedIndex = 0 ' refills the pick lists with the ticked fields
                                           AddIn.Ctl(Of TabControl)(f, "TabControl1").SelectedTab = AddIn.Ctl(Of TabPage)(f, "TabPage3")
                                           AddIn.Ctl(Of ListBox)(f, "ListBox1").SelectedItem = "Amount"
                                           AddIn.Ctl(Of ListBox)(f, "ListBox2").SelectedItem = "Tax"
                                           AddIn.Ctl(Of Button)(f, "Btn_Difference").PerformClick()
                                           summed.SetItemChecked(0, False) : summed.SetItemChecked(1, False)
                                           AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick() ' refused: no summed field
                                           summed.SetItemChecked(0, True)
                                           AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                                       End Sub
                    t.Start()
                End Sub, "FrmNavigate",
                Sub(f) got = Rows(f)))
        Assert.True(got IsNot Nothing, String.Join("|", a.Messages) & Failure)
        ' North: 130 - 13; South: 50 - 5.
        Assert.Equal({"North|2|130|72.2222222222222|117", "South|1|50|27.7777777777778|45"}, got.Select(Function(r) String.Join("|", r)).ToArray())
    End Sub

    ''' <summary>Aging sampling buckets each amount by its age in days at the aging date.</summary>
    <Fact>
    Public Sub Mnu_Sampling_AgingSummary_SumsAmountsPerAgeBucket()
        Dim a = Book()
        Dim got As List(Of String()) = Nothing
        a.Press("Mnu_Sampling_AgingSummary", Then_(
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboDateField").SelectedItem = "Posted"
                    AddIn.Ctl(Of ComboBox)(f, "cboAmountField").SelectedItem = "Amount"
                    AddIn.Ctl(Of DateTimePicker)(f, "dtpAgingDate").Value = New Date(2024, 1, 15)
                    AddIn.Ctl(Of TextBox)(f, "txtIntervals").Text = "0,7,14"
                    Click(f, "buttonOk")
                End Sub, "FrmNavigate",
                Sub(f) got = Rows(f)))
        Assert.True(got IsNot Nothing, String.Join("|", a.Messages) & Failure)
        ' At 15 Jan: 9 and 10 Jan are 6 and 5 days old; 2 to 8 Jan 13 to 7 days; 1 Jan 14 days.
        Assert.Equal({"Period 1 >= 0 and < 7|2|1900|34.5454545454545", "Period 2 >= 7 and < 14|7|3500|63.6363636363636", "Blanks|0||", "Lower Bound < 0|0||", "Upper Bound >= 14|1|100|1.81818181818182"}, got.Select(Function(r) String.Join("|", r)).ToArray())
    End Sub

    ''' <summary>Aging under a locale whose decimal separator is a comma (de-DE), with a total that has a fraction: the
    ''' total goes into the SQL as the divisor of the percentages.</summary>
    <Fact>
    Public Sub Mnu_Sampling_AgingSummary_WithAFractionalTotalUnderACommaLocale_GivesThePercentages()
        Dim book As New List(Of Object()) From {New Object() {"Party", "Amount", "Posted"}}
        For i = 1 To 10
            book.Add(New Object() {"P" & i, i * 100 + 0.25, New Date(2024, 1, i)})
        Next
        Dim a = Settled(New AddIn(book.ToArray()))
        Dim got As List(Of String()) = Nothing
        Dim was = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            a.Press("Mnu_Sampling_AgingSummary", Then_(
                    Sub(f)
                        AddIn.Ctl(Of ComboBox)(f, "cboDateField").SelectedItem = "Posted"
                        AddIn.Ctl(Of ComboBox)(f, "cboAmountField").SelectedItem = "Amount"
                        AddIn.Ctl(Of DateTimePicker)(f, "dtpAgingDate").Value = New Date(2024, 1, 15)
                        AddIn.Ctl(Of TextBox)(f, "txtIntervals").Text = "0,7,14"
                        Click(f, "buttonOk")
                    End Sub, "FrmNavigate",
                    Sub(f) got = Rows(f)))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = was
        End Try
        Assert.True(got IsNot Nothing, String.Join("|", a.Messages) & Failure)
        ' Of the 5502.5 total: 1900.5, 3501.75 and 100.25 (the cells as de-DE writes them).
        Assert.Equal({"Period 1 >= 0 and < 7|2|1900,5|34,5388459791004", "Period 2 >= 7 and < 14|7|3501,75|63,6392548841436", "Blanks|0||", "Lower Bound < 0|0||", "Upper Bound >= 14|1|100,25|1,82189913675602"}, got.Select(Function(r) String.Join("|", r)).ToArray())
    End Sub

    ''' <summary>Aging of two date fields: a row with a blank date falls into Blanks, and its share of the rows counts
    ''' it as the count column does.</summary>
    <Fact>
    Public Sub Mnu_Sampl_Aging_TwoFld_ABlankDateGivesTheBlanksRangeItsShareOfTheRows()
        Dim a = Settled(New AddIn({"Party", "Ordered", "Paid", "Amount"}, {"Acme", #2024-01-01#, #2024-01-11#, 100},
                                  {"Bolt", #2024-01-01#, #2024-02-15#, 50}, {"Acme", #2024-01-01#, #2024-01-21#, 25},
                                  {"Bolt", #2024-01-01#, #2024-03-01#, 10}, {"Nova", #2024-01-01#, Nothing, 40}))
        Dim got As List(Of String()) = Nothing
        a.Press("Mnu_Sampl_Aging_TwoFld", Then_(
                Sub(f)
                    AddIn.Ctl(Of TextBox)(f, "txtIncrementValue").Text = "30"
                    AddIn.Ctl(Of TextBox)(f, "txtMaxValue").Text = "89"
                    AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                    Click(f, "buttonOk")
                End Sub, "FrmNavigate",
                Sub(f) got = Rows(f)))
        Assert.True(got IsNot Nothing, String.Join("|", a.Messages) & Failure)
        ' Nova has no Paid date: 1 of the 5 rows.
        Assert.Contains("Blanks|1|20|40|17.7777777777778", got.Select(Function(r) String.Join("|", r)))
    End Sub

    ''' <summary>MIS sampling counts and sums the ticked number column per month of the date column.</summary>
    <Fact>
    Public Sub Mnu_Sampling_MIS_CountsAndSumsAmountsPerMonth()
        Dim a = Settled(New AddIn({"Posted", "Amount"}, {New Date(2024, 1, 5), 100}, {New Date(2024, 1, 20), 200},
                                  {New Date(2024, 2, 3), 300}, {New Date(2024, 3, 10), 400}))
        Dim got As List(Of String()) = Nothing
        a.Press("Mnu_Sampling_MIS", Then_(
                Sub(f)
                    Dim fields = AddIn.Ctl(Of CheckedListBox)(f, "lstSelFlds")
                    AddIn.Tick(fields, "Amount")
                    fields.SelectedIndex = -1
                    fields.SelectedIndex = 0
                    AddIn.Ctl(Of RadioButton)(f, "Chk_Month").Checked = True
                    Click(f, "buttonOK")
                End Sub, "FrmNavigate",
                Sub(f) got = Rows(f)))
        Assert.True(got IsNot Nothing, String.Join("|", a.Messages) & Failure)
        ' Month, year, count, % of the 4 rows, sum, % of the 1000 total; in ascending order of count.
        Assert.Equal({"Feb|2024|1|25|300|30", "Mar|2024|1|25|400|40", "Jan|2024|2|50|300|30"}, got.Select(Function(r) String.Join("|", r)).ToArray())
    End Sub

    ''' <summary>Pareto 80-20 sampling: the parties in falling order of amount up to the one that takes the running
    ''' share past 80% (4400 of 5500), then the rest.</summary>
    <Fact>
    Public Sub Mnu_Sampling_ParetoAnalysis_SplitsPartiesAt80Percent()
        Dim a = Book()
        Dim top, rest As List(Of String())
        a.Press("Mnu_Sampling_ParetoAnalysis", Then_(
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Party"
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField").SelectedItem = "Amount"
                    Click(f, "Btn_OK")
                End Sub, "Frm_ParatoAnalysisResult",
                Sub(f)
                    top = Rows(f, "DataGridView1", False)
                    rest = Rows(f, "DataGridView2")
                End Sub))
        Assert.True(rest IsNot Nothing, String.Join("|", a.Messages) & Failure)
        Assert.Equal({"P10", "P9", "P8", "P7", "P6", "P5"}, top.Select(Function(r) r(0)).ToArray())
        Assert.Equal("4500", top.Last()(5))
        Assert.Equal({"P4", "P3", "P2", "P1"}, rest.Select(Function(r) r(0)).ToArray())
    End Sub

    ''' <summary>Pareto sampling as eLambda runs it: the listed workbook that is not open is skipped, not run again on
    ''' the open one, so Sheet1 gives one result.</summary>
    <Fact>
    Public Sub Mnu_Sampling_ParetoAnalysis_ViaELambda_SkipsAListedWorkbookThatIsNotOpen()
        Dim a = Book()
        Dim results = ResultsViaELambda(a, "Mnu_Sampling_ParetoAnalysis", "Frm_ParatoAnalysisResult",
                                        Sub(f)
                                            AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Party"
                                            AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField").SelectedItem = "Amount"
                                        End Sub)
        Assert.True(results = 1, results & " results: " & String.Join("|", a.Messages))
    End Sub

    ''' <summary>ABC 60-30-10 sampling: A up to the party taking the running share past 60%, B past 90%, C the rest.</summary>
    <Fact>
    Public Sub Mnu_Sampling_ABCAnalysis_SplitsPartiesAt60And90Percent()
        Dim a = Book()
        Dim got As List(Of String) = Nothing
        a.Press("Mnu_Sampling_ABCAnalysis", Then_(
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Party"
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField").SelectedItem = "Amount"
                    Click(f, "Btn_OK")
                End Sub, "Frm_ABCAnalysisResult",
                Sub(f) got = {1, 2, 3}.Select(Function(i) String.Join(",", Rows(f, "DataGridView" & i, i = 3).Select(Function(r) r(0)))).ToList()))
        Assert.True(got IsNot Nothing, String.Join("|", a.Messages) & Failure)
        Assert.Equal({"P10,P9,P8,P7", "P6,P5,P4,P3", "P2,P1"}, got)
    End Sub

    ''' <summary>ABCD 40-30-20-10 sampling: the groups end at the parties taking the running share past 40%, 70%
    ''' and 90%.</summary>
    <Fact>
    Public Sub Mnu_Sampling_ABCDAnalysis_SplitsPartiesAt40And70And90Percent()
        Dim a = Book()
        Dim got As List(Of String) = Nothing
        a.Press("Mnu_Sampling_ABCDAnalysis", Then_(
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_AnalysisFld").SelectedItem = "Party"
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                    Click(f, "Btn_OK")
                End Sub, "Frm_PatternAnalysisResult",
                Sub(f) got = {1, 2, 3, 4}.Select(Function(i) String.Join(",", Rows(f, "DataGridView" & i, i = 4).Select(Function(r) r(0)))).ToList()))
        Assert.True(got IsNot Nothing, String.Join("|", a.Messages) & Failure)
        Assert.Equal({"P10,P9,P8", "P7,P6", "P5,P4,P3", "P2,P1"}, got)
    End Sub

    ''' <summary>Relative size factor per region: the largest amount over the second largest.</summary>
    <Fact>
    Public Sub Mnu_RSF_Sampling_GivesLargestOverSecondLargestPerRegion()
        Dim a = Book()
        Dim got As List(Of String()) = Nothing
        a.Press("Mnu_RSF_Sampling", Then_(
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cbo_MVFField").SelectedItem = "Region"
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_NumericField").SelectedItem = "Amount"
                    Click(f, "cmdOK")
                End Sub, "FrmNavigate",
                Sub(f) got = Rows(f)))
        Assert.True(got IsNot Nothing, String.Join("|", a.Messages) & Failure)
        ' North: 400 / 300; South: 1000 / 900.
        Assert.Equal({"North|4|400|300|100|1.33333333333333", "South|6|1000|900|100|1.11111111111111"},
                     got.Select(Function(r) String.Join("|", r.Take(6))).ToArray())
    End Sub

    ''' <summary>Maximum variance factor per region: (largest - smallest) / smallest.</summary>
    <Fact>
    Public Sub Mnu_MVF_Sampling_GivesMaxVarianceOverMinPerRegion()
        Dim a = Book()
        Dim got As List(Of String()) = Nothing
        a.Press("Mnu_MVF_Sampling", Then_(
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cbo_MVFField").SelectedItem = "Region"
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_NumericField").SelectedItem = "Amount"
                    Click(f, "cmdOK")
                End Sub, "FrmNavigate",
                Sub(f) got = Rows(f)))
        Assert.True(got IsNot Nothing, String.Join("|", a.Messages) & Failure)
        ' North: (400 - 100) / 100; South: (1000 - 500) / 500.
        Assert.Equal({"North|4|400|100|300|3|300", "South|6|1000|500|500|1|100"}, got.Select(Function(r) String.Join("|", r)).ToArray())
    End Sub

    ''' <summary>Each job checks the active sheet has a column of the type it needs before its dialog opens.</summary>
    <Fact>
    Public Sub SamplingJobs_OnASheetWithoutTheNeededType_SayWhichTypeIsMissing()
        Dim numbers = Settled(New AddIn({"Amount", "Qty"}, {100, 1}, {200, 2}, {300, 3}))
        For Each job In {"Mnu_Sampling_Percentile", "Mnu_Sampling_Data_Cluster", "Mnu_Sampl_Pattern", "Mnu_Sampling_Classify", "Mnu_Sampling_ABCDAnalysis", "Mnu_Sampling_AgingSummary"}
            numbers.Press(job)
        Next
        Dim text = Settled(New AddIn({"Party", "Region"}, {"Acme", "North"}, {"Beta", "South"}, {"Cobalt", "East"}))
        For Each job In {"Mnu_Sampling_QuickSummarise", "Mnu_MVF_Sampling", "Mnu_Sampling_BenfordsLaw"}
            text.Press(job)
        Next
        Assert.Equal({"No Character Field Available.", "No Character Field Available.", "No Character Field Available.", "No Character Field Available.", "No Character Field Available.", "No Date Field Available."}, numbers.Messages)
        Assert.Equal({"No Numeric Field Available.", "No Numeric Field available.", "No Numeric Fields Available"}, text.Messages)
    End Sub

    ''' <summary>The cluster and pattern dialogs need intervals and an analysis field; percentiles need an analysis or
    ''' summary field.</summary>
    <Fact>
    Public Sub SamplingIntervalDialogs_WithoutIntervalsOrField_AreRefused()
        Dim a = Book()
        a.Press("Mnu_Sampling_Data_Cluster", Sub(f) Click(f, "Btn_OK", True))
        a.Press("Mnu_Sampl_Pattern", Sub(f) Click(f, "Btn_OK", True))
        a.Press("Mnu_Sampl_Pattern",
                Sub(f)
                    AddIn.Ctl(Of DataGridView)(f, "dgIntervals").Rows.Add(100, 1000)
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "None"
                    Click(f, "Btn_OK", True)
                End Sub)
        a.Press("Mnu_Sampling_Percentile", Sub(f) Click(f, "Btn_OK", True))
        Assert.Equal({"Please fill the intervals to Perform Cluster Analysis.", "Please fill the intervals to Perform Cluster Analysis.",
                      "Please select fields to Perform Cluster Analysis.", "Please Select Analysis and Summary field"}, a.Messages)
    End Sub

    ''' <summary>Search and Run's "Classifier: Percentile" with the number of groups left empty: the box is marked and
    ''' the dialog stays open, also on eLambda's run (the run found no bands: no result, no word, and the dialog closed).</summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub SearchAndRun_ClassifierPercentile_NumberOfGroupsLeftEmpty_IsMarkedOnTheBox(viaELambda As Boolean)
        Dim a As New AddIn({"Party", "Amount", "Qty"}, {"Acme", 10, 30}, {"Bolt", 10, 30}, {"Cyan", 30, 20}, {"Dyne", 40, 10})
        Dim got = ""
        Try
            a.RunFromSearch("Classifier: Percentile",
                Sub(f)
                    If f.GetType().Name = "Frm_PercAnalysisResult" Then
                        got &= "result "
                        f.BeginInvoke(New Action(AddressOf f.Close))
                    ElseIf f.GetType().Name = "Frm_PercAnalysis" Then
                        If viaELambda Then
                            SolroTix.GlobalVariable1.eLambda_Status = "True"
                            SolroTix.GlobalVariable1.eLambda_WorkbookNames = New ArrayList From {a.Excel.ActiveWorkbook.Name}
                            SolroTix.GlobalVariable1.eLambda_WorksheetNames = New ArrayList From {"Sheet1"}
                        End If
                        AddIn.Ctl(Of ComboBox)(f, "Cbo_AnalysisFld").SelectedItem = "Party"
                        AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                        AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField").SelectedItem = "Qty"
                        AddIn.Ctl(Of RadioButton)(f, "Rb_UserSelection").Checked = True
                        AddIn.Ctl(Of RadioButton)(f, "Rb_NoofGroup").Checked = True
                        AddIn.Ctl(Of TextBox)(f, "Txt_No_Groups").Text = ""
                        AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                        Dim ep = CType(f.GetType().GetProperty("ErrorProvider1", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f), ErrorProvider)
                        got &= If(f.Visible, "open ", "closed ") & ep.GetError(AddIn.Ctl(Of TextBox)(f, "Txt_No_Groups"))
                        If f.Visible Then f.Close()
                    End If
                End Sub)
        Finally
            SolroTix.GlobalVariable1.eLambda_Status = "False"
        End Try
        Assert.Equal("open Please enter the number of groups", got)
    End Sub
End Class
