Imports System.Windows.Forms
Imports Xunit
Imports Xunit.Abstractions

''' <summary>The jobs of the Utilities, Analysis, Help and Options and Activate WinCAAT ribbon groups.</summary>
Public Class UtilitiesTests
    Implements IDisposable
    Private ReadOnly Out As ITestOutputHelper
    ''' <summary>Licence forms the tests answered. The add-in leaves them undisposed after ShowDialog; they are disposed
    ''' here, on the test's thread, as Mono's finalizer thread fails to dispose a form.</summary>
    Private Shared ReadOnly Answered As New List(Of Form)

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In Answered
            f.Dispose()
        Next
        Answered.Clear()
        ' A job that ends silently leaves its wait window up; the next test's answers must not go to it.
        WINCER_PF.processThread.Close()
        For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible).ToList()
            f.Close()
        Next
    End Sub
    Public Sub New(o As ITestOutputHelper)
        Out = o
    End Sub

    Private Shared Function Book() As AddIn
        Return New AddIn({"Party", "Region", "Amount"}, {"Acme", "North", 100}, {"Bolt", "South", 250}, {"Cask", "North", 75})
    End Function

    ''' <summary>A ribbon control (Friend in the add-in) by name.</summary>
    Private Shared Function Member(a As AddIn, name As String) As Object
        Return a.Ribbon.GetType().GetProperty(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).GetValue(a.Ribbon)
    End Function

    <Fact>
    Public Sub Ribbon1_Load_WithNoLicenceShowsOnlyTheActivateGroup()
        Dim a = Book()
        For Each g In {"Group_Curate", "Group_Profile", "Group_Analyse", "Group_Sampling", "Group_Investigate", "Group_Utilities", "Grp_Analysis", "Grp_Help_Options"}
            Assert.False(CBool(Member(a, g).Visible), g)
        Next
        Assert.True(CBool(Member(a, "Group_Activate_Wincaat").Visible))
    End Sub

    <Fact>
    Public Sub IndexSheets_AddsIndexSheetWithRowAndColumnCounts()
        Dim a = Book()
        a.Excel.ActiveWorkbook.Worksheets.Add(After:=a.Excel.ActiveWorkbook.Worksheets(1))
        a.Excel.ActiveSheet.Name = "Q1 Sales"
        a.Excel.ActiveSheet.Cells(1, 1).Value = "x"
        a.Excel.ActiveSheet.Cells(2, 2).Value = 5
        a.Press("IndexSheets")
        Dim ws = a.Excel.ActiveWorkbook.Worksheets(1)
        Out.WriteLine(CStr(ws.Name))
        Assert.Equal("IndexSheet", CStr(ws.Name))
        Assert.Equal("SheetName", CStr(ws.Cells(1, 1).Value))
        Assert.Equal("Sheet1", CStr(ws.Cells(2, 1).Value))
        Assert.Equal("Sheet", CStr(ws.Cells(2, 2).Value))
        Assert.Equal(4.0, CDbl(ws.Cells(2, 3).Value))
        Assert.Equal(3.0, CDbl(ws.Cells(2, 4).Value))
        Assert.Equal(12.0, CDbl(ws.Cells(2, 5).Value))
        Assert.Equal("Q1Sales", CStr(ws.Cells(3, 1).Value))
        Assert.Equal(4.0, CDbl(ws.Cells(3, 5).Value))
    End Sub

    <Fact>
    Public Sub Mnu_Workbooks_ListsOpenWorkbooksWithTheirSheetsAndActivatesAChosenSheet()
        Dim a = Book()
        Dim first = a.Excel.ActiveWorkbook
        first.Worksheets.Add(After:=first.Worksheets(1))
        first.ActiveSheet.Name = "Notes"
        Dim second = a.Excel.Workbooks.Add()
        Dim menu = CType(Member(a, "Mnu_Workbooks"), Microsoft.Office.Tools.Ribbon.RibbonMenu)
        menu.PerformItemsLoading()
        Assert.Equal(2, menu.Items.Count)
        Dim wb1 = CType(menu.Items(0), Microsoft.Office.Tools.Ribbon.RibbonMenu)
        Assert.Equal(CStr(first.Name), wb1.Label)
        Assert.Equal({"Sheet1", "Notes"}, wb1.Items.Select(Function(i) i.Label).ToArray())
        CType(wb1.Items(1), Microsoft.Office.Tools.Ribbon.RibbonButton).PerformClick()
        Assert.Equal(CStr(first.Name), CStr(a.Excel.ActiveWorkbook.Name))
        Assert.Equal("Notes", CStr(a.Excel.ActiveSheet.Name))
    End Sub

    <Fact>
    Public Sub Mnu_ArrangeSheets_SortsSheetsAlphabetically()
        Dim a = Book()
        Dim wb = a.Excel.ActiveWorkbook
        wb.Worksheets(1).Name = "Cash"
        wb.Worksheets.Add(After:=wb.Worksheets(1)).Name = "Accounts"
        wb.Worksheets.Add(After:=wb.Worksheets(2)).Name = "Bank"
        a.Press("Mnu_ArrangeSheets", Sub(f)
                                         AddIn.Ctl(Of RadioButton)(f, "Rb_Alphabetic").Checked = True
                                         AddIn.Ctl(Of Button)(f, "buttonOK").PerformClick()
                                     End Sub)
        Assert.Contains("Undo Operations is not possible in this function", a.Messages)
        Assert.Equal({"IndexSheet", "Accounts", "Bank", "Cash"}, Enumerable.Range(1, 4).Select(Function(i) CStr(wb.Worksheets(i).Name)).ToArray())
    End Sub

    ''' <summary>Alphabetic order on a workbook of one worksheet: there is nothing to sort, and the ticked index sheet is
    ''' still built.</summary>
    <Fact>
    Public Sub Mnu_ArrangeSheets_OnOneSheet_StillBuildsTheIndexSheet()
        Dim a = Book()
        Dim wb = a.Excel.ActiveWorkbook
        a.Press("Mnu_ArrangeSheets", Sub(f)
                                         AddIn.Ctl(Of RadioButton)(f, "Rb_Alphabetic").Checked = True
                                         AddIn.Ctl(Of Button)(f, "buttonOK").PerformClick()
                                         If f.Visible Then f.Close()
                                     End Sub)
        Dim names = Enumerable.Range(1, wb.Worksheets.Count).Select(Function(i) CStr(wb.Worksheets(i).Name)).ToArray()
        Assert.Contains("IndexSheet", names)
        Assert.Equal("Sheet1", CStr(wb.Worksheets("IndexSheet").Cells(2, 1).Value))
    End Sub

    <Fact>
    Public Sub Mnu_HideUnhideSheets_HidesTheTickedSheet()
        Dim a = Book()
        Settle()
        Dim wb = a.Excel.ActiveWorkbook
        wb.Worksheets.Add(After:=wb.Worksheets(1)).Name = "Notes"
        wb.Worksheets.Add(After:=wb.Worksheets(2)).Name = "Draft"
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        a.Press("Mnu_HideUnhideSheets", Sub(f)
                                            AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Clb_HideSheet"), "Draft")
                                            AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                        End Sub)
        Assert.Equal(0, CInt(wb.Worksheets("Draft").Visible))
        Assert.Equal(-1, CInt(wb.Worksheets("Notes").Visible))
    End Sub

    <Fact>
    Public Sub Mnu_HideUnhideSheets_OnASingleSheetSaysMoreSheetsAreNeeded()
        Dim a = Book()
        Settle()
        a.Press("Mnu_HideUnhideSheets")
        Assert.Equal({"More than one sheets to perform this function."}, a.Messages)
    End Sub

    <Fact>
    Public Sub Mnu_OpenSampleData_OpensTheTestDataWorkbook()
        Dim a = Book()
        AddIn.WithMessageAnswer("Yes", Sub() a.Press("Mnu_OpenSampleData"))
        Out.WriteLine(CStr(a.Excel.ActiveWorkbook.Name) & " " & a.Excel.Workbooks.Count)
        Assert.Equal("eCAAT_Test_Data1.xlsx", CStr(a.Excel.ActiveWorkbook.Name))
    End Sub

    <Fact>
    Public Sub Mnu_EC_TestData_OpensTheSecondTestDataWorkbook()
        Dim a = Book()
        AddIn.WithMessageAnswer("Yes", Sub() a.Press("Mnu_EC_TestData"))
        Assert.Equal("eCAAT_Test_Data2.xlsx", CStr(a.Excel.ActiveWorkbook.Name))
    End Sub

    ''' <summary>Lets the add-in's start-up work (a background worker that rebuilds the function list) finish.</summary>
    Private Shared Sub Settle(Optional ms As Integer = 3000)
        Dim sw = Diagnostics.Stopwatch.StartNew()
        While sw.ElapsedMilliseconds < ms
            Application.DoEvents() : Threading.Thread.Sleep(50)
        End While
    End Sub

    <Fact>
    Public Sub Mnu_SearchAndRun_FindsAFunctionByNameAndRunsIt()
        Dim a = Book()
        Settle(8000)
        a.Press("Mnu_SearchAndRun")
        Dim f = Application.OpenForms.OfType(Of SolroTix.Frm_Search_and_Run_eCAAT_BI_TS)().Single()
        Try
            Dim g = AddIn.Ctl(Of DataGridView)(f, "DGVResults1")
            Assert.True(g.Rows.Count > 100)
            AddIn.Ctl(Of TextBox)(f, "Txt_FunctionName").Text = "Index"
            Assert.Equal({"Index Sheets"}, g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Function").Value)).ToArray())
            g.Rows(0).Selected = True
            AddIn.Ctl(Of Button)(f, "Btn_Run").PerformClick()
            Assert.Equal("IndexSheet", CStr(a.Excel.ActiveWorkbook.Worksheets(1).Name))
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>eLambda's function list, Run with no function chosen: its message, and the wait window the click
    ''' opened is closed again.</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_ELambdaRunWithNoFunctionChosen_GivesItsMessageAndClosesTheWaitWindow()
        Dim a = Book()
        Dim waitShown As Boolean = True
        Dim messages = a.RunFromSearch("eLambda", Sub(f)
                                                      Select Case f.Name
                                                          Case "Frm_SampleFunction"
                                                              AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_SelectWorksheets"), "Sheet1")
                                                              AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                          Case "Frm_eLambda_FunctionsList"
                                                              AddIn.Ctl(Of DataGridView)(f, "DGVResults1").ClearSelection()
                                                              AddIn.Ctl(Of Button)(f, "Btn_Run").PerformClick()
                                                              waitShown = GetType(WINCER_PF.processThread).GetField("waitForm", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing) IsNot Nothing
                                                              f.Close()
                                                          Case Else
                                                              f.Close()
                                                      End Select
                                                  End Sub)
        Assert.Contains("Please select a function to Run", messages)
        Assert.False(waitShown)
    End Sub

    ''' <summary>A job run from the ribbon is logged in the add-in's database; Search and Run reads the log back as its
    ''' list of frequently used functions, with the number of runs.</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_FrequentListReadsBackTheJobsLoggedByTheirDialogs()
        Dim a = Book()
        Settle(8000)
        a.Press("Mnu_Classify",
                Sub(f)
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cboAnalysisClassifyClassification"), "Party")
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lvSelFlds"), "Amount")
                    f.BeginInvoke(New MethodInvoker(AddressOf AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick))
                End Sub,
                Sub(f) f.Close())
        a.Press("Mnu_SearchAndRun")
        Dim s = Application.OpenForms.OfType(Of SolroTix.Frm_Search_and_Run_eCAAT_BI_TS)().Single()
        Try
            AddIn.Ctl(Of RadioButton)(s, "Rb_Frequent").Checked = True
            Dim g = AddIn.Ctl(Of DataGridView)(s, "DGVResults1")
            Dim rows = g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
                Select(Function(r) CStr(r.Cells("Function").Value) & "=" & CStr(r.Cells(g.Columns.Count - 1).Value)).ToArray()
            ' Each test starts with a fresh database (run-tests.sh gives each its own HOME).
            Assert.Equal({"Classify=1"}, rows)
        Finally
            s.Close()
        End Try
    End Sub

    ''' <summary>The dialog a Search and Run entry starts, by its type name, with " (sampling)" when it opened for a sample.</summary>
    Private Shared Function ToolOfEntry(menu As String, name As String) As String
        Dim a As New AddIn({"Party", "When", "Amount"}, {"Acme", New Date(2024, 1, 5), 100}, {"Bolt", New Date(2024, 2, 6), 250}, {"Cask", New Date(2024, 3, 7), 75})
        Dim opened As New List(Of String)
        Dim messages = a.RunFromSearch(name, Sub(f)
                                                 opened.Add(f.GetType().Name & If(SolroTix.GlobalVariable1.Sampling_Status, " (sampling)", ""))
                                                 f.Close()
                                             End Sub, menu)
        Return If(opened.FirstOrDefault(), "none; messages: " & String.Join(" / ", messages))
    End Function

    ''' <summary>Search and Run lists one name under several menus (the Menu column of the add-in's function list); an
    ''' entry that the run dispatcher's Gaps test took (it runs only under Identify, a menu the list has not) starts the
    ''' tool of its own menu, as that menu's ribbon button does.</summary>
    <Theory>
    <InlineData("Profile", "Numeric", "frmsatisfiedRandomNumeric")>
    <InlineData("Profile", "Date", "FrmStratifiedRandomDate")>
    <InlineData("Analysis", "Character", "Frm_CharAnalysis")>
    <InlineData("Criteria", "Numeric ", "Frm_NumberAnalysis (sampling)")>
    <InlineData("Data", "Gaps (Numeric)", "FrmGAPSNumeric")>
    Public Sub Mnu_SearchAndRun_EntryTheGapsTestTookStartsTheToolOfItsMenu(menu As String, name As String, tool As String)
        Assert.Equal(tool, ToolOfEntry(menu, name))
    End Sub

    ''' <summary>An entry whose name an earlier, plain test of the run dispatcher takes for another menu's tool starts the
    ''' tool of its own menu.</summary>
    <Theory>
    <InlineData("Profile", "Quadrants", "Frm_Data_PatternAnalysis1 (sampling)")>
    <InlineData("Analysis", "Aging", "Frm_AgingAnalysis")>
    <InlineData("Query", "Benford's Law", "FrmBenfordsLaw")>
    <InlineData("Relate", "Duplicates", "Frm_Validate_Duplicates")>
    <InlineData("Analysis", "Stratify Numeric", "FrmStatifyNumeric")>
    Public Sub Mnu_SearchAndRun_EntryOfANameAnotherMenuHasStartsTheToolOfItsMenu(menu As String, name As String, tool As String)
        Assert.Equal(tool, ToolOfEntry(menu, name))
    End Sub

    ''' <summary>A sampling entry refused for a missing type turns its sampling flag off again: the entries run after it
    ''' do not run as samples.</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_SamplingEntriesRefusedForAMissingType_LeaveSamplingOff()
        Dim a As New AddIn({"Amount", "Qty"}, {100, 1}, {250, 2})
        Assert.Equal({"No Character Field Available."}, a.RunFromSearch("TotCount", Sub(f) f.Close()))
        Assert.False(SolroTix.GlobalVariable1.Sampling_Status)
        Assert.Equal({"No Date Field Available."}, a.RunFromSearch("Date", Sub(f) f.Close(), "Profile"))
        Assert.False(SolroTix.GlobalVariable1.IsitForSampling)
    End Sub

    ''' <summary>In the recently used list the last column is the function's name, not the favourites' tick box: a click
    ''' on a name (there, as in the favourites view) leaves it as it is.</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_RecentListTakesAClickOnAFunctionName()
        Dim a = Book()
        Settle(8000)
        a.Press("Mnu_Classify",
                Sub(f)
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cboAnalysisClassifyClassification"), "Party")
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lvSelFlds"), "Amount")
                    f.BeginInvoke(New MethodInvoker(AddressOf AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick))
                End Sub,
                Sub(f) f.Close())
        a.Press("Mnu_SearchAndRun")
        Dim s = Application.OpenForms.OfType(Of SolroTix.Frm_Search_and_Run_eCAAT_BI_TS)().Single()
        Try
            AddIn.Ctl(Of RadioButton)(s, "Rb_Recently").Checked = True
            Dim g = AddIn.Ctl(Of DataGridView)(s, "DGVResults1")
            g.CurrentCell = g.Rows(0).Cells(g.Columns.Count - 1)
            GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(g, {New DataGridViewCellEventArgs(g.Columns.Count - 1, 0)})
            Assert.Equal({"Classify"}, g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("Function").Value)).ToArray())
        Finally
            s.Close()
        End Try
    End Sub

    ''' <summary>The rows of the named grid as "cell|cell|..." lines, joined by spaces.</summary>
    Private Shared Function GridText(f As Form, name As String) As String
        Return String.Join(" ", AddIn.Ctl(Of DataGridView)(f, name).Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
            Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value)))))
    End Function

    ''' <summary>"Classifier: Quadrant" with statistics to an Excel sheet: the Statistics sheet is headed by its own five
    ''' columns, with no header of the quadrant table (six columns) left over its empty sixth column.</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_ClassifierQuadrant_StatisticsToExcel_HeadsTheSheetWithItsOwnColumnsOnly()
        Dim a As New AddIn({"Party", "Amount", "Qty"}, {"A", 10, 1}, {"A", 30, 4}, {"B", 20, 8}, {"C", 80, 2}, {"D", 90, 9})
        Dim messages = a.RunFromSearch("Classifier: Quadrant",
            Sub(f)
                If f.Name = "Frm_PatternAnalysis1" Then
                    f.BeginInvoke(Sub()
                                      AddIn.Ctl(Of ComboBox)(f, "Cbo_AnalysisFld").SelectedItem = "Party"
                                      AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                                      AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField").SelectedItem = "Qty"
                                      AddIn.Ctl(Of CheckBox)(f, "Chk_Statistics").Checked = True
                                      AddIn.Ctl(Of RadioButton)(f, "Rb_ExcelSheet").Checked = True ' opens the sheet-location dialog
                                      AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                      If f.Visible Then f.Close()
                                  End Sub)
                ElseIf f.Name = "Frm_ExcelSheet_Location" Then
                    AddIn.Ctl(Of RadioButton)(f, "Rb_ExistingWorkbook").Checked = True
                    AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                End If
            End Sub)
        Assert.Empty(messages)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("Statistics")
        Assert.Equal("Rule|Count|Perc_Count|Sum_PrimaryFld|Perc_PrimaryFld|", String.Join("|", Enumerable.Range(1, 6).Select(Function(c) CStr(ws.Cells(1, c).Value))))
    End Sub

    ''' <summary>Search and Run's "Classifier: Quadrant" (Frm_PatternAnalysis1, in sampling mode: summary by the
    ''' character field) splits the rows at the mid-range of each numeric field: Amount 10..90 at 50, Qty 1..9 at 5.</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_ClassifierQuadrantSumsEachPartyInTheQuadrantOfItsValues()
        Dim a As New AddIn({"Party", "Amount", "Qty"}, {"A", 10, 1}, {"A", 30, 4}, {"B", 20, 8}, {"C", 80, 2}, {"D", 90, 9})
        Dim q As New List(Of String)
        Dim messages = a.RunFromSearch("Classifier: Quadrant",
            Sub(f)
                If f.Name = "Frm_PatternAnalysis1" Then
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_AnalysisFld").SelectedItem = "Party"
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField").SelectedItem = "Qty"
                    AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                    If f.Visible Then f.Close() ' a refused input leaves the dialog open
                Else
                    q.AddRange(Enumerable.Range(1, 5).Select(Function(i) GridText(f, "DataGridView" & i)))
                    f.Close()
                End If
            End Sub)
        Assert.True(q.Count = 5, "no result form; messages: " & String.Join(" / ", messages))
        ' Type|Party|Count_PriFld|Count_SecFld|Sum_Pri_Fld|Sum_Sec_Fld, a grid a quadrant; All is the four, sorted as the
        ' dialog's default asks (Count, Ascending).
        Assert.Equal({"Quadrant-1|A|2|2|40|5", "Quadrant-2|C|1|1|80|2", "Quadrant-3|B|1|1|20|8", "Quadrant-4|D|1|1|90|9",
                      "Quadrant-2|C|1|1|80|2 Quadrant-3|B|1|1|20|8 Quadrant-4|D|1|1|90|9 Quadrant-1|A|2|2|40|5"}, q)
    End Sub

    ''' <summary>A row at the least value of one field and past the mid-range of the other lands in its quadrant:
    ''' Amount 70 with the least Qty 1 in Quadrant-2, the least Amount 10 with Qty 7 in Quadrant-3.</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_ClassifierQuadrantPutsARowAtAFieldsLeastValueInItsQuadrant()
        Dim a As New AddIn({"Party", "Amount", "Qty"}, {"A", 10, 1}, {"B", 20, 8}, {"C", 70, 1}, {"D", 10, 7}, {"E", 90, 9})
        Assert.Equal({"Quadrant-1|A|1|1|10|1", "Quadrant-2|C|1|1|70|1", "Quadrant-3|B|1|1|20|8 Quadrant-3|D|1|1|10|7",
                      "Quadrant-4|E|1|1|90|9"}, ClassifierQuadrantGrids(a, False).Take(4))
    End Sub

    ''' <summary>To an Excel sheet: the same quadrants, a sheet each, with the rows at a field's least value.</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_ClassifierQuadrantToExcel_PutsARowAtAFieldsLeastValueInItsQuadrant()
        Dim a As New AddIn({"Party", "Amount", "Qty"}, {"A", 10, 1}, {"B", 20, 8}, {"C", 70, 1}, {"D", 10, 7}, {"E", 90, 9})
        Dim messages = a.RunFromSearch("Classifier: Quadrant",
            Sub(f)
                If f.Name = "Frm_PatternAnalysis1" Then
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_AnalysisFld").SelectedItem = "Party"
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField").SelectedItem = "Qty"
                    AddIn.Ctl(Of RadioButton)(f, "Rb_ExcelSheet").Checked = True ' opens the sheet-location dialog
                    AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                    If f.Visible Then f.Close()
                ElseIf f.Name = "Frm_ExcelSheet_Location" Then
                    AddIn.Ctl(Of RadioButton)(f, "Rb_ExistingWorkbook").Checked = True
                    AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                Else
                    f.Close()
                End If
            End Sub)
        Dim sheets As New List(Of String)
        For Each ws In a.Excel.ActiveWorkbook.Worksheets
            If ws.Name <> "Quadrant2" AndAlso ws.Name <> "Quadrant3" Then Continue For
            sheets.Add(ws.Name & ": " & String.Join(" / ", Enumerable.Range(2, 3).Select(Function(r) String.Join("|", Enumerable.Range(1, 6).Select(Function(c) CStr(ws.Cells(r, c).Value)))).Where(Function(r) r <> "|||||")))
        Next
        Assert.True(sheets.Count = 2, "messages: " & String.Join(" / ", messages))
        Assert.Equal({"Quadrant3: Quadrant-3|B|1|1|20|8 / Quadrant-3|D|1|1|10|7", "Quadrant2: Quadrant-2|C|1|1|70|1"}, sheets)
    End Sub

    ''' <summary>By values, a field's range is cut in four equal parts even when a part is less than 1: Amount and Qty
    ''' 1..3 in parts of 0.5, so 2|2 is in Quadrant-2 (1.5..2) and 3|3 in Quadrant-4 (2.5..3); under a comma locale too,
    ''' the bounds going into the queries as numbers.</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_ClassifierQuadrantByValuesCutsASmallRangeInFourParts()
        Dim a As New AddIn({"Party", "Amount", "Qty"}, {"A", 1, 1}, {"B", 2, 2}, {"C", 3, 3})
        Dim was = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Assert.Equal({"Quadrant-1|A|1|1|1|1", "Quadrant-2|B|1|1|2|2", "", "Quadrant-4|C|1|1|3|3"}, ClassifierQuadrantGrids(a, True).Take(4))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = was
        End Try
    End Sub

    ''' <summary>The rows of the five result grids of Search and Run's "Classifier: Quadrant" on Party, Amount and Qty,
    ''' split at the mid-range of each field (or, by values, in four equal parts of its range).</summary>
    Private Shared Function ClassifierQuadrantGrids(a As AddIn, byValues As Boolean) As List(Of String)
        Dim q As New List(Of String)
        Dim messages = a.RunFromSearch("Classifier: Quadrant",
            Sub(f)
                If f.Name = "Frm_PatternAnalysis1" Then
                    AddIn.Ctl(Of RadioButton)(f, "Rb_Values").Checked = byValues
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_AnalysisFld").SelectedItem = "Party"
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField").SelectedItem = "Qty"
                    AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                    If f.Visible Then f.Close()
                Else
                    q.AddRange(Enumerable.Range(1, 5).Select(Function(i) GridText(f, "DataGridView" & i)))
                    f.Close()
                End If
            End Sub)
        Assert.True(q.Count = 5, "no result form; messages: " & String.Join(" / ", messages))
        Return q
    End Function

    ''' <summary>The Quadrant classifier's result chart: after a few chart types are tried, a change of one of the
    ''' chart's options redraws the chart once (the wait cursor shows once), and no step shows a message.</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_ClassifierQuadrant_ChartOptionRedrawsOnceAfterOtherChartTypes()
        Dim a As New AddIn({"Party", "Amount", "Qty"}, {"A", 10, 1}, {"A", 30, 4}, {"B", 20, 8}, {"C", 80, 2}, {"D", 90, 9})
        Dim redraws As Integer = -1
        Dim messages = a.RunFromSearch("Classifier: Quadrant",
            Sub(f)
                If f.Name = "Frm_PatternAnalysis1" Then
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_AnalysisFld").SelectedItem = "Party"
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField").SelectedItem = "Qty"
                    AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                    If f.Visible Then f.Close()
                Else
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_LoadTab").SelectedItem = "Quadrant-All"
                    For Each type In {"Bar", "Line", "Point"}
                        AddIn.Ctl(Of ComboBox)(f, "lstChartType").SelectedItem = type
                    Next
                    Dim y = AddIn.Ctl(Of ComboBox)(f, "CboYAxis")
                    y.SelectedIndex = y.Items.Count - 1
                    Dim waits = 0
                    AddHandler f.CursorChanged, Sub() If f.Cursor Is Cursors.WaitCursor Then waits += 1
                    AddIn.Ctl(Of ComboBox)(f, "lstLabelStyle").SelectedItem = "MarkerStyle.Circle"
                    redraws = waits
                    f.Close()
                End If
            End Sub)
        Assert.Empty(messages)
        Assert.Equal(1, redraws)
    End Sub

    ''' <summary>The quadrant result form (Frm_ResultForm_PatternAnalysis1), summary of all quadrants: the four quadrants'
    ''' values in one list, each quadrant's in order, instead of the form's load failing.</summary>
    <Fact>
    Public Sub FrmResultFormPatternAnalysis1_SummaryOfAllQuadrantsListsEachQuadrantInOrder()
        Dim a As New AddIn({"Party", "Amount", "Qty"}, {"A", 30, 4}, {"A", 10, 1}, {"B", 20, 8}, {"C", 80, 2}, {"D", 90, 9})
        SolroTix.GlobalVariable1.s = a.Excel.ActiveWorkbook.FullName
        SolroTix.GlobalVariable1.tabname = "Sheet1$"
        SolroTix.GlobalVariable1.gReFirstFld = "Amount"
        SolroTix.GlobalVariable1.gReSecFld = "Qty"
        SolroTix.GlobalVariable1.gReMaxVal = "50" ' Amount split at 50
        SolroTix.GlobalVariable1.gReMinVal = "5" ' Qty split at 5
        SolroTix.GlobalVariable1.gCFPatternOptions = "Summary"
        SolroTix.GlobalVariable1.Pub_Quadrant1 = "True" : SolroTix.GlobalVariable1.Pub_Quadrant2 = "True"
        SolroTix.GlobalVariable1.Pub_Quadrant3 = "True" : SolroTix.GlobalVariable1.Pub_Quadrant4 = "True"
        SolroTix.GlobalVariable1.Pub_Quadrant5 = "True"
        Using f As New SolroTix.Frm_ResultForm_PatternAnalysis1()
            f.Show()
            Assert.Equal("Q1|10|1 Q1|30|1 Q2|80|1 Q3|20|1 Q4|90|1", GridText(f, "DataGridView5"))
        End Using
    End Sub

    ''' <summary>Search and Run's "Classifier: Percentile" (Frm_PercAnalysis, in sampling mode: summary) groups the rows
    ''' by the character and the analysis field, orders the groups by their sum of the summary field and puts each in
    ''' the tenth of its rank (group number * 100 / number of groups).</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_ClassifierPercentilePutsEachGroupInTheTenthOfItsRankBySum()
        Dim a As New AddIn({"Party", "Amount", "Qty"}, {"Acme", 10, 30}, {"Acme", 10, 10}, {"Bolt", 10, 30}, {"Cyan", 30, 20}, {"Dyne", 40, 10})
        Dim bands As New List(Of String)
        Dim messages = a.RunFromSearch("Classifier: Percentile",
            Sub(f)
                If f.Name = "Frm_PercAnalysis" Then
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_AnalysisFld").SelectedItem = "Party"
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField").SelectedItem = "Qty"
                    AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                    If f.Visible Then f.Close() ' a refused input leaves the dialog open
                Else
                    For i = 1 To 11
                        Dim rows = GridText(f, "DataGridView" & i)
                        If rows <> "" Then bands.Add(AddIn.Ctl(Of TabPage)(f, If(i = 11, "TabPage_RuleAll", "TabPage_Rule" & i)).Text & ": " & rows)
                    Next
                    f.Close()
                End If
            End Sub)
        Assert.True(bands.Count > 0, "no result form; messages: " & String.Join(" / ", messages))
        ' Amount|Count_Amount|Percentage_Amount|Sum_Qty|Percentage_Qty of 5 rows and Qty 100 in all: (Acme, 10) 2 rows
        ' and Qty 40, (Bolt, 10) 30, (Cyan, 30) 20, (Dyne, 40) 10; their ranks 25, 50, 75 and 100 per cent.
        Assert.Equal({"Percentile: 21-30: 10|2|40|40|40", "Percentile: 41-50: 10|1|20|30|30", "Percentile: 71-80: 30|1|20|20|20",
                      "Percentile: 91-100: 40|1|20|10|10", "All: 10|2|40|40|40 10|1|20|30|30 30|1|20|20|20 40|1|20|10|10"}, bands)
    End Sub

    ''' <summary>Search and Run's "Classifier: Pattern" (Frm_Analysis_Pattern, in sampling mode: details) bands each
    ''' numeric field by the count asked (2: Amount 10-49, 50-90; Qty 1-4, 5-9), a tab a band of Amount, and counts and
    ''' sums each party in each pair of bands, in the order asked (by Count, ascending).</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_ClassifierPatternCountsEachPartyInEachPairOfBandsInOrderOfCount()
        Dim a As New AddIn({"Party", "Amount", "Qty"}, {"A", 10, 1}, {"A", 30, 4}, {"B", 20, 8}, {"C", 80, 2}, {"D", 90, 9}, {"D", 60, 7})
        Dim tabs As New List(Of String)
        Dim messages = a.RunFromSearch("Classifier: Pattern",
            Sub(f)
                If f.Name = "Frm_Analysis_Pattern" Then
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_AnalysisFld").SelectedItem = "Party"
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField").SelectedItem = "Qty"
                    AddIn.Ctl(Of TextBox)(f, "txtResultIncrementValue").Text = "2"
                    AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                    AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                    If f.Visible Then f.Close() ' a refused input leaves the dialog open
                Else
                    For Each t As TabPage In AddIn.Ctl(Of TabControl)(f, "TabControl1").TabPages
                        tabs.Add(t.Text & ": " & GridText(f, t.Controls.OfType(Of DataGridView)().Single().Name))
                    Next
                    f.Close()
                End If
            End Sub)
        Assert.True(tabs.Count > 0, "no result form; messages: " & String.Join(" / ", messages))
        ' C_Identifier (C band of Amount.band of Qty)|Party|Count_PriFld|Count_SecFld|Sum_Pri_Fld|Sum_Sec_Fld|Product_Pri_Sec_Fld.
        Assert.Equal({"Pattern-1: C 1.2|B|1|1|20|8|160 C 1.1|A|2|2|40|5|130", "Pattern-2: C 2.1|C|1|1|80|2|160 C 2.2|D|2|2|150|16|1230"}, tabs)
    End Sub

    ''' <summary>"Classifier: Pattern" as eLambda runs it over two listed sheets to a new workbook: each sheet's pattern
    ''' tabs are saved in a workbook of its own, and the analysis field first chosen and then changed is offered again
    ''' as a field to display.</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_ClassifierPattern_ViaELambda_ToANewWorkbook_SavesEachListedSheetsResult()
        Dim a As New AddIn({"Party", "Region", "Amount", "Qty"}, {"A", "N", 10, 1}, {"A", "N", 30, 4}, {"B", "S", 20, 8}, {"C", "S", 80, 2}, {"D", "E", 90, 9})
        Dim wb = a.Excel.ActiveWorkbook
        wb.Worksheets("Sheet1").Copy(After:=wb.Worksheets(1))
        wb.Worksheets(2).Name = "Sheet2"
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "pa_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        SolroTix.GlobalVariable1.eLambda_WorkbookNames = New ArrayList From {wb.Name}
        SolroTix.GlobalVariable1.eLambda_WorksheetNames = New ArrayList From {"Sheet1", "Sheet2"}
        Dim offered As Boolean
        ' The sheet option opens a folder dialog: it is cancelled, and the location is typed.
        Dim folders As New Timer With {.Interval = 200}
        AddHandler folders.Tick, Sub()
                                     For Each d In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.GetType().Name = "DialogForm").ToList()
                                         d.Close()
                                     Next
                                 End Sub
        folders.Start()
        Try
            a.RunFromSearch("Classifier: Pattern",
                Sub(f)
                    If f.Name = "Frm_Analysis_Pattern" Then
                        SolroTix.GlobalVariable1.eLambda_Status = "True"
                        AddIn.Ctl(Of ComboBox)(f, "Cbo_AnalysisFld").SelectedItem = "Region"
                        AddIn.Ctl(Of ComboBox)(f, "Cbo_AnalysisFld").SelectedItem = "Party"
                        offered = AddIn.Ctl(Of CheckedListBox)(f, "Chk_AddFieldsToDisplay").Items.Contains("Region")
                        AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                        AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField").SelectedItem = "Qty"
                        AddIn.Ctl(Of TextBox)(f, "txtResultIncrementValue").Text = "2"
                        AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                        AddIn.Ctl(Of RadioButton)(f, "Rb_ExcelSheet").Checked = True
                        AddIn.Ctl(Of TextBox)(f, "Txt_ExistingLocation").Text = folder
                        AddIn.Ctl(Of TextBox)(f, "Txt_TempName").Text = "PAOut"
                        AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                    End If
                    If f.Visible Then f.Close()
                End Sub)
        Finally
            folders.Stop()
            SolroTix.GlobalVariable1.eLambda_Status = "False"
        End Try
        Assert.True(offered)
        Assert.Equal({"Sheet1_1_PAOut.xlsx", "Sheet2_1_PAOut.xlsx"}, IO.Directory.GetFiles(folder).Select(Function(p) IO.Path.GetFileName(p)).OrderBy(Function(n) n))
        For Each n In {"Sheet1_1_PAOut.xlsx", "Sheet2_1_PAOut.xlsx"}
            Using saved As New ClosedXML.Excel.XLWorkbook(IO.Path.Combine(folder, n))
                Assert.Equal({"Pattern-1", "Pattern-2"}, saved.Worksheets.Select(Function(s) s.Name).Where(Function(s) s.StartsWith("Pattern")).ToArray())
            End Using
        Next
    End Sub

    ''' <summary>"Classifier: Pattern" in summary mode with free intervals (Amount 10-40, 50-90; Qty 1-4, 5-9) counts in
    ''' each band of Amount only its own rows that lie in a Qty interval: B (80, 7) is not counted in band 10-40.</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_ClassifierPattern_FreeIntervalSummary_CountsEachBandOnlyWithItsOwnRows()
        Dim a As New AddIn({"Party", "Amount", "Qty"}, {"A", 10, 1}, {"B", 80, 7})
        Dim rows As String = Nothing
        Dim messages = a.RunFromSearch("Classifier: Pattern",
            Sub(f)
                If f.Name = "Frm_Analysis_Pattern" Then
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_AnalysisFld").SelectedItem = "Party"
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField").SelectedItem = "Qty"
                    AddIn.Ctl(Of RadioButton)(f, "radioFreeInterval").PerformClick()
                    AddIn.Ctl(Of DataGridView)(f, "dgIntervals").Rows.Add(10, 40)
                    AddIn.Ctl(Of DataGridView)(f, "dgIntervals").Rows.Add(50, 90)
                    AddIn.Ctl(Of DataGridView)(f, "dgIntervals1").Rows.Add(1, 4)
                    AddIn.Ctl(Of DataGridView)(f, "dgIntervals1").Rows.Add(5, 9)
                    AddIn.Ctl(Of RadioButton)(f, "Rb_Summary").Checked = True
                    AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                    If f.Visible Then f.Close() ' a refused input leaves the dialog open
                Else
                    rows = GridText(f, "DataGridView1")
                    f.Close()
                End If
            End Sub)
        Assert.True(rows IsNot Nothing, "no result form; messages: " & String.Join(" / ", messages))
        ' C_Identifier|Count_PS|Sum_Pri_Fld|Sum_Sec_Fld: above / below the lowest bounds, outside all intervals, each band.
        Assert.Equal("Upperbound|1|80|7 Lowerbound|0|| OutOfRange|0|| C 10 - 40|1|10|1 C 50 - 90|1|80|7", rows)
    End Sub

    ''' <summary>"Classifier: Pattern" with free intervals and both grids left empty (each holds only its new-entry row) is
    ''' refused with the fill-the-intervals message, and Excel's alerts and screen updating are back on.</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_ClassifierPattern_EmptyFreeIntervalsAreRefusedWithExcelRestored()
        Dim a As New AddIn({"Party", "Amount", "Qty"}, {"A", 10, 1}, {"B", 20, 8})
        Dim excelOn As Boolean
        Dim messages = a.RunFromSearch("Classifier: Pattern",
            Sub(f)
                If f.Name = "Frm_Analysis_Pattern" Then
                    AddIn.Ctl(Of RadioButton)(f, "radioFreeInterval").PerformClick()
                    AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                    excelOn = CBool(a.Excel.DisplayAlerts) AndAlso CBool(a.Excel.ScreenUpdating)
                End If
                f.Close()
            End Sub)
        Assert.Equal({"Please fill the intervals to Perform Cluster Analysis."}, messages)
        Assert.True(excelOn)
    End Sub

    ''' <summary>"Classifier: Pattern" with a yes/no field (TRUE/FALSE cells) added to display: its grid column is a
    ''' checkbox column, and the result form still loads each pattern's tab.</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_ClassifierPattern_WithAYesNoFieldToDisplay_ShowsEachPattern()
        Dim a As New AddIn({"Party", "Amount", "Qty", "Paid"}, {"A", 10, 1, True}, {"A", 30, 4, True}, {"B", 20, 8, False}, {"C", 80, 2, False}, {"D", 90, 9, True})
        Dim tabs As New List(Of String)
        Dim messages = a.RunFromSearch("Classifier: Pattern",
            Sub(f)
                If f.Name = "Frm_Analysis_Pattern" Then
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_AnalysisFld").SelectedItem = "Party"
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Amount"
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField").SelectedItem = "Qty"
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_AddFieldsToDisplay"), "Paid")
                    AddIn.Ctl(Of TextBox)(f, "txtResultIncrementValue").Text = "2"
                    AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                    AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                    If f.Visible Then f.Close() ' a refused input leaves the dialog open
                Else
                    For Each t As TabPage In AddIn.Ctl(Of TabControl)(f, "TabControl1").TabPages
                        tabs.Add(t.Text & ": " & GridText(f, t.Controls.OfType(Of DataGridView)().Single().Name))
                    Next
                    f.Close()
                End If
            End Sub)
        Assert.True(tabs.Count > 0, "no result form; messages: " & String.Join(" / ", messages))
        ' C_Identifier|Party|Count_PriFld|Count_SecFld|Sum_Pri_Fld|Sum_Sec_Fld|Product_Pri_Sec_Fld|Paid.
        Assert.Equal({"Pattern-1: C 1.2|B|1|1|20|8|160|False C 1.1|A|2|2|40|5|130|True",
                      "Pattern-2: C 2.1|C|1|1|80|2|160|False C 2.2|D|1|1|90|9|810|True"}, tabs)
    End Sub

    <Fact>
    Public Sub Mnu_OneClick_RunsTheChosenAIFeatureOnTheSheet()
        Dim a As New AddIn({"Party", "Region", "Amount"}, {"Acme", "North", 100}, {Nothing, Nothing, Nothing}, {"Bolt", "South", 250})
        Settle()
        a.Press("Mnu_OneClick")
        Dim f = Application.OpenForms.OfType(Of SolroTix.Frm_OneClickFunctions)().Single()
        Try
            Dim g = AddIn.Ctl(Of DataGridView)(f, "DGVResults1")
            Dim row = g.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("Function").Value) = "Empty/ Blank Row(s) And Column(s)")
            g.ClearSelection()
            row.Selected = True
            AddIn.WithMessageAnswer("Yes", Sub() AddIn.Ctl(Of Button)(f, "Btn_Run").PerformClick())
        Finally
            f.Close()
        End Try
        Assert.Equal("Acme", CStr(a.Sheet.Cells(2, 1).Value))
        Assert.Equal("Bolt", CStr(a.Sheet.Cells(3, 1).Value))
        Assert.Equal(250.0, CDbl(a.Sheet.Cells(3, 3).Value))
    End Sub

    ''' <summary>The AI features dialog's OK on Classify (the sheet's fields read as One Click reads them) writes the
    ''' classify result of the text field, with the sums of the numeric field.</summary>
    <Fact>
    Public Sub Frm_AI_Features_ClassifyOK_WritesTheClassifyResultOfTheTextField()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 100}, {"Bolt", 250}, {"Acme", 50})
        Settle()
        a.Press("Mnu_OneClick")
        Application.OpenForms.OfType(Of SolroTix.Frm_OneClickFunctions)().Single().Close()
        Dim f As New SolroTix.Frm_AI_Features
        f.Show()
        AddIn.Ctl(Of ListBox)(f, "Lst_ListOfFunctions").SelectedItem = "Classify"
        AddIn.WithMessageAnswer("OK", Sub() AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick())
        Dim ws = a.Excel.ActiveSheet
        Assert.Equal({"ClassifyOn_Party|CountOfParty|SumOfAmount", "Acme|2|150", "Bolt|1|250"},
                     Enumerable.Range(1, 3).Select(Function(r) String.Join("|", Enumerable.Range(1, 3).Select(Function(c) CStr(ws.Cells(r, c).Value)))).ToArray())
    End Sub

    ''' <summary>A header the cleanup's search of row 1 does not find (one given by a formula) is passed over, and the
    ''' columns after it are still cleaned.</summary>
    <Fact>
    Public Sub Mnu_OneClick_NonAlphabeticCleansTheColumnsAfterAHeaderItDoesNotFind()
        Dim a As New AddIn({"Party", "=""Note""", "Code"}, {"Acme1", "ok", "AB-12"}, {"Bolt2", "ok", "CD-34"})
        Settle()
        a.Press("Mnu_OneClick")
        Dim f = Application.OpenForms.OfType(Of SolroTix.Frm_OneClickFunctions)().Single()
        Try
            Dim g = AddIn.Ctl(Of DataGridView)(f, "DGVResults1")
            Dim row = g.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("Function").Value) = "Non-Alphabetic Characters")
            g.ClearSelection()
            row.Selected = True
            AddIn.WithMessageAnswer("Yes", Sub() AddIn.Ctl(Of Button)(f, "Btn_Run").PerformClick())
        Finally
            f.Close()
        End Try
        Assert.Equal("Acme", CStr(a.Sheet.Cells(2, 1).Value))
        Assert.Equal("AB", CStr(a.Sheet.Cells(2, 3).Value))
        Assert.Equal("CD", CStr(a.Sheet.Cells(3, 3).Value))
    End Sub

    ''' <summary>No ("exit") to removing the special characters of the sheet's name closes the window and keeps the name.</summary>
    <Fact>
    Public Sub Mnu_OneClick_NoToTheSheetNamePromptClosesTheWindow()
        Dim a = Book()
        a.Sheet.Name = "Q1-Sales"
        a.Excel.ActiveWorkbook.Save()
        Settle()
        ' The window is answered with nothing, so that the test, not Press, finds it open or closed.
        AddIn.WithMessageAnswer("No", Sub() a.Press("Mnu_OneClick", Sub(f) f.Refresh()))
        Settle(1000)
        Assert.Empty(Application.OpenForms.OfType(Of SolroTix.Frm_OneClickFunctions)().Where(Function(f) Not f.IsDisposed))
        Assert.Equal("Q1-Sales", CStr(a.Sheet.Name))
    End Sub

    ''' <summary>A file under the add-in's ProgramData folder, as the add-in names it.</summary>
    Private Shared Function DataFile(name As String) As String
        Return SolroTix.GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\" & name
    End Function

    <Fact>
    Public Sub Mnu_Help_FAQ_WritesTheFaqDocumentAfreshForTheViewer()
        Dim a = Book()
        IO.File.WriteAllText(DataFile("SelveTec_Software_FAQs.pdf"), "old copy")
        a.Press("Mnu_Help_FAQ")
        Dim bytes = IO.File.ReadAllBytes(DataFile("SelveTec_Software_FAQs.pdf"))
        Assert.Equal("%PDF", Text.Encoding.ASCII.GetString(bytes, 0, 4))
        Assert.Equal(1744, bytes.Length)
    End Sub

    <Fact>
    Public Sub Mnu_eC_ReleaseNote_WritesTheReleaseNotesAfreshForTheViewer()
        Dim a = Book()
        IO.File.WriteAllText(DataFile("eCAAT_Ent_Release_Notes.txt"), "old copy")
        a.Press("Mnu_eC_ReleaseNote")
        Dim text = IO.File.ReadAllText(DataFile("eCAAT_Ent_Release_Notes.txt"))
        Assert.StartsWith("eCAAT Enterprise - Release Notes", text)
        Assert.DoesNotContain("old copy", text)
    End Sub

    <Fact>
    Public Sub Mnu_Help_Contents_OpensTheHelpTableOfContentsWhenTheHelpFileIsInstalled()
        Dim a = Book()
        SolroTix.GlobalVariable1.gReHelpVal = 0
        SolroTix.GlobalVariable1.gReHelpFile = Nothing
        a.Press("Mnu_Help_Contents")
        Assert.Equal(0, CInt(SolroTix.GlobalVariable1.gReHelpVal))
        SolroTix.GlobalVariable1.gReHelpFile = DataFile("eCAAT.chm")
        Try
            a.Press("Mnu_Help_Contents")
            Assert.Equal(1, CInt(SolroTix.GlobalVariable1.gReHelpVal))
        Finally
            SolroTix.GlobalVariable1.gReHelpFile = Nothing
        End Try
        Out.WriteLine(String.Join("|", a.Messages))
    End Sub

    <Fact>
    Public Sub Mnu_TipOfTheDay_ShowsTheFirstTipFromTheTipDatabase()
        Dim a = Book()
        Dim shown As String = Nothing
        a.Press("Mnu_TipOfTheDay", Sub(f)
                                       shown = f.Name & ":" & AddIn.Ctl(Of Label)(f, "lbl_TipNo").Text & ":" & AddIn.Ctl(Of Label)(f, "Lbl_FunctionHeader").Text
                                       f.Close()
                                   End Sub)
        Out.WriteLine(shown & " / " & String.Join("|", a.Messages))
        Assert.Equal("Frm_TipOftheDay:1:The 'Tip of the Day' function:", shown)
        Assert.Empty(a.Messages)
    End Sub

    ''' <summary>An answer that fills a licence form, presses its button and waits (the handler is Async) for the
    ''' message it ends in, then closes the form. The harness's timer does not tick again while it runs this answer, so
    ''' a timer of its own reads and closes the message boxes meanwhile.</summary>
    Private Shared Function FillAndSend(a As AddIn, button As String, waitMs As Integer, ParamArray fields As String()) As Action(Of Form)
        Return Sub(f)
                   For i = 0 To fields.Length - 1 Step 2
                       AddIn.Ctl(Of TextBox)(f, fields(i)).Text = fields(i + 1)
                   Next
                   Dim before = a.Messages.Count
                   Dim timer As New Timer With {.Interval = 100}
                   AddHandler timer.Tick,
                       Sub()
                           For Each m In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.GetType().Name = "MessageBoxForm").ToList()
                               a.Messages.Add(CStr(m.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(m)))
                               m.Close()
                           Next
                       End Sub
                   timer.Start()
                   AddIn.Ctl(Of Button)(f, button).PerformClick()
                   Dim sw = Diagnostics.Stopwatch.StartNew()
                   While a.Messages.Count = before AndAlso sw.ElapsedMilliseconds < waitMs
                       Application.DoEvents() : Threading.Thread.Sleep(50)
                   End While
                   timer.Stop()
                   f.Close()
                   Answered.Add(f)
               End Sub
    End Function

    Private Shared ReadOnly Licence As String() = {"Txt_ClientName", "Acme Audit", "Txt_16DigitSerialNumber", "ABCD-EFGH-IJKL-MNOP", "Txt_EmailID", "audit@acme.example", "Txt_Password", "secret"}

    <Fact>
    Public Sub Btn_WinCAAT_NewLicense_EndsInTheCodesRefusalWithNoLicenceServer()
        Dim a = Book()
        a.Press("Btn_WinCAAT_NewLicense", FillAndSend(a, "Btn_Activate", 20000, Licence))
        Out.WriteLine(String.Join("|", a.Messages))
        Assert.Equal({"Issue in connectivity with server,Please re-verify again"}, a.Messages)
        Assert.Null(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\" & SolroTix.GlobalVariable1.Reg_Key))
    End Sub

    <Fact>
    Public Sub Btn_WinCAAT_Reactivate_Surrender_License_EndsInTheCodesRefusalWithNoLicenceServer()
        Dim a = Book()
        a.Press("Btn_WinCAAT_Reactivate_Surrender_License", FillAndSend(a, "Btn_Validate", 20000, Licence))
        Out.WriteLine(String.Join("|", a.Messages))
        Assert.Equal({"Issue in connectivity with server,Please re-verify again"}, a.Messages)
        Assert.Null(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\" & SolroTix.GlobalVariable1.Reg_Key))
    End Sub

    <Fact>
    Public Sub Btn_WinCAAT_Reactivate_Formatted_License_EndsWithNoLicenceWrittenWithNoLicenceServer()
        Dim a = Book()
        a.Press("Btn_WinCAAT_Reactivate_Formatted_License", FillAndSend(a, "Btn_ActivateFormatted", 5000, Licence))
        ' With no answer from the server this form ends silently (its message is only for a refused verification).
        Assert.Empty(a.Messages)
        Assert.Null(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\" & SolroTix.GlobalVariable1.Reg_Key))
    End Sub


    <Fact>
    Public Sub Mnu_eCAAT_Demo_License_WithoutTheInstalledDesktopProgramSaysComponentsAreMissing()
        Dim a = Book()
        a.Press("Mnu_eCAAT_Demo_License")
        Assert.Equal({"One or more components are missing. Please re-install the setup."}, a.Messages)
    End Sub

    <Fact>
    Public Sub Mnu_Renewal_Add_License_eCAAT_WithoutTheInstalledDesktopProgramSaysComponentsAreMissing()
        Dim a = Book()
        a.Press("Mnu_Renewal_Add_License_eCAAT")
        Assert.Equal({"One or more components are missing. Please re-install the setup."}, a.Messages)
    End Sub

    <Fact>
    Public Sub Mnu_Register_eCAAT_WithoutTheInstalledDesktopProgramSaysComponentsAreMissing()
        Dim a = Book()
        a.Press("Mnu_Register_eCAAT")
        Assert.Equal({"One or more components are missing. Please re-install the setup."}, a.Messages)
    End Sub

    <Fact>
    Public Sub Mnu_ABoutUs_ShowsTheAboutFormWithNoLicenceHolderWhenNoLicenceIsInstalled()
        Dim a = Book()
        Dim captions = New SolroTix.FrmUs().Controls.Find("lblLicencedTo", True).Single().Text & "|" & New SolroTix.FrmUs().Controls.Find("lblSerial", True).Single().Text
        Dim shown As String = Nothing
        a.Press("Mnu_ABoutUs", Sub(f)
                                   shown = AddIn.Ctl(Of Label)(f, "lblLicencedTo").Text & "|" & AddIn.Ctl(Of Label)(f, "lblSerial").Text
                                   AddIn.Ctl(Of Button)(f, "BtnOK").PerformClick()
                               End Sub)
        Out.WriteLine(captions & " / " & shown)
        Assert.Equal(captions, shown)
        Assert.Empty(a.Messages)
    End Sub

    <Fact>
    Public Sub Mnu_eCAAT_Surrender_License_WithNoLicenceInstalledTheFormCannotLoadItsLicenceDetails()
        Dim a = Book()
        Dim answered = False
        ' The form's Load reads the licence key (Software\<Reg_Key>); with none it throws there, and the form never shows.
        Record.Exception(Sub() a.Press("Mnu_eCAAT_Surrender_License", Sub(f) answered = True))
        Assert.False(answered)
        Assert.Null(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\" & SolroTix.GlobalVariable1.Reg_Key))
    End Sub

    <Fact>
    Public Sub Mnu_Updates_WithNoLicenceEndsWithoutAnUpdateOrALicence()
        Dim a = Book()
        ' The update check is Async: let it run. With no licence key it sends an empty serial number; no server answers
        ' here, and the message it then shows is read and closed.
        Dim shown As New List(Of String)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(m) m.Visible AndAlso m.GetType().Name = "MessageBoxForm").ToList()
                                   shown.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f)))
                                   f.Close()
                               Next
                           End Sub
        a.Press("Mnu_Updates")
        t.Start()
        Dim sw = Diagnostics.Stopwatch.StartNew()
        While sw.ElapsedMilliseconds < 4000
            Application.DoEvents() : Threading.Thread.Sleep(50)
        End While
        t.Stop()
        Assert.Equal({"Issue in connectivity with server,Please check updates again"}, a.Messages.Concat(shown))
        Assert.Empty(IO.Directory.GetFiles(IO.Path.GetDirectoryName(DataFile("x")), "eCAAT_Setup*"))
        Assert.Null(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\" & SolroTix.GlobalVariable1.Reg_Key))
    End Sub

    <Fact>
    Public Sub LicenceForms_CheckTheirFieldsBeforeContactingTheServer()
        Dim a = Book()
        a.Press("Mnu_eCAAT_New_License", FillAndSend(a, "Btn_Activate", 3000, "Txt_ClientName", ""))
        a.Press("Mnu_eCAAT_New_License", FillAndSend(a, "Btn_Activate", 3000, "Txt_ClientName", "Acme", "Txt_16DigitSerialNumber", "ABCD-EFGH"))
        a.Press("Mnu_eCAAT_Reactivate_Surrender_License", FillAndSend(a, "Btn_Validate", 3000, "Txt_ClientName", "Acme", "Txt_16DigitSerialNumber", "ABCD-EFGH-IJKL-MNOP", "Txt_EmailID", "not-an-email"))
        a.Press("Mnu_eCAAT_Reactivate_Formatted_License", FillAndSend(a, "Btn_ActivateFormatted", 3000, "Txt_ClientName", "Acme", "Txt_16DigitSerialNumber", "ABCD-EFGH-IJKL-MNOP", "Txt_EmailID", "audit@acme.example"))
        Assert.Equal({"Specify Client Name", "Specify a correct Serial Number", "Please enter Valid email id format", "Please enter Password"}, a.Messages)
    End Sub

    ''' <summary>The daily tip goes on from the one last closed (its number is kept in the registry key that the setup
    ''' makes), and stepping past the last tip twice and back, declining to wrap, stays on the tips.</summary>
    <Fact>
    Public Sub Mnu_TipOfTheDay_ShowsTheNextTipEachDayAndStaysOnTheTipsWhenNotWrapping()
        Dim a = Book()
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\MicrosoftWave3XL\\JavaVM").Close()
        Dim shown As New List(Of String)
        a.Press("Mnu_TipOfTheDay", Sub(f)
                                       shown.Add(AddIn.Ctl(Of Label)(f, "lbl_TipNo").Text)
                                       f.Close()
                                   End Sub)
        a.Press("Mnu_TipOfTheDay", Sub(f)
                                       shown.Add(AddIn.Ctl(Of Label)(f, "lbl_TipNo").Text & ":" & AddIn.Ctl(Of Label)(f, "Lbl_FunctionHeader").Text)
                                       Dim no As New Timer With {.Interval = 100} ' closes "Do you want to go to tip 1?": No
                                       AddHandler no.Tick, Sub()
                                                               For Each m In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.GetType().Name = "MessageBoxForm").ToList()
                                                                   m.Close()
                                                               Next
                                                           End Sub
                                       no.Start()
                                       Try
                                           For Each b In {"Btn_LastTip", "Btn_NextTip", "Btn_NextTip", "Btn_PreviousTip"}
                                               AddIn.Ctl(Of Button)(f, b).PerformClick()
                                           Next
                                           shown.Add(AddIn.Ctl(Of Label)(f, "lbl_TipNo").Text)
                                       Catch ex As Exception
                                           shown.Add(ex.GetType().Name)
                                       End Try
                                       no.Stop()
                                       f.Close()
                                   End Sub)
        Assert.Equal({"1", "2:The 'Classify' function:", "251"}, shown)
    End Sub

    ''' <summary>Duplicate Row(s) from Search and Run: the active row's copy goes in below it, with no error shown.</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_DuplicateRowsCopiesTheActiveRowBelowItWithNoError()
        Dim a = Book()
        Dim messages = a.RunFromSearch("Duplicate Row(s)", Sub(f) f.Close())
        Assert.Empty(messages)
        Dim col = Enumerable.Range(1, 6).Select(Function(r) CStr(a.Sheet.Cells(r, 1).Value)).ToArray()
        Assert.Null(col(5)) ' one row more
        Assert.Equal({"Party", "Acme", "Bolt", "Cask"}, col.Take(5).Distinct().ToArray())
    End Sub

    ''' <summary>Non-Alphabetic Characters from Search and Run on the one cell A1 (a header) leaves the cell below it,
    ''' which was not selected, as it was.</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_NonAlphabeticOnTheSingleCellA1LeavesTheCellBelowAsItIs()
        Dim a As New AddIn({"Party", "Code"}, {"Acme1", "AB-12"}, {"Bolt2", "CD-34"})
        a.Sheet.Range("A1").Select()
        AddIn.WithMessageAnswer("Yes", Sub() a.RunFromSearch("Non-Alphabetic Characters", Sub(f) f.Close()))
        Assert.Equal("Acme1", CStr(a.Sheet.Cells(2, 1).Value))
    End Sub

    ''' <summary>Harmonise Sheet (s) from Search and Run saves its undo copy where it says it does.</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_HarmoniseSheetSavesItsUndoCopy()
        Dim a = Book()
        ' The undo folder, where the Excel stand-in's SaveCopyAs writes (it takes the backslashes as separators).
        IO.Directory.CreateDirectory(IO.Path.GetFullPath("C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"))
        a.RunFromSearch("Harmonise Sheet (s)", Sub(f) f.Close())
        Assert.NotNull(SolroTix.GlobalVariable1.UndoFileLocation)
        Assert.True(IO.File.Exists(IO.Path.GetFullPath(SolroTix.GlobalVariable1.UndoFileLocation)))
    End Sub

    ''' <summary>All Blank Sheets from Search and Run deletes the empty sheet and keeps the sheet that holds only a chart.</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_AllBlankSheetsKeepsASheetHoldingOnlyAChart()
        Dim a = Book()
        Dim withChart = a.Excel.ActiveWorkbook.Worksheets.Add()
        withChart.Name = "Chart"
        withChart.Shapes.AddChart()
        a.Excel.ActiveWorkbook.Worksheets.Add().Name = "Empty"
        AddIn.WithMessageAnswer("Yes", Sub() a.RunFromSearch("All Blank Sheets", Sub(f) f.Close()))
        Dim names = a.Excel.ActiveWorkbook.Worksheets.Cast(Of Object)().Select(Function(w) CStr(w.Name)).OrderBy(Function(n) n).ToArray()
        Assert.Equal({"Chart", "Sheet1"}, names)
    End Sub

    ''' <summary>Combine Multiple Workbooks (GlobalFunctions.Mnu_CombineMultipleWorkbooks; no ribbon button or Search and Run
    ''' entry opens it) with Append ticked: a sheet that holds only its header adds no row, and the sheets after it are still
    ''' appended.</summary>
    <Fact>
    Public Sub Mnu_CombineMultipleWorkbooks_AppendSkipsAHeaderOnlySheetAndKeepsTheSheetsAfterIt()
        Dim a As New AddIn({"Amount"}, {100}, {250})
        For Each n In {"Empty", "Later"}
            a.Excel.ActiveWorkbook.Worksheets.Add(After:=a.Excel.ActiveWorkbook.Worksheets(a.Excel.ActiveWorkbook.Worksheets.Count)).Name = n
            a.Sheet.Cells(1, 1).Value = "Amount"
        Next
        a.Sheet.Cells(2, 1).Value = 75
        a.Excel.ActiveWorkbook.Worksheets(1).Select()
        a.Excel.ActiveWorkbook.Save()
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each f In Application.OpenForms.OfType(Of SolroTix.Frm_CombineWorkbooks)().Where(Function(x) x.Visible AndAlso x.Tag Is Nothing).ToList()
                                       f.Tag = True
                                       f.BeginInvoke(New MethodInvoker(Sub()
                                                                           AddIn.Ctl(Of RadioButton)(f, "Rb_AllWorkSheets").Checked = True
                                                                           AddIn.Ctl(Of TextBox)(f, "Txt_FileName").Text = "Combined_" & Guid.NewGuid().ToString("N")
                                                                           AddIn.Ctl(Of TextBox)(f, "Txt_ExistingLocation").Text = IO.Path.GetTempPath()
                                                                           AddIn.Ctl(Of CheckBox)(f, "Chk_AppendFiles").Checked = True
                                                                           AddIn.WithMessageAnswer("OK", Sub() AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick())
                                                                       End Sub))
                                   Next
                               End Sub
        timer.Start()
        Try
            SolroTix.GlobalFunctions.Mnu_CombineMultipleWorkbooks()
        Finally
            timer.Stop()
        End Try
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("AppendFiles")
        Dim col = Enumerable.Range(1, 5).Select(Function(r) CStr(ws.Cells(r, 2).Value)).ToArray()
        Assert.Equal({"Amount", "100", "250", "75", Nothing}, col)
    End Sub

    ''' <summary>Combine Multiple Workbooks: ticking Consolidate with a row to ignore leaves out that row while its field
    ''' lists are picked, and gives it back to the sheet, data and all, once that dialog is closed.</summary>
    <Fact>
    Public Sub Mnu_CombineMultipleWorkbooks_ConsolidateWithARowIgnoredKeepsThatRowsData()
        Dim a = Book()
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.Tag Is Nothing).ToList()
                                       f.Tag = True
                                       If TypeOf f IsNot SolroTix.Frm_CombineWorkbooks Then f.Close() : Continue For
                                       f.BeginInvoke(New MethodInvoker(Sub()
                                                                           AddIn.Ctl(Of CheckBox)(f, "Chk_AppendFiles").Checked = True
                                                                           AddIn.Ctl(Of CheckBox)(f, "Chk_IgnoreNoOfRows").Checked = True
                                                                           AddIn.Ctl(Of TextBox)(f, "Txt_IgnoreNoOfRows").Text = "2"
                                                                           AddIn.Ctl(Of CheckBox)(f, "Chk_Consolidate").Checked = True
                                                                           f.Close()
                                                                       End Sub))
                                   Next
                               End Sub
        timer.Start()
        Try
            SolroTix.GlobalFunctions.Mnu_CombineMultipleWorkbooks()
        Finally
            timer.Stop()
        End Try
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("Sheet1")
        Assert.Equal({"Party|Region|Amount", "Acme|North|100", "Bolt|South|250", "Cask|North|75"},
                     Enumerable.Range(1, 4).Select(Function(r) ws.Cells(r, 1).Value & "|" & ws.Cells(r, 2).Value & "|" & ws.Cells(r, 3).Value).ToArray())
    End Sub

    ''' <summary>Merge Sheets (GlobalFunctions.Mnu_MergeSheets_Click_New; no ribbon button opens it) to a user specified
    ''' location: the merged workbook is saved in the folder and under the name entered.</summary>
    <Fact>
    Public Sub Mnu_MergeSheets_UserLocation_SavesUnderTheEnteredFolderAndName()
        Dim a = Book()
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "mrg_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each f In Application.OpenForms.OfType(Of SolroTix.Frm_MergeWorksheets)().Where(Function(x) x.Visible AndAlso x.Tag Is Nothing).ToList()
                                       f.Tag = True
                                       f.BeginInvoke(New MethodInvoker(Sub()
                                                                           AddIn.Ctl(Of RadioButton)(f, "Rb_NewWorkbook").Checked = True
                                                                           AddIn.Ctl(Of TextBox)(f, "Txt_ExistingLocation").Text = folder
                                                                           AddIn.Ctl(Of TextBox)(f, "Txt_TempName").Text = "Merged"
                                                                           AddIn.WithMessageAnswer("OK", Sub() AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick())
                                                                       End Sub))
                                   Next
                               End Sub
        timer.Start()
        Try
            SolroTix.GlobalFunctions.Mnu_MergeSheets_Click_New()
        Finally
            timer.Stop()
        End Try
        Assert.True(IO.File.Exists(IO.Path.Combine(folder, "Merged.xlsx")))
        Dim merged = a.Excel.Workbooks("Merged.xlsx").Worksheets.Cast(Of Object)().Select(Function(w) CStr(w.Name) & "|" & CStr(w.Cells(2, 1).Value))
        Assert.Equal({"Sheet1_OpSh|Acme"}, merged.ToArray())
    End Sub

    ''' <summary>Enterprise Info with no organization yet (GlobalFunctions.Mnu_OrganizationView_Click; no ribbon button
    ''' opens it): the organization created with a fax number is listed with that fax number.</summary>
    <Fact>
    Public Sub Mnu_OrganizationView_CreatingAnOrganizationStoresItsFaxNumber()
        Dim a = Book()
        Settle()
        Dim fax As String = Nothing
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.Tag Is Nothing).ToList()
                                       If TypeOf f Is SolroTix.Frm_OrganizationCreation Then
                                           f.Tag = True
                                           f.BeginInvoke(New MethodInvoker(Sub()
                                                                               AddIn.Ctl(Of TextBox)(f, "tb_CompanyName").Text = "Acme Ltd"
                                                                               AddIn.Ctl(Of TextBox)(f, "tb_PhNo").Text = "2223334"
                                                                               AddIn.Ctl(Of TextBox)(f, "tb_Fax").Text = "5556667"
                                                                               AddIn.Ctl(Of Button)(f, "btn_OK").PerformClick()
                                                                           End Sub))
                                       ElseIf TypeOf f Is SolroTix.Frm_OrganizationDetails Then
                                           f.Tag = True
                                           f.BeginInvoke(New MethodInvoker(Sub()
                                                                               Dim g = AddIn.Ctl(Of DataGridView)(f, "dgv_OrganizationDetails")
                                                                               fax = g.Rows(0).Cells("Fax").Value.ToString()
                                                                               f.Close()
                                                                           End Sub))
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            AddIn.WithMessageAnswer("OK", Sub() SolroTix.GlobalFunctions.Mnu_OrganizationView_Click())
        Finally
            timer.Stop()
        End Try
        Assert.Equal("5556667", fax)
    End Sub
End Class
