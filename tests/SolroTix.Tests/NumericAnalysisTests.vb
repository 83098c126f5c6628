Imports System.Windows.Forms
Imports Xunit

Partial Public Class Investigate4Tests
    ''' <summary>Analysis - Numeric (Search and Run) grouped by Party, in its result form under a locale whose decimal
    ''' separator is a comma: a double-click on Acme's row of amount 10.5 drills down to that record, with no message.</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_NumericAnalysisGroupedUnderACommaLocale_DoubleClickOnADecimalAmount_DrillsDown()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 10.5}, {"Bolt", 20.25}, {"Acme", 30})
        Dim drilled As List(Of String) = Nothing
        Dim was = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            a.Messages.AddRange(a.RunFromSearch("Numeric",
                Sub(f)
                    Select Case f.Name
                        Case "Frm_NumericAnalysis"
                            Pick(AddIn.Ctl(Of ComboBox)(f, "cboFieldToStratify"), "Amount")
                            Pick(AddIn.Ctl(Of ComboBox)(f, "cboFieldToTotal"), "Amount")
                            AddIn.Ctl(Of TextBox)(f, "txtResultMinValue").Text = "0"
                            AddIn.Ctl(Of TextBox)(f, "txtResultMaxValue").Text = "99"
                            AddIn.Ctl(Of TextBox)(f, "txtResultIncrementValue").Text = "100"
                            AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                            AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstGrpSelFlds"), "Party")
                            AddIn.Ctl(Of RadioButton)(f, "Rb_ResultForm").Checked = True
                            Click(f, "buttonOk")
                        Case "Frm_NumericAnalysisResult"
                            Dim g = AddIn.Ctl(Of DataGridView)(f, "DataGridView1")
                            Dim r = g.Rows.Cast(Of DataGridViewRow)().First(Function(x) Not x.IsNewRow AndAlso CDbl(x.Cells(1).Value) = 10.5)
                            g.CurrentCell = r.Cells(0)
                            g.GetType().GetMethod("OnCellDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(g, {New DataGridViewCellEventArgs(0, r.Index)})
                            f.Close()
                        Case "FrmDrillDownResult"
                            drilled = Cells(AddIn.Ctl(Of DataGridView)(f, "DataGridView1"))
                            f.Close()
                        Case Else
                            f.Close()
                    End Select
                End Sub, "Analysis"))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = was
        End Try
        Assert.True(drilled IsNot Nothing, String.Join(" / ", a.Messages))
        Assert.Equal({"Acme|10.5"}, drilled)
        Assert.Empty(a.Messages)
    End Sub

    ''' <summary>Analysis - Numeric (Search and Run) with statistics, over amounts that cancel (Acme -100, Dyne 100): each
    ''' amount share of the zero total is 0, not -Infinity / Infinity, and the empty strata with their 0 / 0 = NaN are hidden.</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_NumericAnalysisWithStatisticsWhoseAmountsCancel_GivesAZeroAmountShare()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", -100}, {"Dyne", 100})
        Dim stats As List(Of String) = Nothing
        a.Messages.AddRange(a.RunFromSearch("Numeric",
            Sub(f)
                Select Case f.Name
                    Case "Frm_NumericAnalysis"
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cboFieldToStratify"), "Amount")
                        Pick(AddIn.Ctl(Of ComboBox)(f, "cboFieldToTotal"), "Amount")
                        AddIn.Ctl(Of TextBox)(f, "txtResultMinValue").Text = "-100"
                        AddIn.Ctl(Of TextBox)(f, "txtResultMaxValue").Text = "100"
                        AddIn.Ctl(Of TextBox)(f, "txtResultIncrementValue").Text = "101"
                        AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                        AddIn.Ctl(Of CheckBox)(f, "Chk_Statistics").Checked = True
                        AddIn.Ctl(Of RadioButton)(f, "Rb_ResultForm").Checked = True
                        Click(f, "buttonOk")
                    Case "Frm_NumericAnalysisResult"
                        stats = Cells(AddIn.Ctl(Of DataGridView)(f, "DataGridView11"))
                        f.Close()
                    Case Else
                        f.Close()
                End Select
            End Sub, "Analysis"))
        Assert.True(stats IsNot Nothing, String.Join(" / ", a.Messages))
        Assert.Equal({"Strata-1|1|50|-100|0", "Strata-2|1|50|100|0", "Strata-All|2|100|0|0"}, stats)
    End Sub

    ''' <summary>Analysis - Date (Search and Run): the user picks the date field, then "None", then the date field again:
    ''' "None" looks up no dates (no query on a field named None that throws out of the list's handler), and the analysis
    ''' then runs and shows its strata.</summary>
    <Fact>
    Public Sub Mnu_SearchAndRun_DateAnalysis_PickingNoneAfterAField_ThrowsNothingAndTheAnalysisRuns()
        Dim a As New AddIn({"Party", "Amount", "Posted"}, {"Acme", 100, #2024-01-05#}, {"Bolt", 50, #2024-02-05#}, {"Acme", 25, #2024-03-05#})
        Dim errors As New List(Of String)
        Dim all As List(Of String) = Nothing
        a.Messages.AddRange(a.RunFromSearch("Date",
            Sub(f)
                Select Case f.Name
                    Case "Frm_DateAnalysis"
                        Dim strat = AddIn.Ctl(Of ComboBox)(f, "cboDateStratFieldToStrat")
                        For Each field In {"Posted", "None", "Posted"}
                            Try
                                strat.SelectedItem = field
                            Catch ex As Exception
                                errors.Add(field & ": " & ex.Message)
                            End Try
                        Next
                        AddIn.Ctl(Of ComboBox)(f, "cboDateStratFieldToTotal").SelectedItem = "Amount"
                        AddIn.Ctl(Of DateTimePicker)(f, "DateStratMinVal").Value = #2024-01-01#
                        AddIn.Ctl(Of DateTimePicker)(f, "DateStratMaxVal").Value = #2024-03-31#
                        AddIn.Ctl(Of ComboBox)(f, "cboDateStratPeriodType").SelectedItem = "Months"
                        AddIn.Ctl(Of TextBox)(f, "txtResultIncVal").Text = "1"
                        AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                        Click(f, "buttonOk")
                    Case "Frm_DateAnalysisResult"
                        all = Cells(AddIn.Ctl(Of DataGridView)(f, "DataGridView10"))
                        f.Close()
                    Case Else
                        f.Close()
                End Select
            End Sub, "Analysis"))
        Assert.Empty(errors)
        Assert.True(all IsNot Nothing, String.Join(" / ", a.Messages))
        Assert.Equal(3, all.Count)
    End Sub
End Class
