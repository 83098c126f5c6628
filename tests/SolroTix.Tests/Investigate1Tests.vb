Imports System.Windows.Forms
Imports Xunit

' Group Investigate (first half) jobs run from the ribbon through the harness.
' Workaround (reported): in a process that already loaded the add-in once, the first press on a new AddIn finds
' GlobalVariable1.s = "0" (the workbook path) when it checks the sheet's columns, so LoadGlobalVariables sets
' CheckVal = 1 and the job shows nothing. Each test presses its button again (up to 3 times) until it shows something.
Public Class Investigate1Tests
    Private Shared ReadOnly TextOnly As Object()() = {
        New Object() {"Party", "Region"},
        New Object() {"Acme", "North"},
        New Object() {"Bolt", "South"}}
    Private Shared ReadOnly NumberOnly As Object()() = {
        New Object() {"Amount", "Qty"},
        New Object() {100, 1},
        New Object() {250, 2}}
    Private Shared ReadOnly Mixed As Object()() = {
        New Object() {"Party", "Region", "Amount", "Qty", "InvDate"},
        New Object() {"Acme", "North", 100, 1, New Date(2024, 1, 5)},
        New Object() {"Bolt", "South", 250, 2, New Date(2024, 2, 10)},
        New Object() {"Acme", "North", 40, 3, New Date(2024, 2, 20)},
        New Object() {"Core", "East", 1000, 4, New Date(2024, 3, 1)},
        New Object() {"Bolt", "South", 60, 5, New Date(2024, 3, 15)}}

    Private Shared Function Run(rows As Object()(), button As String, ParamArray answers As Action(Of Form)()) As AddIn
        Dim a As New AddIn(rows)
        Press(a, button, answers)
        Return a
    End Function

    ''' <summary>Presses the button (again, up to 3 times, until the job shows its first form or a message).</summary>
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

    Private Shared Function SheetText(a As AddIn) As String
        Dim sb As New Text.StringBuilder
        For Each ws In a.Excel.ActiveWorkbook.Worksheets
            sb.AppendLine("SHEET " & ws.Name)
            For r = 1 To 12
                Dim line = ""
                For c = 1 To 10
                    line &= CStr(ws.Cells(r, c).Value) & "|"
                Next
                sb.AppendLine(line)
            Next
        Next
        Return sb.ToString()
    End Function

    <Theory>
    <InlineData("Mnu_MVF", "No Numeric Field available.")>
    <InlineData("Mnu_RSF", "No Numeric Field available.")>
    <InlineData("Mnu_Range", "No Numeric Field available.")>
    <InlineData("Mnu_forPivotColumns", "No Numeric Field available.")>
    <InlineData("Mnu_for_Sparklines", "No Numeric Field available.")>
    <InlineData("Mnu_StratifyNumeric", "No Numeric Field Available.")>
    <InlineData("Mnu_StratifyCharacter", "No Numeric Field Available.")>
    <InlineData("Mnu_StratifyAgingTwoFlds", "No Numeric Field Available.")>
    <InlineData("Mnu_StratifyAging", "No Numeric Field Available.")>
    <InlineData("Mnu_StrataAnalysis", "No Numeric Field Available.")>
    <InlineData("Mnu_NumberAnalysis", "No Numeric Fields Available")>
    <InlineData("Mnu_By_Period", "No Date Field Available.")>
    <InlineData("Mnu_MIS_3D", "No Date Field Available.")>
    <InlineData("Mnu_MisB", "No Date Field Available.")>
    Public Sub Jobs_OnTextOnlySheet_GiveTheirOwnMessage(button As String, message As String)
        Dim a = Run(TextOnly, button)
        Assert.Equal({message}, a.Messages.ToArray())
    End Sub

    ' Ended by that message, the job gives Excel back its alerts and screen updating.
    <Theory>
    <InlineData("Mnu_Range")>
    <InlineData("Mnu_forPivotColumns")>
    <InlineData("Mnu_for_Sparklines")>
    Public Sub Jobs_OnTextOnlySheet_NoNumericField_TurnAlertsBackOn(button As String)
        Dim a = Run(TextOnly, button)
        Assert.Equal({"No Numeric Field available."}, a.Messages.ToArray())
        Assert.True(a.Excel.DisplayAlerts AndAlso a.Excel.ScreenUpdating)
    End Sub

    <Theory>
    <InlineData("Mnu_StratifyNumeric", "TextOnly", "No Numeric Field Available.")>
    <InlineData("Mnu_Totals", "TextOnly", "No Numeric Field Available.")>
    <InlineData("Mnu_HighlightMispelledWords", "NumberOnly", "No Character Field Available.")>
    <InlineData("Mnu_CompareNColumn", "Mixed", "Need more than one file to perform this function.")>
    Public Sub Jobs_EndedByTheirOwnMessage_TurnAlertsBackOn(button As String, sheet As String, message As String)
        Dim a = Run(If(sheet = "TextOnly", TextOnly, If(sheet = "NumberOnly", NumberOnly, Mixed)), button)
        Assert.Equal({message}, a.Messages.ToArray())
        Assert.True(a.Excel.DisplayAlerts AndAlso a.Excel.ScreenUpdating)
    End Sub

    ''' <summary>A header left blank: No (remove top rows) then Cancel in the row-count box ends the job, no dialog.</summary>
    <Fact>
    Public Sub Mnu_StratifyNumeric_CancelInTheTopRowsBox_EndsTheJob()
        Dim a As New AddIn({"Party", Nothing, "Amount"}, {"Acme", "North", 100}, {"Bolt", "South", 250})
        Dim shown As New List(Of String)
        AddIn.WithMessageAnswer("No", Sub() Press(a, "Mnu_StratifyNumeric", Sub(f)
                                                                              shown.Add(f.GetType().Name)
                                                                              f.Close()
                                                                          End Sub, Sub(f)
                                                                                       shown.Add(f.GetType().Name)
                                                                                       f.Close()
                                                                                   End Sub))
        Assert.Equal({"Please enter top 'x' rows to delete."}, a.Messages.ToArray())
        Assert.DoesNotContain("FrmStatifyNumeric", shown)
        Assert.True(a.Excel.DisplayAlerts AndAlso a.Excel.ScreenUpdating)
    End Sub

    <Theory>
    <InlineData("Mnu_Value_Analysis", "No Character Field Available.")>
    <InlineData("Mnu_ABCD_Analysis", "No Character Field Available.")>
    <InlineData("Mnu_Compute_Compare", "No Character Field Available.")>
    <InlineData("Mnu_ComputeAndCompareCalculator", "No Character Field Available.")>
    <InlineData("Mnu_CharacterAnalysis", "No Character Fields Available")>
    Public Sub Jobs_OnNumberOnlySheet_GiveTheirOwnMessage(button As String, message As String)
        Dim a = Run(NumberOnly, button)
        Assert.Equal({message}, a.Messages.ToArray())
    End Sub

    <Theory>
    <InlineData("Mnu_CompareNColumn")>
    <InlineData("Mnu_CompareNColumnMultiple")>
    <InlineData("Mnu_CompareNColumn4Files")>
    <InlineData("Mnu_Compare_N_Column")>
    <InlineData("Mnu_CompareFile")>
    <InlineData("Mnu_Compare_ByMultipleFiles")>
    Public Sub CompareJobs_OnAWorkbookOfOneSheet_NeedMoreThanOneFile(button As String)
        Dim a = Run(Mixed, button)
        Assert.Equal({"Need more than one file to perform this function."}, a.Messages.ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_StratifyAgingTwoFlds_WithOneDateField_NeedsTwo()
        Dim a = Run(Mixed, "Mnu_StratifyAgingTwoFlds")
        Assert.Equal({"Need two Date fields to perform this task."}, a.Messages.ToArray())
    End Sub

    ''' <summary>Days from InvDate to DueDate (10, 45, 25, 65, 7) in strata of 30, summed by month of DueDate; also as
    ''' eLambda runs it, on the workbook and sheet that Frm_SampleFunction lists.</summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub Mnu_StratifyAgingTwoFlds_AddsTheDaysBetweenTheTwoDates(viaELambda As Boolean)
        Dim a As New AddIn({"Party", "Region", "Amount", "Qty", "InvDate", "DueDate"},
                           {"Acme", "North", 100, 10, #1/15/2024#, #1/25/2024#}, {"Beta", "South", 250, 5, #2/10/2024#, #3/26/2024#},
                           {"Acme", "South", 600, 2, #3/5/2024#, #3/30/2024#}, {"Gamma", "North", 1200, 3, #1/20/2024#, #3/25/2024#},
                           {"Beta", "North", 900, 7, #3/25/2024#, #4/1/2024#})
        Press(a, "Mnu_StratifyAgingTwoFlds", Sub(f)
                                                    If viaELambda Then
                                                        SolroTix.GlobalVariable1.eLambda_Status = "True"
                                                        SolroTix.GlobalVariable1.eLambda_WorkbookNames.Add(a.Excel.ActiveWorkbook.Name)
                                                        SolroTix.GlobalVariable1.eLambda_WorksheetNames.Add("Sheet1")
                                                    End If
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_Pri_DateFld"), "DueDate")
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_Sec_DateFld"), "InvDate")
                                                    AddIn.Ctl(Of TextBox)(f, "Txt_TF_MinVal").Text = "0"
                                                    AddIn.Ctl(Of TextBox)(f, "Txt_TF_MaxVal").Text = "90"
                                                    AddIn.Ctl(Of TextBox)(f, "Txt_TF_IncVal").Text = "30"
                                                    AddIn.Ctl(Of Button)(f, "buttonFill1").PerformClick()
                                                    Click(f, "buttonOK")
                                                End Sub)
        Assert.Empty(a.Messages)
        Assert.Equal(#3/26/2024#, a.Excel.ActiveWorkbook.Worksheets("Sheet1").Cells(3, 6).Value)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("3D_AgingTwoFldsStratify")
        Assert.Equal({"Range|Apr 2024|Jan 2024|Mar 2024|Grand Total", "Strata 1 >=0 To <=29|7|10|25|42", "Strata 2 >=30 To <=59|||45|45",
                      "Strata 3 >=60 To <=89|||65|65", "Grand Total|7|10|135|152"}, Enumerable.Range(1, 5).Select(Function(r) Row(ws, r, 5)).ToArray())
    End Sub

    ''' <summary>Also as eLambda runs it: once the strata are written, the source sheet is left without the column of days
    ''' between the dates that the job added to it.</summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub Mnu_StratifyAgingTwoFlds_DeletesTheDaysColumnFromTheSourceSheet(viaELambda As Boolean)
        Dim a As New AddIn({"Party", "Amount", "InvDate", "DueDate"}, {"Acme", 100, #1/15/2024#, #1/25/2024#}, {"Beta", 250, #2/10/2024#, #3/26/2024#})
        Press(a, "Mnu_StratifyAgingTwoFlds", Sub(f)
                                                    If viaELambda Then
                                                        SolroTix.GlobalVariable1.eLambda_Status = "True"
                                                        SolroTix.GlobalVariable1.eLambda_WorkbookNames.Add(a.Excel.ActiveWorkbook.Name)
                                                        SolroTix.GlobalVariable1.eLambda_WorksheetNames.Add("Sheet1")
                                                    End If
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_Pri_DateFld"), "DueDate")
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_Sec_DateFld"), "InvDate")
                                                    AddIn.Ctl(Of TextBox)(f, "Txt_TF_MinVal").Text = "0"
                                                    AddIn.Ctl(Of TextBox)(f, "Txt_TF_MaxVal").Text = "90"
                                                    AddIn.Ctl(Of TextBox)(f, "Txt_TF_IncVal").Text = "30"
                                                    AddIn.Ctl(Of Button)(f, "buttonFill1").PerformClick()
                                                    Click(f, "buttonOK")
                                                End Sub)
        Assert.Empty(a.Messages)
        Assert.Equal("Party|Amount|InvDate|DueDate|", Row(a.Excel.ActiveWorkbook.Worksheets("Sheet1"), 1, 5))
    End Sub

    ''' <summary>As eLambda runs it on Sheet2 while Sheet1 is active: the days are added to Sheet2 and its strata written,
    ''' and neither sheet keeps the days column.</summary>
    <Fact>
    Public Sub Mnu_StratifyAgingTwoFlds_ViaELambda_AddsTheDaysToTheListedSheet()
        Dim a As New AddIn({"Party", "Amount", "InvDate", "DueDate"}, {"Acme", 100, #1/15/2024#, #1/25/2024#}, {"Beta", 250, #2/10/2024#, #3/26/2024#})
        AddSheet(a, "Sheet2", {New Object() {"Party", "Amount", "InvDate", "DueDate"}, New Object() {"Dell", 100, #1/15/2024#, #1/20/2024#},
                               New Object() {"Echo", 300, #2/1/2024#, #3/15/2024#}})
        Press(a, "Mnu_StratifyAgingTwoFlds", Sub(f)
                                                    SolroTix.GlobalVariable1.eLambda_Status = "True"
                                                    SolroTix.GlobalVariable1.eLambda_WorkbookNames.Add(a.Excel.ActiveWorkbook.Name)
                                                    SolroTix.GlobalVariable1.eLambda_WorksheetNames.Add("Sheet2")
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_Pri_DateFld"), "DueDate")
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_Sec_DateFld"), "InvDate")
                                                    AddIn.Ctl(Of TextBox)(f, "Txt_TF_MinVal").Text = "0"
                                                    AddIn.Ctl(Of TextBox)(f, "Txt_TF_MaxVal").Text = "90"
                                                    AddIn.Ctl(Of TextBox)(f, "Txt_TF_IncVal").Text = "30"
                                                    AddIn.Ctl(Of Button)(f, "buttonFill1").PerformClick()
                                                    Click(f, "buttonOK")
                                                End Sub)
        Assert.Empty(a.Messages)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("3D_AgingTwoFldsStratify")
        Assert.Equal({"Range|Jan 2024|Mar 2024|Grand Total", "Strata 1 >=0 To <=29|5||5", "Strata 2 >=30 To <=59||43|43"},
                     Enumerable.Range(1, 3).Select(Function(r) Row(ws, r, 4)).ToArray())
        Assert.Equal({"Party|Amount|InvDate|DueDate|", "Party|Amount|InvDate|DueDate|"},
                     {"Sheet1", "Sheet2"}.Select(Function(n) Row(a.Excel.ActiveWorkbook.Worksheets(n), 1, 5)).ToArray())
    End Sub

    ''' <summary>Run from Search and Run, which gives Excel nothing back itself, with the same field as primary and
    ''' secondary date (as the dialog opens): the job refuses it and turns Excel's alerts and screen updating back on.</summary>
    <Fact>
    Public Sub Mnu_StratifyAgingTwoFlds_FromSearchAndRun_SameFieldTwice_TurnsAlertsBackOn()
        Dim a As New AddIn({"Party", "Amount", "InvDate", "DueDate"}, {"Acme", 100, #1/15/2024#, #1/25/2024#},
                           {"Beta", 250, #2/10/2024#, #3/26/2024#})
        Dim messages = a.RunFromSearch("Stratify Aging", Sub(f) Click(f, "buttonOK"))
        Assert.Equal({"Primary and Secondary fields are same"}, messages.ToArray())
        Assert.True(a.Excel.DisplayAlerts AndAlso a.Excel.ScreenUpdating)
    End Sub

    ''' <summary>Aging Analysis to this workbook with statistics, in bands of 1000 days and more that no invoice is old
    ''' enough for: the statistics sheet gives every share as 0, not NaN (0 of 0 records).</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_AgingAnalysis_WithNoRecordInAnyBand_WritesSharesOfZero()
        Dim a As New AddIn(Mixed)
        a.RunFromSearch("Aging", Sub(f)
                                     If Not TypeOf f Is SolroTix.Frm_AgingAnalysis Then f.Close() : Return
                                     Dim amounts = AddIn.Ctl(Of ComboBox)(f, "CboAgNumFlds")
                                     Pick(amounts, "Amount")
                                     AddIn.Ctl(Of DateTimePicker)(f, "AgingDate").Value = New Date(2024, 3, 31)
                                     AddIn.Ctl(Of TextBox)(f, "txtResultMinValue").Text = "1000"
                                     AddIn.Ctl(Of TextBox)(f, "txtResultMaxValue").Text = "2000"
                                     AddIn.Ctl(Of TextBox)(f, "txtResultIncrementValue").Text = "500"
                                     AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                                     AddIn.Ctl(Of CheckBox)(f, "Chk_Statistics").Checked = True
                                     AddIn.Ctl(Of RadioButton)(f, "Rb_ExcelSheet").Checked = True ' its location dialog closed: this workbook
                                     Click(f, "buttonOK")
                                 End Sub, "Analysis")
        Assert.Equal("AgingRule-1|0|0|0|0", Row(a.Excel.ActiveWorkbook.Worksheets("Statistics"), 2, 5))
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

    ''' <summary>Adds a sheet of these rows to the add-in's workbook, saves the workbook and makes Sheet1 active again.</summary>
    Private Shared Sub AddSheet(a As AddIn, name As String, rows As Object()())
        Dim wb = a.Excel.ActiveWorkbook
        Dim ws = wb.Worksheets.Add(After:=wb.Worksheets(wb.Worksheets.Count))
        ws.Name = name
        For r = 0 To rows.Length - 1
            For c = 0 To rows(r).Length - 1
                ws.Cells(r + 1, c + 1).Value = rows(r)(c)
            Next
        Next
        wb.Save()
        wb.Worksheets("Sheet1").Activate()
    End Sub

    Private Shared ReadOnly Latest As Object()() = {
        New Object() {"ID", "Name", "Amt"},
        New Object() {1, "A", 100},
        New Object() {2, "B", 200},
        New Object() {3, "C", 300}}
    Private Shared ReadOnly Previous As Object()() = {
        New Object() {"ID", "Name", "Amt"},
        New Object() {1, "A", 100},
        New Object() {2, "B", 250},
        New Object() {3, "C", 300}}

    ''' <summary>Latest (Sheet1) against Previous (sheet Old) by ID: only ID 2 changed (Amt 200 against 250).</summary>
    <Fact>
    Public Sub Mnu_CompareSheet_ListsTheChangedRowAndHighlightsTheChangedCells()
        Dim a As New AddIn(Latest)
        AddSheet(a, "Old", Previous)
        Press(a, "Mnu_CompareSheet", Sub(f)
                                        Pick(AddIn.Ctl(Of ComboBox)(f, "ComboSheetName1"), "Sheet1")
                                        Pick(AddIn.Ctl(Of ComboBox)(f, "ComboSheetName2"), "Old")
                                        AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Clb_IndexField"), "ID")
                                        AddIn.Ctl(Of RadioButton)(f, "RB_DisplayNewSheet").Checked = True
                                        AddIn.Ctl(Of CheckBox)(f, "Chk_ChangedHighlight").Checked = True
                                        AddIn.Ctl(Of RadioButton)(f, "RadioRed").Checked = True
                                        AddIn.Ctl(Of RadioButton)(f, "Radio1").Checked = True
                                        Click(f, "Btn_OK")
                                    End Sub)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("Compare Changes")
        Assert.Equal({"2", "B", "200", "2", "B", "250"}, Enumerable.Range(1, 6).Select(Function(c) CStr(ws.Cells(2, c).Value)).ToArray())
        Assert.Null(ws.Cells(3, 1).Value)
        Assert.Equal({1, 1, -4142}, {CInt(ws.Cells(2, 3).Interior.Pattern), CInt(ws.Cells(2, 6).Interior.Pattern), CInt(ws.Cells(2, 2).Interior.Pattern)}) ' filled: xlSolid
    End Sub

    <Fact>
    Public Sub Mnu_CompareSheet_WithNoIdentifyOption_AsksForAMode()
        Dim a As New AddIn(Latest)
        AddSheet(a, "Old", Previous)
        Press(a, "Mnu_CompareSheet", Sub(f)
                                        Pick(AddIn.Ctl(Of ComboBox)(f, "ComboSheetName1"), "Sheet1")
                                        Pick(AddIn.Ctl(Of ComboBox)(f, "ComboSheetName2"), "Old")
                                        AddIn.Ctl(Of RadioButton)(f, "RB_DisplayNewSheet").Checked = True
                                        For Each c In {"Chk_ChangedHighlight", "Chk_UnChangedHighlight", "Chk_AddComments", "Chk_ExtractListOfChanges"}
                                            AddIn.Ctl(Of CheckBox)(f, c).Checked = False
                                        Next
                                        Click(f, "Btn_OK")
                                    End Sub)
        Assert.Equal({"Please select a mode to Identify Changes"}, a.Messages.ToArray())
    End Sub

    Private Shared Function CompareColumns(buyerSeller As Object()(), setup As Action(Of Form)) As AddIn
        Dim a As New AddIn(buyerSeller)
        Press(a, "Mnu_CompareColumns", Sub(f)
                                          setup(f)
                                          AddIn.Ctl(Of RadioButton)(f, "Rb_ExcelSheet").Checked = True
                                          Click(f, "Btn_OK")
                                      End Sub)
        Return a
    End Function

    Private Shared Sub BuyerAgainstSeller(f As Form)
        Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_PrimaryFld"), "Buyer")
        Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SecondaryFld"), "Seller")
        AddIn.Ctl(Of CheckBox)(f, "Chk_Avl_In_Both").Checked = True
    End Sub

    <Fact>
    Public Sub Mnu_CompareColumns_FullyMatched_ListsRowsWhereBothColumnsAgree()
        Dim a = CompareColumns({New Object() {"Buyer", "Seller", "Amt"}, New Object() {"A", "A", 10}, New Object() {"B", "C", 20},
                                New Object() {"C", "C", 30}, New Object() {"D", "E", 40}}, AddressOf BuyerAgainstSeller)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("CompareColumns")
        Assert.Equal({"Buyer|Seller|Amt", "A|A|10", "C|C|30", "||"},
                     Enumerable.Range(1, 4).Select(Function(r) String.Join("|", Enumerable.Range(1, 3).Select(Function(c) CStr(ws.Cells(r, c).Value)))).ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_CompareColumns_Messages_NoPrimaryField_And_NoMatchingRow()
        Dim rows = {New Object() {"Buyer", "Seller"}, New Object() {"A", "B"}, New Object() {"B", "C"}}
        Assert.Equal({"Please select primary field"}, CompareColumns(rows, Sub(f) AddIn.Ctl(Of CheckBox)(f, "Chk_Avl_In_Both").Checked = True).Messages.ToArray())
        Assert.Equal({"No Records Found"}, CompareColumns(rows, AddressOf BuyerAgainstSeller).Messages.ToArray())
    End Sub

    Private Shared Function Row(ws As Object, r As Integer, cols As Integer) As String
        Return String.Join("|", Enumerable.Range(1, cols).Select(Function(c) CStr(ws.Cells(r, c).Value)))
    End Function

    Private Shared Function ValueAnalysis(match As Boolean) As AddIn
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 100}, {"Bolt", 250}, {"Core", 1000})
        AddSheet(a, "Old", {New Object() {"Party", "Amount"}, New Object() {"Acme", 100}, New Object() {"Bolt", 200}, New Object() {"Dyne", 5}})
        Press(a, "Mnu_Value_Analysis", Sub(f)
                                           Pick(AddIn.Ctl(Of ComboBox)(f, "cboJoinSecFiles"), "Old")
                                           AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chlb_SelectColumns"), "Party")
                                           AddIn.Ctl(Of ListBox)(f, "lstJoinPriFlds").SelectedItem = "Amount"
                                           AddIn.Ctl(Of ListBox)(f, "lstJoinSecFlds").SelectedItem = "Amount"
                                           If match Then AddIn.Ctl(Of Button)(f, "btnEquals").PerformClick()
                                           Click(f, "Btn_OK")
                                       End Sub)
        Return a
    End Function

    ''' <summary>Sheet1 against Old by Party, Amount = Amount: Bolt differs by 50, Core only in Sheet1, Dyne only in Old.</summary>
    <Fact>
    Public Sub Mnu_Value_Analysis_SplitsRowsIntoNotMatchedAndOnlyInOneSheet()
        Dim wb = ValueAnalysis(True).Excel.ActiveWorkbook
        Assert.Equal("Bolt|Bolt|250|200|50|Not Matched", Row(wb.Worksheets("VA_NotMatched"), 2, 6))
        Assert.Equal("Core|1000|OnlyInPrimary", Row(wb.Worksheets("VA_OnlyInPrimary"), 2, 3))
        Assert.Equal("Dyne|5|OnlyInSecondary", Row(wb.Worksheets("VA_OnlyInSecondary"), 2, 3))
    End Sub

    ''' <summary>Same run: only Acme, whose Amount agrees in both sheets, is fully matched.</summary>
    <Fact>
    Public Sub Mnu_Value_Analysis_FullyMatched_ListsOnlyRowsWhoseValuesAgree()
        Dim ws = ValueAnalysis(True).Excel.ActiveWorkbook.Worksheets("VA_FullyMatched")
        Assert.Equal({"Acme|Acme|100|100|0|FullyMatched", "|||||"}, {Row(ws, 2, 6), Row(ws, 3, 6)})
    End Sub

    <Fact>
    Public Sub Mnu_Value_Analysis_WithNoMatchingField_AsksForOne()
        Assert.Equal({"Please set the matching field"}, ValueAnalysis(False).Messages.ToArray())
    End Sub

    Private Shared Function CompareFile(tickSecondary As Boolean, ByRef grid As String()) As AddIn
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 100}, {"Bolt", 250}, {"Acme", 40}, {"Core", 1000})
        AddSheet(a, "Old", {New Object() {"Party", "Amount"}, New Object() {"Acme", 100}, New Object() {"Bolt", 200}, New Object() {"Dyne", 5}})
        Dim rows As String() = Nothing
        Press(a, "Mnu_CompareFile", Sub(f)
                                        Pick(AddIn.Ctl(Of ComboBox)(f, "cboSecondarySheet"), "Old")
                                        Pick(AddIn.Ctl(Of ComboBox)(f, "CboGroupBy"), "Party")
                                        AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "CheckedListBox1"), "Amount")
                                        If tickSecondary Then AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "CheckedListBox2"), "Amount")
                                        Click(f, "Btn_OK")
                                    End Sub, Sub(f)
                                                 rows = GridRows(f)
                                                 f.Close()
                                             End Sub)
        grid = rows
        Return a
    End Function

    ''' <summary>Sheet1 against Old by Party, count and sum of Amount: Acme 2/140 against 1/100, Bolt 1/250 against 1/200,
    ''' Core only in Sheet1, Dyne only in Old.</summary>
    <Fact>
    Public Sub Mnu_CompareFile_CountsAndTotalsEachPartyInBothSheets()
        Dim grid As String() = Nothing
        CompareFile(True, grid)
        Assert.Equal({"Acme|2|1|1|140|100", "Bolt|1|1|0|250|200", "Core|1|0|1|1000|0", "Dyne|0|1|1|0|5"}, grid)
    End Sub

    <Fact>
    Public Sub Mnu_CompareFile_WithNoSecondaryTotalField_AsksForOne()
        Dim grid As String() = Nothing
        Assert.Equal({"Select a numeric field to total in the Secondary file"}, CompareFile(False, grid).Messages.ToArray())
    End Sub

    Private Shared Function CompareMultiple(secondaries As String()) As AddIn
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 100}, {"Bolt", 250}, {"Acme", 40}, {"Core", 1000})
        AddSheet(a, "Old", {New Object() {"Party", "Amount"}, New Object() {"Acme", 100}, New Object() {"Bolt", 200}, New Object() {"Dyne", 5}})
        AddSheet(a, "Older", {New Object() {"Party", "Amount"}, New Object() {"Acme", 90}, New Object() {"Core", 900}})
        Press(a, "Mnu_Compare_ByMultipleFiles", Sub(f)
                                                    Dim sec = AddIn.Ctl(Of CheckedListBox)(f, "cboSecondarySheet")
                                                    AddIn.Tick(sec, secondaries)
                                                    sec.SelectedIndex = 0
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "CboGroupBy"), "Party")
                                                    For Each l In {"CheckedListBox1", "CheckedListBox2"} ' ticked and selected, as a click does
                                                        AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, l), "Amount")
                                                        AddIn.Ctl(Of CheckedListBox)(f, l).SelectedIndex = 0
                                                    Next
                                                    Click(f, "Btn_OK")
                                                End Sub)
        Return a
    End Function

    ''' <summary>Sequential compare by Party of Sheet1 with Old (Comp_1_2) and Old with Older (Comp_2_3): counts, totals and
    ''' the difference of the totals (second minus first).</summary>
    <Fact>
    Public Sub Mnu_Compare_ByMultipleFiles_ComparesEachSheetWithTheNext()
        Dim ws = CompareMultiple({"Old", "Older"}).Excel.ActiveWorkbook.Worksheets("Sequential_Compare")
        Assert.Equal({"Party|Count_Party_1|Count_Party_2|Difference_Count|Total_Amount_1|Total_Amount_2|Difference_Value|Comment",
                      "Acme|2|1|1|140|100|-40|Comp_1_2", "Bolt|1|1|0|250|200|-50|Comp_1_2", "Core|1|0|1|1000|0|-1000|Comp_1_2",
                      "Dyne|0|1|1|0|5|5|Comp_1_2", "Acme|1|1|0|100|90|-10|Comp_2_3", "Bolt|1|0|1|200|0|-200|Comp_2_3",
                      "Dyne|1|0|1|5|0|-5|Comp_2_3", "Core|0|1|1|0|900|900|Comp_2_3"}, Enumerable.Range(1, 9).Select(Function(r) Row(ws, r, 8)).ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_Compare_ByMultipleFiles_WithNoSecondarySheet_AsksForOne()
        Assert.Equal({"Select Secondary sheet"}, CompareMultiple({}).Messages.ToArray())
    End Sub

    ''' <summary>Sheet1 against Old by Party with the primary total field Amount ticked and no secondary total field picked:
    ''' OK says so (it used to do nothing).</summary>
    <Fact>
    Public Sub Mnu_Compare_ByMultipleFiles_WithNoSecondaryTotalPicked_AsksForOne()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 100}, {"Bolt", 250})
        AddSheet(a, "Old", {New Object() {"Party", "Amount"}, New Object() {"Acme", 90}})
        Press(a, "Mnu_Compare_ByMultipleFiles", Sub(f)
                                                    Dim sec = AddIn.Ctl(Of CheckedListBox)(f, "cboSecondarySheet")
                                                    AddIn.Tick(sec, "Old")
                                                    sec.SelectedIndex = 0
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "CboGroupBy"), "Party")
                                                    Dim pri = AddIn.Ctl(Of CheckedListBox)(f, "CheckedListBox1")
                                                    AddIn.Tick(pri, "Amount")
                                                    pri.SelectedIndex = 0
                                                    Click(f, "Btn_OK")
                                                End Sub)
        Assert.Equal({"Select a numeric field to total in the Secondary file"}, a.Messages.ToArray())
    End Sub

    ''' <summary>Base Primary compare by Party of Sheet1 with Old, Amount ticked in both lists; in the primary list the
    ''' highlight was then moved on to Qty (arrow key), which leaves Amount the ticked field: counts and totals of
    ''' Amount.</summary>
    <Fact>
    Public Sub Mnu_Compare_ByMultipleFiles_BasePrimary_TotalsTheTickedFieldWhereverTheHighlightIs()
        Dim a As New AddIn({"Party", "Amount", "Qty"}, {"Acme", 100, 1}, {"Bolt", 250, 2}, {"Acme", 40, 3}, {"Core", 1000, 4})
        AddSheet(a, "Old", {New Object() {"Party", "Amount", "Qty"}, New Object() {"Acme", 100, 5}, New Object() {"Bolt", 200, 6}, New Object() {"Dyne", 5, 7}})
        Press(a, "Mnu_Compare_ByMultipleFiles", Sub(f)
                                                    AddIn.Ctl(Of RadioButton)(f, "Rb_BasePrimary").Checked = True
                                                    Dim sec = AddIn.Ctl(Of CheckedListBox)(f, "cboSecondarySheet")
                                                    AddIn.Tick(sec, "Old")
                                                    sec.SelectedIndex = 0
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "CboGroupBy"), "Party")
                                                    For Each l In {"CheckedListBox1", "CheckedListBox2"} ' selected and ticked, as a click does
                                                        AddIn.Ctl(Of CheckedListBox)(f, l).SelectedItem = "Amount"
                                                        AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, l), "Amount")
                                                    Next
                                                    AddIn.Ctl(Of CheckedListBox)(f, "CheckedListBox1").SelectedItem = "Qty"
                                                    Click(f, "Btn_OK")
                                                End Sub)
        Assert.Empty(a.Messages)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("Pri_Base_Compare")
        Assert.Equal({"Party|Count_Party_1|Count_Party_2|Difference_Count|Total_Amount_1|Total_Amount_2|Difference_Value|Comment",
                      "Acme|2|1|1|140|100|-40|Comp_1_2", "Bolt|1|1|0|250|200|-50|Comp_1_2", "Core|1|0|1|1000|0|-1000|Comp_1_2",
                      "Dyne|0|1|1|0|5|5|Comp_1_2"}, Enumerable.Range(1, 5).Select(Function(r) Row(ws, r, 8)).ToArray())
    End Sub

    ''' <summary>All Combination compare of Sheet1, Old and Older by Party, totalling Amount (ticked in both lists, with no
    ''' item highlighted in the first list and the first in the second): the Amount pair is totalled in every pair of
    ''' sheets (1-2, 2-3, 1-3) whatever item the lists highlight.</summary>
    <Fact>
    Public Sub Mnu_Compare_ByMultipleFiles_AllCombination_TotalsTheTickedPair_WhateverIsHighlighted()
        Dim a As New AddIn({"Party", "Amount", "Qty"}, {"Acme", 100, 1}, {"Bolt", 250, 2}, {"Acme", 40, 3})
        AddSheet(a, "Old", {New Object() {"Party", "Amount", "Qty"}, New Object() {"Acme", 100, 1}, New Object() {"Dyne", 5, 2}})
        AddSheet(a, "Older", {New Object() {"Party", "Amount", "Qty"}, New Object() {"Acme", 90, 4}, New Object() {"Bolt", 900, 5}})
        Press(a, "Mnu_Compare_ByMultipleFiles", Sub(f)
                                                    Dim sec = AddIn.Ctl(Of CheckedListBox)(f, "cboSecondarySheet")
                                                    AddIn.Tick(sec, "Old", "Older")
                                                    sec.SelectedIndex = 0
                                                    AddIn.Ctl(Of RadioButton)(f, "Rb_AllCombination").Checked = True
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "CboGroupBy"), "Party")
                                                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "CheckedListBox1"), "Amount")
                                                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "CheckedListBox2"), "Amount")
                                                    AddIn.Ctl(Of CheckedListBox)(f, "CheckedListBox1").SelectedIndex = -1
                                                    AddIn.Ctl(Of CheckedListBox)(f, "CheckedListBox2").SelectedIndex = 0
                                                    Click(f, "Btn_OK")
                                                End Sub)
        Assert.Empty(a.Messages)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("Combo_Compare")
        Assert.Equal({"Party|Count_Party_1|Count_Party_2|Difference_Count|Total_Amount_1|Total_Amount_2|Difference_Value|Comment",
                      "Acme|2|1|1|140|100|-40|Comp_1_2", "Bolt|1|0|1|250|0|-250|Comp_1_2", "Dyne|0|1|1|0|5|5|Comp_1_2",
                      "Acme|1|1|0|100|90|-10|Comp_2_3", "Dyne|1|0|1|5|0|-5|Comp_2_3", "Bolt|0|1|1|0|900|900|Comp_2_3",
                      "Acme|2|1|1|140|90|-50|Comp_1_3", "Bolt|1|1|0|250|900|650|Comp_1_3"}, Enumerable.Range(1, 9).Select(Function(r) Row(ws, r, 8)).ToArray())
    End Sub

    Private Shared Function Strata(fill As Boolean) As AddIn
        Dim a As New AddIn(Mixed)
        Press(a, "Mnu_StrataAnalysis", Sub(f)
                                           AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cboFieldToStratify"), "Amount")
                                           AddIn.Ctl(Of TextBox)(f, "txtResultMinValue").Text = "0"
                                           AddIn.Ctl(Of TextBox)(f, "txtResultMaxValue").Text = "1000"
                                           AddIn.Ctl(Of TextBox)(f, "txtResultIncrementValue").Text = "500"
                                           If fill Then AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                                           Click(f, "buttonOk")
                                       End Sub)
        Return a
    End Function

    ''' <summary>Amounts 100, 250, 40, 1000, 60 in strata of 500: four (sum 450) in 0-499, one (1000) in 1000; 500-999 is empty.</summary>
    <Fact>
    Public Sub Mnu_StrataAnalysis_CountsAndSumsEachStratum()
        Dim ws = Strata(True).Excel.ActiveWorkbook.Worksheets("Strata_Analysis_RowWise")
        Assert.Equal("Strata 1 >=0 to <= 499|4|80|450", Row(ws, 2, 4))
        Assert.Equal("Strata 3 >=1000 to <= 1000|1|20|1000", Row(ws, 3, 4))
        Assert.Equal(31.03, CDbl(ws.Cells(2, 5).Value), 2)
        Assert.Null(ws.Cells(4, 1).Value)
    End Sub

    <Fact>
    Public Sub Mnu_StrataAnalysis_WithNoIntervals_AsksForThem()
        Assert.Equal({"Please fill the Intervals"}, Strata(False).Messages.ToArray())
    End Sub

    Private Shared Function Mis3D(summarize As Boolean, Optional newBook As String = Nothing) As AddIn
        Dim a As New AddIn(Mixed)
        Press(a, "Mnu_MIS_3D", Sub(f)
                                   Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_PrimaryFld"), "Party")
                                   Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_DateFld"), "InvDate")
                                   If summarize Then AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_SummarizedFlds"), "Amount")
                                   If newBook IsNot Nothing Then
                                       AddIn.Ctl(Of CheckBox)(f, "Chk_Monthly").Checked = True
                                       AddIn.Ctl(Of RadioButton)(f, "Rb_NewWorkbook").Checked = True
                                       AddIn.Ctl(Of TextBox)(f, "Txt_ExistingLocation").Text = IO.Path.GetTempPath().TrimEnd("/"c)
                                       AddIn.Ctl(Of TextBox)(f, "Txt_TempName").Text = newBook
                                   End If
                                   Click(f, "buttonOK")
                               End Sub)
        Return a
    End Function

    ''' <summary>Amount by Party and day (the form's default Day of Year break-up), with row and column totals.</summary>
    <Fact>
    Public Sub Mnu_MIS_3D_PivotsTheSummarizedFieldByPartyAndDay()
        Dim ws = Mis3D(True).Excel.ActiveWorkbook.Worksheets("MIS_3D_Days")
        Assert.Equal({"Party|5-Jan|10-Feb|20-Feb|1-Mar|15-Mar|Grand Total", "Acme|100||40|||140", "Bolt||250|||60|310", "Core||||1000||1000",
                      "Grand Total|100|250|40|1000|60|1450"}, Enumerable.Range(1, 5).Select(Function(r) Row(ws, r, 7)).ToArray())
    End Sub

    ''' <summary>As eLambda runs it on a listed sheet that is not the active one: the days come from that sheet.</summary>
    <Fact>
    Public Sub Mnu_MIS_3D_ViaELambda_PivotsTheListedSheet()
        Dim a As New AddIn(Mixed)
        AddSheet(a, "Later", {New Object() {"Party", "Region", "Amount", "Qty", "InvDate"}, New Object() {"Dyne", "West", 70, 1, New Date(2024, 2, 1)},
                              New Object() {"Eon", "East", 30, 2, New Date(2024, 3, 1)}})
        Try
            Press(a, "Mnu_MIS_3D", Sub(f)
                                       SolroTix.GlobalVariable1.eLambda_Status = "True"
                                       SolroTix.GlobalVariable1.eLambda_WorkbookNames = New ArrayList From {a.Excel.ActiveWorkbook.Name}
                                       SolroTix.GlobalVariable1.eLambda_WorksheetNames = New ArrayList From {"Later"}
                                       Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_PrimaryFld"), "Party")
                                       Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_DateFld"), "InvDate")
                                       AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_SummarizedFlds"), "Amount")
                                       Click(f, "buttonOK")
                                   End Sub)
        Finally
            SolroTix.GlobalVariable1.eLambda_Status = "False"
        End Try
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("MIS_3D_Days")
        Assert.Equal({"Party|1-Feb|1-Mar|Grand Total", "Dyne|70||70", "Eon||30|30"}, Enumerable.Range(1, 3).Select(Function(r) Row(ws, r, 4)).ToArray())
    End Sub

    ''' <summary>Saved to a new workbook: its result sheets are copied, together, into one new workbook saved under the
    ''' given name, and the source keeps its name and its data sheet.</summary>
    <Fact>
    Public Sub Mnu_MIS_3D_ToANewWorkbook_SavesTheResultSheetsThere()
        Dim name = "mis3d_" & Guid.NewGuid().ToString("N")
        Dim a = Mis3D(True, name)
        Dim src = a.Excel.Workbooks(1)
        Dim saved = a.Excel.Workbooks.Open(IO.Path.Combine(IO.Path.GetTempPath(), name & ".xlsx"))
        Assert.Equal({"MIS_3D_Monthly", "MIS_3D_Days"}, saved.Worksheets.Cast(Of Object)().Select(Function(w) CStr(w.Name)).ToArray())
        Assert.Equal("Acme|100||40|||140", Row(saved.Worksheets("MIS_3D_Days"), 2, 7))
        Assert.StartsWith("job_", src.Name)
        Assert.Equal({"Sheet1"}, src.Worksheets.Cast(Of Object)().Select(Function(w) CStr(w.Name)).ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_MIS_3D_WithNoSummarizedField_AsksForOne()
        Assert.Equal({"Please Select Summarized Field to perform this function."}, Mis3D(False).Messages.ToArray())
    End Sub

    Private Shared Function StratifyNumeric(badStratum As Boolean) As AddIn
        Dim a As New AddIn(Mixed)
        Press(a, "Mnu_StratifyNumeric", Sub(f)
                                            Pick(AddIn.Ctl(Of ComboBox)(f, "cboFieldToStratify"), "Amount")
                                            Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_DateFld"), "InvDate")
                                            AddIn.Ctl(Of TextBox)(f, "txtResultMinValue").Text = "0"
                                            AddIn.Ctl(Of TextBox)(f, "txtResultMaxValue").Text = "1000"
                                            AddIn.Ctl(Of TextBox)(f, "txtResultIncrementValue").Text = "500"
                                            AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                                            If badStratum Then AddIn.Ctl(Of DataGridView)(f, "dgIntervals").Rows(0).Cells(0).Value = "low"
                                            Click(f, "buttonOk")
                                        End Sub)
        Return a
    End Function

    ''' <summary>Amount in strata of 500, summed by month of InvDate: 0-499 has Jan 100, Feb 250+40, Mar 60; 1000 has Mar 1000.</summary>
    <Fact>
    Public Sub Mnu_StratifyNumeric_SumsEachStratumByMonth()
        Dim ws = StratifyNumeric(False).Excel.ActiveWorkbook.Worksheets("3D_NumericStratify")
        Assert.Equal({"Range|Feb 2024|Jan 2024|Mar 2024|Grand Total", "Strata 1 >=0 To <=499|290|100|60|450", "Strata 3 >=1000 To <=1000|||1000|1000",
                      "Grand Total|290|100|1060|1450"}, Enumerable.Range(1, 4).Select(Function(r) Row(ws, r, 5)).ToArray())
    End Sub

    ''' <summary>As eLambda runs it on Sheet2 while Sheet1 is active, with the percentages ticked: the shares are of Sheet2's
    ''' own 2 rows and 400, not of Sheet1's 5 rows and 1450.</summary>
    <Fact>
    Public Sub Mnu_StratifyNumeric_ViaELambda_TakesSharesOfTheListedSheetsTotals()
        Dim a As New AddIn(Mixed)
        AddSheet(a, "Sheet2", {New Object() {"Party", "Region", "Amount", "Qty", "InvDate"},
                               New Object() {"Dell", "West", 100, 1, New Date(2024, 1, 10)}, New Object() {"Echo", "West", 300, 2, New Date(2024, 1, 20)}})
        Press(a, "Mnu_StratifyNumeric", Sub(f)
                                            SolroTix.GlobalVariable1.eLambda_Status = "True"
                                            SolroTix.GlobalVariable1.eLambda_WorkbookNames.Add(a.Excel.ActiveWorkbook.Name)
                                            SolroTix.GlobalVariable1.eLambda_WorksheetNames.Add("Sheet2")
                                            Pick(AddIn.Ctl(Of ComboBox)(f, "cboFieldToStratify"), "Amount")
                                            Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_DateFld"), "InvDate")
                                            AddIn.Ctl(Of TextBox)(f, "txtResultMinValue").Text = "0"
                                            AddIn.Ctl(Of TextBox)(f, "txtResultMaxValue").Text = "1000"
                                            AddIn.Ctl(Of TextBox)(f, "txtResultIncrementValue").Text = "500"
                                            AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                                            AddIn.Ctl(Of DataGridView)(f, "DataGridView1").Rows(0).Cells(3).Value = True
                                            Click(f, "buttonOk")
                                        End Sub)
        Dim shares = SolroTix.GlobalVariable1.cDs.Tables(0).Rows.Cast(Of Data.DataRow)().
            Select(Function(r) CDbl(r("PercentageOfCount_Amount")) & "|" & CDbl(r("PercentageOfAmount")))
        Assert.Equal({"100|100"}, shares)
    End Sub

    <Fact>
    Public Sub Mnu_StratifyNumeric_WithATextStratum_AsksForNumbers()
        Assert.Equal({"Please enter numeric values for stratums"}, StratifyNumeric(True).Messages.ToArray())
    End Sub

    ''' <summary>From Search and Run, whose dispatcher (unlike the ribbon button) does not turn them back on after the
    ''' dialog, a text stratum ends the job with Excel's alerts and screen updating on again.</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_StratifyNumeric_WithATextStratum_TurnsAlertsBackOn()
        Dim a As New AddIn(Mixed)
        Dim messages = a.RunFromSearch("Stratify Numeric", Sub(f)
                                                               Pick(AddIn.Ctl(Of ComboBox)(f, "cboFieldToStratify"), "Amount")
                                                               Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_DateFld"), "InvDate")
                                                               AddIn.Ctl(Of TextBox)(f, "txtResultMinValue").Text = "0"
                                                               AddIn.Ctl(Of TextBox)(f, "txtResultMaxValue").Text = "1000"
                                                               AddIn.Ctl(Of TextBox)(f, "txtResultIncrementValue").Text = "500"
                                                               AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                                                               AddIn.Ctl(Of DataGridView)(f, "dgIntervals").Rows(0).Cells(0).Value = "low"
                                                               Click(f, "buttonOk")
                                                           End Sub, "Analysis")
        Assert.Equal({"Please enter numeric values for stratums"}, messages.ToArray())
        Assert.True(a.Excel.DisplayAlerts AndAlso a.Excel.ScreenUpdating)
    End Sub

    Private Shared Function StratifyAging(intervals As String, ByRef grid As String()) As AddIn
        Dim a As New AddIn(Mixed)
        Dim rows As String() = Nothing
        Press(a, "Mnu_StratifyAging", Sub(f)
                                          Pick(AddIn.Ctl(Of ComboBox)(f, "cboDateField"), "InvDate")
                                          Pick(AddIn.Ctl(Of ComboBox)(f, "cboAmountField"), "Amount")
                                          AddIn.Ctl(Of TextBox)(f, "txtIntervals").Text = intervals
                                          AddIn.Ctl(Of DateTimePicker)(f, "dtpAgingDate").Value = New Date(2024, 3, 31)
                                          Click(f, "buttonOk")
                                      End Sub, Sub(f)
                                                   rows = AddIn.Ctl(Of DataGridView)(f, "DataGridView1").Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
                                                       Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value)))).ToArray()
                                                   f.Close()
                                               End Sub)
        grid = rows
        Return a
    End Function

    ''' <summary>Ages on 31 Mar 2024: 15 Mar = 16 days, 1 Mar = 30, 20 Feb = 40, 10 Feb = 50, 5 Jan = 86; count and sum by period and month.</summary>
    <Fact>
    Public Sub Mnu_StratifyAging_CountsAndSumsEachAgingPeriodByMonth()
        Dim grid As String() = Nothing
        StratifyAging("0,30,60,90", grid)
        Assert.Equal({"Period 1 >=0 To <=30|Mar 2024|1|60", "Period 2 >=30 To <=60|Feb 2024|2|290", "Period 2 >=30 To <=60|Mar 2024|1|1000",
                      "Period 3 >=60 To <=90|Jan 2024|1|100"}, grid)
    End Sub

    <Fact>
    Public Sub Mnu_StratifyAging_WithOneInterval_AsksForIntervals()
        Dim grid As String() = Nothing
        Assert.Equal({"Please Provide Aging Intervals"}, StratifyAging("30", grid).Messages.ToArray())
    End Sub

    Private Shared Function MisB(tick As Boolean, ByRef grid As String()) As AddIn
        Dim a As New AddIn(Mixed)
        Dim rows As String() = Nothing
        Press(a, "Mnu_MisB", Sub(f)
                                 Pick(AddIn.Ctl(Of ComboBox)(f, "cboMISDate"), "InvDate")
                                 Dim l = AddIn.Ctl(Of CheckedListBox)(f, "lstSelFlds")
                                 If tick Then AddIn.Tick(l, "Amount")
                                 l.SelectedIndex = 1 ' the list's own SelectedIndexChanged fills the Count/Sum grid
                                 l.SelectedIndex = 0
                                 AddIn.Ctl(Of RadioButton)(f, "Chk_Month").Checked = True
                                 Click(f, "buttonOK")
                             End Sub, Sub(f)
                                          rows = AddIn.Ctl(Of DataGridView)(f, "DataGridView1").Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
                                              Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Take(5).Select(Function(c) CStr(c.Value)))).ToArray()
                                          f.Close()
                                      End Sub)
        grid = rows
        Return a
    End Function

    ''' <summary>Months of InvDate: Jan 1 row (100), Feb 2 rows (250+40), Mar 2 rows (1000+60), with count percentages.</summary>
    <Fact>
    Public Sub Mnu_MisB_CountsAndSumsTheFieldByMonth()
        Dim grid As String() = Nothing
        MisB(True, grid)
        Assert.Equal({"Jan|2024|1|20|100", "Feb|2024|2|40|290", "Mar|2024|2|40|1060"}, grid)
    End Sub

    ''' <summary>Under a condition whose rows leave the ticked Fee blank (a null total): the months still come, with no
    ''' share of the sum.</summary>
    <Fact>
    Public Sub Mnu_MisB_FieldBlankInTheFilteredRows_StillCountsByMonth()
        Dim a As New AddIn({"Party", "Amount", "Fee", "InvDate"}, {"Acme", 100, 5, New Date(2024, 1, 5)}, {"Bolt", 250, Nothing, New Date(2024, 2, 10)},
                           {"Bolt", 60, Nothing, New Date(2024, 3, 15)})
        Dim rows As String() = Nothing
        Press(a, "Mnu_MisB", Sub(f)
                                 Pick(AddIn.Ctl(Of ComboBox)(f, "cboMISDate"), "InvDate")
                                 Dim l = AddIn.Ctl(Of CheckedListBox)(f, "lstSelFlds")
                                 AddIn.Tick(l, "Fee")
                                 l.SelectedIndex = 1 ' fills the Count/Sum grid
                                 l.SelectedIndex = 0
                                 AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "[Party] = 'Bolt'"
                                 AddIn.Ctl(Of RadioButton)(f, "Chk_Month").Checked = True
                                 Click(f, "buttonOK")
                             End Sub, Sub(f)
                                          rows = AddIn.Ctl(Of DataGridView)(f, "DataGridView1").Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
                                              Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Take(6).Select(Function(c) Convert.ToString(c.Value)))).ToArray()
                                          f.Close()
                                      End Sub)
        Assert.True(rows IsNot Nothing, String.Join("|", a.Messages))
        Assert.Equal({"Feb|2024|1|50||", "Mar|2024|1|50||"}, rows)
    End Sub

    <Fact>
    Public Sub Mnu_MisB_WithNoFieldTicked_AsksForOne()
        Dim grid As String() = Nothing
        Assert.Equal({"Please select a field"}, MisB(False, grid).Messages.ToArray())
    End Sub

    Private Shared ReadOnly Entries As Object()() = {
        New Object() {"Source", "Ref", "Amount"},
        New Object() {"Bank", "R1", 100}, New Object() {"Bank", "R2", 200},
        New Object() {"Ledger", "R1", 100}, New Object() {"Ledger", "R2", 250}, New Object() {"Ledger", "R3", 5}}

    ''' <summary>Entries on Sheet1 (plus a second sheet, as the job needs more than one); the extract step splits them by Source.</summary>
    Private Shared Function Entered() As AddIn
        Dim a As New AddIn(Entries)
        AddSheet(a, "Other", {New Object() {"X"}, New Object() {1}})
        Return a
    End Function

    ''' <summary>Answers the extract step: the Source values to split into sheets, then the primary and secondary of them.</summary>
    Private Shared Function Extract(values As String(), primary As String, secondary As String) As Action(Of Form)
        Return Sub(f)
                   Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_ActiveSheetFlds"), "Source")
                   Dim l = AddIn.Ctl(Of CheckedListBox)(f, "Chlb_ExtractData")
                   AddIn.Tick(l, values)
                   l.SelectedIndex = 0 ' the list's SelectedIndexChanged offers the ticked values as sheets
                   Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_PrimarySheet"), primary)
                   Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SecondarySheet"), secondary)
                   Click(f, "buttonOK")
               End Sub
    End Function

    ''' <summary>Bank against Ledger by Ref: R1 and R2 in both, R3 only in Ledger.</summary>
    <Fact>
    Public Sub Mnu_CompareNColumn_ExtractsTwoSheetsAndMatchesThemByRef()
        Dim a = Entered()
        Press(a, "Mnu_CompareNColumn", Extract({"Bank", "Ledger"}, "Bank", "Ledger"),
              Sub(f)
                  MatchOn(f, "Ledger", "Ref", "Ref")
                  AddIn.Ctl(Of CheckBox)(f, "Chk_BothTables").Checked = True
                  AddIn.Ctl(Of CheckBox)(f, "Chk_Secondary").Checked = True
                  AddIn.Ctl(Of RadioButton)(f, "Rb_ExcelSheet").Checked = True
                  Click(f, "buttonOK")
              End Sub)
        Dim wb = a.Excel.ActiveWorkbook
        Assert.Equal("Bank|R1|100", Row(wb.Worksheets("Bank"), 2, 3))
        Assert.Equal({"p_Source|p_Ref|p_Amount|s_Source|s_Ref|s_Amount", "Bank|R1|100|Ledger|R1|100", "Bank|R2|200|Ledger|R2|250", "|||||"},
                     Enumerable.Range(1, 4).Select(Function(r) Row(wb.Worksheets("JF_BothTableMatch"), r, 6)).ToArray())
        Assert.Equal("Ledger|R3|5", Row(wb.Worksheets("JF_OnlyInSecondary"), 2, 3))
    End Sub

    <Fact>
    Public Sub Mnu_CompareNColumn_WithNothingToExtract_AsksForTwoValues()
        Dim a = Entered()
        Press(a, "Mnu_CompareNColumn", Extract({}, "Bank", "Ledger"))
        Assert.Equal({"Please select two data to extract"}, a.Messages.ToArray())
    End Sub

    ''' <summary>Chooses the secondary sheet and the field of each list, then presses the = button.</summary>
    Private Shared Sub MatchOn(f As Form, secondary As String, primaryField As String, secondaryField As String)
        Pick(AddIn.Ctl(Of ComboBox)(f, "cboJoinSecFiles"), secondary)
        AddIn.Ctl(Of ListBox)(f, "lstJoinPriFlds").SelectedItem = primaryField
        AddIn.Ctl(Of ListBox)(f, "lstJoinSecFlds").SelectedItem = secondaryField
        AddIn.Ctl(Of Button)(f, "btnEquals").PerformClick()
    End Sub

    ''' <summary>Ref (text) matched on Ledger, then the secondary sheet changed to Codes, whose Ref is a number: Bank's
    ''' Amount matches it, as the type of Codes' own Ref is looked up, not Ledger's.</summary>
    <Fact>
    Public Sub Mnu_CompareNColumn_AnotherSecondarySheet_TypesItsOwnField()
        Dim a = Entered()
        AddSheet(a, "Codes", {New Object() {"Ref"}, New Object() {7}})
        Dim matched As String() = Nothing
        Press(a, "Mnu_CompareNColumn", Extract({"Bank", "Ledger"}, "Bank", "Ledger"),
              Sub(f)
                  MatchOn(f, "Ledger", "Ref", "Ref")
                  MatchOn(f, "Codes", "Amount", "Ref")
                  matched = AddIn.Ctl(Of ListBox)(f, "lstJoinMatchingFlds").Items.Cast(Of Object)().Select(Function(x) CStr(x)).ToArray()
                  f.Close()
              End Sub)
        Assert.Empty(a.Messages)
        Assert.Equal({"[Bank$].[Amount] = [Codes$].[Ref]"}, matched)
    End Sub

    ''' <summary>Two options into the existing workbook: "Only in primary" finds nothing (R1 and R2 are both in Ledger),
    ''' so its own new sheet says "No Record Found".</summary>
    <Fact>
    Public Sub Mnu_CompareNColumn_TwoOptions_AnOptionWithNoRows_SaysSoOnItsOwnSheet()
        Dim a = Entered()
        Press(a, "Mnu_CompareNColumn", Extract({"Bank", "Ledger"}, "Bank", "Ledger"),
              Sub(f)
                  MatchOn(f, "Ledger", "Ref", "Ref")
                  AddIn.Ctl(Of CheckBox)(f, "Chk_BothTables").Checked = True
                  AddIn.Ctl(Of CheckBox)(f, "Chk_Primary").Checked = True
                  AddIn.Ctl(Of RadioButton)(f, "Rb_ExcelSheet").Checked = True
                  AddIn.Ctl(Of RadioButton)(f, "Rb_ExistingWorkbook").Checked = True
                  Click(f, "buttonOK")
              End Sub)
        Dim wb = a.Excel.ActiveWorkbook
        Assert.Empty(a.Messages)
        Assert.Equal("No Record Found", Row(wb.Worksheets("JF_OnlyPrimary"), 1, 1))
        Assert.Equal("Bank|R1|100|Ledger|R1|100", Row(wb.Worksheets("JF_BothTableMatch"), 2, 6))
        Assert.Equal("Bank|R1|100", Row(wb.Worksheets("Bank"), 2, 3))
    End Sub

    ''' <summary>Entries of three (or four) sources, split by the extract step into one sheet each.</summary>
    Private Shared Function EnteredFour() As AddIn
        Dim a As New AddIn({"Source", "Ref", "Amount"}, {"Bank", "R1", 100}, {"Bank", "R2", 200}, {"Ledger", "R1", 100}, {"Ledger", "R2", 250},
                           {"Ledger", "R3", 5}, {"Cash", "R1", 100}, {"Cash", "R4", 7}, {"Card", "R1", 100}, {"Card", "R2", 9})
        AddSheet(a, "Other", {New Object() {"X"}, New Object() {1}})
        Return a
    End Function

    Private Shared Function ExtractMultiple(values As String(), Optional files As String = Nothing) As Action(Of Form)
        Return Sub(f)
                   If files IsNot Nothing Then AddIn.Ctl(Of RadioButton)(f, files).Checked = True
                   Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_ActiveSheetFlds"), "Source")
                   Dim l = AddIn.Ctl(Of CheckedListBox)(f, "Chlb_ExtractData")
                   AddIn.Tick(l, values)
                   l.SelectedIndex = 0 ' the list's SelectedIndexChanged offers the ticked values as sheets
                   Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_PrimarySheet"), "Bank")
                   Click(f, "buttonOK")
               End Sub
    End Function

    ''' <summary>Bank, Ledger and Cash matched by Ref: only R1 is in all three.</summary>
    Private Shared Sub MatchThree(f As Form)
        JoinSheets(f, False, "Ref", "Ref", "Ref")
        AddIn.Ctl(Of CheckBox)(f, "Chk_MatchBothTable").Checked = True
        Click(f, "buttonOK")
    End Sub

    Private Shared Function GridRows(f As Form) As String()
        Return AddIn.Ctl(Of DataGridView)(f, "DataGridView1").Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
            Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value)))).ToArray()
    End Function

    <Fact>
    Public Sub Mnu_CompareNColumnMultiple_ShowsTheRefMatchedInAllThreeSheets()
        Dim a = EnteredFour()
        Dim grid As String() = Nothing
        Press(a, "Mnu_CompareNColumnMultiple", ExtractMultiple({"Bank", "Ledger", "Cash"}), AddressOf MatchThree, Sub(f)
                                                                                                                     grid = GridRows(f)
                                                                                                                     f.Close()
                                                                                                                 End Sub)
        Assert.Equal({"Bank|R1|100|Ledger|R1|100|Cash|R1|100"}, grid)
    End Sub

    <Fact>
    Public Sub Mnu_CompareNColumn4Files_ShowsTheRefMatchedInAllFourSheets()
        Dim a = EnteredFour()
        Dim grid As String() = Nothing
        Press(a, "Mnu_CompareNColumn4Files", ExtractMultiple({"Bank", "Ledger", "Cash", "Card"}),
              Sub(f)
                  JoinSheets(f, True, "Ref", "Ref", "Ref", "Ref")
                  AddIn.Ctl(Of CheckBox)(f, "Chk_MatchBothTable").Checked = True
                  Click(f, "buttonOK")
              End Sub, Sub(f)
                           grid = GridRows(f)
                           f.Close()
                       End Sub)
        Assert.Equal({"Bank|R1|100|Ledger|R1|100|Cash|R1|100|Card|R1|100"}, grid)
    End Sub

    ''' <summary>The combined button: the extract step's Three option leads to the three-sheet compare.</summary>
    <Fact>
    Public Sub Mnu_Compare_N_Column_WithThreeFiles_ShowsTheRefMatchedInAllThreeSheets()
        Dim a = EnteredFour()
        Dim grid As String() = Nothing
        Press(a, "Mnu_Compare_N_Column", ExtractMultiple({"Bank", "Ledger", "Cash"}, "Rb_ByThreeFiles"), AddressOf MatchThree,
              Sub(f)
                  grid = GridRows(f)
                  f.Close()
              End Sub)
        Assert.Equal({"Bank|R1|100|Ledger|R1|100|Cash|R1|100"}, grid)
    End Sub

    <Fact>
    Public Sub Mnu_CompareNColumnMultiple_WithNoPrimarySheet_AsksForIt()
        Dim a = EnteredFour()
        Press(a, "Mnu_CompareNColumnMultiple", Sub(f)
                                                   Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_ActiveSheetFlds"), "Source")
                                                   AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chlb_ExtractData"), "Bank")
                                                   Click(f, "buttonOK")
                                               End Sub)
        Assert.Equal({"Please select primary sheet"}, a.Messages.ToArray())
    End Sub

    ''' <summary>Chooses Ledger, Cash (and Card) and the field of each list, then presses the = button.</summary>
    Private Shared Sub JoinSheets(f As Form, four As Boolean, ParamArray fields As String())
        Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SecSht"), "Ledger")
        Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_3WaySht"), "Cash")
        If four Then Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_4thSht"), "Card")
        Dim lists = {"Lst_PriFld", "Lst_SecFld", "Lst_3WayFld", "Lst_4thWayFld"}
        For i = 0 To fields.Length - 1
            AddIn.Ctl(Of ListBox)(f, lists(i)).SelectedItem = fields(i)
        Next
        AddIn.Ctl(Of Button)(f, "Btn_Equal1").PerformClick()
    End Sub

    ''' <summary>Fully matched ticked with another option writes the sheets' results into the workbook; the fully
    ''' matched sheet carries the fourth sheet's fields too, as the same option run alone shows them.</summary>
    <Fact>
    Public Sub Mnu_CompareNColumn4Files_FullyMatchedWithAnotherOption_KeepsTheFourthSheetsFields()
        Dim a = EnteredFour()
        Press(a, "Mnu_CompareNColumn4Files", ExtractMultiple({"Bank", "Ledger", "Cash", "Card"}),
              Sub(f)
                  JoinSheets(f, True, "Ref", "Ref", "Ref", "Ref")
                  AddIn.Ctl(Of CheckBox)(f, "Chk_MatchBothTable").Checked = True
                  AddIn.Ctl(Of CheckBox)(f, "Chk_AllInPrimary").Checked = True
                  Click(f, "buttonOK")
              End Sub)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("All_Matched_Records")
        Assert.Equal({"p_Source|p_Ref|p_Amount|s_Source|s_Ref|s_Amount|t_Source|t_Ref|t_Amount|f_Source|f_Ref|f_Amount",
                      "Bank|R1|100|Ledger|R1|100|Cash|R1|100|Card|R1|100"}, {Row(ws, 1, 12), Row(ws, 2, 12)})
    End Sub

    ''' <summary>A second press of = with other fields lists only the new condition, not the two run together.</summary>
    <Fact>
    Public Sub Mnu_CompareNColumn4Files_SecondConditionPress_ListsOnlyTheNewCondition()
        Dim a = EnteredFour()
        Dim conditions As String() = Nothing
        Press(a, "Mnu_CompareNColumn4Files", ExtractMultiple({"Bank", "Ledger", "Cash", "Card"}),
              Sub(f)
                  JoinSheets(f, True, "Ref", "Ref", "Ref", "Ref")
                  JoinSheets(f, True, "Amount", "Amount", "Amount", "Amount")
                  conditions = AddIn.Ctl(Of ListBox)(f, "Lst_Condition").Items.Cast(Of Object)().Select(Function(x) CStr(x)).ToArray()
                  f.Close()
              End Sub)
        Assert.Equal({"pf.[Amount] = sf.[Amount] AND pf.[Amount] = tf.[Amount] AND pf.[Amount] = ff.[Amount]"}, conditions)
    End Sub

    ''' <summary>A text key in the first two sheets against a number field in the third is a type mismatch.</summary>
    <Fact>
    Public Sub Mnu_CompareNColumnMultiple_ThirdFieldOfAnotherType_IsAMismatch()
        Dim a = EnteredFour()
        Dim conditions As Integer = -1
        Press(a, "Mnu_CompareNColumnMultiple", ExtractMultiple({"Bank", "Ledger", "Cash"}),
              Sub(f)
                  JoinSheets(f, False, "Ref", "Ref", "Amount")
                  conditions = AddIn.Ctl(Of ListBox)(f, "Lst_Condition").Items.Count
                  f.Close()
              End Sub)
        Assert.Equal({"Selected fields Data type mismatch"}, a.Messages.ToArray())
        Assert.Equal(0, conditions)
    End Sub

    Private Shared ReadOnly Postings As Object()() = {
        New Object() {"Party", "Amount", "Posted"},
        New Object() {"A", 10, New Date(2024, 1, 5)}, New Object() {"B", 20, New Date(2024, 1, 20)}, New Object() {"C", 30, New Date(2024, 2, 3)},
        New Object() {"D", 40, New Date(2024, 2, 25)}, New Object() {"E", 50, New Date(2024, 3, 10)}, New Object() {"F", 60, New Date(2024, 3, 30)},
        New Object() {"G", 70, New Date(2024, 4, 12)}, New Object() {"H", 80, New Date(2024, 4, 29)}, New Object() {"I", 90, New Date(2024, 5, 15)},
        New Object() {"J", 100, New Date(2024, 5, 31)}, New Object() {"K", 110, New Date(2024, 6, 10)}, New Object() {"L", 120, New Date(2024, 6, 30)}}

    ''' <summary>Runs By Period on Posted and Amount: for each ageing date given, fills the intervals 0 to 180 by the
    ''' increment and adds the period; then OK.</summary>
    Private Shared Function ByPeriod(increment As String, ParamArray agingDates As Date()) As AddIn
        Dim a As New AddIn(Postings)
        Press(a, "Mnu_By_Period", Sub(f)
                                      f.BeginInvoke(New Action(Sub()
                                                                   For Each d In agingDates
                                                                       AddIn.Ctl(Of DateTimePicker)(f, "AgingDate").Value = d
                                                                       AddIn.Ctl(Of TextBox)(f, "txtResultMaxValue").Text = "180"
                                                                       AddIn.Ctl(Of TextBox)(f, "txtResultIncrementValue").Text = increment
                                                                       AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                                                                       AddIn.Ctl(Of Button)(f, "Btn_Add").PerformClick()
                                                                   Next
                                                                   If agingDates.Length = 0 Then
                                                                       AddIn.Ctl(Of TextBox)(f, "txtResultIncrementValue").Text = increment
                                                                       AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                                                                   End If
                                                                   AddIn.Ctl(Of Button)(f, "buttonOK").PerformClick()
                                                                   If f.Visible Then f.Close()
                                                               End Sub))
                                  End Sub)
        Return a
    End Function

    ''' <summary>Days from Posted to 30 Jun 2024: L 0, K 20, J 30, I 46 (0-60: 4 rows, 420); H 62, G 79, F 92, E 112 (60-120:
    ''' 260); D 125, C 148, B 162, A 177 (120-180: 100). To 31 Mar 2024: F 1, E 21, D 35, C 57 (0-60: 180); B 71, A 86
    ''' (60-120: 30); G..L come after it (below 0: 6 rows, 570). Shares of the total 780; the two runs side by side, P_ and S_.</summary>
    <Fact>
    Public Sub Mnu_By_Period_CountsAndSumsEachAgeingPeriodForTwoAgeingDates()
        Dim a = ByPeriod("60", New Date(2024, 6, 30), New Date(2024, 3, 31))
        Dim wb = a.Excel.ActiveWorkbook
        Dim ws = wb.Worksheets("Period_Analysis")
        Assert.Equal({"P_Period_Analysis|S_Period_Analysis|P_Cnt_Amount|S_Cnt_Amount|P_Sum_Amount|S_Sum_Amount|P_PercOfAmount|S_PercOfAmount|",
                      "Period 1 >= 0 and < 60|Period 1 >= 0 and < 60|4|4|420|180|53.8461538461538|23.0769230769231|",
                      "Period 2 >= 60 and < 120|Period 2 >= 60 and < 120|4|2|260|30|33.3333333333333|3.84615384615385|",
                      "Period 3 >= 120 and < 180|Period 3 >= 120 and < 180|4|0|100||12.8205128205128||",
                      "Blanks|Blanks|0|0|||||", "Lower Bound < 0|Lower Bound < 0|0|6||570||73.0769230769231|",
                      "Upper Bound >= 180|Upper Bound >= 180|0|0|||||"}, Enumerable.Range(1, 7).Select(Function(r) Row(ws, r, 9)).ToArray())
        Assert.Equal({"Sheet1", "Period_Analysis"}, Enumerable.Range(1, wb.Worksheets.Count).Select(Function(i) CStr(wb.Worksheets(i).Name)).ToArray())
        Assert.Equal({"Period result added successfully.", "Period result added successfully."}, a.Messages.ToArray())
    End Sub

    ''' <summary>The ageing date changed before a field has given the minimum date, whose picker shows no text yet: the
    ''' day span is left empty and nothing is thrown.</summary>
    <Fact>
    Public Sub Mnu_By_Period_AgeingDateChangedBeforeAFieldIsChosen_LeavesTheSpanEmpty()
        Using f As New SolroTix.Frm_ByPeriodAnalysis()
            AddIn.Ctl(Of DateTimePicker)(f, "AgingDate").Value = New Date(2024, 6, 30)
            Assert.Equal("", AddIn.Ctl(Of TextBox)(f, "txtResultMaxValue").Text)
        End Using
    End Sub

    ''' <summary>Import text with formatting, merge cells, on a sheet of 26 columns (the dialog's merge step, which no menu opens
    ''' here): the line under Alpha, with no date, is joined to it in the copy through the helper column AA, and the other
    ''' columns are left as they were.</summary>
    <Fact>
    Public Sub ImportTextWithFormatting_MergeCells_OnASheetOf26Columns_JoinsTheDescriptionLines()
        Dim line = Function(d As Object, text As String) New Object() {d, text}.Concat(Enumerable.Range(3, 24).Select(Function(c) CObj("F" & c))).ToArray()
        Dim a As New AddIn(line("Date", "Desc"), line(1, "Alpha"), line(Nothing, "beta"), line(2, "Gamma"), line(3, "Delta"))
        Using f As New SolroTix.Frm_ImportTextFilesWithFormatting()
            AddIn.Ctl(Of TextBox)(f, "txt_CellAddress").Text = "A1"
            AddIn.Ctl(Of TextBox)(f, "txt_EndRow").Text = "A5"
            AddIn.Ctl(Of ComboBox)(f, "cb_Mergecolumn").Items.Add("Desc")
            AddIn.Ctl(Of ComboBox)(f, "cb_Mergecolumn").SelectedIndex = 0
            AddIn.Ctl(Of ComboBox)(f, "cb_BaseColumn").Items.Add("Date")
            AddIn.Ctl(Of ComboBox)(f, "cb_BaseColumn").SelectedIndex = 0
            f.GetType().GetMethod("MergeMultipleCells", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, Nothing)
        End Using
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("Sheet1_Copy")
        Assert.Equal({"Alpha beta", "Gamma"}, {CStr(ws.Cells(2, 2).Value), CStr(ws.Cells(4, 2).Value)})
        Assert.Equal({"1", "2", "F26", Nothing}, {CStr(ws.Cells(2, 1).Value), CStr(ws.Cells(4, 1).Value), CStr(ws.Cells(2, 26).Value), CStr(ws.Cells(1, 27).Value)})
    End Sub

    ''' <summary>The same in the bank statement mode, whose description and date columns are picked on their own.</summary>
    <Fact>
    Public Sub ImportTextWithFormatting_BankStatementMergeCells_OnASheetOf26Columns_JoinsTheDescriptionLines()
        Dim line = Function(d As Object, text As String) New Object() {d, text}.Concat(Enumerable.Range(3, 24).Select(Function(c) CObj("F" & c))).ToArray()
        Dim a As New AddIn(line("Date", "Desc"), line(1, "Alpha"), line(Nothing, "beta"), line(2, "Gamma"), line(3, "Delta"))
        Using f As New SolroTix.Frm_ImportTextFilesWithFormatting()
            AddIn.Ctl(Of TextBox)(f, "txt_CellAddress").Text = "A1"
            AddIn.Ctl(Of TextBox)(f, "txt_EndRow").Text = "A5"
            AddIn.Ctl(Of ComboBox)(f, "cb_Description").Items.Add("Desc")
            AddIn.Ctl(Of ComboBox)(f, "cb_Description").SelectedIndex = 0
            AddIn.Ctl(Of ComboBox)(f, "cb_SelectDate").Items.Add("Date")
            AddIn.Ctl(Of ComboBox)(f, "cb_SelectDate").SelectedIndex = 0
            f.GetType().GetMethod("MergeMultipleCellsBS", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, Nothing)
        End Using
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("Sheet1_Copy")
        Assert.Equal({"Alpha beta", "Gamma"}, {CStr(ws.Cells(2, 2).Value), CStr(ws.Cells(4, 2).Value)})
        Assert.Equal({"1", "2", "F26", Nothing}, {CStr(ws.Cells(2, 1).Value), CStr(ws.Cells(4, 1).Value), CStr(ws.Cells(2, 26).Value), CStr(ws.Cells(1, 27).Value)})
    End Sub

    ''' <summary>Find and navigate over multiple sheets (a dialog no menu opens here): each checked sheet's cell that holds the
    ''' value is listed with its sheet, heading and address.</summary>
    <Fact>
    Public Sub FindInMultipleSheets_Find_ListsTheMatchOfEachCheckedSheet()
        Dim a As New AddIn(TextOnly)
        Dim rates = a.Excel.ActiveWorkbook.Worksheets.Add(After:=a.Excel.ActiveWorkbook.Worksheets(1))
        rates.Name = "Rates"
        rates.Cells(1, 1).Value = "Party" : rates.Cells(2, 1).Value = "Bolt" : rates.Cells(3, 1).Value = "Acme"
        a.Excel.ActiveWorkbook.Worksheets("Sheet1").Activate()
        Using f As New SolroTix.Frm_FindInMultipleSheets()
            f.Show()
            AddIn.Ctl(Of RadioButton)(f, "Rb_MultipleSheets").Checked = True
            AddIn.Ctl(Of CheckBox)(f, "Chk_SelectAll").Checked = True
            AddIn.Ctl(Of TextBox)(f, "Txt_FindValue").Text = "acme"
            AddIn.Ctl(Of Button)(f, "Btn_Find").PerformClick()
            Assert.Equal({"Sheet1|Party|$A$2|Acme", "Rates|Party|$A$3|Acme"},
                         AddIn.Ctl(Of DataGridView)(f, "dgv_Find").Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value)))).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub Mnu_By_Period_Messages_IncrementAboveMax_And_NoPeriodAdded()
        Assert.Equal({"Please change the increment interval to lesser than max interval", "Please add same period value."},
                     ByPeriod("200").Messages.ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_By_Period_WithNoNumericField_SaysSo()
        Dim a = Run({New Object() {"Party", "Posted"}, New Object() {"A", New Date(2024, 1, 5)}, New Object() {"B", New Date(2024, 2, 5)}}, "Mnu_By_Period")
        Assert.Equal({"No Numeric Field Available."}, a.Messages.ToArray())
    End Sub

    ''' <summary>Bank, Ledger and Cash by Ref with one "only in" option ticked; the result window's rows (Nothing if none shows).</summary>
    Private Shared Function OnlyInThree(opt As String, ByRef grid As String()) As AddIn
        Dim a = EnteredFour()
        Dim rows As String() = Nothing
        Press(a, "Mnu_CompareNColumnMultiple", ExtractMultiple({"Bank", "Ledger", "Cash"}),
              Sub(f)
                  JoinSheets(f, False, "Ref", "Ref", "Ref")
                  AddIn.Ctl(Of CheckBox)(f, opt).Checked = True
                  Click(f, "buttonOK")
              End Sub, Sub(f)
                           rows = GridRows(f)
                           f.Close()
                       End Sub)
        grid = rows
        Return a
    End Function

    ''' <summary>Ledger has R1, R2 (both in Bank) and R3 (in neither Bank nor Cash): only R3 is only in the second sheet.
    ''' No fourth sheet is chosen, so none takes part.</summary>
    <Fact>
    Public Sub Mnu_CompareNColumnMultiple_OnlyInSecondSheet_ShowsTheRefNeitherOtherSheetHas()
        Dim grid As String() = Nothing
        Dim a = OnlyInThree("Chk_OnlyInSecondary", grid)
        Assert.Equal({"Ledger|R3|5"}, grid)
        Assert.Empty(a.Messages)
    End Sub

    ''' <summary>Bank's R1 and R2 are both in Ledger: nothing is only in the first sheet.</summary>
    <Fact>
    Public Sub Mnu_CompareNColumnMultiple_OnlyInFirstSheet_WithEveryRefElsewhere_FindsNoRecords()
        Dim grid As String() = Nothing
        Assert.Equal({"No Records Found"}, OnlyInThree("Chk_OnlyInPrimary", grid).Messages.ToArray())
        Assert.Null(grid)
    End Sub

    ''' <summary>Row-wise, the columns of two fields are laid side by side (Cond2) once the header scan passes the empty
    ''' header cells to the right of the result.</summary>
    <Fact>
    Public Sub Mnu_StrataAnalysis_TwoFieldsRowWise_PairsTheirColumns()
        Dim a As New AddIn(Mixed)
        Press(a, "Mnu_StrataAnalysis", Sub(f)
                                           AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cboFieldToStratify"), "Amount", "Qty")
                                           AddIn.Ctl(Of TextBox)(f, "txtResultMinValue").Text = "0"
                                           AddIn.Ctl(Of TextBox)(f, "txtResultMaxValue").Text = "1000"
                                           AddIn.Ctl(Of TextBox)(f, "txtResultIncrementValue").Text = "500"
                                           AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                                           Click(f, "buttonOk")
                                       End Sub)
        Assert.Equal("Range|Range|Cnt_Amount|Cnt_Qty|PercOfCount_Amount|PercOfCount_Qty|Sum_Amount|Sum_Qty|PercOfSum_Amount|PercOfSum_Qty",
                     Row(a.Excel.ActiveWorkbook.Worksheets("Strata_Analysis_RowWise"), 1, 10))
    End Sub

    ''' <summary>0 to 490 in steps of 10 is exactly 50 strata, which the cap of 50 keeps.</summary>
    <Fact>
    Public Sub Mnu_StrataAnalysis_FillKeepsExactlyFiftyStrata()
        Dim a As New AddIn(Mixed)
        Dim rows = 0
        Press(a, "Mnu_StrataAnalysis", Sub(f)
                                           AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cboFieldToStratify"), "Amount")
                                           AddIn.Ctl(Of TextBox)(f, "txtResultMinValue").Text = "0"
                                           AddIn.Ctl(Of TextBox)(f, "txtResultMaxValue").Text = "490"
                                           AddIn.Ctl(Of TextBox)(f, "txtResultIncrementValue").Text = "10"
                                           AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                                           rows = AddIn.Ctl(Of DataGridView)(f, "dgIntervals").Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow)
                                           f.Close()
                                       End Sub)
        Assert.Empty(a.Messages)
        Assert.Equal(50, rows)
    End Sub

    ''' <summary>Compare by Amt, then by ID: Amt is offered again among the fields of both sheets.</summary>
    <Fact>
    Public Sub Mnu_CompareFile_ChangingTheCompareByField_OffersTheEarlierOneAgain()
        Dim a As New AddIn(Latest)
        AddSheet(a, "Old", Previous)
        Dim fields = ""
        Press(a, "Mnu_CompareFile", Sub(f)
                                        Pick(AddIn.Ctl(Of ComboBox)(f, "CboGroupBy"), "Amt")
                                        Pick(AddIn.Ctl(Of ComboBox)(f, "CboGroupBy"), "ID")
                                        fields = String.Join(",", AddIn.Ctl(Of CheckedListBox)(f, "Chk_PrimaryShtFlds").Items.Cast(Of Object)()) & "|" &
                                                 String.Join(",", AddIn.Ctl(Of CheckedListBox)(f, "Chk_SecondaryShtFlds").Items.Cast(Of Object)())
                                        f.Close()
                                    End Sub)
        Assert.Equal("Name,Amt|Amt", fields)
    End Sub

    ''' <summary>Result Options ticked, then its dialog cancelled: the box is unticked and the % of difference choices
    ''' are offered again.</summary>
    <Fact>
    Public Sub Mnu_CompareFile_CancelledResultOptions_OfferThePercentChoicesAgain()
        Dim a As New AddIn(Latest)
        AddSheet(a, "Old", Previous)
        Dim state = ""
        Press(a, "Mnu_CompareFile", Sub(f)
                                        Dim options = AddIn.Ctl(Of CheckBox)(f, "Chk_ResultOptions")
                                        GetType(CheckBox).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(options, {EventArgs.Empty})
                                        Dim perc = AddIn.Ctl(Of CheckBox)(f, "Chk_PercDiff_Primary")
                                        Dim page As Control = perc
                                        Do Until TypeOf page Is TabPage : page = page.Parent : Loop
                                        AddIn.Ctl(Of TabControl)(f, "Tab_Main").SelectedTab = CType(page, TabPage)
                                        state = options.Checked & "|" & perc.Visible & "|" & AddIn.Ctl(Of CheckBox)(f, "Chk_PercDiff_Secondary").Visible
                                        f.Close()
                                    End Sub, Sub(o) o.BeginInvoke(New Action(Sub() AddIn.Ctl(Of Button)(o, "Btn_Cancel").PerformClick())))
        Assert.Equal("False|True|True", state)
    End Sub

    ''' <summary>Multiple tab: a workbook chosen from the folder is closed again once its sheets are listed; its sheet
    ''' "Old", copied in as "Old (2)" beside this workbook's own "Old", gives that copy's headers (Amount, Party), not those
    ''' of this workbook's "Old".</summary>
    <Fact>
    Public Sub Mnu_CompareFile_MultipleTab_ClosesTheChosenWorkbookAndReadsItsCopiedSheet()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 100})
        AddSheet(a, "Old", {New Object() {"Party", "Amount"}, New Object() {"Acme", 100}})
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Dim other = a.Excel.Workbooks.Add()
        other.ActiveSheet.Name = "Old"
        other.ActiveSheet.Cells(1, 1).Value = "Amount" : other.ActiveSheet.Cells(1, 2).Value = "Party"
        other.SaveAs(IO.Path.Combine(dir, "other.xlsx"))
        other.Close()
        Dim books = 0, fields As String() = Nothing
        Press(a, "Mnu_CompareFile", Sub(f)
                                        f.GetType().GetField("xDirect", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(f, dir & "/")
                                        Dim wbList = AddIn.Ctl(Of ComboBox)(f, "Chlb_MultipleWorkbook")
                                        wbList.Items.Add("other.xlsx")
                                        Pick(wbList, "other.xlsx")
                                        books = a.Excel.Workbooks.Count
                                        Pick(AddIn.Ctl(Of ComboBox)(f, "Mul_cboSecondarySheet"), "Old")
                                        fields = AddIn.Ctl(Of CheckedListBox)(f, "Chk_SecondaryShtFlds").Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToArray()
                                        Click(f, "Btn_Cancel")
                                    End Sub)
        Assert.Empty(a.Messages)
        Assert.Equal(1, books)
        Assert.Equal({"Amount", "Party"}, fields)
    End Sub

    ''' <summary>As eLambda runs it on a listed sheet that is not the active one: the rows come from that sheet.</summary>
    <Fact>
    Public Sub Mnu_CompareColumns_ViaELambda_ComparesTheListedSheet()
        Dim a As New AddIn({"Buyer", "Seller"}, {"A", "A"}, {"B", "C"})
        AddSheet(a, "Later", {New Object() {"Buyer", "Seller"}, New Object() {"X", "X"}, New Object() {"Y", "Z"}})
        Try
            Press(a, "Mnu_CompareColumns", Sub(f)
                                              SolroTix.GlobalVariable1.eLambda_Status = "True"
                                              SolroTix.GlobalVariable1.eLambda_WorkbookNames = New ArrayList From {a.Excel.ActiveWorkbook.Name}
                                              SolroTix.GlobalVariable1.eLambda_WorksheetNames = New ArrayList From {"Later"}
                                              BuyerAgainstSeller(f)
                                              AddIn.Ctl(Of RadioButton)(f, "Rb_ExcelSheet").Checked = True
                                              Click(f, "Btn_OK")
                                          End Sub)
        Finally
            SolroTix.GlobalVariable1.eLambda_Status = "False"
        End Try
        Assert.Equal("X|X", Row(a.Excel.ActiveWorkbook.Worksheets("CompareColumns"), 2, 2))
    End Sub

    ''' <summary>Run from Search and Run, which gives Excel nothing back itself, with no row where Buyer and Seller
    ''' agree: the job says so and turns Excel's alerts and screen updating back on.</summary>
    <Fact>
    Public Sub Mnu_CompareColumns_FromSearchAndRun_NoMatchingRow_TurnsAlertsBackOn()
        Dim a As New AddIn({"Buyer", "Seller"}, {"A", "B"}, {"B", "C"})
        Dim messages = a.RunFromSearch("Columns", Sub(f)
                                                      BuyerAgainstSeller(f)
                                                      AddIn.Ctl(Of RadioButton)(f, "Rb_ExcelSheet").Checked = True
                                                      Click(f, "Btn_OK")
                                                  End Sub)
        Assert.Equal({"No Records Found"}, messages.ToArray())
        Assert.True(a.Excel.DisplayAlerts AndAlso a.Excel.ScreenUpdating)
    End Sub

End Class
