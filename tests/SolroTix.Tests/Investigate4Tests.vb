Imports System.Windows.Forms
Imports Xunit

' Group Investigate: result checks of jobs whose other paths Investigate1Tests and Investigate3Tests cover.
Public Class Investigate4Tests
    Private Shared ReadOnly Mixed As Object()() = {
        New Object() {"Party", "Region", "Amount", "Qty", "InvDate"},
        New Object() {"Acme", "North", 100, 1, New Date(2024, 1, 5)},
        New Object() {"Bolt", "South", 250, 2, New Date(2024, 2, 10)},
        New Object() {"Acme", "North", 40, 3, New Date(2024, 2, 20)},
        New Object() {"Core", "East", 1000, 4, New Date(2024, 3, 1)},
        New Object() {"Bolt", "South", 60, 5, New Date(2024, 3, 15)}}

    ''' <summary>Presses the button (again, up to 3 times, until the job shows its first form or a message: see Investigate1Tests).</summary>
    Private Shared Sub Press(a As AddIn, button As String, ParamArray answers As Action(Of Form)())
        Dim answered = False
        Dim wrapped = answers.Select(Function(x) CType(Sub(f As Form)
                                                            answered = True
                                                            x(f)
                                                        End Sub, Action(Of Form))).ToArray()
        For i = 1 To 3
            a.Press(button, If(answered, answers, wrapped))
            If answered OrElse a.Messages.Count > 0 Then Exit For
        Next
    End Sub

    Private Shared Sub Pick(combo As ComboBox, text As String)
        combo.SelectedIndex = combo.Items.Cast(Of Object)().ToList().FindIndex(Function(i) i.ToString() = text)
    End Sub

    ''' <summary>Clicks the button after the answer returns (so its message boxes are answered too), then closes the
    ''' form if the job left it open.</summary>
    Private Shared Sub Click(f As Form, name As String)
        f.BeginInvoke(New Action(Sub()
                                     AddIn.Ctl(Of Button)(f, name).PerformClick()
                                     If f.Visible Then f.Close()
                                 End Sub))
    End Sub

    Private Shared Function Row(ws As Object, r As Integer, cols As Integer) As String
        Return String.Join("|", Enumerable.Range(1, cols).Select(Function(c) CStr(ws.Cells(r, c).Value)))
    End Function

    Private Shared Function StratifyCharacter(dropColumnTotals As Boolean) As Object
        Dim a As New AddIn(Mixed)
        Press(a, "Mnu_StratifyCharacter", Sub(f)
                                              Pick(AddIn.Ctl(Of ComboBox)(f, "cboCharStratFieldToStrat"), "Party")
                                              Pick(AddIn.Ctl(Of ComboBox)(f, "cboCharStratFieldToTotal"), "Amount")
                                              Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_DateFld"), "InvDate")
                                              If dropColumnTotals Then
                                                  AddIn.Ctl(Of CheckBox)(f, "Chk_ColumnTotal").Checked = False
                                                  AddIn.Ctl(Of CheckBox)(f, "Chk_DisplayCount").Checked = True
                                              End If
                                              AddIn.Ctl(Of TextBox)(f, "txtResultCharStratIncrementValue").Text = "2"
                                              AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                                              Click(f, "buttonOk")
                                          End Sub)
        Return a.Excel.ActiveWorkbook.Worksheets("3D_CharacterStratify")
    End Function

    ''' <summary>Party in strata of 2 letters (a-b, c-d, ...): rows counted and Amount summed by month of InvDate (a text
    ''' month, so sorted as text), with the "Sum of" captions stripped and the strata header renamed "Range".</summary>
    <Fact>
    Public Sub Mnu_StratifyCharacter_CountsAndSumsEachStratumByMonth()
        Dim ws = StratifyCharacter(False)
        Assert.Equal({"|Feb 2024||Jan 2024||Mar 2024||Total  Count_Party|Total  Sum_Amount",
                      "Range| Count_Party| Sum_Amount| Count_Party| Sum_Amount| Count_Party| Sum_Amount||",
                      "Strata 1 a To b|2|290|1|100|1|60|4|450", "Strata 2 c To d|||||1|1000|1|1000",
                      "Grand Total|2|290|1|100|2|1060|5|1450"}, Enumerable.Range(1, 5).Select(Function(r) Row(ws, r, 9)).ToArray())
    End Sub

    ''' <summary>Column totals unticked: the total columns of the Amount count and sum are found by their labels and deleted.</summary>
    <Fact>
    Public Sub Mnu_StratifyCharacter_WithoutColumnTotals_DeletesTheTotalColumns()
        Dim ws = StratifyCharacter(True)
        Assert.Equal({"|Feb 2024|||Jan 2024|||Mar 2024|||Total  Count_Party|",
                      "Range| Count_Party| Count_Amount| Sum_Amount| Count_Party| Count_Amount| Sum_Amount| Count_Party| Count_Amount| Sum_Amount||",
                      "Grand Total|2|2|290|1|1|100|2|2|1060|5|"}, {1, 2, 5}.Select(Function(r) Row(ws, r, 12)).ToArray())
    End Sub

    ''' <summary>As eLambda runs it on Sheet2 while Sheet1 is active, with the percentages ticked: the shares are of Sheet2's
    ''' own 2 rows and 400, not of Sheet1's 5 rows and 1450.</summary>
    <Fact>
    Public Sub Mnu_StratifyCharacter_ViaELambda_TakesSharesOfTheListedSheetsTotals()
        Dim a As New AddIn(Mixed)
        Dim wb = a.Excel.ActiveWorkbook
        Dim two = wb.Worksheets.Add(After:=wb.Worksheets(1))
        two.Name = "Sheet2"
        two.Range("A1:E3").Value = New Object(,) {{"Party", "Region", "Amount", "Qty", "InvDate"}, {"Acme", "West", 100, 1, New Date(2024, 1, 10)},
                                                  {"Bolt", "West", 300, 2, New Date(2024, 1, 20)}}
        wb.Save()
        wb.Worksheets("Sheet1").Activate()
        Press(a, "Mnu_StratifyCharacter", Sub(f)
                                              SolroTix.GlobalVariable1.eLambda_Status = "True"
                                              SolroTix.GlobalVariable1.eLambda_WorkbookNames.Add(wb.Name)
                                              SolroTix.GlobalVariable1.eLambda_WorksheetNames.Add("Sheet2")
                                              Pick(AddIn.Ctl(Of ComboBox)(f, "cboCharStratFieldToStrat"), "Party")
                                              Pick(AddIn.Ctl(Of ComboBox)(f, "cboCharStratFieldToTotal"), "Amount")
                                              Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_DateFld"), "InvDate")
                                              AddIn.Ctl(Of TextBox)(f, "txtResultCharStratIncrementValue").Text = "2"
                                              AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                                              AddIn.Ctl(Of DataGridView)(f, "DataGridView1").Rows(0).Cells(3).Value = True
                                              Click(f, "buttonOk")
                                          End Sub)
        Dim shares = SolroTix.GlobalVariable1.cDs.Tables(0).Rows.Cast(Of Data.DataRow)().
            Select(Function(r) CDbl(r("PercentageOfCount_Amount")) & "|" & CDbl(r("PercentageOfAmount")))
        Assert.Equal({"100|100"}, shares)
    End Sub

    ''' <summary>From Search and Run, whose dispatcher (unlike the ribbon button) does not turn them back on after the
    ''' dialog, OK with no intervals asks for them and leaves Excel's alerts and screen updating on.</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_StratifyCharacter_WithNoIntervals_TurnsAlertsBackOn()
        Dim a As New AddIn(Mixed)
        Dim messages = a.RunFromSearch("Stratify Character", Sub(f)
                                                                 Pick(AddIn.Ctl(Of ComboBox)(f, "cboCharStratFieldToStrat"), "Party")
                                                                 Pick(AddIn.Ctl(Of ComboBox)(f, "cboCharStratFieldToTotal"), "Amount")
                                                                 Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_DateFld"), "InvDate")
                                                                 Click(f, "buttonOk")
                                                             End Sub, "Analysis")
        Assert.Equal({"Please fill the Intervals"}, messages.ToArray())
        Assert.True(a.Excel.DisplayAlerts AndAlso a.Excel.ScreenUpdating)
    End Sub

    ''' <summary>An increment that is not a number fills no strata and asks for a valid one.</summary>
    <Fact>
    Public Sub Mnu_StratifyCharacter_WithATextIncrement_AsksForAValidOne()
        Dim a As New AddIn(Mixed)
        Dim strata = -1
        Press(a, "Mnu_StratifyCharacter", Sub(f)
                                              Pick(AddIn.Ctl(Of ComboBox)(f, "cboCharStratFieldToStrat"), "Party")
                                              AddIn.Ctl(Of TextBox)(f, "txtResultCharStratIncrementValue").Text = "two"
                                              AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                                              strata = AddIn.Ctl(Of DataGridView)(f, "dgIntervals").Rows.Count
                                              f.Close()
                                          End Sub)
        Assert.Equal({"Please provide valid interval value"}, a.Messages.ToArray())
        Assert.Equal(0, strata)
    End Sub

    ''' <summary>Five rows of 2024, two in the first quarter and one in each other.</summary>
    Private Shared Function Quarters() As AddIn
        Return New AddIn({"Party", "Amount", "InvDate"}, {"Acme", 100, New Date(2024, 1, 5)}, {"Bolt", 250, New Date(2024, 2, 10)},
                         {"Acme", 40, New Date(2024, 5, 20)}, {"Core", 1000, New Date(2024, 8, 1)}, {"Bolt", 60, New Date(2024, 11, 15)})
    End Function

    ''' <summary>Runs Quarterly as the program can only start it (Search and Run: eLambda on Sheet1, then Analysis -
    ''' Quarterly, its result written to sheets of the workbook unless the dialog's answer picks the result form):
    ''' quarter answers the Quarterly dialog, result the result form, drill a drill-down the result form opens; newWorkbook,
    ''' when given (folder and name), is the location dialog's new workbook, and alsoSheet a second sheet to list.</summary>
    Private Shared Sub Quarterly(a As AddIn, quarter As Action(Of Form), Optional result As Action(Of Form) = Nothing, Optional drill As Action(Of Form) = Nothing,
                                 Optional newWorkbook As String() = Nothing, Optional alsoSheet As String = Nothing)
        a.Messages.AddRange(a.RunFromSearch("eLambda",
            Sub(f)
                Select Case f.Name
                    Case "Frm_SampleFunction"
                        AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_SelectWorksheets"), "Sheet1")
                        If alsoSheet IsNot Nothing Then AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_SelectWorksheets"), alsoSheet)
                        Click(f, "Btn_OK")
                    Case "Frm_eLambda_FunctionsList"
                        Dim g = AddIn.Ctl(Of DataGridView)(f, "DGVResults1")
                        g.ClearSelection()
                        g.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Menu").Value) = "Analysis" AndAlso CStr(r.Cells("Function").Value) = "Quarterly").Selected = True
                        Click(f, "Btn_Run")
                    Case "Frm_ExcelSheet_Location"
                        If newWorkbook IsNot Nothing Then
                            AddIn.Ctl(Of RadioButton)(f, "Rb_NewWorkbook").Checked = True
                            AddIn.Ctl(Of TextBox)(f, "Txt_ExistingLocation").Text = newWorkbook(0)
                            AddIn.Ctl(Of TextBox)(f, "Txt_TempName").Text = newWorkbook(1)
                        End If
                        Click(f, "cmdOK")
                    Case "Frm_QuarterlyAnalysis" ' shown while its Load waits for the location dialog: answered once the lists are filled
                        Dim t As New Timer With {.Interval = 200}
                        AddHandler t.Tick, Sub()
                                               If AddIn.Ctl(Of CheckedListBox)(f, "lstSelFlds").Items.Count = 0 Then Return
                                               t.Stop()
                                               quarter(f)
                                           End Sub
                        t.Start()
                    Case "Frm_Quarterly_Analysis_Result"
                        If result IsNot Nothing Then result(f)
                        f.Close()
                    Case "FrmDrillDownResult"
                        If drill IsNot Nothing Then drill(f)
                        f.Close()
                    Case Else
                        f.Close()
                End Select
            End Sub))
    End Sub

    ''' <summary>Quarterly on Amount by InvDate with statistics, as eLambda writes it to sheets: each quarter's rows, and
    ''' the count and sum of each quarter and of all rows (Statistics), with no message on the way.</summary>
    <Fact>
    Public Sub Mnu_eLambda_Quarterly_WritesTheRowsAndTheirStatisticsToSheets()
        Dim a = Quarters()
        Quarterly(a, Sub(f)
                         Dim l = AddIn.Ctl(Of CheckedListBox)(f, "lstSelFlds")
                         AddIn.Tick(l, "Amount")
                         l.SelectedIndex = -1 ' the grid of statistics follows the ticked fields
                         AddIn.Ctl(Of CheckBox)(f, "Chk_Statistics").Checked = True
                         Click(f, "buttonOK")
                     End Sub)
        Assert.Empty(a.Messages)
        Dim wb = a.Excel.ActiveWorkbook
        Assert.Equal({"Party|Amount|InvDate", "Acme|100|2024-01-05", "Bolt|250|2024-02-10", "||"}, Enumerable.Range(1, 4).Select(Function(r) Row(wb.Worksheets("Quarter1"), r, 3)).ToArray())
        Assert.Equal({"Party|Amount|InvDate", "Core|1000|2024-08-01", "||"}, Enumerable.Range(1, 3).Select(Function(r) Row(wb.Worksheets("Quarter3"), r, 3)).ToArray())
        Assert.Equal({"Rule|Count|Perc_Count|Sum_PrimaryFld|Perc_PrimaryFld", "Quarter1|2|40|350|24.14", "Quarter2|1|20|40|2.76",
                      "Quarter3|1|20|1000|68.97", "Quarter4|1|20|60|4.14", "All|5|100|1450|100"}, Enumerable.Range(1, 6).Select(Function(r) Row(wb.Worksheets("Statistics"), r, 5)).ToArray())
    End Sub

    ''' <summary>OK with no field ticked is refused and the dialog stays open: Excel's alerts and screen updating are on
    ''' again and the wait window is closed while the user picks a field.</summary>
    <Fact>
    Public Sub Mnu_eLambda_Quarterly_WithNoFieldTicked_LeavesExcelAsItWasWhileTheDialogStaysOpen()
        Dim a = Quarters()
        Dim state As String = Nothing
        Quarterly(a, Sub(f)
                         AddIn.Ctl(Of Button)(f, "buttonOK").PerformClick()
                         state = String.Join(" ", f.Visible, a.Excel.DisplayAlerts, a.Excel.ScreenUpdating,
                                             Application.OpenForms.Cast(Of Form)().Any(Function(x) x.GetType() Is GetType(Form)))
                         f.Close()
                     End Sub)
        Assert.Equal({"Please select a field"}, a.Messages)
        Assert.Equal("True True True False", state)
    End Sub

    ''' <summary>Quarterly to sheets on data with a TRUE/FALSE column (a check-box column in the result's grids): the
    ''' rows are written to the All sheet, with no "Task cannot be completed".</summary>
    <Fact>
    Public Sub Mnu_eLambda_Quarterly_WithATrueFalseColumn_WritesTheAllSheet()
        Dim a As New AddIn({"Party", "Amount", "InvDate", "Paid"}, {"Acme", 100, New Date(2024, 1, 5), True}, {"Bolt", 250, New Date(2024, 5, 10), False})
        Quarterly(a, Sub(f)
                         Dim l = AddIn.Ctl(Of CheckedListBox)(f, "lstSelFlds")
                         AddIn.Tick(l, "Amount")
                         l.SelectedIndex = -1
                         Click(f, "buttonOK")
                     End Sub)
        Assert.Empty(a.Messages)
        Assert.Equal({"Acme|100", "Bolt|250"}, {2, 3}.Select(Function(r) Row(a.Excel.ActiveWorkbook.Worksheets("All"), r, 2)).ToArray())
    End Sub

    ''' <summary>The result form's tabs as "caption: cell|cell;cell|cell" (the shown rows of each tab's grid).</summary>
    Private Shared Function Tabs(f As Form) As List(Of String)
        Return AddIn.Ctl(Of TabControl)(f, "TabControl1").TabPages.Cast(Of TabPage)().Select(
            Function(t) t.Text & ": " & String.Join(";", t.Controls.OfType(Of DataGridView)().SelectMany(AddressOf Cells))).ToList()
    End Function

    ''' <summary>Quarterly in its result form on a ledger of 2024 whose amounts net to zero: with a condition the All tab
    ''' lists the rows that meet it; grouped by party with statistics, each quarter's share of the zero total is 0.</summary>
    <Theory>
    <InlineData(False, "All: Acme|10;Cyan|30;Dyne|5")>
    <InlineData(True, "Statistics: Quarter1|2|40|6|0;Quarter2|1|20|30|0;Quarter3|1|20|5|0;Quarter4|1|20|-41|0;All|5|100|0|0")>
    Public Sub Mnu_eLambda_Quarterly_ToTheResultForm_ShowsTheConditionsRowsAndZeroShares(grouped As Boolean, tab As String)
        Dim a As New AddIn({"Party", "Amount", "Booked"}, {"Acme", 10, #2024-01-05#}, {"Bolt", -4, #2024-02-05#},
                           {"Cyan", 30, #2024-04-10#}, {"Dyne", 5, #2024-07-01#}, {"Erin", -41, #2024-10-01#})
        Dim shown As List(Of String) = Nothing
        Quarterly(a, Sub(f)
                         Dim l = AddIn.Ctl(Of CheckedListBox)(f, "lstSelFlds")
                         AddIn.Tick(l, "Amount")
                         l.SelectedIndex = -1 ' the grid of statistics follows the ticked fields
                         AddIn.Ctl(Of RadioButton)(f, "Rb_ResultForm").Checked = True
                         If grouped Then
                             AddIn.Ctl(Of CheckBox)(f, "Chk_Statistics").Checked = True
                             AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstGrpSelFlds"), "Party")
                         Else
                             AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "[Amount] > 0"
                         End If
                         Click(f, "buttonOK")
                     End Sub, Sub(f) shown = Tabs(f))
        Assert.True(shown IsNot Nothing, String.Join(" / ", a.Messages))
        Dim got = shown.First(Function(t) t.StartsWith(tab.Split(":"c)(0) & ": "))
        Assert.Equal(tab, If(grouped, got, String.Join(";", got.Split(";"c).Select(Function(r) String.Join("|", r.Split("|"c).Take(2))))))
    End Sub

    ''' <summary>The shown rows of a result grid as "cell|cell" (cells in the invariant culture).</summary>
    Private Shared Function Cells(g As DataGridView) As List(Of String)
        Return g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow AndAlso r.Visible).Select(
            Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value, Globalization.CultureInfo.InvariantCulture)))).ToList()
    End Function

    ''' <summary>Quarterly grouped by Rate, a field with decimals, in its result form under a locale whose decimal separator
    ''' is a comma: a double-click on Acme's row (rate 5.5) of the Quarter1 tab or of the All tab drills down to Acme's
    ''' record, with no message.</summary>
    <Theory>
    <InlineData("DataGridView1")>
    <InlineData("DataGridView5")>
    Public Sub Mnu_eLambda_Quarterly_GroupedByADecimalFieldUnderACommaLocale_DoubleClick_DrillsDown(grid As String)
        Dim a As New AddIn({"Party", "Rate", "Amount", "InvDate"}, {"Acme", 5.5, 100, #2024-01-05#}, {"Bolt", 2.5, 250, #2024-02-10#},
                           {"Core", 2.5, 60, #2024-11-15#})
        Dim drilled As List(Of String) = Nothing
        Dim was = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Quarterly(a, Sub(f)
                             Dim l = AddIn.Ctl(Of CheckedListBox)(f, "lstSelFlds")
                             AddIn.Tick(l, "Amount")
                             l.SelectedIndex = -1
                             AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstGrpSelFlds"), "Rate")
                             AddIn.Ctl(Of RadioButton)(f, "Rb_ResultForm").Checked = True
                             Click(f, "buttonOK")
                         End Sub,
                         Sub(f)
                             Dim g = AddIn.Ctl(Of DataGridView)(f, grid)
                             AddIn.Ctl(Of TabControl)(f, "TabControl1").SelectedTab = CType(g.Parent, TabPage)
                             Dim r = g.Rows.Cast(Of DataGridViewRow)().First(Function(x) CDbl(x.Cells(0).Value) = 5.5)
                             g.CurrentCell = r.Cells(0)
                             g.GetType().GetMethod("OnCellDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(g, {New DataGridViewCellEventArgs(0, r.Index)})
                         End Sub,
                         Sub(f) drilled = Cells(AddIn.Ctl(Of DataGridView)(f, "DataGridView1")))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = was
        End Try
        Assert.True(drilled IsNot Nothing, String.Join(" / ", a.Messages))
        Assert.Equal({"Acme|5.5|100|01/05/2024 00:00:00"}, drilled)
        Assert.Empty(a.Messages)
    End Sub

    ''' <summary>Quarterly grouped by Party in its result form: a double-click on the All tab's row of a record with no date
    ''' (so no quarter), after one on a dated row, opens no drill-down of the earlier row and tells that there is none.</summary>
    <Fact>
    Public Sub Mnu_eLambda_Quarterly_DoubleClickOnARowWithNoQuarter_DrillsDownToNothing()
        Dim a As New AddIn({"Party", "Amount", "InvDate"}, {"Acme", 100, #2024-01-05#}, {"Bolt", 250, Nothing})
        Dim drilled As New List(Of String)
        Quarterly(a, Sub(f)
                         Dim l = AddIn.Ctl(Of CheckedListBox)(f, "lstSelFlds")
                         AddIn.Tick(l, "Amount")
                         l.SelectedIndex = -1
                         AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstGrpSelFlds"), "Party")
                         AddIn.Ctl(Of RadioButton)(f, "Rb_ResultForm").Checked = True
                         Click(f, "buttonOK")
                     End Sub,
                     Sub(f)
                         Dim g = AddIn.Ctl(Of DataGridView)(f, "DataGridView5")
                         AddIn.Ctl(Of TabControl)(f, "TabControl1").SelectedTab = CType(g.Parent, TabPage)
                         For Each party In {"Acme", "Bolt"}
                             Dim r = g.Rows.Cast(Of DataGridViewRow)().First(Function(x) CStr(x.Cells(0).Value) = party)
                             g.CurrentCell = r.Cells(0)
                             g.GetType().GetMethod("OnCellDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(g, {New DataGridViewCellEventArgs(0, r.Index)})
                         Next
                     End Sub,
                     Sub(f) drilled.AddRange(Cells(AddIn.Ctl(Of DataGridView)(f, "DataGridView1"))))
        Assert.Equal({"Acme|100|01/05/2024 00:00:00"}, drilled)
        Assert.Equal({"No records available to drill down"}, a.Messages)
    End Sub

    ''' <summary>Quarterly grouped by Party in its result form under a German locale: a click on the InvDate header of the
    ''' Quarter1 tab counts its two dates in January and February (the locale's month names are no English ones).</summary>
    <Fact>
    Public Sub Mnu_eLambda_Quarterly_UnderAGermanLocale_DateHeaderClick_CountsEachMonth()
        Dim a = Quarters()
        Dim stat As String = Nothing
        Dim was = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Quarterly(a, Sub(f)
                             Dim l = AddIn.Ctl(Of CheckedListBox)(f, "lstSelFlds")
                             AddIn.Tick(l, "Amount")
                             l.SelectedIndex = -1
                             AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstGrpSelFlds"), "Party")
                             AddIn.Ctl(Of RadioButton)(f, "Rb_ResultForm").Checked = True
                             Click(f, "buttonOK")
                         End Sub,
                         Sub(f)
                             Dim g = AddIn.Ctl(Of DataGridView)(f, "DataGridView1")
                             Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
                             g.GetType().GetMethod("OnColumnHeaderMouseClick", flags).Invoke(g, {New DataGridViewCellMouseEventArgs(1, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))})
                             stat = CType(f.GetType().GetProperty("lblStat", flags).GetValue(f), ToolStripStatusLabel).Text
                         End Sub)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = was
        End Try
        Assert.Contains("Count: 2     Min: 05 Januar 2024        Max: 10 Februar 2024    Populations in Jan: 1    Feb: 1    March: ", stat)
    End Sub

    ''' <summary>The result form's chart of all quarters (grouped by party, so the form keeps its Chart tab): each chart
    ''' type picked drops the drawing style the type before it set (Bar and Column after Cylinder draw plain bars), the
    ''' spline types keep their line tension, Pie adds its legend once, and no step shows a message.</summary>
    <Fact>
    Public Sub Mnu_eLambda_Quarterly_EachChartTypeKeepsItsOwnStyle()
        Dim a = Quarters()
        Dim seen As New List(Of String)
        Quarterly(a, Sub(f)
                         Dim l = AddIn.Ctl(Of CheckedListBox)(f, "lstSelFlds")
                         AddIn.Tick(l, "Amount")
                         l.SelectedIndex = -1
                         AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstGrpSelFlds"), "Party")
                         AddIn.Ctl(Of RadioButton)(f, "Rb_ResultForm").Checked = True
                         Click(f, "buttonOK")
                     End Sub,
                     Sub(f)
                         Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_LoadTab"), "All")
                         Dim chart = CType(f.GetType().GetField("Chart1", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f), DataVisualization.Charting.Chart)
                         For Each type In {"Point", "Cylinder", "Bar", "Cylinder", "Column", "SplineArea", "SplineRange", "Pie"}
                             Pick(AddIn.Ctl(Of ComboBox)(f, "lstChartType"), type)
                             Dim s = chart.Series("Series1")
                             seen.Add(type & "=" & If(type = "Pie", chart.Legends.Where(Function(x) x.Name = "Legend2").Count().ToString(), If(type.StartsWith("Spline"), s("LineTension"), s("DrawingStyle"))))
                         Next
                     End Sub)
        Assert.Empty(a.Messages)
        Assert.Equal({"Point=Default", "Cylinder=Cylinder", "Bar=Default", "Cylinder=Cylinder", "Column=Default", "SplineArea=0.6", "SplineRange=0.5", "Pie=1"}, seen)
    End Sub

    ''' <summary>Quarterly as eLambda writes it to a new workbook for two listed sheets: each sheet's result sheets are
    ''' saved in a workbook of their own, named after that sheet, and the source keeps only its own two sheets.</summary>
    <Fact>
    Public Sub Mnu_eLambda_Quarterly_ToANewWorkbook_SavesEachListedSheetsResultInItsOwnWorkbook()
        Dim a = Quarters()
        Dim wb = a.Excel.ActiveWorkbook
        Dim two = wb.Worksheets.Add(After:=wb.Worksheets(1))
        two.Name = "Sheet2"
        two.Range("A1:C3").Value = New Object(,) {{"Party", "Amount", "InvDate"}, {"Dune", 70, New Date(2024, 4, 2)}, {"Echo", 80, New Date(2024, 4, 9)}}
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "quarterly_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Quarterly(a, Sub(f)
                         Dim l = AddIn.Ctl(Of CheckedListBox)(f, "lstSelFlds")
                         AddIn.Tick(l, "Amount")
                         l.SelectedIndex = -1
                         Click(f, "buttonOK")
                     End Sub, newWorkbook:={folder, "QOut"}, alsoSheet:="Sheet2")
        Dim names = Function(b As Object) String.Join("|", CType(b.Worksheets, IEnumerable).Cast(Of Object)().Select(Function(w) CStr(w.Name)))
        Assert.Empty(a.Messages)
        Assert.Equal({"Sheet1|Sheet2", "Quarter1|Quarter2|Quarter3|Quarter4|All", "Quarter2|All"},
                     {names(wb), names(a.Excel.Workbooks("Sheet1_1_QOut.xlsx")), names(a.Excel.Workbooks("Sheet2_1_QOut.xlsx"))})
        Assert.Equal({"Dune|70", "Echo|80"}, {2, 3}.Select(Function(r) Row(a.Excel.Workbooks("Sheet2_1_QOut.xlsx").Worksheets("All"), r, 2)).ToArray())
        Assert.True(IO.File.Exists(IO.Path.Combine(folder, "Sheet2_1_QOut.xlsx")))
    End Sub

    ''' <summary>eLambda's dialog in multiple-workbook mode with a folder's workbooks Cash and Bank listed (one sheet each,
    ''' named as the book; the folder and list set as Select Files leaves them, since Mono's Dir lists no "folder\"):
    ''' Cash ticked, Bank ticked, Cash unticked. The sheet list then holds the job's sheet and Bank's, once each, and the
    ''' ticked Bank stays open for the function that runs next.</summary>
    <Fact>
    Public Sub Mnu_eLambda_MultipleWorkbooks_UntickingAWorkbook_TakesItsSheetsOut()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 100})
        Dim job = a.Excel.ActiveWorkbook
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "books_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        For Each book In {"Cash", "Bank"}
            Dim wb = a.Excel.Workbooks.Add()
            wb.ActiveSheet.Name = book
            wb.SaveAs(IO.Path.Combine(folder, book & ".xlsx"))
            wb.Close(False)
        Next
        job.Activate()
        Dim sheets As String = Nothing, open As String = Nothing
        a.Messages.AddRange(a.RunFromSearch("eLambda",
            Sub(f)
                If f.Name <> "Frm_SampleFunction" Then f.Close() : Return
                AddIn.Ctl(Of RadioButton)(f, "Rb_MultipleWorkbook").Checked = True
                f.GetType().GetField("xDirect", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(f, folder & IO.Path.DirectorySeparatorChar)
                Dim books = AddIn.Ctl(Of CheckedListBox)(f, "Chk_SelectWorkbook")
                books.Items.AddRange({"Cash.xlsx", "Bank.xlsx"})
                For Each name In {"Cash.xlsx", "Bank.xlsx", "Cash.xlsx"} ' a click: the check toggled, then the item selected
                    Dim i = books.Items.IndexOf(name)
                    books.SetItemChecked(i, Not books.GetItemChecked(i))
                    books.SelectedIndex = i
                Next
                sheets = String.Join(",", AddIn.Ctl(Of CheckedListBox)(f, "Chk_SelectWorksheets").Items.Cast(Of Object)())
                open = String.Join(",", a.Excel.Workbooks.Cast(Of Object)().Select(Function(w) CStr(w.Name)))
                AddIn.Ctl(Of Button)(f, "Btn_Cancel").PerformClick()
            End Sub))
        Assert.Equal("Sheet1,Bank", sheets)
        Assert.Contains("Bank.xlsx", open.Split(","c))
    End Sub
End Class
