Imports System.Windows.Forms
Imports Xunit

Partial Public Class AnalyseTests
    ''' <summary>A group-by field that is one of the two correlation fields is refused with its message: the dialog stays
    ''' open for another choice and keeps no field selection behind.</summary>
    <Fact>
    Public Sub Mnu_Correlation_GroupByOneOfTheCorrelatedFields_KeepsTheDialogOpen()
        Dim a As New AddIn({"Party", "X", "Y"}, {"A", 1, 2}, {"B", 2, 4}, {"C", 3, 5})
        Dim open As Boolean
        Dim left As Integer = -1
        Run(a, "Mnu_Correlation", Sub(f) f.BeginInvoke(Sub()
                                                           AddIn.Ctl(Of ComboBox)(f, "lstAvlFlds").SelectedItem = "X"
                                                           AddIn.Ctl(Of ComboBox)(f, "lstselFlds").SelectedItem = "Y"
                                                           AddIn.Ctl(Of ComboBox)(f, "cbogrpbyFld").SelectedItem = "X"
                                                           AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                                                           open = f.DialogResult = DialogResult.None
                                                           left = SolroTix.GlobalVariable1.SelFlds_Corelation.Count
                                                           f.Close()
                                                       End Sub))
        Assert.Equal({"Group By field must be different from the fields selected for Correlation"}, a.Messages)
        Assert.True(open)
        Assert.Equal(0, left)
    End Sub
End Class
