Imports System.Windows.Forms
Imports Xunit

Partial Public Class AnalyseTests
    ''' <summary>Grouped by a numeric field with a group 0: the group 0 is read as 0, not as the null group.</summary>
    <Fact>
    Public Sub Mnu_SequenceB_GroupedByANumericFieldWithAZeroGroup_WritesTheMissingNumbersOfEachGroup()
        Dim a As New AddIn({"Dept", "No"}, {0, 1}, {0, 3}, {1, 5}, {1, 8})
        Run(a, "Mnu_SequenceB", Answer(Sub(f)
                                           AddIn.Ctl(Of ListBox)(f, "lstSequence").SelectedItem = "No"
                                           AddIn.Ctl(Of ListBox)(f, "lstGrpSelFlds").SelectedItem = "Dept"
                                       End Sub, "Rb_ExcelSheet", "buttonOK"), AddressOf ExistingWorkbook)
        Assert.Equal("Sequence", CStr(a.Excel.ActiveWorkbook.Worksheets(2).Name))
        Assert.Equal({"0|2", "1|6", "1|7"}, ResultRows(a, 2))
    End Sub
End Class
