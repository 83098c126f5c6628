Imports System.Windows.Forms
Imports Xunit

' Stratify on key field, sum of two fields (GlobalVariable1.KeyfieldStratification_Two).
Partial Public Class ProfileTests

    ''' <summary>A row whose field to stratify is blank has a Blanks row of its own in the sum of two fields, as in the
    ''' grid of a picked key value; the Lower Bound part of the query no longer replaces the Blanks part.</summary>
    <Fact>
    Public Sub Mnu_SatKeyfield_SumOfTwoFields_CountsTheBlankRows()
        Dim a As New AddIn({"Party", "Amount", "Qty"}, {"Acme", 10, 2}, {"Bolt", 50, 3}, {"Core", Nothing, 4})
        Dim grid As List(Of String) = Nothing
        a.Press("Mnu_SatKeyfield",
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "Rb_Sum2Flds").Checked = True
                    AddIn.Ctl(Of ComboBox)(f, "cboFieldToStratify").SelectedItem = "Amount"
                    AddIn.Ctl(Of ComboBox)(f, "cboFieldToTotal").SelectedItem = "Qty"
                    AddIn.Ctl(Of TextBox)(f, "txtResultMinValue").Text = "0"
                    AddIn.Ctl(Of TextBox)(f, "txtResultMaxValue").Text = "199"
                    AddIn.Ctl(Of TextBox)(f, "txtResultIncrementValue").Text = "100"
                    AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                    AddIn.Ctl(Of CheckBox)(f, "Chk_CountSelection").Checked = True
                    Click(f, "buttonOk")
                End Sub,
                Sub(f)
                    grid = GridRows(f)
                    f.Close()
                End Sub)
        Assert.True(grid IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        Assert.Contains(grid, Function(r) r.StartsWith("Blanks|1|"))
        Assert.Contains(grid, Function(r) r.StartsWith("Strata 1 >=0 to <= 99|2|"))
    End Sub
End Class
