Imports System.Windows.Forms
Imports Xunit

''' <summary>Column statistics (Profile and Sampling groups), run from the ribbon through the add-in's own code.</summary>
Public Class StatisticsTests

    ''' <summary>Five rows: amounts 10, -4, 0, 30 and one blank; dates on a Fri, Mon, Tue, Sat and Wed of early 2024.</summary>
    Private Shared Function Book() As AddIn
        Dim a As New AddIn({"Party", "Amount", "Booked"}, {"Acme", 10, #2024-01-05#}, {"Bolt", -4, #2024-02-05#},
                         {"Acme", 0, #2024-03-05#}, {"Cyan", 30, #2024-03-09#}, {"Dyne", Nothing, #2024-04-10#})
        ' The add-in's start-up work is let end before the first button.
        Dim until = Date.Now.AddSeconds(3)
        While Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        Return a
    End Function

    ''' <summary>Answers the forms the job opens in order (the wait window, a plain Form, is skipped; forms left over are
    ''' closed).</summary>
    Private Shared Function Answers(ParamArray acts As Action(Of Form)()) As Action(Of Form)()
        Dim queue As New Queue(Of Action(Of Form))(acts)
        Dim one As Action(Of Form) = Sub(f)
                                         If f.GetType() Is GetType(Form) Then Return ' the wait window
                                         If queue.Count > 0 Then queue.Dequeue()(f) Else f.Close()
                                     End Sub
        Return Enumerable.Repeat(one, 12).ToArray()
    End Function

    ''' <summary>Presses the button once the harness's answer has returned, so the forms the click opens are answered too.</summary>
    Private Shared Sub Click(f As Form, button As String)
        f.BeginInvoke(New Action(Sub()
                                     AddIn.Ctl(Of Button)(f, button).PerformClick()
                                     If f.Visible Then f.Close()
                                 End Sub))
    End Sub

    ''' <summary>Runs the action once the result form's Load is over: its fill loops call DoEvents, so an answer could
    ''' otherwise come while the grids are half built. Load ends by setting GFName.</summary>
    Private Shared Function WhenLoaded(act As Action(Of Form)) As Action(Of Form)
        SolroTix.GlobalVariable1.GFName = Nothing
        Return Sub(f)
                   Dim started = 0
                   Dim idle As EventHandler = Nothing
                   idle = Sub(s, e)
                              If SolroTix.GlobalVariable1.GFName <> "FieldStatistics" OrElse Threading.Interlocked.Exchange(started, 1) = 1 Then Return
                              RemoveHandler Application.Idle, idle
                              f.BeginInvoke(New Action(Sub()
                                                           Try
                                                               act(f)
                                                           Finally
                                                               If f.Visible Then f.Close()
                                                           End Try
                                                       End Sub))
                          End Sub
                   AddHandler Application.Idle, idle
               End Sub
    End Function

    ''' <summary>The grid's column names and rows as "cell|cell|..." lines.</summary>
    Private Shared Function GridRows(f As Form, name As String) As List(Of String)
        Dim g = AddIn.Ctl(Of DataGridView)(f, name)
        Dim lines As New List(Of String) From {String.Join("|", g.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.Name))}
        lines.AddRange(g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
            Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value)))))
        Return lines
    End Function

    Private Shared Sub Check(f As Form, ParamArray boxes As String())
        For Each b In boxes
            AddIn.Ctl(Of CheckBox)(f, b).Checked = True
        Next
    End Sub

    <Fact>
    Public Sub Mnu_Statistics_GivesNumberDateAndTextStatisticsOfTheTickedColumns()
        Dim a = Book()
        Dim num As List(Of String) = Nothing, dates As List(Of String) = Nothing, text As List(Of String) = Nothing
        a.Press("Mnu_Statistics", Answers(
                Sub(f)
                    Check(f, "cb_NTotalRows", "Chk_AvgAllRecords", "cb_NNumberPositive", "cb_NNumberZeroValue", "cb_NRange", "cb_NNetvalue", "Chk_DateFld", "Chk_CharacterFld")
                    Click(f, "btn_Ok")
                End Sub,
                WhenLoaded(Sub(f)
                               num = GridRows(f, "DataGridViewNumStat")
                               dates = GridRows(f, "DataGridViewDateStat")
                               text = GridRows(f, "DataGridViewCharStat")
                           End Sub)))
        Assert.True(num IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        ' Amount 10, -4, 0, 30 and a blank: averages, sums and counts as Access gives them; maximum, minimum and range
        ' are taken over the values above zero (30, 10, 20); the net value is positives plus negatives (40 - 4).
        Assert.Equal({"STATISTICS|Amount", "Average of Positive Records|20.00", "Average of Negative Records|-4.00",
                      "Average of All Records|9.00", "No. of Positive Records ==>>|2", "Total No. of Records|5",
                      "No. of Null Value Records ==>>|1", "No. of Zero Value Records ==>>|1", "Sum of Negative Records|-4.00",
                      "Sum of All Records|36.00", "Maximum Value ==>>|30.00", "Minimum Value ==>>|10.00", "Netvalue|36",
                      "Range|20.00"}, num)
        ' 5 Jan (Fri), 5 Feb (Mon), 5 Mar (Tue), 9 Mar (Sat), 10 Apr (Wed); the saved defaults tick these months and days.
        Assert.Equal({"STATISTICS|Booked", "Total No of Records|5", "Number of Null Value ==>>|0", "Earliest Date ==>>|05 Jan 2024",
                      "Latest Date ==>>|10 Apr 2024", "April ==>>|1", "October ==>>|0", "Monday ==>>|1", "Tuesday ==>>|1",
                      "Wednesday ==>>|1", "Thursday ==>>|0", "Friday ==>>|1"}, dates)
        Assert.Equal({"STATISTICS|Party", "Total No of Rows|5", "Number of Null Values ==>>|0", "Starting Value ==>>|Acme",
                      "Ending Value ==>>|Dyne"}, text)
    End Sub

    ''' <summary>Double-clicking the count of cells with an inconsistent formula shows the rows whose formula differs from
    ''' row 2's, then takes away the extract sheet and the filter and turns screen updating and alerts back on.</summary>
    <Fact>
    Public Sub Mnu_Statistics_InconsistentFormulaCount_ShowsTheDeviatingRowsAndTidiesUp()
        Dim a As New AddIn({"Qty", "Total"}, {1, 0}, {1, 0}, {1, 0})
        a.Sheet.Cells(2, 2).Formula = "=A2*2"
        a.Sheet.Cells(3, 2).Formula = "=A3*2"
        a.Sheet.Cells(4, 2).Formula = "=A4+2"
        Dim until = Date.Now.AddSeconds(3)
        While Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        Dim shown As List(Of String) = Nothing
        a.Press("Mnu_Statistics", Answers(
                Sub(f)
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Clb_Fields"), "Total")
                    Check(f, "Chk_InconsistentFormaula")
                    Click(f, "btn_Ok")
                End Sub,
                WhenLoaded(Sub(f)
                               Dim g = AddIn.Ctl(Of DataGridView)(f, "DataGridViewNumStat")
                               Dim r = g.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells(0).Value) = "No. of Cells with Inconsistent Formula ==>>")
                               g.CurrentCell = r.Cells("Total")
                               Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
                               g.GetType().GetMethod("OnCellDoubleClick", flags).Invoke(g, {New DataGridViewCellEventArgs(r.Cells("Total").ColumnIndex, r.Index)})
                           End Sub),
                Sub(f)
                    shown = GridRows(f, "DataGridView1")
                    f.Close()
                End Sub))
        Assert.True(shown IsNot Nothing, "no drill-down result; messages: " & String.Join(" / ", a.Messages))
        ' Row 4's formula (=A4+2) is the one that differs from row 2's (=A2*2).
        Assert.Equal({"Qty|Total", "1|3"}, shown)
        Dim wb = a.Excel.ActiveWorkbook
        Assert.Equal({"Sheet1"}, Enumerable.Range(1, CInt(wb.Worksheets.Count)).Select(Function(i) CStr(wb.Worksheets(i).Name)).ToArray())
        Assert.False(CBool(wb.Worksheets("Sheet1").AutoFilterMode))
        Assert.True(a.Excel.ScreenUpdating AndAlso a.Excel.DisplayAlerts)
    End Sub

    ''' <summary>A double-click on the text of a statistic (which raises both the cell's content double-click and its
    ''' double-click, as Windows does) opens its drill-down once, in the number, date and text grids.</summary>
    <Fact>
    Public Sub Mnu_Statistics_DoubleClickOnTheTextOfAStatistic_OpensItsDrillDownOnce()
        Dim a = Book()
        Dim opened As New List(Of String)
        Dim drill As Action(Of Form) = Sub(f)
                                           opened.Add(f.GetType().Name)
                                           f.Close()
                                       End Sub
        a.Press("Mnu_Statistics", Answers(
                Sub(f)
                    Check(f, "cb_NNumberPositive", "Chk_DateFld", "Chk_CharacterFld")
                    Click(f, "btn_Ok")
                End Sub,
                WhenLoaded(Sub(f)
                               For Each pick In {"DataGridViewNumStat|No. of Positive Records ==>>", "DataGridViewDateStat|Earliest Date ==>>", "DataGridViewCharStat|Starting Value ==>>"}
                                   Dim g = AddIn.Ctl(Of DataGridView)(f, pick.Split("|"c)(0))
                                   Dim r = g.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells(0).Value) = pick.Split("|"c)(1))
                                   g.CurrentCell = r.Cells(1)
                                   opened.Add(g.Name)
                                   For Each raise In {"OnCellContentDoubleClick", "OnCellDoubleClick"}
                                       g.GetType().GetMethod(raise, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(g, {New DataGridViewCellEventArgs(1, r.Index)})
                                   Next
                               Next
                           End Sub),
                drill, drill, drill, drill, drill, drill))
        Assert.Equal({"DataGridViewNumStat", "FrmDrillDownResult", "DataGridViewDateStat", "FrmDrillDownResult", "DataGridViewCharStat", "FrmDrillDownResult"}, opened)
    End Sub

    <Fact>
    Public Sub Mnu_Sampl_Statistics_OffersTheDrillableStatisticsOfTheChosenColumnForSampling()
        Dim a = Book()
        Dim num As List(Of String) = Nothing, columns As String = Nothing, sampling As List(Of String) = Nothing
        a.Press("Mnu_Sampl_Statistics", Answers(
                Sub(f)
                    Check(f, "cb_NNumberPositive")
                    Click(f, "btn_Ok")
                End Sub,
                WhenLoaded(Sub(f)
                               num = GridRows(f, "DataGridViewNumStat")
                               columns = String.Join(",", AddIn.Ctl(Of ComboBox)(f, "cb_SelectSamplingCol").Items.Cast(Of Object))
                               AddIn.Ctl(Of Button)(f, "btn_Sampling").PerformClick()
                           End Sub),
                Sub(f)
                    sampling = GridRows(f, "DataGridView1")
                    f.Close()
                End Sub))
        Assert.True(num IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        Assert.Equal({"STATISTICS|Amount", "Average of Positive Records|20.00", "Average of Negative Records|-4.00",
                      "No. of Positive Records ==>>|2", "No. of Null Value Records ==>>|1", "Sum of Negative Records|-4.00",
                      "Sum of All Records|36.00", "Maximum Value ==>>|30.00", "Minimum Value ==>>|10.00"}, num)
        Assert.Equal("Amount", columns)
        ' The rows that lead to records (==>>), except maximum and minimum, with a Sampling Size column to fill in.
        Assert.Equal({"STATISTICS|Amount|SamplingSize", "No. of Positive Records ==>>|2|", "No. of Null Value Records ==>>|1|"}, sampling)
    End Sub
    ''' <summary>A sampling size typed on a statistic row takes that many of the records the statistic's drill-down reads.</summary>
    <Fact>
    Public Sub Mnu_Sampl_Statistics_ExtractsTheSizedRecordsOfEachStatistic()
        Dim a = Book()
        Dim sample As List(Of String) = Nothing
        a.Press("Mnu_Sampl_Statistics", Answers(
                Sub(f)
                    Check(f, "cb_NNumberPositive", "cb_NNumberZeroValue")
                    Click(f, "btn_Ok")
                End Sub,
                WhenLoaded(Sub(f)
                               AddIn.Ctl(Of ComboBox)(f, "cb_SelectSamplingCol").SelectedItem = "Amount"
                               AddIn.Ctl(Of Button)(f, "btn_Sampling").PerformClick()
                           End Sub),
                Sub(f)
                    Dim g = AddIn.Ctl(Of DataGridView)(f, "DataGridView1")
                    g.Rows(0).Cells("SamplingSize").Value = "5" ' No. of Positive Records: more than its 2 records
                    g.Rows(1).Cells("SamplingSize").Value = "1" ' No. of Null Value Records
                    g.Rows(2).Cells("SamplingSize").Value = "1" ' No. of Zero Value Records
                    Click(f, "ExtractButton")
                End Sub,
                Sub(f)
                    sample = GridRows(f, "DataGridView1")
                    f.Close()
                End Sub))
        Assert.True(sample IsNot Nothing, "no extraction result; messages: " & String.Join(" / ", a.Messages))
        ' Positives are 10 (Acme) and 30 (Cyan); the blank amount is Dyne's, the zero one Acme's.
        Assert.Equal({"Acme|10", "Cyan|30", "Dyne|", "Acme|0"}, sample.Skip(1).Select(Function(r) String.Join("|", r.Split("|"c).Take(2))))
    End Sub

    ''' <summary>Clicking the date column's header on the extraction result counts its dates per month, also under a
    ''' locale whose month names are not English (de-DE).</summary>
    <Fact>
    Public Sub Mnu_Sampl_Statistics_DateHeaderOfTheExtractionCountsTheMonthsUnderAGermanLocale()
        Dim a = Book()
        Dim stat As String = Nothing
        Dim was = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            a.Press("Mnu_Sampl_Statistics", Answers(
                    Sub(f)
                        Check(f, "cb_NNumberPositive")
                        Click(f, "btn_Ok")
                    End Sub,
                    WhenLoaded(Sub(f)
                                   AddIn.Ctl(Of ComboBox)(f, "cb_SelectSamplingCol").SelectedItem = "Amount"
                                   AddIn.Ctl(Of Button)(f, "btn_Sampling").PerformClick()
                               End Sub),
                    Sub(f)
                        AddIn.Ctl(Of DataGridView)(f, "DataGridView1").Rows(0).Cells("SamplingSize").Value = "5" ' No. of Positive Records
                        Click(f, "ExtractButton")
                    End Sub,
                    Sub(f)
                        Dim g = AddIn.Ctl(Of DataGridView)(f, "DataGridView1")
                        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
                        Dim header As New DataGridViewCellMouseEventArgs(g.Columns("Booked").Index, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                        g.GetType().GetMethod("OnColumnHeaderMouseClick", flags).Invoke(g, {header})
                        stat = CType(f.GetType().GetProperty("lblRecords", flags).GetValue(f), ToolStripStatusLabel).Text
                        f.Close()
                    End Sub))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = was
        End Try
        Assert.True(stat IsNot Nothing, "no extraction result; messages: " & String.Join(" / ", a.Messages))
        ' The positive amounts are Acme's of 5 Jan and Cyan's of 9 Mar.
        Assert.Contains("Populations in Jan: 1    Feb:     March: 1    April: ", stat)
    End Sub

    ''' <summary>The null-value row of a date field samples the records whose date is blank; with the number type ticked
    ''' but no number field, the export still adds the date sheet.</summary>
    <Fact>
    Public Sub Statistics_BlankDates_AreSampledByTheNullRowAndExported()
        Dim a As New AddIn({"Party", "Booked"}, {"Acme", #2024-01-05#}, {"Bolt", Nothing}, {"Cyan", #2024-03-09#})
        Dim until = Date.Now.AddSeconds(3)
        While Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        Dim sample As List(Of String) = Nothing
        a.Press("Mnu_Sampl_Statistics", Answers(
                Sub(f)
                    AddIn.Ctl(Of CheckBox)(f, "Chk_Numeric").Checked = False
                    Check(f, "Chk_DateFld")
                    Click(f, "btn_Ok")
                End Sub,
                WhenLoaded(Sub(f) AddIn.Ctl(Of Button)(f, "btn_Sampling").PerformClick()),
                Sub(f)
                    Dim g = AddIn.Ctl(Of DataGridView)(f, "DataGridView1")
                    g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = "Number of Null Value ==>>").Cells("SamplingSize").Value = "1"
                    Click(f, "ExtractButton")
                End Sub,
                Sub(f)
                    sample = GridRows(f, "DataGridView1")
                    f.Close()
                End Sub))
        Assert.True(sample IsNot Nothing, "no extraction result; messages: " & String.Join(" / ", a.Messages))
        Assert.Equal({"Bolt"}, sample.Skip(1).Select(Function(r) r.Split("|"c)(0)))
        a.Excel.ActiveWorkbook.Worksheets("Sheet1").Activate()
        a.Press("Mnu_Statistics", Answers(
                Sub(f)
                    Check(f, "Chk_DateFld")
                    Click(f, "btn_Ok")
                End Sub,
                WhenLoaded(Sub(f) AddIn.Ctl(Of Button)(f, "OK_Button").PerformClick())))
        Assert.Contains("Date_Statistics", a.Excel.ActiveWorkbook.Worksheets.Cast(Of Object).Select(Function(w) CStr(w.Name)))
    End Sub

    ''' <summary>Unticking the number type unticks every number field, so none of them gets statistics.</summary>
    <Fact>
    Public Sub Statistics_NumberTypeUnticked_LeavesNoNumberFieldTicked()
        Dim a As New AddIn({"Party", "Amount", "Tax", "Booked"}, {"Acme", 10, 1, #2024-01-05#}, {"Bolt", -4, 2, #2024-02-05#})
        Dim until = Date.Now.AddSeconds(3)
        While Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        Dim num As List(Of String) = Nothing
        a.Press("Mnu_Statistics", Answers(
                Sub(f)
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Clb_Fields"), "Tax")
                    AddIn.Ctl(Of CheckBox)(f, "Chk_Numeric").Checked = False
                    Check(f, "Chk_DateFld")
                    Click(f, "btn_Ok")
                End Sub,
                WhenLoaded(Sub(f) num = GridRows(f, "DataGridViewNumStat"))))
        Assert.Equal({"STATISTICS"}, num)
    End Sub

    ''' <summary>With only the date type ticked, the result opens on the date tab; the number grid gets no statistics.</summary>
    <Fact>
    Public Sub Statistics_OnlyDatesTicked_OpensOnTheDateTabWithNoNumberStatistics()
        Dim a = Book()
        Dim tab As Integer = -1, num As List(Of String) = Nothing, dates As List(Of String) = Nothing
        a.Press("Mnu_Statistics", Answers(
                Sub(f)
                    AddIn.Ctl(Of CheckBox)(f, "Chk_Numeric").Checked = False
                    Check(f, "Chk_DateFld")
                    Click(f, "btn_Ok")
                End Sub,
                WhenLoaded(Sub(f)
                               tab = AddIn.Ctl(Of TabControl)(f, "TabStatistics").SelectedIndex
                               num = GridRows(f, "DataGridViewNumStat")
                               dates = GridRows(f, "DataGridViewDateStat")
                           End Sub)))
        Assert.Equal(1, tab)
        Assert.Equal({"STATISTICS"}, num)
        Assert.Equal({"STATISTICS|Booked", "Total No of Records|5"}, dates.Take(2))
    End Sub

    ''' <summary>Column statistics options with one never saved (the average of negative records): the options after it
    ''' still take their saved state, April among them (the saved defaults tick it).</summary>
    <Theory>
    <InlineData("Frm_AnalysisStatistics_Validate_New")>
    <InlineData("Frm_AnalysisStatistics_Validate")>
    Public Sub Statistics_AnOptionNeverSavedLeavesTheLaterOptionsAsSaved(form As String)
        SolroTix.GlobalVariable1.LoadStatistics()
        Using key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\MicrosoftWave3XL\\JavaVM", True)
            key.DeleteValue("gReNAvgNeg", False)
        End Using
        Using f = CType(Activator.CreateInstance(GetType(SolroTix.ThisAddIn).Assembly.GetType("SolroTix." & form)), Form)
            CallByName(f, "LoadDefaultOptions", CallType.Method)
            Assert.True(AddIn.Ctl(Of CheckBox)(f, "cb_DPApr").Checked)
        End Using
    End Sub
End Class
