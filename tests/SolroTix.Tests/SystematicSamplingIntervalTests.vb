Imports System.Windows.Forms
Imports Xunit

Partial Public Class SamplingTests
    ''' <summary>An interval of 1 takes every record, the last one too.</summary>
    <Fact>
    Public Sub Mnu_Systematic_IntervalOfOne_TakesEveryRecordWithTheLast()
        Dim a = Book()
        Dim got As List(Of String()) = Nothing
        a.Press("Mnu_Systematic", Then_("FrmSystematicSampling",
                Sub(f)
                    AddIn.Ctl(Of Control)(f, "txtResultSelectionInterval").Text = "1"
                    Click(f, "buttonOK")
                End Sub, "FrmNavigate",
                Sub(f) got = Rows(f)))
        Assert.True(got IsNot Nothing, String.Join("|", a.Messages) & Failure)
        Assert.Equal(Enumerable.Range(1, 10).Select(Function(i) "P" & i).ToArray(), got.Select(Function(r) r(0)).ToArray())
    End Sub
End Class
