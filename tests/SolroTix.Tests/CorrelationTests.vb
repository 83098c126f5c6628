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

    ''' <summary>The coefficient of X and Y as the result grid shows it.</summary>
    Private Shared Function Coefficient(a As AddIn) As String
        Dim r As String = Nothing
        Run(a, "Mnu_Correlation", Sub(f) f.BeginInvoke(Sub()
                                                           AddIn.Ctl(Of ComboBox)(f, "lstAvlFlds").SelectedItem = "X"
                                                           AddIn.Ctl(Of ComboBox)(f, "lstselFlds").SelectedItem = "Y"
                                                           AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                                                       End Sub),
            Sub(f)
                r = CStr(AddIn.Ctl(Of DataGridView)(f, "DataGridView1").Rows(0).Cells(0).Value)
                f.Close()
            End Sub)
        Return r
    End Function

    ''' <summary>Values below 0.1 keep their spread: x = 0.01, 0.02, 0.03 and y = 0.02, 0.04, 0.07 give r = 0.99, as
    ''' x = 1, 2, 3 and y = 2, 4, 7 do.</summary>
    <Fact>
    Public Sub Mnu_Correlation_SmallValuesGiveTheSameCoefficientAsTheirScaledUpValues()
        Assert.Equal("0.99", Coefficient(New AddIn({"Party", "X", "Y"}, {"A", 0.01, 0.02}, {"B", 0.02, 0.04}, {"C", 0.03, 0.07})))
    End Sub

    ''' <summary>A row with a blank X is left out of the pairs: the other rows lie on y = 2x, so r = 1.</summary>
    <Fact>
    Public Sub Mnu_Correlation_ARowWithABlankCellIsLeftOut()
        Assert.Equal("1", Coefficient(New AddIn({"Party", "X", "Y"}, {"A", 1, 2}, {"B", 2, 4}, {"C", 3, 6}, {"D", Nothing, 8})))
    End Sub
End Class
