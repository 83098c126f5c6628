Imports System.Windows.Forms
Imports Xunit

Partial Public Class AnalyseTests
    ''' <summary>Grouped by Party with a blank Party: the blank group's rows get their days too (its rows are copied into the
    ''' table the difference reads).</summary>
    <Fact>
    Public Sub Mnu_DateDiffB_GroupedWithABlankGroup_AddsTheDaysOfThatGroupToo()
        Dim a As New AddIn({"Party", "Posted"}, {"A", #2024-01-01#}, {"A", #2024-01-03#}, {Nothing, #2024-01-05#}, {Nothing, #2024-01-09#})
        Dim g = ResultGrid(a, "Mnu_DateDiffB", Sub(f) AddIn.Ctl(Of ListBox)(f, "lstGrpSelFlds_new").SelectedItem = "Party")
        Assert.True(g IsNot Nothing, String.Join(" / ", a.Messages))
        Assert.Equal(4, g.Count - 1)
        Assert.Contains(g, Function(r) r.StartsWith("|") AndAlso r.EndsWith("|4"))
    End Sub

    ''' <summary>A condition whose value holds the word "where" and a space: the rows that meet it get their days.</summary>
    <Fact>
    Public Sub Mnu_DateDiffB_UnderAConditionOnAValueHoldingWhere_AddsTheDaysOfTheRowsThatMeetIt()
        Dim a As New AddIn({"Party", "Posted"}, {"Nowhere Ltd", #2024-01-01#}, {"Acme", #2024-01-02#}, {"Nowhere Ltd", #2024-01-04#})
        Dim g = ResultGrid(a, "Mnu_DateDiffB", Sub(f) AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "[Party] = 'Nowhere Ltd'")
        Assert.True(g IsNot Nothing, String.Join(" / ", a.Messages))
        ' Acme is left out: the two Nowhere Ltd dates lie 3 days apart.
        Assert.Equal({"Nowhere Ltd|3", "Nowhere Ltd|0"}, g.Skip(1).Select(Function(r) r.Split("|"c)(0) & "|" & r.Split("|"c)(2)))
    End Sub
End Class
