Imports System.Windows.Forms
Imports Xunit

' ABC Analysis (Mnu_ABCAnalysis): single field and sum of primary and secondary fields, through the ribbon.
Partial Public Class Investigate3Tests
    Private Shared ReadOnly QtyParties As Object()() = {
        New Object() {"Party", "Qty", "Amount"},
        New Object() {"Acme", 1, 100},
        New Object() {"Acme", 2, 40},
        New Object() {"Bolt", 1, 250},
        New Object() {"Bolt", 3, 60},
        New Object() {"Core", 1, 10}}

    ''' <summary>Presses the button and answers the form, then reads the three class grids of the result form
    ''' (first and the given column of each row) into cats.</summary>
    Private Shared Function RunAbc(cats As List(Of String), column As Integer, answer As Action(Of Form)) As AddIn
        Dim a As New AddIn(QtyParties)
        Dim read As Action(Of Form) = Sub(f)
                                          For Each name In {"DataGridView1", "DataGridView2", "DataGridView3"}
                                              Dim g = AddIn.Ctl(Of DataGridView)(f, name)
                                              cats.Add(String.Join(",", g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
                                                  Select(Function(r) r.Cells(0).Value & ":" & r.Cells(column).Value)))
                                          Next
                                          f.Close()
                                      End Sub
        a.Press("Mnu_ABCAnalysis", answer, read)
        Return a
    End Function

    ''' <summary>Sum of Pri/Sec Fields, Summary: Qty times Amount per Qty value; 1: 100+250+10 = 360 (58.1 % of 620),
    ''' 3: 180 (87.1 %), 2: 80. Rules 60-30-10: A ends at the row that passes 60 %, B at the one that passes 90 %.</summary>
    <Fact>
    Public Sub Sum_ClassesByTheShareOfPrimaryTimesSecondary()
        Dim cats As New List(Of String)
        Dim a = RunAbc(cats, 3, Sub(f)
                                 Pick(AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField"), "Party") ' as a user who looked at Single Field first: it enables Summary
                                 AddIn.Ctl(Of RadioButton)(f, "Rb_Sum2Flds").Checked = True
                                 Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField"), "Qty")
                                 Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SecondaryField"), "Amount")
                                 Click(f, "Btn_OK")
                             End Sub)
        Assert.True(cats.Count = 3, String.Join("|", a.Messages))
        Assert.Equal({"1:360,3:180", "2:80", ""}, cats)
    End Sub

    ''' <summary>Sum of Pri/Sec Fields with no primary field: the secondary field is summed on its own (there is no
    ''' column None to multiply by), per value: 250 (54.3 % of 460), 100 (76.1 %), 60, 40 (97.8 %), 10.</summary>
    <Fact>
    Public Sub Sum_WithOnlyTheSecondaryField_SumsIt()
        Dim cats As New List(Of String)
        Dim a = RunAbc(cats, 2, Sub(f)
                                 AddIn.Ctl(Of RadioButton)(f, "Rb_Sum2Flds").Checked = True
                                 Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SecondaryField"), "Amount")
                                 Click(f, "Btn_OK")
                             End Sub)
        Assert.True(cats.Count = 3, String.Join("|", a.Messages))
        Assert.Equal({"250:250,100:100", "60:60,40:40", "10:10"}, cats)
    End Sub

    ''' <summary>Summary (the default once both fields are chosen) with a condition: only the records meeting it are grouped, as the totals they are divided by.
    ''' Amount &gt; 50: Bolt 310 (75.6 % of 410), Acme 100; Core and Acme's 40 are left out.</summary>
    <Fact>
    Public Sub Summary_Condition_GroupsOnlyTheRecordsMeetingIt()
        Dim cats As New List(Of String)
        Dim a = RunAbc(cats, 3, Sub(f)
                                 Pick(AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField"), "Party")
                                 Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField"), "Amount")
                                 AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "Amount > 50"
                                 Click(f, "Btn_OK")
                             End Sub)
        Assert.True(cats.Count = 3, String.Join("|", a.Messages))
        Assert.Equal({"Bolt:310", "Acme:100", ""}, cats)
    End Sub

    ''' <summary>Summary field only, grouped by Qty: the C class keeps its share's decimals as A and B do. Per amount
    ''' and Qty: 250 (54.3 %), 100, 60, 40 (97.8 %), then 10 in C with 2.17 %.</summary>
    <Fact>
    Public Sub GroupBy_CClassKeepsTheShareDecimals()
        Dim cats As New List(Of String)
        Dim a = RunAbc(cats, 4, Sub(f)
                                 Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField"), "Amount")
                                 Dim g = AddIn.Ctl(Of CheckedListBox)(f, "lstGrpSelFlds")
                                 g.SetItemChecked(g.Items.IndexOf("Qty"), True)
                                 Click(f, "Btn_OK")
                             End Sub)
        Assert.True(cats.Count = 3, String.Join("|", a.Messages))
        Assert.StartsWith("10:2.17", cats(2))
    End Sub

    ''' <summary>Where the decimal separator is a comma, a fractional total still divides the shares (it is written into
    ''' the query with a point): Bolt 310 of 460.5 is 67.3 %, in A.</summary>
    <Fact>
    Public Sub FractionalTotal_UnderACommaCulture_GivesTheShares()
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Dim cats As New List(Of String)
        Try
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
            QtyParties(1)(2) = 100.5
            Dim a = RunAbc(cats, 4, Sub(f)
                                     Pick(AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField"), "Party")
                                     Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField"), "Amount")
                                     Click(f, "Btn_OK")
                                 End Sub)
            Assert.True(cats.Count = 3, String.Join("|", a.Messages))
        Finally
            QtyParties(1)(2) = 100
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        Assert.Equal({"Bolt:67.3", "Acme:30.5", "Core:2.2"}, cats.Select(Function(c) c.Split(":"c)(0) & ":" & Math.Round(Decimal.Parse(c.Split(":"c)(1), New Globalization.CultureInfo("de-DE")), 1).ToString(Globalization.CultureInfo.InvariantCulture)))
    End Sub
End Class
