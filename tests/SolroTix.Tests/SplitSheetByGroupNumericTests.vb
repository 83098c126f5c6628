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

End Class
