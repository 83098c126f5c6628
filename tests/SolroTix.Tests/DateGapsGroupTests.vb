Imports System.Windows.Forms
Imports Xunit

Partial Public Class AnalyseTests
    ''' <summary>Grouped by a numeric field with a group 0: the group 0 is read as 0, not as the null group, so its gap is
    ''' listed too.</summary>
    <Fact>
    Public Sub Mnu_GapsDateB_GroupedByANumericFieldWithAZeroGroup_ListsTheGapsOfEachGroup()
        Dim a As New AddIn({"Dept", "Posted"}, {0, #2024-01-01#}, {0, #2024-01-04#}, {1, #2024-01-10#}, {1, #2024-01-12#})
        Dim g = ResultGrid(a, "Mnu_GapsDateB", Sub(f) AddIn.Ctl(Of ListBox)(f, "lstGrpSelFlds").SelectedItem = "Dept")
        Assert.True(g IsNot Nothing, String.Join(" / ", a.Messages))
        Assert.Equal("Dept|Gap_From|Gap_To|Range", g(0))
        Assert.Equal({"0|2024-01-02|2024-01-03|2", "1|2024-01-11|2024-01-11|1"},
                     g.Skip(1).Select(Function(r) String.Join("|", r.Split("|"c).Select(Function(v, i) If(i = 1 OrElse i = 2, CDate(v).ToString("yyyy-MM-dd"), v)))))
    End Sub
End Class
