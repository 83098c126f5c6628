Imports System.Windows.Forms
Imports Xunit

' Group Investigate (first half, analysis and query jobs) run from the ribbon through the harness.
Public Class Investigate3Tests
    Private Shared ReadOnly Parties As Object()() = {
        New Object() {"Party", "Amount"},
        New Object() {"Acme", 100},
        New Object() {"Acme", 40},
        New Object() {"Bolt", 250},
        New Object() {"Bolt", 60},
        New Object() {"Core", 10}}

    ''' <summary>Presses the button (again, up to 3 times, while it shows nothing: see Investigate1Tests) and answers its forms.</summary>
    Private Shared Function Run(rows As Object()(), button As String, ParamArray answers As Action(Of Form)()) As AddIn
        Return Run(New AddIn(rows), button, answers)
    End Function

    ''' <summary>As above, on an add-in whose workbook the test has set up.</summary>
    Private Shared Function Run(a As AddIn, button As String, ParamArray answers As Action(Of Form)()) As AddIn
        Dim pending As New Queue(Of Action(Of Form))(answers)
        Dim answered = False
        Dim errors As New List(Of String)
        ' The wait window (a form with no name, on its own thread, maybe left open by an earlier job) takes no answer.
        Dim dispatch As Action(Of Form) = Sub(f)
                                              If f.Name = "" Then Return
                                              answered = True
                                              Try
                                                  If pending.Count > 0 Then pending.Dequeue()(f) Else f.Close()
                                              Catch ex As Exception ' an answer that fails closes its form (no hang) and fails the test
                                                  errors.Add(f.Name & ": " & ex.ToString())
                                                  f.Close()
                                              End Try
                                          End Sub
        For i = 1 To 3
            a.Press(button, Enumerable.Repeat(dispatch, answers.Length + 6).ToArray())
            If answered OrElse a.Messages.Count > 0 Then Exit For
        Next
        If errors.Count > 0 Then Throw New Xunit.Sdk.XunitException(String.Join(vbLf, errors))
        Return a
    End Function

    ''' <summary>The worksheet whose name starts with the text (result sheets get a suffix when the name is taken).</summary>
    Private Shared Function SheetNamed(a As AddIn, prefix As String) As Object
        For Each ws In a.Excel.ActiveWorkbook.Worksheets
            If CStr(ws.Name).StartsWith(prefix, StringComparison.OrdinalIgnoreCase) Then Return ws
        Next
        Throw New Xunit.Sdk.XunitException("no sheet " & prefix & ": " & String.Join("|", a.Messages) & vbLf & SheetText(a))
    End Function

    ''' <summary>The form's control of that name, also when it sits on no page shown (a tab page taken off the form).</summary>
    Private Shared Function Field(Of T As Control)(f As Form, name As String) As T
        Dim found = f.Controls.Find(name, True)
        If found.Length > 0 Then Return CType(found(0), T)
        Return CType(f.GetType().GetProperty(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).GetValue(f), T)
    End Function

    Private Shared Sub Pick(combo As ComboBox, text As String)
        combo.SelectedIndex = combo.Items.Cast(Of Object)().ToList().FindIndex(Function(i) i.ToString() = text)
    End Sub

    ''' <summary>Clicks the button after the answer returns (so its message boxes are answered too), then closes the form
    ''' if the job left it open.</summary>
    Private Shared Sub Click(f As Form, name As String)
        f.BeginInvoke(New Action(Sub()
                                     AddIn.Ctl(Of Button)(f, name).PerformClick()
                                     If Not f.IsDisposed AndAlso f.Visible Then f.Close()
                                 End Sub))
    End Sub

    ''' <summary>Brings the tab page holding the control to the front (a button on a hidden page does not click).</summary>
    Friend Shared Function Shown(Of T As Control)(f As Form, name As String) As T
        Dim c = AddIn.Ctl(Of T)(f, name)
        Dim p As Control = c.Parent
        While p IsNot Nothing
            If TypeOf p Is TabPage Then CType(p.Parent, TabControl).SelectedTab = CType(p, TabPage)
            p = p.Parent
        End While
        Return c
    End Function

    ''' <summary>An answer that reads the grid of the result form (header line, then one line per row) and closes it.</summary>
    Private Shared Function ReadGrid(lines As List(Of String), Optional grid As String = "DataGridView1") As Action(Of Form)
        Return Sub(f)
                   Dim g = AddIn.Ctl(Of DataGridView)(f, grid)
                   lines.Add(String.Join("|", g.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.HeaderText)))
                   lines.AddRange(g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
                       Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value)))))
                   f.Close()
               End Sub
    End Function

    Private Shared Function SheetText(a As AddIn) As String
        Dim sb As New Text.StringBuilder
        For Each ws In a.Excel.ActiveWorkbook.Worksheets
            sb.AppendLine("SHEET " & ws.Name)
            For r = 1 To 12
                Dim line = ""
                For c = 1 To 14
                    line &= CStr(ws.Cells(r, c).Value) & "|"
                Next
                sb.AppendLine(line)
            Next
        Next
        Return sb.ToString()
    End Function

    <Fact>
    Public Sub Mnu_MVF_GivesMaxMinVarianceAndFactorPerParty()
        Dim grid As New List(Of String)
        Dim a = Run(Parties, "Mnu_MVF",
                    Sub(f)
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cbo_MVFField"), "Party")
                        Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_NumericField"), "Amount")
                        Click(f, "cmdOK")
                    End Sub, ReadGrid(grid))
        Assert.True(grid.Count > 0, String.Join("|", a.Messages) & vbLf & SheetText(a))
        ' Max - Min, and that difference over Min (0 where Min is 0 or the group has one value), sorted by MVF % descending.
        Assert.Equal({"Party|CountOf_Party|Max_Amount|Min_Amount|Max_Variance|MVF|MVF %",
                      "Bolt|2|250|60|190|3.16666666666667|316.666666666667",
                      "Acme|2|100|40|60|1.5|150",
                      "Core|1|10|10|0|0|0"}, grid)
    End Sub

    Private Shared ReadOnly Lines As Object()() = {
        New Object() {"Party", "Qty", "Rate", "Amount"},
        New Object() {"Acme", 2, 50, 100},
        New Object() {"Bolt", 3, 20, 70},
        New Object() {"Core", 4, 10, 40}}

    <Fact>
    Public Sub Mnu_RSF_GivesFirstAndSecondHighestAndTheirFactor()
        Dim grid As New List(Of String)
        Dim a = Run(Parties, "Mnu_RSF",
                    Sub(f)
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cbo_MVFField"), "Party")
                        Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_NumericField"), "Amount")
                        Click(f, "cmdOK")
                    End Sub, ReadGrid(grid))
        ' 1st max over 2nd max: Acme 100/40 = 2.5 (150 %), Bolt 250/60; Core has one value and no second: left out.
        Assert.Equal({"Party|CountOf_Party|1stMax_Amount|2ndMax_Amount|Relative Variance|Relative Size Factor|%RSF",
                      "Bolt|2|250|60|190|4.16666666666667|316.66666666666700",
                      "Acme|2|100|40|60|2.5|150.0"}, grid)
    End Sub

    ''' <summary>With the condition Amount &lt; 200 only the records meeting it are compared: Bolt keeps only 60 and is left out.</summary>
    <Fact>
    Public Sub Mnu_RSF_Condition_ComparesOnlyTheRecordsMeetingIt()
        Dim grid As New List(Of String)
        Dim a = Run(Parties, "Mnu_RSF",
                    Sub(f)
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cbo_MVFField"), "Party")
                        Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_NumericField"), "Amount")
                        AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "Amount < 200"
                        Click(f, "cmdOK")
                    End Sub, ReadGrid(grid))
        Assert.Equal({"Party|CountOf_Party|1stMax_Amount|2ndMax_Amount|Relative Variance|Relative Size Factor|%RSF",
                      "Acme|2|100|40|60|2.5|150.0"}, grid)
    End Sub

    ''' <summary>The rows of each grid of a result form with several grids (one per category), as "Party:Sum" lists.</summary>
    Private Shared Function ReadCategories(cats As List(Of String), ParamArray grids As String()) As Action(Of Form)
        Return Sub(f)
                   For Each name In grids
                       Dim g = AddIn.Ctl(Of DataGridView)(f, name)
                       cats.Add(String.Join(",", g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
                           Select(Function(r) r.Cells(0).Value & ":" & r.Cells(3).Value)))
                   Next
                   f.Close()
               End Sub
    End Function

    ' Party totals: Bolt 310 (67.39 % of 460), Acme 140 (cumulative 97.83 %), Core 10. A category takes the parties until
    ' the cumulative share reaches its limit, the party that crosses it included.
    <Fact>
    Public Sub Mnu_ParetoAnalysis_Splits80And20ByCumulativeShare()
        Dim cats As New List(Of String)
        Dim a = Run(Parties, "Mnu_ParetoAnalysis",
                    Sub(f)
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField"), "Party")
                        Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField"), "Amount")
                        Click(f, "Btn_OK")
                    End Sub, ReadCategories(cats, "DataGridView1", "DataGridView2"))
        Assert.Equal({"Bolt:310,Acme:140", "Core:10"}, cats)
    End Sub

    <Fact>
    Public Sub Mnu_ABCAnalysis_Splits60_30_10ByCumulativeShare()
        Dim cats As New List(Of String)
        Dim a = Run(Parties, "Mnu_ABCAnalysis",
                    Sub(f)
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField"), "Party")
                        Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField"), "Amount")
                        Click(f, "Btn_OK")
                    End Sub, ReadCategories(cats, "DataGridView1", "DataGridView2", "DataGridView3"))
        Assert.Equal({"Bolt:310", "Acme:140", "Core:10"}, cats)
    End Sub

    <Fact>
    Public Sub Mnu_ABCD_Analysis_Splits40_30_20_10ByCumulativeShare()
        Dim cats As New List(Of String)
        Dim a = Run(Parties, "Mnu_ABCD_Analysis",
                    Sub(f)
                        Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_AnalysisFld"), "Party")
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField"), "Amount")
                        Click(f, "Btn_OK")
                    End Sub, ReadCategories(cats, "DataGridView1", "DataGridView2", "DataGridView3", "DataGridView4"))
        Assert.Equal({"Bolt:310", "Acme:140", "", "Core:10"}, cats)
    End Sub

    ''' <summary>Single Field after a look at Sum of Pri/Sec Fields: the secondary field picked there is hidden and unused,
    ''' so it may be the field analysed.</summary>
    <Fact>
    Public Sub Mnu_ABCD_Analysis_SingleFieldIgnoresTheHiddenSecondaryField()
        Dim cats As New List(Of String)
        Dim a = Run(Parties, "Mnu_ABCD_Analysis",
                    Sub(f)
                        AddIn.Ctl(Of RadioButton)(f, "Rb_Sum2Flds").Checked = True
                        Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField"), "Amount")
                        AddIn.Ctl(Of RadioButton)(f, "Rb_SingleFld").Checked = True
                        Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_AnalysisFld"), "Party")
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField"), "Amount")
                        Click(f, "Btn_OK")
                    End Sub, ReadCategories(cats, "DataGridView1", "DataGridView2", "DataGridView3", "DataGridView4"))
        Assert.Equal({"Bolt:310", "Acme:140", "", "Core:10"}, cats)
    End Sub

    ''' <summary>As eLambda runs it: a listed workbook that is not open is skipped, not analysed in the active one's place,
    ''' so the open one's sheet gives one result.</summary>
    <Fact>
    Public Sub Mnu_ABCD_Analysis_ViaELambda_SkipsAListedWorkbookThatIsNotOpen()
        Dim results = 0
        Dim count As Action(Of Form) = Sub(f)
                                           results += 1
                                           f.Close()
                                       End Sub
        Try
            Run(Parties, "Mnu_ABCD_Analysis",
                Sub(f)
                    SolroTix.GlobalVariable1.eLambda_Status = "True"
                    SolroTix.GlobalVariable1.eLambda_WorkbookNames.Add("Closed.xlsx")
                    SolroTix.GlobalVariable1.eLambda_WorkbookNames.Add(IO.Path.GetFileName(SolroTix.GlobalVariable1.s))
                    SolroTix.GlobalVariable1.eLambda_WorksheetNames.Add("Sheet1")
                    Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_AnalysisFld"), "Party")
                    Pick(AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField"), "Amount")
                    Click(f, "Btn_OK")
                End Sub, count, count)
        Finally
            SolroTix.GlobalVariable1.eLambda_Status = "False"
        End Try
        Assert.Equal(1, results)
    End Sub

    <Fact>
    Public Sub Mnu_ABCD_Analysis_NoFieldChosenGivesItsMessage()
        Dim a = Run(Parties, "Mnu_ABCD_Analysis", Sub(f) Click(f, "Btn_OK"))
        Assert.Contains("Please select fields to Perform ABCD Analysis.", a.Messages)
    End Sub

    <Fact>
    Public Sub Mnu_Compute_Compare_AddsTheComputedFieldToEachRecord()
        Dim grid As New List(Of String)
        Dim a = Run(Lines, "Mnu_Compute_Compare",
                    Sub(f)
                        AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lvSelFlds"), "Qty", "Rate")
                        AddIn.Ctl(Of TextBox)(f, "Txt_SelectedComputeCond").Text = "Qty * Rate"
                        Shown(Of Button)(f, "Btn_Add").PerformClick()
                        Click(f, "cmdOK")
                    End Sub, ReadGrid(grid))
        Assert.Equal({"Party|Qty|Rate|Amount|Qty1|Rate1|Qty*Rate", "Acme|2|50|100|2|50|100", "Bolt|3|20|70|3|20|60", "Core|4|10|40|4|10|40"}, grid)
    End Sub

    <Fact>
    Public Sub Mnu_Compute_Compare_ConditionMatchingNoRecordSaysNoRecordsFound()
        Dim a = Run(Lines, "Mnu_Compute_Compare",
                    Sub(f)
                        AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lvSelFlds"), "Qty", "Rate")
                        AddIn.Ctl(Of TextBox)(f, "Txt_SelectedComputeCond").Text = "Qty * Rate"
                        Shown(Of Button)(f, "Btn_Add").PerformClick()
                        AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "Qty > 100"
                        Click(f, "cmdOK")
                    End Sub)
        Assert.Equal({"No Records Found"}, a.Messages)
    End Sub

    <Fact>
    Public Sub Mnu_Compute_Compare_ConditionNotAddedGivesItsMessage()
        Dim a = Run(Lines, "Mnu_Compute_Compare",
                    Sub(f)
                        AddIn.Ctl(Of TextBox)(f, "Txt_SelectedComputeCond").Text = "Qty * Rate"
                        Click(f, "cmdOK")
                    End Sub)
        Assert.Contains("Please Add the Computed field to perform this function", a.Messages)
    End Sub

    Private Shared Function Calculator(allRecords As Boolean, compareWith As String) As Action(Of Form)
        Return Sub(f)
                   Pick(AddIn.Ctl(Of ComboBox)(f, "cboFirstField"), "Qty")
                   Pick(AddIn.Ctl(Of ComboBox)(f, "cboOperator"), "*")
                   Pick(AddIn.Ctl(Of ComboBox)(f, "cboSecondField"), "Rate")
                   Pick(AddIn.Ctl(Of ComboBox)(f, "cboCompareField"), compareWith)
                   AddIn.Ctl(Of RadioButton)(f, "rbAllRecords").Checked = allRecords
                   Click(f, "buttonOk")
               End Sub
    End Function

    <Fact>
    Public Sub Mnu_ComputeAndCompareCalculator_ListsTheRecordsWhoseQtyTimesRateIsNotTheAmount()
        SolroTix.GlobalVariable1.GFName = "RSF" ' as the RSF job leaves it: the form reads the workbook all the same
        Dim a = Run(Lines, "Mnu_ComputeAndCompareCalculator", Calculator(False, "Amount"))
        Dim ws = SheetNamed(a, "Compute_Validate")
        Assert.Equal("Party|Qty|Rate|Amount|Computed_Value|Result", String.Join("|", Enumerable.Range(1, 6).Select(Function(c) CStr(ws.Cells(1, c).Value))))
        Assert.Equal("Bolt|3|20|70|60|Not Matched", String.Join("|", Enumerable.Range(1, 6).Select(Function(c) CStr(ws.Cells(2, c).Value))))
        Assert.Null(ws.Cells(3, 1).Value)
    End Sub

    <Fact>
    Public Sub Mnu_ComputeAndCompareCalculator_AllRecordsMarksEachMatchedOrNot()
        Dim a = Run(Lines, "Mnu_ComputeAndCompareCalculator", Calculator(True, "Amount"))
        Dim ws = SheetNamed(a, "Compute_Validate")
        Assert.Equal({"Matched", "Not Matched", "Matched"}, Enumerable.Range(2, 3).Select(Function(r) CStr(ws.Cells(r, 6).Value)).ToArray())
        Assert.Equal({100.0, 60.0, 40.0}, Enumerable.Range(2, 3).Select(Function(r) CDbl(ws.Cells(r, 5).Value)).ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_ComputeAndCompareCalculator_CompareValueLeftEmptyGivesItsMessage()
        Dim a = Run(Lines, "Mnu_ComputeAndCompareCalculator", Calculator(False, "(Value)"))
        Assert.Equal({"Please enter the value to compare with"}, a.Messages.ToArray())
    End Sub

    Private Shared ReadOnly TwoAcme As Object()() = {
        New Object() {"Party", "Qty", "Rate", "Amount"},
        New Object() {"Acme", 2, 50, 100},
        New Object() {"Bolt", 3, 20, 70},
        New Object() {"Acme", 4, 10, 40}}

    Private Shared Function Row(ws As Object, r As Integer, columns As Integer) As String
        Return String.Join("|", Enumerable.Range(1, columns).Select(Function(c) CStr(ws.Cells(r, c).Value)))
    End Function

    <Fact>
    Public Sub Mnu_Compute4Conditions_WritesTheRemarkWhereTheConditionHolds()
        Dim a = Run(TwoAcme, "Mnu_Compute4Conditions",
                    Sub(f)
                        Dim field = AddIn.Ctl(Of ComboBox)(f, "CboField1")
                        field.SelectedIndex = field.Items.Cast(Of Object)().ToList().FindIndex(Function(i) i.ToString() = "Amount (N)")
                        Pick(AddIn.Ctl(Of ComboBox)(f, "CboFilter1"), "greater than")
                        AddIn.Ctl(Of ComboBox)(f, "CboValue1").Text = "50"
                        Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_Operator1"), "=")
                        AddIn.Ctl(Of TextBox)(f, "Txt_Remark1").Text = "High"
                        Click(f, "Btn_OK")
                    End Sub)
        Dim ws = SheetNamed(a, "Compute4Conditions")
        Assert.Equal("Party|Qty|Rate|Amount|Compute4Conditions", Row(ws, 1, 5))
        Assert.Equal({"Acme|100|High", "Bolt|70|High", "Acme|40|"}, Enumerable.Range(2, 3).Select(Function(r) ws.Cells(r, 1).Value & "|" & ws.Cells(r, 4).Value & "|" & ws.Cells(r, 5).Value).ToArray())
    End Sub

    ''' <summary>From Search and Run no caller turns them back on after the form.</summary>
    <Fact>
    Public Sub Compute4ConditionsFromSearch_NoFieldChosenTurnsAlertsAndScreenUpdatingBackOn()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 100})
        Dim messages = a.RunFromSearch("Compute4Conditions", Sub(f) Click(f, "Btn_OK"))
        Assert.Contains("Please fill the select options.", messages)
        Assert.True(a.Excel.DisplayAlerts AndAlso a.Excel.ScreenUpdating)
    End Sub

    <Fact>
    Public Sub Mnu_Compute4Conditions_DateCompareWithNoDateAsksForADate()
        Dim a = Run({New Object() {"Party", "InvDate"}, New Object() {"Acme", New Date(2024, 1, 5)}}, "Mnu_Compute4Conditions",
                    Sub(f)
                        Pick(AddIn.Ctl(Of ComboBox)(f, "CboField1"), "InvDate (D)")
                        Pick(AddIn.Ctl(Of ComboBox)(f, "CboFilter1"), "equals")
                        AddIn.Ctl(Of ComboBox)(f, "CboValue1").Text = "soon"
                        Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_Operator1"), "=")
                        AddIn.Ctl(Of TextBox)(f, "Txt_Remark1").Text = "Due"
                        Click(f, "Btn_OK")
                    End Sub)
        Assert.Contains("Please enter date values", a.Messages)
    End Sub

    ' Acme: 100 and 40 (count 2, sum 140, average 70, min 40, max 100, MVF (100-40)/40 = 1.5); Bolt: 70.
    <Fact>
    Public Sub Mnu_Range_ListsEachPartysValuesInColumnsWithTheirStatistics()
        Dim a = Run(TwoAcme, "Mnu_Range",
                    Sub(f)
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cb_BaseColumn"), "Party")
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cb_TransposeColumn"), "Amount")
                        Click(f, "btn_ok")
                    End Sub)
        Dim ws = SheetNamed(a, "Sheet1_CT")
        Assert.Equal("Party|Sparklines|Count|Sum|Average|Minimum|Maximum|MVF", Row(ws, 1, 8))
        Assert.Equal("Acme||2|140|70|40|100|1.5|100|40", Row(ws, 2, 10))
        Assert.Equal("Bolt||1|70|70|70|70|0|70|", Row(ws, 3, 10))
    End Sub

    ' Summary with no summary column picked is refused and the dialog stays open: Excel's screen updating and alerts
    ' are on again while the user picks one (read before the ribbon button's own reset after the dialog).
    <Fact>
    Public Sub Mnu_Range_SummaryWithNoSummaryColumnGivesExcelBackItsScreen()
        Dim a As New AddIn(TwoAcme)
        Dim screenOn As Boolean
        a.Press("Mnu_Range", Sub(f)
                                 AddIn.Ctl(Of RadioButton)(f, "rb_ResultsSummary").Checked = True
                                 f.BeginInvoke(New Action(Sub()
                                                              AddIn.Ctl(Of Button)(f, "btn_ok").PerformClick()
                                                              screenOn = f.Visible AndAlso a.Excel.ScreenUpdating AndAlso a.Excel.DisplayAlerts
                                                              If Not f.IsDisposed AndAlso f.Visible Then f.Close()
                                                          End Sub))
                             End Sub)
        Assert.Equal({"Please select summary column."}, a.Messages.ToArray())
        Assert.True(screenOn)
    End Sub

    ' A sheet with no text column offers no primary column, but the dialog still lists the columns to transpose and
    ' its defaults.
    <Fact>
    Public Sub Mnu_Range_OnASheetWithNoTextColumnStillListsTheColumnsToTranspose()
        Dim shown As String = Nothing
        Run({New Object() {"Qty", "Amount"}, New Object() {2, 100}, New Object() {3, 70}}, "Mnu_Range",
            Sub(f)
                shown = String.Join("|", AddIn.Ctl(Of ComboBox)(f, "cb_TransposeColumn").Items.Cast(Of Object)()) & " " & AddIn.Ctl(Of TextBox)(f, "txt_Resultcondition").Text
                f.Close()
            End Sub)
        Assert.Equal("Qty|Amount 25", shown)
    End Sub

    ' An empty Variances threshold is no threshold (as 0): Acme is kept (Bolt, one record, fails the occurrence count the
    ' box ticks), and the data sheet is left as it was.
    <Fact>
    Public Sub Mnu_Range_EmptyVariancesThresholdKeepsTheGroupsAndTheData()
        Dim a = Run(TwoAcme, "Mnu_Range",
                    Sub(f)
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cb_BaseColumn"), "Party")
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cb_TransposeColumn"), "Amount")
                        Field(Of CheckBox)(f, "Chk_Variances").Checked = True
                        Field(Of TextBox)(f, "txt_Resultcondition").Text = ""
                        Click(f, "btn_ok")
                    End Sub)
        Assert.Equal("Acme||2|140|70|40|100|1.5|100|40", Row(SheetNamed(a, "Sheet1_CT"), 2, 10))
        Assert.Equal("Party|Qty|Rate|Amount|", Row(SheetNamed(a, "Sheet1"), 1, 5))
    End Sub

    ' A group value with a comma in it ("North, East") is matched as it stands, so its row is in the result.
    <Fact>
    Public Sub Mnu_Range_GroupValueWithACommaKeepsItsRows()
        Dim a = Run({New Object() {"Party", "Region", "Amount"}, New Object() {"Acme", "North, East", 100},
                     New Object() {"Bolt", "South", 70}, New Object() {"Acme", "North, East", 40}}, "Mnu_Range",
                    Sub(f)
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cb_BaseColumn"), "Party")
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cb_TransposeColumn"), "Amount")
                        AddIn.Tick(Field(Of CheckedListBox)(f, "lstGrpSelFlds"), "Region")
                        Click(f, "btn_ok")
                    End Sub)
        Dim ws = SheetNamed(a, "Extracted_Range_CT")
        Assert.Equal({"North, East|Acme||2|140", "South|Bolt||1|70"}, {Row(ws, 2, 5), Row(ws, 3, 5)})
    End Sub

    <Fact>
    Public Sub Mnu_forPivotColumns_PutsTheValuesUnderAColumnPerPivotValue()
        Dim a = Run(TwoAcme, "Mnu_forPivotColumns",
                    Sub(f)
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cb_BaseColumn"), "Party")
                        Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_PivotColum"), "Qty")
                        AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cb_TransposeColumn"), "Amount")
                        Click(f, "btn_ok")
                    End Sub)
        Dim ws = SheetNamed(a, "PivotColumns")
        Assert.Equal("Party|Sparklines|||Count|Sum|Average|Minimum|Maximum|MVF|2|3|4", Row(ws, 1, 13))
        Assert.Equal("Acme||||2|140|70|40|100|1.5|100||40", Row(ws, 2, 13))
        Assert.Equal("Bolt||||1|70|70|70|70|0||70|", Row(ws, 3, 13))
    End Sub

    ''' <summary>Run again when the sheets of earlier runs hold PivotColumns and every seconds suffix: the result sheet
    ''' takes the next free suffix, and is built in full.</summary>
    <Fact>
    Public Sub Mnu_forPivotColumns_AgainWhenEachSecondsSuffixIsTaken_BuildsTheResultUnderTheNextFreeName()
        Dim a As New AddIn(TwoAcme)
        Dim wb = a.Excel.ActiveWorkbook
        For Each n In {"PivotColumns"}.Concat(Enumerable.Range(0, 60).Select(Function(s) "PivotColumns_" & s))
            wb.Worksheets.Add(After:=wb.Worksheets(wb.Worksheets.Count)).Name = n
        Next
        wb.Worksheets("Sheet1").Activate()
        Run(a, "Mnu_forPivotColumns",
            Sub(f)
                Pick(AddIn.Ctl(Of ComboBox)(f, "cb_BaseColumn"), "Party")
                Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_PivotColum"), "Qty")
                AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cb_TransposeColumn"), "Amount")
                Click(f, "btn_ok")
            End Sub)
        Dim ws = wb.Worksheets("PivotColumns_60")
        Assert.Equal("Acme||||2|140|70|40|100|1.5|100||40", Row(ws, 2, 13))
    End Sub

    <Fact>
    Public Sub Mnu_forPivotColumns_NoBaseColumnGivesItsMessage()
        Dim a = Run(TwoAcme, "Mnu_forPivotColumns", Sub(f) Click(f, "btn_ok"))
        Assert.Contains("Please Select Base Column to perform this function", a.Messages)
    End Sub

    ' Statistics of each row over the range B2:D4 (Qty, Rate, Amount), on a copy of the sheet.
    <Fact>
    Public Sub Mnu_for_Sparklines_AddsTheStatisticsOfEachRowOfTheRange()
        Dim a = Run(TwoAcme, "Mnu_for_Sparklines",
                    Sub(f)
                        AddIn.Ctl(Of TextBox)(f, "txt_selectRange").Text = "B2:D4" ' as the range prompt fills it
                        For Each n In {"Chk_Maximum", "Chk_Minimum", "Chk_Average", "Chk_Sum", "Chk_Count"}
                            AddIn.Ctl(Of CheckBox)(f, n).Checked = True
                        Next
                        Click(f, "btn_ok")
                    End Sub)
        Dim ws = SheetNamed(a, "Sparklines_Sheet1")
        Assert.Equal("Party|Count|Sum|Average|Minimum|Maximum|Sparklines|Qty|Rate|Amount", Row(ws, 1, 10))
        Assert.Equal({"Acme|3|152|50.6666666666667|2|100", "Acme|3|54|18|4|40", "Bolt|3|93|31|3|70"}, Enumerable.Range(2, 3).Select(Function(r) Row(ws, r, 6)).ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_for_Sparklines_NoRangeGivesItsMessage()
        Dim a = Run(TwoAcme, "Mnu_for_Sparklines", Sub(f) Click(f, "btn_ok"))
        Assert.Equal({"Please select range to add sparklines"}, a.Messages.ToArray())
    End Sub

    Private Shared ReadOnly Amounts As Object()() = {
        New Object() {"Party", "Region", "Amount"},
        New Object() {"Acme", "North", 100},
        New Object() {"Bolt", "South", 75},
        New Object() {"Acme", "South", 1200},
        New Object() {"Core", "East", 0},
        New Object() {"Axis", "North", 999}}

    <Fact>
    Public Sub Mnu_NumberAnalysis_FindsTheAmountsOf100()
        Dim grid As New List(Of String)
        Dim a = Run(Amounts, "Mnu_NumberAnalysis",
                    Sub(f)
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cbo_AmountColumn"), "Amount")
                        AddIn.Ctl(Of RadioButton)(f, "Opt_RoundedTrans").Checked = True
                        AddIn.Ctl(Of CheckBox)(f, "chk_IdentifyRoundedNum").Checked = True
                        AddIn.Ctl(Of CheckBox)(f, "rbtn_100").Checked = True
                        Click(f, "btn_OK")
                    End Sub, ReadGrid(grid))
        ' The code asks for [Amount] = 100 (not every multiple of 100: 1200 is left out).
        Assert.Equal({"Party|Region|Amount", "Acme|North|100"}, grid)
    End Sub

    ''' <summary>With the AND connector the rounding levels end in AND, not in OR AND.</summary>
    <Fact>
    Public Sub Mnu_NumberAnalysis_WithAndFindsTheAmountsOf100()
        Dim grid As New List(Of String)
        Dim a = Run(Amounts, "Mnu_NumberAnalysis",
                    Sub(f)
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cbo_AmountColumn"), "Amount")
                        AddIn.Ctl(Of RadioButton)(f, "Opt_AND").Checked = True
                        AddIn.Ctl(Of RadioButton)(f, "Opt_RoundedTrans").Checked = True
                        AddIn.Ctl(Of CheckBox)(f, "chk_IdentifyRoundedNum").Checked = True
                        AddIn.Ctl(Of CheckBox)(f, "rbtn_100").Checked = True
                        Click(f, "btn_OK")
                    End Sub, ReadGrid(grid))
        Assert.Equal({"Party|Region|Amount", "Acme|North|100"}, grid)
    End Sub

    <Fact>
    Public Sub Mnu_NumberAnalysis_NoTransactionTypeGivesItsMessage()
        Dim a = Run(Amounts, "Mnu_NumberAnalysis",
                    Sub(f)
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cbo_AmountColumn"), "Amount")
                        AddIn.Ctl(Of RadioButton)(f, "Opt_RoundedTrans").Checked = True
                        For Each c In {"chk_IdentifyRoundedNum", "chk_Identify999Transactions", "chk_Identify0Transactions", "chk_Identify_OtherTransactions", "chk_IdentifyBlankTransactions"}
                            AddIn.Ctl(Of CheckBox)(f, c).Checked = False
                        Next
                        Click(f, "btn_OK")
                    End Sub)
        Assert.Contains("Please select at least one transaction type.", a.Messages)
    End Sub

    <Fact>
    Public Sub Mnu_CharacterAnalysis_FindsThePartiesBeginningWithA()
        Dim grid As New List(Of String)
        Dim a = Run(Amounts, "Mnu_CharacterAnalysis",
                    Sub(f)
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cmb_AmountColumn"), "Party")
                        AddIn.Ctl(Of CheckBox)(f, "chk_BeginsWith").Checked = True
                        AddIn.Ctl(Of TextBox)(f, "tb_BeginsWith").Text = "A"
                        Click(f, "btn_OK")
                    End Sub, ReadGrid(grid))
        Assert.Equal({"Party|Region|Amount", "Acme|North|100", "Acme|South|1200", "Axis|North|999"}, grid)
    End Sub

    <Fact>
    Public Sub Mnu_CharacterAnalysis_NoOptionGivesItsMessage()
        Dim a = Run(Amounts, "Mnu_CharacterAnalysis", Sub(f) Click(f, "btn_OK"))
        Assert.Contains("Select at least one option", a.Messages)
    End Sub

    <Fact>
    Public Sub Mnu_ExceptionalReport_ListsTheRecordsMeetingTheCondition()
        Dim grid As New List(Of String)
        Dim a = Run(Amounts, "Mnu_ExceptionalReport",
                    Sub(f)
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cmb_column1"), "Amount")
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cmb_Action1"), "Is greater than")
                        AddIn.Ctl(Of TextBox)(f, "tb_Con1").Text = "90"
                        AddIn.Ctl(Of RadioButton)(f, "rbtn_Value1").Checked = True
                        AddIn.Ctl(Of RadioButton)(f, "rbtn_DSecond1").Checked = True ' one condition only
                        Click(f, "btn_Ok")
                    End Sub, ReadGrid(grid))
        Assert.Equal({"Party|Region|Amount", "Acme|North|100", "Acme|South|1200", "Axis|North|999"}, grid)
    End Sub

    ''' <summary>Character list of values: the Character page (swapped in by the type button's Click), Party, "Acme", whole cell, details.</summary>
    Private Shared Function ListOfAcme(button As String) As Action(Of Form)
        Return Sub(f)
                   AddIn.Ctl(Of RadioButton)(f, "Rb_CharacterType").PerformClick()
                   Pick(Field(Of ComboBox)(f, "Cbo_CharacterField"), "Party")
                   Field(Of ListBox)(f, "ListBox2").Items.Add("Acme")
                   Field(Of RadioButton)(f, "Rb_EntireMatch").Checked = True
                   Field(Of RadioButton)(f, "Rb_Details").Checked = True
                   Click(f, button)
               End Sub
    End Function

    <Fact>
    Public Sub Mnu_ListToFind_ListsTheRecordsOfTheListedParty()
        Dim grid As New List(Of String)
        Dim a = Run(Amounts, "Mnu_ListToFind", ListOfAcme("Btn_OK"), ReadGrid(grid))
        Assert.Equal({"Party|Region|Amount", "Acme|North|100", "Acme|South|1200"}, grid)
    End Sub

    ''' <summary>Details of a list of dates holding "Blanks" (as a pasted empty line adds it): the records of the listed
    ''' date and those with no date.</summary>
    <Fact>
    Public Sub Mnu_ListToFind_ListOfDatesWithBlanksAlsoListsTheRecordsWithNoDate()
        Dim grid As New List(Of String)
        Dim a = Run({New Object() {"Party", "Posted", "Amount"}, New Object() {"Acme", New Date(2024, 1, 5), 100},
                     New Object() {"Bolt", New Date(2024, 2, 10), 250}, New Object() {"Core", Nothing, 10},
                     New Object() {"Axis", New Date(2024, 1, 5), 40}}, "Mnu_ListToFind",
                    Sub(f)
                        Pick(Field(Of ComboBox)(f, "Cbo_DateField"), "Posted")
                        Field(Of DateTimePicker)(f, "DateTimePicker1").Value = New Date(2024, 1, 5)
                        Field(Of Button)(f, "Btn_DateAdd").PerformClick()
                        Field(Of ListBox)(f, "ListBox1").Items.Add("Blanks")
                        Field(Of RadioButton)(f, "Rb_Details").Checked = True
                        Click(f, "Btn_OK")
                    End Sub, ReadGrid(grid))
        Assert.Equal({"Party", "Acme", "Core", "Axis"}, grid.Select(Function(l) l.Split("|"c)(0)).ToArray())
    End Sub

    ''' <summary>A character list holding only "Blanks", whole cell: the records with no party.</summary>
    <Fact>
    Public Sub Mnu_ListToFind_OnlyBlanksListedListsTheRecordsWithNoValue()
        Dim grid As New List(Of String)
        Dim a = Run({New Object() {"Party", "Region", "Amount"}, New Object() {"Acme", "North", 100},
                     New Object() {Nothing, "West", 5}, New Object() {"Bolt", "South", 75}}, "Mnu_ListToFind",
                    Sub(f)
                        AddIn.Ctl(Of RadioButton)(f, "Rb_CharacterType").PerformClick()
                        Pick(Field(Of ComboBox)(f, "Cbo_CharacterField"), "Party")
                        Field(Of ListBox)(f, "ListBox2").Items.Add("Blanks")
                        Field(Of RadioButton)(f, "Rb_EntireMatch").Checked = True
                        Field(Of RadioButton)(f, "Rb_Details").Checked = True
                        Click(f, "Btn_OK")
                    End Sub, ReadGrid(grid))
        Assert.Equal({"Party|Region|Amount", "|West|5"}, grid)
    End Sub

    <Fact>
    Public Sub Mnu_List_To_Delete_SplitsTheRecordsIntoDeletedAndKept()
        Dim a = Run(Amounts, "Mnu_List_To_Delete", ListOfAcme("Btn_OK"))
        Dim deleted = SheetNamed(a, "List_Deleted"), kept = SheetNamed(a, "List_After_Deletion")
        Assert.Equal({"Party|Region|Amount", "Acme|North|100", "Acme|South|1200", "||"}, Enumerable.Range(1, 4).Select(Function(r) Row(deleted, r, 3)).ToArray())
        Assert.Equal({"Party", "Bolt", "Core", "Axis", ""}, Enumerable.Range(1, 5).Select(Function(r) CStr(kept.Cells(r, 1).Value) & "").ToArray())
        Assert.Equal(999.0, CDbl(kept.Cells(4, 3).Value))
    End Sub

    ''' <summary>Days of the week to delete, Monday and Tuesday: the records left are those of the other days only.</summary>
    <Fact>
    Public Sub Mnu_List_To_Delete_TwoWeekdaysAreBothLeftOut()
        Dim a = Run({New Object() {"Party", "Amount", "InvDate"}, New Object() {"Acme", 100, #1/1/2024#}, New Object() {"Bolt", 75, #1/2/2024#},
                     New Object() {"Core", 10, #1/3/2024#}, New Object() {"Axis", 999, #1/5/2024#}}, "Mnu_List_To_Delete",
                    Sub(f)
                        Pick(Field(Of ComboBox)(f, "Cbo_DateField"), "InvDate")
                        Field(Of RadioButton)(f, "Rb_DateHolidayList").Checked = True
                        Field(Of CheckBox)(f, "Chk_Date_Monday").Checked = True
                        Field(Of CheckBox)(f, "Chk_Date_Tuesday").Checked = True
                        Field(Of RadioButton)(f, "Rb_Details").Checked = True
                        Click(f, "Btn_OK")
                    End Sub)
        Dim kept = SheetNamed(a, "List_After_Deletion")
        Assert.Equal({"Party", "Core", "Axis", ""}, Enumerable.Range(1, 4).Select(Function(r) CStr(kept.Cells(r, 1).Value) & "").ToArray())
    End Sub

    ''' <summary>As eLambda runs it: parties that contain "cm" or "ol" to delete, in the cell: the records left are
    ''' those of the other parties only.</summary>
    <Fact>
    Public Sub Mnu_List_To_Delete_ViaELambda_CellContainsLeavesOutEachListedText()
        Dim a As New AddIn(Amounts)
        a.Press("Mnu_List_To_Delete",
                Sub(f)
                    SolroTix.GlobalVariable1.eLambda_Status = "True"
                    SolroTix.GlobalVariable1.eLambda_WorkbookNames.Add(a.Excel.ActiveWorkbook.Name)
                    SolroTix.GlobalVariable1.eLambda_WorksheetNames.Add("Sheet1")
                    AddIn.Ctl(Of RadioButton)(f, "Rb_CharacterType").PerformClick()
                    Pick(Field(Of ComboBox)(f, "Cbo_CharacterField"), "Party")
                    Field(Of ListBox)(f, "ListBox2").Items.Add("cm")
                    Field(Of ListBox)(f, "ListBox2").Items.Add("ol")
                    Field(Of RadioButton)(f, "Rb_CellContains").Checked = True
                    Field(Of RadioButton)(f, "Rb_Details").Checked = True
                    Click(f, "Btn_OK")
                End Sub)
        Dim kept = SheetNamed(a, "List_After_Deletion")
        Assert.Equal({"Party", "Core", "Axis", ""}, Enumerable.Range(1, 4).Select(Function(r) CStr(kept.Cells(r, 1).Value) & "").ToArray())
    End Sub

    ''' <summary>As eLambda runs it on Sheet2 while Sheet1 is active: the records left are those of Sheet2, not of Sheet1.</summary>
    <Fact>
    Public Sub Mnu_List_To_Delete_ViaELambda_LeavesOutTheListedSheetsRecords()
        Dim a As New AddIn(Amounts)
        Dim wb = a.Excel.ActiveWorkbook
        Dim two = wb.Worksheets.Add(After:=wb.Worksheets(1))
        two.Name = "Sheet2"
        two.Range("A1:C4").Value = New Object(,) {{"Party", "Region", "Amount"}, {"Acme", "East", 5}, {"Dune", "West", 6}, {"Echo", "West", 7}}
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        a.Press("Mnu_List_To_Delete",
                Sub(f)
                    SolroTix.GlobalVariable1.eLambda_Status = "True"
                    SolroTix.GlobalVariable1.eLambda_WorkbookNames.Add(wb.Name)
                    SolroTix.GlobalVariable1.eLambda_WorksheetNames.Add("Sheet2")
                    AddIn.Ctl(Of RadioButton)(f, "Rb_CharacterType").PerformClick()
                    Pick(Field(Of ComboBox)(f, "Cbo_CharacterField"), "Party")
                    Field(Of ListBox)(f, "ListBox2").Items.Add("Acme")
                    Field(Of RadioButton)(f, "Rb_EntireMatch").Checked = True
                    Field(Of RadioButton)(f, "Rb_Details").Checked = True
                    Click(f, "Btn_OK")
                End Sub)
        Dim kept = SheetNamed(a, "List_After_Deletion")
        Assert.Equal({"Party", "Dune", "Echo", ""}, Enumerable.Range(1, 4).Select(Function(r) CStr(kept.Cells(r, 1).Value) & "").ToArray())
    End Sub

    ''' <summary>Numeric values to list loaded from Sheet2 after the date panel picked Sheet1: the values listed are Sheet2's.</summary>
    <Fact>
    Public Sub Mnu_List_To_Delete_NumericValuesLoadFromTheNumericPanelsSheet()
        Dim a As New AddIn(Amounts)
        Dim wb = a.Excel.ActiveWorkbook
        Dim two = wb.Worksheets.Add(After:=wb.Worksheets(1))
        two.Name = "Sheet2"
        two.Range("A1:C3").Value = New Object(,) {{"Party", "Region", "Amount"}, {"Dune", "West", 6}, {"Echo", "West", 7}}
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        Dim values As New List(Of String)
        a.Press("Mnu_List_To_Delete",
                Sub(f)
                    Dim handle = Sub(m As String) f.GetType().GetMethod(m, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {Nothing, EventArgs.Empty})
                    Field(Of RadioButton)(f, "Radio_NumericFromWorkbooks").Checked = True
                    handle("Radio_NumericUserInput_Click")
                    Pick(Field(Of ComboBox)(f, "cbo_WB_NameNumeric"), wb.Name)
                    Pick(Field(Of ComboBox)(f, "cbo_WS_NameNumeric"), "Sheet2")
                    Pick(Field(Of ComboBox)(f, "cbo_Fld_NameNumeric"), "Amount (N)")
                    Field(Of RadioButton)(f, "RadioExcel_Date").Checked = True
                    handle("Radio_UserInput_Date_Click")
                    Pick(Field(Of ComboBox)(f, "CBoWB_Name_Date"), wb.Name)
                    handle("Btn_NumericLoadValues_Click")
                    values.AddRange(Field(Of ListBox)(f, "ListBox3").Items.Cast(Of Object)().Select(Function(v) CStr(v)))
                    f.Close()
                End Sub)
        Assert.Equal({"6", "7"}, values)
    End Sub

    ' 2nd MVF leaves out the records holding the sheet's highest amount (Bolt 250): Acme 100/40, Bolt 60 alone, Core 10.
    <Fact>
    Public Sub Mnu_MVF_SecondMVFLeavesOutTheHighestAmount()
        Dim grid As New List(Of String)
        Dim a = Run(Parties, "Mnu_MVF",
                    Sub(f)
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cbo_MVFField"), "Party")
                        Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_NumericField"), "Amount")
                        AddIn.Ctl(Of CheckBox)(f, "Chk_1stMVF").Checked = False
                        AddIn.Ctl(Of CheckBox)(f, "Chk_2ndMVF").Checked = True
                        Click(f, "cmdOK")
                    End Sub, ReadGrid(grid))
        Assert.Equal({"Party|CountOf_Party|Max_Amount|Min_Amount|Max_Variance|MVF|MVF %",
                      "Acme|2|100|40|60|1.5|150", "Bolt|1|60|60|0|0|0", "Core|1|10|10|0|0|0"}, grid)
    End Sub

    ' A condition with OR filters the records as a whole: the sheet's highest amount (Bolt 250) stays out.
    <Fact>
    Public Sub Mnu_MVF_SecondMVFWithAnOrCondition_StillLeavesOutTheHighestAmount()
        Dim grid As New List(Of String)
        Dim a = Run(Parties, "Mnu_MVF",
                    Sub(f)
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cbo_MVFField"), "Party")
                        Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_NumericField"), "Amount")
                        AddIn.Ctl(Of CheckBox)(f, "Chk_1stMVF").Checked = False
                        AddIn.Ctl(Of CheckBox)(f, "Chk_2ndMVF").Checked = True
                        AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "Party = 'Acme' OR Party = 'Bolt'"
                        Click(f, "cmdOK")
                    End Sub, ReadGrid(grid))
        Assert.Equal({"Party|CountOf_Party|Max_Amount|Min_Amount|Max_Variance|MVF|MVF %",
                      "Acme|2|100|40|60|1.5|150", "Bolt|1|60|60|0|0|0"}, grid)
    End Sub

    <Fact>
    Public Sub Mnu_MVF_NoResultOptionGivesItsMessage()
        Dim a = Run(Parties, "Mnu_MVF",
                    Sub(f)
                        Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_NumericField"), "Amount")
                        AddIn.Ctl(Of CheckBox)(f, "Chk_1stMVF").Checked = False
                        Click(f, "cmdOK")
                    End Sub)
        Assert.Contains("Please select at least one Result Option", a.Messages)
    End Sub

    ' A condition no record meets: the job says so and gives Excel back its screen updating and alerts (read before
    ' the ribbon button's own reset after the dialog).
    <Fact>
    Public Sub Mnu_MVF_NoRecordsGivesExcelBackItsScreen()
        Dim a As New AddIn(Parties)
        Dim screenOn As Boolean
        a.Press("Mnu_MVF", Sub(f)
                               Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_NumericField"), "Amount")
                               AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "[Amount] > 1000"
                               f.BeginInvoke(New Action(Sub()
                                                            AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                                                            screenOn = a.Excel.ScreenUpdating AndAlso a.Excel.DisplayAlerts
                                                            If Not f.IsDisposed AndAlso f.Visible Then f.Close()
                                                        End Sub))
                           End Sub)
        Assert.Contains("No Records Found", a.Messages)
        Assert.True(screenOn)
    End Sub

    ' Low: 1st min over 2nd min. Acme 40/100 = 0.4 (-60 %), Bolt 60/250 = 0.24 (-76 %).
    <Fact>
    Public Sub Mnu_RSF_LowComparesTheSmallestWithTheNextSmallest()
        Dim grid As New List(Of String)
        Dim a = Run(Parties, "Mnu_RSF",
                    Sub(f)
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cbo_MVFField"), "Party")
                        Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_NumericField"), "Amount")
                        AddIn.Ctl(Of RadioButton)(f, "Rb_Low").Checked = True
                        Click(f, "cmdOK")
                    End Sub, ReadGrid(grid))
        Assert.Equal("Party|CountOf_Party|1stMin_Amount|2ndMin_Amount|Relative Variance|Relative Size Factor|%RSF", grid(0))
        Assert.Equal({"Acme|2|40|100|-60|0.4|-60.0", "Bolt|2|60|250|-190|0.24|-76.00"}, grid.Skip(1).OrderBy(Function(x) x).ToArray())
    End Sub

    ''' <summary>As eLambda runs it, to an Excel sheet, with the condition Amount &lt; 200: only the records meeting it are
    ''' compared. Acme 100 over 40; Bolt keeps only 60 (no second value: left out); Core 10 alone: left out.</summary>
    <Fact>
    Public Sub Mnu_RSF_ViaELambda_ComparesOnlyTheRecordsMeetingTheCondition()
        Dim a As AddIn
        Try
            a = Run(Parties, "Mnu_RSF",
                    Sub(f)
                        SolroTix.GlobalVariable1.eLambda_Status = "True"
                        SolroTix.GlobalVariable1.eLambda_WorkbookNames.Add(IO.Path.GetFileName(SolroTix.GlobalVariable1.s))
                        SolroTix.GlobalVariable1.eLambda_WorksheetNames.Add("Sheet1")
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cbo_MVFField"), "Party")
                        Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_NumericField"), "Amount")
                        AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "Amount < 200"
                        AddIn.Ctl(Of RadioButton)(f, "Rb_ExcelSheet").Checked = True ' its location dialog closed: this workbook
                        Click(f, "cmdOK")
                    End Sub)
        Finally
            SolroTix.GlobalVariable1.eLambda_Status = "False"
        End Try
        Dim ws = SheetNamed(a, "ExtractedData_RSF")
        Dim rows = Enumerable.Range(1, 4).Select(Function(r) String.Join("|", Enumerable.Range(1, 4).Select(Function(c) CStr(ws.Cells(r, c).Value)))).ToArray()
        Assert.Equal({"Party|CountOf_Party|1stMax_Amount|2ndMax_Amount", "Acme|2|100|40", "|||", "|||"}, rows)
    End Sub

    ''' <summary>As eLambda runs it, to a new workbook, with another workbook active when the dialog opens: the result
    ''' sheet moves out of the listed workbook, and the other workbook's own sheet of that name is left alone.</summary>
    <Fact>
    Public Sub Mnu_RSF_ViaELambda_ToANewWorkbookDeletesTheResultSheetFromTheListedWorkbook()
        Dim a As New AddIn(Parties)
        Dim listed = a.Excel.ActiveWorkbook
        Dim other = a.Excel.Workbooks.Add()
        For r = 0 To Parties.Length - 1
            For c = 0 To 1
                other.ActiveSheet.Cells(r + 1, c + 1).Value = Parties(r)(c)
            Next
        Next
        other.Worksheets.Add(After:=other.ActiveSheet).Name = "ExtractedData_RSF" ' an earlier result kept by the user
        other.Worksheets("Sheet1").Activate()
        other.SaveAs(IO.Path.Combine(IO.Path.GetTempPath(), "other_" & Guid.NewGuid().ToString("N") & ".xlsx"))
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "rsf_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Dim answers As New Queue(Of Action(Of Form))({
            Sub(f As Form)
                SolroTix.GlobalVariable1.eLambda_Status = "True"
                SolroTix.GlobalVariable1.eLambda_WorkbookNames.Add(listed.Name)
                SolroTix.GlobalVariable1.eLambda_WorksheetNames.Add("Sheet1")
                Pick(AddIn.Ctl(Of ComboBox)(f, "cbo_MVFField"), "Party")
                Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_NumericField"), "Amount")
                AddIn.Ctl(Of RadioButton)(f, "Rb_ExcelSheet").Checked = True
                Click(f, "cmdOK")
            End Sub,
            Sub(f As Form)
                AddIn.Ctl(Of RadioButton)(f, "Rb_NewWorkbook").Checked = True
                AddIn.Ctl(Of TextBox)(f, "Txt_ExistingLocation").Text = folder
                AddIn.Ctl(Of TextBox)(f, "Txt_TempName").Text = "RSFOut"
                AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
            End Sub})
        Dim dispatch As Action(Of Form) = Sub(f)
                                              If f.Name = "" Then Return
                                              If answers.Count > 0 Then answers.Dequeue()(f) Else f.Close()
                                          End Sub
        Try
            a.Press("Mnu_RSF", Enumerable.Repeat(dispatch, 8).ToArray())
        Finally
            SolroTix.GlobalVariable1.eLambda_Status = "False"
        End Try
        Dim names = Function(wb As Object) String.Join("|", CType(wb.Worksheets, IEnumerable).Cast(Of Object)().Select(Function(w) CStr(w.Name)))
        Assert.Equal(0, answers.Count)
        Assert.Equal({"Sheet1", "Sheet1|ExtractedData_RSF"}, {names(listed), names(other)})
    End Sub

    ''' <summary>OK with the form as it opens (no field chosen): the form's own message.</summary>
    <Theory>
    <InlineData("Mnu_ParetoAnalysis", "Btn_OK", "Please select fields to Perform Pareto Analysis.")>
    <InlineData("Mnu_ABCAnalysis", "Btn_OK", "Please select fields to Perform ABC Analysis.")>
    <InlineData("Mnu_Compute4Conditions", "Btn_OK", "Please fill the select options.")>
    Public Sub NoFieldChosenGivesTheFormsMessage(button As String, ok As String, message As String)
        Dim a = Run(Parties, button, Sub(f) Click(f, ok))
        Assert.Contains(message, a.Messages)
    End Sub

    ''' <summary>ABC rules (percent of A, B, C): at most 100 in all, each no larger than the one before.</summary>
    <Theory>
    <InlineData(0, 1, 8, "Given ABC Analysis Rule is More than 100 %")>
    <InlineData(8, 6, 8, "Given ABC Analysis Rule is Incorrect")>
    Public Sub Mnu_ABCAnalysis_RulesOutOfOrderGiveTheirMessage(rule1 As Integer, rule2 As Integer, rule3 As Integer, message As String)
        Dim a = Run(Parties, "Mnu_ABCAnalysis",
                    Sub(f)
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField"), "Party")
                        Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField"), "Amount")
                        AddIn.Ctl(Of ComboBox)(f, "Cbo_ABCRule1").SelectedIndex = rule1 ' items 90, 80, ... 10
                        AddIn.Ctl(Of ComboBox)(f, "Cbo_ABCRule2").SelectedIndex = rule2
                        AddIn.Ctl(Of ComboBox)(f, "Cbo_ABCRule3").SelectedIndex = rule3
                        Click(f, "Btn_OK")
                    End Sub)
        Assert.Contains(message, a.Messages)
    End Sub

    <Theory>
    <InlineData("Mnu_ListToFind")>
    <InlineData("Mnu_List_To_Delete")>
    Public Sub ListJobs_NoValueListedGiveTheirMessage(button As String)
        Dim a = Run(Amounts, button,
                    Sub(f)
                        AddIn.Ctl(Of RadioButton)(f, "Rb_CharacterType").PerformClick()
                        Pick(Field(Of ComboBox)(f, "Cbo_CharacterField"), "Party")
                        Field(Of RadioButton)(f, "Rb_Details").Checked = True
                        Click(f, "Btn_OK")
                    End Sub)
        Assert.Contains("Please Provide the Values to Find.", a.Messages)
    End Sub

    Private Shared ReadOnly NumbersOnly As Object()() = {
        New Object() {"Qty", "Rate", "Amount"},
        New Object() {2, 50, 100},
        New Object() {3, 20, 70},
        New Object() {4, 10, 40}}

    ' Column B is inserted for the sparklines, so the chosen data B2:D4 moves to C2:E4.
    <Fact>
    Public Sub Mnu_for_Sparklines_SparklinesReadTheChosenDataAfterTheirColumnIsInserted()
        Dim a = Run(TwoAcme, "Mnu_for_Sparklines",
                    Sub(f)
                        AddIn.Ctl(Of TextBox)(f, "txt_selectRange").Text = "B2:D4"
                        Click(f, "btn_ok")
                    End Sub)
        Dim ws = SheetNamed(a, "Sparklines_Sheet1")
        Assert.Equal("Party|Sparklines|Qty|Rate|Amount", Row(ws, 1, 5))
        Assert.Equal("C2:E4", CStr(ws.Range("B2:B4").SparklineGroups.Item(1).SourceData).Replace("$", ""))
    End Sub

    ' A sheet with no text column: the filter thresholds still get their defaults, so no helper column stays.
    <Fact>
    Public Sub Mnu_for_Sparklines_OnANumberOnlySheetAddsOnlyTheChosenStatistics()
        Dim a = Run(NumbersOnly, "Mnu_for_Sparklines",
                    Sub(f)
                        AddIn.Ctl(Of TextBox)(f, "txt_selectRange").Text = "B2:C4"
                        AddIn.Ctl(Of CheckBox)(f, "Chk_Sum").Checked = True
                        Click(f, "btn_ok")
                    End Sub)
        Dim ws = SheetNamed(a, "Sparklines_Sheet1")
        Assert.Equal("Qty|Sum|Sparklines|Rate|Amount|", Row(ws, 1, 6))
    End Sub

    ' Minus (-) as debit: debits count negative, credits positive, also on a row that has both; cents are kept.
    <Fact>
    Public Sub Mnu_for_Sparklines_CombinedDebitAndCreditKeepTheSignAndTheCents()
        Dim a = Run({New Object() {"Party", "Debit", "Credit"},
                     New Object() {"Acme", 100.5, 30.25},
                     New Object() {"Bolt", 0, 40},
                     New Object() {"Core", 20, 0}}, "Mnu_for_Sparklines",
                    Sub(f)
                        AddIn.Ctl(Of TextBox)(f, "txt_selectRange").Text = "B2:D4"
                        AddIn.Ctl(Of RadioButton)(f, "rad_OptionCombine").Checked = True
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cmb_DebitColumn"), "Debit")
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cmb_CreditColumn"), "Credit")
                        AddIn.Ctl(Of RadioButton)(f, "Rb_minusdebit").Checked = True
                        Click(f, "btn_ok")
                    End Sub)
        Dim ws = SheetNamed(a, "Sheet1")
        Assert.Equal({"-70.25", "40", "-20"}, Enumerable.Range(2, 3).Select(Function(r) CStr(ws.Cells(r, 4).Value)).ToArray())
    End Sub

    ''' <summary>Relative size factor for a trendline (the mode its trendline menu sets) with the count (occurrence) box ticked:
    ''' only the parties counted more often than the value given (Acme, 3 records, against 2) go on to the trendline.</summary>
    <Fact>
    Public Sub Mnu_RSF_TrendlineWithCountOccurrence_KeepsThePartiesCountedMoreOften()
        SolroTix.GlobalVariable1.TrendLineStatus = True
        Try
            Dim a = Run({New Object() {"Party", "Amount"}, New Object() {"Acme", 100}, New Object() {"Acme", 40}, New Object() {"Acme", 30},
                         New Object() {"Bolt", 250}, New Object() {"Bolt", 60}, New Object() {"Core", 10}}, "Mnu_RSF",
                        Sub(f)
                            Pick(AddIn.Ctl(Of ComboBox)(f, "cbo_MVFField"), "Party")
                            Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_NumericField"), "Amount")
                            Field(Of CheckBox)(f, "Chk_Count_Occurrence").Checked = True
                            Field(Of TextBox)(f, "txt_TrConditionVal").Text = "2"
                            Click(f, "cmdOK")
                        End Sub)
            Dim ws = SheetNamed(a, "TrendLines_RSF")
            Assert.Equal({"Party", "Acme", ""}, Enumerable.Range(1, 3).Select(Function(r) Convert.ToString(ws.Cells(r, 1).Value)).ToArray())
        Finally
            SolroTix.GlobalVariable1.TrendLineStatus = False
        End Try
    End Sub

End Class
