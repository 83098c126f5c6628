Imports System.Windows.Forms
Imports Xunit

''' <summary>The Profile group's jobs, run from the ribbon through the add-in's own code.</summary>
Public Class ProfileTests

    Private Shared Function Rows() As Object()()
        Return {New Object() {"Party", "Region", "Amount"},
                New Object() {"Acme", "North", 100},
                New Object() {"Bolt", "South", 50},
                New Object() {"Acme", "South", 25},
                New Object() {"Bolt", "North", 10},
                New Object() {"Acme", "North", 5}}
    End Function

    ''' <summary>Presses the button once the harness's answer has returned, so the forms and messages the click opens
    ''' are answered too.</summary>
    Private Shared Sub Click(f As Form, button As String)
        f.BeginInvoke(New Action(Sub()
                                     AddIn.Ctl(Of Button)(f, button).PerformClick()
                                     ' A dialog the click left open (a refused input) is closed, so the job ends.
                                     If f.Visible Then f.Close()
                                 End Sub))
    End Sub

    ''' <summary>The grid's header and rows as "cell|cell|..." lines.</summary>
    Private Shared Function GridRows(f As Form) As List(Of String)
        Dim g = AddIn.Ctl(Of DataGridView)(f, "DataGridView1")
        Dim lines As New List(Of String) From {String.Join("|", g.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.HeaderText))}
        lines.AddRange(g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
            Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value)))))
        Return lines
    End Function

    <Fact>
    Public Sub Mnu_Classify_GroupsCharacterColumnWithCountAndSum()
        Dim a As New AddIn(Rows())
        Dim grid As List(Of String) = Nothing
        a.Press("Mnu_Classify",
                Sub(f)
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cboAnalysisClassifyClassification"), "Party")
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lvSelFlds"), "Amount")
                    Click(f, "cmdOK")
                End Sub,
                Sub(f)
                    grid = GridRows(f)
                    f.Close()
                End Sub)
        Assert.True(grid IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        ' Acme: 100 + 25 + 5 in 3 rows; Bolt: 50 + 10 in 2 rows; shares of the total 190.
        Assert.StartsWith("ClassifyOn_Party|CountOfParty|SumOfAmount|", grid(0))
        Assert.StartsWith("Acme|3|130|68.42", grid(1))
        Assert.StartsWith("Bolt|2|60|31.57", grid(2))
        Assert.Equal(3, grid.Count)
    End Sub

    ''' <summary>Classify with a condition built in the filter dialog (the fx button): a date period, or a numeric row
    ''' below the first, selects just its rows (weeks start on Sunday).</summary>
    <Theory>
    <InlineData(1, "Booked (D)", "today", "")>
    <InlineData(1, "Booked (D)", "this week", "")>
    <InlineData(1, "Booked (D)", "last week", "")>
    <InlineData(1, "Booked (D)", "next month", "")>
    <InlineData(5, "Amount (N)", "greater than", "30")>
    Public Sub Mnu_Classify_WithAFilterDialogCondition_CountsOnlyTheRowsItSelects(row As Integer, field As String, op As String, value As String)
        Dim t = Date.Today, sun = Date.Today.AddDays(1 - Weekday(Date.Today))
        Dim days = {t, t.AddDays(1), t.AddDays(-1), sun, sun.AddDays(6), sun.AddDays(7), sun.AddDays(-1), t.AddMonths(1)}
        Dim a As New AddIn({New Object() {"Party", "Amount", "Booked"}}.Concat(days.Select(Function(d, i) New Object() {"P" & i, 10 * i, d})).ToArray())
        Dim want = days.Select(Function(d, i)
                                   Select Case op
                                       Case "today" : Return d = t
                                       Case "this week" : Return d >= sun AndAlso d < sun.AddDays(7)
                                       Case "last week" : Return d >= sun.AddDays(-7) AndAlso d < sun
                                       Case "next month" : Return d.Month = t.AddMonths(1).Month
                                       Case Else : Return 10 * i > 30
                                   End Select
                               End Function).ToArray()
        Dim grid As List(Of String) = Nothing, condition As String = Nothing
        a.Press("Mnu_Classify", Answers(
                "Temp_Frm_Classify", Sub(f) f.BeginInvoke(Sub()
                                                                 AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cboAnalysisClassifyClassification"), "Party")
                                                                 AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lvSelFlds"), "Amount")
                                                                 AddIn.Ctl(Of TabControl)(f, "TabControl1").SelectedTab = AddIn.Ctl(Of TabPage)(f, "ConditionRange")
                                                                 AddIn.Ctl(Of Button)(f, "CmdFX").PerformClick()
                                                                 condition = AddIn.Ctl(Of TextBox)(f, "txtCondition").Text
                                                                 Click(f, "cmdOK")
                                                             End Sub),
                "FrmAnaliticalFilter", Sub(f)
                                           AddIn.Ctl(Of ComboBox)(f, "CboField" & row).SelectedItem = field
                                           AddIn.Ctl(Of ComboBox)(f, "CboFilter" & row).SelectedItem = op
                                           AddIn.Ctl(Of ComboBox)(f, "CboValue" & row).Text = value
                                           Click(f, "buttonOK")
                                       End Sub,
                "FrmNavigate", Sub(f)
                                   grid = GridRows(f)
                                   f.Close()
                               End Sub))
        Assert.True(grid IsNot Nothing, condition & " gave no result form; messages: " & String.Join(" / ", a.Messages))
        Assert.Equal(Enumerable.Range(0, 8).Where(Function(i) want(i)).Select(Function(i) "P" & i).ToArray(),
                     grid.Skip(1).Select(Function(l) l.Split("|"c)(0)).ToArray())
    End Sub

    ''' <summary>The character-field jobs refuse a sheet with no character column, with the handler's own message.</summary>
    <Fact>
    Public Sub CharacterJobs_NoCharacterColumn_SayNoCharacterFieldAvailable()
        Dim a As New AddIn({"Amount", "Qty"}, {100, 1}, {50, 2})
        a.Press("Mnu_Classify")
        Assert.Equal({"No Character Field Available."}, a.Messages)
    End Sub

    <Fact>
    Public Sub Mnu_SatNumericB_CountsAndSumsEachStratum()
        Dim a As New AddIn(Rows())
        Dim grid As List(Of String) = Nothing
        a.Press("Mnu_SatNumericB",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboFieldToStratify").SelectedItem = "Amount"
                    AddIn.Ctl(Of TextBox)(f, "txtMinValue").Text = "0"
                    AddIn.Ctl(Of TextBox)(f, "txtMaxValue").Text = "199"
                    AddIn.Ctl(Of TextBox)(f, "txtIncrementValue").Text = "100"
                    AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                    AddIn.Ctl(Of CheckBox)(f, "chkCount").Checked = True
                    Click(f, "buttonOk")
                End Sub,
                Sub(f)
                    grid = GridRows(f)
                    f.Close()
                End Sub)
        Assert.True(grid IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        ' 0-99: 50, 25, 10, 5 (4 rows, 90); 100-199: 100 (1 row); of 5 rows and 190.
        Assert.StartsWith("Strata 1 >=0 to <= 99|4|80|90|47.36", grid(1))
        Assert.StartsWith("Strata 2 >=100 to <= 199|1|20|100|52.63", grid(2))
        Assert.Equal(3, grid.Count)
    End Sub

    <Fact>
    Public Sub Mnu_SatDateB_CountsAndSumsEachPeriod()
        Dim a As New AddIn({"Party", "Booked", "Amount"}, {"Acme", #2024-01-05#, 100}, {"Bolt", #2024-02-05#, 50},
                           {"Acme", #2024-03-05#, 25}, {"Bolt", #2024-04-05#, 10}, {"Acme", #2024-05-05#, 5})
        Dim grid As List(Of String) = Nothing
        a.Press("Mnu_SatDateB",
                Sub(f)
                    AddIn.Ctl(Of DateTimePicker)(f, "dtpFrom").Value = #2024-01-01#
                    AddIn.Ctl(Of DateTimePicker)(f, "dtpTo").Value = #2024-06-30#
                    AddIn.Ctl(Of TextBox)(f, "txtIncrementValue").Text = "3"
                    AddIn.Ctl(Of ComboBox)(f, "cboPeriodType").SelectedItem = "Months"
                    AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                    AddIn.Ctl(Of CheckBox)(f, "chkCount").Checked = True
                    Click(f, "buttonOk")
                End Sub,
                Sub(f)
                    grid = GridRows(f)
                    f.Close()
                End Sub)
        Assert.True(grid IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        ' Jan-Mar: 100 + 50 + 25 (3 rows); Apr-Jun: 10 + 5 (2 rows).
        Assert.StartsWith("Strata 1 >=2024-01-01 - <= 2024-03-31|3|60|175|92.10", grid(1))
        Assert.StartsWith("Strata 2 >=2024-04-01 - <= 2024-06-30|2|40|15|7.89", grid(2))
        Assert.Equal(3, grid.Count)
    End Sub

    <Fact>
    Public Sub Mnu_SatCharacterB_CountsAndSumsEachLetterBand()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 100}, {"Bolt", 50}, {"Nova", 25}, {"Zeta", 10}, {"Acme", 5})
        Dim grid As List(Of String) = Nothing
        a.Press("Mnu_SatCharacterB",
                Sub(f)
                    AddIn.Ctl(Of TextBox)(f, "txtIncrementValue").Text = "13"
                    AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                    AddIn.Ctl(Of CheckBox)(f, "chkCount").Checked = True
                    Click(f, "buttonOk")
                End Sub,
                Sub(f)
                    grid = GridRows(f)
                    f.Close()
                End Sub)
        Assert.True(grid IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        ' a-m: Acme 100, Bolt 50, Acme 5 (3 rows, 155); n-z: Nova 25, Zeta 10 (2 rows, 35).
        Assert.StartsWith("Strata 1 a OR m|3|60|155|81.57", grid(1))
        Assert.StartsWith("Strata 2 n OR z|2|40|35|18.42", grid(2))
        Assert.Equal(3, grid.Count)
    End Sub

    <Fact>
    Public Sub Mnu_SatCharacterB_DecimalAmounts_SharesOfTheExactTotal()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 100.5}, {"Bolt", 50}, {"Nova", 25}, {"Zeta", 10}, {"Acme", 5})
        Dim grid As List(Of String) = Nothing
        a.Press("Mnu_SatCharacterB",
                Sub(f)
                    AddIn.Ctl(Of TextBox)(f, "txtIncrementValue").Text = "13"
                    AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                    AddIn.Ctl(Of CheckBox)(f, "chkCount").Checked = True
                    Click(f, "buttonOk")
                End Sub,
                Sub(f)
                    grid = GridRows(f)
                    f.Close()
                End Sub)
        Assert.True(grid IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        ' Of the total 190.5 (not 190): a-m 155.5, n-z 35.
        Assert.StartsWith("Strata 1 a OR m|3|60|155.5|81.62", grid(1))
        Assert.StartsWith("Strata 2 n OR z|2|40|35|18.37", grid(2))
    End Sub

    <Fact>
    Public Sub Mnu_SatKeyfield_CountsAndSumsEachStratum()
        Dim a As New AddIn(Rows())
        Dim grid As List(Of String) = Nothing
        a.Press("Mnu_SatKeyfield",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboFieldToStratify").SelectedItem = "Amount"
                    AddIn.Ctl(Of TextBox)(f, "txtResultMinValue").Text = "0"
                    AddIn.Ctl(Of TextBox)(f, "txtResultMaxValue").Text = "199"
                    AddIn.Ctl(Of TextBox)(f, "txtResultIncrementValue").Text = "100"
                    AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                    AddIn.Ctl(Of CheckBox)(f, "Chk_CountSelection").Checked = True
                    Click(f, "buttonOk")
                End Sub,
                Sub(f)
                    grid = GridRows(f)
                    f.Close()
                End Sub)
        Assert.True(grid IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        Assert.Equal("Strata 1 >=0 to <= 99|4|80|90|47.37", grid(1))
        Assert.Equal("Strata 2 >=100 to <= 199|1|20|100|52.63", grid(2))
        Assert.Equal(3, grid.Count)
    End Sub

    ''' <summary>A key value picked in the result re-stratifies that value's rows under the condition, as shares of the
    ''' condition's count (4) and sum (230.4); South's 500 lies outside it, so no Upper Bound row.</summary>
    <Theory>
    <InlineData("Acme", "Strata 1 >=0 to <= 99|1|25|10.4|4.51/Strata 2 >=100 to <= 199|1|25|150|65.1")>
    <InlineData("", "Strata 1 >=0 to <= 99|1|25|20|8.68")>
    Public Sub Mnu_SatKeyfield_AKeyValue_CountsAndSumsItsRowsUnderTheCondition(key As String, expected As String)
        Dim a As New AddIn({"Party Name", "Region", "Amount"}, {"Acme", "North", 10.4}, {"Bolt", "North", 50},
                           {"Acme", "North", 150}, {"Acme", "South", 500}, {Nothing, "North", 20})
        Dim grid As List(Of String) = Nothing
        Dim first As List(Of String) = Nothing
        a.Press("Mnu_SatKeyfield",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisStratKeyFieldAvailIndex").SelectedItem = "Party Name/A"
                    AddIn.Ctl(Of TextBox)(f, "txtResultMinValue").Text = "0"
                    AddIn.Ctl(Of TextBox)(f, "txtResultMaxValue").Text = "199"
                    AddIn.Ctl(Of TextBox)(f, "txtResultIncrementValue").Text = "100"
                    AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                    AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "[Region]='North'"
                    Click(f, "buttonOk")
                End Sub,
                Sub(f)
                    first = GridRows(f)
                    AddIn.Ctl(Of ComboBox)(f, "CBOKeyField").SelectedItem = key
                    grid = GridRows(f)
                    f.Close()
                End Sub)
        Assert.True(grid IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        ' The first grid, before a key value is picked, also keeps to the condition: no Upper Bound row, shares of 230.4.
        Assert.Equal({"Strata 1 >=0 to <= 99|3|75|80.4|34.9", "Strata 2 >=100 to <= 199|1|25|150|65.1"}, first.Skip(1).ToArray())
        Assert.Equal(expected.Split("/"c), grid.Skip(1).ToArray())
    End Sub

    ''' <summary>A condition whose text value holds the word "where" keeps that value when a key value is picked: only
    ''' Acme's North row (of the rows 10 and 50 that meet it) is stratified, not its Somewhere row.</summary>
    <Fact>
    Public Sub Mnu_SatKeyfield_AKeyValue_KeepsAWhereInsideTheConditionsText()
        Dim a As New AddIn({"Party Name", "Region", "Amount"}, {"Acme", "North", 10}, {"Acme", "Somewhere", 150}, {"Bolt", "North", 50})
        Dim grid As List(Of String) = Nothing
        a.Press("Mnu_SatKeyfield",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisStratKeyFieldAvailIndex").SelectedItem = "Party Name/A"
                    AddIn.Ctl(Of TextBox)(f, "txtResultMinValue").Text = "0"
                    AddIn.Ctl(Of TextBox)(f, "txtResultMaxValue").Text = "199"
                    AddIn.Ctl(Of TextBox)(f, "txtResultIncrementValue").Text = "100"
                    AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                    AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "[Region]<>'Somewhere'"
                    Click(f, "buttonOk")
                End Sub,
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "CBOKeyField").SelectedItem = "Acme"
                    grid = GridRows(f)
                    f.Close()
                End Sub)
        Assert.True(grid IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        Assert.Equal({"Strata 1 >=0 to <= 99|1|50|10|16.67"}, grid.Skip(1).ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_Aging_TwoFld_CountsAndSumsEachDayBand()
        Dim a As New AddIn({"Party", "Billed", "Paid", "Amount"}, {"Acme", #2024-01-01#, #2024-01-11#, 100},
                           {"Bolt", #2024-01-01#, #2024-02-15#, 50}, {"Acme", #2024-01-01#, #2024-01-21#, 25},
                           {"Bolt", #2024-01-01#, #2024-03-01#, 10})
        Dim grid As List(Of String) = Nothing
        a.Press("Mnu_Aging_TwoFld",
                Sub(f)
                    AddIn.Ctl(Of TextBox)(f, "txtIncrementValue").Text = "30"
                    AddIn.Ctl(Of TextBox)(f, "txtMaxValue").Text = "89"
                    AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                    Click(f, "buttonOk")
                End Sub,
                Sub(f)
                    grid = GridRows(f)
                    f.Close()
                End Sub)
        Assert.True(grid IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        ' Days between: 10, 45, 20, 60.
        Assert.StartsWith("Strata 1 >=0 to <= 29|2|50|125|67.56", grid(1))
        Assert.StartsWith("Strata 2 >=30 to <= 59|1|25|50|27.02", grid(2))
        Assert.StartsWith("Strata 3 >=60 to <= 89|1|25|10|5.40", grid(3))
        ' The working difference column is gone from the sheet again.
        Assert.Null(a.Sheet.Cells(1, 5).Value)
    End Sub

    <Fact>
    Public Sub Mnu_QuickSummarise_CountsAndSumsEachDistinctValue()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 100}, {"Bolt", 50}, {"Acme", 100}, {"Bolt", 10}, {"Nova", 50})
        Dim grid As List(Of String) = Nothing
        a.Press("Mnu_QuickSummarise",
                Sub(f) Click(f, "buttonOk"),
                Sub(f)
                    grid = GridRows(f)
                    f.Close()
                End Sub)
        Assert.True(grid IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        Assert.Equal({"Amount|Cnt_Amount|Sum_Amount", "10|1|10", "50|2|100", "100|2|200"}, grid)
    End Sub

    ''' <summary>With a condition, counts, totals and shares cover only the rows that meet it.</summary>
    <Theory>
    <InlineData("", "Acme|3|60|130|68.42", "Bolt|2|40|60|31.57")>
    <InlineData("Region = 'North'", "Acme|2|66.6666666666667|105|91.30", "Bolt|1|33.3333333333333|10|8.69")>
    Public Sub Mnu_KeyFiledSummarise_CountsAndTotalsPerKey(condition As String, acme As String, bolt As String)
        Dim a As New AddIn(Rows())
        Dim grid As List(Of String) = Nothing
        a.Press("Mnu_KeyFiledSummarise",
                Sub(f)
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstKeySelFlds"), "Party")
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstAccuSelFlds"), "Amount")
                    AddIn.Ctl(Of CheckBox)(f, "chkBoxCount").Checked = True
                    AddIn.Ctl(Of CheckBox)(f, "chkBoxTotal").Checked = True
                    AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = condition
                    Click(f, "buttonOK")
                End Sub,
                Sub(f)
                    grid = GridRows(f)
                    f.Close()
                End Sub)
        Assert.True(grid IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        Assert.StartsWith(acme, grid(1))
        Assert.StartsWith(bolt, grid(2))
        Assert.Equal(3, grid.Count)
    End Sub

    ''' <summary>As eLambda runs it on the listed workbook and sheet: only the second numeric field, Qty, is ticked, and
    ''' the shares are of the rows that meet the condition.</summary>
    <Fact>
    Public Sub Mnu_KeyFiledSummarise_ViaELambda_SumsTheTickedFieldUnderTheCondition()
        Dim a As New AddIn({"Party", "Amount", "Qty"}, {"Acme", 100, 1}, {"Bolt", 50, 2}, {"Acme", 25, 3})
        a.Press("Mnu_KeyFiledSummarise",
                Sub(f)
                    SolroTix.GlobalVariable1.eLambda_Status = "True"
                    SolroTix.GlobalVariable1.eLambda_WorkbookNames.Add(a.Excel.ActiveWorkbook.Name)
                    SolroTix.GlobalVariable1.eLambda_WorksheetNames.Add("Sheet1")
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstKeySelFlds"), "Party")
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstAccuSelFlds"), "Qty")
                    AddIn.Ctl(Of RadioButton)(f, "Rb_ExcelSheet").Checked = True
                    AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "Qty > 1"
                    Click(f, "buttonOK")
                End Sub)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("KeySummarise")
        ' Qty > 1: Acme 3, Bolt 2; of 2 rows and 5.
        Assert.Equal({"Party|Count_Qty|PercentageOfCount_Qty|Total_Qty|PercentageOfQty", "Acme|1|50|3|60", "Bolt|1|50|2|40"},
                     Enumerable.Range(1, 3).Select(Function(r) String.Join("|", Enumerable.Range(1, 5).Select(Function(c) CStr(ws.Cells(r, c).Value)))).ToArray())
    End Sub

    ''' <summary>Comparing from results, the secondary field picked last is the one summed: Count_Amount, then Count_Qty,
    ''' Total_Qty and Count_Qty again leave one Sum, of Count_Qty, in the field list the run is given.</summary>
    <Fact>
    Public Sub Mnu_KeyFiledSummarise_FromResults_SumsOnlyTheSecondaryFieldPickedLast()
        Dim a As New AddIn({"Party", "Amount", "Qty"}, {"Acme", 100, 1}, {"Bolt", 50, 2}, {"Acme", 25, 3})
        a.Press("Mnu_KeyFiledSummarise",
                Sub(f)
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstKeySelFlds"), "Party")
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstAccuSelFlds"), "Amount")
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstAccuSelFlds"), "Qty")
                    AddIn.Ctl(Of RadioButton)(f, "Rb_Comp_FromResults").Checked = True
                    AddIn.Ctl(Of ListBox)(f, "lstAuthNumPriFlds").SelectedItem = "Total_Amount"
                    For Each pick In {"Count_Amount", "Count_Qty", "Total_Qty", "Count_Qty"}
                        AddIn.Ctl(Of ListBox)(f, "lstAuthSecNumFlds").SelectedItem = pick
                    Next
                    Click(f, "buttonOK")
                End Sub,
                Sub(f) f.Close())
        Assert.Equal("Sum(Count_Qty) As Count_Qty", SolroTix.GlobalVariable1.DisplayFlds)
    End Sub

    <Fact>
    Public Sub Mnu_Count_CountsAndSumsSelectedFields()
        Dim a As New AddIn(Rows())
        Dim grid As List(Of String) = Nothing
        a.Press("Mnu_Count",
                Sub(f)
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstSelFlds"), "Amount")
                    Click(f, "buttonOk")
                End Sub,
                Sub(f)
                    grid = GridRows(f)
                    f.Close()
                End Sub)
        Assert.True(grid IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        Assert.Equal({"Count_Amount|Sum_Amount", "5|190"}, grid)
    End Sub

    <Fact>
    Public Sub Mnu_Sum_GivesAverageMinAndMax()
        Dim a As New AddIn(Rows())
        Dim grid As List(Of String) = Nothing
        a.Press("Mnu_Sum",
                Sub(f)
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstSelFlds"), "Amount")
                    Click(f, "buttonOK")
                End Sub,
                Sub(f)
                    grid = GridRows(f)
                    f.Close()
                End Sub)
        Assert.True(grid IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        Assert.Equal({"Avg_Amount|Min_Amount|Max_Amount", "38|5|100"}, grid)
    End Sub

    <Fact>
    Public Sub Mnu_CumulativeTotal_AddsRunningTotal()
        Dim a As New AddIn(Rows())
        Dim grid As List(Of String) = Nothing
        a.Press("Mnu_CumulativeTotal",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisCumulativeTotal").SelectedItem = "Amount"
                    Click(f, "buttonOK")
                End Sub,
                Sub(f)
                    grid = GridRows(f)
                    f.Close()
                End Sub)
        Assert.True(grid IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        Assert.Equal({"Party|Region|Amount|RunningTotal", "Acme|North|100|100", "Bolt|South|50|150", "Acme|South|25|175", "Bolt|North|10|185", "Acme|North|5|190"}, grid)
    End Sub

    ''' <summary>Amounts with decimals, the first one blank: the running total keeps the decimals, and the blank first
    ''' amount starts it at 0.</summary>
    <Fact>
    Public Sub Mnu_CumulativeTotal_KeepsDecimalsAndStartsABlankFirstAmountAtZero()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", Nothing}, {"Bolt", 10.5}, {"Cyan", 20.25})
        Dim grid As List(Of String) = Nothing
        a.Press("Mnu_CumulativeTotal",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisCumulativeTotal").SelectedItem = "Amount"
                    Click(f, "buttonOK")
                End Sub,
                Sub(f)
                    grid = GridRows(f)
                    f.Close()
                End Sub)
        Assert.True(grid IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        Assert.Equal({"Party|Amount|RunningTotal", "Acme||0", "Bolt|10.5|10.5", "Cyan|20.25|30.75"}, grid)
    End Sub

    ''' <summary>A batch (eLambda) subtotal with growth factor on Sheet2, while Sheet1 (other regions) is active: the
    ''' growth factor restarts at 1 on the first row of each of Sheet2's regions.</summary>
    <Fact>
    Public Sub Mnu_CumulativeTotal_BatchSubTotal_RestartsGrowthFactorAtEachGroupOfTheListedSheet()
        Dim a As New AddIn(Rows())
        Dim ws2 = a.Excel.ActiveWorkbook.Worksheets.Add(After:=a.Excel.ActiveWorkbook.Worksheets(1))
        ws2.Name = "Sheet2"
        Dim data = {New Object() {"Party", "Region", "Amount"}, New Object() {"Acme", "East", 10}, New Object() {"Bolt", "East", 20},
                    New Object() {"Acme", "West", 40}, New Object() {"Bolt", "West", 60}}
        For r = 0 To 4
            For c = 0 To 2
                ws2.Cells(r + 1, c + 1).Value = data(r)(c)
            Next
        Next
        a.Excel.ActiveWorkbook.Save()
        a.Excel.ActiveWorkbook.Worksheets("Sheet1").Activate()
        a.Press("Mnu_CumulativeTotal",
                Sub(f)
                    SolroTix.GlobalVariable1.eLambda_Status = "True"
                    SolroTix.GlobalVariable1.eLambda_WorkbookNames.Add(a.Excel.ActiveWorkbook.Name)
                    SolroTix.GlobalVariable1.eLambda_WorksheetNames.Add("Sheet2")
                    f.BeginInvoke(Sub()
                                      AddIn.Ctl(Of ComboBox)(f, "cboAnalysisCumulativeTotal").SelectedItem = "Amount"
                                      AddIn.Ctl(Of ComboBox)(f, "cboSortingOrder").SelectedItem = "Region/A"
                                      AddIn.Ctl(Of CheckBox)(f, "Chk_GrowthFactor").Checked = True ' opens the sheet-location dialog
                                      Click(f, "buttonOK")
                                  End Sub)
                End Sub,
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "Rb_ExistingWorkbook").Checked = True
                    AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                End Sub)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("CumulativeTotal")
        ' Party|Region|Amount|RunningTotal|GrowthFactor: West's first row is 1, not 1 + (40 - 20) / 20.
        Assert.Equal({"Acme|East|10|10|1", "Bolt|East|20|30|2", "Acme|West|40|40|1", "Bolt|West|60|100|1.5"},
                     Enumerable.Range(2, 4).Select(Function(r) String.Join("|", Enumerable.Range(1, 5).Select(Function(c) CStr(ws.Cells(r, c).Value)))).ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_Column_Properties_CountsValidBlankAndUniqueCells()
        Dim a As New AddIn({"Party", "Region", "Amount"}, {"Acme", "North", 100}, {"Bolt", Nothing, 50}, {"Acme", "South", 25})
        Dim grid As List(Of String) = Nothing
        a.Press("Mnu_Column_Properties",
                Sub(f)
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Clb_Fields"), "Party", "Region", "Amount")
                    AddIn.Ctl(Of Button)(f, "Btn_LoadDetails").PerformClick()
                    Dim g = AddIn.Ctl(Of DataGridView)(f, "Dgv_ColProperties")
                    grid = g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
                        Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value)))).ToList()
                    f.Close()
                End Sub)
        Assert.True(grid IsNot Nothing, "no form; messages: " & String.Join(" / ", a.Messages))
        ' No., name, type, total, valid, blank, distinct (a blank counts as one distinct value).
        Assert.Equal({"1|Party|Character|3|3|0|2", "2|Region|Character|3|2|1|3", "3|Amount|Number|3|3|0|3"}, grid)
        ' A yes/no column is no listed field, so the list holds Party and Amount: the grid shows the ticked fields.
        a = New AddIn({"Party", "Paid", "Amount"}, {"Acme", True, 100}, {"Bolt", False, 50})
        grid = Nothing
        a.Press("Mnu_Column_Properties",
                Sub(f)
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Clb_Fields"), "Party", "Amount")
                    AddIn.Ctl(Of Button)(f, "Btn_LoadDetails").PerformClick()
                    grid = AddIn.Ctl(Of DataGridView)(f, "Dgv_ColProperties").Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
                        Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Take(3).Select(Function(c) Convert.ToString(c.Value)))).ToList()
                    f.Close()
                End Sub)
        Assert.Equal({"1|Party|Character", "2|Amount|Number"}, grid)
    End Sub

    <Fact>
    Public Sub Mnu_CombineColumn_JoinsSelectedColumnsWithDelimiter()
        Dim a As New AddIn(Rows())
        Dim grid As List(Of String) = Nothing
        a.Press("Mnu_CombineColumn",
                Sub(f)
                    Dim avail = AddIn.Ctl(Of ListBox)(f, "AviField")
                    For Each name In {"Party", "Region"}
                        avail.SelectedItem = name
                        ' As a mouse click on the item does.
                        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(avail, {EventArgs.Empty})
                        AddIn.Ctl(Of Button)(f, "AddButton").PerformClick()
                    Next
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_Options").SelectedItem = "-"
                    Click(f, "Ok")
                End Sub,
                Sub(f)
                    grid = GridRows(f)
                    f.Close()
                End Sub)
        Assert.True(grid IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        Assert.Equal("Party|Region|Amount|CombinedColumn", grid(0))
        Assert.Equal({"Acme-North", "Bolt-South", "Acme-South", "Bolt-North", "Acme-North"}, grid.Skip(1).Select(Function(r) r.Split("|"c)(3)))
    End Sub

    <Fact>
    Public Sub Mnu_CombineColumn_OneField_SaysSelectMoreThanOne()
        Dim a As New AddIn(Rows())
        a.Press("Mnu_CombineColumn",
                Sub(f)
                    Dim avail = AddIn.Ctl(Of ListBox)(f, "AviField")
                    avail.SelectedItem = "Party"
                    GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(avail, {EventArgs.Empty})
                    AddIn.Ctl(Of Button)(f, "AddButton").PerformClick()
                    Click(f, "Ok")
                End Sub)
        Assert.Equal({"Select more than one field to perform this function"}, a.Messages)
    End Sub

    <Fact>
    Public Sub Mnu_AddAuto_No_NumbersRowsWithinEachGroup()
        Dim a As New AddIn(Rows())
        Dim grid As List(Of String) = Nothing
        a.Press("Mnu_AddAuto_No",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_PrimaryField").SelectedItem = "Party"
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_AutoNoCol").SelectedItem = "Region"
                    Click(f, "buttonOK")
                End Sub,
                Sub(f)
                    grid = GridRows(f)
                    f.Close()
                End Sub)
        Assert.True(grid IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        ' The sheet is sorted on the Auto No. column (Region) and each Region gets its own series.
        Assert.Equal({"Party|Region|Amount|Auto_Number", "Acme|North|100|AutoNo - 1", "Bolt|North|10|AutoNo - 2", "Acme|North|5|AutoNo - 3",
                      "Bolt|South|50|AutoNo - 1", "Acme|South|25|AutoNo - 2"}, grid)
    End Sub

    <Fact>
    Public Sub Mnu_AddAuto_No_NoPrimaryField_SaysSelectPrimaryField()
        Dim a As New AddIn(Rows())
        a.Press("Mnu_AddAuto_No", Sub(f) Click(f, "buttonOK"))
        Assert.Equal({"Please select primary field to perform this function"}, a.Messages)
    End Sub

    ''' <summary>A new column name with a space, shown on the result form: the query names it in brackets.</summary>
    <Fact>
    Public Sub Mnu_AddAuto_No_ColumnNameWithASpace_ShowsTheNumbers()
        Dim a As New AddIn(Rows())
        Dim grid As List(Of String) = Nothing
        a.Press("Mnu_AddAuto_No",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_PrimaryField").SelectedItem = "Party"
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_AutoNoCol").SelectedItem = "Region"
                    AddIn.Ctl(Of TextBox)(f, "Txt_ColName").Text = "Auto No"
                    Click(f, "buttonOK")
                End Sub,
                Sub(f)
                    grid = GridRows(f)
                    f.Close()
                End Sub)
        Assert.True(grid IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        Assert.Equal({"Party|Region|Amount|Auto No", "Acme|North|100|AutoNo - 1", "Bolt|North|10|AutoNo - 2", "Acme|North|5|AutoNo - 3",
                      "Bolt|South|50|AutoNo - 1", "Acme|South|25|AutoNo - 2"}, grid)
    End Sub

    ''' <summary>No at the prompt to take the special characters out of the sheet's name ends the job: Excel gets its alerts
    ''' and screen updating back.</summary>
    <Fact>
    Public Sub Mnu_AddAuto_No_NoAtTheSheetNamePrompt_GivesExcelBackItsScreen()
        Dim a As New AddIn(Rows())
        a.Sheet.Name = "Sales-1"
        a.Excel.ActiveWorkbook.Save()
        AddIn.WithMessageAnswer("No", Sub() a.Press("Mnu_AddAuto_No"))
        Assert.Equal("Sales-1", CStr(a.Sheet.Name))
        Assert.True(a.Excel.DisplayAlerts AndAlso a.Excel.ScreenUpdating)
    End Sub

    <Fact>
    Public Sub Mnu_SplitColumn_SplitsLeftCharactersIntoNewColumn()
        Dim a As New AddIn(Rows())
        Dim grid As List(Of String) = Nothing
        a.Press("Mnu_SplitColumn",
                Sub(f)
                    AddIn.Ctl(Of ListBox)(f, "SplitCheckedListBox").SelectedItem = "Party"
                    Dim chk = AddIn.Ctl(Of CheckBox)(f, "CheckSplitFLHSide")
                    GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(chk, {EventArgs.Empty})
                    AddIn.Ctl(Of TextBox)(f, "TextLeftColumnValue").Text = "2"
                    Click(f, "OkayButton")
                End Sub,
                Sub(f)
                    grid = GridRows(f)
                    f.Close()
                End Sub)
        Assert.True(grid IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        Assert.Equal({"Party|Region|Amount|Left_2_Party", "Acme|North|100|Ac", "Bolt|South|50|Bo", "Acme|South|25|Ac", "Bolt|North|10|Bo", "Acme|North|5|Ac"}, grid)
    End Sub
    ''' <summary>The dialog's answer, then the answer for the result form of that type name; the wait window shown in
    ''' between takes answers too, so the second is offered several times and acts once.</summary>
    Private Shared Function Then_(dialog As Action(Of Form), formName As String, act As Action(Of Form)) As Action(Of Form)()
        Dim done = False
        Dim one As Action(Of Form) = Sub(f)
                                         If done OrElse f.GetType().Name <> formName Then Return
                                         done = True
                                         act(f)
                                     End Sub
        Return {dialog, one, one, one, one}
    End Function

    ''' <summary>The rows of the named grid as "cell|cell|..." lines (no header).</summary>
    Private Shared Function Grid(f As Form, name As String) As List(Of String)
        Dim g = AddIn.Ctl(Of DataGridView)(f, name)
        Return g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
            Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value)))).ToList()
    End Function

    <Fact>
    Public Sub Mnu_Data_Quadrants_SplitsPairsAtTheMidRangeOfBothFields()
        Dim a As New AddIn({"Party", "Amount", "Qty"}, {"Acme", 10, 1}, {"Bolt", 90, 9}, {"Acme", 20, 8}, {"Bolt", 80, 2}, {"Cyan", 50, 5})
        Dim q As New List(Of List(Of String))
        Dim ended As String = Nothing
        a.Press("Mnu_Data_Quadrants", Then_(
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField").SelectedItem = "Qty"
                    Try
                        AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                        ended = "alerts on: " & a.Excel.DisplayAlerts
                    Catch ex As Exception
                        ended = ex.Message
                    End Try
                End Sub, "Frm_ResultForm_PatternAnalysis_Data",
                Sub(f)
                    For i = 1 To 4
                        q.Add(Grid(f, "DataGridView" & i))
                    Next
                    f.Close()
                End Sub))
        Assert.True(q.Count = 4, "no result form; messages: " & String.Join(" / ", a.Messages))
        ' Amount 10..90 splits at 50, Qty 1..9 at 5; (50, 5) lies on both lines, so it is in every quadrant.
        Assert.Equal({"10|1|1|1|10|1|Quadrants-1", "50|5|1|1|50|5|Quadrants-1"}, q(0))
        Assert.Equal({"50|5|1|1|50|5|Quadrants-2", "80|2|1|1|80|2|Quadrants-2"}, q(1))
        Assert.Equal({"20|8|1|1|20|8|Quadrants-3", "50|5|1|1|50|5|Quadrants-3"}, q(2))
        Assert.Equal({"50|5|1|1|50|5|Quadrants-4", "90|9|1|1|90|9|Quadrants-4"}, q(3))
        ' OK ends without an exception, Excel's alerts back on.
        Assert.Equal("alerts on: True", ended)
    End Sub

    ''' <summary>The Quadrants result chart: after a few chart types are tried, a change of one of the chart's options
    ''' redraws the chart once (the wait cursor shows once), and no step shows a message.</summary>
    <Fact>
    Public Sub Mnu_Data_Quadrants_ChartOptionRedrawsOnceAfterOtherChartTypes()
        Dim a As New AddIn({"Party", "Amount", "Qty"}, {"Acme", 10, 1}, {"Bolt", 90, 9}, {"Acme", 20, 8}, {"Bolt", 80, 2}, {"Cyan", 50, 5})
        Dim redraws As Integer = -1
        a.Press("Mnu_Data_Quadrants", Then_(
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField").SelectedItem = "Qty"
                    AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                End Sub, "Frm_ResultForm_PatternAnalysis_Data",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_LoadTab").SelectedItem = "Quadrant-All"
                    For Each type In {"Bar", "Line", "Point"}
                        AddIn.Ctl(Of ComboBox)(f, "lstChartType").SelectedItem = type
                    Next
                    Dim waits = 0
                    AddHandler f.CursorChanged, Sub() If f.Cursor Is Cursors.WaitCursor Then waits += 1
                    AddIn.Ctl(Of ComboBox)(f, "lstLabelStyle").SelectedItem = "MarkerStyle.Circle"
                    redraws = waits
                    f.Close()
                End Sub))
        Assert.Empty(a.Messages)
        Assert.Equal(1, redraws)
    End Sub

    ''' <summary>Quadrants to a sheet of this workbook, with statistics: the Statistics sheet's header row holds its own five
    ''' names and no header of the quadrant data.</summary>
    <Fact>
    Public Sub Mnu_Data_Quadrants_StatisticsToSheet_HasOnlyItsOwnHeaders()
        Dim a As New AddIn({"Party", "Amount", "Qty"}, {"Acme", 10, 1}, {"Bolt", 90, 9}, {"Acme", 20, 8}, {"Bolt", 80, 2}, {"Cyan", 50, 5})
        a.Press("Mnu_Data_Quadrants", Then_(
                Sub(f)
                    f.BeginInvoke(Sub()
                                      AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                                      AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField").SelectedItem = "Qty"
                                      AddIn.Ctl(Of CheckBox)(f, "Chk_Statistics").Checked = True
                                      AddIn.Ctl(Of RadioButton)(f, "Rb_ExcelSheet").Checked = True ' opens the sheet-location dialog
                                      AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                  End Sub)
                End Sub, "Frm_ExcelSheet_Location",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "Rb_ExistingWorkbook").Checked = True
                    AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                End Sub))
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("Statistics")
        Assert.Equal({"Rule", "Count", "Perc_Count", "Sum_PrimaryFld", "Perc_PrimaryFld", Nothing, Nothing},
                     Enumerable.Range(1, 7).Select(Function(c) CStr(ws.Cells(1, c).Value)).ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_Data_Quadrants_NoPrimaryField_SaysSelectPrimaryField()
        Dim a As New AddIn({"Party", "Amount", "Qty"}, {"Acme", 10, 1}, {"Bolt", 90, 9})
        a.Press("Mnu_Data_Quadrants", Sub(f) Click(f, "Btn_OK"))
        Assert.Equal({"Please select primary field"}, a.Messages)
    End Sub

    ''' <summary>Under a locale whose decimal separator is a comma, a double-click on a row of Quadrant 4 whose amount has
    ''' decimals drills down to that party's records of that amount.</summary>
    <Fact>
    Public Sub Mnu_Data_Quadrants_DoubleClickOnADecimalValueUnderACommaLocale_DrillsDownToItsRecords()
        Dim a As New AddIn({"Party", "Amount", "Qty"}, {"Acme", 10, 1}, {"Bolt", 90, 9}, {"Acme", 20, 8}, {"Bolt", 70.5, 7}, {"Cyan", 50, 5})
        Dim drilled As List(Of String) = Nothing
        Dim was = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            a.Press("Mnu_Data_Quadrants", Answers(
                    "Frm_Data_PatternAnalysis1",
                    Sub(f)
                        AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                        AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField").SelectedItem = "Qty"
                        AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Cbo_AnalysisFld"), "Party")
                        AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                    End Sub,
                    "Frm_ResultForm_PatternAnalysis_Data",
                    Sub(f)
                        ' Amount 10..90 splits at 50, Qty 1..9 at 5: Bolt's 70.5 lies in Quadrant 4.
                        Dim g = AddIn.Ctl(Of DataGridView)(f, "DataGridView4")
                        Dim row = g.Rows.Cast(Of DataGridViewRow)().First(Function(r) Convert.ToString(r.Cells(0).Value) = "Bolt" AndAlso Convert.ToDouble(r.Cells(1).Value) = 70.5)
                        g.CurrentCell = row.Cells(0)
                        g.GetType().GetMethod("OnCellDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(g, {New DataGridViewCellEventArgs(0, row.Index)})
                        f.Close()
                    End Sub,
                    "FrmDrillDownResult",
                    Sub(f)
                        drilled = Grid(f, "DataGridView1")
                        f.Close()
                    End Sub))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = was
        End Try
        Assert.True(drilled IsNot Nothing, String.Join(" / ", a.Messages))
        Assert.Equal({"Bolt|70,5|7|Q 4.1 to Q 4.4"}, drilled)
    End Sub

    ''' <summary>The dialog's default sort (Count, Ascending) puts a quadrant's pairs in order of their count: in
    ''' Quadrant 1 the twice-seen pair (10, 1) comes after the pairs seen once.</summary>
    <Fact>
    Public Sub Mnu_Data_Quadrants_SortsEachQuadrantByCountAsTheDialogsDefaultAsks()
        Dim a As New AddIn({"Party", "Amount", "Qty"}, {"Acme", 10, 1}, {"Acme", 10, 1}, {"Bolt", 20, 2}, {"Bolt", 90, 9}, {"Cyan", 50, 5})
        Dim q1 As List(Of String) = Nothing
        a.Press("Mnu_Data_Quadrants", Then_(
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField").SelectedItem = "Qty"
                    AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                End Sub, "Frm_ResultForm_PatternAnalysis_Data",
                Sub(f)
                    q1 = Grid(f, "DataGridView1")
                    f.Close()
                End Sub))
        Assert.True(q1 IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        Assert.Equal({"20|2|1|1|20|2|Quadrants-1", "50|5|1|1|50|5|Quadrants-1", "10|1|2|2|20|2|Quadrants-1"}, q1)
    End Sub

    ''' <summary>By values, a field's range is cut in four equal parts even when a part is less than 1: Amount and Qty
    ''' 1..3 in parts of 0.5, so 2|2 is in Quadrant 2 (1.5..2) and 3|3 in Quadrant 4 (2.5..3).</summary>
    <Fact>
    Public Sub Mnu_Data_Quadrants_ByValuesCutsASmallRangeInFourParts()
        Dim a As New AddIn({"Party", "Amount", "Qty"}, {"Acme", 1, 1}, {"Bolt", 2, 2}, {"Cyan", 3, 3})
        Dim q As New List(Of String)
        ' Under a comma locale the quarter bounds (1.5, 2, 2.5) still go into the queries as numbers.
        Dim was = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            a.Press("Mnu_Data_Quadrants", Then_(
                    Sub(f)
                        AddIn.Ctl(Of RadioButton)(f, "Rb_Values").Checked = True
                        AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                        AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField").SelectedItem = "Qty"
                        AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                    End Sub, "Frm_ResultForm_PatternAnalysis_Data",
                    Sub(f)
                        For i = 1 To 4
                            q.Add(String.Join(" ", Grid(f, "DataGridView" & i)))
                        Next
                        f.Close()
                    End Sub))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = was
        End Try
        Assert.True(q.Count = 4, "no result form; messages: " & String.Join(" / ", a.Messages))
        Assert.Equal({"1|1|1|1|1|1|Quadrants-1", "2|2|1|1|2|2|Quadrants-2", "", "3|3|1|1|3|3|Quadrants-4"}, q)
    End Sub

    ''' <summary>The Quadrants dialog in trendline mode (the flag the trendline menus set), by values, on decimal amounts:
    ''' Amount 0.1..0.9 in parts of 0.2, so Quadrant 4 (0.7..0.9) holds the row at the maximum, 0.9, beside 0.8.</summary>
    <Fact>
    Public Sub Mnu_Data_Quadrants_TrendLineByValuesKeepsTheMaximumOfDecimalAmounts()
        Dim a As New AddIn({"Party", "Amount", "Qty"}, {"Acme", 0.1, 1}, {"Bolt", 0.5, 2}, {"Cyan", 0.8, 3}, {"Dyne", 0.9, 4})
        SolroTix.GlobalVariable1.TrendLineStatus = True
        Try
            a.Press("Mnu_Data_Quadrants", Answers(
                    "Frm_Data_PatternAnalysis1",
                    Sub(f)
                        AddIn.Ctl(Of RadioButton)(f, "Rb_Values").Checked = True
                        AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                        AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField").SelectedItem = "Qty"
                        AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Cbo_AnalysisFld"), "Party")
                        AddIn.Ctl(Of ComboBox)(f, "cbo_TrendLineValue").SelectedItem = "Quadrants-4"
                        AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                    End Sub))
        Finally
            SolroTix.GlobalVariable1.TrendLineStatus = False
        End Try
        Dim q4 = SolroTix.GlobalVariable1.Q4_cDs.Tables(0).Rows.Cast(Of Data.DataRow)().Select(Function(r) String.Join("|", r.ItemArray)).ToList()
        Assert.Equal({"Cyan|0.8|1|0.8|Q 4.3", "Dyne|0.9|1|0.9|Q 4.4"}, q4)
    End Sub

    ''' <summary>Quadrants to a new workbook in a folder that does not exist: nothing can be saved, the user is told so
    ''' once, and Excel's alerts are back on at the end.</summary>
    <Fact>
    Public Sub Mnu_Data_Quadrants_NewWorkbookInAMissingFolder_SaysItWasNotSaved()
        Dim a As New AddIn({"Party", "Amount", "Qty"}, {"Acme", 10, 1}, {"Bolt", 90, 9}, {"Acme", 20, 8}, {"Bolt", 80, 2}, {"Cyan", 50, 5})
        a.Press("Mnu_Data_Quadrants", Then_(
                Sub(f)
                    f.BeginInvoke(Sub()
                                      AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                                      AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField").SelectedItem = "Qty"
                                      AddIn.Ctl(Of RadioButton)(f, "Rb_ExcelSheet").Checked = True ' opens the sheet-location dialog
                                      AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                  End Sub)
                End Sub, "Frm_ExcelSheet_Location",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "Rb_NewWorkbook").Checked = True
                    AddIn.Ctl(Of TextBox)(f, "Txt_ExistingLocation").Text = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))
                    AddIn.Ctl(Of TextBox)(f, "Txt_TempName").Text = "Quadrants"
                    AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                End Sub))
        Assert.Single(a.Messages)
        Assert.StartsWith("The workbook could not be saved.", a.Messages(0))
        Assert.True(CBool(a.Excel.DisplayAlerts))
    End Sub

    ''' <summary>The numeric-field jobs refuse a sheet with no numeric column, with the handler's own message.</summary>
    <Fact>
    Public Sub NumericJobs_NoNumericColumn_SayNoNumericFieldAvailable()
        Dim a As New AddIn({"Party", "Region"}, {"Acme", "North"}, {"Bolt", "South"})
        a.Press("Mnu_Data_Quadrants")
        Assert.Equal({"No Numeric Field Available."}, a.Messages)
    End Sub

    <Fact>
    Public Sub Mnu_Extract_EmailID_AddsTheAddressesAndKeepsRowsThatHaveOne()
        Dim a As New AddIn({"Party", "Contact", "Amount"}, {"Acme", "mail ann@acme.com now", 10}, {"Bolt", "none", 90},
                           {"Cyan", "x bob@cyan.org, eve@cyan.org", 50}, {"Dyne", "", 5})
        a.Press("Mnu_Extract_EmailID",
                Sub(f)
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chkl_SelectCols"), "Contact")
                    AddIn.Ctl(Of CheckBox)(f, "Chk_ValidateDomain").Checked = False ' the domain check needs DNS
                    Click(f, "Btn_OK")
                End Sub)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("Email_Sheet1")
        Assert.Equal({"Party", "Contact", "EmailId_Contact", "Amount"}, Enumerable.Range(1, 4).Select(Function(c) CStr(ws.Cells(1, c).Value)).ToArray())
        Assert.Equal({"Acme", "ann@acme.com"}, {CStr(ws.Cells(2, 1).Value), CStr(ws.Cells(2, 3).Value)})
        Assert.Equal({"Cyan", "bob@cyan.org,eve@cyan.org"}, {CStr(ws.Cells(3, 1).Value), CStr(ws.Cells(3, 3).Value)})
        Assert.Null(ws.Cells(4, 1).Value)
        Assert.Equal("Acme", CStr(a.Excel.ActiveWorkbook.Worksheets("Sheet1").Cells(2, 1).Value))
    End Sub

    ''' <summary>Multiple Columns: each address of a cell gets a column of its own; a top-level domain of more than five
    ''' letters is kept whole.</summary>
    <Fact>
    Public Sub Mnu_Extract_EmailID_MultipleColumns_PutsEachAddressInAColumnOfItsOwn()
        Dim a As New AddIn({"Party", "Contact", "Amount"}, {"Acme", "mail ann@acme.com now", 10}, {"Bolt", "none", 90},
                           {"Cyan", "x bob@cyan.org, eve@cyan.agency", 50})
        a.Press("Mnu_Extract_EmailID",
                Sub(f)
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chkl_SelectCols"), "Contact")
                    AddIn.Ctl(Of CheckBox)(f, "Chk_ValidateDomain").Checked = False ' the domain check needs DNS
                    AddIn.Ctl(Of RadioButton)(f, "rb_resultForm").Checked = True
                    Click(f, "Btn_OK")
                End Sub)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("Email_Sheet1")
        Assert.Equal({"Party|Contact|EmailId_Contact1|EmailId_Contact2|Amount", "Acme|mail ann@acme.com now|ann@acme.com||10",
                      "Cyan|x bob@cyan.org, eve@cyan.agency|bob@cyan.org|eve@cyan.agency|50"},
                     Enumerable.Range(1, 3).Select(Function(r) String.Join("|", Enumerable.Range(1, 5).Select(Function(c) CStr(ws.Cells(r, c).Value)))).ToArray())
    End Sub

    ''' <summary>From Search and Run, on a sheet that the field load rejects (its one column is named F1): the rename
    ''' message, and the form does not open.</summary>
    <Fact>
    Public Sub SearchAndRun_ExtractEmailIds_RejectedSheetOpensNoForm()
        Dim a As New AddIn({"F1"}, {"ann@acme.com"})
        Dim forms As New List(Of String)
        Dim msgs = a.RunFromSearch("Extract Email Ids", Sub(f)
                                                            forms.Add(f.Name)
                                                            f.Close()
                                                        End Sub)
        Assert.Contains("Please rename Worksheet with valid name (without special characters).", msgs)
        Assert.Empty(forms)
    End Sub

    <Fact>
    Public Sub Mnu_Extract_EmailID_NoColumnTicked_SaysSelectTheColumn()
        Dim a As New AddIn({"Party", "Contact"}, {"Acme", "ann@acme.com"})
        a.Press("Mnu_Extract_EmailID", Sub(f) Click(f, "Btn_OK"))
        Assert.Equal({"Please select the column to extract."}, a.Messages)
    End Sub

    ''' <summary>Answers each form of the given type names in order (name, action, name, action); wait windows
    ''' shown in between take answer slots too and are left alone; other forms are closed.</summary>
    Private Shared Function Answers(name1 As String, act1 As Action(Of Form), Optional name2 As String = Nothing, Optional act2 As Action(Of Form) = Nothing,
                                    Optional name3 As String = Nothing, Optional act3 As Action(Of Form) = Nothing) As Action(Of Form)()
        Dim queue As New Queue(Of Tuple(Of String, Action(Of Form)))
        For Each st In {Tuple.Create(name1, act1), Tuple.Create(name2, act2), Tuple.Create(name3, act3)}
            If st.Item1 IsNot Nothing Then queue.Enqueue(st)
        Next
        Dim one As Action(Of Form) = Sub(f)
                                         If f.GetType() Is GetType(Form) Then Return ' the wait window
                                         If queue.Count > 0 AndAlso queue.Peek().Item1 = f.GetType().Name Then
                                             queue.Dequeue().Item2.Invoke(f)
                                         Else
                                             f.Close()
                                         End If
                                     End Sub
        Return Enumerable.Repeat(one, 12).ToArray()
    End Function

    <Fact>
    Public Sub Mnu_Statistics_NoFieldTicked_SaysSelectTheFields()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 10}, {"Bolt", -4})
        a.Press("Mnu_Statistics", Answers("Frm_AnalysisStatistics_Validate_New",
                                          Sub(f)
                                              Dim list = AddIn.Ctl(Of CheckedListBox)(f, "Clb_Fields")
                                              For i = 0 To list.Items.Count - 1
                                                  list.SetItemChecked(i, False)
                                              Next
                                              Click(f, "btn_Ok")
                                          End Sub))
        Assert.Equal({"Select the fields to find statistics"}, a.Messages)
    End Sub

    ''' <summary>Ten rows: Acme 4, Bolt 3, Cyan 2, Dyne 1 (amounts 10 to 100, dates in 2024).</summary>
    Private Shared Function Book10() As AddIn
        Return New AddIn({"Party", "Amount", "Booked"}, {"Acme", 10, #2024-01-05#}, {"Bolt", 20, #2024-02-05#}, {"Acme", 30, #2024-03-05#},
                         {"Cyan", 40, #2024-03-09#}, {"Bolt", 50, #2024-04-09#}, {"Cyan", 60, #2024-04-19#}, {"Acme", 70, #2024-05-09#},
                         {"Dyne", 80, #2024-05-19#}, {"Bolt", 90, #2024-06-09#}, {"Acme", 100, #2024-06-19#})
    End Function

    <Fact>
    Public Sub Mnu_Percentile_PutsEachValueInTheTenthOfItsRankByCount()
        Dim a = Book10()
        Dim bands As New List(Of String)
        a.Press("Mnu_Percentile", Answers(
                "Frm_PercentileAnalysisData",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Party"
                    Click(f, "Btn_OK")
                End Sub,
                "Frm_PercAnalysisResultData",
                Sub(f)
                    For i = 1 To 11
                        bands.Add(AddIn.Ctl(Of TabPage)(f, If(i = 11, "All", "TabPage_Rule" & i)).Text & ": " & String.Join(" ", Grid(f, "DataGridView" & i)))
                    Next
                    f.Close()
                End Sub))
        ' Counts 4, 3, 2, 1 of 10 rows, in that order; with 4 groups the ranks are 25, 50, 75 and 100 per cent.
        Assert.Equal({"Percentile: 1-10: ", "Percentile: 11-20: ", "Percentile: 21-30: Acme|4|40", "Percentile: 31-40: ",
                      "Percentile: 41-50: Bolt|3|30", "Percentile: 51-60: ", "Percentile: 61-70: ", "Percentile: 71-80: Cyan|2|20",
                      "Percentile: 81-90: ", "Percentile: 91-100: Dyne|1|10", "All: Acme|4|40 Bolt|3|30 Cyan|2|20 Dyne|1|10"}, bands)
    End Sub

    ''' <summary>A step of 40 per cent gives three bands, 40, 40 and the remaining 20.</summary>
    <Fact>
    Public Sub Mnu_Percentile_StepOf40_SplitsIntoThreeBands()
        Dim a = Book10()
        Dim bands As New List(Of String)
        a.Press("Mnu_Percentile", Answers(
                "Frm_PercentileAnalysisData",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Party"
                    AddIn.Ctl(Of RadioButton)(f, "Rb_UserSelection").Checked = True
                    AddIn.Ctl(Of RadioButton)(f, "Rb_IncPerc").Checked = True
                    AddIn.Ctl(Of TextBox)(f, "Txt_IncPerc").Text = "40"
                    Click(f, "Btn_OK")
                End Sub,
                "Frm_PercAnalysisResultData",
                Sub(f)
                    For i = 1 To 3
                        bands.Add(AddIn.Ctl(Of TabPage)(f, "TabPage_Rule" & i).Text & ": " & String.Join(" ", Grid(f, "DataGridView" & i).Select(Function(r) String.Join("|", r.Split("|"c).Take(2)))))
                    Next
                    f.Close()
                End Sub))
        ' Ranks 25, 50, 75 and 100 per cent (counts 4, 3, 2, 1); the first band, on the open tab, shows Acme's records.
        Assert.Equal({"Percentile: 1-40: Acme|10 Acme|30 Acme|70 Acme|100", "Percentile: 41-80: Bolt|3 Cyan|2", "Percentile: 81-100: Dyne|1"}, bands)
    End Sub

    ''' <summary>Details (the default) on a text analysis field: opening a band's tab shows that band's records.</summary>
    <Fact>
    Public Sub Mnu_Percentile_DetailsOnATextField_ShowsTheRecordsOfTheOpenedBand()
        Dim a = Book10()
        Dim rows As List(Of String) = Nothing
        a.Press("Mnu_Percentile", Answers(
                "Frm_PercentileAnalysisData",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Party"
                    Click(f, "Btn_OK")
                End Sub,
                "Frm_PercAnalysisResultData",
                Sub(f)
                    Dim tabs = AddIn.Ctl(Of TabControl)(f, "TabControl1")
                    tabs.SelectedTab = AddIn.Ctl(Of TabPage)(f, "TabPage_Rule3")
                    rows = Grid(f, "DataGridView3")
                    f.Close()
                End Sub))
        Assert.Empty(a.Messages)
        Assert.Equal({"Acme|10", "Acme|30", "Acme|70", "Acme|100"}, rows.Select(Function(r) String.Join("|", r.Split("|"c).Take(2))))
    End Sub

    <Fact>
    Public Sub Mnu_Percentile_NoFieldChosen_SaysSelectAnalysisAndSummaryField()
        Dim a = Book10()
        a.Press("Mnu_Percentile", Answers("Frm_PercentileAnalysisData", Sub(f) Click(f, "Btn_OK")))
        Assert.Equal({"Please Select Analysis and Summary field"}, a.Messages)
    End Sub

    ''' <summary>Another X column picked for the chart of all percentiles (summary): the chart shows the rows by that column,
    ''' sorted by the Y column (the share of rows).</summary>
    <Fact>
    Public Sub Mnu_Percentile_ChartXAxisChanged_PlotsTheRowsByThatColumnSortedByY()
        Dim a = Book10()
        Dim points As String = Nothing
        a.Press("Mnu_Percentile", Answers(
                "Frm_PercentileAnalysisData",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Party"
                    AddIn.Ctl(Of RadioButton)(f, "Rb_Summary").Checked = True
                    Click(f, "Btn_OK")
                End Sub,
                "Frm_PercAnalysisResultData",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_LoadTab").SelectedItem = "Percentile-All"
                    ' X is Party and Y Percentage_Party; X becomes the count.
                    AddIn.Ctl(Of ComboBox)(f, "CboXAxis").SelectedItem = "Count_Party"
                    Dim chart As Object = AddIn.Ctl(Of SplitContainer)(f, "SplitContainer1").Panel2.Controls.Cast(Of Control)().Single(Function(c) c.GetType().Name = "Chart")
                    points = String.Join(" ", CType(chart.Series("Series1").Points, IEnumerable).Cast(Of Object)().Select(Function(p) p.XValue & ":" & p.YValues(0)))
                    f.Close()
                End Sub))
        ' Dyne 1 row (10 per cent), Cyan 2, Bolt 3, Acme 4.
        Assert.Equal("1:10 2:20 3:30 4:40", points)
    End Sub

    ''' <summary>Under a locale whose decimal separator is a comma, a double-click on a row of a percentile whose analysis
    ''' field is numeric drills down to that value's records.</summary>
    <Fact>
    Public Sub Mnu_Percentile_DoubleClickOnADecimalValueUnderACommaLocale_DrillsDownToItsRecords()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 1.5}, {"Bolt", 2.5}, {"Cyan", 3.5}, {"Dyne", 4.5}, {"Eton", 5.5},
                           {"Fern", 6.5}, {"Gale", 7.5}, {"Hart", 8.5}, {"Iris", 9.5}, {"Jade", 10.5})
        Dim drilled As List(Of String) = Nothing
        Dim was = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            a.Press("Mnu_Percentile", Answers(
                    "Frm_PercentileAnalysisData",
                    Sub(f)
                        AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                        AddIn.Ctl(Of RadioButton)(f, "Rb_Summary").Checked = True
                        Click(f, "Btn_OK")
                    End Sub,
                    "Frm_PercAnalysisResultData",
                    Sub(f)
                        ' The fifth tenth holds one amount, 5.5.
                        Dim g = AddIn.Ctl(Of DataGridView)(f, "DataGridView5")
                        g.CurrentCell = g.Rows(0).Cells(0)
                        g.GetType().GetMethod("OnCellDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(g, {New DataGridViewCellEventArgs(0, 0)})
                        f.Close()
                    End Sub,
                    "FrmDrillDownResult",
                    Sub(f)
                        drilled = Grid(f, "DataGridView1")
                        f.Close()
                    End Sub))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = was
        End Try
        Assert.True(drilled IsNot Nothing, String.Join(" / ", a.Messages))
        Assert.Equal({"Eton|5,5"}, drilled)
    End Sub

    ''' <summary>Grouped by the text field Region, a double-click on a band's row drills down to that party's records in that region.</summary>
    <Fact>
    Public Sub Mnu_Percentile_GroupedByATextField_DoubleClick_DrillsDownToTheRowsOfThatGroup()
        Dim a As New AddIn({"Party", "Region", "Amount"}, {"Acme", "North", 10}, {"Bolt", "South", 20}, {"Acme", "North", 30}, {"Cyan", "East", 40},
                           {"Bolt", "South", 50}, {"Cyan", "East", 60}, {"Acme", "North", 70}, {"Dyne", "West", 80}, {"Bolt", "South", 90}, {"Acme", "North", 100})
        Dim drilled As List(Of String) = Nothing
        a.Press("Mnu_Percentile", Answers(
                "Frm_PercentileAnalysisData",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Party"
                    AddIn.Ctl(Of RadioButton)(f, "Rb_Summary").Checked = True
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstGrpSelFlds"), "Region")
                    Click(f, "Btn_OK")
                End Sub,
                "Frm_PercAnalysisResultData",
                Sub(f)
                    ' Counts 4, 3, 2, 1: the 41-50 tenth holds South|Bolt|3|30 (Region in column 0, Party in column 1).
                    Dim g = AddIn.Ctl(Of DataGridView)(f, "DataGridView5")
                    g.CurrentCell = g.Rows(0).Cells(0)
                    g.GetType().GetMethod("OnCellDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(g, {New DataGridViewCellEventArgs(0, 0)})
                    f.Close()
                End Sub,
                "FrmDrillDownResult",
                Sub(f)
                    drilled = Grid(f, "DataGridView1")
                    f.Close()
                End Sub))
        Assert.True(drilled IsNot Nothing, String.Join(" / ", a.Messages))
        Assert.Equal({"Bolt|South|20", "Bolt|South|50", "Bolt|South|90"}, drilled)
        Assert.Empty(a.Messages)
    End Sub

    ''' <summary>A drill-down to records with a TRUE/FALSE column (shown as check boxes) opens with its grid settings.</summary>
    <Fact>
    Public Sub Mnu_Percentile_DoubleClick_DrillsDownToRecordsWithATrueFalseColumn()
        Dim a As New AddIn({"Party", "Region", "Paid", "Amount"}, {"Acme", "North", True, 10}, {"Bolt", "South", False, 20}, {"Acme", "North", True, 30},
                           {"Cyan", "East", True, 40}, {"Bolt", "South", True, 50}, {"Cyan", "East", False, 60}, {"Acme", "North", True, 70})
        Dim drilled As List(Of String) = Nothing
        a.Press("Mnu_Percentile", Answers(
                "Frm_PercentileAnalysisData",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Party"
                    AddIn.Ctl(Of RadioButton)(f, "Rb_Summary").Checked = True
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstGrpSelFlds"), "Region")
                    Click(f, "Btn_OK")
                End Sub,
                "Frm_PercAnalysisResultData",
                Sub(f)
                    ' Bolt's 2 of 7 rows fall in the 91-100 tenth: South|Bolt|2|28.57.
                    Dim g = AddIn.Ctl(Of DataGridView)(f, "DataGridView10")
                    g.CurrentCell = g.Rows(0).Cells(0)
                    g.GetType().GetMethod("OnCellDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(g, {New DataGridViewCellEventArgs(0, 0)})
                    f.Close()
                End Sub,
                "FrmDrillDownResult",
                Sub(f)
                    drilled = Grid(f, "DataGridView1")
                    f.Close()
                End Sub))
        Assert.True(drilled IsNot Nothing, String.Join(" / ", a.Messages))
        Assert.Empty(a.Messages) ' no "Specified cast is not valid." from the grid settings
        Assert.Equal({"Bolt|South|False|20", "Bolt|South|True|50"}, drilled)
    End Sub

    ''' <summary>The percentiles of a TRUE/FALSE field (a check-box column in the result grids) open the result window.</summary>
    <Fact>
    Public Sub Mnu_Percentile_OfATrueFalseField_ShowsTheResultWindow()
        Dim a As New AddIn({"Party", "Region", "Paid", "Amount"}, {"Acme", "North", True, 10}, {"Bolt", "South", False, 20}, {"Acme", "North", True, 30},
                           {"Cyan", "East", True, 40}, {"Bolt", "South", True, 50}, {"Cyan", "East", False, 60}, {"Acme", "North", True, 70})
        Dim shown As List(Of String) = Nothing
        a.Press("Mnu_Percentile", Answers(
                "Frm_PercentileAnalysisData",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Paid"
                    AddIn.Ctl(Of RadioButton)(f, "Rb_Summary").Checked = True
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstGrpSelFlds"), "Region")
                    Click(f, "Btn_OK")
                End Sub,
                "Frm_PercAnalysisResultData",
                Sub(f)
                    shown = Grid(f, "DataGridView10")
                    f.Close()
                End Sub))
        Assert.True(shown IsNot Nothing, "no result window (its Load stopped at the check-box column) " & String.Join(" / ", a.Messages))
        ' South/True is 1 of the 7 rows, in the 91-100 tenth.
        Assert.Equal({"South|True|1|14.2857142857143"}, shown)
    End Sub

    ''' <summary>Sampling the percentiles of a field with decimals, under a locale whose decimal separator is a comma: Extract
    ''' takes the sized records of the row's value (the query no longer reads 5.5 as "5,5").</summary>
    <Fact>
    Public Sub Mnu_Sampling_Percentile_OfADecimalFieldUnderACommaLocale_ExtractsTheSizedRecords()
        Dim a As New AddIn({New Object() {"Party", "Rate"}}.Concat({5, 4, 3, 2, 1}.SelectMany(Function(k) Enumerable.Repeat(New Object() {ChrW(64 + k) & "co", k + 0.5}, k))).ToArray())
        Dim was = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            a.Press("Mnu_Sampling_Percentile", Answers(
                    "Frm_PercentileAnalysisData",
                    Sub(f)
                        AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Rate"
                        Click(f, "Btn_OK")
                    End Sub,
                    "Frm_PercAnalysisResultData",
                    Sub(f)
                        Dim t = AddIn.Ctl(Of TabControl)(f, "TabControl1")
                        t.SelectedTab = t.TabPages("TabPage_Rule2") ' 5,5|5|33,3: Eco's five rows
                        Click(f, "Btn_Sampling")
                    End Sub,
                    "FrmExtractSamplingSize",
                    Sub(f)
                        AddIn.Ctl(Of DataGridView)(f, "DataGridView1").Rows(0).Cells("SamplingSize").Value = "2"
                        Click(f, "ExtractButton")
                    End Sub))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = was
        End Try
        Assert.Equal({"Eco", "Eco"}, SolroTix.GlobalVariable1.SamplingDataAdapter.Rows.Cast(Of Data.DataRow).Select(Function(r) CStr(r("Party"))))
    End Sub

    ''' <summary>Grouped by a field with decimals, under a locale whose decimal separator is a comma: a double-click on the
    ''' 11-20 band's row drills down to that group's records.</summary>
    <Fact>
    Public Sub Mnu_Percentile_GroupedByADecimalFieldUnderACommaLocale_DoubleClick_DrillsDown()
        ' Five parties with 5 to 1 rows; Eco's five (rate 5.5) rank 20 per cent, in the 11-20 tenth.
        Dim a As New AddIn({New Object() {"Party", "Rate"}}.Concat({5, 4, 3, 2, 1}.SelectMany(Function(k) Enumerable.Repeat(New Object() {ChrW(64 + k) & "co", k + 0.5}, k))).ToArray())
        Dim drilled As List(Of String) = Nothing
        Dim was = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            a.Press("Mnu_Percentile", Answers(
                    "Frm_PercentileAnalysisData",
                    Sub(f)
                        AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Party"
                        AddIn.Ctl(Of RadioButton)(f, "Rb_Summary").Checked = True
                        AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstGrpSelFlds"), "Rate")
                        Click(f, "Btn_OK")
                    End Sub,
                    "Frm_PercAnalysisResultData",
                    Sub(f)
                        Dim g = AddIn.Ctl(Of DataGridView)(f, "DataGridView2")
                        g.CurrentCell = g.Rows(0).Cells(0)
                        g.GetType().GetMethod("OnCellDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(g, {New DataGridViewCellEventArgs(0, 0)})
                        f.Close()
                    End Sub,
                    "FrmDrillDownResult",
                    Sub(f)
                        drilled = Grid(f, "DataGridView1")
                        f.Close()
                    End Sub))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = was
        End Try
        Assert.True(drilled IsNot Nothing, String.Join(" / ", a.Messages))
        Assert.Equal(Enumerable.Repeat("Eco|5,5", 5), drilled)
    End Sub

    ''' <summary>Details: opening the 21-30 band's tab shows the records of the band's key, a text key with an apostrophe, or,
    ''' grouped by a field with decimals under a locale whose decimal separator is a comma, a number.</summary>
    <Theory>
    <InlineData("O'Neil", Nothing, "en-US", "O'Neil|4.5")>
    <InlineData("Dco", "Rate", "de-DE", "Dco|4,5")>
    Public Sub Mnu_Percentile_DetailsOnAnApostropheKeyOrADecimalGroup_ShowsTheBandsRecords(key As String, group As String, culture As String, row As String)
        ' Four parties with 4 to 1 rows: the one of 4 rows ranks 25 per cent, in the 21-30 tenth.
        Dim a As New AddIn({New Object() {"Party", "Rate"}}.Concat({4, 3, 2, 1}.SelectMany(Function(k) Enumerable.Repeat(New Object() {If(k = 4, key, ChrW(64 + k) & "co"), k + 0.5}, k))).ToArray())
        Dim rows As List(Of String) = Nothing
        Dim was = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(culture)
        Try
            a.Press("Mnu_Percentile", Answers(
                    "Frm_PercentileAnalysisData",
                    Sub(f)
                        AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Party"
                        If group IsNot Nothing Then AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstGrpSelFlds"), group)
                        Click(f, "Btn_OK")
                    End Sub,
                    "Frm_PercAnalysisResultData",
                    Sub(f)
                        AddIn.Ctl(Of TabControl)(f, "TabControl1").SelectedTab = AddIn.Ctl(Of TabPage)(f, "TabPage_Rule3")
                        rows = Grid(f, "DataGridView3")
                        f.Close()
                    End Sub))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = was
        End Try
        Assert.Empty(a.Messages)
        Assert.Equal(Enumerable.Repeat(row, 4), rows.Select(Function(r) String.Join("|", r.Split("|"c).Take(2))))
    End Sub

    ''' <summary>To an Excel sheet of the open workbook: a sheet for each band and one for All, named "Temp_" and the tab's
    ''' text less the colon, which Excel refuses in a sheet name, each with its rows.</summary>
    <Fact>
    Public Sub Mnu_Percentile_ToAnExcelSheet_WritesASheetPerBandNamedByItsTab()
        ' Parties P1 to P10 with 1 to 10 rows: one party in each tenth.
        Dim a As New AddIn({New Object() {"Party", "Amount"}}.Concat(Enumerable.Range(1, 10).SelectMany(Function(k) Enumerable.Repeat(New Object() {"P" & k, k}, k))).ToArray())
        a.Press("Mnu_Percentile", Answers(
                "Frm_PercentileAnalysisData", Sub(f) f.BeginInvoke(Sub()
                                                                      AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Party"
                                                                      AddIn.Ctl(Of RadioButton)(f, "Rb_Summary").Checked = True
                                                                      AddIn.Ctl(Of RadioButton)(f, "Rb_ExcelSheet").Checked = True ' opens the sheet-location dialog
                                                                      AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                                  End Sub),
                "Frm_ExcelSheet_Location", Sub(f)
                                               AddIn.Ctl(Of RadioButton)(f, "Rb_ExistingWorkbook").Checked = True
                                               AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                                           End Sub))
        Dim sheets As New List(Of String)
        For Each ws In a.Excel.ActiveWorkbook.Worksheets
            If ws.Name <> "Sheet1" Then sheets.Add(ws.Name & ": " & String.Join(" ", Enumerable.Range(2, 10).Select(Function(r) ws.Cells(r, 1).Value & "|" & ws.Cells(r, 2).Value).Where(Function(r) r <> "|")))
        Next
        ' Each sheet goes in straight after Sheet1, so the last written (All) comes first.
        Assert.Equal({"Temp_All: P10|10 P9|9 P8|8 P7|7 P6|6 P5|5 P4|4 P3|3 P2|2 P1|1", "Temp_Percentile 91-100: P1|1", "Temp_Percentile 81-90: P2|2",
                      "Temp_Percentile 71-80: P3|3", "Temp_Percentile 61-70: P4|4", "Temp_Percentile 51-60: P5|5", "Temp_Percentile 41-50: P6|6",
                      "Temp_Percentile 31-40: P7|7", "Temp_Percentile 21-30: P8|8", "Temp_Percentile 11-20: P9|9", "Temp_Percentile 1-10: P10|10"}, sheets)
        Assert.Empty(a.Messages)
    End Sub

    <Fact>
    Public Sub Mnu_Pattern_CountsAndSumsEachIntervalPerGroup()
        Dim a = Book10()
        Dim tabs As New List(Of String)
        a.Press("Mnu_Pattern", Answers(
                "Frm_Pattern",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                    AddIn.Ctl(Of TextBox)(f, "txtResultIncrementValue").Text = "3"
                    AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                    AddIn.Ctl(Of ListBox)(f, "Lst_AnalysisFld").SelectedItem = "Party"
                    Click(f, "Btn_OK")
                End Sub,
                "Frm_Pattern_Result",
                Sub(f)
                    For i = 1 To 3
                        tabs.Add(AddIn.Ctl(Of TabPage)(f, "TabPage_Rule" & i).Text & ": " & String.Join(" ", Grid(f, "DataGridView" & i)))
                    Next
                    f.Close()
                End Sub))
        ' Amount 10..100 in three intervals 10-39, 40-69, 70-100; per party, fewest rows first.
        Assert.Equal({"Pattern-1: C 1.1|Bolt|1|20 C 1.1|Acme|2|40",
                      "Pattern-2: C 2.1|Bolt|1|50 C 2.1|Cyan|2|100",
                      "Pattern-3: C 3.1|Bolt|1|90 C 3.1|Dyne|1|80 C 3.1|Acme|2|170"}, tabs)
    End Sub

    ''' <summary>After a Pattern Analysis run (whose OK leaves its statistics flag "False": the box is hidden) the
    ''' Pattern result still loads in full: there is no statistics page left to take off its pruned tabs.</summary>
    <Fact>
    Public Sub Mnu_Pattern_AfterPatternAnalysisLeftStatisticsOff_StillShowsTheResult()
        Dim a = Book10()
        SolroTix.GlobalVariable1.PatternStatistics = "False"
        Dim tabs As String() = Nothing
        a.Press("Mnu_Pattern", Answers(
                "Frm_Pattern",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                    AddIn.Ctl(Of TextBox)(f, "txtResultIncrementValue").Text = "3"
                    AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                    AddIn.Ctl(Of ListBox)(f, "Lst_AnalysisFld").SelectedItem = "Party"
                    Click(f, "Btn_OK")
                End Sub,
                "Frm_Pattern_Result",
                Sub(f)
                    tabs = AddIn.Ctl(Of TabControl)(f, "TabControl1").TabPages.Cast(Of TabPage)().Select(Function(p) p.Text).ToArray()
                    f.Close()
                End Sub))
        Assert.Empty(a.Messages)
        Assert.Equal({"Pattern-1", "Pattern-2", "Pattern-3"}, tabs)
    End Sub

    ''' <summary>The Summary result's chart tab, first opened: the Bar chart it starts with is set up in full (its title,
    ''' the scroll bars), though the axis lists are filled only after it, and no error is shown.</summary>
    <Fact>
    Public Sub Mnu_Pattern_SummaryChartFirstOpened_SetsUpTheBarChartInFull()
        Dim a = Book10()
        Dim seen As String = Nothing
        a.Press("Mnu_Pattern", Answers(
                "Frm_Pattern",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                    AddIn.Ctl(Of TextBox)(f, "txtResultIncrementValue").Text = "3"
                    AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                    AddIn.Ctl(Of ListBox)(f, "Lst_AnalysisFld").SelectedItem = "Party"
                    AddIn.Ctl(Of RadioButton)(f, "Rb_Summary").Checked = True
                    Click(f, "Btn_OK")
                End Sub,
                "Frm_Pattern_Result",
                Sub(f)
                    AddIn.Ctl(Of TabControl)(f, "TabControl1").SelectedTab = AddIn.Ctl(Of TabPage)(f, "Chart")
                    Dim chart = CType(f.GetType().GetField("Chart1", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f), DataVisualization.Charting.Chart)
                    seen = chart.Titles(0).Text & "|" & chart.ChartAreas("Default").AxisX.ScrollBar.Size
                    f.Close()
                End Sub))
        Assert.Empty(a.Messages)
        Assert.Equal("3D Bar chart.|15", seen)
    End Sub

    ''' <summary>To an Excel sheet with pattern statistics off here and in Analysis Pattern (whose run left its flag
    ''' off): one sheet per pattern that holds rows.</summary>
    <Fact>
    Public Sub Mnu_Pattern_StatisticsOffToExcel_WritesASheetPerPattern()
        Dim a = Book10()
        SolroTix.GlobalVariable1.PatternStatistics = "False" ' as a run of Analysis Pattern without statistics leaves it
        a.Press("Mnu_Pattern", Answers(
                "Frm_Pattern", Sub(f)
                                   f.BeginInvoke(Sub()
                                                     AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                                                     AddIn.Ctl(Of TextBox)(f, "txtResultIncrementValue").Text = "3"
                                                     AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                                                     AddIn.Ctl(Of ListBox)(f, "Lst_AnalysisFld").SelectedItem = "Party"
                                                     AddIn.Ctl(Of CheckBox)(f, "Chk_Statistics").Checked = False
                                                     AddIn.Ctl(Of RadioButton)(f, "Rb_ExcelSheet").Checked = True ' opens the sheet-location dialog
                                                     AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                 End Sub)
                               End Sub,
                "Frm_ExcelSheet_Location", Sub(f)
                                               AddIn.Ctl(Of RadioButton)(f, "Rb_ExistingWorkbook").Checked = True
                                               AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                                           End Sub))
        Dim sheets As New List(Of String)
        For Each ws In a.Excel.ActiveWorkbook.Worksheets
            If ws.Name = "Sheet1" Then Continue For
            sheets.Add(ws.Name & ": " & String.Join(" / ", Enumerable.Range(1, 4).Select(Function(r) String.Join("|", Enumerable.Range(1, 4).Select(Function(c) CStr(ws.Cells(r, c).Value)))).Where(Function(r) r <> "|||")))
        Next
        ' As on the result form; each sheet goes in straight after Sheet1, so the last written comes first.
        Assert.Equal({"Pattern-3: C_Identifier|Party|Count_PS|Sum_Pri_Fld / C 3.1|Bolt|1|90 / C 3.1|Dyne|1|80 / C 3.1|Acme|2|170",
                      "Pattern-2: C_Identifier|Party|Count_PS|Sum_Pri_Fld / C 2.1|Bolt|1|50 / C 2.1|Cyan|2|100",
                      "Pattern-1: C_Identifier|Party|Count_PS|Sum_Pri_Fld / C 1.1|Bolt|1|20 / C 1.1|Acme|2|40"}, sheets)
        Assert.Empty(a.Messages)
    End Sub

    ''' <summary>Pattern and Cluster refuse to run before the intervals are filled, with their own message.</summary>
    <Fact>
    Public Sub IntervalJobs_NoIntervals_SayFillTheIntervals()
        For Each job In {"Mnu_Pattern", "Mnu_Data_Cluster"}
            Dim a = Book10()
            a.Press(job, Answers(If(job = "Mnu_Pattern", "Frm_Pattern", "Frm_Cluster"),
                                 Sub(f)
                                     AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                                     Click(f, "Btn_OK")
                                 End Sub))
            Assert.Equal({"Please fill the intervals to Perform Cluster Analysis."}, a.Messages)
        Next
    End Sub

    ''' <summary>Four intervals over 10 to 100 (width 22) give four bands, the last closed at the maximum: no fifth
    ''' band overlapping it.</summary>
    <Fact>
    Public Sub IntervalJobs_RangeNotDividedEvenly_GiveTheRequestedBandsOnly()
        For Each job In {"Mnu_Pattern", "Mnu_Data_Cluster"}
            Dim bands As List(Of String) = Nothing
            Book10().Press(job, Answers(If(job = "Mnu_Pattern", "Frm_Pattern", "Frm_Cluster"),
                                        Sub(f)
                                            AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                                            AddIn.Ctl(Of TextBox)(f, "txtResultIncrementValue").Text = "4"
                                            AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                                            bands = Grid(f, "dgIntervals")
                                            f.Close()
                                        End Sub))
            Assert.Equal({job & ": 10|31", "32|53", "54|75", "76|100"}, {job & ": " & bands(0)}.Concat(bands.Skip(1)))
        Next
    End Sub

    <Fact>
    Public Sub Mnu_ClassifyNew_WritesCountAndSumOfEachValueToASheet()
        Dim a = Book10()
        a.Press("Mnu_ClassifyNew", Answers(
                "Frm_ClassifyTestNewLogic",
                Sub(f)
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cboAnalysisClassifyClassification"), "Party")
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lvSelFlds"), "Amount")
                    AddIn.Ctl(Of RadioButton)(f, "Rb_ExcelSheet").Checked = True ' its location dialog is closed: the same workbook
                    Click(f, "cmdOK")
                End Sub))
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("Ext_Classify_")
        Dim rows = Enumerable.Range(1, 5).Select(Function(r) String.Join("|", Enumerable.Range(1, 3).Select(Function(c) CStr(ws.Cells(r, c).Value)))).ToArray()
        ' Acme 10 + 30 + 70 + 100, Bolt 20 + 50 + 90, Cyan 40 + 60, Dyne 80.
        Assert.Equal({"ClassifyOn_Party|CountOfParty|SumOfAmount", "Acme|4|210", "Bolt|3|160", "Cyan|2|100", "Dyne|1|80"}, rows)
    End Sub

    <Fact>
    Public Sub Mnu_ClassifyNew_NoFieldToSum_CountsEachValueOnly()
        Dim a = Book10()
        a.Press("Mnu_ClassifyNew", Answers(
                "Frm_ClassifyTestNewLogic",
                Sub(f)
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cboAnalysisClassifyClassification"), "Party")
                    AddIn.Ctl(Of RadioButton)(f, "Rb_ExcelSheet").Checked = True
                    Click(f, "cmdOK")
                End Sub))
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("Ext_Classify_")
        Dim rows = Enumerable.Range(1, 5).Select(Function(r) String.Join("|", Enumerable.Range(1, 3).Select(Function(c) CStr(ws.Cells(r, c).Value)))).ToArray()
        Assert.Equal({"ClassifyOn_Party|CountOfParty|", "Acme|4|", "Bolt|3|", "Cyan|2|", "Dyne|1|"}, rows)
    End Sub

    <Fact>
    Public Sub Mnu_Add_Remarks_WritesTheRemarkOnRowsMeetingTheCondition()
        Dim a = Book10()
        a.Press("Mnu_Add_Remarks", Answers(
                "Frm_Add_Remarks",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "Rb_Manual").Checked = True
                    AddIn.Ctl(Of ComboBox)(f, "CboField1").SelectedItem = "Party (S)"
                    AddIn.Ctl(Of ComboBox)(f, "CboFilter1").SelectedItem = "equals"
                    AddIn.Ctl(Of ComboBox)(f, "CboValue1").Text = "Acme"
                    AddIn.Ctl(Of TextBox)(f, "Txt_Remark1").Text = "Key"
                    Click(f, "Btn_OK")
                End Sub))
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("AddRemarks")
        Assert.Equal("Remarks4Conditions", CStr(ws.Cells(1, 4).Value))
        ' Acme is on rows 1, 3, 7 and 10 of the data.
        Assert.Equal({"Acme:Key", "Bolt:", "Acme:Key", "Cyan:", "Bolt:", "Cyan:", "Acme:Key", "Dyne:", "Bolt:", "Acme:Key"},
                     Enumerable.Range(2, 10).Select(Function(r) CStr(ws.Cells(r, 1).Value) & ":" & Trim(CStr(ws.Cells(r, 4).Value))).ToArray())
        Assert.Equal(100.0, CDbl(ws.Cells(11, 2).Value))
    End Sub

    ''' <summary>A remark holding the word "false" is written as typed, not taken for the blank marker.</summary>
    <Fact>
    Public Sub Mnu_Add_Remarks_RemarkWithTheWordFalse_IsWrittenAsTyped()
        Dim a = Book10()
        a.Press("Mnu_Add_Remarks", Answers(
                "Frm_Add_Remarks",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "Rb_Manual").Checked = True
                    AddIn.Ctl(Of ComboBox)(f, "CboField1").SelectedItem = "Party (S)"
                    AddIn.Ctl(Of ComboBox)(f, "CboFilter1").SelectedItem = "equals"
                    AddIn.Ctl(Of ComboBox)(f, "CboValue1").Text = "Dyne"
                    AddIn.Ctl(Of TextBox)(f, "Txt_Remark1").Text = "False entry"
                    Click(f, "Btn_OK")
                End Sub))
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("AddRemarks")
        Assert.Equal("False entry", CStr(ws.Cells(9, 4).Value))
    End Sub

    ''' <summary>As eLambda runs it on two sheets: Sheet1 has no row meeting the condition, Sheet2's row still gets its remark.</summary>
    <Fact>
    Public Sub Mnu_Add_Remarks_ViaELambda_SheetWithNoMatch_DoesNotStopTheNextSheet()
        Dim a = Book10()
        Dim ws2 = a.Excel.ActiveWorkbook.Worksheets.Add(After:=a.Excel.ActiveWorkbook.Worksheets(1))
        ws2.Name = "Sheet2"
        Dim data = {New Object() {"Party", "Amount", "Booked"}, New Object() {"Zed", 5, #2024-07-01#}}
        For r = 0 To 1
            For c = 0 To 2
                ws2.Cells(r + 1, c + 1).Value = data(r)(c)
            Next
        Next
        a.Excel.ActiveWorkbook.Save()
        a.Excel.ActiveWorkbook.Worksheets("Sheet1").Activate()
        a.Press("Mnu_Add_Remarks", Answers(
                "Frm_Add_Remarks",
                Sub(f)
                    SolroTix.GlobalVariable1.eLambda_Status = "True"
                    SolroTix.GlobalVariable1.eLambda_WorkbookNames.Add(a.Excel.ActiveWorkbook.Name)
                    SolroTix.GlobalVariable1.eLambda_WorksheetNames.Add("Sheet1")
                    SolroTix.GlobalVariable1.eLambda_WorksheetNames.Add("Sheet2")
                    AddIn.Ctl(Of RadioButton)(f, "Rb_Manual").Checked = True
                    AddIn.Ctl(Of RadioButton)(f, "Rb_OnlyRemarks").Checked = True
                    AddIn.Ctl(Of ComboBox)(f, "CboField1").SelectedItem = "Party (S)"
                    AddIn.Ctl(Of ComboBox)(f, "CboFilter1").SelectedItem = "equals"
                    AddIn.Ctl(Of ComboBox)(f, "CboValue1").Text = "Zed"
                    AddIn.Ctl(Of TextBox)(f, "Txt_Remark1").Text = "Key"
                    Click(f, "Btn_OK")
                End Sub))
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("AddRemarks")
        Assert.Equal("Zed:Key", CStr(ws.Cells(2, 1).Value) & ":" & Trim(CStr(ws.Cells(2, 4).Value)))
    End Sub

    ''' <summary>A number typed with a thousands separator is compared as that number.</summary>
    <Fact>
    Public Sub Mnu_Add_Remarks_NumberWithThousandsSeparator_IsComparedAsThatNumber()
        Dim a = Book10()
        a.Press("Mnu_Add_Remarks", Answers(
                "Frm_Add_Remarks",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "Rb_Manual").Checked = True
                    AddIn.Ctl(Of ComboBox)(f, "CboField1").SelectedItem = "Amount (N)"
                    AddIn.Ctl(Of ComboBox)(f, "CboFilter1").SelectedItem = "less than"
                    AddIn.Ctl(Of ComboBox)(f, "CboValue1").Text = "1,000"
                    AddIn.Ctl(Of TextBox)(f, "Txt_Remark1").Text = "Small"
                    Click(f, "Btn_OK")
                End Sub))
        Assert.Empty(a.Messages)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("AddRemarks")
        Assert.Equal(Enumerable.Repeat("Small", 10), Enumerable.Range(2, 10).Select(Function(r) Trim(CStr(ws.Cells(r, 4).Value))))
    End Sub

    ''' <summary>Add Remarks asks first for the load mode, then for a filled condition.</summary>
    <Fact>
    Public Sub Mnu_Add_Remarks_Incomplete_SaysWhatIsMissing()
        Dim a = Book10()
        a.Press("Mnu_Add_Remarks", Answers("Frm_Add_Remarks",
                                           Sub(f)
                                               AddIn.Ctl(Of ComboBox)(f, "CboField1").SelectedItem = "Party (S)"
                                               f.Close()
                                           End Sub))
        Assert.Equal({"First select Load (Manual/Auto) option."}, a.Messages)
        Dim b = Book10()
        b.Press("Mnu_Add_Remarks", Answers("Frm_Add_Remarks",
                                           Sub(f)
                                               AddIn.Ctl(Of RadioButton)(f, "Rb_Manual").Checked = True
                                               Click(f, "Btn_OK")
                                           End Sub))
        Assert.Equal({"Please fill the select options."}, b.Messages)
    End Sub

    <Fact>
    Public Sub Mnu_TopToLastXRecords_ListsTheRowsWithTheLargestValues()
        Dim a = Book10()
        Dim top As List(Of String) = Nothing
        a.Press("Mnu_TopToLastXRecords", Answers(
                "FrmTopToLastXRecords",
                Sub(f)
                    AddIn.Ctl(Of ListBox)(f, "ListBoxValues").SelectedItem = "Amount"
                    AddIn.Ctl(Of TextBox)(f, "TxtRecords").Text = "3"
                    Click(f, "buttonOK")
                End Sub,
                "FrmNavigate",
                Sub(f)
                    top = Grid(f, "DataGridView1")
                    f.Close()
                End Sub))
        Assert.True(top IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        Assert.Equal({"Acme|100", "Bolt|90", "Dyne|80"}, top.Select(Function(r) String.Join("|", r.Split("|"c).Take(2))).ToArray())
    End Sub

    ''' <summary>The number of records must be given, above 0 and within the rows of the sheet.</summary>
    <Fact>
    Public Sub Mnu_TopToLastXRecords_BadNumber_SaysWhatToEnter()
        For Each n In {"", "0", "11"}
            Dim a = Book10()
            a.Press("Mnu_TopToLastXRecords", Answers("FrmTopToLastXRecords",
                                                     Sub(f)
                                                         AddIn.Ctl(Of ListBox)(f, "ListBoxValues").SelectedItem = "Amount"
                                                         AddIn.Ctl(Of TextBox)(f, "TxtRecords").Text = n
                                                         Click(f, "buttonOK")
                                                     End Sub))
            Assert.Equal({If(n = "", "Please enter the Number of records", If(n = "0", "Entered the Number of records must be more than 1",
                                                                              "Please enter a value less than 10 Records"))}, a.Messages)
        Next
    End Sub

    ''' <summary>The sum of two fields takes the first listed field (the default) as the field to total too: Amount
    ''' plus Amount lands in the column after the sheet's own.</summary>
    <Fact>
    Public Sub Mnu_SatKeyfield_SumOfTwoFields_TakesTheFirstFieldAsTheFieldToTotal()
        Dim a As New AddIn({"Party", "Amount", "Qty"}, {"Acme", 10, 2}, {"Bolt", 50, 3})
        a.Press("Mnu_SatKeyfield",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "Rb_StratifySumOfTwoFlds").Checked = True
                    f.Close()
                End Sub,
                Sub(f) Click(f, "buttonOk"))
        Assert.DoesNotContain("Please select Field to Total", a.Messages)
        Assert.Equal({20.0, 100.0}, {CDbl(a.Sheet.Cells(2, 4).Value), CDbl(a.Sheet.Cells(3, 4).Value)})
    End Sub

    ''' <summary>The sum of two fields adds the two chosen fields: Amount plus Qty, row by row.</summary>
    <Fact>
    Public Sub Mnu_SatKeyfield_SumOfTwoFields_AddsTheTwoFields()
        Dim a As New AddIn({"Party", "Amount", "Qty"}, {"Acme", 10, 2}, {"Bolt", 50, 3})
        a.Press("Mnu_SatKeyfield",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "Rb_StratifySumOfTwoFlds").Checked = True
                    f.Close()
                End Sub,
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboFieldToTotal").SelectedItem = "Qty"
                    Click(f, "buttonOk")
                End Sub)
        Assert.Equal({12.0, 53.0}, {CDbl(a.Sheet.Cells(2, 4).Value), CDbl(a.Sheet.Cells(3, 4).Value)})
    End Sub
End Class
