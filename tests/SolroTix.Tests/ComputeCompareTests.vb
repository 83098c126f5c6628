Imports System.Windows.Forms
Imports Xunit

' Compute & Compare (Mnu_Compute_Compare): the result condition.
Partial Public Class Investigate3Tests

    ''' <summary>The result condition (fx) with no group field ticked: the condition dialog offers the computed field
    ''' (Compute_Result1), not only the sums read before the empty group list.</summary>
    <Fact>
    Public Sub Mnu_Compute_Compare_ResultConditionWithNoGroupField_OffersTheComputedResult()
        Dim fields As List(Of String) = Nothing
        Dim a = Run(Lines, "Mnu_Compute_Compare",
                    Sub(f)
                        AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lvSelFlds"), "Qty", "Rate")
                        AddIn.Ctl(Of TextBox)(f, "Txt_SelectedComputeCond").Text = "Qty * Rate"
                        Shown(Of Button)(f, "Btn_Add").PerformClick()
                        Shown(Of RadioButton)(f, "Rb_ResultCondition").Checked = True
                        f.BeginInvoke(New Action(Sub()
                                                     Shown(Of Button)(f, "CmdFX").PerformClick()
                                                     If f.Visible Then f.Close()
                                                 End Sub))
                    End Sub,
                    Sub(f)
                        fields = AddIn.Ctl(Of ComboBox)(f, "CboField1").Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToList()
                        f.Close()
                    End Sub)
        Assert.True(fields IsNot Nothing, "no condition dialog; messages: " & String.Join(" / ", a.Messages))
        Assert.Contains("SumOfQty (N)", fields)
        Assert.Contains("Compute_Result1 (N)", fields)
    End Sub
End Class
