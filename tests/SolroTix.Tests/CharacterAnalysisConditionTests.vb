Imports System.Windows.Forms
Imports Xunit

Partial Public Class Investigate4Tests
    ''' <summary>Analysis - Character (Search and Run) grouped by Region under a condition whose value holds the word
    ''' "where": a double-click on a row of the D-F stratum drills down to that party's records in that region without
    ''' the one the condition leaves out.</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_CharacterAnalysisUnderAConditionOnAValueHoldingWhere_DoubleClick_LeavesThatRowOut()
        Dim a As New AddIn({"Party", "Region", "Site", "Amount"}, {"Dyne", "North", "Depot", 10}, {"Dyne", "North", "Somewhere", 50},
                           {"Dyne", "North", "Depot", 20}, {"Acme", "South", "Depot", 30})
        Dim drilled As List(Of String) = Nothing
        a.Messages.AddRange(a.RunFromSearch("Character",
            Sub(f)
                Select Case f.Name
                    Case "Frm_CharAnalysis"
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cboCharStratFieldToStrat"), "Party")
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cboCharStratFieldToTotal"), "Amount")
                        AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstGrpSelFlds"), "Region")
                        AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "[Site] <> 'Somewhere'"
                        Click(f, "buttonOk")
                    Case "Frm_CharacterAnalysisResult"
                        Dim g = AddIn.Ctl(Of DataGridView)(f, "DataGridView2")
                        AddIn.Ctl(Of TabControl)(f, "TabControl1").SelectedTab = CType(g.Parent, TabPage)
                        g.CurrentCell = g.Rows(0).Cells(0)
                        g.GetType().GetMethod("OnCellDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(g, {New DataGridViewCellEventArgs(0, 0)})
                        f.Close()
                    Case "FrmDrillDownResult"
                        drilled = Cells(AddIn.Ctl(Of DataGridView)(f, "DataGridView1"))
                        f.Close()
                    Case Else
                        f.Close()
                End Select
            End Sub, "Analysis"))
        Assert.True(drilled IsNot Nothing, String.Join(" / ", a.Messages))
        Assert.Equal({"Dyne|North|Depot|10", "Dyne|North|Depot|20"}, drilled)
    End Sub
End Class
