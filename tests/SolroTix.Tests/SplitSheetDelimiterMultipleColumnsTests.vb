Imports System.Windows.Forms
Imports Xunit

Partial Public Class Profile2Tests

    ''' <summary>Split by Delimiter on multiple columns: the column picker's rows are filled (each row: the column combo and
    ''' its item, then, when given, the delimiter combo and its item), then OK splits a copy of the sheet.</summary>
    Private Shared Sub SplitMultiple(a As AddIn, ParamArray rows As String()())
        a.Press("Mnu_SplitSheet_Delimiter",
                Sub(f)
                    ' Checking Multiple opens the column picker modally; OK is pressed once it has closed.
                    AddIn.Ctl(Of RadioButton)(f, "rb_MultipleColumn").Checked = True
                    Click(f, "btn_OK")
                End Sub,
                Sub(p)
                    For Each r In rows
                        AddIn.Ctl(Of ComboBox)(p, r(0)).SelectedItem = r(1)
                        If r.Length > 2 Then AddIn.Ctl(Of ComboBox)(p, r(2)).SelectedItem = r(3)
                    Next
                    Click(p, "btn_ok")
                End Sub)
    End Sub

    ''' <summary>A column whose name lies inside an earlier picked column's name (Name in FullName) is split on its own
    ''' delimiter (its delimiter was added to FullName's and Name was left whole).</summary>
    <Fact>
    Public Sub Mnu_SplitSheet_Delimiter_MultipleColumns_NameInsideAnotherNameIsSplitOnItsOwn()
        Dim a As New AddIn({"FullName", "Name", "Amount"}, {"Ann;Lee", "A-B", 100})
        SplitMultiple(a, {"cb_Col1", "FullName", "cbo_SplitValue1", "Semi colon(;)"}, {"cb_col2", "Name", "cbo_SplitValue2", "Hyphen(-)"})
        Assert.Equal({"Ann;Lee|Ann|Lee|A-B|A|B|100"}, DataRows(a.Excel.ActiveWorkbook.Worksheets("Sheet1_c")))
    End Sub

    ''' <summary>A row left at "--Please select Column Name--" is unused: the other rows are split (the picker asked
    ''' for that row's delimiter and the job ended with nothing to split).</summary>
    <Fact>
    Public Sub Mnu_SplitSheet_Delimiter_MultipleColumns_RowLeftAtThePlaceholderIsUnused()
        Dim a As New AddIn({"Code", "Amount"}, {"IN-KA", 100})
        SplitMultiple(a, {"cb_Col1", "Code", "cbo_SplitValue1", "Hyphen(-)"}, {"cb_col2", "--Please select Column Name--"})
        Assert.Empty(a.Messages)
        Assert.Equal({"IN-KA|IN|KA|100"}, DataRows(a.Excel.ActiveWorkbook.Worksheets("Sheet1_c")))
    End Sub

    ''' <summary>Comma(,): the column is split on its commas (the lower-cased "comma" entry was not found by a
    ''' case-sensitive search and the value was left whole).</summary>
    <Fact>
    Public Sub Mnu_SplitSheet_Delimiter_MultipleColumns_CommaSplitsOnCommas()
        Dim a As New AddIn({"Code", "Amount"}, {"IN,KA", 100})
        SplitMultiple(a, {"cb_Col1", "Code", "cbo_SplitValue1", "Comma(,)"})
        Assert.Equal({"IN,KA|IN|KA|100"}, DataRows(a.Excel.ActiveWorkbook.Worksheets("Sheet1_c")))
    End Sub
End Class
