Imports System.Windows.Forms
Imports Xunit

Partial Public Class ProfileTests
    ''' <summary>Percentile of a text field under a condition whose value holds the word "where": a double-click on a
    ''' band's row drills down to that party's records without the one the condition leaves out.</summary>
    <Fact>
    Public Sub Mnu_Percentile_UnderAConditionOnAValueHoldingWhere_DoubleClick_LeavesThatRowOut()
        Dim a As New AddIn({"Party", "Region", "Amount"}, {"Acme", "North", 10}, {"Acme", "Somewhere", 20}, {"Acme", "North", 30}, {"Bolt", "South", 40},
                           {"Acme", "North", 50}, {"Bolt", "South", 60}, {"Cyan", "East", 70}, {"Dyne", "West", 80}, {"Eton", "East", 90})
        Dim drilled As List(Of String) = Nothing
        a.Press("Mnu_Percentile", Answers(
                "Frm_PercentileAnalysisData",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Party"
                    AddIn.Ctl(Of RadioButton)(f, "Rb_Summary").Checked = True
                    AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "[Region] <> 'Somewhere'"
                    Click(f, "Btn_OK")
                End Sub,
                "Frm_PercAnalysisResultData",
                Sub(f)
                    ' Counts 3, 2, 1, 1, 1: Acme, first of five, falls in the 11-20 tenth.
                    Dim g = AddIn.Ctl(Of DataGridView)(f, "DataGridView2")
                    g.CurrentCell = g.Rows(0).Cells(0)
                    g.GetType().GetMethod("OnCellDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(g, {New DataGridViewCellEventArgs(0, 0)})
                    f.Close()
                End Sub,
                "FrmDrillDownResult",
                Sub(f)
                    drilled = Grid(f, "DataGridView1")
                    f.Close()
                End Sub))
        Assert.True(drilled IsNot Nothing, String.Join(" / ", a.Messages))
        Assert.Equal({"Acme|North|10", "Acme|North|30", "Acme|North|50"}, drilled)
    End Sub
End Class
