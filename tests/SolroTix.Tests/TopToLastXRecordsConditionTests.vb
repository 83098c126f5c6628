Imports System.Windows.Forms
Imports Xunit

Partial Public Class ProfileTests
    ''' <summary>Top records by Region under a condition whose value, in capitals, holds the word WHERE: the row the
    ''' condition leaves out is not among its region's top records.</summary>
    <Fact>
    Public Sub Mnu_TopToLastXRecords_GroupedUnderAConditionOnAValueHoldingWhere_LeavesThatRowOut()
        Dim a As New AddIn({"Party", "Region", "Amount"}, {"Acme", "North", 100}, {"NOWHERE LTD", "North", 200}, {"Bolt", "North", 50},
                           {"Cyan", "South", 40}, {"Dyne", "South", 30})
        Dim top As List(Of String) = Nothing
        a.Press("Mnu_TopToLastXRecords", Answers(
                "FrmTopToLastXRecords",
                Sub(f)
                    AddIn.Ctl(Of ListBox)(f, "ListBoxValues").SelectedItem = "Amount"
                    AddIn.Ctl(Of TextBox)(f, "TxtRecords").Text = "2"
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_GrpByFld").SelectedItem = "Region"
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chlb_GrpBy_Flds"), "North", "South")
                    AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "[Party] <> 'NOWHERE LTD'"
                    Click(f, "buttonOK")
                End Sub,
                "FrmNavigate",
                Sub(f)
                    top = Grid(f, "DataGridView1")
                    f.Close()
                End Sub))
        Assert.True(top IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        Assert.Equal({"Acme|North|100", "Bolt|North|50", "Cyan|South|40", "Dyne|South|30"}, top)
    End Sub

    ''' <summary>Top and Bottom both ticked under a condition no row meets: each run says so, and no result form opens.</summary>
    <Fact>
    Public Sub Mnu_TopToLastXRecords_TopAndBottomWithNoRows_OpensNoResult()
        Dim a = Book10()
        Dim opened = False
        a.Press("Mnu_TopToLastXRecords", Answers(
                "FrmTopToLastXRecords",
                Sub(f)
                    AddIn.Ctl(Of ListBox)(f, "ListBoxValues").SelectedItem = "Amount"
                    AddIn.Ctl(Of TextBox)(f, "TxtRecords").Text = "2"
                    AddIn.Ctl(Of CheckBox)(f, "Chk_Top").Checked = True
                    AddIn.Ctl(Of CheckBox)(f, "Chk_Bottom").Checked = True
                    AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "[Amount] > 1000"
                    Click(f, "buttonOK")
                End Sub,
                "FrmNavigate",
                Sub(f)
                    opened = True
                    f.Close()
                End Sub))
        Assert.Equal({"No Records Found", "No Records Found"}, a.Messages)
        Assert.False(opened)
    End Sub
End Class
