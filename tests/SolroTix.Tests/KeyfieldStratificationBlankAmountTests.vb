Imports System.Windows.Forms
Imports Xunit

Partial Public Class ProfileTests
    ''' <summary>A record with no amount is reported in a Blanks stratum beside the Lower Bound and the strata.</summary>
    <Fact>
    Public Sub Mnu_SatKeyfield_BlankAmount_IsReportedAsBlanks()
        Dim a As New AddIn({"Party", "Region", "Amount"}, {"Acme", "North", 100}, {"Bolt", "South", Nothing},
                           {"Acme", "South", 25}, {"Bolt", "North", -10}, {"Acme", "North", 5})
        Dim grid As List(Of String) = Nothing
        a.Press("Mnu_SatKeyfield",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboFieldToStratify").SelectedItem = "Amount"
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
        Assert.StartsWith("Blanks|1|", grid(1))
        Assert.Equal({"Lower Bound|1|20|-10|-8.33", "Strata 1 >=0 to <= 99|2|40|30|25", "Strata 2 >=100 to <= 199|1|20|100|83.33"}, grid.Skip(2).ToArray())
    End Sub
End Class
