Imports System.Windows.Forms
Imports Xunit

''' <summary>Jobs of the ribbon group Investigate, second half, run through the add-in as the ribbon joins them.</summary>
Public Class Investigate2Tests

    ''' <summary>A wait window left open by an earlier job would take this test's first answer: closed first.</summary>
    Public Sub New()
        WINCER_PF.processThread.Close()
    End Sub

    Private Shared Function Book() As AddIn
        Return New AddIn({"Party", "Region", "Amount"}, {"Acme", "North", 100}, {"Beta", "South", 200},
                         {"Acme", "South", 50}, {"Gamma", "North", 75})
    End Function

    ''' <summary>The worksheet whose name starts with the text (result sheets get a suffix when the name is taken).</summary>
    Private Shared Function SheetNamed(a As AddIn, prefix As String) As Object
        For Each ws In a.Excel.ActiveWorkbook.Worksheets
            If CStr(ws.Name).StartsWith(prefix, StringComparison.OrdinalIgnoreCase) Then Return ws
        Next
        Throw New Xunit.Sdk.XunitException("no sheet " & prefix & ": " & String.Join("|", a.Messages))
    End Function

    Private Shared Sub Pick(combo As ComboBox, text As String)
        combo.SelectedIndex = combo.Items.Cast(Of Object)().ToList().FindIndex(Function(i) i.ToString() = text)
    End Sub

    ''' <summary>Clicks the button after the answer returns, so that the message boxes it shows are answered too
    ''' (a click made inside the answer holds the harness's timer while its message box waits), then closes the form if the
    ''' job left it open.</summary>
    Private Shared Sub Click(f As Form, name As String)
        f.BeginInvoke(New Action(Sub()
                                     AddIn.Ctl(Of Button)(f, name).PerformClick()
                                     If f.Visible Then f.Close() ' a form left open by an error message
                                 End Sub))
    End Sub

    ''' <summary>The book with a second sheet "Rates" (first row the header), saved, Sheet1 active.</summary>
    Private Shared Function TwoSheets(ParamArray rows As Object()()) As AddIn
        Return WithSheet(Book(), "Rates", rows)
    End Function

    ''' <summary>The add-in's book with a sheet of that name (first row the header) added after the last, saved, Sheet1 active.</summary>
    Private Shared Function WithSheet(a As AddIn, name As String, ParamArray rows As Object()()) As AddIn
        Dim wb = a.Excel.ActiveWorkbook
        Dim ws = wb.Worksheets.Add(After:=wb.Worksheets(wb.Worksheets.Count))
        ws.Name = name
        For r = 0 To rows.Length - 1
            For c = 0 To rows(r).Length - 1
                ws.Cells(r + 1, c + 1).Value = rows(r)(c)
            Next
        Next
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        Return a
    End Function

    ''' <summary>Answers the dialog of that name even when another window (left open by an earlier job) was given
    ''' this answer; the answers after it (ResultGrid) leave the dialog alone.</summary>
    ''' <summary>Answers the job's dialog even when a wait window (left open by an earlier job) was given this answer.</summary>
    Private Shared Function Answer(act As Action(Of Form)) As Action(Of Form)
        Return Sub(f)
                   Dim d = If(f.Name <> "", f, Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Visible AndAlso x.Name <> "" AndAlso x.GetType().Name <> "MessageBoxForm"))
                   If d IsNot Nothing Then act(d)
               End Sub
    End Function

    Private Shared Function Dialog(name As String, act As Action(Of Form)) As Action(Of Form)
        Return Sub(f)
                   Dim d = If(f.Name = name, f, Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Name = name))
                   If d IsNot Nothing Then d.BeginInvoke(New Action(Sub() act(d)))
               End Sub
    End Function

    <Fact>
    Public Sub Mnu_JoinFiles_MatchFromBothAddsTheSecondarySheetsColumns()
        Dim a = TwoSheets({"Party", "Rate"}, {"Acme", 1.5}, {"Beta", 2})
        a.YesAnswers = 1 ' the second file has unique values
        a.Press("Mnu_JoinFiles",
                Sub(f)
                    Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SecFile"), "Rates")
                    AddIn.Ctl(Of ListBox)(f, "lst_PriFld").SelectedItem = "Party"
                    AddIn.Ctl(Of ListBox)(f, "lst_SecFld").SelectedItem = "Party"
                    AddIn.Ctl(Of Button)(f, "Btn_Eql").PerformClick()
                    AddIn.Ctl(Of CheckBox)(f, "Chk_MatchBothTabl").Checked = True
                    Click(f, "Btn_Ok")
                End Sub)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets(2)
        Assert.Equal({"p_Party", "p_Region", "p_Amount", "Rates_Party", "Rates_Rate"}, Enumerable.Range(1, 5).Select(Function(c) CStr(ws.Cells(1, c).Value)).ToArray())
        Assert.Equal({"Acme|100|1.5", "Beta|200|2", "Acme|50|1.5"}, Enumerable.Range(2, 3).Select(Function(r) ws.Cells(r, 1).Value & "|" & ws.Cells(r, 3).Value & "|" & ws.Cells(r, 5).Value).ToArray())
        Assert.Null(ws.Cells(5, 1).Value)
    End Sub

    ''' <summary>All records in primary, checked alone: every primary row with the secondary sheet's columns (blank where
    ''' no secondary row matches).</summary>
    <Fact>
    Public Sub Mnu_JoinFiles_AllRecordsInPrimaryAloneAddsTheSecondarySheetsColumns()
        Dim a = TwoSheets({"Party", "Rate"}, {"Acme", 1.5}, {"Beta", 2})
        a.YesAnswers = 1 ' the second file has unique values
        a.Press("Mnu_JoinFiles",
                Sub(f)
                    Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SecFile"), "Rates")
                    AddIn.Ctl(Of ListBox)(f, "lst_PriFld").SelectedItem = "Party"
                    AddIn.Ctl(Of ListBox)(f, "lst_SecFld").SelectedItem = "Party"
                    AddIn.Ctl(Of Button)(f, "Btn_Eql").PerformClick()
                    AddIn.Ctl(Of CheckBox)(f, "Chk_AllPriFile").Checked = True
                    Click(f, "Btn_Ok")
                End Sub)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets(2)
        Assert.Equal({"p_Party", "p_Region", "p_Amount", "Rates_Party", "Rates_Rate"}, Enumerable.Range(1, 5).Select(Function(c) CStr(ws.Cells(1, c).Value)).ToArray())
        Assert.Equal({"Acme|100|1.5", "Beta|200|2", "Acme|50|1.5", "Gamma|75|"}, Enumerable.Range(2, 4).Select(Function(r) ws.Cells(r, 1).Value & "|" & ws.Cells(r, 3).Value & "|" & ws.Cells(r, 5).Value).ToArray())
    End Sub

    ''' <summary>Search and Run's "Join Files" opens the join dialog the ribbon opens (FrmJoinFiles1, whose OK joins).</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_JoinFilesJoinsTheSheetsLikeTheRibbonButton()
        Dim a = TwoSheets({"Party", "Rate"}, {"Acme", 1.5}, {"Beta", 2})
        Dim sw = Diagnostics.Stopwatch.StartNew()
        While sw.ElapsedMilliseconds < 8000 ' the add-in's start-up work rebuilds the function list
            Application.DoEvents() : Threading.Thread.Sleep(50)
        End While
        a.Press("Mnu_SearchAndRun")
        Dim s = Application.OpenForms.OfType(Of SolroTix.Frm_Search_and_Run_eCAAT_BI_TS)().Single()
        Dim g = AddIn.Ctl(Of DataGridView)(s, "DGVResults1")
        AddIn.Ctl(Of TextBox)(s, "Txt_FunctionName").Text = "Join"
        g.ClearSelection()
        g.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Function").Value) = "Join Files").Selected = True
        Dim answered = False
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick,
            Sub()
                For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x IsNot s).ToList()
                    If Not TypeOf f Is SolroTix.FrmJoinFiles1 Then
                        If f.Name <> "" OrElse f.GetType().Name = "MessageBoxForm" Then f.Close() ' any other dialog or message (not the wait window)
                        Continue For
                    End If
                    If answered Then Continue For
                    answered = True
                    f.BeginInvoke(New Action(Sub()
                                                 Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SecFile"), "Rates")
                                                 AddIn.Ctl(Of ListBox)(f, "lst_PriFld").SelectedItem = "Party"
                                                 AddIn.Ctl(Of ListBox)(f, "lst_SecFld").SelectedItem = "Party"
                                                 AddIn.Ctl(Of Button)(f, "Btn_Eql").PerformClick()
                                                 AddIn.Ctl(Of CheckBox)(f, "Chk_MatchBothTabl").Checked = True
                                                 Click(f, "Btn_Ok")
                                             End Sub))
                Next
            End Sub
        timer.Start()
        Try
            AddIn.Ctl(Of Button)(s, "Btn_Run").PerformClick()
        Finally
            timer.Stop()
            s.Close()
        End Try
        Assert.True(answered)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets(2)
        Assert.Equal({"p_Party", "p_Region", "p_Amount", "Rates_Party", "Rates_Rate"}, Enumerable.Range(1, 5).Select(Function(c) CStr(ws.Cells(1, c).Value)).ToArray())
        Assert.Equal({"Acme|100|1.5", "Beta|200|2", "Acme|50|1.5"}, Enumerable.Range(2, 3).Select(Function(r) ws.Cells(r, 1).Value & "|" & ws.Cells(r, 3).Value & "|" & ws.Cells(r, 5).Value).ToArray())
    End Sub

    ''' <summary>The numeric stratum on quantities 1 to 4: the increment offered is one tenth of the range but at least 1,
    ''' so Fill lays one stratum a quantity.</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_NumericStratumOfASmallRangeFillsStrataOfOne()
        Dim a As New AddIn({"Party", "Qty"}, {"Acme", 1}, {"Beta", 4}, {"Gamma", 2}, {"Delta", 3})
        Dim increment As String = Nothing
        Dim strata As New List(Of String)
        a.RunFromSearch("Stratify Numeric", Sub(f)
                               Pick(AddIn.Ctl(Of ComboBox)(f, "cboFieldToStratify"), "Qty")
                               increment = AddIn.Ctl(Of TextBox)(f, "txtResultIncrementValue").Text
                               AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                               For Each row As DataGridViewRow In AddIn.Ctl(Of DataGridView)(f, "dgIntervals").Rows
                                   If Not row.IsNewRow Then strata.Add(row.Cells(0).Value & "-" & row.Cells(1).Value)
                               Next
                               f.Close()
                           End Sub)
        Assert.Equal("1", increment)
        Assert.Equal({"1-1", "2-2", "3-3", "4-4"}, strata.ToArray())
    End Sub

    ''' <summary>The numeric stratum to a new workbook, with a condition no quantity meets: no result sheet is copied, so
    ''' nothing is saved as the new workbook and the source workbook keeps its name.</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_NumericStratumToANewWorkbookWithNoResultLeavesTheSourceItsName()
        Dim a As New AddIn({"Party", "Qty"}, {"Acme", 1}, {"Beta", 4}, {"Gamma", 2}, {"Delta", 3})
        Dim source = CStr(a.Excel.ActiveWorkbook.FullName)
        Dim name = "Strata_" & Guid.NewGuid().ToString("N")
        a.RunFromSearch("Stratify Numeric", Sub(f)
                               If f.Name = "Frm_ExcelSheet_Location" Then
                                   AddIn.Ctl(Of RadioButton)(f, "Rb_NewWorkbook").Checked = True
                                   AddIn.Ctl(Of TextBox)(f, "Txt_ExistingLocation").Text = IO.Path.GetTempPath().TrimEnd("/"c)
                                   AddIn.Ctl(Of TextBox)(f, "Txt_TempName").Text = name
                                   AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                                   Return
                               End If
                               Pick(AddIn.Ctl(Of ComboBox)(f, "cboFieldToStratify"), "Qty")
                               Pick(AddIn.Ctl(Of ComboBox)(f, "cboFieldToTotal"), "Qty")
                               AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                               AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "[Qty] > 100"
                               AddIn.Ctl(Of RadioButton)(f, "Rb_ExcelSheet").Checked = True ' opens the sheet-location dialog
                               Click(f, "buttonOk")
                           End Sub)
        Assert.Equal(name & ".xlsx", SolroTix.GlobalVariable1.WB_Name) ' the job got past its checks to the export
        Assert.Equal(source, CStr(a.Excel.ActiveWorkbook.FullName))
        Assert.False(IO.File.Exists(IO.Path.Combine(IO.Path.GetTempPath(), name & ".xlsx")))
    End Sub

    <Fact>
    Public Sub Mnu_JoinAndCompute2Files_TotalsBothSheetsByTheCompareField()
        Dim a = TwoSheets({"Party", "Paid"}, {"Acme", 120}, {"Beta", 200}, {"Delta", 9})
        a.Press("Mnu_JoinAndCompute2Files",
                Sub(f)
                    Pick(AddIn.Ctl(Of ComboBox)(f, "cboSecondarySheet"), "Rates")
                    Pick(AddIn.Ctl(Of ComboBox)(f, "CboGroupBy"), "Party")
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "CheckedListBox1"), "Amount")
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "CheckedListBox2"), "Paid")
                    Click(f, "Btn_OK")
                End Sub)
        Dim ws = SheetNamed(a, "JoinAndCompute2Files")
        Dim rows = Enumerable.Range(1, 6).Select(Function(r) ws.Cells(r, 1).Value & "|" & ws.Cells(r, 2).Value & "|" & ws.Cells(r, 3).Value).ToArray()
        ' matched parties, then those only in the primary sheet, then those only in the secondary sheet
        Assert.Equal({"Party|Pri_Amount|Sec_Paid", "Acme|150|120", "Beta|200|200", "Gamma|75|", "Delta||9", "||"}, rows)
    End Sub

    ''' <summary>A secondary sheet whose name the provider quotes (here for its hyphen) still lists its fields.</summary>
    <Fact>
    Public Sub Mnu_JoinAndCompute2Files_QuotedSecondarySheetNameListsItsFields()
        Dim a = TwoSheets({"Party", "Paid"}, {"Acme", 120}, {"Beta", 200}, {"Delta", 9})
        a.Excel.ActiveWorkbook.Worksheets("Rates").Name = "Rates-Q1"
        a.Excel.ActiveWorkbook.Save()
        a.Press("Mnu_JoinAndCompute2Files",
                Sub(f)
                    Pick(AddIn.Ctl(Of ComboBox)(f, "cboSecondarySheet"), "Rates-Q1")
                    Pick(AddIn.Ctl(Of ComboBox)(f, "CboGroupBy"), "Party")
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "CheckedListBox1"), "Amount")
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "CheckedListBox2"), "Paid")
                    Click(f, "Btn_OK")
                End Sub)
        Dim ws = SheetNamed(a, "JoinAndCompute2Files")
        Assert.Equal({"Party|Pri_Amount|Sec_Paid", "Acme|150|120", "Beta|200|200"},
                     Enumerable.Range(1, 3).Select(Function(r) ws.Cells(r, 1).Value & "|" & ws.Cells(r, 2).Value & "|" & ws.Cells(r, 3).Value).ToArray())
    End Sub

    ''' <summary>A computed field typed in brackets is also computed for the keys found in one sheet only.</summary>
    <Fact>
    Public Sub Mnu_JoinAndCompute2Files_BracketedComputedFieldIsComputedForEveryKey()
        Dim a = TwoSheets({"Party", "Paid"}, {"Acme", 120}, {"Beta", 200}, {"Delta", 9})
        a.Press("Mnu_JoinAndCompute2Files",
                Sub(f)
                    Pick(AddIn.Ctl(Of ComboBox)(f, "cboSecondarySheet"), "Rates")
                    Pick(AddIn.Ctl(Of ComboBox)(f, "CboGroupBy"), "Party")
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "CheckedListBox1"), "Amount")
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "CheckedListBox2"), "Paid")
                    AddIn.Ctl(Of TabControl)(f, "Tab_Main").SelectedTab = AddIn.Ctl(Of TabPage)(f, "Compute")
                    AddIn.Ctl(Of TextBox)(f, "Txt_SelectedComputeCond").Text = "(A.Total_Amount - B.Total_Paid)"
                    AddIn.Ctl(Of Button)(f, "Btn_Add").PerformClick()
                    Click(f, "Btn_OK")
                End Sub)
        Dim ws = SheetNamed(a, "JoinAndCompute2Files")
        Dim rows = Enumerable.Range(1, 5).Select(Function(r) ws.Cells(r, 1).Value & "|" & ws.Cells(r, 2).Value & "|" & ws.Cells(r, 3).Value & "|" & ws.Cells(r, 4).Value).ToArray()
        ' zero totals are written as blank cells
        Assert.Equal({"Party|Pri_Amount|Sec_Paid|(Amount-Paid)", "Acme|150|120|30", "Beta|200|200|", "Gamma|75||75", "Delta||9|-9"}, rows)
    End Sub

    <Fact>
    Public Sub Mnu_JoinAndComputeMultiple_TotalsEachAddedSheetBesideThePrimaryTotals()
        Dim a = TwoSheets({"Party", "Paid"}, {"Acme", 120}, {"Beta", 200}, {"Delta", 9})
        Dim none = ResultGrid(New List(Of String))
        a.Press("Mnu_JoinAndComputeMultiple", Dialog("Frm_JoinAndComputeMultipleFiles",
                Sub(f)
                    Dim sec = AddIn.Ctl(Of CheckedListBox)(f, "cboSecondarySheet")
                    sec.SelectedItem = "Rates"
                    AddIn.Tick(sec, "Rates")
                    Pick(AddIn.Ctl(Of ComboBox)(f, "CboGroupBy"), "Party")
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "CheckedListBox2"), "Paid")
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "CheckedListBox1"), "Amount")
                    f.BeginInvoke(New Action(Sub()
                                                 AddIn.Ctl(Of Button)(f, "Btn_Add").PerformClick()
                                                 AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                 If f.Visible Then f.Close()
                                             End Sub))
                End Sub), none, none, none)
        Assert.Contains("Fields added successfully.", a.Messages)
        Dim ws = SheetNamed(a, "JoinAndComputeMultipleFiles")
        ' only the parties found in every sheet
        Assert.Equal({"Party|1_Amount|2_Paid", "Acme|150|120", "Beta|200|200", "||"},
                     Enumerable.Range(1, 4).Select(Function(r) ws.Cells(r, 1).Value & "|" & ws.Cells(r, 2).Value & "|" & ws.Cells(r, 3).Value).ToArray())
    End Sub

    ''' <summary>An Add that fails (the compare field is not in that sheet) gives its message and leaves the next sheet added
    ''' the alias the failed one would have had.</summary>
    <Fact>
    Public Sub Mnu_JoinAndComputeMultiple_FailedAddLeavesTheNextSheetItsAlias()
        Dim a = TwoSheets({"Party", "Paid"}, {"Acme", 120}, {"Beta", 200}, {"Delta", 9})
        Dim wb = a.Excel.ActiveWorkbook
        Dim notes = wb.Worksheets.Add(After:=wb.Worksheets(2))
        notes.Name = "Notes"
        notes.Cells(1, 1).Value = "Name" : notes.Cells(1, 2).Value = "Paid"
        notes.Cells(2, 1).Value = "Acme" : notes.Cells(2, 2).Value = 5
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        Dim none = ResultGrid(New List(Of String))
        a.Press("Mnu_JoinAndComputeMultiple", Dialog("Frm_JoinAndComputeMultipleFiles",
                Sub(f)
                    Dim sec = AddIn.Ctl(Of CheckedListBox)(f, "cboSecondarySheet")
                    Pick(AddIn.Ctl(Of ComboBox)(f, "CboGroupBy"), "Party")
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "CheckedListBox1"), "Amount")
                    sec.SelectedItem = "Notes"
                    AddIn.Tick(sec, "Notes")
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "CheckedListBox2"), "Paid")
                    f.BeginInvoke(New Action(Sub()
                                                 AddIn.Ctl(Of Button)(f, "Btn_Add").PerformClick()
                                                 sec.SelectedItem = "Rates"
                                                 AddIn.Tick(sec, "Rates")
                                                 AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "CheckedListBox2"), "Paid")
                                                 AddIn.Ctl(Of Button)(f, "Btn_Add").PerformClick()
                                                 AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                 If f.Visible Then f.Close()
                                             End Sub))
                End Sub), none, none, none)
        Assert.Equal(1, a.Messages.Where(Function(m) m = "Fields added successfully.").Count())
        Dim ws = SheetNamed(a, "JoinAndComputeMultipleFiles")
        Assert.Equal({"Party|1_Amount|2_Paid", "Acme|150|120", "Beta|200|200", "||"},
                     Enumerable.Range(1, 4).Select(Function(r) ws.Cells(r, 1).Value & "|" & ws.Cells(r, 2).Value & "|" & ws.Cells(r, 3).Value).ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_Link_Analysis_TwoFilesWritesFullyMatchedAndOnlyInPrimarySheets()
        Dim a = TwoSheets({"Party", "Paid"}, {"Acme", 120}, {"Beta", 200}, {"Delta", 9})
        a.Press("Mnu_Link_Analysis",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "Rb_TwoFiles").PerformClick() ' returns when the file selection below is answered
                    AddIn.Ctl(Of CheckBox)(f, "Chk_FullyMatched").Checked = True
                    AddIn.Ctl(Of CheckBox)(f, "Chk_Only_In_Primary").Checked = True
                    AddIn.Ctl(Of RadioButton)(f, "Rb_Details").Checked = True
                    Click(f, "cmdOK")
                End Sub, Sub(f)
                    Pick(AddIn.Ctl(Of ComboBox)(f, "Auto_cboJoinSecFiles"), "Rates")
                    AddIn.Ctl(Of ListBox)(f, "Auto_lstJoinPriFlds").SelectedItem = "Party"
                    AddIn.Ctl(Of ListBox)(f, "Auto_lstJoinSecFlds").SelectedItem = "Party"
                    AddIn.Ctl(Of Button)(f, "Auto_btnEquals").PerformClick()
                    Click(f, "Btn_Ok")
                End Sub)
        Dim rows = Function(ws As Object) Enumerable.Range(1, 5).Select(Function(r) String.Join("|", Enumerable.Range(1, 5).Select(Function(c) CStr(ws.Cells(r, c).Value)))).ToArray()
        Assert.Equal({"p_Party|p_Region|p_Amount|s_Party|s_Paid", "Acme|North|100|Acme|120", "Beta|South|200|Beta|200", "Acme|South|50|Acme|120", "||||"},
                     rows(SheetNamed(a, "Fully_Matched")))
        Assert.Equal({"p_Party|p_Region|p_Amount||", "Gamma|North|75||", "||||", "||||", "||||"}, rows(SheetNamed(a, "Only_In_Primary")))
    End Sub

    ''' <summary>A secondary sheet picked after another one: its own columns are taken, all of them ticked.</summary>
    <Fact>
    Public Sub Mnu_Link_Analysis_TwoFilesTakeTheColumnsOfTheSecondarySheetPickedLast()
        Dim a = TwoSheets({"Party", "Paid"}, {"Acme", 120}, {"Beta", 200}, {"Delta", 9})
        Dim wb = a.Excel.ActiveWorkbook
        Dim notes = wb.Worksheets.Add(After:=wb.Worksheets(2))
        notes.Name = "Notes"
        notes.Cells(1, 1).Value = "Party" : notes.Cells(1, 2).Value = "Note"
        notes.Cells(2, 1).Value = "Acme" : notes.Cells(2, 2).Value = "late"
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        a.Press("Mnu_Link_Analysis",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "Rb_TwoFiles").PerformClick()
                    AddIn.Ctl(Of CheckBox)(f, "Chk_FullyMatched").Checked = True
                    AddIn.Ctl(Of RadioButton)(f, "Rb_Details").Checked = True
                    Click(f, "cmdOK")
                End Sub, Sub(f)
                    Pick(AddIn.Ctl(Of ComboBox)(f, "Auto_cboJoinSecFiles"), "Notes")
                    Pick(AddIn.Ctl(Of ComboBox)(f, "Auto_cboJoinSecFiles"), "Rates")
                    AddIn.Ctl(Of ListBox)(f, "Auto_lstJoinPriFlds").SelectedItem = "Party"
                    AddIn.Ctl(Of ListBox)(f, "Auto_lstJoinSecFlds").SelectedItem = "Party"
                    AddIn.Ctl(Of Button)(f, "Auto_btnEquals").PerformClick()
                    Click(f, "Btn_Ok")
                End Sub)
        Dim ws = SheetNamed(a, "Fully_Matched")
        Assert.Equal({"p_Party|p_Region|p_Amount|s_Party|s_Paid", "Acme|North|100|Acme|120", "Beta|South|200|Beta|200", "Acme|South|50|Acme|120", "||||"},
                     Enumerable.Range(1, 5).Select(Function(r) String.Join("|", Enumerable.Range(1, 5).Select(Function(c) CStr(ws.Cells(r, c).Value)))).ToArray())
    End Sub

    ''' <summary>A secondary sheet whose table starts in column B: its headers are read from there.</summary>
    <Fact>
    Public Sub Mnu_Link_Analysis_TwoFilesTakeASecondarySheetStartingInColumnB()
        Dim a = TwoSheets({Nothing, "Party", "Paid"}, {Nothing, "Acme", 120}, {Nothing, "Beta", 200}, {Nothing, "Delta", 9})
        a.Press("Mnu_Link_Analysis",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "Rb_TwoFiles").PerformClick()
                    AddIn.Ctl(Of CheckBox)(f, "Chk_FullyMatched").Checked = True
                    AddIn.Ctl(Of RadioButton)(f, "Rb_Details").Checked = True
                    Click(f, "cmdOK")
                End Sub, Sub(f)
                    Pick(AddIn.Ctl(Of ComboBox)(f, "Auto_cboJoinSecFiles"), "Rates")
                    AddIn.Ctl(Of ListBox)(f, "Auto_lstJoinPriFlds").SelectedItem = "Party"
                    AddIn.Ctl(Of ListBox)(f, "Auto_lstJoinSecFlds").SelectedItem = "Party"
                    AddIn.Ctl(Of Button)(f, "Auto_btnEquals").PerformClick()
                    Click(f, "Btn_Ok")
                End Sub)
        Assert.Empty(a.Messages)
        Dim ws = SheetNamed(a, "Fully_Matched")
        Assert.Equal({"p_Party|p_Region|p_Amount|s_Party|s_Paid", "Acme|North|100|Acme|120", "Beta|South|200|Beta|200", "Acme|South|50|Acme|120", "||||"},
                     Enumerable.Range(1, 5).Select(Function(r) String.Join("|", Enumerable.Range(1, 5).Select(Function(c) CStr(ws.Cells(r, c).Value)))).ToArray())
    End Sub

    ''' <summary>The two "available in one file only" results, on a plain key column and on a GSTIN one (whose condition
    ''' the file selection leaves with a bracket open).</summary>
    <Theory>
    <InlineData("Party")>
    <InlineData("GSTIN")>
    Public Sub Mnu_Link_Analysis_TwoFilesWritesTheRowsAvailableInOneFileOnly(key As String)
        Dim a = TwoSheets({key, "Paid"}, {"Acme", 120}, {"Delta", 9})
        a.Excel.ActiveWorkbook.Worksheets("Sheet1").Cells(1, 1).Value = key
        a.Excel.ActiveWorkbook.Save()
        a.Press("Mnu_Link_Analysis",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "Rb_TwoFiles").PerformClick()
                    AddIn.Ctl(Of CheckBox)(f, "Chk_Avl_Pri_NotIn_Sec").Checked = True
                    AddIn.Ctl(Of CheckBox)(f, "Chk_Avl_Sec_NotIn_Pri").Checked = True
                    Click(f, "cmdOK")
                End Sub, Sub(f)
                    Pick(AddIn.Ctl(Of ComboBox)(f, "Auto_cboJoinSecFiles"), "Rates")
                    AddIn.Ctl(Of ListBox)(f, "Auto_lstJoinPriFlds").SelectedItem = key
                    AddIn.Ctl(Of ListBox)(f, "Auto_lstJoinSecFlds").SelectedItem = key
                    AddIn.Ctl(Of Button)(f, "Auto_btnEquals").PerformClick()
                    Click(f, "Btn_Ok")
                End Sub)
        Assert.Empty(a.Messages)
        Dim rows = Function(ws As Object) Enumerable.Range(1, 4).Select(Function(r) String.Join("|", Enumerable.Range(1, 3).Select(Function(c) CStr(ws.Cells(r, c).Value)))).ToArray()
        Assert.Equal({"p_" & key & "|p_Region|p_Amount", "Beta|South|200", "Gamma|North|75", "||"}, rows(SheetNamed(a, "Avl_In_Pri")))
        Assert.Equal({"s_" & key & "|s_Paid|", "Delta|9|", "||", "||"}, rows(SheetNamed(a, "Avl_In_Sec")))
    End Sub

    ''' <summary>The grid of the result form (FrmNavigate) as "a|b|c" rows; given to each form after the dialog, as the
    ''' wait window may come before or after the result form.</summary>
    Private Shared Function ResultGrid(found As List(Of String), Optional cols As Integer = 3) As Action(Of Form)
        Return Sub(r)
                   If r.Name = "" Then r.Close() ' a wait window: closed as the harness would, so that it is not left to the next test
                   If Not TypeOf r Is SolroTix.FrmNavigate Then Return
                   Try
                       For Each row As DataGridViewRow In AddIn.Ctl(Of DataGridView)(r, "DataGridView1").Rows
                           If Not row.IsNewRow Then found.Add(String.Join("|", Enumerable.Range(0, Math.Min(cols, row.Cells.Count)).Select(Function(c) CStr(row.Cells(c).Value & ""))))
                       Next
                   Finally
                       r.Close()
                   End Try
               End Sub
    End Function

    <Fact>
    Public Sub Mnu_Totals_ShowsTheRowsOfGroupsWhoseTwoTotalsDiffer()
        Dim a As New AddIn({"Party", "Booked", "Paid", "Dated"}, {"Acme", 100, 100, #1/5/2024#}, {"Beta", 200, 150, #2/5/2024#},
                           {"Acme", 50, 60, #3/5/2024#}, {"Gamma", 75, 75, #4/5/2024#})
        Dim found As New List(Of String)
        Dim res = ResultGrid(found)
        a.Press("Mnu_Totals",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "rb_SingleSheet").Checked = True
                    Pick(AddIn.Ctl(Of ComboBox)(f, "cb_PriCol"), "Booked")
                    Pick(AddIn.Ctl(Of ComboBox)(f, "cb_SecCol"), "Paid")
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstGrpSelFlds"), "Party")
                    AddIn.Ctl(Of RadioButton)(f, "rb_Details").Checked = True
                    Click(f, "btn_Validate")
                End Sub, res, res, res)
        ' Acme 150 / 160 and Beta 200 / 150 differ, Gamma tallies
        Assert.Equal({"Acme|100|100", "Acme|50|60", "Beta|200|150"}, found.ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_Date_ShowsTheSecondaryDatesBeyondThePrimaryPeriod()
        Dim a As New AddIn({"Party", "Invoiced", "Paid"}, {"Acme", #1/5/2024#, #1/20/2024#}, {"Beta", #2/5/2024#, #2/10/2024#},
                           {"Gamma", #3/5/2024#, #4/15/2024#})
        Dim found As New List(Of String)
        Dim res = ResultGrid(found)
        a.Press("Mnu_Date",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "rb_SingleSheet").Checked = True
                    Pick(AddIn.Ctl(Of ComboBox)(f, "cb_PriDateCol"), "Invoiced")
                    Pick(AddIn.Ctl(Of ComboBox)(f, "cb_SecDateCol"), "Paid")
                    AddIn.Ctl(Of CheckBox)(f, "chk_outliers").Checked = True
                    AddIn.Ctl(Of RadioButton)(f, "rb_Details").Checked = True
                    ' the period of the primary dates (the form fills it in itself on Windows; Mono's DateTimePicker.Text cannot parse without a CustomFormat)
                    AddIn.Ctl(Of DateTimePicker)(f, "dtp_PriFrom").Value = #1/5/2024#
                    AddIn.Ctl(Of DateTimePicker)(f, "dtp_PriTo").Value = #3/5/2024#
                    Click(f, "btn_Validate")
                End Sub, res, res, res)
        ' Paid dates outside 5 Jan - 5 Mar 2024: only Gamma's
        Assert.Equal({"Gamma|03/05/2024|04/15/2024"}, found.ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_Date_AnEmptyFirstCheckStillRunsTheNextTickedCheck()
        Dim a As New AddIn({"Party", "Invoiced", "Paid"}, {"Acme", #1/5/2024#, #1/20/2024#}, {"Beta", #2/5/2024#, #2/10/2024#})
        a.Press("Mnu_Date",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "rb_SingleSheet").Checked = True
                    Pick(AddIn.Ctl(Of ComboBox)(f, "cb_PriDateCol"), "Invoiced")
                    Pick(AddIn.Ctl(Of ComboBox)(f, "cb_SecDateCol"), "Paid")
                    AddIn.Ctl(Of CheckBox)(f, "chk_outliers").Checked = True
                    AddIn.Ctl(Of CheckBox)(f, "chk_outliers1").Checked = True
                    AddIn.Ctl(Of RadioButton)(f, "rb_Details").Checked = True
                    AddIn.Ctl(Of DateTimePicker)(f, "dtp_PriFrom").Value = #1/1/2024#
                    AddIn.Ctl(Of DateTimePicker)(f, "dtp_PriTo").Value = #3/1/2024#
                    AddIn.Ctl(Of DateTimePicker)(f, "dtp_SecFrom").Value = #1/10/2024#
                    AddIn.Ctl(Of DateTimePicker)(f, "dtp_SecTo").Value = #3/1/2024#
                    Click(f, "btn_Validate")
                End Sub)
        ' every paid date is inside the primary period; Acme's invoice (5 Jan) is before the secondary one
        Assert.Contains("No Records Found", a.Messages)
        Assert.Equal("Acme", CStr(SheetNamed(a, "Beyond_Avl_In_Sec").Cells(2, 1).Value))
    End Sub

    <Fact>
    Public Sub Mnu_Date_SummaryCountsTheTimesOfOneDayInOneRow()
        Dim a As New AddIn({"Party", "Invoiced", "Paid"}, {"Acme", #1/5/2024#, #4/15/2024 10:00:00 AM#}, {"Beta", #2/5/2024#, #4/15/2024 2:00:00 PM#})
        Dim found As New List(Of String)
        Dim res = ResultGrid(found, 2)
        a.Press("Mnu_Date",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "rb_SingleSheet").Checked = True
                    Pick(AddIn.Ctl(Of ComboBox)(f, "cb_PriDateCol"), "Invoiced")
                    Pick(AddIn.Ctl(Of ComboBox)(f, "cb_SecDateCol"), "Paid")
                    AddIn.Ctl(Of CheckBox)(f, "chk_outliers").Checked = True
                    AddIn.Ctl(Of RadioButton)(f, "rb_Summary").Checked = True
                    AddIn.Ctl(Of DateTimePicker)(f, "dtp_PriFrom").Value = #1/5/2024#
                    AddIn.Ctl(Of DateTimePicker)(f, "dtp_PriTo").Value = #3/5/2024#
                    Click(f, "btn_Validate")
                End Sub, res, res, res)
        ' both paid times fall on 15 Apr 2024: one row, counted twice
        Assert.Equal({"15-Apr-2024|2"}, found.ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_ECE_FilterAndExtract_ShowsEveryRowOfTheVouchersThatHoldTheValue()
        Dim a As New AddIn({"Voucher", "Ledger", "Amount"}, {"V1", "Cash", 100}, {"V1", "Acme", -100}, {"V2", "Bank", 50},
                           {"V2", "Beta", -50}, {"V3", "Cash", 30}, {"V3", "Acme", -30})
        Dim found As New List(Of String)
        Dim res = ResultGrid(found)
        a.Press("Mnu_ECE_FilterAndExtract",
                Sub(f)
                    Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SelectFldToFilter"), "Ledger")
                    AddIn.Ctl(Of ListBox)(f, "Lst_SelectEnterValue").Items.Add("Acme")
                    AddIn.Ctl(Of RadioButton)(f, "Rb_ExactMatch").Checked = True
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chlb_SelectCommonFlds"), "Voucher")
                    AddIn.Ctl(Of RadioButton)(f, "Rb_ResultForm").Checked = True
                    Click(f, "cmdOK")
                End Sub, res, res, res)
        ' Acme is in V1 and V3: both whole vouchers
        Assert.Equal({"V1|Cash|100", "V1|Acme|-100", "V3|Cash|30", "V3|Acme|-30"}, found.ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_ECE_FilterAndExtract_AmountWithThousandsSeparatorFindsItsVouchers()
        Dim a As New AddIn({"Voucher", "Ledger", "Amount"}, {"V1", "Cash", 1000}, {"V1", "Acme", -1000}, {"V2", "Bank", 50},
                           {"V2", "Beta", -50})
        Dim found As New List(Of String)
        Dim res = ResultGrid(found)
        a.Press("Mnu_ECE_FilterAndExtract",
                Sub(f)
                    Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SelectFldToFilter"), "Amount")
                    AddIn.Ctl(Of ListBox)(f, "Lst_SelectEnterValue").Items.Add("1,000")
                    AddIn.Ctl(Of RadioButton)(f, "Rb_ExactMatch").Checked = True
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chlb_SelectCommonFlds"), "Voucher")
                    AddIn.Ctl(Of RadioButton)(f, "Rb_ResultForm").Checked = True
                    Click(f, "cmdOK")
                End Sub, res, res, res)
        Assert.Equal({"V1|Cash|1000", "V1|Acme|-1000"}, found.ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_ECE_FilterAndExtract_VoucherWithAnApostropheShowsItsRows()
        Dim a As New AddIn({"Voucher", "Ledger", "Amount"}, {"O'Neil 1", "Cash", 100}, {"O'Neil 1", "Acme", -100}, {"V2", "Bank", 50},
                           {"V2", "Beta", -50})
        Dim found As New List(Of String)
        Dim res = ResultGrid(found)
        a.Press("Mnu_ECE_FilterAndExtract",
                Sub(f)
                    Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SelectFldToFilter"), "Ledger")
                    AddIn.Ctl(Of ListBox)(f, "Lst_SelectEnterValue").Items.Add("Acme")
                    AddIn.Ctl(Of RadioButton)(f, "Rb_ExactMatch").Checked = True
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chlb_SelectCommonFlds"), "Voucher")
                    AddIn.Ctl(Of RadioButton)(f, "Rb_ResultForm").Checked = True
                    Click(f, "cmdOK")
                End Sub, res, res, res)
        Assert.Equal({"O'Neil 1|Cash|100", "O'Neil 1|Acme|-100"}, found.ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_ECE_FilterAndExtract_ValueInNoRowGivesTheNoRecordsMessage()
        Dim a As New AddIn({"Voucher", "Ledger", "Amount"}, {"V1", "Cash", 100}, {"V1", "Acme", -100})
        Dim res = ResultGrid(New List(Of String))
        a.Press("Mnu_ECE_FilterAndExtract",
                Sub(f)
                    Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SelectFldToFilter"), "Ledger")
                    AddIn.Ctl(Of ListBox)(f, "Lst_SelectEnterValue").Items.Add("Zeta")
                    AddIn.Ctl(Of RadioButton)(f, "Rb_ExactMatch").Checked = True
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chlb_SelectCommonFlds"), "Voucher")
                    AddIn.Ctl(Of RadioButton)(f, "Rb_ResultForm").Checked = True
                    Click(f, "cmdOK")
                End Sub, res, res, res)
        Assert.Equal({"No Records meet the set Criteria"}, a.Messages.ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_ECE_FilterAndExtract_AddsADateAfterAPastedBlank()
        Dim a As New AddIn({"Voucher", "Ledger", "Dated"}, {"V1", "Cash", #1/5/2024#}, {"V2", "Acme", #2/5/2024#})
        Dim items As New List(Of String)
        a.Press("Mnu_ECE_FilterAndExtract",
                Sub(f)
                    Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SelectFldToFilter"), "Dated")
                    Dim list = AddIn.Ctl(Of ListBox)(f, "Lst_SelectEnterValue")
                    list.Items.Add("Blanks") ' as a pasted empty line leaves it
                    AddIn.Ctl(Of DateTimePicker)(f, "DateTimePicker1").Value = #1/5/2024#
                    AddIn.Ctl(Of Button)(f, "Btn_DateAdd").PerformClick()
                    items.AddRange(list.Items.Cast(Of Object)().Select(Function(x) x.ToString()))
                    f.Close()
                End Sub)
        Assert.Equal(2, items.Count)
        Assert.Equal(#1/5/2024#, CDate(items(1)))
    End Sub

    <Fact>
    Public Sub Mnu_QueryByValues_ExtractsTheRowsMeetingTheBuiltCondition()
        Dim a = Book()
        Dim condition As String = Nothing
        a.Press("Mnu_QueryByValues",
                Answer(Sub(f) f.BeginInvoke(New Action(Sub() ' choosing the column shows the wait window
                                                    AddIn.Ctl(Of ListBox)(f, "CheckedListColumn").SelectedItem = "Amount"
                                                    AddIn.Ctl(Of RadioButton)(f, "ColGreaterThan").Checked = True
                                                    AddIn.Ctl(Of TextBox)(f, "TxtColGreaterThan").Text = "75"
                                                    condition = AddIn.Ctl(Of Control)(f, "RTB").Text
                                                    Click(f, "LoadQuery")
                                                End Sub))), ResultGrid(New List(Of String)), ResultGrid(New List(Of String)), ResultGrid(New List(Of String)))
        Assert.Equal("[Amount] >= 75", condition)
        Dim ws = SheetNamed(a, "QueryByExample")
        Assert.Equal({"Acme|100", "Beta|200", "Gamma|75", "|"}, Enumerable.Range(2, 4).Select(Function(r) ws.Cells(r, 1).Value & "|" & ws.Cells(r, 3).Value).ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_QueryByValues_DateAfter_ExtractsOnlyTheLaterRows()
        Dim a As New AddIn({"Party", "Posted", "Amount"}, {"Acme", #1/5/2024#, 100}, {"Beta", #1/20/2024#, 200}, {"Gamma", #2/3/2024#, 75})
        a.Press("Mnu_QueryByValues",
                Answer(Sub(f) f.BeginInvoke(New Action(Sub()
                                                    AddIn.Ctl(Of ListBox)(f, "CheckedListColumn").SelectedItem = "Posted"
                                                    AddIn.Ctl(Of RadioButton)(f, "RadioDateBig").Checked = True
                                                    AddIn.Ctl(Of DateTimePicker)(f, "DateTimeBig").Value = #1/13/2024#
                                                    Click(f, "LoadQuery")
                                                End Sub))), ResultGrid(New List(Of String)), ResultGrid(New List(Of String)), ResultGrid(New List(Of String)))
        ' Posted after 13 January 2024: Beta and Gamma, not Acme (5 January).
        Dim ws = SheetNamed(a, "QueryByExample")
        Assert.Equal({"Beta", "Gamma", ""}, Enumerable.Range(2, 3).Select(Function(r) ws.Cells(r, 1).Value & "").ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_Appand_AppendsTheTickedSheetWithTheSourceSheetName()
        Dim a = TwoSheets({"Party", "Region", "Amount"}, {"Delta", "East", 10}, {"Acme", "West", 20})
        Dim none = ResultGrid(New List(Of String))
        a.Press("Mnu_Appand",
                Dialog("Frm_AppendFiles", Sub(f)
                                              AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "ChkLB_AppendFiles"), "Rates")
                                              Click(f, "buttonOK")
                                          End Sub), none, none, none)
        Dim ws = SheetNamed(a, "AppendFiles")
        Assert.Equal({"CorrLedgerName|Party|Amount", "Sheet1|Acme|100", "Sheet1|Beta|200", "Sheet1|Acme|50", "Sheet1|Gamma|75", "Rates|Delta|10", "Rates|Acme|20", "||"},
                     Enumerable.Range(1, 8).Select(Function(r) ws.Cells(r, 1).Value & "|" & ws.Cells(r, 2).Value & "|" & ws.Cells(r, 4).Value).ToArray())
    End Sub

    ''' <summary>A first sheet of one data row: only the label column is filled down, a blank cell of the data stays blank.</summary>
    <Fact>
    Public Sub Mnu_Appand_OneRowFirstSheet_FillsOnlyTheLabelColumn()
        Dim a As New AddIn({"Party", "Region", "Amount"}, {"Acme", "North", 100})
        Dim wb = a.Excel.ActiveWorkbook
        Dim ws = wb.Worksheets.Add(After:=wb.Worksheets(1))
        ws.Name = "Rates"
        ws.Range("A1:C3").Value = New Object(,) {{"Party", "Region", "Amount"}, {"Delta", "East", 10}, {"Acme", Nothing, 20}}
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        Dim none = ResultGrid(New List(Of String))
        a.Press("Mnu_Appand",
                Dialog("Frm_AppendFiles", Sub(f)
                                              AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "ChkLB_AppendFiles"), "Rates")
                                              Click(f, "buttonOK")
                                          End Sub), none, none, none)
        Dim res = SheetNamed(a, "AppendFiles")
        Assert.Equal({"Sheet1|Acme|North|100", "Rates|Delta|East|10", "Rates|Acme||20"},
                     Enumerable.Range(2, 3).Select(Function(r) String.Join("|", Enumerable.Range(1, 4).Select(Function(c) CStr(res.Cells(r, c).Value)))).ToArray())
    End Sub

    ''' <summary>Up pressed twice on the lower of two ticked sheets: the sheet climbs to the top and stays there, so its
    ''' rows are appended first.</summary>
    <Fact>
    Public Sub Mnu_Appand_UpTwiceAppendsTheRaisedSheetFirst()
        Dim a = TwoSheets({"Party", "Region", "Amount"}, {"Delta", "East", 10})
        Dim wb = a.Excel.ActiveWorkbook
        Dim z = wb.Worksheets.Add(After:=wb.Worksheets("Rates"))
        z.Name = "Zeta"
        z.Range("A1:C2").Value = New Object(,) {{"Party", "Region", "Amount"}, {"Omega", "West", 30}}
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        Dim none = ResultGrid(New List(Of String))
        a.Press("Mnu_Appand",
                Dialog("Frm_AppendFiles", Sub(f)
                                              Dim lst = AddIn.Ctl(Of CheckedListBox)(f, "ChkLB_AppendFiles")
                                              AddIn.Tick(lst, "Rates", "Zeta")
                                              lst.SelectedItem = "Zeta"
                                              AddIn.Ctl(Of Button)(f, "Btn_Up").PerformClick()
                                              AddIn.Ctl(Of Button)(f, "Btn_Up").PerformClick()
                                              Click(f, "buttonOK")
                                          End Sub), none, none, none)
        Dim res = SheetNamed(a, "AppendFiles")
        Assert.Equal({"Sheet1|Gamma", "Zeta|Omega", "Rates|Delta", "|"},
                     Enumerable.Range(5, 4).Select(Function(r) res.Cells(r, 1).Value & "|" & res.Cells(r, 2).Value).ToArray())
    End Sub

    ''' <summary>A record condition no appended row meets: the user's sheets keep their names and rows.</summary>
    <Fact>
    Public Sub Mnu_Appand_ConditionMeetingNoRow_KeepsTheUsersSheets()
        Dim a = TwoSheets({"Party", "Region", "Amount"}, {"Delta", "East", 10}, {"Acme", "West", 20})
        Dim none = ResultGrid(New List(Of String))
        a.Press("Mnu_Appand",
                Dialog("Frm_AppendFiles", Sub(f)
                                              AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "ChkLB_AppendFiles"), "Rates")
                                              AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "Amount > 1000"
                                              Click(f, "buttonOK")
                                          End Sub), none, none, none)
        Dim wb = a.Excel.ActiveWorkbook
        Assert.Equal({"Acme|100", "Beta|200", "Acme|50", "Gamma|75"},
                     Enumerable.Range(2, 4).Select(Function(r) wb.Worksheets("Sheet1").Cells(r, 1).Value & "|" & wb.Worksheets("Sheet1").Cells(r, 3).Value).ToArray())
        Assert.Equal("Delta|Acme", wb.Worksheets("Rates").Cells(2, 1).Value & "|" & wb.Worksheets("Rates").Cells(3, 1).Value)
    End Sub

    ''' <summary>A record condition with no sheet ticked: the job asks for a sheet, and the user's sheet keeps its rows (the
    ''' condition step replaced it with the rows meeting the condition).</summary>
    <Fact>
    Public Sub Mnu_Appand_NothingTickedWithACondition_KeepsTheUsersSheet()
        Dim a = TwoSheets({"Party", "Region", "Amount"}, {"Delta", "East", 10}, {"Acme", "West", 20})
        Dim none = ResultGrid(New List(Of String))
        a.Press("Mnu_Appand",
                Dialog("Frm_AppendFiles", Sub(f)
                                              AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "Amount > 60"
                                              Click(f, "buttonOK")
                                          End Sub), none, none, none)
        Assert.Contains("Please select at least one secondary file to Append Files", a.Messages)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("Sheet1")
        Assert.Equal({"Acme|North|100", "Beta|South|200", "Acme|South|50", "Gamma|North|75", "||"},
                     Enumerable.Range(2, 5).Select(Function(r) ws.Cells(r, 1).Value & "|" & ws.Cells(r, 2).Value & "|" & ws.Cells(r, 3).Value).ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_UnmatchedColumn_AppendsWithTheColumnsOfBothSheets()
        Dim a = TwoSheets({"Party", "Amount", "Note"}, {"Delta", 10, "late"}, {"Acme", 20, "ok"})
        Dim unmatched As String = Nothing
        a.Press("Mnu_UnmatchedColumn",
                Answer(Sub(f) f.BeginInvoke(New Action(Sub()
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "cb_SecondaryFile"), "Rates")
                                                    unmatched = String.Join(",", AddIn.Ctl(Of ListBox)(f, "lb_NonMatchingCols").Items.Cast(Of Object))
                                                    AddIn.Ctl(Of CheckBox)(f, "chk_allCols").Checked = True
                                                    Click(f, "btn_Ok")
                                                End Sub))), ResultGrid(New List(Of String)), ResultGrid(New List(Of String)), ResultGrid(New List(Of String)))
        Assert.Equal("Region(Primary),Note(Secondary)", unmatched)
        Dim ws = SheetNamed(a, "AllPrimary&Secondary")
        Dim rows = Enumerable.Range(1, 8).Select(Function(r) String.Join("|", Enumerable.Range(1, 5).Select(Function(c) Trim(CStr(ws.Cells(r, c).Value))))).ToArray()
        Assert.Equal({"WorkSheetName|Party|Amount|Region|Note", "Sheet1|Acme|100|North|", "Sheet1|Beta|200|South|", "Sheet1|Acme|50|South|",
                      "Sheet1|Gamma|75|North|", "Rates|Delta|10||late", "Rates|Acme|20||ok", "||||"}, rows)
    End Sub

    ''' <summary>A secondary sheet whose table starts in column B: its last column is read and appended too.</summary>
    <Fact>
    Public Sub Mnu_UnmatchedColumn_SecondaryFromColumnB_AppendsItsLastColumn()
        Dim a = Book()
        Dim wb = a.Excel.ActiveWorkbook
        Dim sec = wb.Worksheets.Add(After:=wb.Worksheets(1))
        sec.Name = "Rates"
        sec.Range("B1:D3").Value = New Object(,) {{"Party", "Amount", "Note"}, {"Delta", 10, "late"}, {"Acme", 20, "ok"}}
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        a.Press("Mnu_UnmatchedColumn",
                Answer(Sub(f) f.BeginInvoke(New Action(Sub()
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "cb_SecondaryFile"), "Rates")
                                                    AddIn.Ctl(Of CheckBox)(f, "chk_allCols").Checked = True
                                                    Click(f, "btn_Ok")
                                                End Sub))), ResultGrid(New List(Of String)), ResultGrid(New List(Of String)), ResultGrid(New List(Of String)))
        Dim ws = SheetNamed(a, "AllPrimary&Secondary")
        Assert.Equal({"WorkSheetName|Party|Amount|Region|Note", "Rates|Delta|10||late", "Rates|Acme|20||ok"},
                     {1, 6, 7}.Select(Function(r) String.Join("|", Enumerable.Range(1, 5).Select(Function(c) Trim(CStr(ws.Cells(r, c).Value))))).ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_Duplicates_ShowsEveryRowOfABuyerFoundAmongTheSellers()
        Dim a As New AddIn({"Buyer", "Seller", "Amount", "Dated"}, {"Acme", "Beta", 100, #1/5/2024#}, {"Gamma", "Acme", 200, #2/6/2024#},
                           {"Delta", "Gamma", 50, #3/7/2024#}, {"Acme", "Acme", 25, #4/8/2024#})
        Dim found As New List(Of String)
        Dim res = ResultGrid(found)
        a.Press("Mnu_Duplicates",
                Answer(Sub(f) f.BeginInvoke(New Action(Sub()
                                                    AddIn.Ctl(Of RadioButton)(f, "rb_Singleworksheet").Checked = True
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "cb_PriShtCols"), "Buyer")
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "cb_SecShtCols"), "Seller")
                                                    AddIn.Ctl(Of RadioButton)(f, "Rb_Primary").Checked = True
                                                    AddIn.Ctl(Of RadioButton)(f, "rb_Details").Checked = True
                                                    Click(f, "Btn_OK")
                                                End Sub))), res, res, res, res)
        ' Acme and Gamma are Buyers found among the Sellers; the details are their rows, as the Summary counts them
        Assert.Equal({"Acme|Acme|25", "Acme|Beta|100", "Gamma|Acme|200"}, found.OrderBy(Function(x) x).ToArray())
    End Sub

    ''' <summary>Validate Totals, Details: the rows of each group whose Booked and Paid totals differ.</summary>
    <Theory>
    <InlineData("Year,Party")>
    <InlineData("Dated")>
    Public Sub Mnu_Totals_Details_ListsTheRowsOfTheGroupWhoseTotalsDiffer(groups As String)
        Dim a As New AddIn({"Year", "Party", "Booked", "Paid", "Dated"}, {2023, "Acme", 100, 100, #1/5/2024#},
                           {2024, "Acme", 200, 150, #1/6/2024#}, {2024, "Beta", 80, 80, #1/7/2024#}, {2024, "Acme", 10, 10, #1/8/2024#})
        Dim found As New List(Of String)
        Dim res = ResultGrid(found, 4)
        a.Press("Mnu_Totals",
                Answer(Sub(f) f.BeginInvoke(New Action(Sub()
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "cb_PriCol"), "Booked")
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "cb_SecCol"), "Paid")
                                                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstGrpSelFlds"), groups.Split(","c))
                                                    AddIn.Ctl(Of RadioButton)(f, "rb_Details").Checked = True
                                                    Click(f, "btn_Validate")
                                                End Sub))), res, res, res, res)
        ' a numeric group field ahead of a text one, or a date group field: only the group of 2024 / Acme, or of
        ' 6 Jan 2024, differs (200 + 10 against 150 + 10, or 200 against 150)
        Assert.Equal(If(groups = "Dated", {"2024|Acme|200|150"}, {"2024|Acme|200|150", "2024|Acme|10|10"}), found.ToArray())
    End Sub

    ''' <summary>Secondary with Summary counts the Sellers that no Buyer holds, as Secondary with Details lists them.</summary>
    <Fact>
    Public Sub Mnu_Duplicates_SecondarySummaryCountsTheSecondaryValuesMissingFromThePrimaryColumn()
        Dim a As New AddIn({"Buyer", "Seller", "Amount", "Dated"}, {"Acme", "Beta", 100, #1/5/2024#}, {"Gamma", "Acme", 200, #2/6/2024#},
                           {"Delta", "Gamma", 50, #3/7/2024#}, {"Acme", "Acme", 25, #4/8/2024#})
        Dim found As New List(Of String)
        Dim res = ResultGrid(found, 2)
        a.Press("Mnu_Duplicates",
                Answer(Sub(f) f.BeginInvoke(New Action(Sub()
                                                    AddIn.Ctl(Of RadioButton)(f, "rb_Singleworksheet").Checked = True
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "cb_PriShtCols"), "Buyer")
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "cb_SecShtCols"), "Seller")
                                                    AddIn.Ctl(Of RadioButton)(f, "Rb_Secondary").Checked = True
                                                    AddIn.Ctl(Of RadioButton)(f, "rb_Summary").Checked = True
                                                    Click(f, "Btn_OK")
                                                End Sub))), res, res, res, res)
        ' Beta sells once and buys never; Acme and Gamma are Buyers too
        Assert.Equal({"Beta|1"}, found.ToArray())
    End Sub

    ''' <summary>As eLambda runs it over a listed workbook that is not open and the open one: the closed one is reported and
    ''' skipped, so the open workbook gets its one result sheet.</summary>
    <Fact>
    Public Sub Mnu_Duplicates_ViaELambda_SkipsAListedWorkbookThatIsNotOpen()
        Dim a As New AddIn({"Buyer", "Seller", "Amount", "Dated"}, {"Acme", "Beta", 100, #1/5/2024#}, {"Acme", "Acme", 25, #4/8/2024#})
        Try
            a.Press("Mnu_Duplicates",
                    Answer(Sub(f) f.BeginInvoke(New Action(Sub()
                                                        SolroTix.GlobalVariable1.eLambda_Status = "True"
                                                        SolroTix.GlobalVariable1.eLambda_WorkbookNames = New ArrayList From {"Closed.xlsx", a.Excel.ActiveWorkbook.Name}
                                                        SolroTix.GlobalVariable1.eLambda_WorksheetNames = New ArrayList From {"Sheet1"}
                                                        AddIn.Ctl(Of RadioButton)(f, "rb_Singleworksheet").Checked = True
                                                        Pick(AddIn.Ctl(Of ComboBox)(f, "cb_PriShtCols"), "Buyer")
                                                        Pick(AddIn.Ctl(Of ComboBox)(f, "cb_SecShtCols"), "Seller")
                                                        Click(f, "Btn_OK")
                                                    End Sub))))
        Finally
            SolroTix.GlobalVariable1.eLambda_Status = "False"
        End Try
        Dim sheets = a.Excel.ActiveWorkbook.Worksheets.Cast(Of Object)().Select(Function(w) CStr(w.Name)).ToArray()
        Assert.Equal({"Sheet1", "ValidateDuplicates"}, sheets)
        Assert.Equal({"The workbook ""Closed.xlsx"" could not be activated and was skipped."}, a.Messages)
    End Sub

    ''' <summary>As eLambda runs it on two sheets whose key columns are named differently (Buyer, Vendor): Secondary lists the
    ''' rows of the Buyers no Vendor holds, and Primary grouped by Seller the rows of the Buyers a Vendor holds.</summary>
    <Theory>
    <InlineData("Rb_Secondary", Nothing, "Gamma|Acme|200,Delta|Gamma|50")>
    <InlineData("Rb_Primary", "Seller", "Acme|Acme|25,Acme|Beta|100")>
    Public Sub Mnu_Duplicates_ViaELambda_TwoSheetsWithKeysNamedDifferentlyDrillOnTheKey(check As String, group As String, expected As String)
        Dim a As New AddIn({"Buyer", "Seller", "Amount", "Dated"}, {"Acme", "Beta", 100, #1/5/2024#}, {"Gamma", "Acme", 200, #2/6/2024#},
                           {"Delta", "Gamma", 50, #3/7/2024#}, {"Acme", "Acme", 25, #4/8/2024#})
        Dim wb = a.Excel.ActiveWorkbook
        Dim ws2 = wb.Worksheets.Add(After:=wb.Worksheets(1))
        ws2.Name = "Rates"
        ws2.Cells(1, 1).Value = "Vendor" : ws2.Cells(2, 1).Value = "Acme" : ws2.Cells(3, 1).Value = "Beta"
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        Try
            a.Press("Mnu_Duplicates",
                    Answer(Sub(f) f.BeginInvoke(New Action(Sub()
                                                        SolroTix.GlobalVariable1.eLambda_Status = "True"
                                                        SolroTix.GlobalVariable1.eLambda_WorkbookNames = New ArrayList From {wb.Name}
                                                        SolroTix.GlobalVariable1.eLambda_WorksheetNames = New ArrayList From {"Sheet1"}
                                                        AddIn.Ctl(Of RadioButton)(f, "rb_multipleSheet").Checked = True
                                                        Pick(AddIn.Ctl(Of ComboBox)(f, "cboSecondarySheet"), "Rates")
                                                        Pick(AddIn.Ctl(Of ComboBox)(f, "cb_PriShtCols"), "Buyer")
                                                        Pick(AddIn.Ctl(Of ComboBox)(f, "cb_SecShtCols"), "Vendor")
                                                        AddIn.Ctl(Of RadioButton)(f, check).Checked = True
                                                        If group IsNot Nothing Then AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstGrpSelFlds"), group)
                                                        Click(f, "Btn_OK")
                                                    End Sub))))
        Finally
            SolroTix.GlobalVariable1.eLambda_Status = "False"
        End Try
        Dim ws = SheetNamed(a, "ValidateDuplicates")
        Dim rows As New List(Of String)
        Dim r = 2
        While CStr(ws.Cells(r, 1).Value) <> ""
            rows.Add(String.Join("|", Enumerable.Range(1, 3).Select(Function(c) CStr(ws.Cells(r, c).Value))))
            r += 1
        End While
        Assert.Equal(expected.Split(","c), rows.ToArray())
    End Sub

    ''' <summary>Multiple sheets: Sheet1's Party against the Rates sheet's Client (key columns named differently);
    ''' the form wants a date field.</summary>
    Private Shared Function DuplicatesOnTwoSheets(mode As String, result As String, grouped As Boolean) As String()
        Dim a As New AddIn({"Party", "Region", "Amount", "Dated"}, {"Acme", "North", 100, #1/5/2024#}, {"Beta", "South", 200, #2/6/2024#},
                           {"Acme", "South", 50, #3/7/2024#}, {"Gamma", "North", 75, #4/8/2024#})
        Dim wb = a.Excel.ActiveWorkbook
        Dim ws = wb.Worksheets.Add(After:=wb.Worksheets(1))
        ws.Name = "Rates"
        ws.Cells(1, 1).Value = "Client" : ws.Cells(2, 1).Value = "Acme" : ws.Cells(3, 1).Value = "Delta"
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        Dim found As New List(Of String)
        Dim res = ResultGrid(found)
        a.Press("Mnu_Duplicates",
                Answer(Sub(f) f.BeginInvoke(New Action(Sub()
                                                    AddIn.Ctl(Of RadioButton)(f, "rb_multipleSheet").Checked = True
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "cboSecondarySheet"), "Rates")
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "cb_PriShtCols"), "Party")
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "cb_SecShtCols"), "Client")
                                                    If grouped Then AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstGrpSelFlds"), "Region")
                                                    AddIn.Ctl(Of RadioButton)(f, mode).Checked = True
                                                    AddIn.Ctl(Of RadioButton)(f, result).Checked = True
                                                    Click(f, "Btn_OK")
                                                End Sub))), res, res, res, res)
        Return found.OrderBy(Function(x) x).ToArray()
    End Function

    <Fact>
    Public Sub Mnu_Duplicates_MultipleSheets_AvailableInBothShowsThePrimaryRowsOfTheMatchedKeys()
        Assert.Equal({"Acme|North|100", "Acme|South|50"}, DuplicatesOnTwoSheets("Rb_Primary", "rb_Details", False))
        ' grouped by Region: each group's rows of the matched key only (Gamma shares North with Acme but has no match)
        Assert.Equal({"Acme|North|100", "Acme|South|50"}, DuplicatesOnTwoSheets("Rb_Primary", "rb_Details", True))
    End Sub

    <Fact>
    Public Sub Mnu_Duplicates_MultipleSheets_UniqueInBothListsAndCountsThePrimaryKeysMissingFromTheSecondary()
        Assert.Equal({"Beta|South|200", "Gamma|North|75"}, DuplicatesOnTwoSheets("Rb_Secondary", "rb_Details", False))
        Assert.Equal({"Beta|1", "Gamma|1"}, DuplicatesOnTwoSheets("Rb_Secondary", "rb_Summary", False))
    End Sub

    <Fact>
    Public Sub Mnu_AnalyticalReview_ShowsTheDifferenceInNumberAndPercent()
        Dim a As New AddIn({"Party", "Booked", "Paid"}, {"Acme", 100, 100}, {"Beta", 200, 150}, {"Gamma", 80, 100})
        Dim found As New List(Of String)
        Dim res = ResultGrid(found, 5)
        a.Press("Mnu_AnalyticalReview",
                Answer(Sub(f) f.BeginInvoke(New Action(Sub()
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "cmb_LatestValues"), "Booked")
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "cmb_ComparitiveValues"), "Paid")
                                                    AddIn.Ctl(Of RadioButton)(f, "Rb_Difference").Checked = True
                                                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Lst_SelInputFld"), "Party")
                                                    Click(f, "btn_Ok")
                                                End Sub))), res, res, res, res)
        ' only the rows that differ: 200 - 150 = 50 (33.333 % of 150), 80 - 100 = -20 (-20 %)
        Assert.Equal({"Beta|200|150|50|33.333", "Gamma|80|100|-20|-20"}, found.ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_Back_Dated_Trans_MarksAndExtractsTheEntriesDatedBeforeAnEarlierOne()
        Dim a As New AddIn({"VchNo", "Dated", "Amount"}, {1, #1/1/2024#, 10}, {2, #1/5/2024#, 20}, {3, #1/3/2024#, 30}, {4, #1/10/2024#, 40}, {5, #1/9/2024#, 50})
        a.Press("Mnu_Back_Dated_Trans",
                Answer(Sub(f) f.BeginInvoke(New Action(Sub()
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "cb_SelectPrimaryField"), "VchNo")
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "cb_SelectDateField"), "Dated")
                                                    AddIn.Ctl(Of CheckBox)(f, "chk_DispBackDated").Checked = True
                                                    AddIn.Ctl(Of CheckBox)(f, "chk_AddComments").Checked = True
                                                    AddIn.Ctl(Of CheckBox)(f, "Chk_ExtractResults").Checked = True
                                                    AddIn.Ctl(Of RadioButton)(f, "rb_OriginalData").Checked = True
                                                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Lst_SelInputFld"), "VchNo", "Dated", "Amount")
                                                    Click(f, "btn_OK")
                                                End Sub))), ResultGrid(New List(Of String)), ResultGrid(New List(Of String)), ResultGrid(New List(Of String)))
        ' 3 (3 Jan) comes after 2 (5 Jan), 5 (9 Jan) after 4 (10 Jan)
        Dim marked = SheetNamed(a, "Sheet1_BD_C")
        Assert.Equal({"BackDatedEntries", "", "", "Y", "", "Y"}, Enumerable.Range(1, 6).Select(Function(r) CStr(marked.Cells(r, 4).Value) & "").ToArray())
        Dim extracted = SheetNamed(a, "Sheet1_BD_E")
        Assert.Equal({"VchNo", "3", "5", ""}, Enumerable.Range(1, 4).Select(Function(r) CStr(extracted.Cells(r, 1).Value) & "").ToArray())
    End Sub

    ''' <summary>As eLambda runs it on the original (unsorted) data: no helper column is added, so the sheet keeps
    ''' its last column (Amount) and the entries are still marked.</summary>
    <Fact>
    Public Sub Mnu_Back_Dated_Trans_ViaELambda_OriginalData_KeepsTheSheetsLastColumn()
        Dim a As New AddIn({"VchNo", "Dated", "Amount"}, {1, #1/1/2024#, 10}, {2, #1/5/2024#, 20}, {3, #1/3/2024#, 30})
        SolroTix.GlobalVariable1.eLambda_WorkbookNames = New ArrayList From {a.Excel.ActiveWorkbook.Name}
        SolroTix.GlobalVariable1.eLambda_WorksheetNames = New ArrayList From {"Sheet1"}
        Try
            a.Press("Mnu_Back_Dated_Trans",
                    Answer(Sub(f) f.BeginInvoke(New Action(Sub()
                                                        SolroTix.GlobalVariable1.eLambda_Status = "True"
                                                        Pick(AddIn.Ctl(Of ComboBox)(f, "cb_SelectPrimaryField"), "VchNo")
                                                        Pick(AddIn.Ctl(Of ComboBox)(f, "cb_SelectDateField"), "Dated")
                                                        AddIn.Ctl(Of CheckBox)(f, "chk_DispBackDated").Checked = True
                                                        AddIn.Ctl(Of CheckBox)(f, "chk_AddComments").Checked = True
                                                        AddIn.Ctl(Of RadioButton)(f, "rb_OriginalData").Checked = True
                                                        AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Lst_SelInputFld"), "VchNo", "Dated", "Amount")
                                                        Click(f, "btn_OK")
                                                    End Sub))), ResultGrid(New List(Of String)), ResultGrid(New List(Of String)), ResultGrid(New List(Of String)))
        Finally
            SolroTix.GlobalVariable1.eLambda_Status = "False"
        End Try
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("Sheet1")
        Assert.Equal({"Amount", "10", "20", "30"}, Enumerable.Range(1, 4).Select(Function(r) CStr(ws.Cells(r, 3).Value) & "").ToArray())
        Dim marked = SheetNamed(a, "Sheet1_BD_C")
        Assert.Equal({"BackDatedEntries", "", "", "Y"}, Enumerable.Range(1, 4).Select(Function(r) CStr(marked.Cells(r, 4).Value) & "").ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_Consolidate_CountsAndSumsEachValueOverTheSheets()
        Dim a = TwoSheets({"Party", "Region", "Amount"}, {"Delta", "East", 10}, {"Acme", "West", 20})
        a.Press("Mnu_Consolidate",
                Answer(Sub(f) f.BeginInvoke(New Action(Sub()
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_PrimarySheet"), "Sheet1")
                                                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chlb_SecondarySheet"), "Rates")
                                                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chlb_SummaryFld"), "Amount")
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_GroupByFld"), "Party")
                                                    Click(f, "Btn_OK")
                                                End Sub))), ResultGrid(New List(Of String)), ResultGrid(New List(Of String)), ResultGrid(New List(Of String)))
        Dim ws = SheetNamed(a, "Consolidate_Result")
        Assert.Equal({"Party|Cnt_Amount|Sum_Amount", "Acme|3|170", "Beta|1|200", "Delta|1|10", "Gamma|1|75", "||"},
                     Enumerable.Range(1, 6).Select(Function(r) ws.Cells(r, 1).Value & "|" & ws.Cells(r, 2).Value & "|" & ws.Cells(r, 3).Value).ToArray())
    End Sub

    ''' <summary>A sheet whose sorted field names differ from the primary's in the middle but end on the same name
    ''' (Code, Region, Amount against Party, Region, Amount) is not offered as a secondary sheet.</summary>
    <Fact>
    Public Sub Mnu_Consolidate_OffersOnlySheetsWithThePrimarysFields()
        Dim a = WithSheet(WithSheet(New AddIn({"Party", "Region", "Amount"}, {"Acme", "North", 100}, {"Beta", "South", 200}),
                                    "Codes", {"Code", "Region", "Amount"}, {"C1", "East", 5}),
                          "Rates", {"Party", "Region", "Amount"}, {"Acme", "East", 10})
        Dim offered As String() = Nothing
        a.Press("Mnu_Consolidate", Dialog("Frm_Consolidate", Sub(d)
                                                                 offered = AddIn.Ctl(Of CheckedListBox)(d, "Chlb_SecondarySheet").Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToArray()
                                                                 d.Close()
                                                             End Sub))
        Assert.Equal({"Rates"}, offered)
    End Sub

    ''' <summary>Into a new workbook, with a condition: only the rows that meet it are consolidated.</summary>
    <Fact>
    Public Sub Mnu_Consolidate_NewWorkbook_KeepsTheCondition()
        Dim a = WithSheet(New AddIn({"Party", "Region", "Amount"}, {"Acme", "North", 100}, {"Beta", "South", 200}),
                          "Rates", {"Party", "Region", "Amount"}, {"Acme", "North", 10}, {"Gamma", "South", 5})
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "cons_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        a.Press("Mnu_Consolidate", Dialog("Frm_Consolidate", Sub(d)
                                                                 Dim tabs = AddIn.Ctl(Of TabControl)(d, "TabControl1")
                                                                 tabs.SelectedTab = tabs.TabPages("TabPage2")
                                                                 AddIn.Ctl(Of RadioButton)(d, "Rb_NewWorkbook").Checked = True
                                                                 AddIn.Ctl(Of TextBox)(d, "Txt_FolderPath").Text = folder
                                                                 AddIn.Ctl(Of TextBox)(d, "Txt_WorkBookName").Text = "Result"
                                                                 AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(d, "Chlb_MB_SecSht"), "Rates")
                                                                 AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(d, "Chlb_MB_SumFld"), "Amount")
                                                                 Pick(AddIn.Ctl(Of ComboBox)(d, "Cbo_MB_GrpFld"), "Party")
                                                                 AddIn.Ctl(Of RadioButton)(d, "OptAll").Checked = True
                                                                 AddIn.Ctl(Of TextBox)(d, "txtCondition").Text = "[Region] = 'North'"
                                                                 Click(d, "Btn_OK")
                                                             End Sub))
        Dim result As Object = Nothing
        For Each wb In a.Excel.Workbooks
            For Each ws In wb.Worksheets
                If CStr(ws.Name).StartsWith("Mul_Consolidate") Then result = ws
            Next
        Next
        Assert.True(result IsNot Nothing, "no result sheet: " & String.Join("|", a.Messages))
        Assert.Equal({"Party|Cnt_Amount|Sum_Amount", "Acme|2|110", "||"},
                     Enumerable.Range(1, 3).Select(Function(r) result.Cells(r, 1).Value & "|" & result.Cells(r, 2).Value & "|" & result.Cells(r, 3).Value).ToArray())
    End Sub

    ''' <summary>Consolidate with "Append" ticked, run when the book already holds an AppendFiles sheet and one named
    ''' with the current minute (two earlier runs in the same minute): the appended rows still get a sheet of their own.</summary>
    <Fact>
    Public Sub Mnu_Consolidate_AppendRunTwiceInAMinuteBeforeStillWritesTheAppendedRows()
        Dim a = WithSheet(New AddIn({"Party", "Region", "Amount"}, {"Acme", "North", 100}, {"Beta", "South", 200}),
                          "Rates", {"Party", "Region", "Amount"}, {"Delta", "East", 10})
        ' Earlier results, the second named with the minute (the next minute too, should the clock turn during the run).
        For Each n In {"AppendFiles", "AppendFiles_" & Now.Minute, "AppendFiles_" & ((Now.Minute + 1) Mod 60)}
            WithSheet(a, n)
        Next
        a.Press("Mnu_Consolidate",
                Answer(Sub(f) f.BeginInvoke(New Action(Sub()
                                                           Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_PrimarySheet"), "Sheet1")
                                                           AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chlb_SecondarySheet"), "Rates")
                                                           AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chlb_SummaryFld"), "Amount")
                                                           Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_GroupByFld"), "Party")
                                                           AddIn.Ctl(Of CheckBox)(f, "Chk_SigleAppendFiles").Checked = True
                                                           Click(f, "Btn_OK")
                                                       End Sub))))
        Dim appended As Object = Nothing
        For Each ws In a.Excel.ActiveWorkbook.Worksheets
            If CStr(ws.Cells(1, 1).Value) = "WorkSheetName" Then appended = ws
        Next
        Assert.True(appended IsNot Nothing, "no appended sheet: " & String.Join("|", a.Messages))
        Assert.Equal({"WorkSheetName|Party|Amount", "Sheet1|Acme|100", "Sheet1|Beta|200", "Rates|Delta|10", "||"},
                     Enumerable.Range(1, 5).Select(Function(r) appended.Cells(r, 1).Value & "|" & appended.Cells(r, 2).Value & "|" & appended.Cells(r, 4).Value).ToArray())
    End Sub

    ''' <summary>Consolidate on the second tab with "Append" ticked and a condition on the consolidated sheet name, which the
    ''' sheets to append do not have: the append fails, and the user is told so, not left to think it was done.</summary>
    <Fact>
    Public Sub Mnu_Consolidate_AppendThatFailsOnTheConditionIsReported()
        Dim a = WithSheet(New AddIn({"Party", "Region", "Amount"}, {"Acme", "North", 100}, {"Beta", "South", 200}),
                          "Rates", {"Party", "Region", "Amount"}, {"Delta", "East", 10})
        a.Press("Mnu_Consolidate",
                Answer(Sub(f) f.BeginInvoke(New Action(Sub()
                                                           AddIn.Ctl(Of TabControl)(f, "TabControl1").SelectedTab = AddIn.Ctl(Of TabPage)(f, "TabPage2")
                                                           AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chlb_MB_SecSht"), "Rates")
                                                           AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chlb_MB_SumFld"), "Amount")
                                                           Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_MB_GrpFld"), "Party")
                                                           AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "SheetName = 'Rates'"
                                                           AddIn.Ctl(Of CheckBox)(f, "Chk_MultipleAppendFiles").Checked = True
                                                           Click(f, "Btn_OK")
                                                       End Sub))))
        Dim ws = SheetNamed(a, "Mul_Consolidate_Result")
        Assert.Equal({"Party|Sum_Amount", "Delta|10", "|"}, Enumerable.Range(1, 3).Select(Function(r) ws.Cells(r, 1).Value & "|" & ws.Cells(r, 3).Value).ToArray())
        Assert.Contains(a.Messages, Function(m) m.Contains("Task cannot be completed"))
    End Sub

    <Fact>
    Public Sub Mnu_DataAggregation_CollatesTheRangeOfEachTickedSheet()
        Dim a = TwoSheets({"Party", "Region", "Amount"}, {"Delta", "East", 10}, {"Acme", "West", 20})
        a.Press("Mnu_DataAggregation",
                Answer(Sub(f) f.BeginInvoke(New Action(Sub()
                                                    AddIn.Ctl(Of RadioButton)(f, "Rb_SingleWorkBook").Checked = True
                                                    AddIn.Ctl(Of TextBox)(f, "Txt_RangeFrom").Text = "A2"
                                                    AddIn.Ctl(Of TextBox)(f, "Txt_RangeTo").Text = "C3"
                                                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_ListofWorkSheet"), "Sheet1", "Rates")
                                                    Click(f, "cmdOK")
                                                End Sub))), ResultGrid(New List(Of String)), ResultGrid(New List(Of String)), ResultGrid(New List(Of String)))
        Dim ws = SheetNamed(a, "Collate")
        Assert.Equal({"Worksheet Name|Column_1|Column_3", "Rates|Delta|10", "|Acme|20", "Sheet1|Acme|100", "|Beta|200", "||"},
                     Enumerable.Range(1, 6).Select(Function(r) ws.Cells(r, 1).Value & "|" & ws.Cells(r, 2).Value & "|" & ws.Cells(r, 4).Value).ToArray())
    End Sub

    ''' <summary>Runs Collate (Mnu_DataAggregation): the answer sets its dialog up, then OK is clicked; the later answers
    ''' are given to the forms that follow (the others are closed). The Collate sheet.</summary>
    Private Shared Function Collate(a As AddIn, setUp As Action(Of Form), ParamArray later As Action(Of Form)()) As Object
        a.Press("Mnu_DataAggregation",
                {Answer(Sub(f) f.BeginInvoke(New Action(Sub()
                                                            setUp(f)
                                                            Click(f, "cmdOK")
                                                        End Sub)))}.Concat(later).ToArray())
        Return SheetNamed(a, "Collate")
    End Function

    ''' <summary>Rows 1 to the count of the sheet, as "cell|cell" lines of the columns given.</summary>
    Private Shared Function SheetLines(ws As Object, rows As Integer, ParamArray cols As Integer()) As String()
        Return Enumerable.Range(1, rows).Select(Function(r) String.Join("|", cols.Select(Function(c) CStr(ws.Cells(r, c).Value) & ""))).ToArray()
    End Function

    ''' <summary>A ticked sheet without the cell content is skipped, and the next sheet's block still goes on the next
    ''' free row of the summary, not below the skipped sheet's own rows.</summary>
    <Fact>
    Public Sub Mnu_DataAggregation_ByCellContent_ASheetWithoutTheContentDoesNotMoveTheNextBlock()
        Dim a = TwoSheets({"Party", "Region", "Amount"}, {"Delta", "East", 10}, {"Acme", "West", 20})
        Dim ws = Collate(a, Sub(f)
                                AddIn.Ctl(Of TabControl)(f, "TabControl1").SelectedTab = AddIn.Ctl(Of TabPage)(f, "grpBy")
                                AddIn.Ctl(Of RadioButton)(f, "Rb_Row").Checked = True
                                AddIn.Ctl(Of TextBox)(f, "Txt_CellContent").Text = "Gamma"
                                AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_ListofWorkSheet1"), "Sheet1", "Rates")
                            End Sub)
        Assert.Contains(a.Messages, Function(m) m.Contains("Rates : Cell content mismatched"))
        Assert.Equal({"Worksheet Name|Column_1|Column_2|Column_3", "Sheet1|Gamma|North|75", "|||", "|||"}, SheetLines(ws, 4, 1, 2, 3, 4))
    End Sub

    ''' <summary>One column by name: only the chosen column is collated from each sheet, not every column to its right.</summary>
    <Fact>
    Public Sub Mnu_DataAggregation_ByColumnName_TakesOnlyTheChosenColumn()
        Dim a = TwoSheets({"Party", "Region", "Amount"}, {"Delta", "East", 10}, {"Acme", "West", 20})
        Dim ws = Collate(a, Sub(f)
                                AddIn.Ctl(Of TabControl)(f, "TabControl1").SelectedTab = AddIn.Ctl(Of TabPage)(f, "ConditionRange")
                                AddIn.Ctl(Of RadioButton)(f, "Rb_SingleColumn").Checked = True
                                AddIn.Ctl(Of RadioButton)(f, "Rb_Colwise").Checked = True
                                Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_ColName"), "Region")
                                AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_ListofWorkSheet2"), "Sheet1", "Rates")
                            End Sub)
        Assert.Equal({"Worksheet Name|Region|Worksheet Name|Region||", "Rates|East|Sheet1|North||", "|West||South||", "|||South||",
                      "|||North||", "|||||"}, SheetLines(ws, 6, 1, 2, 3, 4, 5, 6))
    End Sub

    ''' <summary>One column by name from a sheet that holds it in another column and has more rows: its own column is
    ''' collated, all of it.</summary>
    <Fact>
    Public Sub Mnu_DataAggregation_ByColumnName_TakesTheColumnWhereEachSheetHasIt()
        Dim a = TwoSheets({"Region", "Party"}, {"East", "Delta"}, {"West", "Acme"}, {"East", "Bolt"}, {"West", "Cask"}, {"Central", "Dune"})
        Dim ws = Collate(a, Sub(f)
                                AddIn.Ctl(Of TabControl)(f, "TabControl1").SelectedTab = AddIn.Ctl(Of TabPage)(f, "ConditionRange")
                                AddIn.Ctl(Of RadioButton)(f, "Rb_SingleColumn").Checked = True
                                AddIn.Ctl(Of RadioButton)(f, "Rb_Colwise").Checked = True
                                Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_ColName"), "Region")
                                AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_ListofWorkSheet2"), "Sheet1", "Rates")
                            End Sub)
        Assert.Equal({"Worksheet Name|Region|Worksheet Name|Region", "Rates|East|Sheet1|North", "|West||South", "|East||South",
                      "|West||North", "|Central||", "|||"}, SheetLines(ws, 7, 1, 2, 3, 4))
    End Sub

    ''' <summary>The same, row-wise: each sheet's own column goes below the one before.</summary>
    <Fact>
    Public Sub Mnu_DataAggregation_ByColumnNameRowwise_TakesTheColumnWhereEachSheetHasIt()
        Dim a = TwoSheets({"Region", "Party"}, {"East", "Delta"}, {"West", "Acme"}, {"East", "Bolt"}, {"West", "Cask"}, {"Central", "Dune"})
        Dim ws = Collate(a, Sub(f)
                                AddIn.Ctl(Of TabControl)(f, "TabControl1").SelectedTab = AddIn.Ctl(Of TabPage)(f, "ConditionRange")
                                AddIn.Ctl(Of RadioButton)(f, "Rb_SingleColumn").Checked = True
                                AddIn.Ctl(Of RadioButton)(f, "Rb_Rowwise").Checked = True
                                Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_ColName"), "Region")
                                AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_ListofWorkSheet2"), "Sheet1", "Rates")
                            End Sub)
        Assert.Equal({"Worksheet Name|Region", "Rates|East", "|West", "|East", "|West", "|Central", "Sheet1|North", "|South", "|South", "|North", "|"},
                     SheetLines(ws, 11, 1, 2))
    End Sub

    <Fact>
    Public Sub Mnu_DataAggregation_CollatesRowsTwoToTen()
        Dim a As New AddIn({New Object() {"Party"}}.Concat(Enumerable.Range(1, 10).Select(Function(i) New Object() {"P" & i})).ToArray())
        Dim ws = Collate(a, Sub(f)
                                AddIn.Ctl(Of RadioButton)(f, "Rb_SingleWorkBook").Checked = True
                                AddIn.Ctl(Of TextBox)(f, "Txt_RangeFrom").Text = "A2"
                                AddIn.Ctl(Of TextBox)(f, "Txt_RangeTo").Text = "A10"
                                AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_ListofWorkSheet"), "Sheet1")
                            End Sub)
        Assert.Equal({"Worksheet Name", "Sheet1", "", "", "", "", "", "", "", ""}, SheetLines(ws, 10, 1))
        Assert.Equal({"Column_1", "P1", "P2", "P3", "P4", "P5", "P6", "P7", "P8", "P9"}, SheetLines(ws, 10, 2))
    End Sub

    <Fact>
    Public Sub Mnu_DataAggregation_TwoWorkbookModeCollatesColumnsPastZ()
        Dim head = Enumerable.Range(1, 28).Select(Function(c) CObj("F" & c)).ToArray()
        Dim first = Enumerable.Range(1, 28).Select(Function(c) CObj(c)).ToArray()
        Dim second = Enumerable.Range(1, 28).Select(Function(c) CObj(100 + c)).ToArray()
        Dim a As New AddIn(head, first, second)
        Dim ws = Collate(a, Sub(f)
                                ' Checked, not clicked: the secondary-workbook folder dialog stays shut.
                                AddIn.Ctl(Of RadioButton)(f, "Rb_Aggregate2Workbooks").Checked = True
                                AddIn.Ctl(Of TextBox)(f, "Txt_RangeFrom").Text = "AA2"
                                AddIn.Ctl(Of TextBox)(f, "Txt_RangeTo").Text = "AB3"
                                AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_ListofWorkSheet"), "Sheet1")
                            End Sub)
        Assert.Equal({"Worksheet Name", "Sheet1", ""}, SheetLines(ws, 3, 2))
        Assert.Equal({"27", "127"}, {CStr(ws.Cells(2, 3).Value), CStr(ws.Cells(3, 3).Value)})
        Assert.Equal({"28", "128"}, {CStr(ws.Cells(2, 4).Value), CStr(ws.Cells(3, 4).Value)})
    End Sub

    <Fact>
    Public Sub Mnu_DataAggregation_SheetMovedUpKeepsItsTickedNeighbour()
        Dim a = WithSheet(New AddIn({"Party"}, {"Acme"}, {"Beta"}), "Rates", {"Party"}, {"Delta"}, {"Gamma"})
        Dim ws = Collate(a, Sub(f)
                                AddIn.Ctl(Of RadioButton)(f, "Rb_SingleWorkBook").Checked = True
                                AddIn.Ctl(Of TextBox)(f, "Txt_RangeFrom").Text = "A2"
                                AddIn.Ctl(Of TextBox)(f, "Txt_RangeTo").Text = "A3"
                                Dim list = AddIn.Ctl(Of CheckedListBox)(f, "Chk_ListofWorkSheet")
                                AddIn.Tick(list, "Sheet1", "Rates")
                                list.SelectedIndex = 1
                                AddIn.Ctl(Of Button)(f, "Btn_Up").PerformClick()
                            End Sub)
        Dim names = SheetLines(ws, 6, 1).Where(Function(n) n <> "").OrderBy(Function(n) n).ToArray()
        Assert.Equal({"Rates", "Sheet1", "Worksheet Name"}, names)
    End Sub

    <Fact>
    Public Sub Mnu_DataAggregation_TwoWorkbookModeCollatesEachPickedSheetOnce()
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "sec_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Dim a As New AddIn({"Party"}, {"Acme"}, {"Beta"})
        Dim main = a.Excel.ActiveWorkbook
        For Each file In {"B1", "B2"}
            Dim wb = a.Excel.Workbooks.Add()
            For Each sheet In If(file = "B1", {"S1", "S2"}, {"S1"})
                Dim ws = If(sheet = "S1", wb.ActiveSheet, wb.Worksheets.Add(After:=wb.Worksheets(1)))
                ws.Name = sheet
                ws.Cells(2, 1).Value = file & sheet
            Next
            wb.SaveAs(IO.Path.Combine(folder, file & ".xlsx"))
            wb.Close()
        Next
        main.Activate()
        ' The folder dialog (Mono's) is given the folder and its OK pressed.
        Dim pickFolder As Action(Of Form) =
            Sub(f)
                Dim tree = AllControls(f).First(Function(c) c.GetType().Name = "FolderBrowserTreeView")
                CType(tree.GetType().GetField("parentDialog", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(tree), FolderBrowserDialog).SelectedPath = folder
                AllControls(f).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "OK").PerformClick()
            End Sub
        Dim collated = Collate(a, Sub(f)
                                      AddIn.Ctl(Of TextBox)(f, "Txt_RangeFrom").Text = "A2"
                                      AddIn.Ctl(Of TextBox)(f, "Txt_RangeTo").Text = "A2"
                                      AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_ListofWorkSheet"), "Sheet1")
                                      AddIn.Ctl(Of RadioButton)(f, "Rb_Aggregate2Workbooks").PerformClick()
                                      Dim cbo = AddIn.Ctl(Of ComboBox)(f, "Cbo_Sec_Workbook")
                                      For Each n In {"B1.xlsx", "B2.xlsx", "B1.xlsx"}
                                          cbo.SelectedIndex = cbo.Items.IndexOf(n)
                                      Next
                                      AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_Sec_ListofWorkSheet"), "S1_B1.xlsx", "S2_B1.xlsx", "S1_B2.xlsx")
                                  End Sub, pickFolder)
        Assert.Equal({"B1.xlsx|S1|B1S1", "B1.xlsx|S2|B1S2", "B2.xlsx|S1|B2S1", "||"}, SheetLines(collated, 6, 1, 2, 3).Skip(2).ToArray())
    End Sub

    Private Shared Function AllControls(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    <Fact>
    Public Sub Mnu_CompareTbs_ShowsTheRowsMatchedInBothSheets()
        Dim a = TwoSheets({"Party", "Paid"}, {"Acme", 120}, {"Beta", 200}, {"Delta", 9})
        Dim found As New List(Of String)
        Dim res = ResultGrid(found, 5)
        a.Press("Mnu_CompareTbs",
                Answer(Sub(f) f.BeginInvoke(New Action(Sub()
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "cboJoinSecFiles"), "Rates")
                                                    JoinOn(f, "Party")
                                                    AddIn.Ctl(Of CheckBox)(f, "Chk_BothTables").Checked = True
                                                    Click(f, "buttonOK")
                                                End Sub))), res, res, res, res)
        Assert.Equal({"Acme|North|100|Acme|120", "Beta|South|200|Beta|200", "Acme|South|50|Acme|120"}, found.ToArray())
    End Sub

    ''' <summary>Compare TB of Sheet1 (Account, Debit) with Old, Both Tables ticked, after the joins that the answer sets; the
    ''' result grid's rows (both ledgers' fields) into found.</summary>
    Private Shared Function CompareTB(found As List(Of String), joins As Action(Of Form)) As AddIn
        Dim a As New AddIn({"Account", "Debit"}, {"Cash", 100}, {"Bank", 200}, {"Rent", 50})
        Dim wb = a.Excel.ActiveWorkbook
        Dim ws = wb.Worksheets.Add(After:=wb.Worksheets(1))
        ws.Name = "Old"
        ws.Cells(1, 1).Value = "Account" : ws.Cells(1, 2).Value = "Debit"
        ws.Cells(2, 1).Value = "Cash" : ws.Cells(2, 2).Value = 100
        ws.Cells(3, 1).Value = "Bank" : ws.Cells(3, 2).Value = 999
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        Dim res = ResultGrid(found, 4)
        a.Press("Mnu_CompareTbs",
                Answer(Sub(f) f.BeginInvoke(New Action(Sub()
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "cboJoinSecFiles"), "Old")
                                                    joins(f)
                                                    AddIn.Ctl(Of CheckBox)(f, "Chk_BothTables").Checked = True
                                                    Click(f, "buttonOK")
                                                End Sub))), res, res, res)
        Return a
    End Function

    Private Shared Sub JoinOn(f As Form, field As String)
        AddIn.Ctl(Of ListBox)(f, "lstJoinPriFlds").SelectedItem = field
        AddIn.Ctl(Of ListBox)(f, "lstJoinSecFlds").SelectedItem = field
        AddIn.Ctl(Of Button)(f, "btnEquals").PerformClick()
    End Sub

    ''' <summary>Remove takes the joins set so far out of the query too: after joining on Account and Debit, Remove,
    ''' then a join on Account alone, Bank (200 / 999) matches as well.</summary>
    <Fact>
    Public Sub Mnu_CompareTbs_RemovedJoinIsNotUsed()
        Dim found As New List(Of String)
        Dim a = CompareTB(found, Sub(f)
                                     JoinOn(f, "Account")
                                     JoinOn(f, "Debit")
                                     AddIn.Ctl(Of Button)(f, "btnRemove").PerformClick()
                                     JoinOn(f, "Account")
                                 End Sub)
        Assert.Empty(a.Messages)
        Assert.Equal({"Cash|100|Cash|100", "Bank|200|Bank|999"}, found.ToArray())
    End Sub

    ''' <summary>With every primary field deselected, the run asks for the join field rather than showing the fields
    ''' that were selected before.</summary>
    <Fact>
    Public Sub Mnu_CompareTbs_NoPrimaryFieldSelected_AsksForTheJoinField()
        Dim found As New List(Of String)
        Dim a = CompareTB(found, Sub(f)
                                     AddIn.Ctl(Of CheckBox)(f, "chk_SelectAllPrimaryFields").Checked = False
                                     JoinOn(f, "Debit")
                                 End Sub)
        Assert.Equal({"User must select ""Debit"" in select field tab Primary file."}, a.Messages.ToArray())
        Assert.Empty(found)
    End Sub

    <Fact>
    Public Sub Mnu_Authentication_ShowsTheSamePartyRowsWhoseAmountsDiffer()
        Dim a = TwoSheets({"Party", "Paid"}, {"Acme", 100}, {"Beta", 150}, {"Gamma", 75})
        Dim found As New List(Of String)
        Dim res = ResultGrid(found, 5)
        a.Press("Mnu_Authentication",
                Dialog("Frm_AuthenticationCheck", Sub(f) f.BeginInvoke(New Action(Sub()
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "CboAuthSecFile"), "Rates")
                                                    AddIn.Ctl(Of ListBox)(f, "lstAuthPriFlds").SelectedItem = "Party"
                                                    AddIn.Ctl(Of ListBox)(f, "lstAuthSecFlds").SelectedItem = "Party"
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "CboString"), "Equals")
                                                    AddIn.Ctl(Of ListBox)(f, "lstAuthNumPriFlds").SelectedItem = "Amount"
                                                    AddIn.Ctl(Of ListBox)(f, "lstAuthSecNumFlds").SelectedItem = "Paid"
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "CboInteger"), "<>")
                                                    Click(f, "buttonOK")
                                                End Sub))), res, res, res, res)
        ' Party equal and Amount <> Paid: Beta 200 / 150, Acme 50 / 100 (Acme 100 / 100 and Gamma 75 / 75 tally)
        Assert.Equal({"Beta|South|200|Beta|150", "Acme|South|50|Acme|100"}, found.ToArray())
    End Sub

    ''' <summary>Two character and two numeric conditions: all four are kept and joined with AND.</summary>
    <Fact>
    Public Sub Mnu_Authentication_KeepsEveryConditionAdded()
        Dim a = TwoSheets({"Party", "Region", "Paid"}, {"Acme", "North", 100}, {"Beta", "South", 150}, {"Acme", "South", 60}, {"Gamma", "West", 75})
        Dim found As New List(Of String)
        Dim res = ResultGrid(found, 6)
        a.Press("Mnu_Authentication",
                Dialog("Frm_AuthenticationCheck", Sub(f) f.BeginInvoke(New Action(Sub()
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "CboAuthSecFile"), "Rates")
                                                    AddIn.Ctl(Of ListBox)(f, "lstAuthPriFlds").SelectedItem = "Party"
                                                    AddIn.Ctl(Of ListBox)(f, "lstAuthSecFlds").SelectedItem = "Party"
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "CboString"), "Equals")
                                                    AddIn.Ctl(Of ListBox)(f, "lstAuthPriFlds").SelectedItem = "Region"
                                                    AddIn.Ctl(Of ListBox)(f, "lstAuthSecFlds").SelectedItem = "Region"
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "CboString"), "Not Equals")
                                                    AddIn.Ctl(Of ListBox)(f, "lstAuthNumPriFlds").SelectedItem = "Amount"
                                                    AddIn.Ctl(Of ListBox)(f, "lstAuthSecNumFlds").SelectedItem = "Paid"
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "CboInteger"), "<>")
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "CboInteger"), ">=")
                                                    Click(f, "buttonOK")
                                                End Sub))), res, res, res, res)
        ' same Party, other Region, Amount <> Paid and Amount >= Paid: only Acme North 100 / Acme South 60
        Assert.Equal({"Acme|North|100|Acme|South|60"}, found.ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_3WayMatching_ShowsTheRowsMatchedInAllThreeSheets()
        Dim a = TwoSheets({"Party", "Paid"}, {"Acme", 120}, {"Beta", 200}, {"Delta", 9})
        Dim wb = a.Excel.ActiveWorkbook
        Dim third = wb.Worksheets.Add(After:=wb.Worksheets(2))
        third.Name = "Third"
        For Each rc In {({1, 1, "Party"}), ({1, 2, "Note"}), ({2, 1, "Acme"}), ({2, 2, "ok"}), ({3, 1, "Gamma"}), ({3, 2, "late"})}
            third.Cells(rc(0), rc(1)).Value = rc(2)
        Next
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        a.YesAnswers = 1 ' the second and third sheets have unique values
        Dim found As New List(Of String), condition As String = Nothing
        Dim res = ResultGrid(found, 7)
        a.Press("Mnu_3WayMatching",
                Answer(Sub(f) f.BeginInvoke(New Action(Sub()
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SecSht"), "Rates")
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_3WaySht"), "Third")
                                                    AddIn.Ctl(Of ListBox)(f, "Lst_PriFld").SelectedItem = "Party"
                                                    AddIn.Ctl(Of ListBox)(f, "Lst_SecFld").SelectedItem = "Party"
                                                    AddIn.Ctl(Of ListBox)(f, "Lst_3WayFld").SelectedItem = "Party"
                                                    AddIn.Ctl(Of Button)(f, "Btn_Equal1").PerformClick()
                                                    condition = String.Join(";", AddIn.Ctl(Of ListBox)(f, "Lst_Condition").Items.Cast(Of Object))
                                                    AddIn.Ctl(Of CheckBox)(f, "Chk_MatchBothTable").Checked = True
                                                    Click(f, "cmdOK")
                                                End Sub))), res, res, res, res)
        Assert.Equal("pf.[Party] = sf.[Party] AND pf.[Party] = tf.[Party]", condition)
        ' only Acme stands in all three sheets
        Assert.Equal({"Acme|North|100|Acme|120|Acme|ok", "Acme|South|50|Acme|120|Acme|ok"}, found.ToArray())
    End Sub

    ''' <summary>The link button pressed twice on the same three fields adds the condition once, and the match still runs.</summary>
    <Fact>
    Public Sub Mnu_3WayMatching_LinkPressedTwice_KeepsOneCondition()
        Dim a = TwoSheets({"Party", "Paid"}, {"Acme", 120}, {"Beta", 200}, {"Delta", 9})
        Dim wb = a.Excel.ActiveWorkbook
        Dim third = wb.Worksheets.Add(After:=wb.Worksheets(2))
        third.Name = "Third"
        For Each rc In {({1, 1, "Party"}), ({1, 2, "Note"}), ({2, 1, "Acme"}), ({2, 2, "ok"}), ({3, 1, "Gamma"}), ({3, 2, "late"})}
            third.Cells(rc(0), rc(1)).Value = rc(2)
        Next
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        a.YesAnswers = 1 ' the second and third sheets have unique values
        Dim found As New List(Of String), condition As String = Nothing
        Dim res = ResultGrid(found, 7)
        a.Press("Mnu_3WayMatching",
                Answer(Sub(f) f.BeginInvoke(New Action(Sub()
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SecSht"), "Rates")
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_3WaySht"), "Third")
                                                    AddIn.Ctl(Of ListBox)(f, "Lst_PriFld").SelectedItem = "Party"
                                                    AddIn.Ctl(Of ListBox)(f, "Lst_SecFld").SelectedItem = "Party"
                                                    AddIn.Ctl(Of ListBox)(f, "Lst_3WayFld").SelectedItem = "Party"
                                                    AddIn.Ctl(Of Button)(f, "Btn_Equal1").PerformClick()
                                                    AddIn.Ctl(Of Button)(f, "Btn_Equal1").PerformClick()
                                                    condition = String.Join(";", AddIn.Ctl(Of ListBox)(f, "Lst_Condition").Items.Cast(Of Object))
                                                    AddIn.Ctl(Of CheckBox)(f, "Chk_MatchBothTable").Checked = True
                                                    Click(f, "cmdOK")
                                                End Sub))), res, res, res, res)
        Assert.Equal("pf.[Party] = sf.[Party] AND pf.[Party] = tf.[Party]", condition)
        Assert.Equal({"Acme|North|100|Acme|120|Acme|ok", "Acme|South|50|Acme|120|Acme|ok"}, found.ToArray())
    End Sub

    ''' <summary>OK with no option ticked: the refusal leaves the dialog open, with Excel's screen updating and alerts on again.</summary>
    <Fact>
    Public Sub Mnu_3WayMatching_NoOptionTicked_RefusedWithExcelUpdatingAgain()
        Dim a = TwoSheets({"Party", "Paid"}, {"Acme", 120})
        a.YesAnswers = 1 ' the second and third sheets have unique values
        Dim open As Boolean, updating As Boolean, alerts As Boolean
        a.Press("Mnu_3WayMatching",
                Answer(Sub(f) f.BeginInvoke(New Action(Sub()
                                                    AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                                                    open = Not f.IsDisposed AndAlso f.Visible
                                                    updating = CBool(a.Excel.ScreenUpdating)
                                                    alerts = CBool(a.Excel.DisplayAlerts)
                                                    If Not f.IsDisposed Then f.Close()
                                                End Sub))))
        Assert.Contains("Select at least one option", a.Messages)
        Assert.True(open, "dialog open")
        Assert.True(updating, "screen updating")
        Assert.True(alerts, "alerts")
    End Sub

    ''' <summary>The key is Party in the first sheet and Name in the second and third: the second sheet's Delta is in neither other sheet.</summary>
    <Fact>
    Public Sub Mnu_3WayMatching_OnlyInSecondSheet_ComparesEachSheetOnItsOwnKey()
        Dim a = TwoSheets({"Name", "Paid"}, {"Acme", 120}, {"Beta", 200}, {"Delta", 9})
        Dim wb = a.Excel.ActiveWorkbook
        Dim third = wb.Worksheets.Add(After:=wb.Worksheets(2))
        third.Name = "Third"
        For Each rc In {({1, 1, "Name"}), ({1, 2, "Note"}), ({2, 1, "Acme"}), ({2, 2, "ok"}), ({3, 1, "Beta"}), ({3, 2, "late"})}
            third.Cells(rc(0), rc(1)).Value = rc(2)
        Next
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        a.YesAnswers = 1 ' the second and third sheets have unique values
        Dim found As New List(Of String)
        Dim res = ResultGrid(found, 2)
        a.Press("Mnu_3WayMatching",
                Answer(Sub(f) f.BeginInvoke(New Action(Sub()
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SecSht"), "Rates")
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_3WaySht"), "Third")
                                                    AddIn.Ctl(Of ListBox)(f, "Lst_PriFld").SelectedItem = "Party"
                                                    AddIn.Ctl(Of ListBox)(f, "Lst_SecFld").SelectedItem = "Name"
                                                    AddIn.Ctl(Of ListBox)(f, "Lst_3WayFld").SelectedItem = "Name"
                                                    AddIn.Ctl(Of Button)(f, "Btn_Equal1").PerformClick()
                                                    AddIn.Ctl(Of CheckBox)(f, "Chk_OnlyInSecondary").Checked = True
                                                    Click(f, "cmdOK")
                                                End Sub))), res, res, res, res)
        Assert.Equal({"Delta|9"}, found.ToArray())
    End Sub

    ''' <summary>The join dialogs pressed OK with nothing chosen stop with their own message.</summary>
    <Theory>
    <InlineData("Mnu_JoinFiles", "Btn_Ok", "Select at least one option")>
    <InlineData("Mnu_SimpleJoin", "buttonOK", "Please select primary file field to join")>
    <InlineData("Mnu_CompareTbs", "buttonOK", "Select at least one option")>
    <InlineData("Mnu_JoinAndCompute2Files", "Btn_OK", "Select Compare by field")>
    Public Sub JoinDialogsWithNothingChosenGiveTheirMessage(button As String, ok As String, message As String)
        Dim a = TwoSheets({"Party", "Rate"}, {"Acme", 1.5}, {"Beta", 2})
        a.YesAnswers = 1 ' Join Files first asks whether the second file has unique values
        a.Press(button, Sub(f) Click(f, ok))
        Assert.True(a.Messages.Contains(message), String.Join("|", a.Messages))
    End Sub

    <Fact>
    Public Sub Mnu_SimpleJoin_LooksUpTheSecondaryColumnForEachOutputOption()
        Dim a = TwoSheets({"Party", "Rate"}, {"Acme", 1.5}, {"Beta", 2})
        a.Press("Mnu_SimpleJoin",
                Sub(f)
                    Pick(AddIn.Ctl(Of ComboBox)(f, "cboJoinSecFiles"), "Rates")
                    Dim p = AddIn.Ctl(Of CheckedListBox)(f, "Chlb_PrimaryFields"), s = AddIn.Ctl(Of CheckedListBox)(f, "Chlb_SecondaryFields")
                    AddIn.Tick(p, "Party")
                    p.SelectedItem = "Party"
                    AddIn.Tick(s, "Party")
                    s.SelectedItem = "Party"
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "CboGroupBy"), "Rate")
                    For Each c In {"Chk_FullyMatched", "Chk_AllInPrimary", "Chk_NotInSecondary"}
                        AddIn.Ctl(Of CheckBox)(f, c).Checked = True
                    Next
                    Click(f, "buttonOK")
                End Sub)
        Dim col = Function(ws As Object, c As Integer) Enumerable.Range(1, 5).Select(Function(r) CStr(ws.Cells(r, c).Value)).ToArray()
        Assert.Equal({"Rate", "1.5", "2", "1.5", "0"}, col(SheetNamed(a, "QJ_AllInPrimary"), 4))
        Assert.Equal({"Party", "Acme", "Beta", "Acme", Nothing}, col(SheetNamed(a, "QJ_FullyMatched"), 1))
        Assert.Equal({"Party", "Gamma", Nothing, Nothing, Nothing}, col(SheetNamed(a, "QJ_NotInSecondary"), 1))
        Assert.Null(a.Excel.ActiveWorkbook.Worksheets("Sheet1").Cells(1, 4).Value) ' the looked-up column is taken off the primary sheet again
    End Sub

    <Fact>
    Public Sub Mnu_ECE_ListToFilter_ExtractsTheRowsWithTheListedValue()
        Dim a = Book()
        a.Press("Mnu_ECE_ListToFilter",
                Sub(f)
                    Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SelectFldToFilter"), "Party")
                    AddIn.Ctl(Of ListBox)(f, "Lst_SelectEnterValue").Items.Add("Acme")
                    AddIn.Ctl(Of RadioButton)(f, "Rb_Exact").Checked = True
                    AddIn.Ctl(Of RadioButton)(f, "Rb_ExactMatch").Checked = True
                    AddIn.Ctl(Of RadioButton)(f, "Rb_FilterBasedOnSelection").Checked = True
                    AddIn.Ctl(Of CheckBox)(f, "Chk_ExtractSheet").Checked = True
                    Click(f, "cmdOK")
                End Sub)
        Dim ws = SheetNamed(a, "ListToFilter")
        Assert.Equal("Party", CStr(ws.Cells(1, 1).Value))
        Assert.Equal("Acme", CStr(ws.Cells(2, 1).Value))
        Assert.Equal(100.0, CDbl(ws.Cells(2, 3).Value))
        Assert.Equal("Acme", CStr(ws.Cells(3, 1).Value))
        Assert.Equal(50.0, CDbl(ws.Cells(3, 3).Value))
        Assert.Null(ws.Cells(4, 1).Value)
    End Sub

    ''' <summary>A date picked with the date button goes into the filter as a date with its time; it matches the date cells.</summary>
    <Fact>
    Public Sub Mnu_ECE_ListToFilter_OnADate_ExtractsTheRowsOfThatDate()
        Dim a As New AddIn({"Party", "Dated", "Amount"}, {"Acme", #1/5/2024#, 100}, {"Beta", #2/6/2024#, 200}, {"Gamma", #1/5/2024#, 50})
        a.Press("Mnu_ECE_ListToFilter",
                Sub(f)
                    Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SelectFldToFilter"), "Dated")
                    AddIn.Ctl(Of DateTimePicker)(f, "DateTimePicker1").Value = #1/5/2024#
                    AddIn.Ctl(Of Button)(f, "Btn_DateAdd").PerformClick()
                    AddIn.Ctl(Of RadioButton)(f, "Rb_Exact").Checked = True
                    AddIn.Ctl(Of RadioButton)(f, "Rb_ExactMatch").Checked = True
                    AddIn.Ctl(Of RadioButton)(f, "Rb_FilterBasedOnSelection").Checked = True
                    AddIn.Ctl(Of CheckBox)(f, "Chk_ExtractSheet").Checked = True
                    Click(f, "cmdOK")
                End Sub)
        Dim ws = SheetNamed(a, "ListToFilter")
        Assert.Equal({"Party|Amount", "Acme|100", "Gamma|50", "|"}, Enumerable.Range(1, 4).Select(Function(r) ws.Cells(r, 1).Value & "|" & ws.Cells(r, 3).Value).ToArray())
        Assert.Equal(#1/5/2024#, ws.Cells(3, 2).Value)
    End Sub

    <Fact>
    Public Sub Mnu_ECE_ListToFilter_NoFieldChosenGivesItsMessage()
        Dim a = Book()
        a.Press("Mnu_ECE_ListToFilter", Sub(f) Click(f, "cmdOK"))
        Assert.Contains("Please select valid field to perform this function.", a.Messages)
    End Sub

    <Fact>
    Public Sub Mnu_ValidateEmailIds_MarksEachAddressValidOrInvalid()
        Dim a As New AddIn({"Name", "Email"}, {"A", "a.b@example.com"}, {"B", "bad@@x"}, {"C", "c@mail.example.org"}, {"D", "d@nodot"})
        a.Press("Mnu_ValidateEmailIds",
                Sub(f)
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chkl_Columns"), "Email")
                    AddIn.Ctl(Of CheckBox)(f, "chkVerifyDns").Checked = False ' the DNS lookup needs the network
                    Click(f, "Btn_OK")
                End Sub)
        Dim ws = SheetNamed(a, "Validate_EmailIds")
        Assert.Equal("Validation_Email", CStr(ws.Cells(1, 3).Value))
        Assert.Equal({"Valid", "Invalid", "Valid", "Invalid"}, Enumerable.Range(2, 4).Select(Function(r) CStr(ws.Cells(r, 3).Value)).ToArray())
        Assert.Contains("Valid : 2" & vbCrLf & "Invalid : 2", a.Messages)
    End Sub

    <Fact>
    Public Sub Mnu_InsertMultipleSheets_InsertsTheCopiesAfterTheSheet()
        Dim a = Book()
        a.Press("Mnu_InsertMultipleSheets",
                Answer(Sub(f)
                           AddIn.Ctl(Of NumericUpDown)(f, "nudCopies").Value = 2
                           AddIn.Ctl(Of TextBox)(f, "txtSheetName").Text = "Copy"
                           Click(f, "Btn_OK")
                       End Sub), ResultGrid(New List(Of String)), ResultGrid(New List(Of String)))
        Dim wss = a.Excel.ActiveWorkbook.Worksheets
        Assert.Equal(3, CInt(wss.Count))
        Assert.Equal("Copy_1", CStr(wss(2).Name))
        Assert.Equal("Copy_2", CStr(wss(3).Name))
        Assert.Equal(200.0, CDbl(wss(3).Cells(3, 3).Value))
    End Sub

    <Fact>
    Public Sub Mnu_ValidateDomain_WritesValidAndInvalidSheets()
        Dim a As New AddIn({"Name", "Site"}, {"A", "http://www.example.com/x"}, {"B", "no domain"}, {"C", "mail.example.org"})
        a.Press("Mnu_ValidateDomain",
                Sub(f)
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chkl_Columns"), "Site")
                    AddIn.Ctl(Of CheckBox)(f, "chkVerifyDns").Checked = False ' the DNS lookup needs the network
                    AddIn.Ctl(Of RadioButton)(f, "rbTwoSheets").Checked = True
                    Click(f, "Btn_OK")
                End Sub)
        Dim valid = SheetNamed(a, "Valid_Domain"), invalid = SheetNamed(a, "Invalid_Domain")
        Assert.Equal("A", CStr(valid.Cells(2, 1).Value))
        Assert.Equal("C", CStr(valid.Cells(3, 1).Value))
        Assert.Null(valid.Cells(4, 1).Value)
        Assert.Equal("B", CStr(invalid.Cells(2, 1).Value))
        Assert.Equal("Invalid", CStr(invalid.Cells(2, 3).Value))
    End Sub

    <Fact>
    Public Sub Mnu_ValidateMobileNumber_MarksEachNumberInANewColumn()
        Dim a As New AddIn({"Name", "Mobile"}, {"A", 9876543210.0}, {"B", 5876543210.0}, {"C", 919876543210.0})
        a.Press("Mnu_ValidateMobileNumber",
                Sub(f)
                    Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_GSTINField"), "Mobile")
                    AddIn.Ctl(Of CheckBox)(f, "Chk_Ignore91").Checked = True
                    Click(f, "Btn_OK")
                End Sub)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets(1)
        Assert.Equal("MobileNo_Validation", CStr(ws.Cells(1, 3).Value))
        Assert.Equal("Valid", CStr(ws.Cells(2, 3).Value))
        Assert.Equal("Invalid FirstDigit", CStr(ws.Cells(3, 3).Value))
        Assert.Equal("Valid", CStr(ws.Cells(4, 3).Value))
    End Sub

    ''' <summary>Ignore 91: a plain ten-digit number that begins with 91 keeps its 91 and is valid.</summary>
    <Fact>
    Public Sub Mnu_ValidateMobileNumber_Ignore91KeepsATenDigitNumberThatBeginsWith91()
        Dim a As New AddIn({"Name", "Mobile"}, {"A", 9123456789.0}, {"B", 919123456789.0})
        a.Press("Mnu_ValidateMobileNumber",
                Sub(f)
                    Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_GSTINField"), "Mobile")
                    AddIn.Ctl(Of CheckBox)(f, "Chk_Ignore91").Checked = True
                    Click(f, "Btn_OK")
                End Sub)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets(1)
        Assert.Equal("Valid", CStr(ws.Cells(2, 3).Value))
        Assert.Equal("Valid", CStr(ws.Cells(3, 3).Value))
    End Sub

    ''' <summary>OK with no column picked: asked to pick one, and the sheet gets no status column.</summary>
    <Fact>
    Public Sub Mnu_ValidateMobileNumber_NoColumnPickedAsksForOne()
        Dim a As New AddIn({"Name", "Mobile"}, {"A", 9876543210.0})
        a.Press("Mnu_ValidateMobileNumber", Sub(f) Click(f, "Btn_OK"))
        Assert.True(a.Messages.Contains("Please Select Column Name"), String.Join("|", a.Messages))
        Assert.Null(a.Excel.ActiveWorkbook.Worksheets(1).Cells(1, 3).Value)
    End Sub

    ''' <summary>A sheet of more than 225 columns, which no job takes: told so, and neither the ribbon's button nor Search and
    ''' Run opens the dialog, so no status column is added.</summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub Mnu_ValidateMobileNumber_MoreThan225Columns_OpensNoDialog(fromSearch As Boolean)
        Dim header = {"Name", "Mobile"}.Concat(Enumerable.Range(3, 224).Select(Function(c) "C" & c)).ToArray()
        Dim a As New AddIn(header.Cast(Of Object).ToArray(), header.Select(Function(h) CObj(If(h = "Mobile", 9876543210.0, "x"))).ToArray())
        Dim onDialog = Answer(Sub(f)
                                Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_GSTINField"), "Mobile")
                                Click(f, "Btn_OK")
                            End Sub)
        If fromSearch Then a.Messages.AddRange(a.RunFromSearch("Validate Mobile Nos.", onDialog)) Else a.Press("Mnu_ValidateMobileNumber", onDialog, onDialog) ' the wait window may take the first
        Assert.Contains("No of fields is exceeds more than 225.", a.Messages)
        Assert.Null(a.Excel.ActiveWorkbook.Worksheets(1).Cells(1, 227).Value)
    End Sub

    ''' <summary>A sheet with no column of the type the job needs: the handler's own message, no dialog.</summary>
    <Theory>
    <InlineData("Mnu_VerifyNumbers", "No Numeric Fields Available")>
    <InlineData("Mnu_Totals", "No Numeric Field Available.")>
    <InlineData("Mnu_AnalyticalReview", "No Numeric Fields Available")>
    <InlineData("Mnu_Date", "No Date Field Available.")>
    <InlineData("Mnu_Back_Dated_Trans", "No Date Field Available.")>
    <InlineData("Mnu_AgeCalculator", "No Date Field Available.")>
    Public Sub NoColumnOfTheNeededTypeGivesTheHandlersMessage(button As String, message As String)
        Dim a As New AddIn({"Party", "Region"}, {"Acme", "North"}, {"Beta", "South"})
        a.Press(button)
        Assert.True(a.Messages.Contains(message), String.Join("|", a.Messages))
    End Sub

    <Theory>
    <InlineData("Mnu_PANValidation")>
    <InlineData("Mnu_ValidateGSTIN")>
    Public Sub NoCharacterColumnGivesTheHandlersMessage(button As String)
        Dim a As New AddIn({"Amount", "Qty"}, {100, 1}, {200, 2})
        a.Press(button)
        Assert.True(a.Messages.Contains("No Character Field Available."), String.Join("|", a.Messages))
    End Sub

    ''' <summary>Jobs that join two files stop with their message when only one workbook is open.</summary>
    <Theory>
    <InlineData("Mnu_SimpleJoin")>
    <InlineData("Mnu_JoinFiles")>
    <InlineData("Mnu_JoinAndCompute2Files")>
    <InlineData("Mnu_Link_Analysis")>
    <InlineData("Mnu_JoinAndComputeMultiple")>
    <InlineData("Mnu_CompareTbs")>
    <InlineData("Mnu_Authentication")>
    Public Sub JoinJobsNeedMoreThanOneFile(button As String)
        Dim a = Book()
        a.Press(button)
        Assert.True(a.Messages.Contains("Need more than one file to perform this function."), String.Join("|", a.Messages))
    End Sub

    <Fact>
    Public Sub Mnu_VerifyNumbers_ExtractsRowsWhoseTwoNumbersDiffer()
        Dim a As New AddIn({"Ref", "Booked", "Paid"}, {"A", 12345, 1245}, {"B", 500, 500}, {"C", 678, 687})
        a.Press("Mnu_VerifyNumbers",
                Sub(f)
                    Pick(AddIn.Ctl(Of ComboBox)(f, "cmb_Column1"), "Booked")
                    Pick(AddIn.Ctl(Of ComboBox)(f, "cmb_Column2"), "Paid")
                    AddIn.Ctl(Of CheckBox)(f, "chk_MissingDigitCheck").Checked = True
                    Click(f, "btn_Ok")
                End Sub)
        Dim ws = SheetNamed(a, "NC_MissingNumber")
        Assert.Equal("Ref", CStr(ws.Cells(1, 1).Value))
        Assert.Equal("A", CStr(ws.Cells(2, 1).Value))
        Assert.Equal("C", CStr(ws.Cells(3, 1).Value))
        Assert.Null(ws.Cells(4, 1).Value)
    End Sub

    ''' <summary>Numbers of 10 digits and more: the differing positions are coloured, also those past the ninth. Read back
    ''' from the saved workbook.</summary>
    <Fact>
    Public Sub Mnu_VerifyNumbers_ColoursTheDifferingDigitsOfLongNumbers()
        Dim a As New AddIn({"Ref", "Booked", "Paid"}, {"A", 9112345678901.0, 112345678901.0}, {"B", 112345678901.0, 122345678901.0})
        a.Press("Mnu_VerifyNumbers",
                Sub(f)
                    Pick(AddIn.Ctl(Of ComboBox)(f, "cmb_Column1"), "Booked")
                    Pick(AddIn.Ctl(Of ComboBox)(f, "cmb_Column2"), "Paid")
                    AddIn.Ctl(Of CheckBox)(f, "chk_MissingDigitCheck").Checked = True
                    Click(f, "btn_Ok")
                End Sub)
        Dim name = CStr(SheetNamed(a, "NC_MissingNumber").Name)
        a.Excel.ActiveWorkbook.Save()
        Using wb As New ClosedXML.Excel.XLWorkbook(CStr(a.Excel.ActiveWorkbook.FullName))
            Dim red = ClosedXML.Excel.XLColor.FromArgb(255, 0, 0)
            Dim runs = Function(r As Integer, c As Integer) String.Concat(wb.Worksheet(name).Cell(r, c).GetRichText().Where(Function(t) t.FontColor = red).Select(Function(t) t.Text))
            ' The extra leading 9 of the longer Booked value; the second digit of the Paid value of the same length.
            Assert.Equal({"9", "2"}, {runs(2, 2), runs(3, 3)})
        End Using
    End Sub

    ''' <summary>Decimals of the same length whose integer parts differ in length are compared, not a failure of the check.</summary>
    <Fact>
    Public Sub Mnu_VerifyNumbers_TranspositionCheckTakesDecimalsOfUnequalIntegerParts()
        Dim a As New AddIn({"Ref", "Booked", "Paid"}, {"A", 123.45, 12.345}, {"B", 678, 687})
        a.Press("Mnu_VerifyNumbers",
                Sub(f)
                    Pick(AddIn.Ctl(Of ComboBox)(f, "cmb_Column1"), "Booked")
                    Pick(AddIn.Ctl(Of ComboBox)(f, "cmb_Column2"), "Paid")
                    AddIn.Ctl(Of CheckBox)(f, "chk_TranspositionErrorCheck").Checked = True
                    Click(f, "btn_Ok")
                End Sub)
        Assert.Contains("Transposition check completed.", a.Messages)
        Dim ws = SheetNamed(a, "NC_TranspositionError")
        Assert.Equal("B", CStr(ws.Cells(2, 1).Value))
        Assert.Null(ws.Cells(3, 1).Value)
    End Sub

    <Fact>
    Public Sub Mnu_VerifyNumbers_OneNumericColumnOrNoOptionGiveTheFormsMessages()
        Dim a As New AddIn({"Ref", "Booked"}, {"A", 12345}, {"B", 500})
        a.Press("Mnu_VerifyNumbers")
        Assert.Contains("Cannot perform this operation as there is only one numeric column", a.Messages)
        Dim b As New AddIn({"Ref", "Booked", "Paid"}, {"A", 12345, 1245}, {"B", 500, 500})
        b.Press("Mnu_VerifyNumbers", Sub(f) Click(f, "btn_Ok"))
        Assert.Contains("Select any one option ", b.Messages)
    End Sub

    <Fact>
    Public Sub Mnu_LuhnAlgorithm_MarksCardNumbersByTheirCheckDigit()
        Dim a As New AddIn({"Name", "Card"}, {"A", 123456789015.0}, {"B", 123456789016.0}, {"C", 400000000002.0})
        a.Press("Mnu_LuhnAlgorithm",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "Rb_SingleCol").Checked = True
                    AddIn.Ctl(Of RadioButton)(f, "Rb_Uniform").Checked = True
                    AddIn.Ctl(Of RadioButton)(f, "Rb_Both").Checked = True
                    Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SelectFields"), "Card")
                    Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SelectNoofDigit"), "12")
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Lst_SelInputFld"), "Name", "Card")
                    Click(f, "Btn_Ok")
                End Sub)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets(1)
        Assert.Equal("Luhn_Validation", CStr(ws.Cells(1, 3).Value))
        Assert.Equal({"Valid Pattern", "Invalid Pattern", "Valid Pattern"}, Enumerable.Range(2, 3).Select(Function(r) CStr(ws.Cells(r, 3).Value)).ToArray())
    End Sub

    ''' <summary>With no fixed digit count, a number written with dashes is marked invalid and the rows after it still get their mark.</summary>
    <Fact>
    Public Sub Mnu_LuhnAlgorithm_MarksADashedNumberInvalidAndGoesOn()
        Dim a As New AddIn({"Name", "Card"}, {"A", "4000-0000-0002"}, {"B", 123456789015.0})
        a.Press("Mnu_LuhnAlgorithm",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "Rb_SingleCol").Checked = True
                    AddIn.Ctl(Of RadioButton)(f, "Rb_Multiple").Checked = True
                    AddIn.Ctl(Of RadioButton)(f, "Rb_Both").Checked = True
                    Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_Mul_ColName"), "Card")
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Lst_SelInputFld"), "Name", "Card")
                    Click(f, "Btn_Ok")
                End Sub)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets(1)
        Assert.Equal({"Invalid Pattern", "Valid Pattern"}, Enumerable.Range(2, 2).Select(Function(r) CStr(ws.Cells(r, 3).Value)).ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_DebitCredit_SplitsAnAmountColumnBySign()
        Dim a As New AddIn({"Party", "Amount"}, {"A", 100}, {"B", -50}, {"C", 30})
        a.Press("Mnu_DebitCredit",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "rad_OptionSplit").Checked = True
                    Pick(AddIn.Ctl(Of ComboBox)(f, "cmb_AmountColumn"), "Amount")
                    AddIn.Ctl(Of RadioButton)(f, "Rb_Symbol").Checked = True
                    AddIn.Ctl(Of RadioButton)(f, "Rb_Debit").Checked = True
                    Click(f, "btn_OK")
                End Sub)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets(1)
        Assert.Equal("Debit_Amount", CStr(ws.Cells(1, 3).Value))
        Assert.Equal("Credit_Amount", CStr(ws.Cells(1, 4).Value))
        Assert.Equal({"", "-50", ""}, Enumerable.Range(2, 3).Select(Function(r) CStr(ws.Cells(r, 3).Value)).ToArray())
        Assert.Equal({"100", "", "30"}, Enumerable.Range(2, 3).Select(Function(r) CStr(ws.Cells(r, 4).Value)).ToArray())
    End Sub

    ''' <summary>As eLambda runs it on two listed sheets: each sheet gets its own Debit_ and Credit_ columns.</summary>
    <Fact>
    Public Sub Mnu_DebitCredit_ViaELambda_SplitsEachListedSheet()
        Dim a = TwoSheets({"Party", "Amount"}, {"X", -20}, {"Y", 40})
        a.Press("Mnu_DebitCredit",
                Sub(f)
                    SolroTix.GlobalVariable1.eLambda_Status = "True"
                    SolroTix.GlobalVariable1.eLambda_WorkbookNames.Add(a.Excel.ActiveWorkbook.Name)
                    SolroTix.GlobalVariable1.eLambda_WorksheetNames.Add("Sheet1")
                    SolroTix.GlobalVariable1.eLambda_WorksheetNames.Add("Rates")
                    AddIn.Ctl(Of RadioButton)(f, "rad_OptionSplit").Checked = True
                    Pick(AddIn.Ctl(Of ComboBox)(f, "cmb_AmountColumn"), "Amount")
                    AddIn.Ctl(Of RadioButton)(f, "Rb_Symbol").Checked = True
                    AddIn.Ctl(Of RadioButton)(f, "Rb_Debit").Checked = True
                    Click(f, "btn_OK")
                End Sub)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("Sheet1")
        Assert.Equal({"Amount", "Debit_Amount", "Credit_Amount"}, Enumerable.Range(3, 3).Select(Function(c) CStr(ws.Cells(1, c).Value)).ToArray())
        Assert.Null(ws.Cells(1, 6).Value)
        Dim rs = a.Excel.ActiveWorkbook.Worksheets("Rates")
        Assert.Equal({"Debit_Amount", "Credit_Amount"}, {CStr(rs.Cells(1, 3).Value), CStr(rs.Cells(1, 4).Value)})
        Assert.Equal({"-20", ""}, {CStr(rs.Cells(2, 3).Value), CStr(rs.Cells(3, 3).Value)})
        Assert.Equal({"", "40"}, {CStr(rs.Cells(2, 4).Value), CStr(rs.Cells(3, 4).Value)})
    End Sub

    ''' <summary>Minus as debit, one pair: a row with both a debit and a credit gives credit less debit, as a lone debit counts negative.</summary>
    <Fact>
    Public Sub Mnu_DebitCredit_CombineMinusDebit_RowWithBothGivesCreditLessDebit()
        Dim a As New AddIn({"Party", "Debit", "Credit"}, {"A", 100, 40}, {"B", 0, 30}, {"C", 20, 0})
        a.Press("Mnu_DebitCredit",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "rad_OptionCombine").Checked = True
                    Pick(AddIn.Ctl(Of ComboBox)(f, "cmb_DebitColumn"), "Debit")
                    Pick(AddIn.Ctl(Of ComboBox)(f, "cmb_CreditColumn"), "Credit")
                    AddIn.Ctl(Of RadioButton)(f, "Rb_minusdebit").Checked = True
                    Click(f, "btn_OK")
                End Sub)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets(1)
        Assert.Equal({"-60", "30", "-20"}, Enumerable.Range(2, 3).Select(Function(r) CStr(ws.Cells(r, 4).Value)).ToArray())
    End Sub

    ''' <summary>The same with several pairs (the range B1:C4 as its prompt fills it): the combined column, left where the pairs were, has the same signs.</summary>
    <Fact>
    Public Sub Mnu_DebitCredit_CombineMultipleMinusDebit_RowWithBothGivesCreditLessDebit()
        Dim a As New AddIn({"Party", "Debit", "Credit"}, {"A", 100, 40}, {"B", 0, 30}, {"C", 20, 0})
        a.Press("Mnu_DebitCredit",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "Chk_CombineMultipleDrCr").Checked = True
                    AddIn.Ctl(Of TextBox)(f, "txt_selectRange").Text = "B1:C4"
                    AddIn.Ctl(Of RadioButton)(f, "Rb_minusdebit1").Checked = True
                    Click(f, "btn_OK")
                End Sub)
        Dim ws = SheetNamed(a, "Ext_")
        Assert.Equal({"-60", "30", "-20"}, Enumerable.Range(2, 3).Select(Function(r) CStr(ws.Cells(r, 2).Value)).ToArray())
    End Sub

    ''' <summary>Several pairs: the cents of an amount are kept, and a row whose debit is text is left empty while the rows after it are still combined.</summary>
    <Fact>
    Public Sub Mnu_DebitCredit_CombineMultiple_KeepsTheCentsAndGoesOnPastATextAmount()
        Dim a As New AddIn({"Party", "Debit", "Credit"}, {"A", 100.5, 40.25}, {"B", "n/a", 30}, {"C", 20, 0})
        a.Press("Mnu_DebitCredit",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "Chk_CombineMultipleDrCr").Checked = True
                    AddIn.Ctl(Of TextBox)(f, "txt_selectRange").Text = "B1:C4"
                    AddIn.Ctl(Of RadioButton)(f, "Rb_minusdebit1").Checked = True
                    Click(f, "btn_OK")
                End Sub)
        Dim ws = SheetNamed(a, "Ext_")
        Assert.Equal({"-60.25", Nothing, "-20"}, Enumerable.Range(2, 3).Select(Function(r) CStr(ws.Cells(r, 2).Value)).ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_AgeCalculator_WritesYearsMonthsAndDaysToTheChosenDate()
        Dim a As New AddIn({"Name", "Born"}, {"A", #1/15/2000#}, {"B", #10/10/2015#}, {"C", #3/20/2010#}, {"D", #9/20/2019#})
        a.Press("Mnu_AgeCalculator",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "Rb_SingleFld").Checked = True
                    Pick(AddIn.Ctl(Of ComboBox)(f, "cb_DateCol"), "Born")
                    AddIn.Ctl(Of RadioButton)(f, "rb_selectedDate").Checked = True
                    AddIn.Ctl(Of DateTimePicker)(f, "Dtp_SelectDate").Value = #3/20/2020#
                    AddIn.Ctl(Of CheckBox)(f, "Chk_Year").Checked = True
                    AddIn.Ctl(Of CheckBox)(f, "Chk_Month").Checked = True
                    AddIn.Ctl(Of CheckBox)(f, "Chk_Day").Checked = True
                    Click(f, "Btn_OK")
                End Sub)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets(1)
        Assert.Equal({"Years", "Months", "Days"}, {CStr(ws.Cells(1, 3).Value), CStr(ws.Cells(1, 4).Value), CStr(ws.Cells(1, 5).Value)})
        Assert.Equal({20.0, 2.0, 5.0}, {CDbl(ws.Cells(2, 3).Value), CDbl(ws.Cells(2, 4).Value), CDbl(ws.Cells(2, 5).Value)})
        Assert.Equal({4.0, 5.0, 10.0}, {CDbl(ws.Cells(3, 3).Value), CDbl(ws.Cells(3, 4).Value), CDbl(ws.Cells(3, 5).Value)})
        ' The day itself counts: a birthday gives whole years, the same day of a month whole months.
        Assert.Equal({10.0, 0.0, 0.0}, {CDbl(ws.Cells(4, 3).Value), CDbl(ws.Cells(4, 4).Value), CDbl(ws.Cells(4, 5).Value)})
        Assert.Equal({0.0, 6.0, 0.0}, {CDbl(ws.Cells(5, 3).Value), CDbl(ws.Cells(5, 4).Value), CDbl(ws.Cells(5, 5).Value)})
    End Sub

    <Fact>
    Public Sub Mnu_Altman_ZScore_ShowsTheThreeZScores()
        Dim scores As String = Nothing
        Dim a = Book()
        a.Press("Mnu_Altman_ZScore",
                Sub(f)
                    For Each kv In {({"txt_Netsales", "2000"}), ({"txt_OperatingIncome", "200"}), ({"txt_CurrentAssets", "500"}), ({"txt_TotalAssets", "1000"}),
                                    ({"txt_currentLiabilities", "300"}), ({"txt_TotalLiabilities", "400"}), ({"txt_retainedEarnings", "250"}),
                                    ({"txt_MarketValue", "800"}), ({"txt_BookValue", "600"})}
                        AddIn.Ctl(Of TextBox)(f, kv(0)).Text = kv(1)
                    Next
                    Click(f, "buttonOK")
                End Sub,
                Sub(f)
                    scores = String.Join(" ", {"lbl_ZScorePublic", "lbl_ZScorePRivate", "lbl_ZScoreGeneral"}.Select(Function(n) AddIn.Ctl(Of Label)(f, n).Text))
                    f.Close()
                End Sub)
        ' X1 = 0.2, X2 = 0.25, X3 = 0.2, X4 = 2, X4A = 1.5, X5 = 2
        Assert.Equal("4.45 3.60 5.05", scores)
    End Sub

    ''' <summary>The exported legend's bands meet: caution from 2.7 (where "within 2 years" ends) and a high likelihood below
    ''' 1.8 (where it starts), no gap at 2.7-2.77 and no overlap at 1.8-1.88.</summary>
    <Fact>
    Public Sub Mnu_Altman_ZScore_ExportWritesALegendWhoseBandsMeet()
        Dim a = Book()
        a.Press("Mnu_Altman_ZScore",
                Sub(f)
                    For Each n In {"txt_Netsales", "txt_OperatingIncome", "txt_CurrentAssets", "txt_TotalAssets", "txt_currentLiabilities",
                                   "txt_TotalLiabilities", "txt_retainedEarnings", "txt_MarketValue", "txt_BookValue"}
                        AddIn.Ctl(Of TextBox)(f, n).Text = "100"
                    Next
                    Click(f, "buttonOK")
                End Sub,
                Sub(f) Click(f, "Btn_Export"))
        Dim ws = SheetNamed(a, "Altman_Z_Score_Result")
        Dim legend = Enumerable.Range(1, 40).Where(Function(r) CStr(ws.Cells(r, 1).Value) Like "*if*").Select(Function(r) CStr(ws.Cells(r, 1).Value) & "|" & CStr(ws.Cells(r, 4).Value))
        Assert.Equal({"Financially sound if greater than|2.99", "Caution required if between|2.7 - 2.99",
                      "Likely to go bankrupt within 2 years if between|1.8 - 2.7", "Likelihood of bankruptcy is high if below|1.8"}, legend)
    End Sub

    <Fact>
    Public Sub Mnu_Altman_ZScore_AnEmptyFieldKeepsTheFormOpen()
        Dim err As String = Nothing, stillOpen As Boolean
        Dim a = Book()
        a.Press("Mnu_Altman_ZScore",
                Sub(f)
                    AddIn.Ctl(Of Button)(f, "buttonOK").PerformClick()
                    Dim ep = CType(f.GetType().GetProperty("ErrorProvider1", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f), ErrorProvider)
                    err = ep.GetError(AddIn.Ctl(Of TextBox)(f, "txt_Netsales"))
                    stillOpen = f.Visible
                    f.Close()
                End Sub)
        Assert.Equal("Field cannot be empty", err)
        Assert.True(stillOpen)
    End Sub

    <Fact>
    Public Sub Mnu_BeneishMScore_ShowsTheFiveAndEightVariableScores()
        Dim scores As String = Nothing
        Dim a = Book()
        ' Year 2 doubles sales, cost of goods, receivables and SGA: every index is 1 but SGI = 2, and TATA = 0.
        Dim inputs = {({"txt_year_1", "2022", "txt_Year_2", "2023"}), ({"txt_Netsales_1", "1000", "txt_netSales_2", "2000"}),
                      ({"txt_CostOfgoods_1", "600", "txt_CostOfGoods_2", "1200"}), ({"txt_NetReceivables_1", "100", "txt_NetReceivables_2", "200"}),
                      ({"txt_CurrentAssets_1", "400", "txt_CurrentAssets_2", "400"}), ({"txt_Property_1", "300", "txt_Property_2", "300"}),
                      ({"txt_Depreciation_1", "50", "txt_Depreciation_2", "50"}), ({"txt_TotalAssets_1", "1000", "txt_TotalAssets_2", "1000"}),
                      ({"txt_SGA_1", "100", "txt_SGA_2", "200"}), ({"txt_NetIncome_1", "100", "txt_NetIncome_2", "100"}),
                      ({"txt_CashFlow_1", "100", "txt_CashFlow_2", "100"}), ({"txt_CurrentLiabilities_1", "200", "txt_CurrentLiabilities_2", "200"}),
                      ({"txt_LongTermDebt_1", "300", "txt_LongTermDebt_2", "300"})}
        a.Press("Mnu_BeneishMScore",
                Sub(f)
                    For Each row In inputs
                        AddIn.Ctl(Of TextBox)(f, row(0)).Text = row(1)
                        AddIn.Ctl(Of TextBox)(f, row(2)).Text = row(3)
                    Next
                    AddIn.Ctl(Of CheckBox)(f, "chk_Both").Checked = True
                    Click(f, "buttonOK")
                End Sub,
                Sub(f)
                    scores = AddIn.Ctl(Of Label)(f, "Lbl_5Var_Value").Text & " " & AddIn.Ctl(Of Label)(f, "Lbl_8Var_Value").Text
                    f.Close()
                End Sub)
        ' 5 variables: -6.065 + 0.823 + 0.906 + 0.593 + 0.717 * 2 + 0.107; 8 variables: -4.84 + 0.92 + 0.528 + 0.404 + 0.892 * 2 + 0.115 - 0.172 - 0.327
        Assert.Equal("-2.202 -1.588", scores)
    End Sub

    ''' <summary>Runs Beneish M-Score on 2022 (year 1) and 2023 (year 2), every figure equal in both years but those given
    ''' (box of year 1, value, box of year 2, value), and reads the index label of that name on the result.</summary>
    Private Shared Function BeneishIndex(label As String, ParamArray changed As String()()) As String
        Dim inputs As New Dictionary(Of String, String) From {
            {"txt_year_1", "2022"}, {"txt_Year_2", "2023"}, {"txt_Netsales_1", "1000"}, {"txt_netSales_2", "1000"},
            {"txt_CostOfgoods_1", "600"}, {"txt_CostOfGoods_2", "600"}, {"txt_NetReceivables_1", "100"}, {"txt_NetReceivables_2", "100"},
            {"txt_CurrentAssets_1", "400"}, {"txt_CurrentAssets_2", "400"}, {"txt_Property_1", "300"}, {"txt_Property_2", "300"},
            {"txt_Depreciation_1", "50"}, {"txt_Depreciation_2", "50"}, {"txt_TotalAssets_1", "1000"}, {"txt_TotalAssets_2", "1000"},
            {"txt_SGA_1", "100"}, {"txt_SGA_2", "100"}, {"txt_NetIncome_1", "100"}, {"txt_NetIncome_2", "100"},
            {"txt_CashFlow_1", "100"}, {"txt_CashFlow_2", "100"}, {"txt_CurrentLiabilities_1", "200"}, {"txt_CurrentLiabilities_2", "200"},
            {"txt_LongTermDebt_1", "300"}, {"txt_LongTermDebt_2", "300"}}
        For Each row In changed
            inputs(row(0)) = row(1)
            inputs(row(2)) = row(3)
        Next
        Dim index As String = Nothing
        Book().Press("Mnu_BeneishMScore",
                Sub(f)
                    For Each box In inputs
                        AddIn.Ctl(Of TextBox)(f, box.Key).Text = box.Value
                    Next
                    AddIn.Ctl(Of CheckBox)(f, "chk_Both").Checked = True
                    Click(f, "buttonOK")
                End Sub,
                Sub(f)
                    index = AddIn.Ctl(Of Label)(f, label).Text
                    f.Close()
                End Sub)
        Return index
    End Function

    ''' <summary>A gross margin falling from 0.50 to 0.40 gives GMI = last year's margin over this year's, 1.25.</summary>
    <Fact>
    Public Sub Mnu_BeneishMScore_GrossMarginIndexIsYear1MarginOverYear2Margin()
        Assert.Equal("1.2500", BeneishIndex("Lbl_GMI", {"txt_Netsales_1", "1000", "txt_netSales_2", "2000"},
                                            {"txt_CostOfgoods_1", "500", "txt_CostOfGoods_2", "1200"}))
    End Sub

    ''' <summary>A depreciation rate rising from 40/440 to 50/500 gives DEPI = last year's rate over this year's, 0.9091.</summary>
    <Fact>
    Public Sub Mnu_BeneishMScore_DepreciationIndexIsYear1RateOverYear2Rate()
        Assert.Equal("0.9091", BeneishIndex("Lbl_DEPI", {"txt_Depreciation_1", "40", "txt_Depreciation_2", "50"},
                                            {"txt_Property_1", "400", "txt_Property_2", "450"}))
    End Sub

    ''' <summary>Total accruals to total assets are those of the scored year: (150 - 90) / 1200 = 0.05.</summary>
    <Fact>
    Public Sub Mnu_BeneishMScore_AccrualsAreThoseOfYear2()
        Assert.Equal("0.0500", BeneishIndex("Lbl_TATA", {"txt_NetIncome_1", "100", "txt_NetIncome_2", "150"},
                                            {"txt_CashFlow_1", "60", "txt_CashFlow_2", "90"}, {"txt_TotalAssets_1", "1000", "txt_TotalAssets_2", "1200"}))
    End Sub

    Private Shared Function ExistenceDetails(a As AddIn, secondary As String) As List(Of String)
        Dim found As New List(Of String)
        Dim res = ResultGrid(found)
        a.Press("Mnu_Existance",
                Answer(Sub(f) f.BeginInvoke(New Action(Sub()
                                                    If secondary IsNot Nothing Then
                                                        AddIn.Ctl(Of RadioButton)(f, "rb_multipleSheet").Checked = True
                                                        Pick(AddIn.Ctl(Of ComboBox)(f, "cboSecondarySheet"), secondary)
                                                    End If
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "cb_PriShtCols"), "Buyer")
                                                    Pick(AddIn.Ctl(Of ComboBox)(f, "cb_SecShtCols"), "Seller")
                                                    AddIn.Ctl(Of RadioButton)(f, "rb_Details").Checked = True
                                                    Click(f, "Btn_OK")
                                                End Sub))), res, res, res, res)
        Return found
    End Function

    ''' <summary>Details of Acme and Gamma (Buyers found among the Sellers): every row of such a Buyer, whatever its own
    ''' Seller, on one sheet and with the Sellers of a second sheet.</summary>
    <Fact>
    Public Sub Mnu_Existance_Details_ListEveryRowOfAFoundValue()
        Dim rows = {New Object() {"Buyer", "Seller", "Amount", "Dated"}, New Object() {"Acme", "Beta", 100, New DateTime(2024, 1, 5)},
                    New Object() {"Gamma", "Acme", 200, New DateTime(2024, 2, 6)}, New Object() {"Gamma", "Gamma", 50, New DateTime(2024, 3, 7)}, New Object() {"Acme", "Acme", 25, New DateTime(2024, 4, 8)}}
        Assert.Equal({"Acme|Acme|25", "Acme|Beta|100", "Gamma|Acme|200", "Gamma|Gamma|50"}, ExistenceDetails(New AddIn(rows), Nothing).OrderBy(Function(x) x).ToArray())
        Dim a As New AddIn(rows)
        Dim wb = a.Excel.ActiveWorkbook
        Dim ws = wb.Worksheets.Add(After:=wb.Worksheets(1))
        ws.Name = "Old"
        ws.Cells(1, 1).Value = "Seller" : ws.Cells(2, 1).Value = "Acme" : ws.Cells(3, 1).Value = "Zeta"
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        Assert.Equal({"Acme|Acme|25", "Acme|Beta|100"}, ExistenceDetails(a, "Old").OrderBy(Function(x) x).ToArray())
    End Sub

    ''' <summary>Not Exists over two sheets whose columns have names of their own, Details: the Sheet1 rows whose Buyer is
    ''' not among the Sellers of sheet Old; also as eLambda runs it (to a sheet after Sheet1).</summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub Mnu_Existance_NotExistsInASecondSheet_ListsThePrimaryRowsMissingThere(viaELambda As Boolean)
        Dim a = WithSheet(New AddIn({"Buyer", "Amount", "Dated"}, {"Acme", 100, #1/5/2024#}, {"Beta", 200, #2/6/2024#}, {"Gamma", 50, #3/7/2024#}),
                          "Old", {"Seller"}, {"Beta"})
        Dim found As New List(Of String)
        Dim res = ResultGrid(found, 2)
        Try
            a.Press("Mnu_Existance",
                    Answer(Sub(f)
                               SolroTix.GlobalVariable1.eLambda_Status = viaELambda.ToString()
                               SolroTix.GlobalVariable1.eLambda_WorkbookNames = New ArrayList From {a.Excel.ActiveWorkbook.Name}
                               SolroTix.GlobalVariable1.eLambda_WorksheetNames = New ArrayList From {"Sheet1"}
                               AddIn.Ctl(Of RadioButton)(f, "rb_multipleSheet").Checked = True
                               Pick(AddIn.Ctl(Of ComboBox)(f, "cboSecondarySheet"), "Old")
                               Pick(AddIn.Ctl(Of ComboBox)(f, "cb_PriShtCols"), "Buyer")
                               Pick(AddIn.Ctl(Of ComboBox)(f, "cb_SecShtCols"), "Seller")
                               AddIn.Ctl(Of RadioButton)(f, "Rb_Secondary").Checked = True
                               Click(f, "Btn_OK")
                           End Sub), res, res, res)
        Finally
            SolroTix.GlobalVariable1.eLambda_Status = "False"
        End Try
        Dim ws = a.Excel.ActiveWorkbook.Worksheets(2)
        If viaELambda Then found.AddRange({2, 3, 4}.Select(Function(r) CStr(ws.Cells(r, 1).Value & "|" & ws.Cells(r, 2).Value)).Where(Function(x) x <> "|"))
        Assert.Equal({"Acme|100", "Gamma|50"}, found)
    End Sub

    <Fact>
    Public Sub Mnu_Existance_ListsThePrimaryValuesFoundInTheSecondaryColumn()
        Dim a As New AddIn({"Buyer", "Seller", "Amount", "Dated"}, {"Acme", "Beta", 100, New DateTime(2024, 1, 5)},
                           {"Gamma", "Acme", 200, New DateTime(2024, 2, 6)}, {"Delta", "Gamma", 50, New DateTime(2024, 3, 7)}, {"Acme", "Acme", 25, New DateTime(2024, 4, 8)})
        Dim found As New List(Of String)
        ' Given to each form after the dialog, as the wait window may come before or after the result form.
        Dim result As Action(Of Form) =
            Sub(r)
                If r.Name = "" Then r.Close() ' a wait window
                If r.Name <> "FrmNavigate" Then Return
                For Each row As DataGridViewRow In AddIn.Ctl(Of DataGridView)(r, "DataGridView1").Rows
                    If Not row.IsNewRow Then found.Add(row.Cells(0).Value & ":" & row.Cells(1).Value)
                Next
                r.Close()
            End Sub
        a.Press("Mnu_Existance",
                Answer(Sub(f)
                           Pick(AddIn.Ctl(Of ComboBox)(f, "cb_PriShtCols"), "Buyer")
                           Pick(AddIn.Ctl(Of ComboBox)(f, "cb_SecShtCols"), "Seller")
                           AddIn.Ctl(Of RadioButton)(f, "rb_Summary").Checked = True
                           Click(f, "Btn_OK")
                       End Sub), result, result, result)
        Assert.Equal({"Acme:2", "Gamma:1"}, found.OrderBy(Function(x) x).ToArray())
    End Sub

    ''' <summary>As eLambda runs the Details on a listed sheet: the exported sheet holds every row of a found Buyer.</summary>
    <Fact>
    Public Sub Mnu_Existance_ViaELambda_Details_ExportsEveryRowOfAFoundValue()
        Dim a As New AddIn({"Buyer", "Seller", "Amount", "Dated"}, {"Acme", "Beta", 100, New DateTime(2024, 1, 5)},
                           {"Gamma", "Acme", 200, New DateTime(2024, 2, 6)}, {"Gamma", "Gamma", 50, New DateTime(2024, 3, 7)}, {"Acme", "Acme", 25, New DateTime(2024, 4, 8)})
        a.Press("Mnu_Existance",
                Answer(Sub(f)
                           SolroTix.GlobalVariable1.eLambda_Status = "True"
                           SolroTix.GlobalVariable1.eLambda_WorkbookNames.Add(a.Excel.ActiveWorkbook.Name)
                           SolroTix.GlobalVariable1.eLambda_WorksheetNames.Add("Sheet1")
                           Pick(AddIn.Ctl(Of ComboBox)(f, "cb_PriShtCols"), "Buyer")
                           Pick(AddIn.Ctl(Of ComboBox)(f, "cb_SecShtCols"), "Seller")
                           AddIn.Ctl(Of RadioButton)(f, "rb_Details").Checked = True
                           Click(f, "Btn_OK")
                       End Sub))
        Dim ws = a.Excel.ActiveWorkbook.Worksheets(2)
        Dim got = Enumerable.Range(2, 5).Select(Function(r) String.Join("|", Enumerable.Range(1, 3).Select(Function(c) CStr(ws.Cells(r, c).Value & "")))).ToArray()
        Assert.Equal({"Acme|Beta|100", "Acme|Acme|25", "Gamma|Acme|200", "Gamma|Gamma|50", "||"}, got)
    End Sub

    ''' <summary>Not Exists with Summary counts the Sellers missing from the Buyers (Beta), as its Details lists them.</summary>
    <Fact>
    Public Sub Mnu_Existance_NotExistsSummary_CountsTheValuesMissingFromTheOtherColumn()
        Dim a As New AddIn({"Buyer", "Seller", "Amount", "Dated"}, {"Acme", "Beta", 100, New DateTime(2024, 1, 5)},
                           {"Gamma", "Acme", 200, New DateTime(2024, 2, 6)}, {"Delta", "Gamma", 50, New DateTime(2024, 3, 7)}, {"Acme", "Acme", 25, New DateTime(2024, 4, 8)})
        Dim found As New List(Of String)
        Dim res = ResultGrid(found, 2)
        a.Press("Mnu_Existance",
                Answer(Sub(f)
                           Pick(AddIn.Ctl(Of ComboBox)(f, "cb_PriShtCols"), "Buyer")
                           Pick(AddIn.Ctl(Of ComboBox)(f, "cb_SecShtCols"), "Seller")
                           AddIn.Ctl(Of RadioButton)(f, "Rb_Secondary").Checked = True
                           AddIn.Ctl(Of RadioButton)(f, "rb_Summary").Checked = True
                           Click(f, "Btn_OK")
                       End Sub), res, res, res)
        Assert.Equal({"Beta|1"}, found.ToArray())
    End Sub

    ''' <summary>Quick Join matches on the checked secondary key wherever it stands, reads an added column past the primary's
    ''' width, and afterwards takes off only the added column, not a primary column whose header contains its name.</summary>
    <Fact>
    Public Sub Mnu_SimpleJoin_MatchesTheCheckedKeyAndKeepsThePrimaryColumns()
        Dim a As New AddIn({"Party", "Credit Rate", "Amount"}, {"Acme", "A", 100}, {"Beta", "B", 200}, {"Acme", "C", 50}, {"Gamma", "D", 75})
        Dim wb = a.Excel.ActiveWorkbook
        Dim ws = wb.Worksheets.Add(After:=wb.Worksheets(1))
        ws.Name = "Rates"
        Dim rows = {New Object() {"Code", "Party", "Note", "Rate"}, New Object() {"C1", "Acme", "x", 1.5}, New Object() {"C2", "Beta", "y", 2}}
        For r = 0 To rows.Length - 1
            For c = 0 To rows(r).Length - 1
                ws.Cells(r + 1, c + 1).Value = rows(r)(c)
            Next
        Next
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        a.Press("Mnu_SimpleJoin",
                Sub(f)
                    Pick(AddIn.Ctl(Of ComboBox)(f, "cboJoinSecFiles"), "Rates")
                    Dim p = AddIn.Ctl(Of CheckedListBox)(f, "Chlb_PrimaryFields"), s = AddIn.Ctl(Of CheckedListBox)(f, "Chlb_SecondaryFields")
                    AddIn.Tick(p, "Party")
                    p.SelectedItem = "Party"
                    AddIn.Tick(s, "Party")
                    s.SelectedItem = "Party"
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "CboGroupBy"), "Rate")
                    Click(f, "buttonOK")
                End Sub)
        Dim col = Function(sh As Object, c As Integer) Enumerable.Range(1, 5).Select(Function(r) CStr(sh.Cells(r, c).Value)).ToArray()
        Assert.Equal({"Rate", "1.5", "2", "1.5", "0"}, col(SheetNamed(a, "QJ_AllInPrimary"), 4))
        Dim primary = wb.Worksheets("Sheet1")
        Assert.Equal({"Party", "Credit Rate", "Amount", Nothing}, Enumerable.Range(1, 4).Select(Function(c) CStr(primary.Cells(1, c).Value)).ToArray())
        Assert.Equal({"Credit Rate", "A", "B", "C", "D"}, col(primary, 2))
    End Sub

End Class
