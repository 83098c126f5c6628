Imports System.Windows.Forms
Imports Xunit

Partial Public Class AnalyseTests
    ''' <summary>Identify Duplicates under a condition whose value holds the word "where": the repeated party's row that
    ''' the condition leaves out is not listed.</summary>
    <Fact>
    Public Sub Mnu_DuplicateIdentify_UnderAConditionOnAValueHoldingWhere_LeavesThatRowOut()
        Dim a As New AddIn({"Party", "Region", "Amount"}, {"Acme", "North", 100}, {"Acme", "Somewhere", 50}, {"Acme", "North", 70}, {"Beta", "South", 10})
        a.Press("Mnu_DuplicateIdentify", Sub(f)
                                              f.BeginInvoke(Sub()
                                                                AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cboFieldToDetect"), "Party")
                                                                AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "[Region] <> 'Somewhere'"
                                                                AddIn.Ctl(Of RadioButton)(f, "Rb_ExcelSheet").Checked = True
                                                                AddIn.Ctl(Of Button)(f, "buttonOK").PerformClick()
                                                            End Sub)
                                          End Sub, Sub(f)
                                                       AddIn.Ctl(Of RadioButton)(f, "Rb_ExistingWorkbook").Checked = True
                                                       AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                                                   End Sub)
        Assert.Equal({"Acme|North|100", "Acme|North|70"}, ResultRows(a, 3))
    End Sub

    ''' <summary>Identify Uniques under a condition whose value holds the word "where": a party unique under the
    ''' condition is listed without its row that the condition leaves out.</summary>
    <Fact>
    Public Sub Mnu_DuplicateUnique_UnderAConditionOnAValueHoldingWhere_LeavesThatRowOut()
        Dim a As New AddIn({"Party", "Region", "Amount"}, {"Acme", "North", 100}, {"Gamma", "Somewhere", 20}, {"Acme", "North", 70}, {"Gamma", "East", 30})
        a.Press("Mnu_DuplicateUnique", Sub(f)
                                            f.BeginInvoke(Sub()
                                                              AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cboFieldToDetect"), "Party")
                                                              AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "[Region] <> 'Somewhere'"
                                                              AddIn.Ctl(Of RadioButton)(f, "Rb_ExcelSheet").Checked = True
                                                              AddIn.Ctl(Of Button)(f, "buttonOK").PerformClick()
                                                          End Sub)
                                        End Sub, Sub(f)
                                                     AddIn.Ctl(Of RadioButton)(f, "Rb_ExistingWorkbook").Checked = True
                                                     AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                                                 End Sub)
        Assert.Equal({"Gamma|East|30"}, ResultRows(a, 3))
    End Sub
End Class
