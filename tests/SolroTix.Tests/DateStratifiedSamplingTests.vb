Imports System.Windows.Forms
Imports Xunit

Partial Public Class SamplingTests
    ''' <summary>Date stratification with a condition: the rows the condition leaves out are in no band, the outer ones
    ''' included, and the percentages are of the rows it keeps.</summary>
    <Fact>
    Public Sub Mnu_Sampl_SatDateB_WithACondition_LeavesTheOtherRowsOutOfTheOuterBandsToo()
        Dim a = Book()
        Dim got As List(Of String()) = Nothing
        a.Press("Mnu_Sampl_SatDateB", Then_("FrmStratifiedRandomDate",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboDateStratFieldToStrat").SelectedItem = "Posted"
                    AddIn.Ctl(Of ComboBox)(f, "cboDateStratPeriodType").SelectedItem = "Days"
                    AddIn.Ctl(Of DateTimePicker)(f, "DateStratMinVal").Value = #2024-01-03#
                    AddIn.Ctl(Of DateTimePicker)(f, "DateStratMaxVal").Value = #2024-01-08#
                    AddIn.Ctl(Of TextBox)(f, "txtResultIncVal").Text = "2"
                    AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                    AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = "[Amount] >= 500"
                    Click(f, "buttonOk")
                End Sub, "FrmNavigate",
                Sub(f) got = Rows(f)))
        Assert.True(got IsNot Nothing, String.Join("|", a.Messages) & Failure)
        ' The condition keeps 500..1000 (5-10 January, 6 rows, 4500): none before the 3rd, 500 in 3-5 January,
        ' 600 and 700 in 6-7 January, 800 on the 8th, 900 and 1000 after it.
        Assert.Equal({"Upper Bound|2|33.33|1900|42.22", "Strata 1 >=03 January 2024 - <= 05 January 2024|1|16.67|500|11.11",
                      "Strata 2 >=06 January 2024 - <= 07 January 2024|2|33.33|1300|28.89", "Strata 3 >=08 January 2024 - <= 08 January 2024|1|16.67|800|17.78"},
                     got.Select(Function(r) String.Join("|", r.Select(Function(c) If(IsNumeric(c), Math.Round(CDbl(c), 2).ToString(Globalization.CultureInfo.InvariantCulture), c)))).ToArray())
    End Sub

    ''' <summary>Date stratification of amounts with cents: the value percentages are of the exact total, here 0.4.</summary>
    <Fact>
    Public Sub Mnu_Sampl_SatDateB_AmountsWithCents_GiveTheValuePercentagesOfTheExactTotal()
        Dim data As New List(Of Object()) From {New Object() {"Party", "Amount", "Posted"}}
        For i = 1 To 10
            data.Add(New Object() {"P" & i, 0.04, New Date(2024, 1, i)})
        Next
        Dim a = Settled(New AddIn(data.ToArray()))
        Dim got As List(Of String()) = Nothing
        a.Press("Mnu_Sampl_SatDateB", Then_("FrmStratifiedRandomDate",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboDateStratFieldToStrat").SelectedItem = "Posted"
                    AddIn.Ctl(Of ComboBox)(f, "cboDateStratPeriodType").SelectedItem = "Days"
                    AddIn.Ctl(Of DateTimePicker)(f, "DateStratMinVal").Value = #2024-01-01#
                    AddIn.Ctl(Of DateTimePicker)(f, "DateStratMaxVal").Value = #2024-01-10#
                    AddIn.Ctl(Of TextBox)(f, "txtResultIncVal").Text = "5"
                    AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                    Click(f, "buttonOk")
                End Sub, "FrmNavigate",
                Sub(f) got = Rows(f)))
        Assert.True(got IsNot Nothing, String.Join("|", a.Messages) & Failure)
        ' 1-6 January: 6 rows, 0.24 of 0.4; 7-10 January: 4 rows, 0.16.
        Assert.Equal({"Strata 1 >=01 January 2024 - <= 06 January 2024|6|60|0.24|60",
                      "Strata 2 >=07 January 2024 - <= 10 January 2024|4|40|0.16|40"},
                     got.Select(Function(r) String.Join("|", r.Select(Function(c) If(IsNumeric(c), Math.Round(CDbl(c), 2).ToString(Globalization.CultureInfo.InvariantCulture), c)))).ToArray())
    End Sub

    ''' <summary>Days from 1 to 9 January by 4, a range of whole increments: Fill lays 1-5 and 6-9 January and no third
    ''' band that starts after the last date.</summary>
    <Fact>
    Public Sub Mnu_Sampl_SatDateB_RangeOfWholeIncrements_FillsNoBandPastTheLastDate()
        Dim a = Book()
        Dim bands As New List(Of String)
        a.Press("Mnu_Sampl_SatDateB", OnlyTo("FrmStratifiedRandomDate",
                Sub(f)
                    AddIn.Ctl(Of ComboBox)(f, "cboDateStratFieldToStrat").SelectedItem = "Posted"
                    AddIn.Ctl(Of ComboBox)(f, "cboDateStratPeriodType").SelectedItem = "Days"
                    AddIn.Ctl(Of DateTimePicker)(f, "DateStratMinVal").Value = #2024-01-01#
                    AddIn.Ctl(Of DateTimePicker)(f, "DateStratMaxVal").Value = #2024-01-09#
                    AddIn.Ctl(Of TextBox)(f, "txtResultIncVal").Text = "4"
                    AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                    For Each row As DataGridViewRow In AddIn.Ctl(Of DataGridView)(f, "dgIntervals").Rows
                        If Not row.IsNewRow Then bands.Add(row.Cells(0).Value & " - " & row.Cells(1).Value)
                    Next
                    f.Close()
                End Sub))
        Assert.Equal({"01 January 2024 - 05 January 2024", "06 January 2024 - 09 January 2024"}, bands.ToArray())
    End Sub
End Class
