Imports System.Windows.Forms
Imports Xunit

Partial Public Class ProfileTests
    ''' <summary>Sub-totals by Region under a condition whose value holds the word "where": the rows the condition leaves
    ''' out stay out of their region's running total.</summary>
    <Fact>
    Public Sub Mnu_CumulativeTotal_SubTotalUnderAConditionOnAValueHoldingWhere_LeavesThoseRowsOut()
        Dim a As New AddIn({"Party", "Region", "Amount"}, {"Acme", "North", 100}, {"Somewhere", "North", 50}, {"Bolt", "South", 25}, {"Acme", "South", 10})
        Dim grid As List(Of String) = Nothing
        a.Press("Mnu_CumulativeTotal",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisCumulativeTotal").SelectedItem = "Amount"
                    AddIn.Ctl(Of RadioButton)(f, "Rb_SubTotal").Checked = True
                    AddIn.Ctl(Of ComboBox)(f, "cboSortingOrder").SelectedItem = "Region/A"
                    AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "[Party] <> 'Somewhere'"
                    Click(f, "buttonOK")
                End Sub,
                Sub(f)
                    grid = GridRows(f)
                    f.Close()
                End Sub)
        Assert.True(grid IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        Assert.Equal({"Party|Region|Amount|RunningTotal", "Acme|North|100|100", "Bolt|South|25|25", "Acme|South|10|35"}, grid)
    End Sub
End Class
