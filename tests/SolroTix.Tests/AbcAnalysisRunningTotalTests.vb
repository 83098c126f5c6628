Imports System.Windows.Forms
Imports Xunit

' ABC Analysis: the running total of a summed field (GlobalVariable1.CallABCAnalysis).
Partial Public Class Investigate3Tests

    ''' <summary>A sum field with fractional amounts (100.4, 50.4, 20.4, 10.4), with or without an analysis field: the
    ''' CumulativeTotal column of the three classes keeps the decimals (100.4, 150.8, 171.2, 181.6) instead of rounding
    ''' at every step (100, 150, 170, 180).</summary>
    <Theory>
    <InlineData(Nothing)>
    <InlineData("Party")>
    Public Sub Mnu_ABCAnalysis_FractionalSumsKeepTheirRunningTotal(analysis As String)
        Dim totals As New List(Of String)
        Dim a = Run({New Object() {"Party", "Amount"}, New Object() {"Acme", 100.4}, New Object() {"Bolt", 50.4},
                     New Object() {"Core", 20.4}, New Object() {"Dove", 10.4}},
                    "Mnu_ABCAnalysis",
                    Sub(f)
                        If analysis IsNot Nothing Then Pick(AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField"), analysis)
                        Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField"), "Amount")
                        Click(f, "Btn_OK")
                    End Sub,
                    Sub(f)
                        For Each name In {"DataGridView1", "DataGridView2", "DataGridView3"}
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

    ''' <summary>Sum of Pri/Sec Fields (Qty times Price per Qty value: 100.4, 50.4, 20.4, 10.4): the running total
    ''' keeps the decimals too (GlobalVariable1.SumCallABCAnalysis).</summary>
    <Fact>
    Public Sub Mnu_ABCAnalysis_TwoFieldsFractionalSumsKeepTheirRunningTotal()
        Dim totals As New List(Of String)
        Dim a = Run({New Object() {"Party", "Qty", "Price"}, New Object() {"Acme", 1, 100.4}, New Object() {"Bolt", 2, 25.2},
                     New Object() {"Core", 3, 6.8}, New Object() {"Dove", 4, 2.6}},
                    "Mnu_ABCAnalysis",
                    Sub(f)
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField"), "Party")
                        AddIn.Ctl(Of RadioButton)(f, "Rb_Sum2Flds").Checked = True
                        Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField"), "Qty")
                        Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SecondaryField"), "Price")
                        Click(f, "Btn_OK")
                    End Sub,
                    Sub(f)
                        For Each name In {"DataGridView1", "DataGridView2", "DataGridView3"}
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

    ''' <summary>An analysis field with a sum of fractional amounts (single field: Amount 100.4, 50.4, 20.4, 10.4 per party;
    ''' sum of two fields: Qty times Price, the same sums per Qty): the Sum column of the three classes keeps the
    ''' decimals (100.4, 50.4, 20.4, 10.4) instead of showing them rounded (100, 50, 20, 10).</summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub Mnu_ABCAnalysis_FractionalSumsKeepTheirSumColumn(twoFields As Boolean)
        Dim sums As New List(Of String)
        Dim rows = If(twoFields,
                      {New Object() {"Party", "Qty", "Price"}, New Object() {"Acme", 1, 100.4}, New Object() {"Bolt", 2, 25.2},
                       New Object() {"Core", 3, 6.8}, New Object() {"Dove", 4, 2.6}},
                      {New Object() {"Party", "Amount"}, New Object() {"Acme", 100.4}, New Object() {"Bolt", 50.4},
                       New Object() {"Core", 20.4}, New Object() {"Dove", 10.4}})
        Dim a = Run(rows, "Mnu_ABCAnalysis",
                    Sub(f)
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField"), "Party")
                        If twoFields Then AddIn.Ctl(Of RadioButton)(f, "Rb_Sum2Flds").Checked = True
                        Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField"), If(twoFields, "Qty", "Amount"))
                        If twoFields Then Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SecondaryField"), "Price")
                        Click(f, "Btn_OK")
                    End Sub,
                    Sub(f)
                        For Each name In {"DataGridView1", "DataGridView2", "DataGridView3"}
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
