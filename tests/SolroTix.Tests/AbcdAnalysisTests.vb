Imports System.Windows.Forms
Imports Xunit

' ABCD Analysis (Frm_PatternAnalysis: PatternAnalysis builds the query, CallPatternAnalysis splits the result).
Partial Public Class Investigate3Tests
    Private Shared ReadOnly QtyLines As Object()() = {
        New Object() {"Party", "Qty", "Amount"},
        New Object() {"Acme", 1, 100},
        New Object() {"Acme", 2, 40},
        New Object() {"Bolt", 1, 250},
        New Object() {"Bolt", 3, 60},
        New Object() {"Core", 4, 10}}

    ''' <summary>A summary with a condition sums only the rows that meet it, as its totals do: Acme 140, Bolt 60 and Core
    ''' 10 of 210, not Bolt's 310 of all rows.</summary>
    <Fact>
    Public Sub Mnu_ABCD_Analysis_SummaryWithACondition_SumsOnlyTheRowsThatMeetIt()
        Dim cats As New List(Of String)
        Dim a As New AddIn(Parties)
        Dim pending As New Queue(Of Action(Of Form))
        pending.Enqueue(Sub(f)
                            Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_AnalysisFld"), "Party")
                            Pick(AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField"), "Amount")
                            AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "Amount < 200"
                            f.BeginInvoke(New Action(Sub()
                                                         AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                         If Not f.IsDisposed AndAlso f.Visible Then f.Close()
                                                     End Sub))
                        End Sub)
        pending.Enqueue(Sub(f)
                            For Each name In {"DataGridView1", "DataGridView2", "DataGridView3", "DataGridView4"}
                                Dim g = AddIn.Ctl(Of DataGridView)(f, name)
                                cats.Add(String.Join(",", g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
                                    Select(Function(r) r.Cells(0).Value & ":" & r.Cells(3).Value)))
                            Next
                            f.Close()
                        End Sub)
        ' The wait window (a form with no name, on its own thread) takes no answer; a button that shows nothing at first
        ' is pressed again, as in Investigate3Tests.
        Dim dispatch As Action(Of Form) = Sub(f)
                                              If f.Name = "" Then Return
                                              If pending.Count > 0 Then pending.Dequeue()(f) Else f.Close()
                                          End Sub
        For i = 1 To 3
            a.Press("Mnu_ABCD_Analysis", Enumerable.Repeat(dispatch, 8).ToArray())
            If pending.Count < 2 OrElse a.Messages.Count > 0 Then Exit For
        Next
        Assert.Equal({"Acme:140", "Bolt:60", "", "Core:10"}, cats)
    End Sub

    ''' <summary>Sum of two fields in a summary with a condition: Qty * Amount of the rows under 200 only, per Qty (3: 180,
    ''' 1: 100, 2: 80, 4: 40 of 400), not Qty 1's 350 with Bolt's 250.</summary>
    <Fact>
    Public Sub Mnu_ABCD_Analysis_SumOfTwoFieldsSummaryWithACondition_SumsOnlyTheRowsThatMeetIt()
        Dim cats As New List(Of String)
        Dim a As New AddIn(QtyLines)
        Dim pending As New Queue(Of Action(Of Form))
        pending.Enqueue(Sub(f)
                            AddIn.Ctl(Of RadioButton)(f, "Rb_Sum2Flds").Checked = True
                            Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_AnalysisFld"), "Party")
                            Pick(AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField"), "Qty")
                            Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField"), "Amount")
                            AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "Amount < 200"
                            f.BeginInvoke(New Action(Sub()
                                                         AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                         If Not f.IsDisposed AndAlso f.Visible Then f.Close()
                                                     End Sub))
                        End Sub)
        pending.Enqueue(Sub(f)
                            For Each name In {"DataGridView1", "DataGridView2", "DataGridView3", "DataGridView4"}
                                Dim g = AddIn.Ctl(Of DataGridView)(f, name)
                                cats.Add(String.Join(",", g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
                                    Select(Function(r) r.Cells(0).Value & ":" & r.Cells(3).Value)))
                            Next
                            f.Close()
                        End Sub)
        Dim dispatch As Action(Of Form) = Sub(f)
                                              If f.Name = "" Then Return
                                              If pending.Count > 0 Then pending.Dequeue()(f) Else f.Close()
                                          End Sub
        For i = 1 To 3
            a.Press("Mnu_ABCD_Analysis", Enumerable.Repeat(dispatch, 8).ToArray())
            If pending.Count < 2 OrElse a.Messages.Count > 0 Then Exit For
        Next
        Assert.Equal({"3:180", "1:100", "2:80", "4:40"}, cats)
    End Sub

    Private Shared ReadOnly Regions As Object()() = {
        New Object() {"Party", "Region", "Amount"},
        New Object() {"Acme", "North", 500},
        New Object() {"Acme", "North", 100},
        New Object() {"Bolt", "North", 200},
        New Object() {"Core", "South", 100},
        New Object() {"Dyne", "South", 50},
        New Object() {"Echo", "South", 30},
        New Object() {"Echo", "South", 10},
        New Object() {"Fox", "South", 10}}

    ''' <summary>A summary grouped by a field keeps each party's share of the rows in every class: 1 of 8 rows is 12.5 %,
    ''' not rounded to 12 (classes by the sums 600, 200, 100, then 50, 40 and 10 of 1000).</summary>
    <Fact>
    Public Sub Mnu_ABCD_Analysis_SummaryGroupedByAField_KeepsTheShareOfRowsInEveryClass()
        Dim cats As New List(Of String)
        Dim a As New AddIn(Regions)
        Dim pending As New Queue(Of Action(Of Form))
        pending.Enqueue(Sub(f)
                            Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_AnalysisFld"), "Party")
                            Pick(AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField"), "Amount")
                            Dim g = AddIn.Ctl(Of CheckedListBox)(f, "lstGrpSelFlds")
                            If Not g.Items.Contains("Region") Then g.Items.Add("Region")
                            g.SetItemChecked(g.Items.IndexOf("Region"), True)
                            f.BeginInvoke(New Action(Sub()
                                                         AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                         If Not f.IsDisposed AndAlso f.Visible Then f.Close()
                                                     End Sub))
                        End Sub)
        pending.Enqueue(Sub(f)
                            For Each name In {"DataGridView1", "DataGridView2", "DataGridView3", "DataGridView4"}
                                Dim g = AddIn.Ctl(Of DataGridView)(f, name)
                                cats.Add(String.Join(",", g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
                                    Select(Function(r) r.Cells(0).Value & ":" & r.Cells(3).Value)))
                            Next
                            f.Close()
                        End Sub)
        Dim dispatch As Action(Of Form) = Sub(f)
                                              If f.Name = "" Then Return
                                              If pending.Count > 0 Then pending.Dequeue()(f) Else f.Close()
                                          End Sub
        For i = 1 To 3
            a.Press("Mnu_ABCD_Analysis", Enumerable.Repeat(dispatch, 8).ToArray())
            If pending.Count < 2 OrElse a.Messages.Count > 0 Then Exit For
        Next
        Assert.Equal({"Acme:25", "Bolt:12.5", "Core:12.5", "Dyne:12.5,Echo:25,Fox:12.5"}, cats)
    End Sub
End Class
