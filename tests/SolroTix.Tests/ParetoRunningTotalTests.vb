Imports System.Windows.Forms
Imports Xunit

' Pareto Analysis: the running total of a summed field (GlobalVariable1.CallParetoAnalysis).
Partial Public Class Investigate3Tests

    ''' <summary>A sum field with fractional amounts (100.4, 50.4, 20.4, 10.4), with or without an analysis field: the
    ''' CumulativeTotal column keeps the decimals (100.4, 150.8 | 171.2, 181.6) instead of rounding at every step
    ''' (100, 150 | 170, 180).</summary>
    <Theory>
    <InlineData("None")>
    <InlineData("Party")>
    Public Sub Mnu_ParetoAnalysis_FractionalSumsKeepTheirRunningTotal(analysis As String)
        Dim totals As New List(Of String)
        Dim a = Run({New Object() {"Party", "Amount"}, New Object() {"Acme", 100.4}, New Object() {"Bolt", 50.4},
                     New Object() {"Core", 20.4}, New Object() {"Dove", 10.4}},
                    "Mnu_ParetoAnalysis", Ask(analysis, "Amount"),
                    Sub(f)
                        For Each name In {"DataGridView1", "DataGridView2"}
                            Dim g = AddIn.Ctl(Of DataGridView)(f, name)
                            Dim col = g.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.HeaderText = "CumulativeTotal").Index
                            totals.Add(String.Join(",", g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
                                Select(Function(r) Convert.ToDecimal(r.Cells(col).Value).ToString(Globalization.CultureInfo.InvariantCulture))))
                        Next
                        f.Close()
                    End Sub)
        Assert.True(totals.Count = 2, String.Join("|", a.Messages))
        Assert.Equal({"100.4,150.8", "171.2,181.6"}, totals)
    End Sub

    ''' <summary>Sum of two fields (Qty times Price, fractional): the running total keeps the decimals too
    ''' (GlobalVariable1.Two_CallParetoAnalysis).</summary>
    <Fact>
    Public Sub Mnu_ParetoAnalysis_TwoFieldsFractionalSumsKeepTheirRunningTotal()
        Dim totals As New List(Of String)
        Dim a = Run({New Object() {"Party", "Qty", "Price"}, New Object() {"Acme", 1, 100.4}, New Object() {"Bolt", 1, 50.4},
                     New Object() {"Core", 1, 20.4}, New Object() {"Dove", 1, 10.4}},
                    "Mnu_ParetoAnalysis", Ask("Party", "Qty", secondary:="Price"),
                    Sub(f)
                        For Each name In {"DataGridView1", "DataGridView2"}
                            Dim g = AddIn.Ctl(Of DataGridView)(f, name)
                            Dim col = g.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.HeaderText = "CumulativeTotal").Index
                            totals.Add(String.Join(",", g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
                                Select(Function(r) Convert.ToDecimal(r.Cells(col).Value).ToString(Globalization.CultureInfo.InvariantCulture))))
                        Next
                        f.Close()
                    End Sub)
        Assert.True(totals.Count = 2, String.Join("|", a.Messages))
        Assert.Equal({"100.4,150.8", "171.2,181.6"}, totals)
    End Sub

    ''' <summary>An analysis field with a sum of fractional amounts (single field: Amount 100.4, 50.4, 20.4, 10.4 per party;
    ''' sum of two fields: Qty 1 times Price, the same sums): the Sum column of both tables keeps the decimals
    ''' (100.4, 50.4 | 20.4, 10.4) instead of showing them rounded (100, 50 | 20, 10).</summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub Mnu_ParetoAnalysis_FractionalSumsKeepTheirSumColumn(twoFields As Boolean)
        Dim sums As New List(Of String)
        Dim rows = If(twoFields,
                      {New Object() {"Party", "Qty", "Price"}, New Object() {"Acme", 1, 100.4}, New Object() {"Bolt", 1, 50.4},
                       New Object() {"Core", 1, 20.4}, New Object() {"Dove", 1, 10.4}},
                      {New Object() {"Party", "Amount"}, New Object() {"Acme", 100.4}, New Object() {"Bolt", 50.4},
                       New Object() {"Core", 20.4}, New Object() {"Dove", 10.4}})
        Dim a = Run(rows, "Mnu_ParetoAnalysis", If(twoFields, Ask("Party", "Qty", secondary:="Price"), Ask("Party", "Amount")),
                    Sub(f)
                        For Each name In {"DataGridView1", "DataGridView2"}
                            Dim g = AddIn.Ctl(Of DataGridView)(f, name)
                            Dim col = g.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.HeaderText.StartsWith("Sum_")).Index
                            sums.Add(String.Join(",", g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
                                Select(Function(r) Convert.ToDecimal(r.Cells(col).Value).ToString(Globalization.CultureInfo.InvariantCulture))))
                        Next
                        f.Close()
                    End Sub)
        Assert.True(sums.Count = 2, String.Join("|", a.Messages))
        Assert.Equal({"100.4,50.4", "20.4,10.4"}, sums)
    End Sub
End Class
