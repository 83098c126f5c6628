Imports System.Windows.Forms
Imports Xunit

Partial Public Class ProfileTests
    ''' <summary>Date stratification with a condition: the rows it leaves out are in no band, the outer ones included.</summary>
    <Fact>
    Public Sub Mnu_SatDateB_WithACondition_LeavesTheOtherRowsOutOfTheOuterBandsToo()
        Dim a As New AddIn({"Party", "Booked", "Amount"}, {"Acme", #2024-01-05#, 100}, {"Bolt", #2024-02-05#, 50},
                           {"Acme", #2024-03-05#, 25}, {"Bolt", #2024-04-05#, 10}, {"Acme", #2024-05-05#, 5})
        Dim grid As List(Of String) = Nothing
        a.Press("Mnu_SatDateB",
                Sub(f)
                    AddIn.Ctl(Of DateTimePicker)(f, "dtpFrom").Value = #2024-02-01#
                    AddIn.Ctl(Of DateTimePicker)(f, "dtpTo").Value = #2024-03-31#
                    AddIn.Ctl(Of TextBox)(f, "txtIncrementValue").Text = "2"
                    AddIn.Ctl(Of ComboBox)(f, "cboPeriodType").SelectedItem = "Months"
                    AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                    AddIn.Ctl(Of CheckBox)(f, "chkCount").Checked = True
                    AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "[Amount] <= 50"
                    Click(f, "buttonOk")
                End Sub,
                Sub(f)
                    grid = GridRows(f)
                    f.Close()
                End Sub)
        Assert.True(grid IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        ' The condition keeps 50, 25, 10 and 5 (4 rows, 90): none before February, 50 + 25 in Feb-Mar, 10 + 5 after.
        Assert.StartsWith("Upper Bound|2|50|15|16.66", grid(1))
        Assert.StartsWith("Strata 1 >=2024-02-01 - <= 2024-03-31|2|50|75|83.33", grid(2))
        Assert.Equal(3, grid.Count)
    End Sub
End Class
