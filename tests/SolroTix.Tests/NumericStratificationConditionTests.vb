Imports System.Windows.Forms
Imports Xunit

Partial Public Class ProfileTests
    ''' <summary>Stratify - Numeric under a condition whose value holds the word "where": the row the condition leaves out
    ''' is not counted in its stratum.</summary>
    <Fact>
    Public Sub Mnu_SatNumericB_UnderAConditionOnAValueHoldingWhere_LeavesThatRowOut()
        Dim a As New AddIn({"Party", "Region", "Amount"}, {"Acme", "North", 100}, {"Bolt", "Somewhere", 50}, {"Acme", "South", 25})
        Dim grid As List(Of String) = Nothing
        a.Press("Mnu_SatNumericB",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboFieldToStratify").SelectedItem = "Amount"
                    AddIn.Ctl(Of TextBox)(f, "txtMinValue").Text = "0"
                    AddIn.Ctl(Of TextBox)(f, "txtMaxValue").Text = "199"
                    AddIn.Ctl(Of TextBox)(f, "txtIncrementValue").Text = "100"
                    AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                    AddIn.Ctl(Of CheckBox)(f, "chkCount").Checked = True
                    AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "[Region] <> 'Somewhere'"
                    Click(f, "buttonOk")
                End Sub,
                Sub(f)
                    grid = GridRows(f)
                    f.Close()
                End Sub)
        Assert.True(grid IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        ' Bolt's 50 fails the condition: 0-99 holds only 25, 100-199 only 100, of 2 rows and 125.
        Assert.StartsWith("Strata 1 >=0 to <= 99|1|50|25|20", grid(1))
        Assert.StartsWith("Strata 2 >=100 to <= 199|1|50|100|80", grid(2))
        Assert.Equal(3, grid.Count)
    End Sub
End Class
