Imports System.Windows.Forms
Imports Xunit

' Group By (Mnu_ClassifyNew): the result condition.
Partial Public Class ProfileTests

    ''' <summary>The control, with the tab pages holding it brought to the front (a button on a hidden page does not
    ''' click).</summary>
    Private Shared Function OnItsPage(Of T As Control)(f As Form, name As String) As T
        Dim c = AddIn.Ctl(Of T)(f, name)
        Dim p As Control = c.Parent
        While p IsNot Nothing
            If TypeOf p Is TabPage Then CType(p.Parent, TabControl).SelectedTab = CType(p, TabPage)
            p = p.Parent
        End While
        Return c
    End Function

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
                    OnItsPage(Of Button)(f, "Btn_Add").PerformClick()
                    OnItsPage(Of RadioButton)(f, "Rb_ResultCondition").Checked = True
                    OnItsPage(Of Button)(f, "CmdFX")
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
