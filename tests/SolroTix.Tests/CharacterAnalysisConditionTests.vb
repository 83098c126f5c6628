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

    ''' <summary>Analysis - Character (Search and Run) grouped by Rate, a field with decimals, under a locale whose decimal
    ''' separator is a comma: a double-click on the rate 5.5 row of the D-F stratum or of the V-X stratum drills down to
    ''' that party's record, with no message.</summary>
    <Theory>
    <InlineData("DataGridView2", "Dyne|5.5|40")>
    <InlineData("DataGridView8", "Vega|5.5|100")>
    Public Sub Mnu_SearchAndRun_CharacterAnalysisGroupedByADecimalFieldUnderACommaLocale_DoubleClick_DrillsDown(grid As String, record As String)
        Dim a As New AddIn({"Party", "Rate", "Amount"}, {"Vega", 5.5, 100}, {"Dyne", 5.5, 40}, {"Vega", 2.5, 60}, {"Dyne", 2.5, 30})
        Dim drilled As List(Of String) = Nothing
        Dim was = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            a.Messages.AddRange(a.RunFromSearch("Character",
                Sub(f)
                    Select Case f.Name
                        Case "Frm_CharAnalysis"
                            Pick(AddIn.Ctl(Of ComboBox)(f, "cboCharStratFieldToStrat"), "Party")
                            Pick(AddIn.Ctl(Of ComboBox)(f, "cboCharStratFieldToTotal"), "Amount")
                            AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstGrpSelFlds"), "Rate")
                            Click(f, "buttonOk")
                        Case "Frm_CharacterAnalysisResult"
                            Dim g = AddIn.Ctl(Of DataGridView)(f, grid)
                            AddIn.Ctl(Of TabControl)(f, "TabControl1").SelectedTab = CType(g.Parent, TabPage)
                            Dim r = g.Rows.Cast(Of DataGridViewRow)().First(Function(x) CDbl(x.Cells(0).Value) = 5.5)
                            g.CurrentCell = r.Cells(0)
                            g.GetType().GetMethod("OnCellDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(g, {New DataGridViewCellEventArgs(0, r.Index)})
                            f.Close()
                        Case "FrmDrillDownResult"
                            drilled = Cells(AddIn.Ctl(Of DataGridView)(f, "DataGridView1"))
                            f.Close()
                        Case Else
                            f.Close()
                    End Select
                End Sub, "Analysis"))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = was
        End Try
        Assert.True(drilled IsNot Nothing, String.Join(" / ", a.Messages))
        Assert.Equal({record}, drilled)
        Assert.Empty(a.Messages)
    End Sub

    ''' <summary>Analysis - Character (Search and Run) with Statistics on a sheet whose amounts cancel out (a payment and its
    ''' reversal): the statistics tab gives each stratum its share of the records and a share of 0 of the zero total amount,
    ''' not Infinity or NaN.</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_CharacterAnalysisWithStatisticsWhoseAmountsCancel_GivesAZeroAmountShare()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 100}, {"Dyne", -100})
        Dim stats As List(Of String) = Nothing
        a.Messages.AddRange(a.RunFromSearch("Character",
            Sub(f)
                Select Case f.Name
                    Case "Frm_CharAnalysis"
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cboCharStratFieldToStrat"), "Party")
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cboCharStratFieldToTotal"), "Amount")
                        AddIn.Ctl(Of CheckBox)(f, "Chk_Statistics").Checked = True
                        Click(f, "buttonOk")
                    Case "Frm_CharacterAnalysisResult"
                        stats = Cells(AddIn.Ctl(Of DataGridView)(f, "DataGridView11"))
                        f.Close()
                    Case Else
                        f.Close()
                End Select
            End Sub, "Analysis"))
        Assert.True(stats IsNot Nothing, String.Join(" / ", a.Messages))
        Assert.Equal({"CharStrata-1|1|50|100|0", "CharStrata-2|1|50|-100|0", "CharStrata-All|2|100|0|0"}, stats)
    End Sub
End Class
