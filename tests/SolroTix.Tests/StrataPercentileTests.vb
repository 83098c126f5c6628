Imports System.Windows.Forms
Imports Xunit

''' <summary>Strata and Percentile analysis: faults of their queries, run from the ribbon.</summary>
Public Class StrataPercentileTests

    ''' <summary>Clicks the button once the harness's answer has returned, then closes the form if the job left it open.</summary>
    Private Shared Sub Click(f As Form, name As String)
        f.BeginInvoke(New Action(Sub()
                                     AddIn.Ctl(Of Button)(f, name).PerformClick()
                                     If f.Visible Then f.Close()
                                 End Sub))
    End Sub

    Private Shared Function Row(ws As Object, r As Integer, cols As Integer) As String
        Return String.Join("|", Enumerable.Range(1, cols).Select(Function(c) CStr(ws.Cells(r, c).Value)))
    End Function

    ''' <summary>Amounts 100, 250, 40, 1000, 60 and one blank, in strata of 500 from 0 to 1000: the blank row is one of six, and its
    ''' stratum shows that share of the rows.</summary>
    <Fact>
    Public Sub Mnu_StrataAnalysis_ABlankAmount_GetsItsShareOfTheRows()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 100}, {"Bolt", 250}, {"Acme", 40}, {"Core", 1000}, {"Bolt", 60}, {"Dyne", Nothing})
        ' The first press on a new AddIn may find no workbook path and show nothing: it is pressed again (as in Investigate1Tests).
        Dim answered = False
        For i = 1 To 3
            a.Press("Mnu_StrataAnalysis", Sub(f)
                                              answered = True
                                              AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cboFieldToStratify"), "Amount")
                                              AddIn.Ctl(Of TextBox)(f, "txtResultMinValue").Text = "0"
                                              AddIn.Ctl(Of TextBox)(f, "txtResultMaxValue").Text = "1000"
                                              AddIn.Ctl(Of TextBox)(f, "txtResultIncrementValue").Text = "500"
                                              AddIn.Ctl(Of Button)(f, "buttonFill").PerformClick()
                                              Click(f, "buttonOk")
                                          End Sub)
            If answered OrElse a.Messages.Count > 0 Then Exit For
        Next
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("Strata_Analysis_RowWise")
        Assert.Equal("Strata Blanks|1|16.6666666666667", Row(ws, 4, 3))
    End Sub

    ''' <summary>Runs Percentile (Summary) on the analysis and summary fields under the culture and condition, grouped by
    ''' Party (with a summary field the query groups by the group field); the rows of the All tab (Nothing if it does not show).</summary>
    Private Shared Function PercentileAll(a As AddIn, analysis As String, summary As String, condition As String, culture As String) As List(Of String)
        Dim shown As List(Of String) = Nothing
        Dim was = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(culture)
        Dim answer As Action(Of Form) =
            Sub(f)
                Select Case f.GetType().Name
                    Case "Frm_PercentileAnalysisData"
                        AddIn.Ctl(Of ComboBox)(f, "cboAnalysisField").SelectedItem = analysis
                        AddIn.Ctl(Of ComboBox)(f, "Cbo_SummaryField").SelectedItem = summary
                        AddIn.Ctl(Of RadioButton)(f, "Rb_Summary").Checked = True
                        AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = condition
                        AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstGrpSelFlds"), "Party")
                        Click(f, "Btn_OK")
                    Case "Frm_PercAnalysisResultData"
                        Dim g = AddIn.Ctl(Of DataGridView)(f, "DataGridView11")
                        shown = g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value, Globalization.CultureInfo.InvariantCulture)))).ToList()
                        f.Close()
                    Case "Form" ' the wait window
                    Case Else
                        f.Close()
                End Select
            End Sub
        Try
            a.Press("Mnu_Percentile", Enumerable.Repeat(answer, 12).ToArray())
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = was
        End Try
        Return shown
    End Function

    ''' <summary>Ten rows: Acme 10, 30, 70, 100; Bolt 20, 50, 90; Cyan 40, 60; Dyne 80.</summary>
    Private Shared Function Book10() As AddIn
        Return New AddIn({"Party", "Amount"}, {"Acme", 10}, {"Bolt", 20}, {"Acme", 30}, {"Cyan", 40}, {"Bolt", 50}, {"Cyan", 60}, {"Acme", 70},
                         {"Dyne", 80}, {"Bolt", 90}, {"Acme", 100})
    End Function

    ''' <summary>Summary under the condition Amount > 20: only the eight rows it keeps are counted and summed.</summary>
    <Fact>
    Public Sub Mnu_Percentile_SummaryUnderACondition_CountsOnlyTheRowsItKeeps()
        Dim a = Book10()
        ' Acme 30, 70, 100 (3 of 8 rows, 200 of 520); Bolt 50, 90; Cyan 40, 60; Dyne 80.
        Assert.Equal({"Acme|3|37.5|200|38.4615384615385", "Bolt|2|25|140|26.9230769230769", "Cyan|2|25|100|19.2307692307692", "Dyne|1|12.5|80|15.3846153846154"},
                     PercentileAll(a, "Party", "Amount", "Amount > 20", "en-US"))
    End Sub

    ''' <summary>Summary field only, with cents, under a locale whose decimal separator is a comma.</summary>
    <Fact>
    Public Sub Mnu_Percentile_OfASummaryFieldWithCentsUnderACommaLocale_SharesTheTotal()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 10.5}, {"Bolt", 20.25}, {"Cyan", 30.5}, {"Dyne", 40.25})
        ' Shares of the total 101.5.
        Assert.Equal({"40.25|1|40.25|39.6551724137931", "30.5|1|30.5|30.0492610837438", "20.25|1|20.25|19.9507389162562", "10.5|1|10.5|10.3448275862069"},
                     PercentileAll(a, "None", "Amount", "", "de-DE"))
        Assert.Empty(a.Messages)
    End Sub
End Class
