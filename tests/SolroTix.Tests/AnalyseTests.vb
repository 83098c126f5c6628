Imports System.Windows.Forms
Imports Xunit
Imports Xunit.Abstractions

Partial Public Class AnalyseTests
    Private ReadOnly out As ITestOutputHelper
    Public Sub New(o As ITestOutputHelper)
        out = o
    End Sub

    ''' <summary>Every sheet of the active workbook as text, for failure output.</summary>
    Private Shared Function Dump(a As AddIn) As String
        Dim sb As New System.Text.StringBuilder
        For Each ws In a.Excel.ActiveWorkbook.Worksheets
            sb.AppendLine("== " & ws.Name)
            For r = 1 To 8
                Dim line As New List(Of String)
                For c = 1 To 8
                    line.Add(CStr(ws.Cells(r, c).Value))
                Next
                sb.AppendLine(String.Join(" | ", line))
            Next
        Next
        sb.AppendLine("msgs: " & String.Join(" / ", a.Messages))
        Return sb.ToString()
    End Function

    Private Shared Function Sheets(a As AddIn) As List(Of String)
        Dim l As New List(Of String)
        For Each ws In a.Excel.ActiveWorkbook.Worksheets
            l.Add(CStr(ws.Name))
        Next
        Return l
    End Function

    Private Shared Function Controls(f As Control) As String
        Dim sb As New System.Text.StringBuilder
        For Each c As Control In f.Controls
            sb.AppendLine(c.Name & " : " & c.GetType().Name & " [" & c.Text & "] " & c.Visible)
            sb.Append(Controls(c))
        Next
        Return sb.ToString()
    End Function

    ''' <summary>The rows (below the header) of the sheet the job added after Sheet1, as "a|b|c" texts.</summary>
    Private Shared Function ResultRows(a As AddIn, cols As Integer) As List(Of String)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets(2)
        Dim l As New List(Of String)
        Dim r = 2
        While CStr(ws.Cells(r, 1).Value) <> ""
            l.Add(String.Join("|", Enumerable.Range(1, cols).Select(Function(c) CStr(ws.Cells(r, c).Value))))
            r += 1
        End While
        Return l
    End Function

    ''' <summary>Presses the button as AddIn.Press does, but the "please wait" window of the wait-window stand-in
    ''' (its own thread, so the harness may see it among the open forms) takes none of the answers.</summary>
    Private Shared Sub Run(a As AddIn, button As String, ParamArray answers As Action(Of Form)())
        Dim real As New Queue(Of Action(Of Form))(answers)
        Dim lock As New Object
        Dim skipping As Action(Of Form) = Sub(f)
                                             If f.GetType() Is GetType(Form) Then Return ' the wait window is a plain Form
                                             Dim answer As Action(Of Form) = Nothing
                                             SyncLock lock
                                                 If real.Count > 0 Then answer = real.Dequeue()
                                             End SyncLock
                                             If answer Is Nothing Then f.Close() Else answer(f)
                                         End Sub
        a.Press(button, Enumerable.Repeat(skipping, answers.Length + 6).ToArray())
    End Sub

    Private Shared ReadOnly Parties As Object()() = {New Object() {"Party", "Region", "Amount"}, New Object() {"Acme", "North", 100},
        New Object() {"Beta", "South", 50}, New Object() {"Acme", "North", 70}, New Object() {"Gamma", "East", 50}}

    ''' <summary>Runs one of the duplicate jobs on Party, results to an Excel sheet of this workbook.</summary>
    Private Shared Function RunDuplicateJob(button As String) As AddIn
        Dim a As New AddIn(Parties)
        a.Press(button, Sub(f)
                            ' Choosing "Excel Sheet" opens the sheet-location dialog (the next answer) from its handler.
                            f.BeginInvoke(Sub()
                                              AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cboFieldToDetect"), "Party")
                                              AddIn.Ctl(Of RadioButton)(f, "Rb_ExcelSheet").Checked = True
                                              AddIn.Ctl(Of Button)(f, "buttonOK").PerformClick()
                                          End Sub)
                        End Sub, Sub(f)
                                     AddIn.Ctl(Of RadioButton)(f, "Rb_ExistingWorkbook").Checked = True
                                     AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                                 End Sub)
        Return a
    End Function

    <Fact>
    Public Sub Mnu_DuplicateIdentify_ListsEveryRowWhosePartyRepeats()
        Dim a = RunDuplicateJob("Mnu_DuplicateIdentify")
        Assert.Equal({"Acme|North|100", "Acme|North|70"}, ResultRows(a, 3))
    End Sub

    ''' <summary>Serial numbers in all rows on Region and Amount: the rows are sorted by Region first, so the two 50s
    ''' are not next to each other, and the second 50 is still numbered 2.</summary>
    <Fact>
    Public Sub Mnu_DuplicateIdentify_SerialNumbersCountARepeatThatTheSortKeepsApart()
        Dim a As New AddIn({"Party", "Region", "Amount"}, {"Acme", "North", 50}, {"Beta", "South", 50}, {"Gamma", "North", 70})
        a.Press("Mnu_DuplicateIdentify", Sub(f)
                                              f.BeginInvoke(Sub()
                                                                AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cboFieldToDetect"), "Region", "Amount")
                                                                AddIn.Ctl(Of RadioButton)(f, "Rb_AddUniqueInAll").Checked = True ' opens the sheet-location dialog
                                                                AddIn.Ctl(Of Button)(f, "buttonOK").PerformClick()
                                                            End Sub)
                                          End Sub, Sub(f)
                                                       AddIn.Ctl(Of RadioButton)(f, "Rb_ExistingWorkbook").Checked = True
                                                       AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                                                   End Sub)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("Sheet1")
        Assert.Equal({"Region_SeqNo|Region|Amount_SeqNo|Amount", "1|North|1|50", "2|North|1|70", "1|South|2|50"},
                     Enumerable.Range(1, 4).Select(Function(r) String.Join("|", Enumerable.Range(2, 4).Select(Function(c) CStr(ws.Cells(r, c).Value)))).ToArray())
    End Sub

    ''' <summary>eLambda on Sheet1 and Sheet2, serial numbers in all rows on Region: each listed sheet gets one
    ''' Region_SeqNo column, not the active sheet one for each listed sheet.</summary>
    <Fact>
    Public Sub Mnu_eLambda_DuplicateIdentify_SerialNumbersGoIntoEachListedSheet()
        Dim a As New AddIn({"Party", "Region"}, {"Acme", "North"}, {"Beta", "South"})
        Dim wb = a.Excel.ActiveWorkbook
        Dim two = wb.Worksheets.Add(After:=wb.Worksheets(1))
        two.Name = "Sheet2"
        two.Range("A1:B3").Value = New Object(,) {{"Party", "Region"}, {"Delta", "West"}, {"Echo", "East"}}
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        a.RunFromSearch("eLambda", Sub(f)
                                       Select Case f.Name
                                           Case "Frm_SampleFunction"
                                               AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_SelectWorksheets"), "Sheet1", "Sheet2")
                                               AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                           Case "Frm_eLambda_FunctionsList"
                                               Dim g = AddIn.Ctl(Of DataGridView)(f, "DGVResults1")
                                               g.ClearSelection()
                                               g.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Function").Value) = "Identify Duplicates").Selected = True
                                               AddIn.Ctl(Of Button)(f, "Btn_Run").PerformClick()
                                           Case "FrmDataIdentifyDuplicatesNew"
                                               AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cboFieldToDetect"), "Region")
                                               AddIn.Ctl(Of RadioButton)(f, "Rb_AddUniqueInAll").Checked = True
                                               AddIn.Ctl(Of Button)(f, "buttonOK").PerformClick()
                                           Case "Frm_ExcelSheet_Location" ' the existing workbook
                                               AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                                           Case Else
                                               f.Close()
                                       End Select
                                   End Sub)
        Assert.Equal({"Party|Region_SeqNo|Region|", "Party|Region_SeqNo|Region|"},
                     {"Sheet1", "Sheet2"}.Select(Function(n) String.Join("|", Enumerable.Range(1, 4).Select(Function(c) CStr(wb.Worksheets(n).Cells(1, c).Value)))).ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_DuplicateUnique_ListsRowsWhosePartyOccursOnce()
        Dim a = RunDuplicateJob("Mnu_DuplicateUnique")
        Assert.Equal({"Beta|South|50", "Gamma|East|50"}, ResultRows(a, 3))
    End Sub

    <Fact>
    Public Sub Mnu_DuplicateRemove_KeepsOneRowPerParty()
        Dim a = RunDuplicateJob("Mnu_DuplicateRemove")
        Assert.Equal({"Acme|North|100", "Beta|South|50", "Gamma|East|50"}, ResultRows(a, 3))
    End Sub

    ''' <summary>As eLambda runs it over two listed sheets to a new workbook: each sheet's result is saved in a workbook
    ''' of its own, which holds that sheet's result rows only.</summary>
    <Fact>
    Public Sub Mnu_DuplicateRemove_ViaELambda_ToANewWorkbook_SavesEachListedSheetsResult()
        Dim a As New AddIn(Parties)
        Dim wb = a.Excel.ActiveWorkbook
        wb.Worksheets("Sheet1").Copy(After:=wb.Worksheets(1))
        wb.Worksheets(2).Name = "Sheet2"
        wb.Worksheets("Sheet2").Range("A2").Value = "Delta"
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "rd_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        SolroTix.GlobalVariable1.eLambda_WorkbookNames = New ArrayList From {wb.Name}
        SolroTix.GlobalVariable1.eLambda_WorksheetNames = New ArrayList From {"Sheet1", "Sheet2"}
        Try
            Run(a, "Mnu_DuplicateRemove", Sub(f) f.BeginInvoke(Sub()
                                                                    SolroTix.GlobalVariable1.eLambda_Status = "True"
                                                                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cboFieldToDetect"), "Party")
                                                                    AddIn.Ctl(Of RadioButton)(f, "Rb_ExcelSheet").Checked = True
                                                                    AddIn.Ctl(Of Button)(f, "buttonOK").PerformClick()
                                                                End Sub),
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "Rb_NewWorkbook").Checked = True
                    AddIn.Ctl(Of TextBox)(f, "Txt_ExistingLocation").Text = folder
                    AddIn.Ctl(Of TextBox)(f, "Txt_TempName").Text = "RDOut"
                    AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                End Sub)
        Finally
            SolroTix.GlobalVariable1.eLambda_Status = "False"
        End Try
        Assert.Equal({"Sheet1_1_RDOut.xlsx", "Sheet2_1_RDOut.xlsx"}, IO.Directory.GetFiles(folder).Select(Function(p) IO.Path.GetFileName(p)).OrderBy(Function(n) n))
        ' Each saved workbook's sheets with their rows below the header, as the open workbook of that name holds them
        ' and as the file holds them.
        Dim saved = Function(n As String)
                        Dim l As New List(Of String)
                        For Each ws In a.Excel.Workbooks(n).Worksheets
                            Dim r = 2
                            While CStr(ws.Cells(r, 1).Value) <> ""
                                l.Add(ws.Name & ": " & String.Join("|", Enumerable.Range(1, 3).Select(Function(c) CStr(ws.Cells(r, c).Value))))
                                r += 1
                            End While
                        Next
                        Return String.Join(", ", l)
                    End Function
        Dim disk = Function(n As String)
                       Dim l As New List(Of String)
                       Using x As New ClosedXML.Excel.XLWorkbook(IO.Path.Combine(folder, n))
                           For Each ws In x.Worksheets
                               For Each row In ws.RowsUsed().Skip(1)
                                   l.Add(ws.Name & ": " & String.Join("|", Enumerable.Range(1, 3).Select(Function(c) row.Cell(c).GetFormattedString())))
                               Next
                           Next
                       End Using
                       Return String.Join(", ", l)
                   End Function
        Dim one = "RemoveDuplicates: Acme|North|100, RemoveDuplicates: Beta|South|50, RemoveDuplicates: Gamma|East|50"
        Dim two = "RemoveDuplicates: Acme|North|70, RemoveDuplicates: Beta|South|50, RemoveDuplicates: Delta|North|100, RemoveDuplicates: Gamma|East|50"
        Assert.Equal({one, two, one, two}, {saved("Sheet1_1_RDOut.xlsx"), saved("Sheet2_1_RDOut.xlsx"), disk("Sheet1_1_RDOut.xlsx"), disk("Sheet2_1_RDOut.xlsx")})
    End Sub

    ''' <summary>As eLambda runs it over two listed workbooks (the active one first) to a new workbook: the result sheet
    ''' copied out is removed from the workbook it was made in, the second listed one too.</summary>
    <Fact>
    Public Sub Mnu_DuplicateUnique_ViaELambda_ToANewWorkbook_LeavesNoResultSheetInEitherListedWorkbook()
        Dim a As New AddIn(Parties)
        Dim wb = a.Excel.ActiveWorkbook
        Dim two = a.Excel.Workbooks.Add()
        two.ActiveSheet.Range("A1:C5").Value = New Object(,) {{"Party", "Region", "Amount"}, {"Delta", "West", 10}, {"Echo", "East", 20}, {"Delta", "West", 30}, {"Fox", "East", 40}}
        two.SaveAs(IO.Path.Combine(IO.Path.GetTempPath(), "uq_" & Guid.NewGuid().ToString("N") & ".xlsx"))
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "uq_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        SolroTix.GlobalVariable1.eLambda_WorkbookNames = New ArrayList From {two.Name, wb.Name}
        SolroTix.GlobalVariable1.eLambda_WorksheetNames = New ArrayList From {"Sheet1"}
        Try
            Run(a, "Mnu_DuplicateUnique", Sub(f) f.BeginInvoke(Sub()
                                                                    SolroTix.GlobalVariable1.eLambda_Status = "True"
                                                                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cboFieldToDetect"), "Party")
                                                                    AddIn.Ctl(Of RadioButton)(f, "Rb_ExcelSheet").Checked = True
                                                                    AddIn.Ctl(Of Button)(f, "buttonOK").PerformClick()
                                                                End Sub),
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "Rb_NewWorkbook").Checked = True
                    AddIn.Ctl(Of TextBox)(f, "Txt_ExistingLocation").Text = folder
                    AddIn.Ctl(Of TextBox)(f, "Txt_TempName").Text = "UQOut"
                    AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                End Sub)
        Finally
            SolroTix.GlobalVariable1.eLambda_Status = "False"
        End Try
        Assert.Equal({"Sheet1_1_UQOut.xlsx", "Sheet1_2_UQOut.xlsx"}, IO.Directory.GetFiles(folder).Select(Function(p) IO.Path.GetFileName(p)).OrderBy(Function(n) n))
        Dim names = Function(b As Object) String.Join("|", CType(b.Worksheets, IEnumerable).Cast(Of Object)().Select(Function(ws) CStr(ws.Name)))
        Assert.Equal({"Sheet1", "Sheet1"}, {names(two), names(wb)})
    End Sub

    ''' <summary>As eLambda runs it over two listed sheets to a new workbook: each sheet's result goes to a workbook of
    ''' its own, and none is left in the listed workbook or in the workbook of the sheet before.</summary>
    <Fact>
    Public Sub Mnu_DuplicateUnique_ViaELambda_ToANewWorkbook_SavesEachListedSheetsResultAlone()
        Dim a As New AddIn(Parties)
        Dim wb = a.Excel.ActiveWorkbook
        wb.Worksheets("Sheet1").Copy(After:=wb.Worksheets(1))
        wb.Worksheets(2).Name = "Sheet2"
        wb.Worksheets("Sheet2").Range("A2").Value = "Delta"
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "uq_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        SolroTix.GlobalVariable1.eLambda_WorkbookNames = New ArrayList From {wb.Name}
        SolroTix.GlobalVariable1.eLambda_WorksheetNames = New ArrayList From {"Sheet1", "Sheet2"}
        Try
            Run(a, "Mnu_DuplicateUnique", Sub(f) f.BeginInvoke(Sub()
                                                                    SolroTix.GlobalVariable1.eLambda_Status = "True"
                                                                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cboFieldToDetect"), "Party")
                                                                    AddIn.Ctl(Of RadioButton)(f, "Rb_ExcelSheet").Checked = True
                                                                    AddIn.Ctl(Of Button)(f, "buttonOK").PerformClick()
                                                                End Sub),
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "Rb_NewWorkbook").Checked = True
                    AddIn.Ctl(Of TextBox)(f, "Txt_ExistingLocation").Text = folder
                    AddIn.Ctl(Of TextBox)(f, "Txt_TempName").Text = "UQOut"
                    AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                End Sub)
        Finally
            SolroTix.GlobalVariable1.eLambda_Status = "False"
        End Try
        Dim names = Function(b As Object) String.Join("|", CType(b.Worksheets, IEnumerable).Cast(Of Object)().Select(Function(ws) CStr(ws.Name)))
        Assert.Equal({"Sheet1|Sheet2", "UniqueIdentification", "UniqueIdentification"}, {names(wb), names(a.Excel.Workbooks("Sheet1_1_UQOut.xlsx")), names(a.Excel.Workbooks("Sheet2_1_UQOut.xlsx"))})
    End Sub

    <Fact>
    Public Sub Jobs_NeedingAColumnTypeTheSheetLacks_SayWhichTypeIsMissing()
        Dim a As New AddIn({"Party", "Region"}, {"Acme", "North"}, {"Beta", "South"})
        For Each b In {"Mnu_Outliers", "Mnu_OutMask", "Mnu_OutofBounds", "Mnu_MandatoryData", "Mnu_IdentifyFormat", "Mnu_GapsNumericB", "Mnu_SequenceB", "Mnu_GapsDateB", "Mnu_DateDiffB", "Mnu_Outliers", "Mnu_BenfordsLaw", "Mnu_TrendAnalysis", "Mnu_TimeSeries", "Mnu_Correlation"}
            a.Press(b)
        Next
        Dim expected = {"No Numeric Field Available.", "No Numeric Field Available.", "No Date Field Available.", "No Date Field Available.",
                      "No Numeric Fields Available", "No Numeric Fields Available", "No Numeric Fields Available", "No Numeric Fields Available",
                      "No Numeric Fields Available"}
        ' (The harness sometimes records one message twice; the last ones are this test's.)
        Assert.Equal(expected, a.Messages.Skip(a.Messages.Count - expected.Length))
    End Sub
    ''' <summary>Answers the sheet-location dialog (if that is the form shown) with "Existing Workbook".</summary>
    Private Shared Sub ExistingWorkbook(f As Form)
        If f.Controls.Find("Rb_ExistingWorkbook", True).Length = 0 Then
            f.Close()
            Return
        End If
        AddIn.Ctl(Of RadioButton)(f, "Rb_ExistingWorkbook").Checked = True
        AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
    End Sub

    ''' <summary>Once the dialog has loaded (and the harness's handler returned), runs the setup, ticks the radio and clicks OK.</summary>
    Private Shared Function Answer(setup As Action(Of Form), radio As String, ok As String) As Action(Of Form)
        Return Sub(f)
                   f.BeginInvoke(Sub()
                                     setup(f)
                                     If radio IsNot Nothing Then AddIn.Ctl(Of RadioButton)(f, radio).Checked = True
                                     AddIn.Ctl(Of Button)(f, ok).PerformClick()
                                 End Sub)
               End Sub
    End Function

    Private Shared ReadOnly Amounts As Object()() = {New Object() {"Party", "Amount"}, New Object() {"Acme", 1}, New Object() {"Beta ", 2},
        New Object() {"", 4}, New Object() {"Acme", 7}, New Object() {"Gamma", 100}}

    ''' <summary>Also under a locale whose decimal separator is a comma (de-DE): the average goes into the SQL.</summary>
    <Theory>
    <InlineData("")>
    <InlineData("de-DE")>
    Public Sub Mnu_Outliers_ListsAmountsBeyondTimesTheAverage(culture As String)
        Dim a As New AddIn(Amounts)
        Dim was = Threading.Thread.CurrentThread.CurrentCulture
        If culture <> "" Then Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(culture)
        Try
            Run(a, "Mnu_Outliers", Answer(Sub(f) AddIn.Ctl(Of ComboBox)(f, "cboAnalysisOutliers").Text = "Amount", "Rb_ExcelSheet", "cmdOK"), AddressOf ExistingWorkbook)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = was
        End Try
        ' Average 22.8; 100 is more than 4 times it, 77 above it.
        Assert.Equal("Outliers_Details", CStr(a.Excel.ActiveWorkbook.Worksheets(2).Name))
        Assert.Equal({"Gamma|100|4|77"}, ResultRows(a, 4))
    End Sub

    ''' <summary>Grouped by a field whose name has a space, 3 times the group's average (Summary) or its standard
    ''' deviation (Details): North averages 20.8 (StDevP 35.4), South 10.7 (StDevP 13.7); also as eLambda runs it, and
    ''' under a locale whose decimal separator is a comma.</summary>
    <Theory>
    <InlineData(False, False, "", "North|100,South|30")>
    <InlineData(True, False, "", "F|North|100")>
    <InlineData(False, True, "de-DE", "North|100,South|30")>
    <InlineData(True, True, "de-DE", "F|North|100")>
    Public Sub Mnu_Outliers_GroupedByCostCentre_ListsEachGroupsOutliers(stdev As Boolean, viaELambda As Boolean, culture As String, expected As String)
        Dim a As New AddIn({"Party", "Cost Centre", "Amount"}, {"A", "North", 5}, {"B", "North", 5}, {"C", "North", 5}, {"D", "North", 5},
                           {"E", "North", 5}, {"F", "North", 100}, {"G", "South", 1}, {"H", "South", 1}, {"I", "South", 30})
        Dim was = Threading.Thread.CurrentThread.CurrentCulture
        If culture <> "" Then Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(culture)
        Try
            Run(a, "Mnu_Outliers", Answer(Sub(f)
                                              SolroTix.GlobalVariable1.eLambda_Status = viaELambda.ToString()
                                              SolroTix.GlobalVariable1.eLambda_WorkbookNames = New ArrayList From {a.Excel.ActiveWorkbook.Name}
                                              SolroTix.GlobalVariable1.eLambda_WorksheetNames = New ArrayList From {"Sheet1"}
                                              AddIn.Ctl(Of ComboBox)(f, "cboAnalysisOutliers").Text = "Amount"
                                              AddIn.Ctl(Of ComboBox)(f, "CBoGroupBy").Text = "Cost Centre"
                                              AddIn.Ctl(Of NumericUpDown)(f, "NumericUpDown1").Value = 3
                                              AddIn.Ctl(Of RadioButton)(f, If(stdev, "RadioSTD", "Rb_Summary")).Checked = True
                                          End Sub, "Rb_ExcelSheet", "cmdOK"), AddressOf ExistingWorkbook)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = was
            SolroTix.GlobalVariable1.eLambda_Status = "False"
        End Try
        ' South's 30 is 2.8 times its average but only 2.2 times its deviation.
        Assert.Equal(expected.Split(","c), ResultRows(a, If(stdev, 3, 2)))
    End Sub

    <Fact>
    Public Sub Mnu_MandatoryData_ListsRowsWithABlankInTheChosenColumn()
        Dim a As New AddIn(Amounts)
        Run(a, "Mnu_MandatoryData", Answer(Sub(f) AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_SelectCommomCol"), "Party"), "Rb_Excel", "Btn_OK"), AddressOf ExistingWorkbook)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets(2)
        Assert.Equal("Validate Mandatory Data", CStr(ws.Name))
        Assert.Null(ws.Cells(2, 1).Value)
        Assert.Equal(4.0, CDbl(ws.Cells(2, 2).Value))
        Assert.Null(ws.Cells(3, 2).Value)
    End Sub

    <Fact>
    Public Sub Mnu_IdentifyFormat_AddsTheCharacterPatternAndLengthOfEachCell()
        Dim a As New AddIn(Amounts)
        Run(a, "Mnu_IdentifyFormat", Answer(Sub(f) AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chlb_SelectFields"), "Party"), Nothing, "btn_OK"))
        Dim ws = a.Excel.ActiveWorkbook.Worksheets(1)
        Assert.Equal({"Party_Format", "Party_Length"}, {CStr(ws.Cells(1, 3).Value), CStr(ws.Cells(1, 4).Value)})
        Assert.Equal({"CCCC", "CCCC ", "", "CCCC", "CCCCC"}, Enumerable.Range(2, 5).Select(Function(r) If(CStr(ws.Cells(r, 3).Value), "")))
        Assert.Equal({4.0, 5.0, 0.0, 4.0, 5.0}, Enumerable.Range(2, 5).Select(Function(r) CDbl(ws.Cells(r, 4).Value)))
    End Sub

    <Fact>
    Public Sub Mnu_Correlation_WithOneNumericColumn_AsksForTwo()
        Dim a As New AddIn(Amounts)
        a.Press("Mnu_Correlation")
        Assert.Equal({"Atleast two Numeric Fields required to perform this function."}, a.Messages)
    End Sub
    <Fact>
    Public Sub Mnu_IdentifySpecificChar_ComparesEachCellWithItsTrimmedCopy()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 1}, {"Beta ", 2}, {"Gamma", 7})
        Run(a, "Mnu_IdentifySpecificChar", Answer(Sub(f) AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chlb_SelectFlds"), "Party"), Nothing, "Btn_OK"))
        Dim ws = a.Excel.ActiveWorkbook.Worksheets(1)
        Assert.Equal({"Dup_Party", "Compare"}, {CStr(ws.Cells(1, 3).Value), CStr(ws.Cells(1, 4).Value)})
        Assert.Equal({"Acme", "Beta", "Gamma"}, Enumerable.Range(2, 3).Select(Function(r) CStr(ws.Cells(r, 3).Value)))
        ' Only "Beta " had a trailing space; Party is not the last column.
        Assert.Equal({True, False, True}, Enumerable.Range(2, 3).Select(Function(r) CBool(ws.Cells(r, 4).Value)))
    End Sub

    <Fact>
    Public Sub Mnu_IdentifySpecificChar_WithNoColumnTicked_AsksForOne()
        Dim a As New AddIn(Amounts)
        ' The dialog stays open after the message: close it once OK has returned.
        Run(a, "Mnu_IdentifySpecificChar", Sub(f) f.BeginInvoke(Sub()
                                                                   AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                                   f.Close()
                                                               End Sub))
        Assert.Equal({"Please select at least one column to perform this function"}, a.Messages)
    End Sub
    ''' <summary>The header and rows of a result form's grid, as "a|b|c" texts.</summary>
    Private Shared Function Grid(f As Form, Optional name As String = "DataGridView1") As List(Of String)
        Dim g = AddIn.Ctl(Of DataGridView)(f, name)
        Dim l As New List(Of String) From {String.Join("|", g.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.HeaderText))}
        l.AddRange(g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
            Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value)))))
        Return l
    End Function

    ''' <summary>Presses the button, answers its dialog (setup, then the radio and OK) and returns the grid of the result form it opens.</summary>
    Private Shared Function ResultGrid(a As AddIn, button As String, setup As Action(Of Form), Optional ok As String = "buttonOK", Optional radio As String = "Rb_ResultForm") As List(Of String)
        Dim g As List(Of String) = Nothing
        Run(a, button, Answer(setup, radio, ok), Sub(f)
                                                               g = Grid(f)
                                                               f.Close()
                                                           End Sub)
        Return g
    End Function

    <Fact>
    Public Sub Mnu_GapsNumericB_ListsTheMissingRunsBetweenMinimumAndMaximum()
        Dim a As New AddIn({"Party", "Amount"}, {"A", 1}, {"B", 2}, {"C", 3}, {"D", 7}, {"E", 8}, {"F", 12})
        ' The dialog fills start 1, end 12, interval 1 from the column.
        Assert.Equal({"Gap_From|Gap_To|Range", "4|6|3", "9|11|3"}, ResultGrid(a, "Mnu_GapsNumericB", Sub(f) Return))
    End Sub

    <Fact>
    Public Sub Mnu_GapsNumericB_FractionalValuesCountByTheirWholePart()
        ' 1.6 and 5 stand as 1 and 5: rounded, the lower bound 2 left 1 out of the run and lost the gap.
        Dim a As New AddIn({"Party", "Amount"}, {"A", 1.6}, {"B", 5})
        Assert.Equal({"Gap_From|Gap_To|Range", "2|4|3"}, ResultGrid(a, "Mnu_GapsNumericB", Sub(f) Return))
    End Sub

    <Fact>
    Public Sub Mnu_GapsDateB_ListsTheMissingDaysBetweenEarliestAndLatest()
        Dim a As New AddIn({"Party", "Posted"}, {"A", #2024-01-01#}, {"B", #2024-01-02#}, {"C", #2024-01-05#}, {"D", #2024-01-06#}, {"E", #2024-01-10#})
        Dim g = ResultGrid(a, "Mnu_GapsDateB", Sub(f) Return)
        Assert.Equal("Gap_From|Gap_To|Range", g(0))
        Assert.Equal({"2024-01-03|2024-01-04|2", "2024-01-07|2024-01-09|3"},
                     g.Skip(1).Select(Function(r) String.Join("|", r.Split("|"c).Select(Function(v, i) If(i < 2, CDate(v).ToString("yyyy-MM-dd"), v)))))
    End Sub

    <Fact>
    Public Sub Mnu_GapsCharacterB_ListsTheMissingNumbersBehindTheLetters()
        Dim a As New AddIn({"Invoice", "Amount"}, {"INV01", 1}, {"INV02", 2}, {"INV05", 3}, {"INV06", 4}, {"INV09", 5})
        ' The mask comes from the first value (CCCNN); the gaps are in the two digits, shown as full values.
        Assert.Equal({"Gaps_From|Gaps_To|Range", "INV03|INV04|2", "INV07|INV08|2"}, ResultGrid(a, "Mnu_GapsCharacterB", Sub(f) Return))
        Dim b As New AddIn({"Amount"}, {1}, {2})
        b.Press("Mnu_GapsCharacterB")
        Assert.Equal({"No Character Field Available."}, b.Messages)
    End Sub

    <Fact>
    Public Sub Mnu_GapsCharacterB_ShowsEachGapBoundWithTheLettersAndLeadingZeros()
        Dim a As New AddIn({"Invoice"}, {"AB0001"}, {"AB0002"}, {"AB0007"})
        Assert.Equal({"Gaps_From|Gaps_To|Range", "AB0003|AB0006|4"}, ResultGrid(a, "Mnu_GapsCharacterB", Sub(f) Return))
    End Sub

    ''' <summary>A condition on a field whose name starts with another field's name (QtyBack, Qty): every row meets it,
    ''' so the gaps are those of all rows.</summary>
    <Fact>
    Public Sub Mnu_GapsCharacterB_UnderAConditionOnALongerFieldName_ListsTheGaps()
        Dim a As New AddIn({"Invoice", "Qty", "QtyBack"}, {"INV01", 1, 1}, {"INV02", 2, 1}, {"INV05", 3, 1}, {"INV06", 4, 1}, {"INV09", 5, 1})
        Assert.Equal({"Gaps_From|Gaps_To|Range", "INV03|INV04|2", "INV07|INV08|2"},
                     ResultGrid(a, "Mnu_GapsCharacterB", Sub(f) AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "[QtyBack] > 0"))
    End Sub

    <Fact>
    Public Sub Mnu_SequenceB_WritesTheMissingNumbersToASequenceSheet()
        Dim a As New AddIn({"Party", "No"}, {"A", 1}, {"B", 2}, {"C", 4}, {"D", 5}, {"E", 8})
        Run(a, "Mnu_SequenceB", Answer(Sub(f) Return, "Rb_ExcelSheet", "buttonOK"), AddressOf ExistingWorkbook)
        Assert.Equal("Sequence", CStr(a.Excel.ActiveWorkbook.Worksheets(2).Name))
        Assert.Equal({"3", "6", "7"}, ResultRows(a, 1))
    End Sub

    <Fact>
    Public Sub Mnu_DateDiffB_AddsTheDaysToTheNextDateToEachRow()
        Dim a As New AddIn({"Party", "Posted"}, {"A", #2024-01-01#}, {"B", #2024-01-03#}, {"C", #2024-01-10#})
        Dim g = ResultGrid(a, "Mnu_DateDiffB", Sub(f) Return)
        Assert.Equal("Party|Posted|DateDiffcol", g(0))
        Assert.Equal({"A|2", "B|7", "C|0"}, g.Skip(1).Select(Function(r) r.Split("|"c)(0) & "|" & r.Split("|"c)(2)))
    End Sub

    <Fact>
    Public Sub Mnu_DateDiffB_GroupedByTheDateFieldItself_SaysItCannot()
        Dim a As New AddIn({"Party", "Posted"}, {"A", #2024-01-01#}, {"B", #2024-01-03#}, {"C", #2024-01-10#})
        Dim g As List(Of String) = Nothing
        ' The refused dialog stays open after the message: close it once OK has returned.
        Run(a, "Mnu_DateDiffB", Sub(f) f.BeginInvoke(Sub()
                                                          AddIn.Ctl(Of ListBox)(f, "lstGrpSelFlds_new").SelectedItem = "Posted"
                                                          AddIn.Ctl(Of RadioButton)(f, "Rb_ResultForm").Checked = True
                                                          AddIn.Ctl(Of Button)(f, "buttonOK").PerformClick()
                                                          f.Close()
                                                      End Sub),
            Sub(f)
                g = Grid(f)
                f.Close()
            End Sub)
        Assert.Null(g)
        Assert.Equal({"Cannot Group By Field [Posted]"}, a.Messages)
    End Sub

    <Fact>
    Public Sub Mnu_OutofBounds_ListsRowsWhoseLengthDiffersFromTheMask()
        Dim a As New AddIn({"Code", "Amount"}, {"AB1", 1}, {"ABCD12", 2}, {"XY9", 3}, {"Q", 4})
        Dim mask As String = Nothing
        Dim g = ResultGrid(a, "Mnu_OutofBounds", Sub(f)
                                                     AddIn.Ctl(Of ComboBox)(f, "CBOMask").SelectedItem = "Code"
                                                     mask = AddIn.Ctl(Of TextBox)(f, "TextMask").Text
                                                     AddIn.Ctl(Of TextBox)(f, "TextMask").Text = "CCC"
                                                     AddIn.Ctl(Of ComboBox)(f, "CboMaskOption").SelectedIndex = 1 ' <>
                                                 End Sub, "OK")
        ' Choosing the column proposes a text mask as long as its longest value.
        Assert.Equal("CCCCCC", mask)
        Assert.Equal({"Code|Amount", "ABCD12|2", "Q|4"}, g)
    End Sub

    Private Shared ReadOnly Pairs As Object()() = {New Object() {"Buyer", "Seller", "Amount"}, New Object() {"Acme", "Beta", 1},
        New Object() {"Gamma", "Gamma", 2}, New Object() {"Delta", "Echo", 3}, New Object() {"Zeta", "Zeta", 4}}

    <Fact>
    Public Sub Mnu_DuplicatesInSameRow_ListsRowsWhereTheTickedColumnsHoldTheSameValue()
        Dim a As New AddIn(Pairs)
        Dim g = ResultGrid(a, "Mnu_DuplicatesInSameRow", Sub(f) AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cboFieldToDetect"), "Buyer", "Seller"))
        Assert.Equal({"Buyer|Seller|Amount", "Gamma|Gamma|2", "Zeta|Zeta|4"}, g)
    End Sub

    <Fact>
    Public Sub Mnu_DuplicatesInSameRow_WithOneColumnTicked_AsksForTwo()
        Dim a As New AddIn(Pairs)
        Run(a, "Mnu_DuplicatesInSameRow", Sub(f) f.BeginInvoke(Sub()
                                                                  AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cboFieldToDetect"), "Buyer")
                                                                  AddIn.Ctl(Of Button)(f, "buttonOK").PerformClick()
                                                                  f.Close()
                                                              End Sub))
        Assert.Equal({"Please Select at least two Field(s) for detect Duplicates in Same Row."}, a.Messages)
    End Sub

    <Fact>
    Public Sub Mnu_IdentifyChanges_HighlightsTheCellsThatDifferFromTheOldSheet()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 100}, {"Beta", 50}, {"Gamma", 70})
        Dim wb = a.Excel.ActiveWorkbook
        Dim old = wb.Worksheets.Add(After:=wb.Worksheets(1))
        old.Name = "Old"
        For Each r In {New Object() {1, "Party", "Amount"}, New Object() {2, "Acme", 100}, New Object() {3, "Beta", 55}, New Object() {4, "Gamma", 70}}
            old.Cells(r(0), 1).Value = r(1)
            old.Cells(r(0), 2).Value = r(2)
        Next
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        Run(a, "Mnu_IdentifyChanges", Sub(f) f.BeginInvoke(Sub()
                                                              AddIn.Ctl(Of ComboBox)(f, "ComboSheetName1").SelectedItem = "Sheet1"
                                                              AddIn.Ctl(Of ComboBox)(f, "ComboSheetName2").SelectedItem = "Old"
                                                              AddIn.Ctl(Of RadioButton)(f, "RB_DisplayNewSheet").Checked = True
                                                              AddIn.Ctl(Of CheckBox)(f, "Chk_ChangedHighlight").Checked = True
                                                              AddIn.Ctl(Of RadioButton)(f, "RadioGreen").Checked = True
                                                              AddIn.Ctl(Of RadioButton)(f, "Radio1").Checked = True
                                                              AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                          End Sub))
        Dim ws = wb.Worksheets(2)
        Assert.Equal("IdentifyChanges", CStr(ws.Name))
        Assert.Equal({"Party|Amount", "Acme|100", "Beta|50", "Gamma|70"}, Enumerable.Range(1, 4).Select(Function(r) CStr(ws.Cells(r, 1).Value) & "|" & CStr(ws.Cells(r, 2).Value)))
        ' Only Beta's amount changed (55 before): green (colour index 4); nothing else is filled.
        Dim filled = From r In Enumerable.Range(1, 4) From c In Enumerable.Range(1, 3) Where CInt(ws.Cells(r, c).Interior.ColorIndex) <> Microsoft.Office.Interop.Excel.XlColorIndex.xlColorIndexNone Select r & "," & c & "=" & CInt(ws.Cells(r, c).Interior.ColorIndex)
        Assert.Equal({"3,2=4"}, filled)
    End Sub

    <Fact>
    Public Sub Mnu_IdentifyChanges_ListsOnlyTheChangedCells_WhenTheOldSheetHasAnExtraColumn()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 100}, {"Beta", 50})
        Dim wb = a.Excel.ActiveWorkbook
        Dim old = wb.Worksheets.Add(After:=wb.Worksheets(1))
        old.Name = "Old"
        For Each r In {New Object() {1, "Party", "Amount", "Note"}, New Object() {2, "Acme", 0, "x"}, New Object() {3, "Beta", 50, "y"}}
            For c = 1 To 3
                old.Cells(r(0), c).Value = r(c)
            Next
        Next
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        Run(a, "Mnu_IdentifyChanges", Sub(f) f.BeginInvoke(Sub()
                                                              AddIn.Ctl(Of ComboBox)(f, "ComboSheetName2").SelectedItem = "Old"
                                                              AddIn.Ctl(Of CheckBox)(f, "Chk_ChangedHighlight").Checked = True
                                                              AddIn.Ctl(Of CheckBox)(f, "Chk_ExtractListOfChanges").Checked = True
                                                              AddIn.Ctl(Of RadioButton)(f, "RadioGreen").Checked = True
                                                              AddIn.Ctl(Of RadioButton)(f, "Radio1").Checked = True
                                                              AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                          End Sub))
        ' Only Acme's amount changed (0 before); the old sheet's Note column has no partner and is not compared.
        Dim ws = wb.Worksheets("Extract-IdentifyChanges")
        Assert.Equal({"B2|0|100", ""}, Enumerable.Range(2, 2).Select(Function(r) If(CStr(ws.Cells(r, 2).Value) = "", "", CStr(ws.Cells(r, 2).Value) & "|" & CStr(ws.Cells(r, 3).Value) & "|" & CStr(ws.Cells(r, 4).Value))))
    End Sub

    Private Shared ReadOnly Orders As Object()() = {New Object() {"Party", "Region", "Amount"}, New Object() {"Acme", "North", 100},
        New Object() {"Beta", "South", 50}, New Object() {"Acme", "North", 70}, New Object() {"Beta", "South", 50}, New Object() {"Gamma", "East", 10}}

    <Fact>
    Public Sub Mnu_SameSameSimilarity_ListsRowsWithTheSamePartyButADifferentAmount()
        Dim a As New AddIn(Orders)
        Dim g As List(Of String) = Nothing
        ' The details open straight in the extract dialog (its grid has a tick column last).
        Run(a, "Mnu_SameSameSimilarity", Answer(Sub(f) AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstSameFlds"), "Party"), Nothing, "buttonOk"),
                Sub(f)
                    g = Grid(f, "DataGridView2")
                    f.Close()
                End Sub)
        Assert.Equal({"Party|Region|Amount|", "Acme|North|70|", "Acme|North|100|"}, g)
    End Sub

    <Fact>
    Public Sub Mnu_SameSameSimilarity_RefusesTheDifferentFieldAmongTheSameFields()
        Dim a As New AddIn(Orders)
        Run(a, "Mnu_SameSameSimilarity", Sub(f) f.BeginInvoke(Sub()
                                                                 AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstSameFlds"), "Party", "Amount")
                                                                 AddIn.Ctl(Of Button)(f, "buttonOk").PerformClick()
                                                                 f.Close()
                                                             End Sub))
        Assert.Equal({"The field with different values cannot be one of the same fields"}, a.Messages)
    End Sub

    <Fact>
    Public Sub Mnu_TrendAnalysis_CopiesTheDataBesideATimePeriodAndAddsATrendColumn()
        Dim a As New AddIn({"Month", "Sales"}, {"Jan", 10}, {"Feb", 14}, {"Mar", 20}, {"Apr", 24})
        Run(a, "Mnu_TrendAnalysis", Sub(f) f.BeginInvoke(Sub() AddIn.Ctl(Of Button)(f, "btn_ok").PerformClick()))
        Dim ws = a.Excel.ActiveWorkbook.Worksheets(2)
        Assert.Equal("Sheet1_TrendAnalysis", CStr(ws.Name))
        Assert.Equal({"time period|Month|Sales|Trend", "1|Jan|10|", "2|Feb|14|", "3|Mar|20|", "4|Apr|24|"},
                     Enumerable.Range(1, 5).Select(Function(r) String.Join("|", Enumerable.Range(1, 3).Select(Function(c) CStr(ws.Cells(r, c).Value))) & "|" & If(r = 1, CStr(ws.Cells(r, 4).Value), "")))
        ' The trend column is one array formula over the Sales values (given in R1C1 style by the job).
        Assert.Equal({"=TREND( $C$2:$C$5)"}, Enumerable.Range(2, 4).Select(Function(r) CStr(ws.Cells(r, 4).Formula)).Distinct())
        ' Least squares over periods 1..4: mean 17, slope 24 / 5 = 4.8, so 17 + 4.8 * (period - 2.5).
        Assert.Equal({9.8, 14.6, 19.4, 24.2}, Enumerable.Range(2, 4).Select(Function(r) Math.Round(CDbl(ws.Cells(r, 4).Value), 9)))
    End Sub

    <Fact>
    Public Sub Mnu_TrendAnalysis_WithGrowthAndForecastAddsAnExponentialFitAndExtendsBothFits()
        Dim a As New AddIn({"Month", "Sales"}, {"Jan", 1}, {"Feb", 2}, {"Mar", 4}, {"Apr", 4})
        Run(a, "Mnu_TrendAnalysis", Sub(f) f.BeginInvoke(Sub()
                                                              AddIn.Ctl(Of CheckBox)(f, "chk_Growth").Checked = True
                                                              AddIn.Ctl(Of CheckBox)(f, "chk_Forecast").Checked = True
                                                              AddIn.Ctl(Of TextBox)(f, "txt_ForcastPeriod").Text = "2"
                                                              AddIn.Ctl(Of Button)(f, "btn_ok").PerformClick()
                                                          End Sub))
        Dim ws = a.Excel.ActiveWorkbook.Worksheets(2)
        Assert.Equal({"Trend", "Growth", "6"}, {CStr(ws.Cells(1, 4).Value), CStr(ws.Cells(1, 5).Value), CStr(ws.Cells(7, 1).Value)})
        ' Trend: mean 2.75, slope 5.5 / 5 = 1.1, so 1.1 * period, continued for periods 5 and 6.
        Assert.Equal({1.1, 2.2, 3.3, 4.4, 5.5, 6.6}, Enumerable.Range(2, 6).Select(Function(r) Math.Round(CDbl(ws.Cells(r, 4).Value), 9)))
        ' Growth: log2 of the sales is 0, 1, 2, 2: mean 1.25, slope 3.5 / 5 = 0.7, so 2 ^ (0.7 * period - 0.5), continued
        ' by the same ratio.
        Assert.Equal({0.2, 0.9, 1.6, 2.3, 3.0, 3.7}.Select(Function(p) Math.Round(2 ^ p, 9)), Enumerable.Range(2, 6).Select(Function(r) Math.Round(CDbl(ws.Cells(r, 5).Value), 9)))
    End Sub

    <Fact>
    Public Sub Mnu_TrendAnalysis_WithAPeriodLeftAfterForecastIsUncheckedAddsNoForecastRows()
        Dim a As New AddIn({"Month", "Sales"}, {"Jan", 10}, {"Feb", 14}, {"Mar", 20}, {"Apr", 24})
        Run(a, "Mnu_TrendAnalysis", Sub(f) f.BeginInvoke(Sub()
                                                              AddIn.Ctl(Of CheckBox)(f, "chk_Forecast").Checked = True
                                                              AddIn.Ctl(Of TextBox)(f, "txt_ForcastPeriod").Text = "2"
                                                              AddIn.Ctl(Of CheckBox)(f, "chk_Forecast").Checked = False
                                                              AddIn.Ctl(Of Button)(f, "btn_ok").PerformClick()
                                                          End Sub))
        Dim ws = a.Excel.ActiveWorkbook.Worksheets(2)
        Assert.Equal({"4", Nothing}, {CStr(ws.Cells(5, 1).Value), CStr(ws.Cells(6, 1).Value)})
    End Sub

    ''' <summary>Trend Analysis from Search and Run (the older dialog and the result window): sales 1, 2, 2, 3 fit 0.6 * t +
    ''' 0.5, so the fit values step by 0.6 from 1.1, and no error is shown.</summary>
    <Fact>
    Public Sub TrendAnalysisFromSearch_FitsAFractionalSlopeOverTheRowsRead()
        Dim a As New AddIn({"Month", "Sales"}, {"Jan", 1}, {"Feb", 2}, {"Mar", 2}, {"Apr", 3})
        Dim fit As New List(Of String)
        Dim model As String = Nothing
        Dim messages = a.RunFromSearch("Trend Analysis", Sub(f)
                                                             If f.Name = "FrmTrendAnalysis" Then
                                                                 AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                                                             Else
                                                                 For Each r As DataGridViewRow In AddIn.Ctl(Of DataGridView)(f, "DataGridView1").Rows
                                                                     fit.Add(CStr(r.Cells(2).Value))
                                                                 Next
                                                                 model = AddIn.Ctl(Of Label)(f, "Label7").Text
                                                                 f.Close()
                                                             End If
                                                         End Sub)
        Assert.Empty(messages)
        Assert.Equal({"1.1", "1.7", "2.3", "2.9"}, fit.ToArray())
        Assert.Equal("0.6 * t + 0.5", model)
    End Sub

    ''' <summary>A workbook whose Sheet1 holds five invoices and whose Sheet2 holds two, Sheet1 active.</summary>
    Private Shared Function TwoSheets() As AddIn
        Dim a As New AddIn({"Party", "Amount", "InvDate"}, {"Acme", 100, New Date(2024, 1, 10)}, {"Bolt", 200, New Date(2024, 1, 20)},
                           {"Core", 300, New Date(2024, 2, 5)}, {"Dune", 400, New Date(2024, 2, 15)}, {"Echo", 450, New Date(2024, 3, 1)})
        Dim wb = a.Excel.ActiveWorkbook
        Dim two = wb.Worksheets.Add(After:=wb.Worksheets(1))
        two.Name = "Sheet2"
        two.Range("A1:C3").Value = New Object(,) {{"Party", "Amount", "InvDate"}, {"Acme", 100, New Date(2024, 1, 10)}, {"Bolt", 300, New Date(2024, 2, 20)}}
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        Return a
    End Function

    ''' <summary>Runs the job as eLambda does, on Sheet2 while Sheet1 is active, Amount ticked, to the result window, and returns
    ''' that window's grid of that name (Nothing when the window has no such grid), or what look reads from the window;
    ''' grouped by groupBy when it is given; message boxes are closed.</summary>
    Private Shared Function ViaELambdaOnSheet2(a As AddIn, job As Action, dialog As String, gridName As String,
                                               Optional look As Func(Of Form, List(Of String)) = Nothing, Optional groupBy As String = Nothing) As List(Of String)
        Dim g As List(Of String) = Nothing
        Dim answered As New HashSet(Of Form)
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso answered.Add(x)).ToList()
                                       If f.Name = dialog Then
                                           f.BeginInvoke(New MethodInvoker(Sub()
                                                                               SolroTix.GlobalVariable1.eLambda_Status = "True"
                                                                               SolroTix.GlobalVariable1.eLambda_WorkbookNames = New ArrayList From {a.Excel.ActiveWorkbook.Name}
                                                                               SolroTix.GlobalVariable1.eLambda_WorksheetNames = New ArrayList From {"Sheet2"}
                                                                               AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstSelFlds"), "Amount")
                                                                               If groupBy IsNot Nothing Then AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstGrpSelFlds"), groupBy)
                                                                               AddIn.Ctl(Of CheckedListBox)(f, "lstSelFlds").SelectedIndex = -1
                                                                               AddIn.Ctl(Of Button)(f, "buttonOK").PerformClick()
                                                                           End Sub))
                                       ElseIf f.Name <> "" Then
                                           f.BeginInvoke(New MethodInvoker(Sub()
                                                                               If look IsNot Nothing Then
                                                                                   g = look(f)
                                                                               ElseIf f.Controls.Find(gridName, True).Any() Then
                                                                                   g = Grid(f, gridName)
                                                                               End If
                                                                               f.Close()
                                                                           End Sub))
                                       ElseIf f.GetType().Name = "MessageBoxForm" Then
                                           f.Close()
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            job()
        Finally
            timer.Stop()
            SolroTix.GlobalVariable1.eLambda_Status = "False"
        End Try
        Return g
    End Function

    ''' <summary>Monthly as eLambda runs it on Sheet2 while Sheet1 is active: each month's shares are of Sheet2's own 2 rows and
    ''' 400, not of Sheet1's 5 rows and 1450.</summary>
    <Fact>
    Public Sub Mnu_MonthlyAnalysis_ViaELambda_TakesSharesOfTheListedSheetsTotals()
        Dim g = ViaELambdaOnSheet2(TwoSheets(), AddressOf SolroTix.GlobalFunctions.Mnu_MonthlyAnalysis_Click_New, "Frm_MonthlyAnalysis", "MyDataGridView1")
        Assert.Equal({"Month|Year|Count_Amount|PercentageOfCount_Amount|Sum_Amount|PercentageOfAmount", "Jan|2024|1|50|100|25", "Feb|2024|1|50|300|75"}, g)
    End Sub

    ''' <summary>Monthly grouped by Party in its result window, with Sheet2's rows all in one month: the chart of that
    ''' month's tab, or of the All tab, offers the fields of that tab's grid on its axes (the count and sum on both).</summary>
    <Theory>
    <InlineData(8, "Aug")>
    <InlineData(1, "All")>
    Public Sub Mnu_MonthlyAnalysis_ViaELambda_ChartOfATab_OffersThatTabsFieldsOnTheAxes(month As Integer, pick As String)
        Dim a = TwoSheets()
        Dim wb = a.Excel.ActiveWorkbook
        wb.Worksheets("Sheet2").Range("C2:C3").Value = New Object(,) {{New Date(2024, month, 10)}, {New Date(2024, month, 20)}}
        wb.Save()
        Dim axes = ViaELambdaOnSheet2(a, AddressOf SolroTix.GlobalFunctions.Mnu_MonthlyAnalysis_Click_New, "Frm_MonthlyAnalysis", Nothing,
                                      Function(f)
                                          AddIn.Ctl(Of ComboBox)(f, "Cbo_LoadTab").SelectedItem = pick
                                          Return {"CboXAxis", "CboYAxis"}.Select(Function(n) String.Join("|", AddIn.Ctl(Of ComboBox)(f, n).Items.Cast(Of Object)())).ToList()
                                      End Function, "Party")
        Assert.Equal({"Party|InvDate|Count_Amount|Sum_Amount", "InvDate|Count_Amount|Sum_Amount"}, axes)
    End Sub

    ''' <summary>Day of week as eLambda runs it on Sheet2 while Sheet1 is active: each day's shares are of Sheet2's own 2 rows
    ''' and 400, not of Sheet1's 5 rows and 1450.</summary>
    <Fact>
    Public Sub Mnu_DayOfWeekAnalysis_ViaELambda_TakesSharesOfTheListedSheetsTotals()
        Dim g = ViaELambdaOnSheet2(TwoSheets(), AddressOf SolroTix.GlobalFunctions.Mnu_DayOfWeekAnalysis_Click_New, "Frm_DayofWeek_Analysis", "DataGridView8")
        Assert.Equal({"3|Tuesday|1|50|300|75", "4|Wednesday|1|50|100|25"}, g.Skip(1))
    End Sub

    <Fact>
    Public Sub Mnu_TimeSeries_SplitsTheSalesIntoSeasonAndTrendAndForecastsASeason()
        Dim a As New AddIn({"Quarter", "Sales"}, {"Q1", 10}, {"Q2", 20}, {"Q3", 30}, {"Q4", 40}, {"Q1", 14}, {"Q2", 24}, {"Q3", 34}, {"Q4", 44})
        Run(a, "Mnu_TimeSeries", Sub(f) f.BeginInvoke(Sub()
                                                           AddIn.Ctl(Of TextBox)(f, "txt_SeasonalLength").Text = "4"
                                                           AddIn.Ctl(Of TextBox)(f, "txt_ForcastCycle").Text = "1"
                                                           AddIn.Ctl(Of Button)(f, "btn_ok").PerformClick()
                                                       End Sub))
        Dim ws = a.Excel.ActiveWorkbook.Worksheets(1)
        Assert.Equal("Sheet1_TimeSeries", CStr(ws.Name))
        Assert.Equal("time period|Quarter|Sales|Moving Average|Cumulative Moving Average|Seasonality & Irregularity component|Seasonality component|Deseasonalise|Trend component|Prediction",
                     String.Join("|", Enumerable.Range(1, 10).Select(Function(c) CStr(ws.Cells(1, c).Value))))
        ' 4-quarter moving averages 25..29, centred 25.5..28.5, sales / centred average, one factor per quarter.
        Dim col = Function(c As Integer) Enumerable.Range(2, 8).Select(Function(r) If(CStr(ws.Cells(r, c).Value), "")).ToArray()
        Assert.Equal({"", "", "25", "26", "27", "28", "29", ""}, col(4))
        Assert.Equal({"", "", "25.5", "26.5", "27.5", "28.5", "", ""}, col(5))
        Assert.Equal({"", "", "1.176", "1.509", "0.509", "0.842", "", ""}, col(6))
        Assert.Equal({"0.509", "0.842", "1.176", "1.509", "0.509", "0.842", "1.176", "1.509"}, col(7))
        ' One season is forecast (periods 9 to 12); the prediction is season factor times trend.
        Assert.Equal("12", CStr(ws.Cells(13, 1).Value))
        For r = 2 To 13
            Assert.Equal(CDbl(ws.Cells(r, 7).Value) * CDbl(ws.Cells(r, 9).Value), CDbl(ws.Cells(r, 10).Value), 2)
        Next
    End Sub

    ''' <summary>Runs By Mask on Code (mask proposed from the first value, AB12 = CCNN) and returns the copy sheet's rows.</summary>
    Private Shared Function RunMask(wrongOnly As Boolean) As List(Of String)
        Dim a As New AddIn({"Code", "Amount"}, {"AB12", 1}, {"CD34", 2}, {"E5", 3}, {"FG6H", 4})
        Dim mask As String = Nothing
        Run(a, "Mnu_OutMask", Sub(f) f.BeginInvoke(Sub()
                                                        AddIn.Ctl(Of ComboBox)(f, "CBOMask").SelectedItem = "Code"
                                                        mask = AddIn.Ctl(Of TextBox)(f, "TextMask").Text
                                                        AddIn.Ctl(Of CheckBox)(f, "Chk_WrongPatten").Checked = wrongOnly
                                                        AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                    End Sub))
        Assert.Equal("CCNN", mask)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets(2)
        Assert.Equal("Sheet1_OutOfMask", CStr(ws.Name))
        Return Enumerable.Range(1, 5).Select(Function(r) String.Join("|", Enumerable.Range(1, 3).Select(Function(c) CStr(ws.Cells(r, c).Value)))).ToList()
    End Function

    <Fact>
    Public Sub Mnu_OutMask_FlagsTheValuesThatDoNotFitTheMaskOnACopyOfTheSheet()
        Assert.Equal({"Code|Amount|OutOfMask", "AB12|1|", "CD34|2|", "E5|3|Wrong Pattern", "FG6H|4|Wrong Pattern"}, RunMask(False))
    End Sub

    <Fact>
    Public Sub Mnu_OutMask_WrongPatternOnly_DeletesTheRowsThatFit()
        Assert.Equal({"Code|Amount|OutOfMask", "E5|3|Wrong Pattern", "FG6H|4|Wrong Pattern", "||", "||"}, RunMask(True))
    End Sub

    <Fact>
    Public Sub Mnu_OutMask_YesNoColumnFirst_ChecksTheChosenColumn()
        ' A Yes/No column is in no field list, so the combo lists Code first although it is column 2.
        Dim a As New AddIn({"Flag", "Code"}, {True, "AB12"}, {False, "E5"})
        Run(a, "Mnu_OutMask", Sub(f) f.BeginInvoke(Sub()
                                                        AddIn.Ctl(Of ComboBox)(f, "CBOMask").SelectedItem = "Code"
                                                        AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                    End Sub))
        Dim ws = a.Excel.ActiveWorkbook.Worksheets(2)
        Assert.Equal({"", "Wrong Pattern"}, {If(CStr(ws.Cells(2, 3).Value), ""), If(CStr(ws.Cells(3, 3).Value), "")})
    End Sub

    <Fact>
    Public Sub Mnu_Correlation_GivesThePearsonCoefficientOfTheTwoColumns()
        Dim a As New AddIn({"Party", "X", "Y"}, {"A", 1, 2}, {"B", 2, 4}, {"C", 3, 5}, {"D", 4, 4}, {"E", 5, 5})
        Dim g As List(Of String) = Nothing
        Run(a, "Mnu_Correlation", Sub(f) f.BeginInvoke(Sub()
                                                           AddIn.Ctl(Of ComboBox)(f, "lstAvlFlds").SelectedItem = "X"
                                                           AddIn.Ctl(Of ComboBox)(f, "lstselFlds").SelectedItem = "Y"
                                                           AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                                                       End Sub), Sub(f)
                                                                     g = Grid(f)
                                                                     f.Close()
                                                                 End Sub)
        ' Sxy 6, Sxx 10, Syy 6: r = 6 / Sqrt(60) = 0.7746.
        Assert.Equal({"X", "0.77"}, g)
    End Sub

    <Fact>
    Public Sub Mnu_BenfordsLaw_ComparesTheFirstDigitsWithBenfordsShares()
        Dim a As New AddIn({"Party", "Amount"}, {"A", 120}, {"B", 150}, {"C", 230}, {"D", 310}, {"E", 1900}, {"F", 95})
        Dim g As List(Of String) = Nothing
        Run(a, "Mnu_BenfordsLaw", Sub(f) f.BeginInvoke(Sub() AddIn.Ctl(Of Button)(f, "btnGenerate").PerformClick()), Sub(f)
                                                                                                                      g = Grid(f)
                                                                                                                      f.Close()
                                                                                                                  End Sub)
        Assert.Equal("Digit|BlawPer|ActualPer|Diff|Variance|Actual_Occurrance|BLawOccur|Diff_Occurance", g(0))
        ' Six amounts, three starting with 1: 50% against 30.1% (1.8 expected, rounded 2); 95 starts with 9.
        Assert.Equal("1|30.1|50|-19.9|-66.1|3|2|-1", g(1))
        Assert.Equal("4|9.7|0|9.7|100|0|1|1", g(4))
        Assert.Equal("9|4.6|16.7|-12.1|-263|1|0|-1", g(9))
        Assert.Equal(10, g.Count)
    End Sub

    ''' <summary>A sheet with a long name (its name and "_TimeSeries" pass Excel's 31 characters) still gets its result
    ''' sheet, and a season of 5 centres each moving average on the middle of its five periods (row 4 for periods 1-5).</summary>
    <Fact>
    Public Sub Mnu_TimeSeries_LongSheetNameAndOddSeasonCentreTheAveragesOnTheirSeason()
        Dim a As New AddIn({"Month", "Sales"}, {"M1", 1}, {"M2", 2}, {"M3", 3}, {"M4", 4}, {"M5", 5}, {"M6", 6}, {"M7", 7}, {"M8", 8}, {"M9", 9}, {"M10", 10})
        a.Excel.ActiveWorkbook.Worksheets(1).Name = "Monthly Sales North Region"
        a.Excel.ActiveWorkbook.Save()
        Run(a, "Mnu_TimeSeries", Sub(f) f.BeginInvoke(Sub()
                                                           AddIn.Ctl(Of TextBox)(f, "txt_SeasonalLength").Text = "5"
                                                           AddIn.Ctl(Of TextBox)(f, "txt_ForcastCycle").Text = "1"
                                                           AddIn.Ctl(Of Button)(f, "btn_ok").PerformClick()
                                                       End Sub))
        Dim ws = a.Excel.ActiveWorkbook.Worksheets(1)
        Assert.StartsWith("Monthly Sales North Region_T", CStr(ws.Name))
        Assert.Equal("Moving Average", CStr(ws.Cells(1, 4).Value))
        Assert.Equal({"", "", "3", "4", "5", "6", "7", "8", "", ""}, Enumerable.Range(2, 10).Select(Function(r) If(CStr(ws.Cells(r, 4).Value), "")))
    End Sub
End Class
