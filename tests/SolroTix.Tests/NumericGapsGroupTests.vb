Imports System.Windows.Forms
Imports Xunit

Partial Public Class AnalyseTests
    ''' <summary>Grouped by a numeric field with a group 0: each group gets its own gaps (0 is no null group, and a numeric
    ''' group value is no quoted text).</summary>
    <Fact>
    Public Sub Mnu_GapsNumericB_GroupedByANumericFieldWithAZeroGroup_ListsTheGapsOfEachGroup()
        Dim a As New AddIn({"Dept", "Amount"}, {0, 1}, {0, 2}, {0, 5}, {1, 10}, {1, 13})
        Dim g = ResultGrid(a, "Mnu_GapsNumericB", Sub(f)
                                                      AddIn.Ctl(Of ComboBox)(f, "cboDataNumericGapDetectionFieldsToDetect").SelectedItem = "Amount"
                                                      AddIn.Ctl(Of ListBox)(f, "lstGrpSelFlds").SelectedItem = "Dept"
                                                  End Sub)
        Assert.True(g IsNot Nothing, String.Join(" / ", a.Messages))
        Assert.Equal({"Dept|Gap_From|Gap_To|Range", "0|3|4|2", "1|11|12|2"}, g)
    End Sub
End Class
