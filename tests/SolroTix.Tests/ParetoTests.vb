Imports System.Windows.Forms
Imports Xunit

' Pareto Analysis (single field and sum of two fields): faults of its split and of its queries.
Partial Public Class Investigate3Tests
    ''' <summary>Fills the Pareto form, then clicks OK after the answer returns (so its message boxes are answered too).</summary>
    Private Shared Function Ask(analysis As String, summary As String, Optional secondary As String = Nothing,
                                Optional group As String = Nothing, Optional condition As String = Nothing) As Action(Of Form)
        Return Sub(f)
                   If secondary IsNot Nothing Then AddIn.Ctl(Of RadioButton)(f, "Rb_Sum2Flds").Checked = True
                   AddIn.Ctl(Of RadioButton)(f, "Rb_Summary").Checked = True
                   Pick(AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField"), analysis)
                   Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField"), summary)
                   If secondary IsNot Nothing Then Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SecondaryFld"), secondary)
                   If group IsNot Nothing Then AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstGrpSelFlds"), group)
                   If condition IsNot Nothing Then AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = condition
                   f.BeginInvoke(New Action(Sub()
                                                AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                If Not f.IsDisposed AndAlso f.Visible Then f.Close()
                                            End Sub))
               End Sub
    End Function

    ''' <summary>The two Pareto tables of the result form, each as "cell0:cell3" rows joined by commas.</summary>
    Private Shared Function ReadSplit(cats As List(Of String)) As Action(Of Form)
        Return Sub(f)
                   For Each name In {"DataGridView1", "DataGridView2"}
                       Dim g = AddIn.Ctl(Of DataGridView)(f, name)
                       cats.Add(String.Join(",", g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
                           Select(Function(r) r.Cells(0).Value & ":" & r.Cells(3).Value)))
                   Next
                   f.Close()
               End Sub
    End Function

    ' Sum field only, grouped by Region: the amounts 500, 300, 100, 60, 40 are 50, 30, 10, 6, 4 % of 1000, so the 80 %
    ' table takes 500 and 300 (the row that reaches 80 included). Column 3 is the Sum column here (Region moves the
    ' percentage to column 4).
    <Fact>
    Public Sub Mnu_ParetoAnalysis_SumFieldGroupedSplitsByPercentage()
        Dim cats As New List(Of String)
        Dim a = Run({New Object() {"Region", "Amount"}, New Object() {"North", 500}, New Object() {"South", 300},
                     New Object() {"North", 100}, New Object() {"South", 60}, New Object() {"North", 40}},
                    "Mnu_ParetoAnalysis", Ask("None", "Amount", group:="Region"), ReadSplit(cats))
        Assert.True(cats.Count = 2, String.Join("|", a.Messages))
        Assert.Equal({"500:500,300:300", "100:100,60:60,40:40"}, cats)
    End Sub

    ' Summary with a condition: only Amount > 50 counts (Acme 100, Bolt 250 + 60, total 410), so Acme sums 100, not 140,
    ' and Core is left out; Bolt (75.6 %) and Acme reach 80 % together.
    <Fact>
    Public Sub Mnu_ParetoAnalysis_SummaryKeepsTheCondition()
        Dim cats As New List(Of String)
        Dim a = Run({New Object() {"Party", "Amount"}, New Object() {"Acme", 100}, New Object() {"Acme", 40},
                     New Object() {"Bolt", 250}, New Object() {"Bolt", 60}, New Object() {"Core", 10}},
                    "Mnu_ParetoAnalysis", Ask("Party", "Amount", condition:="Amount > 50"), ReadSplit(cats))
        Assert.True(cats.Count = 2, String.Join("|", a.Messages))
        Assert.Equal({"Bolt:310,Acme:100", ""}, cats)
    End Sub

    ' Sum of two fields, summary: the rows go in falling order of Qty * Price (500, 100, 10 of 610), so the 80 % table
    ' holds the Qty 50 row alone (82 %); ordered by Price alone (100, 10, 5) the Qty 1 row would come first.
    <Fact>
    Public Sub Mnu_ParetoAnalysis_TwoFieldsOrdersByTheProduct()
        Dim cats As New List(Of String)
        Dim a = Run({New Object() {"Party", "Qty", "Price"}, New Object() {"Acme", 1, 100}, New Object() {"Bolt", 50, 10},
                     New Object() {"Core", 2, 5}},
                    "Mnu_ParetoAnalysis", Ask("Party", "Qty", secondary:="Price"), ReadSplit(cats))
        Assert.True(cats.Count = 2, String.Join("|", a.Messages))
        Assert.Equal({"50:500", "1:100,2:10"}, cats)
    End Sub


    ' The analysis field first chosen (Region) and then changed to Party is offered again as a field to display: ticked,
    ' it is shown beside each party of the split.
    <Fact>
    Public Sub Mnu_ParetoAnalysis_AnalysisFieldChosenThenChanged_CanBeDisplayed()
        Dim lines As New List(Of String)
        Dim a = Run({New Object() {"Party", "Region", "Amount"}, New Object() {"Acme", "North", 500}, New Object() {"Bolt", "South", 300},
                     New Object() {"Core", "North", 100}, New Object() {"Dyne", "South", 60}, New Object() {"Eon", "North", 40}},
                    "Mnu_ParetoAnalysis",
                    Sub(f)
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField"), "Region")
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField"), "Party")
                        Pick(AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField"), "Amount")
                        AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_AddFieldsToDisplay"), "Region")
                        Click(f, "Btn_OK")
                    End Sub, ReadGrid(lines))
        Assert.True(lines.Count > 0, String.Join("|", a.Messages))
        Assert.Equal({"Party|Count_Party|Percentage_Party|Sum_Amount|Percentage_Amount|Region|CumulativeTotal|CumulativePercentage",
                      "Acme|1|20|500|50|North|500|50", "Bolt|1|20|300|30|South|800|80"}, lines)
    End Sub


    ' A sum field with a fractional total (460.5) under a culture with a decimal comma: the total goes into the
    ' percentage query as 460.5, so the run gives its tables (250, 100.5, 60 reach 80 %; 40 and 10 remain).
    <Fact>
    Public Sub Mnu_ParetoAnalysis_FractionalTotalUnderADecimalComma()
        Dim was = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Dim cats As New List(Of String)
            Dim a = Run({New Object() {"Party", "Amount"}, New Object() {"Acme", 100.5}, New Object() {"Acme", 40},
                         New Object() {"Bolt", 250}, New Object() {"Bolt", 60}, New Object() {"Core", 10}},
                        "Mnu_ParetoAnalysis", Ask("None", "Amount"), ReadSplit(cats))
            Assert.True(cats.Count = 2, String.Join("|", a.Messages))
            Assert.Equal({3, 2}, cats.Select(Function(c) c.Count(Function(ch) ch = ":"c)))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = was
        End Try
    End Sub
End Class
