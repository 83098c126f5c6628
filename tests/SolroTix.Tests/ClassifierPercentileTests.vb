Imports System.Windows.Forms
Imports Xunit

' Percentile of the Analysis - Classifier menu (Frm_PercAnalysis), as eLambda runs it: the Details of all records.
Partial Public Class ProfileTests

    ''' <summary>Details of Qty with Amount, by Party, shown in the result form: opening the tab of all percentiles loads
    ''' the records of its rows, also the one of Bolt with no amount (matched as "is Null"), with no error.</summary>
    <Fact>
    Public Sub Mnu_eLambda_ClassifierPercentile_DetailsOfAll_LoadsTheRecordWithNoAmount()
        Dim a As New AddIn({"Party", "Qty", "Amount"}, {"Acme", 1, 100}, {"Acme", 2, 40}, {"Bolt", 1, Nothing}, {"Bolt", 3, 60}, {"Core", 1, 10})
        Dim rows As List(Of String) = Nothing
        ' The sheet option, which eLambda checks on the form's load, opens a folder dialog: it is cancelled.
        Dim folders As New Timer With {.Interval = 200}
        AddHandler folders.Tick, Sub()
                                     For Each d In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.GetType().Name = "DialogForm").ToList()
                                         d.Close()
                                     Next
                                 End Sub
        folders.Start()
        a.Messages.AddRange(a.RunFromSearch("eLambda",
            Sub(f)
                Select Case f.Name
                    Case "Frm_SampleFunction"
                        AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_SelectWorksheets"), "Sheet1")
                        Click(f, "Btn_OK")
                    Case "Frm_eLambda_FunctionsList"
                        Dim g = AddIn.Ctl(Of DataGridView)(f, "DGVResults1")
                        g.ClearSelection()
                        g.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Menu").Value) = "Analysis - Classifier" AndAlso CStr(r.Cells("Function").Value) = "Percentile").Selected = True
                        Click(f, "Btn_Run")
                    Case "Frm_PercAnalysis" ' shown while its Load waits for the folder dialog: answered once the lists are filled
                        Dim t As New Timer With {.Interval = 200}
                        AddHandler t.Tick, Sub()
                                               If AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField").Items.Count = 0 Then Return
                                               t.Stop()
                                               AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = "Qty"
                                               AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField").SelectedItem = "Amount"
                                               AddIn.Ctl(Of ComboBox)(f, "Cbo_AnalysisFld").SelectedItem = "Party"
                                               AddIn.Ctl(Of RadioButton)(f, "Rb_ResultForm").Checked = True
                                               AddIn.Ctl(Of RadioButton)(f, "Rb_Details").Checked = True
                                               Click(f, "Btn_OK")
                                           End Sub
                        t.Start()
                    Case "Frm_PercAnalysisResult"
                        AddIn.Ctl(Of TabControl)(f, "TabControl1").SelectedTab = AddIn.Ctl(Of TabPage)(f, "TabPage_RuleAll")
                        rows = Grid(f, "DataGridView11")
                        f.Close()
                    Case Else
                        f.Close()
                End Select
            End Sub))
        folders.Stop()
        Assert.True(rows IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        Assert.Empty(a.Messages)
        Assert.Contains("Bolt|1|", rows)
        Assert.Equal(5, rows.Count)
    End Sub
End Class
