Imports System.Windows.Forms
Imports Xunit

Public Class SamplingTests
    Private Shared Failure As String
    ''' <summary>Ten rows: Party (text), Region (text), Amount (number), Posted (date).</summary>
    Private Shared Function Book() As AddIn
        Dim rows As New List(Of Object()) From {New Object() {"Party", "Region", "Amount", "Posted"}}
        For i = 1 To 10
            rows.Add(New Object() {"P" & i, If(i <= 4, "North", "South"), i * 100, New Date(2024, 1, i)})
        Next
        Return Settled(New AddIn(rows.ToArray()))
    End Function

    ''' <summary>Lets the add-in's start-up work (a background worker begun at load) end before the first button: a
    ''' job pressed while it runs finds no sheet table and stops without its message.</summary>
    Private Shared Function Settled(a As AddIn) As AddIn
        Dim until = Date.Now.AddSeconds(3)
        While Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        Return a
    End Function

    ''' <summary>The dialog's answer, then the answer for the form of that type name; the wait window the job shows
    ''' in between takes answers too, so the second is offered several times and acts once.</summary>
    Private Shared Function Then_(dialog As Action(Of Form), formName As String, act As Action(Of Form)) As Action(Of Form)()
        Dim done = False
        Failure = ""
        Dim one As Action(Of Form) = Sub(f)
                                         Failure &= "[" & f.GetType().Name & "]"
                                         If done OrElse f.GetType().Name <> formName Then Return
                                         done = True
                                         Try
                                             act(f)
                                         Catch ex As Exception
                                             Failure = ex.ToString()
                                         End Try
                                     End Sub
        Dim first As Action(Of Form) = Sub(f)
                                           Failure &= "[" & f.GetType().Name & "]"
                                           Try
                                               dialog(f)
                                           Catch ex As Exception
                                               Failure &= ex.ToString()
                                           End Try
                                       End Sub
        Return {first, one, one, one, one, one, one}
    End Function

    ''' <summary>As Then_, with the dialog named too: a wait window left from an earlier job takes answers, so each answer
    ''' is offered to every form and acts on the form of its type name only, once.</summary>
    Private Shared Function Then_(dialogName As String, dialog As Action(Of Form), formName As String, act As Action(Of Form)) As Action(Of Form)()
        Dim pair = Then_(dialog, formName, act)
        Dim asked = False
        Dim any As Action(Of Form) = Sub(f)
                                         If Not asked AndAlso f.GetType().Name = dialogName Then
                                             asked = True
                                             pair(0)(f)
                                         Else
                                             pair(1)(f)
                                         End If
                                     End Sub
        Return Enumerable.Repeat(any, 8).ToArray()
    End Function

    ''' <summary>The answer for the form of that type name; a wait window left from an earlier run takes answers too, so
    ''' the answer is offered several times and acts once.</summary>
    Private Shared Function OnlyTo(formName As String, act As Action(Of Form)) As Action(Of Form)()
        Dim done = False
        Dim one As Action(Of Form) = Sub(f)
                                         If done OrElse f.GetType().Name <> formName Then Return
                                         done = True
                                         act(f)
                                     End Sub
        Return {one, one, one, one, one, one}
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
    Private Shared Function Rows(f As Form, Optional grid As String = "DataGridView1") As List(Of String())
        Dim g = AddIn.Ctl(Of DataGridView)(f, grid)
        f.BeginInvoke(New Action(AddressOf f.Close))
        Return g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
            Select(Function(r) r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value)).ToArray()).ToList()
    End Function

    ''' <summary>The rows of the named sheet of the active workbook (cell texts joined by |), until the first empty row.</summary>
    Private Shared Function SheetRows(a As AddIn, name As String) As String()
        Dim l As New List(Of String)
        For Each ws In a.Excel.ActiveWorkbook.Worksheets
            If CStr(ws.Name) <> name Then Continue For
            Dim r = 1
            While CStr(ws.Cells(r, 1).Value) <> "" OrElse CStr(ws.Cells(r, 2).Value) <> ""
                l.Add(String.Join("|", Enumerable.Range(1, 8).Select(Function(c) CStr(ws.Cells(r, c).Value))).TrimEnd("|"c))
                r += 1
            End While
        Next
        Return l.ToArray()
    End Function

    ''' <summary>Each job checks the active sheet has a column of the type it needs before its dialog opens.</summary>
    <Fact>
    Public Sub Sampling_CharacterAndDateJobsOnANumbersOnlySheet_SayWhichTypeIsMissing()
        Dim numbers = Settled(New AddIn({"Amount", "Qty"}, {100, 1}, {200, 2}, {300, 3}))
        numbers.Press("Mnu_TopLastX")
        numbers.Press("Mnu_Sampl_SatCharacterB")
        numbers.Press("Mnu_Sampl_SatDateB")
        numbers.Press("Mnu_Sampling_MIS")
        Assert.Equal({"No Character Field Available.", "No Character Field Available.", "No Date Field Available.", "No Date Field Available."}, numbers.Messages)
    End Sub

    ''' <summary>A job refused for a missing type turns its sampling flag off again, as its dialog's close does: the
    ''' jobs after it do not run as samples.</summary>
    <Fact>
    Public Sub Sampling_JobsRefusedForAMissingType_LeaveSamplingOff()
        Dim numbers = Settled(New AddIn({"Amount", "Qty"}, {100, 1}, {200, 2}, {300, 3}))
        numbers.Press("Mnu_TopLastX")
        Assert.False(SolroTix.GlobalVariable1.Sampling_Status)
        numbers.Press("Mnu_Sampl_SatDateB")
        Assert.False(SolroTix.GlobalVariable1.IsitForSampling)
        Assert.Equal({"No Character Field Available.", "No Date Field Available."}, numbers.Messages)
    End Sub

    ''' <summary>Refused for a missing type, a sampling job gives Excel back its alerts and screen updating.</summary>
    <Theory>
    <InlineData("Mnu_TopLastX")>
    <InlineData("Mnu_Sampl_SatDateB")>
    <InlineData("Mnu_Sampl_Aging_TwoFld")>
    Public Sub Sampling_JobsRefusedForAMissingType_TurnAlertsBackOn(button As String)
        Dim numbers = Settled(New AddIn({"Amount", "Qty"}, {100, 1}, {200, 2}, {300, 3}))
        numbers.Press(button)
        Assert.Single(numbers.Messages)
        Assert.True(numbers.Excel.DisplayAlerts AndAlso numbers.Excel.ScreenUpdating)
    End Sub

    <Fact>
    Public Sub Sampling_NumericJobsOnATextOnlySheet_SayNoNumericField()
        Dim text = Settled(New AddIn({"Party", "Region"}, {"Acme", "North"}, {"Beta", "South"}, {"Cobalt", "East"}))
        text.Press("Mnu_Sampl_SatNumericB")
        text.Press("Mnu_RSF_Sampling")
        text.Press("Mnu_Sampl_NumericAnalysis")
        Assert.Equal({"No Numeric Field Available.", "No Numeric Field available.", "No Numeric Fields Available"}, text.Messages)
    End Sub

    ''' <summary>The systematic dialog checks its interval before it runs: within the row count, not empty, above zero.</summary>
    <Fact>
    Public Sub Mnu_Systematic_IntervalBeyondTheRowsEmptyOrZero_IsRefused()
        Dim a = Book()
        For Each interval In {"11", "", "0"}
            a.Press("Mnu_Systematic", OnlyTo("FrmSystematicSampling",
                    Sub(f)
                        AddIn.Ctl(Of Control)(f, "txtResultSelectionInterval").Text = interval
                        Click(f, "buttonOK", True)
                    End Sub))
        Next
        Assert.Equal({"Please Ensure that Interval is less than the maximum records", "Please Ensure that Interval is not empty", "Please Ensure that selection intervel is greater than zero"}, a.Messages)
    End Sub

    <Fact>
    Public Sub Mnu_Systematic_ShowsEveryNthRecord()
        Dim a = Book()
        Dim got As List(Of String()) = Nothing
        a.Press("Mnu_Systematic", Then_("FrmSystematicSampling",
                Sub(f)
                    AddIn.Ctl(Of Control)(f, "txtResultSelectionInterval").Text = "3"
                    Click(f, "buttonOK")
                End Sub, "FrmNavigate",
                Sub(f) got = Rows(f)))
        Assert.True(got IsNot Nothing, String.Join("|", a.Messages) & Failure)
        Assert.Equal({"P3", "P6", "P9"}, got.Select(Function(r) r(0)).ToArray())
    End Sub

    ''' <summary>The random dialog needs a count and at least one field to show.</summary>
    <Fact>
    Public Sub Mnu_Random_NoCountOrNoFields_IsRefused()
        Dim answers As Action(Of Form)() = {
            Sub(f)
                AddIn.Ctl(Of RadioButton)(f, "radioInterval").Checked = True
                AddIn.Ctl(Of Control)(f, "txtResultTotalInterval").Text = ""
                Click(f, "buttonOK", True)
            End Sub,
            Sub(f)
                AddIn.Ctl(Of RadioButton)(f, "radioInterval").Checked = True
                AddIn.Ctl(Of Control)(f, "txtResultTotalInterval").Text = "3"
                Dim fields = AddIn.Ctl(Of CheckedListBox)(f, "lstAvlFlds")
                For i = 0 To fields.Items.Count - 1
                    fields.SetItemChecked(i, False)
                Next
                Click(f, "buttonOK", True)
            End Sub}
        Dim a = Book()
        For Each answer In answers
            a.Press("Mnu_Random", OnlyTo("FrmRandomSampling", answer))
        Next
        Assert.Equal({"Please Enter the Interval", "Please Select Fields to be Shown in the Result"}, a.Messages)
    End Sub

    <Fact>
    Public Sub Mnu_Random_PicksTheGivenNumberOfSourceRows()
        Dim a = Book()
        Dim got As List(Of String()) = Nothing
        a.Press("Mnu_Random", Then_("FrmRandomSampling",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "Rb_Random").Checked = True
                    AddIn.Ctl(Of Control)(f, "txtResultTotalInterval").Text = "4"
                    AddIn.Ctl(Of NumericUpDown)(f, "txtResultStartingRecordNumber").Value = 1
                    AddIn.Ctl(Of NumericUpDown)(f, "txtResultEndingRecordNumber").Value = 10
                    Click(f, "buttonOK")
                End Sub, "FrmNavigate",
                Sub(f) got = Rows(f)))
        Assert.True(got IsNot Nothing, String.Join("|", a.Messages) & Failure)
        Assert.Equal(4, got.Count)
        Assert.All(got, Sub(r) Assert.Matches("^P([1-9]|10)$", r(0)))
        Assert.Equal(4, got.Select(Function(r) r(0)).Distinct().Count())
    End Sub

    ''' <summary>A sheet of text fields only: the random order needs no numeric field.</summary>
    <Fact>
    Public Sub Mnu_Random_OnASheetWithNoNumericField_PicksTheGivenNumberOfRows()
        Dim a = Settled(New AddIn({"Party", "Region"}, {"P1", "North"}, {"P2", "North"}, {"P3", "South"}, {"P4", "South"}, {"P5", "East"}))
        Dim got As List(Of String()) = Nothing
        a.Press("Mnu_Random", Then_("FrmRandomSampling",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "Rb_Random").Checked = True
                    AddIn.Ctl(Of Control)(f, "txtResultTotalInterval").Text = "2"
                    AddIn.Ctl(Of NumericUpDown)(f, "txtResultStartingRecordNumber").Value = 1
                    AddIn.Ctl(Of NumericUpDown)(f, "txtResultEndingRecordNumber").Value = 5
                    Click(f, "buttonOK")
                End Sub, "FrmNavigate",
                Sub(f) got = Rows(f)))
        Assert.True(got IsNot Nothing, String.Join("|", a.Messages) & Failure)
        Assert.Equal(2, got.Select(Function(r) r(0)).Distinct().Count())
        Assert.All(got, Sub(r) Assert.Matches("^P[1-5]$", r(0)))
    End Sub

    <Fact>
    Public Sub Mnu_TopLastX_ListsEachCharacterValueWithItsCount()
        Dim a = Book()
        Dim got As List(Of String()) = Nothing
        a.Press("Mnu_TopLastX", Then_("Temp_Frm_Classify",
                Sub(f)
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cboAnalysisClassifyClassification"), "Region")
                    Click(f, "cmdOK")
                End Sub, "FrmNavigate",
                Sub(f) got = Rows(f)))
        Assert.True(got IsNot Nothing, String.Join("|", a.Messages) & Failure)
        Assert.Equal({"North|4", "South|6"}, got.Select(Function(r) String.Join("|", r)).ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_Sampl_NumericAnalysis_ListsRowsWithRoundedAmounts()
        Dim a = Book()
        a.Press("Mnu_Sampl_NumericAnalysis", OnlyTo("Frm_NumberAnalysis",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cbo_AmountColumn").SelectedItem = "Amount"
                    AddIn.Ctl(Of RadioButton)(f, "Opt_RoundedTrans").Checked = True
                    AddIn.Ctl(Of CheckBox)(f, "chk_IdentifyRoundedNum").Checked = True
                    AddIn.Ctl(Of CheckBox)(f, "rbtn_100").Checked = True
                    AddIn.Ctl(Of CheckBox)(f, "rbtn_1000").Checked = True
                    Click(f, "btn_OK")
                End Sub))
        ' Amounts 100 and 1000 are the rounded ones; P1 and P10 the parties beginning with "P1".
        Assert.Equal({"Party|Region|Amount|Posted", "P1|North|100|01 Jan 2024", "P10|South|1000|10 Jan 2024"}, SheetRows(a, "NumAnalysis_Sampling"))
    End Sub

    <Fact>
    Public Sub Mnu_Sampl_CharAnalysis_ListsRowsBeginningWithTheText()
        Dim a = Book()
        a.Press("Mnu_Sampl_CharAnalysis", OnlyTo("Frm_CharacterAnalysis",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cmb_AmountColumn").SelectedItem = "Party"
                    AddIn.Ctl(Of CheckBox)(f, "chk_BeginsWith").Checked = True
                    AddIn.Ctl(Of TextBox)(f, "tb_BeginsWith").Text = "P1"
                    Click(f, "btn_OK")
                End Sub))
        ' Amounts 100 and 1000 are the rounded ones; P1 and P10 the parties beginning with "P1".
        Assert.Equal({"Party|Region|Amount|Posted", "P1|North|100|01 Jan 2024", "P10|South|1000|10 Jan 2024"}, SheetRows(a, "CharAnalysis_Sampling"))
    End Sub

    <Fact>
    Public Sub Mnu_Sampling_Number_ShowsAmountsAboveTimesTheAverage()
        Dim a = Settled(New AddIn({"Party", "Amount"}, {"A", 10}, {"B", 20}, {"C", 30}, {"D", 40}, {"E", 500}))
        Dim got As List(Of String()) = Nothing
        a.Press("Mnu_Sampling_Number", Then_("FrmAnalysisOutLiers",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisOutliers").Text = "Amount"
                    AddIn.Ctl(Of RadioButton)(f, "Rb_Details").Checked = True
                    Click(f, "cmdOK")
                End Sub, "FrmNavigate",
                Sub(f) got = Rows(f)))
        Assert.True(got IsNot Nothing, String.Join("|", a.Messages) & Failure)
        ' Average 120; only 500 lies above once the average: 4 times it (rounded), 380 above it.
        Assert.Equal({"E|500|4|380"}, got.Select(Function(r) String.Join("|", r)).ToArray())
    End Sub

    ''' <summary>OK on the form's defaults: the job stops with the add-in's error message, not an empty box.</summary>
    <Fact>
    Public Sub Mnu_Sampling_Number_Defaults_ShowTheTaskCannotBeCompletedMessage()
        Dim a = Settled(New AddIn({"Party", "Amount"}, {"A", 10}, {"B", 500}))
        a.Press("Mnu_Sampling_Number", OnlyTo("FrmAnalysisOutLiers", Sub(f) Click(f, "cmdOK", True)))
        Assert.Equal({" Task cannot be completed , " & vbNewLine & " Please Check your inputs."}, a.Messages)
    End Sub

    <Fact>
    Public Sub Mnu_Samp_Search_WritesRowsHoldingTheValueToASamplingSheet()
        Dim a = Book()
        a.Press("Mnu_Samp_Search", OnlyTo("Frm_SearchByValuesAndColums",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "rb_SingleValue").Checked = True
                    AddIn.Ctl(Of RadioButton)(f, "Rb_EntireContents").Checked = True
                    AddIn.Ctl(Of TextBox)(f, "tb_FindValue").Text = "p7"
                    Click(f, "btn_Export")
                End Sub))
        ' The search ignores case; only P7 matches an entire cell.
        Assert.Equal({"Party|Region|Amount|Posted", "P7|South|700|01/07/2024"}, SheetRows(a, "FindAllFromFields_Sampling"))
    End Sub

    ''' <summary>Party unticked while Select All stays ticked, then Worksheet picked: every column is ticked again, so the
    ''' search covers Party too.</summary>
    <Fact>
    Public Sub Mnu_Samp_Search_WorksheetPickedAfterUntickingAColumn_SearchesEveryColumn()
        Dim a = Book()
        a.Press("Mnu_Samp_Search", OnlyTo("Frm_SearchByValuesAndColums",
                Sub(f)
                    Dim columns = AddIn.Ctl(Of CheckedListBox)(f, "clb_Column")
                    columns.SetItemChecked(columns.Items.IndexOf("Party"), False)
                    AddIn.Ctl(Of RadioButton)(f, "rb_WorksheetORSameRow").Checked = True
                    AddIn.Ctl(Of RadioButton)(f, "Rb_EntireContents").Checked = True
                    AddIn.Ctl(Of TextBox)(f, "tb_FindValue").Text = "p7"
                    Click(f, "btn_Export")
                End Sub))
        Assert.Equal({"Party|Region|Amount|Posted", "P7|South|700|01/07/2024"}, SheetRows(a, "FindAllFromFields_Sampling"))
    End Sub

    <Fact>
    Public Sub Mnu_Sampl_QueryByValues_WritesRowsMeetingTheConditionToASheet()
        Dim a = Book()
        a.Press("Mnu_Sampl_QueryByValues", OnlyTo("FrmQueryByValues",
                Sub(f)
                    AddIn.Ctl(Of ListBox)(f, "CheckedListColumn").SelectedItem = "Amount"
                    AddIn.Ctl(Of RadioButton)(f, "ColGreaterThan").Checked = True
                    AddIn.Ctl(Of TextBox)(f, "TxtColGreaterThan").Text = "800"
                    Click(f, "LoadQuery")
                End Sub))
        ' The condition built is [Amount] >= 800.
        Assert.Equal({"Party|Region|Amount|Posted", "P8|South|800|01/08/2024", "P9|South|900|01/09/2024", "P10|South|1000|01/10/2024"}, SheetRows(a, "QueryByExample"))
    End Sub

    <Fact>
    Public Sub Mnu_Sampl_DuplicateIdentify_CountsEachRepeatedValue()
        Dim a = Book()
        Dim got As List(Of String()) = Nothing
        a.Press("Mnu_Sampl_DuplicateIdentify", Then_("FrmDataIdentifyDuplicatesNew",
                Sub(f)
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cboFieldToDetect"), "Region")
                    Click(f, "buttonOK")
                End Sub, "FrmNavigate",
                Sub(f) got = Rows(f)))
        Assert.True(got IsNot Nothing, String.Join("|", a.Messages) & Failure)
        Assert.Equal({"North|4", "South|6"}, got.Select(Function(r) String.Join("|", r)).ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_Sampl_Exceptions_WritesRowsMeetingTheConditionToASamplingSheet()
        Dim a = Book()
        a.Press("Mnu_Sampl_Exceptions", OnlyTo("Frm_ExceptionReport",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cmb_column1").SelectedItem = "Amount"
                    AddIn.Ctl(Of RadioButton)(f, "rbtn_Value1").Checked = True
                    AddIn.Ctl(Of ComboBox)(f, "cmb_Action1").SelectedItem = "Is greater than"
                    AddIn.Ctl(Of TextBox)(f, "tb_Con1").Text = "700"
                    AddIn.Ctl(Of RadioButton)(f, "rbtn_DSecond1").Checked = True
                    Click(f, "btn_Ok")
                End Sub))
        Assert.Equal({"Party|Region|Amount|Posted", "P8|South|800|08 Jan 2024", "P9|South|900|09 Jan 2024", "P10|South|1000|10 Jan 2024"}, SheetRows(a, "Exceptions_Sampling"))
    End Sub

    <Fact>
    Public Sub Mnu_Sampl_Exceptions_IsNotLike_WritesTheRowsOfTheOtherValues()
        Dim a = Book()
        a.Press("Mnu_Sampl_Exceptions", OnlyTo("Frm_ExceptionReport",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cmb_column1").SelectedItem = "Region"
                    AddIn.Ctl(Of RadioButton)(f, "rbtn_Value1").Checked = True
                    AddIn.Ctl(Of ComboBox)(f, "cmb_Action1").SelectedItem = "Is not like"
                    AddIn.Ctl(Of TextBox)(f, "tb_Con1").Text = "South"
                    AddIn.Ctl(Of RadioButton)(f, "rbtn_DSecond1").Checked = True
                    Click(f, "btn_Ok")
                End Sub))
        Assert.Equal({"Party|Region|Amount|Posted", "P1|North|100|01 Jan 2024", "P2|North|200|02 Jan 2024", "P3|North|300|03 Jan 2024", "P4|North|400|04 Jan 2024"}, SheetRows(a, "Exceptions_Sampling"))
    End Sub

    ''' <summary>A typed value holding an apostrophe is compared as typed.</summary>
    <Fact>
    Public Sub Mnu_Sampl_Exceptions_IsLike_MatchesAValueHoldingAnApostrophe()
        Dim a = Settled(New AddIn({"Party", "Amount"}, {"O'Neil", 100}, {"Acme", 200}, {"O'Neil", 300}))
        a.Press("Mnu_Sampl_Exceptions", OnlyTo("Frm_ExceptionReport",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cmb_column1").SelectedItem = "Party"
                    AddIn.Ctl(Of RadioButton)(f, "rbtn_Value1").Checked = True
                    AddIn.Ctl(Of ComboBox)(f, "cmb_Action1").SelectedItem = "Is like"
                    AddIn.Ctl(Of TextBox)(f, "tb_Con1").Text = "O'Neil"
                    AddIn.Ctl(Of RadioButton)(f, "rbtn_DSecond1").Checked = True
                    Click(f, "btn_Ok")
                End Sub))
        Assert.Equal({"Party|Amount", "O'Neil|100", "O'Neil|300"}, SheetRows(a, "Exceptions_Sampling"))
    End Sub

    ''' <summary>A list of dates in condition 1 and a second condition joined by And: only the listed dates' rows that
    ''' meet the second condition.</summary>
    <Fact>
    Public Sub Mnu_Sampl_Exceptions_ADateListAndAValueCondition_WritesTheListedRowsMeetingBoth()
        Dim a = Book()
        a.Press("Mnu_Sampl_Exceptions", OnlyTo("Frm_ExceptionReport",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cmb_column1").SelectedItem = "Posted"
                    AddIn.Ctl(Of RadioButton)(f, "rbtn_Dates1").Checked = True
                    AddIn.Ctl(Of ComboBox)(f, "cmb_Action1").SelectedItem = "Is equal"
                    AddIn.Ctl(Of TextBox)(f, "tb_Con1").Text = "2024-01-01,2024-01-03"
                    AddIn.Ctl(Of RadioButton)(f, "rbtn_and1").Checked = True
                    AddIn.Ctl(Of ComboBox)(f, "cmb_column2").SelectedItem = "Amount"
                    AddIn.Ctl(Of RadioButton)(f, "rbtn_Value2").Checked = True
                    AddIn.Ctl(Of ComboBox)(f, "cmb_Action2").SelectedItem = "Is greater than"
                    AddIn.Ctl(Of TextBox)(f, "tb_Con2").Text = "200"
                    AddIn.Ctl(Of RadioButton)(f, "rbtn_DSecond2").Checked = True
                    Click(f, "btn_Ok")
                End Sub))
        Assert.Equal({"Party|Region|Amount|Posted", "P3|North|300|03 Jan 2024"}, SheetRows(a, "Exceptions_Sampling"))
    End Sub

    ''' <summary>As eLambda runs it on a listed sheet that is not the active one: the rows come from that sheet.</summary>
    <Fact>
    Public Sub Mnu_ExceptionalReport_ViaELambda_WritesTheListedSheetsRows()
        Dim a = Book()
        Dim wb = a.Excel.ActiveWorkbook
        Dim later = wb.Worksheets.Add(After:=wb.Worksheets(1))
        later.Name = "Later"
        later.Range("A1:D3").Value = New Object(,) {{"Party", "Region", "Amount", "Posted"}, {"Q1", "East", 700, New Date(2024, 2, 1)}, {"Q2", "West", 900, New Date(2024, 2, 2)}}
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        Try
            a.Press("Mnu_ExceptionalReport", OnlyTo("Frm_ExceptionReport",
                    Sub(f)
                        SolroTix.GlobalVariable1.eLambda_Status = "True"
                        SolroTix.GlobalVariable1.eLambda_WorkbookNames = New ArrayList From {wb.Name}
                        SolroTix.GlobalVariable1.eLambda_WorksheetNames = New ArrayList From {"Later"}
                        AddIn.Ctl(Of ComboBox)(f, "cmb_column1").SelectedItem = "Amount"
                        AddIn.Ctl(Of RadioButton)(f, "rbtn_Value1").Checked = True
                        AddIn.Ctl(Of ComboBox)(f, "cmb_Action1").SelectedItem = "Is greater than"
                        AddIn.Ctl(Of TextBox)(f, "tb_Con1").Text = "800"
                        AddIn.Ctl(Of RadioButton)(f, "rbtn_DSecond1").Checked = True
                        AddIn.Ctl(Of RadioButton)(f, "Rb_ExcelSheet").Checked = True
                        Click(f, "btn_Ok")
                    End Sub))
        Finally
            SolroTix.GlobalVariable1.eLambda_Status = "False"
        End Try
        Assert.Equal({"Party|Region|Amount|Posted", "Q2|West|900|02 Feb 2024"}, SheetRows(a, "Exceptions_Sampling"))
    End Sub

    ''' <summary>Two fields leave no third column to pick; choosing the other field for condition 1 still works.</summary>
    <Fact>
    Public Sub Mnu_Sampl_Exceptions_OnASheetOfTwoFields_TakesTheSecondFieldForCondition1()
        Dim a = Settled(New AddIn({"Party", "Amount"}, {"P1", 100}, {"P2", 200}, {"P3", 300}))
        a.Press("Mnu_Sampl_Exceptions", OnlyTo("Frm_ExceptionReport",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cmb_column1").SelectedItem = "Amount"
                    AddIn.Ctl(Of RadioButton)(f, "rbtn_Value1").Checked = True
                    AddIn.Ctl(Of ComboBox)(f, "cmb_Action1").SelectedItem = "Is greater than"
                    AddIn.Ctl(Of TextBox)(f, "tb_Con1").Text = "150"
                    AddIn.Ctl(Of RadioButton)(f, "rbtn_DSecond1").Checked = True
                    Click(f, "btn_Ok")
                End Sub))
        Assert.Equal({"Party|Amount", "P2|200", "P3|300"}, SheetRows(a, "Exceptions_Sampling"))
    End Sub

    ''' <summary>Condition 2 compares Amount with another column, one whose name has a space.</summary>
    <Fact>
    Public Sub Mnu_Sampl_Exceptions_ComparesWithAColumnWhoseNameHasASpace()
        Dim a = Settled(New AddIn({"Party", "Amount", "Credit Limit"}, {"P1", 100, 150}, {"P2", 200, 150}, {"P3", 300, 500}))
        a.Press("Mnu_Sampl_Exceptions", OnlyTo("Frm_ExceptionReport",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cmb_column1").SelectedItem = "Party"
                    AddIn.Ctl(Of RadioButton)(f, "rbtn_Value1").Checked = True
                    AddIn.Ctl(Of ComboBox)(f, "cmb_Action1").SelectedItem = "Is not blank"
                    AddIn.Ctl(Of RadioButton)(f, "rbtn_and1").Checked = True
                    AddIn.Ctl(Of ComboBox)(f, "cmb_column2").SelectedItem = "Amount"
                    AddIn.Ctl(Of RadioButton)(f, "rbtn_Column2").Checked = True
                    AddIn.Ctl(Of ComboBox)(f, "cmb_Action2").SelectedItem = "Is greater than"
                    AddIn.Ctl(Of ComboBox)(f, "cmb_Con2").SelectedItem = "Credit Limit"
                    AddIn.Ctl(Of RadioButton)(f, "rbtn_DSecond2").Checked = True
                    Click(f, "btn_Ok")
                End Sub))
        Assert.Equal({"Party|Amount|Credit Limit", "P2|200|150"}, SheetRows(a, "Exceptions_Sampling"))
    End Sub
    ''' <summary>Sampling hides the details/summary choice and keeps the summary: the listed values grouped, with the
    ''' statistics of the numeric field chosen.</summary>
    <Fact>
    Public Sub Mnu_Sampl_ListOfValues_SummarisesTheRowsOfTheListedValues()
        Dim a = Book()
        Dim got As List(Of String()) = Nothing
        a.Press("Mnu_Sampl_ListOfValues", Then_("Frm_ListToFind",
                Sub(f)
                    ' The first click on a type only arms the type switch (it stands for the click a shown form gets).
                    AddIn.Ctl(Of RadioButton)(f, "Rb_CharacterType").PerformClick()
                    AddIn.Ctl(Of RadioButton)(f, "Rb_CharacterType").PerformClick()
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_CharacterField").SelectedItem = "Party"
                    AddIn.Ctl(Of RadioButton)(f, "Radio_CharacterUserInput").PerformClick()
                    For Each v In {"P2", "P5"}
                        AddIn.Ctl(Of TextBox)(f, "Txt_CharacterValue").Text = v
                        AddIn.Ctl(Of Button)(f, "Btn_CharacterAdd").PerformClick()
                    Next
                    Dim sums = AddIn.Ctl(Of CheckedListBox)(f, "lstCharSelFlds")
                    AddIn.Tick(sums, "Amount")
                    sums.SelectedItem = "Amount"
                    Click(f, "Btn_OK")
                End Sub, "FrmNavigate",
                Sub(f) got = Rows(f)))
        Assert.True(got IsNot Nothing, String.Join("|", a.Messages) & Failure)
        ' Party, sum, share of the total 5500 (%), average, maximum, minimum, count, share of the 10 rows (%).
        Assert.Equal({"P2|200|3.63636363636364|200|200|200|1|10", "P5|500|9.09090909090909|500|500|500|1|10"}, got.Select(Function(r) String.Join("|", r)).ToArray())
    End Sub
    <Fact>
    Public Sub Mnu_Sampl_SatNumericB_CountsAndSumsEachStratumAndTheRowsAbove()
        Dim a = Book()
        Dim got As List(Of String()) = Nothing
        a.Press("Mnu_Sampl_SatNumericB", Then_("frmsatisfiedRandomNumeric",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboFieldToStratify").SelectedItem = "Amount"
                    AddIn.Ctl(Of TextBox)(f, "txtResultMinValue").Text = "0"
                    AddIn.Ctl(Of TextBox)(f, "txtResultMaxValue").Text = "999"
                    AddIn.Ctl(Of TextBox)(f, "txtResultIncrementValue").Text = "500"
                    AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                    Click(f, "buttonOk")
                End Sub, "FrmNavigate",
                Sub(f) got = Rows(f)))
        Assert.True(got IsNot Nothing, String.Join("|", a.Messages) & Failure)
        ' 100-400 below 500 (4 rows, 1000 of 5500); 500-900 (5 rows, 3500); 1000 above the last bound.
        Assert.Equal({"Upper Bound|1|10|1000|18.1818181818182", "Strata 1 >=0 to <= 499|4|40|1000|18.1818181818182",
                      "Strata 2 >=500 to <= 999|5|50|3500|63.6363636363636"}, got.Select(Function(r) String.Join("|", r)).ToArray())
    End Sub

    ''' <summary>A fractional minimum and maximum stay the bands' ends (not rounded to whole numbers): every row is in a band.</summary>
    <Fact>
    Public Sub Mnu_Sampl_SatNumericB_FractionalMinAndMax_KeepEveryRowInABand()
        Dim a = Settled(New AddIn({"Party", "Amount"}, {"A", 11.5}, {"B", 25}, {"C", 40.4}))
        Dim got As List(Of String()) = Nothing
        a.Press("Mnu_Sampl_SatNumericB", Then_("frmsatisfiedRandomNumeric",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboFieldToStratify").SelectedItem = "Amount"
                    AddIn.Ctl(Of TextBox)(f, "txtResultIncrementValue").Text = "20"
                    AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                    Click(f, "buttonOk")
                End Sub, "FrmNavigate",
                Sub(f) got = Rows(f)))
        Assert.True(got IsNot Nothing, String.Join("|", a.Messages) & Failure)
        ' Band, rows, share of the rows (%): 11.5 and 25 in the first band, 40.4 in the last.
        Assert.Equal({"Strata 1 >=11.50 to <= 30.50|2|66.6666666666667", "Strata 2 >=31.50 to <= 40.4|1|33.3333333333333"},
                     got.Select(Function(r) String.Join("|", r.Take(3))).ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_Sampl_SatDateB_CountsAndSumsEachPeriodOfDays()
        Dim a = Book()
        Dim got As List(Of String()) = Nothing
        a.Press("Mnu_Sampl_SatDateB", Then_("FrmStratifiedRandomDate",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboDateStratFieldToStrat").SelectedItem = "Posted"
                    AddIn.Ctl(Of ComboBox)(f, "cboDateStratPeriodType").SelectedItem = "Days"
                    AddIn.Ctl(Of DateTimePicker)(f, "DateStratMinVal").Value = #2024-01-01#
                    AddIn.Ctl(Of DateTimePicker)(f, "DateStratMaxVal").Value = #2024-01-10#
                    AddIn.Ctl(Of TextBox)(f, "txtResultIncVal").Text = "5"
                    AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                    Click(f, "buttonOk")
                End Sub, "FrmNavigate",
                Sub(f) got = Rows(f)))
        Assert.True(got IsNot Nothing, String.Join("|", a.Messages) & Failure)
        ' 1-6 January: 100..600 (6 rows, 2100 of 5500); 7-10 January: 700..1000 (4 rows, 3400).
        Assert.Equal({"Strata 1 >=01 January 2024 - <= 06 January 2024|6|60|2100|38.1818181818182",
                      "Strata 2 >=07 January 2024 - <= 10 January 2024|4|40|3400|61.8181818181818"}, got.Select(Function(r) String.Join("|", r)).ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_Sampl_SatCharacterB_CountsAndSumsEachLetterBand()
        Dim a = Settled(New AddIn({"Party", "Amount"}, {"Acme", 100}, {"Bolt", 50}, {"Nova", 25}, {"Zeta", 10}, {"Acme", 5}))
        Dim got As List(Of String()) = Nothing
        a.Press("Mnu_Sampl_SatCharacterB", Then_("FrmStratifiedRandomCharacter",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboCharStratFieldToStrat").SelectedItem = "Party"
                    AddIn.Ctl(Of TextBox)(f, "txtResultCharStratIncrementValue").Text = "13"
                    AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                    Click(f, "buttonOk")
                End Sub, "FrmNavigate",
                Sub(f) got = Rows(f)))
        Assert.True(got IsNot Nothing, String.Join("|", a.Messages) & Failure)
        ' a-m: Acme 100, Bolt 50, Acme 5 (3 rows, 155 of 190); n-z: Nova 25, Zeta 10 (2 rows, 35).
        Assert.Equal(2, got.Count)
        Assert.StartsWith("Strata 1 a OR m|3|60|155|81.57", String.Join("|", got(0)))
        Assert.StartsWith("Strata 2 n OR z|2|40|35|18.42", String.Join("|", got(1)))
    End Sub

    <Fact>
    Public Sub Mnu_Sampl_Aging_TwoFld_CountsAndSumsEachBandOfDaysBetweenTheDates()
        Dim a = Settled(New AddIn({"Party", "Ordered", "Paid", "Amount"}, {"Acme", #2024-01-01#, #2024-01-11#, 100},
                                  {"Bolt", #2024-01-01#, #2024-02-15#, 50}, {"Acme", #2024-01-01#, #2024-01-21#, 25},
                                  {"Bolt", #2024-01-01#, #2024-03-01#, 10}))
        Dim got As List(Of String()) = Nothing
        a.Press("Mnu_Sampl_Aging_TwoFld", Then_("FrmAging_TwoFld",
                Sub(f)
                    AddIn.Ctl(Of TextBox)(f, "txtIncrementValue").Text = "30"
                    AddIn.Ctl(Of TextBox)(f, "txtMaxValue").Text = "89"
                    AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                    Click(f, "buttonOk")
                End Sub, "FrmNavigate",
                Sub(f) got = Rows(f)))
        Assert.True(got IsNot Nothing, String.Join("|", a.Messages) & Failure)
        ' Days between: 10, 45, 20, 60.
        Assert.Equal({"Strata 1 >=0 to <= 29|2|50|125|67.5675675675676", "Strata 2 >=30 to <= 59|1|25|50|27.027027027027",
                      "Strata 3 >=60 to <= 89|1|25|10|5.40540540540541"}, got.Select(Function(r) String.Join("|", r)).ToArray())
    End Sub
    ''' <summary>Quadrants on the averages of the two fields (Amount 50, Qty 5): each row lands in one quadrant.</summary>
    <Fact>
    Public Sub Mnu_Sampl_Quadrants_PutsEachRowInTheQuadrantOfItsTwoValues()
        Dim a = Settled(New AddIn({"Party", "Amount", "Qty"}, {"A", 10, 1}, {"B", 20, 8}, {"C", 80, 2}, {"D", 90, 9}))
        Dim got As New List(Of String)
        Dim ended As String = Nothing
        a.Press("Mnu_Sampl_Quadrants", Then_("Frm_Data_PatternAnalysis1",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField").SelectedItem = "Qty"
                    AddIn.Ctl(Of CheckBox)(f, "Chk_All").Checked = True
                    Try
                        AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                        ended = "alerts on: " & a.Excel.DisplayAlerts
                    Catch ex As Exception
                        ended = ex.Message
                    End Try
                End Sub, "Frm_ResultForm_PatternAnalysis_Data",
                Sub(f)
                    For Each g In {"DataGridView1", "DataGridView2", "DataGridView3", "DataGridView4"}
                        got.AddRange(Rows(f, g).Select(Function(r) String.Join("|", r)))
                    Next
                End Sub))
        Assert.True(got.Count > 0, String.Join("|", a.Messages) & Failure)
        ' Low amount and low quantity, high amount low quantity, low amount high quantity, both high.
        Assert.Equal({"10|1|1|1|10|1|Quadrants-1", "80|2|1|1|80|2|Quadrants-2", "20|8|1|1|20|8|Quadrants-3", "90|9|1|1|90|9|Quadrants-4"}, got)
        ' OK ends without an exception, Excel's alerts back on.
        Assert.Equal("alerts on: True", ended)
    End Sub
    ''' <summary>More jobs check the active sheet for the column types they need before their dialog opens.</summary>
    <Fact>
    Public Sub Sampling_AnalysisJobsWithoutTheColumnTypeTheyNeed_SayWhichIsMissing()
        Dim numbers = Settled(New AddIn({"Amount", "Qty"}, {100, 1}, {200, 2}, {300, 3}))
        numbers.Press("Mnu_Sampl_CharAnalysis")
        numbers.Press("Mnu_Sampl_Quadrants")
        numbers.Press("Mnu_Sampl_Aging_TwoFld")
        Assert.Equal({"No Character Fields Available", "No Character Field Available.", "No Date Field Available."}, numbers.Messages)
        Dim text = Settled(New AddIn({"Party", "Region"}, {"Acme", "North"}, {"Beta", "South"}))
        text.Press("Mnu_Sampling_Number")
        Assert.Equal({"No Numeric Fields Available"}, text.Messages)
    End Sub

    ''' <summary>Each dialog refuses to run without the choice it needs, with its own message.</summary>
    <Fact>
    Public Sub Sampling_DialogsMissingARequiredChoice_AreRefused()
        Dim a = Book()
        a.Press("Mnu_Sampl_CharAnalysis", OnlyTo("Frm_CharacterAnalysis",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cmb_AmountColumn").SelectedItem = "Party"
                    Click(f, "btn_OK", True)
                End Sub))
        a.Press("Mnu_Sampl_NumericAnalysis", OnlyTo("Frm_NumberAnalysis",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cbo_AmountColumn").SelectedItem = "Amount"
                    AddIn.Ctl(Of RadioButton)(f, "Opt_RoundedTrans").Checked = True
                    For Each n In {"chk_IdentifyRoundedNum", "chk_Identify999Transactions", "chk_Identify0Transactions", "chk_Identify_OtherTransactions", "chk_IdentifyBlankTransactions"}
                        AddIn.Ctl(Of CheckBox)(f, n).Checked = False
                    Next
                    Click(f, "btn_OK", True)
                End Sub))
        a.Press("Mnu_Samp_Search", OnlyTo("Frm_SearchByValuesAndColums",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "rb_SingleValue").Checked = True
                    Click(f, "btn_Export", True)
                End Sub))
        a.Press("Mnu_Sampl_SatNumericB", OnlyTo("frmsatisfiedRandomNumeric", Sub(f) Click(f, "buttonOk", True)))
        Assert.Equal({"Select at least one option", "Please select at least one transaction type.", "Please enter values to find", "Please fill the Intervals"}, a.Messages)
    End Sub
    ''' <summary>Percentiles from Search and Run (no ribbon code turns Excel's settings back on after the dialog), on the
    ''' ribbon's run and on eLambda's: a refused input leaves Excel's screen updating and alerts on.</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_Percentiles_RefusedInput_LeavesExcelScreenAndAlertsOn()
        Dim a = Book()
        Dim got As New List(Of String)
        For Each viaELambda In {False, True}
            Try
                Dim messages = a.RunFromSearch("Percentiles", Sub(f)
                                                                   SolroTix.GlobalVariable1.eLambda_Status = viaELambda.ToString()
                                                                   AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                                   If f.Visible Then f.Close()
                                                               End Sub)
                got.Add(String.Join("|", messages) & ": " & a.Excel.ScreenUpdating & " " & a.Excel.DisplayAlerts)
            Finally
                SolroTix.GlobalVariable1.eLambda_Status = "False"
            End Try
        Next
        Assert.Equal({"Please Select Analysis and Summary field: True True", "Please Select Analysis and Summary field: True True"}, got)
    End Sub

    ''' <summary>A number of groups left empty is refused on the box and the dialog stays open, also on eLambda's run (the run
    ''' found no bands: no result, no word, and the dialog closed).</summary>
    <Fact>
    Public Sub Mnu_Percentile_NumberOfGroupsLeftEmpty_IsMarkedOnTheBoxAndTheDialogStaysOpen()
        Dim a = Book()
        Dim got As New List(Of String)
        For Each run In {"4", "", "E"}
            Dim result = "no result"
            Dim ans As Action(Of Form) = Sub(f)
                                             If f.GetType().Name = "Frm_PercAnalysisResultData" Then
                                                 result = "result"
                                                 f.BeginInvoke(New Action(AddressOf f.Close))
                                             ElseIf f.GetType().Name = "Frm_PercentileAnalysisData" Then
                                                 If run = "E" Then
                                                     SolroTix.GlobalVariable1.eLambda_Status = "True"
                                                     SolroTix.GlobalVariable1.eLambda_WorkbookNames = New ArrayList From {a.Excel.ActiveWorkbook.Name}
                                                     SolroTix.GlobalVariable1.eLambda_WorksheetNames = New ArrayList From {"Sheet1"}
                                                 End If
                                                 AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Region"
                                                 AddIn.Ctl(Of RadioButton)(f, "Rb_UserSelection").Checked = True
                                                 AddIn.Ctl(Of RadioButton)(f, "Rb_NoofGroup").Checked = True
                                                 AddIn.Ctl(Of TextBox)(f, "Txt_No_Groups").Text = If(run = "4", run, "")
                                                 f.BeginInvoke(New Action(Sub()
                                                                              AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                                              Dim ep = CType(f.GetType().GetProperty("ErrorProvider1", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f), ErrorProvider)
                                                                              result &= If(f.Visible, " open ", " closed ") & ep.GetError(AddIn.Ctl(Of TextBox)(f, "Txt_No_Groups"))
                                                                              If f.Visible Then f.Close()
                                                                          End Sub))
                                             End If
                                         End Sub
            Try
                a.Press("Mnu_Percentile", Enumerable.Repeat(ans, 8).ToArray())
            Finally
                SolroTix.GlobalVariable1.eLambda_Status = "False"
            End Try
            got.Add(run & ": " & result.Trim())
        Next
        Assert.Equal({"4: result closed", ": no result open Please enter the number of groups", "E: no result open Please enter the number of groups"}, got)
    End Sub
End Class
