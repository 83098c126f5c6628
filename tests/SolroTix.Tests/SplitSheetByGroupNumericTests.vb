Imports System.Windows.Forms
Imports Xunit

Partial Public Class Profile2Tests

    <Fact>
    Public Sub Mnu_SplitSheetByGroup_GroupsByANumericColumnWhoseNameHoldsASpace()
        MakeTemporaryFilesFolder()
        Dim a As New AddIn({"Party", "Cost Centre", "Amount"}, {"Acme", 10, 100}, {"Bolt", 20, 50}, {"Cato", 10, 25}, {"Dell", Nothing, 5})
        a.Press("Mnu_SplitSheetByGroup",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "CboGroupBy").SelectedItem = "Cost Centre"
                    Click(f, "LoadResult")
                End Sub)
        Dim book = OpenSplitWorkbook(a)
        Dim names = Enumerable.Range(1, book.Worksheets.Count).Select(Function(k) CStr(book.Worksheets(k).Name)).ToArray()
        Assert.True(names.Contains("10") AndAlso names.Contains("20") AndAlso names.Contains("Blank"), Dump(a))
        Assert.Equal({"Acme|10|100", "Cato|10|25"}, DataRows(book.Worksheets("10")))
        Assert.Equal({"Bolt|20|50"}, DataRows(book.Worksheets("20")))
        Assert.Equal({"Dell||5"}, DataRows(book.Worksheets("Blank")))
    End Sub

    ''' <summary>A column with one value: its one group sheet is saved, with the index (the last-workbook flag was never set
    ''' on the first value, so the workbook was never indexed, saved or closed).</summary>
    <Fact>
    Public Sub Mnu_SplitSheetByGroup_SavesTheSheetOfAColumnWithOneValue()
        MakeTemporaryFilesFolder()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 100}, {"Acme", 25})
        a.Press("Mnu_SplitSheetByGroup",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "CboGroupBy").SelectedItem = "Party"
                    Click(f, "LoadResult")
                End Sub)
        Dim book = OpenSplitWorkbook(a)
        Dim names = Enumerable.Range(1, book.Worksheets.Count).Select(Function(k) CStr(book.Worksheets(k).Name)).ToArray()
        Assert.True(names.Contains("Acme") AndAlso names.Contains("IndexSheet"), Dump(a))
        Assert.Equal({"Acme|100", "Acme|25"}, DataRows(book.Worksheets("Acme")))
    End Sub

    ''' <summary>A currency column is grouped by its amounts (it was taken for a date column and the split failed).</summary>
    <Fact>
    Public Sub Mnu_SplitSheetByGroup_GroupsByACurrencyColumn()
        MakeTemporaryFilesFolder()
        Dim a As New AddIn({"Party", "Fee"}, {"Acme", 100}, {"Bolt", 50}, {"Cato", 100})
        a.Sheet.Range("B2:B4").NumberFormat = "$#,##0.00"
        a.Excel.ActiveWorkbook.Save()
        a.Press("Mnu_SplitSheetByGroup",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "CboGroupBy").SelectedItem = "Fee"
                    Click(f, "LoadResult")
                End Sub)
        Dim book = OpenSplitWorkbook(a)
        Dim names = Enumerable.Range(1, book.Worksheets.Count).Select(Function(k) CStr(book.Worksheets(k).Name)).ToArray()
        Assert.True(names.Contains("100") AndAlso names.Contains("50"), Dump(a))
        Assert.Equal({"Acme|100", "Cato|100"}, DataRows(book.Worksheets("100")))
        Assert.Equal({"Bolt|50"}, DataRows(book.Worksheets("50")))
    End Sub

    ''' <summary>A date column whose name holds a space: its rows are split by date (the name was left unbracketed).</summary>
    <Fact>
    Public Sub Mnu_SplitSheetByGroup_GroupsByADateColumnWhoseNameHoldsASpace()
        MakeTemporaryFilesFolder()
        Dim a As New AddIn({"Party", "Booked On"}, {"Acme", #2023-01-05#}, {"Bolt", #2024-02-05#}, {"Cato", #2023-01-05#})
        a.Press("Mnu_SplitSheetByGroup",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "CboGroupBy").SelectedItem = "Booked On"
                    Click(f, "LoadResult")
                End Sub)
        Dim book = OpenSplitWorkbook(a)
        Dim rows = Enumerable.Range(1, book.Worksheets.Count).Where(Function(k) CStr(book.Worksheets(k).Name) <> "IndexSheet").
            Select(Function(k) String.Join(",", DataRows(book.Worksheets(k)))).Where(Function(r) r <> "").OrderBy(Function(r) r).ToArray()
        Assert.Equal({"Acme|2023-01-05,Cato|2023-01-05", "Bolt|2024-02-05"}, rows)
    End Sub

End Class
