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

    <Fact>
    Public Sub Mnu_Near_MarksRowsWhoseEditDistanceEqualsInterval()
        Dim a As New AddIn({"Name1", "Name2"}, {"Acme", "Acne"}, {"Bolt", "Bolt"}, {"Nova", "Zeta"}, {"S0LD", "5OLT"})
        a.Press("Mnu_Near",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "rbtn_Columns").PerformClick()
                    AddIn.Ctl(Of NumericUpDown)(f, "Nud_Interval").Value = 1
                    Click(f, "btn_OK")
                End Sub)
        ' Distance 1, 0, 3 and 1 (S/5 and 0/O cost nothing): only exactly 1 is True.
        Assert.Equal({"Difference", "True", "False", "False", "True"}, Column(a, 3))
    End Sub

    <Fact>
    Public Sub Mnu_Normalize_AddsCleanedColumnNextToEachSelectedColumn()
        Dim a As New AddIn({"Party", "Amount"}, {"  Acme,  Ltd. ", 12.5}, {"Bolt & Co", 50}, {"Nova", 7})
        a.Press("Mnu_Normalize",
                Sub(f)
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chkl_Columns"), "Party", "Amount")
                    Click(f, "Btn_OK")
                End Sub)
        Assert.Equal({"Party", "  Acme,  Ltd. ", "Bolt & Co", "Nova"}, Column(a, 1))
        Assert.Equal({"Normalized_Party", "Acme Ltd", "Bolt Co", "Nova"}, Column(a, 2))
        Assert.Equal({"Amount", "12.5", "50", "7"}, Column(a, 3))
        ' A number is a value, not text: it is kept as it is.
        Assert.Equal({"Normalized_Amount", "12.5", "50", "7"}, Column(a, 4))
    End Sub

    <Fact>
    Public Sub Mnu_Similar_MarksRowsWithinDifference()
        Dim a As New AddIn({"Name1", "Name2"}, {"Acme Ltd", "ACME-Ltd."}, {"Bolt", "B0lt"}, {"Nova", "Zeta"}, {"Kite", "Kites"})
        a.Press("Mnu_Similar",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "rbtn_Columns").PerformClick()
                    AddIn.Ctl(Of ComboBox)(f, "cbo_Value1").SelectedItem = "Name1"
                    AddIn.Ctl(Of ComboBox)(f, "cbo_Value2").SelectedItem = "Name2"
                    AddIn.Ctl(Of NumericUpDown)(f, "Nud_Interval").Value = 1
                    Click(f, "btn_OK")
                End Sub)
        ' Distances after stripping spaces/punctuation: 0, 0 (0/O), 3, 1.
        Assert.Equal({"Similar", "True", "True", "False", "True"}, Column(a, 3))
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

    <Fact>
    Public Sub ProbeGroup()
        Dim a As New AddIn({"Party", "Booked", "Amount"}, {"Acme", #2023-01-05#, 100}, {"Bolt", #2024-02-05#, 50}, {"Acme", #2024-03-05#, 25})
        a.Press("Mnu_SplitSheetByGroup",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "CboGroupBy").SelectedItem = "Party"
                    Click(f, "LoadResult")
                End Sub)
        Assert.True(False, Dump(a))
    End Sub

    <Fact>
    Public Sub ProbeDate()
        Dim a As New AddIn({"Party", "Booked", "Amount"}, {"Acme", #2023-01-05#, 100}, {"Bolt", #2024-02-05#, 50}, {"Acme", #2024-03-05#, 25})
        a.Press("Mnu_SplitSheetByDate",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "CboSplitBy").SelectedItem = "Booked"
                    Click(f, "Btn_OK")
                End Sub)
        Assert.True(False, Dump(a))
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
End Class
