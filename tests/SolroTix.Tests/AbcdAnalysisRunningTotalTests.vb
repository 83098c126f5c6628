Imports System.Windows.Forms
Imports Xunit

' ABCD Analysis: the running total of a summed field (GlobalVariable1.CallPatternAnalysis and Sum_CallPatternAnalysis).
Partial Public Class Investigate3Tests

    ''' <summary>A sum field with fractional amounts (single field: Amount 100.4, 50.4, 20.4, 10.4 per party; sum of two
    ''' fields: Qty times Price, the same sums per Qty): the CumulativeTotal column of the four classes keeps the decimals
    ''' (100.4, 150.8, 171.2, 181.6) instead of rounding at every step (100, 150, 170, 180).</summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub Mnu_ABCD_Analysis_FractionalSumsKeepTheirRunningTotal(twoFields As Boolean)
        Dim totals As New List(Of String)
        Dim rows = If(twoFields,
                      {New Object() {"Party", "Qty", "Price"}, New Object() {"Acme", 1, 100.4}, New Object() {"Bolt", 2, 25.2},
                       New Object() {"Core", 3, 6.8}, New Object() {"Dove", 4, 2.6}},
                      {New Object() {"Party", "Amount"}, New Object() {"Acme", 100.4}, New Object() {"Bolt", 50.4},
                       New Object() {"Core", 20.4}, New Object() {"Dove", 10.4}})
        Dim a = Run(rows, "Mnu_ABCD_Analysis",
                    Sub(f)
                        If twoFields Then AddIn.Ctl(Of RadioButton)(f, "Rb_Sum2Flds").Checked = True
                        Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_AnalysisFld"), "Party")
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField"), If(twoFields, "Qty", "Amount"))
                        If twoFields Then Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField"), "Price")
                        Click(f, "Btn_OK")
                    End Sub,
                    Sub(f)
                        For Each name In {"DataGridView1", "DataGridView2", "DataGridView3", "DataGridView4"}
                            Dim g = AddIn.Ctl(Of DataGridView)(f, name)
                            Dim col = g.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.HeaderText = "CumulativeTotal").Index
                            totals.AddRange(g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
                                Select(Function(r) Convert.ToDecimal(r.Cells(col).Value).ToString(Globalization.CultureInfo.InvariantCulture)))
                        Next
                        f.Close()
                    End Sub)
        Assert.True(totals.Count = 4, String.Join("|", a.Messages) & " / " & String.Join(",", totals))
        Assert.Equal({"100.4", "150.8", "171.2", "181.6"}, totals)
    End Sub

    ''' <summary>The same runs: the Sum column of the four classes keeps the decimals (100.4, 50.4, 20.4, 10.4) instead of
    ''' showing them rounded (100, 50, 20, 10).</summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub Mnu_ABCD_Analysis_FractionalSumsKeepTheirSumColumn(twoFields As Boolean)
        Dim sums As New List(Of String)
        Dim rows = If(twoFields,
                      {New Object() {"Party", "Qty", "Price"}, New Object() {"Acme", 1, 100.4}, New Object() {"Bolt", 2, 25.2},
                       New Object() {"Core", 3, 6.8}, New Object() {"Dove", 4, 2.6}},
                      {New Object() {"Party", "Amount"}, New Object() {"Acme", 100.4}, New Object() {"Bolt", 50.4},
                       New Object() {"Core", 20.4}, New Object() {"Dove", 10.4}})
        Dim a = Run(rows, "Mnu_ABCD_Analysis",
                    Sub(f)
                        If twoFields Then AddIn.Ctl(Of RadioButton)(f, "Rb_Sum2Flds").Checked = True
                        Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_AnalysisFld"), "Party")
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField"), If(twoFields, "Qty", "Amount"))
                        If twoFields Then Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField"), "Price")
                        Click(f, "Btn_OK")
                    End Sub,
                    Sub(f)
                        For Each name In {"DataGridView1", "DataGridView2", "DataGridView3", "DataGridView4"}
                            Dim g = AddIn.Ctl(Of DataGridView)(f, name)
                            Dim col = g.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.HeaderText.StartsWith("Sum_")).Index
                            sums.AddRange(g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
                                Select(Function(r) Convert.ToDecimal(r.Cells(col).Value).ToString(Globalization.CultureInfo.InvariantCulture)))
                        Next
                        f.Close()
                    End Sub)
        Assert.True(sums.Count = 4, String.Join("|", a.Messages) & " / " & String.Join(",", sums))
        Assert.Equal({"100.4", "50.4", "20.4", "10.4"}, sums)
    End Sub
End Class
