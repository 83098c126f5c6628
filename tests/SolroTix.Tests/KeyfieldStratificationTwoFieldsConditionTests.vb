Imports System.Windows.Forms
Imports Xunit

Partial Public Class ProfileTests
    ''' <summary>Keyfield stratification of the product of two fields under a condition whose value holds the word
    ''' "where": the row the condition leaves out is not counted in its stratum.</summary>
    <Fact>
    Public Sub Mnu_SatKeyfield_ProductOfTwoFieldsUnderAConditionOnAValueHoldingWhere_LeavesThatRowOut()
        Dim a As New AddIn({"Party", "Region", "Amount", "Qty"}, {"Acme", "North", 10, 2}, {"Bolt", "Somewhere", 50, 1}, {"Cyan", "North", 150, 1})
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
                    AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "[Region] <> 'Somewhere'"
                    Click(f, "buttonOk")
                End Sub,
                Sub(f)
                    grid = GridRows(f)
                    f.Close()
                End Sub)
        Assert.True(grid IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        ' Bolt's 50 fails the condition: 0-99 holds Acme (10 x 2), 100-199 Cyan (150 x 1), of 2 rows and 170.
        Assert.Equal({"Strata 1 >=0 to <= 99|1|50|20|11.76", "Strata 2 >=100 to <= 199|1|50|150|88.24"}, grid.Skip(1).ToArray())
    End Sub
End Class
