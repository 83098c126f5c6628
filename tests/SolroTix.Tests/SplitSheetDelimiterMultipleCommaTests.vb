Imports System.Windows.Forms
Imports Xunit

Partial Public Class Profile2Tests

    ''' <summary>Split by Delimiter on multiple columns with Comma(,): the column is split on its commas (the lower-cased
    ''' "comma" entry was not found by a case-sensitive search and the value was left whole).</summary>
    <Fact>
    Public Sub Mnu_SplitSheet_Delimiter_MultipleColumns_CommaSplitsOnCommas()
        Dim a As New AddIn({"Code", "Amount"}, {"IN,KA", 100})
        a.Press("Mnu_SplitSheet_Delimiter",
                Sub(f)
                    ' Checking Multiple opens the column picker modally; OK is pressed once it has closed.
                    AddIn.Ctl(Of RadioButton)(f, "rb_MultipleColumn").Checked = True
                    Click(f, "btn_OK")
                End Sub,
                Sub(p)
                    AddIn.Ctl(Of ComboBox)(p, "cb_Col1").SelectedItem = "Code"
                    AddIn.Ctl(Of ComboBox)(p, "cbo_SplitValue1").SelectedItem = "Comma(,)"
                    Click(p, "btn_ok")
                End Sub)
        Assert.Equal({"IN,KA|IN|KA|100"}, DataRows(a.Excel.ActiveWorkbook.Worksheets("Sheet1_c")))
    End Sub
End Class
