Imports System.Windows.Forms
Imports Xunit

' Group By (Mnu_ClassifyNew): the result condition.
Partial Public Class ProfileTests

    ''' <summary>The result condition (fx) with no group field ticked: the condition dialog offers the computed field
    ''' (Compute_Result1), not only the fields read before the empty group list.</summary>
    <Fact>
    Public Sub Mnu_ClassifyNew_ResultConditionWithNoGroupField_OffersTheComputedResult()
        Dim a = Book10()
        Dim fields As List(Of String) = Nothing
        a.Press("Mnu_ClassifyNew", Answers(
                "Frm_ClassifyTestNewLogic",
                Sub(f)
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cboAnalysisClassifyClassification"), "Party")
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lvSelFlds"), "Amount")
                    AddIn.Ctl(Of TextBox)(f, "Txt_SelectedComputeCond").Text = "Amount * Amount"
                    Investigate3Tests.Shown(Of Button)(f, "Btn_Add").PerformClick()
                    Investigate3Tests.Shown(Of RadioButton)(f, "Rb_ResultCondition").Checked = True
                    Investigate3Tests.Shown(Of Button)(f, "CmdFX")
                    Click(f, "CmdFX")
                End Sub,
                "FrmAnaliticalFilter",
                Sub(f)
                    fields = AddIn.Ctl(Of ComboBox)(f, "CboField1").Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToList()
                    f.Close()
                End Sub))
        Assert.True(fields IsNot Nothing, "no condition dialog; messages: " & String.Join(" / ", a.Messages))
        Assert.Contains("SumOfAmount (N)", fields)
        Assert.Contains("Compute_Result1 (N)", fields)
    End Sub
End Class
