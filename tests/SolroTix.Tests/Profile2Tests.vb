Imports System.Windows.Forms
Imports Xunit

''' <summary>The Profile group's fuzzy-match and split-sheet jobs, run from the ribbon through the add-in's own code.</summary>
Public Class Profile2Tests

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

    ''' <summary>Column c of the sheet from row 1 down to the last used row, as text.</summary>
    Private Shared Function Column(a As AddIn, c As Integer, Optional sheet As Object = Nothing) As String()
        Dim ws = If(sheet, a.Sheet)
        Dim n As Integer = ws.UsedRange.Rows.Count
        Return Enumerable.Range(1, n).Select(Function(r) Convert.ToString(ws.Cells(r, c).Value)).ToArray()
    End Function

    <Fact>
    Public Sub Mnu_Arrange_WritesSortedKeyAndListsAnagramDuplicates()
        Dim a As New AddIn({"Party", "Amount"}, {"listen", 10}, {"silent", 20}, {"Other", 30}, {"enlist", 40})
        Dim grid As List(Of String) = Nothing
        a.Press("Mnu_Arrange",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cbo_InputValue").SelectedItem = "Party"
                    AddIn.Ctl(Of CheckBox)(f, "Chk_Duplicates").Checked = True
                    Click(f, "btn_OK")
                End Sub,
                Sub(f)
                    grid = GridRows(f)
                    f.Close()
                End Sub)
        ' The characters of each value sorted by code and reversed: anagrams share a key.
        Assert.Equal({"Arrange", "tsnlie", "tsnlie", "trheO", "tsnlie"}, Column(a, 3))
        Assert.True(grid IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        Assert.Equal("Party|Amount|Arrange", grid(0))
        Assert.Equal({"enlist|40|tsnlie", "listen|10|tsnlie", "silent|20|tsnlie"}, grid.Skip(1).OrderBy(Function(s) s))
    End Sub

    ''' <summary>As eLambda runs Arrange over Sheet1 and Sheet2: each listed sheet gets its own key column.</summary>
    <Fact>
    Public Sub Mnu_Arrange_ViaELambda_WritesTheKeyIntoEachListedSheet()
        Dim a As New AddIn({"Party", "Amount"}, {"listen", 10}, {"silent", 20})
        Dim wb = a.Excel.ActiveWorkbook
        Dim two = wb.Worksheets.Add(After:=wb.Worksheets(1))
        two.Name = "Sheet2"
        two.Range("A1:B3").Value = New Object(,) {{"Party", "Amount"}, {"enlist", 30}, {"Other", 40}}
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        SolroTix.GlobalVariable1.eLambda_WorkbookNames = New ArrayList From {wb.Name}
        SolroTix.GlobalVariable1.eLambda_WorksheetNames = New ArrayList From {"Sheet1", "Sheet2"}
        Try
            a.Press("Mnu_Arrange",
                    Sub(f)
                        SolroTix.GlobalVariable1.eLambda_Status = "True"
                        AddIn.Ctl(Of ComboBox)(f, "cbo_InputValue").SelectedItem = "Party"
                        Click(f, "btn_OK")
                    End Sub)
        Finally
            SolroTix.GlobalVariable1.eLambda_Status = "False"
        End Try
        Assert.Equal({"Arrange", "tsnlie", "tsnlie"}, Column(a, 3, wb.Worksheets("Sheet1")))
        Assert.Equal({"Arrange", "tsnlie", "trheO"}, Column(a, 3, wb.Worksheets("Sheet2")))
    End Sub

    <Fact>
    Public Sub Mnu_Near_MarksRowsWhoseEditDistanceEqualsInterval()
        Dim a As New AddIn({"Name1", "Name2"}, {"Acme", "Acne"}, {"Bolt", "Bolt"}, {"Nova", "Zeta"}, {"S0LD", "5OLT"})
        Dim grid As List(Of String) = Nothing
        a.Press("Mnu_Near",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "rbtn_Columns").PerformClick()
                    AddIn.Ctl(Of NumericUpDown)(f, "Nud_Interval").Value = 1
                    AddIn.Ctl(Of CheckBox)(f, "Chk_Duplicates").Checked = True
                    Click(f, "btn_OK")
                End Sub,
                Sub(f)
                    grid = GridRows(f)
                    f.Close()
                End Sub)
        ' Distance 1, 0, 3 and 1 (S/5 and 0/O cost nothing): only exactly 1 is True.
        Assert.Equal({"Difference", "True", "False", "False", "True"}, Column(a, 3))
        ' "Display True results" lists those rows.
        Assert.True(grid IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        Assert.Equal({"Acme|Acne", "S0LD|5OLT"}, grid.Skip(1).Select(Function(r) String.Join("|", r.Split("|"c).Take(2))))
    End Sub

    <Fact>
    Public Sub Mnu_Near_OnNumbers_ListsTheRowsWhoseDifferenceIsTheInterval()
        Dim a As New AddIn({"Booked", "Paid"}, {105, 100}, {100, 100}, {90, 100}, {7, 2})
        Dim grid As List(Of String) = Nothing
        a.Press("Mnu_Near",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "rbtn_Columns").PerformClick()
                    AddIn.Ctl(Of RadioButton)(f, "rbtn_Number").PerformClick()
                    AddIn.Ctl(Of ComboBox)(f, "cbo_Value1").SelectedItem = "Booked"
                    AddIn.Ctl(Of ComboBox)(f, "cbo_Value2").SelectedItem = "Paid"
                    AddIn.Ctl(Of NumericUpDown)(f, "Nud_Interval").Value = 5
                    AddIn.Ctl(Of CheckBox)(f, "Rb_Positive").Checked = True
                    AddIn.Ctl(Of CheckBox)(f, "Rb_Negative").Checked = True
                    AddIn.Ctl(Of CheckBox)(f, "Chk_Duplicates").Checked = True
                    Click(f, "btn_OK")
                End Sub,
                Sub(f)
                    grid = GridRows(f)
                    f.Close()
                End Sub)
        ' Differences 5, 0, -10 and 5: either sign of 5 is True, written as logical values.
        Assert.Equal({"Difference", "5", "0", "-10", "5"}, Column(a, 3))
        Assert.Equal({"Result_Difference", "True", "False", "False", "True"}, Column(a, 4))
        Assert.True(grid IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        Assert.Equal({"Booked|Paid|Result_Difference", "105|100|True", "7|2|True"}, grid)
    End Sub

    <Fact>
    Public Sub Mnu_Normalize_AddsCleanedColumnNextToEachSelectedColumn()
        Dim a As New AddIn({"Party", "Amount"}, {"  Acme,  Ltd. ", 12.5}, {"Bolt & Co", 50}, {"Müller-Café", 7})
        a.Press("Mnu_Normalize",
                Sub(f)
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chkl_Columns"), "Party", "Amount")
                    Click(f, "Btn_OK")
                End Sub)
        Assert.Equal({"Party", "  Acme,  Ltd. ", "Bolt & Co", "Müller-Café"}, Column(a, 1))
        ' Letters of any alphabet stay; punctuation and symbols go.
        Assert.Equal({"Normalized_Party", "Acme Ltd", "Bolt Co", "MüllerCafé"}, Column(a, 2))
        Assert.Equal({"Amount", "12.5", "50", "7"}, Column(a, 3))
        ' A number is a value, not text: it is kept as it is.
        Assert.Equal({"Normalized_Amount", "12.5", "50", "7"}, Column(a, 4))
    End Sub

    <Fact>
    Public Sub Mnu_Similar_MarksRowsWithinDifference()
        Dim a As New AddIn({"Name1", "Name2"}, {"Acme Ltd", "ACME-Ltd."}, {"Bolt", "B0lt"}, {"Nova", "Zeta"}, {"Kite", "Kites"})
        Dim grid As List(Of String) = Nothing
        a.Press("Mnu_Similar",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "rbtn_Columns").PerformClick()
                    AddIn.Ctl(Of ComboBox)(f, "cbo_Value1").SelectedItem = "Name1"
                    AddIn.Ctl(Of ComboBox)(f, "cbo_Value2").SelectedItem = "Name2"
                    AddIn.Ctl(Of NumericUpDown)(f, "Nud_Interval").Value = 1
                    AddIn.Ctl(Of CheckBox)(f, "Chk_Duplicates_False").Checked = True
                    Click(f, "btn_OK")
                End Sub,
                Sub(f)
                    grid = GridRows(f)
                    f.Close()
                End Sub)
        ' Distances after stripping spaces/punctuation: 0, 0 (0/O), 3, 1.
        Assert.Equal({"Similar", "True", "True", "False", "True"}, Column(a, 3))
        ' "Display False results" lists the one row that is not similar.
        Assert.True(grid IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        Assert.Equal({"Nova|Zeta"}, grid.Skip(1).Select(Function(r) String.Join("|", r.Split("|"c).Take(2))))
    End Sub
    ''' <summary>Every open workbook, its sheets and their cells, as text (for failure messages).</summary>
    Private Shared Function Dump(a As AddIn) As String
        Dim sb As New System.Text.StringBuilder
        For Each wb In a.Excel.Workbooks
            sb.AppendLine("BOOK " & CStr(wb.FullName))
            For Each ws In wb.Worksheets
                sb.AppendLine(" SHEET " & CStr(ws.Name))
                Dim rows As Integer = ws.UsedRange.Rows.Count, cols As Integer = ws.UsedRange.Columns.Count
                For r = 1 To Math.Min(rows, 12)
                    sb.AppendLine("  " & String.Join("|", Enumerable.Range(1, cols).Select(Function(c) Convert.ToString(ws.Cells(r, c).Value))))
                Next
            Next
        Next
        Return sb.ToString() & " MESSAGES " & String.Join(" / ", a.Messages)
    End Function

    ''' <summary>The add-in's per-user temporary-files folder, which its installer makes.</summary>
    Private Shared Sub MakeTemporaryFilesFolder()
        Dim folder = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\TemporaryFiles\"
        ' As the add-in's file calls name it on this machine (the Excel stand-in saves through "/").
        IO.Directory.CreateDirectory(folder.Replace("\"c, IO.Path.DirectorySeparatorChar))
    End Sub

    ''' <summary>Opens the workbook the job last saved in the temporary-files folder.</summary>
    Private Shared Function OpenSplitWorkbook(a As AddIn) As Object
        Dim folder = ("C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\TemporaryFiles").Replace("\"c, IO.Path.DirectorySeparatorChar)
        Dim newest = New IO.DirectoryInfo(folder).GetFiles("Split_Sheet*.xls").OrderByDescending(Function(f) f.LastWriteTimeUtc).First()
        Return a.Excel.Workbooks.Open(newest.FullName)
    End Function

    Private Shared Function Booked() As Object()()
        Return {New Object() {"Party", "Booked", "Amount"}, New Object() {"Acme", #2023-01-05#, 100},
                New Object() {"Bolt", #2024-02-05#, 50}, New Object() {"Acme", #2024-03-05#, 25}}
    End Function

    ''' <summary>The sheet's rows from row 2 down, as "cell|cell|..." lines (dates as yyyy-MM-dd).</summary>
    Private Shared Function DataRows(ws As Object) As String()
        Dim rows As Integer = ws.UsedRange.Rows.Count, cols As Integer = ws.UsedRange.Columns.Count
        Return Enumerable.Range(2, rows - 1).Select(Function(r) String.Join("|", Enumerable.Range(1, cols).Select(
            Function(c)
                Dim v = ws.Cells(r, c).Value
                Return If(TypeOf v Is Date, CDate(v).ToString("yyyy-MM-dd"), Convert.ToString(v))
            End Function))).ToArray()
    End Function

    <Fact>
    Public Sub Mnu_SplitSheetByGroup_SavesOneSheetPerValueInANewWorkbook()
        MakeTemporaryFilesFolder()
        Dim a As New AddIn(Booked())
        a.Press("Mnu_SplitSheetByGroup",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "CboGroupBy").SelectedItem = "Party"
                    Click(f, "LoadResult")
                End Sub)
        Dim book = OpenSplitWorkbook(a)
        Dim names = Enumerable.Range(1, book.Worksheets.Count).Select(Function(k) CStr(book.Worksheets(k).Name)).ToArray()
        Assert.True(names.Contains("Acme") AndAlso names.Contains("Bolt") AndAlso names(0) = "IndexSheet", Dump(a))
        Assert.Equal({"Acme|2023-01-05|100", "Acme|2024-03-05|25"}, DataRows(book.Worksheets("Acme")))
        Assert.Equal({"Bolt|2024-02-05|50"}, DataRows(book.Worksheets("Bolt")))
        ' The index sheet counts each group sheet's rows (header included) and columns.
        Assert.Contains("Acme|Sheet|3|3|9", DataRows(book.Worksheets("IndexSheet")))
    End Sub

    <Fact>
    Public Sub Mnu_SplitSheetByGroup_IndexLinksASheetWhoseNameStartsWithADigitByItsOwnName()
        MakeTemporaryFilesFolder()
        Dim a As New AddIn({"Party", "Amount"}, {"9Lives", 100}, {"Bolt", 50})
        a.Press("Mnu_SplitSheetByGroup",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "CboGroupBy").SelectedItem = "Party"
                    Click(f, "LoadResult")
                End Sub)
        Dim index = OpenSplitWorkbook(a).Worksheets("IndexSheet")
        Assert.Contains("9Lives|Sheet|2|2|4", DataRows(index))
        Assert.Contains("'9Lives'!A1", CType(index.Hyperlinks, IEnumerable).Cast(Of Object)().Select(Function(h) CStr(h.SubAddress)))
    End Sub

    <Fact>
    Public Sub Mnu_SplitSheetByDate_SavesOneSheetPerYearInANewWorkbook()
        MakeTemporaryFilesFolder()
        Dim a As New AddIn(Booked())
        a.Press("Mnu_SplitSheetByDate",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "CboSplitBy").SelectedItem = "Booked"
                    Click(f, "Btn_OK")
                End Sub)
        Dim book = OpenSplitWorkbook(a)
        Dim names = Enumerable.Range(1, book.Worksheets.Count).Select(Function(k) CStr(book.Worksheets(k).Name)).ToArray()
        Assert.True(names.Contains("Year_2023") AndAlso names.Contains("Year_2024"), Dump(a))
        Assert.Equal({"Acme|2023-01-05|100"}, DataRows(book.Worksheets("Year_2023")))
        Assert.Equal({"Bolt|2024-02-05|50", "Acme|2024-03-05|25"}, DataRows(book.Worksheets("Year_2024")))
    End Sub

    ''' <summary>By day of week, also as eLambda runs it: Sunday's row goes to the WeekDay_Sunday sheet and Monday's to
    ''' WeekDay_Monday.</summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub Mnu_SplitSheetByDate_ByDayOfWeek_NamesEachSheetAfterItsRowsDay(viaELambda As Boolean)
        MakeTemporaryFilesFolder()
        Dim a As New AddIn({"Party", "Booked", "Amount"}, {"Acme", #2024-03-03#, 100}, {"Bolt", #2024-03-04#, 50})
        a.Press("Mnu_SplitSheetByDate",
                Sub(f)
                    If viaELambda Then
                        SolroTix.GlobalVariable1.eLambda_Status = "True"
                        SolroTix.GlobalVariable1.eLambda_WorkbookNames.Add(a.Excel.ActiveWorkbook.Name)
                        SolroTix.GlobalVariable1.eLambda_WorksheetNames.Add("Sheet1")
                    End If
                    AddIn.Ctl(Of ComboBox)(f, "CboSplitBy").SelectedItem = "Booked"
                    AddIn.Ctl(Of RadioButton)(f, "RadioDayOfWeek").Checked = True
                    Click(f, "Btn_OK")
                End Sub)
        Dim book = OpenSplitWorkbook(a)
        Dim names = Enumerable.Range(1, book.Worksheets.Count).Select(Function(k) CStr(book.Worksheets(k).Name)).ToArray()
        Assert.True(names.Contains("WeekDay_Sunday") AndAlso names.Contains("WeekDay_Monday"), Dump(a))
        Assert.Equal({"Acme|2024-03-03|100"}, DataRows(book.Worksheets("WeekDay_Sunday")))
        Assert.Equal({"Bolt|2024-03-04|50"}, DataRows(book.Worksheets("WeekDay_Monday")))
    End Sub

    <Fact>
    Public Sub Mnu_SplitByValues_CopiesRowsOfChosenValueToItsOwnSheet()
        Dim a As New AddIn(Booked())
        a.Press("Mnu_SplitByValues",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cmb_ColumnName").SelectedItem = "Party"
                    AddIn.Ctl(Of ListBox)(f, "lst_UnusedItems").SelectedItem = "Acme"
                    AddIn.Ctl(Of Button)(f, "btn_Add").PerformClick()
                    Click(f, "btn_Ok")
                End Sub)
        Dim wb = a.Excel.ActiveWorkbook
        Assert.Equal(2, CInt(wb.Worksheets.Count))
        Assert.Equal({"Acme|2023-01-05|100", "Acme|2024-03-05|25"}, DataRows(wb.Worksheets("Acme")))
    End Sub

    <Fact>
    Public Sub Mnu_SplitSheet_Delimiter_SplitsColumnIntoPartsOnACopyOfTheSheet()
        Dim a As New AddIn({"Code", "Amount"}, {"IN,MH,Pune", 100}, {"IN,KA", 50}, {"US", 25})
        a.Press("Mnu_SplitSheet_Delimiter",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cbo_InputValue").SelectedItem = "Code"
                    AddIn.Ctl(Of ComboBox)(f, "cbo_SplitValue").SelectedItem = "Comma(,)"
                    Click(f, "btn_OK")
                End Sub)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("Sheet1_c")
        ' As many part columns as the longest value has parts; the source sheet is left as it was.
        Assert.Equal("Code|Code1|Code2|Code3|Amount", String.Join("|", Enumerable.Range(1, 5).Select(Function(c) CStr(ws.Cells(1, c).Value))))
        Assert.Equal({"IN,MH,Pune|IN|MH|Pune|100", "IN,KA|IN|KA||50", "US|US|||25"}, DataRows(ws))
        Assert.Equal({"Code", "IN,MH,Pune", "IN,KA", "US"}, Column(a, 1, a.Excel.ActiveWorkbook.Worksheets("Sheet1")))
    End Sub

    ''' <summary>One data row split into rows: the new row gets only the ticked column filled from above.</summary>
    <Fact>
    Public Sub Mnu_SplitSheet_Delimiter_IntoRowsOfOneDataRowFillsOnlyTheTickedColumn()
        Dim a As New AddIn({"Code", "Party", "Amount"}, {"IN,KA", "Acme", 100})
        a.Press("Mnu_SplitSheet_Delimiter",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cbo_InputValue").SelectedItem = "Code"
                    AddIn.Ctl(Of ComboBox)(f, "cbo_SplitValue").SelectedItem = "Comma(,)"
                    AddIn.Ctl(Of RadioButton)(f, "rb_Rows").Checked = True
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "chkl_SelectFillFromAboveCols"), "Party")
                    Click(f, "btn_OK")
                End Sub)
        Assert.Equal({"IN,KA|IN|Acme|100", "|KA|Acme|"}, DataRows(a.Excel.ActiveWorkbook.Worksheets("Sheet1_c")))
    End Sub

    <Fact>
    Public Sub Mnu_By_DateTime_AddsDateAndTimeColumnsNextToTheInput()
        Dim a As New AddIn({"Party", "Stamp", "Amount"}, {"Acme", #2024-01-05 14:30:00#, 100}, {"Bolt", #2024-02-06 08:15:30#, 50})
        a.Press("Mnu_By_DateTime",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "CboSplitBy").SelectedItem = "Stamp"
                    Click(f, "Btn_OK")
                End Sub)
        Assert.Equal({"SS_Date", "5-1-2024", "6-2-2024"}, Column(a, 3))
        ' The time as a day fraction (Value2: under its time format Value gives a Date): 14:30:00 and 08:15:30.
        Assert.Equal("SS_Time", CStr(a.Sheet.Cells(1, 4).Value))
        Assert.Equal(14.5 / 24, CDbl(a.Sheet.Cells(2, 4).Value2), 9)
        Assert.Equal((8 * 3600 + 15 * 60 + 30) / 86400.0, CDbl(a.Sheet.Cells(3, 4).Value2), 9)
        Assert.Equal({"Amount", "100", "50"}, Column(a, 5))
    End Sub

    <Fact>
    Public Sub Mnu_SplitSheet_ByColumns_PutsEachTickedColumnOnItsOwnSheet()
        Dim a As New AddIn(Booked())
        a.Press("Mnu_SplitSheet_ByColumns",
                Sub(f)
                    Dim l = AddIn.Ctl(Of CheckedListBox)(f, "Chk_SelectCommomCol")
                    For k = 0 To l.Items.Count - 1
                        l.SetItemChecked(k, False)
                    Next
                    AddIn.Tick(l, "Party", "Amount")
                    Click(f, "Btn_OK")
                End Sub)
        Dim wb = a.Excel.ActiveWorkbook
        Assert.Equal(3, CInt(wb.Worksheets.Count))
        Assert.Equal({"Party", "Acme", "Bolt", "Acme"}, Column(a, 1, wb.Worksheets("Party")))
        Assert.Equal({"Amount", "100", "50", "25"}, Column(a, 1, wb.Worksheets("Amount")))
    End Sub

    ''' <summary>The date-split jobs refuse a sheet with no date column, each with its handler's own message.</summary>
    <Fact>
    Public Sub DateSplitJobs_NoDateColumn_SayNoDateFieldAvailable()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 100}, {"Bolt", 50})
        a.Press("Mnu_SplitSheetByDate")
        a.Press("Mnu_By_DateTime")
        Assert.Equal({"No Date Field Available.", "No Date Fields Available"}, a.Messages)
    End Sub

    ''' <summary>OK with nothing chosen: each dialog's own message, and the sheet is left alone.</summary>
    <Fact>
    Public Sub Dialogs_NothingChosen_SayWhatIsMissing()
        Dim a As New AddIn(Booked())
        a.Press("Mnu_Normalize", Sub(f) Click(f, "Btn_OK"))
        a.Press("Mnu_SplitSheet_Delimiter", Sub(f) Click(f, "btn_OK"))
        a.Press("Mnu_SplitByValues", Sub(f) Click(f, "btn_Ok"))
        a.Press("Mnu_SplitSheet_ByColumns",
                Sub(f)
                    Dim l = AddIn.Ctl(Of CheckedListBox)(f, "Chk_SelectCommomCol")
                    For k = 0 To l.Items.Count - 1
                        l.SetItemChecked(k, False)
                    Next
                    Click(f, "Btn_OK")
                End Sub)
        Assert.Equal({"Please select atleast one column", "Please select the column to split.",
                      "Please add at least one item to extract.", "Please select atleast one column"}, a.Messages)
        Assert.Equal(1, CInt(a.Excel.ActiveWorkbook.Worksheets.Count))
        Assert.Equal({"Party", "Booked", "Amount"}, Enumerable.Range(1, 3).Select(Function(c) CStr(a.Sheet.Cells(1, c).Value)))
    End Sub

    ''' <summary>Near compares two columns of one type: a sheet with a single character column is refused.</summary>
    <Fact>
    Public Sub Mnu_Near_OneCharacterColumn_SaysOnlyOneColumn()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 100}, {"Bolt", 50})
        a.Press("Mnu_Near",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "rbtn_Columns").PerformClick()
                    f.Close()
                End Sub)
        Assert.Equal({"Cannot perform this operation as there is only one Character column"}, a.Messages)
    End Sub

    <Fact>
    Public Sub Mnu_SplitSegment_WritesChosenSegmentOfEachValue()
        Dim a As New AddIn({"Code", "Amount"}, {"IN,MH,Pune", 100}, {"IN,KA", 50}, {"US", 25})
        a.Press("Mnu_SplitSegment",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cbo_InputValue").SelectedItem = "Code"
                    AddIn.Ctl(Of ComboBox)(f, "cbo_SplitValue").SelectedItem = "Comma(,)"
                    AddIn.Ctl(Of NumericUpDown)(f, "NumericUpDown1").Value = 2
                    Click(f, "btn_OK")
                End Sub)
        ' The second comma-separated part; "US" has none, so its cell stays blank.
        Assert.Equal({"Split Segment", "MH", "KA", ""}, Column(a, 3))
    End Sub
    ''' <summary>Ten parties, Jco of 10 rows down to Aco of 1 (Rate the count plus 0.5, Amt numbering the rows): the party at
    ''' place p of the count ranks p tenths, in band p. The party at place "at" is named name (Nothing: an empty cell), or,
    ''' with noRate, keeps its name and has an empty rate.</summary>
    Private Shared Function Parties(at As Integer, name As String, Optional noRate As Boolean = False) As AddIn
        Return New AddIn({New Object() {"Party", "Rate", "Amt"}}.Concat(Enumerable.Range(1, 10).SelectMany(Function(p) Enumerable.Range(1, 11 - p).Select(
            Function(j) New Object() {If(p = at AndAlso Not noRate, name, ChrW(75 - p) & "co"), If(p = at AndAlso noRate, Nothing, CObj(11.5 - p)), j}))).ToArray())
    End Function

    ''' <summary>Runs Percentile on Party (grouped by group, if given) under the culture and returns the records shown for the
    ''' band (11: All): on opening its tab (Details), or, with drill, on a double-click on its first row (Summary).</summary>
    Private Shared Function PercentileRecords(a As AddIn, group As String, culture As String, band As Integer, drill As Boolean) As List(Of String)
        Dim shown As List(Of String) = Nothing
        Dim was = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(culture)
        Dim answer As Action(Of Form) =
            Sub(f)
                Select Case f.GetType().Name
                    Case "Frm_PercentileAnalysisData"
                        AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Party"
                        AddIn.Ctl(Of RadioButton)(f, "Rb_Summary").Checked = drill
                        If group IsNot Nothing Then AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstGrpSelFlds"), group)
                        Click(f, "Btn_OK")
                    Case "Frm_PercAnalysisResultData"
                        Dim g = AddIn.Ctl(Of DataGridView)(f, "DataGridView" & band)
                        If drill Then
                            g.CurrentCell = g.Rows(0).Cells(0)
                            g.GetType().GetMethod("OnCellDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(g, {New DataGridViewCellEventArgs(0, 0)})
                        Else
                            AddIn.Ctl(Of TabControl)(f, "TabControl1").SelectedTab = AddIn.Ctl(Of TabPage)(f, If(band = 11, "All", "TabPage_Rule" & band))
                            shown = g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value)))).ToList()
                        End If
                        f.Close()
                    Case "FrmDrillDownResult"
                        shown = GridRows(f).Skip(1).ToList()
                        f.Close()
                    Case "Form" ' the wait window
                    Case Else
                        f.Close()
                End Select
            End Sub
        Try
            a.Press("Mnu_Percentile", Enumerable.Repeat(answer, 12).ToArray())
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = was
        End Try
        Return shown
    End Function

    ''' <summary>Details: a band's tab shows the band's records when its key is an empty cell, the party's name (Party
    ''' analysed alone; band 11 is the All tab) or, grouped by Rate, its rate.</summary>
    <Theory>
    <InlineData(2, Nothing)>
    <InlineData(4, Nothing)>
    <InlineData(6, Nothing)>
    <InlineData(8, Nothing)>
    <InlineData(10, Nothing)>
    <InlineData(11, Nothing)>
    <InlineData(9, "Rate")>
    Public Sub Mnu_Percentile_DetailsOnAnEmptyKey_ShowsTheBandsRecords(band As Integer, group As String)
        Dim at = If(band = 11, 3, band)
        Dim a = Parties(at, Nothing, group IsNot Nothing)
        Dim rows = PercentileRecords(a, group, "en-US", band, False)
        Assert.Empty(a.Messages)
        Assert.Equal(11 - at, rows.Where(Function(r) r.Split("|"c)(If(group Is Nothing, 0, 1)) = "").Count())
    End Sub

    ''' <summary>Grouped by Rate, a field with decimals, under a locale whose decimal separator is a comma: a band's tab
    ''' (Details) or a double-click on its row (Summary) shows the records of the band's party.</summary>
    <Theory>
    <InlineData(7, False)>
    <InlineData(9, False)>
    <InlineData(5, True)>
    <InlineData(8, True)>
    <InlineData(10, True)>
    Public Sub Mnu_Percentile_GroupedByADecimalFieldUnderACommaLocale_ShowsTheBandsRecords(band As Integer, drill As Boolean)
        Dim a = Parties(band, "Xco")
        Dim rows = PercentileRecords(a, "Rate", "de-DE", band, drill)
        Assert.Empty(a.Messages)
        Assert.Equal(Enumerable.Range(1, 11 - band).Select(Function(j) $"Xco|{11 - band},5|{j}"), rows)
    End Sub

    ''' <summary>As eLambda runs it with a strip option: the copy of Value 2 is inserted at Value 2's column, and Value 1
    ''' is compared with that copy, not with the column the inserted copy shifted into its old list position.</summary>
    <Fact>
    Public Sub Mnu_Similar_ViaELambda_WithStripOption_ComparesTheCopyOfValue2()
        Dim a As New AddIn({"Name1", "Name2", "Other"}, {"Acme", "Acme", "Zeta"}, {"Bolt", "Bolt", "Kite"})
        Try
            a.Press("Mnu_Similar",
                    Sub(f)
                        SolroTix.GlobalVariable1.eLambda_Status = "True"
                        SolroTix.GlobalVariable1.eLambda_WorkbookNames = New ArrayList From {a.Excel.ActiveWorkbook.Name}
                        SolroTix.GlobalVariable1.eLambda_WorksheetNames = New ArrayList From {"Sheet1"}
                        AddIn.Ctl(Of RadioButton)(f, "rbtn_Columns").PerformClick()
                        AddIn.Ctl(Of ComboBox)(f, "cbo_Value1").SelectedItem = "Name1"
                        AddIn.Ctl(Of ComboBox)(f, "cbo_Value2").SelectedItem = "Name2"
                        AddIn.Ctl(Of RadioButton)(f, "Rb_SoundEx_Others").Checked = True
                        Click(f, "btn_OK")
                    End Sub)
        Finally
            SolroTix.GlobalVariable1.eLambda_Status = "False"
        End Try
        Assert.Equal({"Name1", "Name2_Dup", "Name2", "Other", "Similar"}, Enumerable.Range(1, 5).Select(Function(c) Convert.ToString(a.Sheet.Cells(1, c).Value)).ToArray())
        Assert.Equal({"Similar", "True", "True"}, Column(a, 5))
    End Sub

    ''' <summary>Split by Delimiter into columns: an empty cell after a split row stays empty (it took that row's parts),
    ''' and with a cap of 2 the part column is inserted at the first row that splits, not only when row 2 does (the
    ''' parts overwrote Amount).</summary>
    <Fact>
    Public Sub Mnu_SplitSheet_Delimiter_EmptyCellAndCappedSplitKeepOtherRowsAndColumns()
        Dim a As New AddIn({"Code", "Amount"}, {"US", 100}, {"IN,KA", 50}, {Nothing, 25})
        a.Press("Mnu_SplitSheet_Delimiter",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cbo_InputValue").SelectedItem = "Code"
                    AddIn.Ctl(Of ComboBox)(f, "cbo_SplitValue").SelectedItem = "Comma(,)"
                    Click(f, "btn_OK")
                End Sub)
        Assert.Equal({"US|US||100", "IN,KA|IN|KA|50", "|||25"}, DataRows(a.Excel.ActiveWorkbook.Worksheets("Sheet1_c")))
        a.Excel.ActiveWorkbook.Worksheets("Sheet1").Activate()
        a.Press("Mnu_SplitSheet_Delimiter",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cbo_InputValue").SelectedItem = "Code"
                    AddIn.Ctl(Of ComboBox)(f, "cbo_SplitValue").SelectedItem = "Comma(,)"
                    AddIn.Ctl(Of RadioButton)(f, "rb_Single").Checked = True
                    Click(f, "btn_OK")
                End Sub)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("Sheet1_c1")
        Assert.Equal("Code|Code1|Code2|Amount", String.Join("|", Enumerable.Range(1, 4).Select(Function(c) CStr(ws.Cells(1, c).Value))))
        Assert.Equal({"US|US||100", "IN,KA|IN|KA|50", "|||25"}, DataRows(ws))
    End Sub

    ''' <summary>Split Segment as eLambda runs it on two listed sheets: each listed sheet gets its own segment column
    ''' (the active sheet got one per listed name and the other sheet none).</summary>
    <Fact>
    Public Sub Mnu_SplitSegment_ViaELambda_WritesTheSegmentOnEachListedSheet()
        Dim a As New AddIn({"Code", "Amount"}, {"IN,MH", 100})
        Dim wb = a.Excel.ActiveWorkbook
        Dim rs = wb.Worksheets.Add(After:=wb.Worksheets(1))
        rs.Name = "Other"
        rs.Cells(1, 1).Value = "Code"
        rs.Cells(1, 2).Value = "Amount"
        rs.Cells(2, 1).Value = "US,NY"
        rs.Cells(2, 2).Value = 50
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        a.Press("Mnu_SplitSegment",
                Sub(f)
                    SolroTix.GlobalVariable1.eLambda_Status = "True"
                    SolroTix.GlobalVariable1.eLambda_WorkbookNames = New ArrayList From {wb.Name}
                    SolroTix.GlobalVariable1.eLambda_WorksheetNames = New ArrayList From {"Sheet1", "Other"}
                    AddIn.Ctl(Of ComboBox)(f, "cbo_InputValue").SelectedItem = "Code"
                    AddIn.Ctl(Of ComboBox)(f, "cbo_SplitValue").SelectedItem = "Comma(,)"
                    AddIn.Ctl(Of NumericUpDown)(f, "NumericUpDown1").Value = 2
                    Click(f, "btn_OK")
                End Sub)
        SolroTix.GlobalVariable1.eLambda_Status = "False"
        Assert.Equal({"Split Segment", "MH"}, Column(a, 3, wb.Worksheets("Sheet1")))
        Assert.Equal({"", ""}, Column(a, 4, wb.Worksheets("Sheet1")))
        Assert.Equal({"Split Segment", "NY"}, Column(a, 3, rs))
    End Sub

    ''' <summary>Split by Delimiter as eLambda runs it on two listed sheets: each listed sheet is copied and split (the
    ''' second copy was made of the first one's copy).</summary>
    <Fact>
    Public Sub Mnu_SplitSheet_Delimiter_ViaELambda_SplitsEachListedSheet()
        Dim a As New AddIn({"Code", "Amount"}, {"IN,MH", 100})
        Dim wb = a.Excel.ActiveWorkbook
        Dim rs = wb.Worksheets.Add(After:=wb.Worksheets(1))
        rs.Name = "Other"
        rs.Cells(1, 1).Value = "Code"
        rs.Cells(1, 2).Value = "Amount"
        rs.Cells(2, 1).Value = "US,NY"
        rs.Cells(2, 2).Value = 50
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        a.Press("Mnu_SplitSheet_Delimiter",
                Sub(f)
                    SolroTix.GlobalVariable1.eLambda_Status = "True"
                    SolroTix.GlobalVariable1.eLambda_WorkbookNames = New ArrayList From {wb.Name}
                    SolroTix.GlobalVariable1.eLambda_WorksheetNames = New ArrayList From {"Sheet1", "Other"}
                    AddIn.Ctl(Of ComboBox)(f, "cbo_InputValue").SelectedItem = "Code"
                    AddIn.Ctl(Of ComboBox)(f, "cbo_SplitValue").SelectedItem = "Comma(,)"
                    Click(f, "btn_OK")
                End Sub)
        SolroTix.GlobalVariable1.eLambda_Status = "False"
        Assert.Equal({"IN,MH|IN|MH|100"}, DataRows(wb.Worksheets("Sheet1_c")))
        Assert.Equal({"US,NY|US|NY|50"}, DataRows(wb.Worksheets("Other_c")))
    End Sub
End Class
