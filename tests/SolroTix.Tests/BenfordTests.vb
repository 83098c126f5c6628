Imports System.Windows.Forms
Imports Xunit
Imports Xunit.Abstractions

Public Class BenfordTests
    Private ReadOnly out As ITestOutputHelper
    Public Sub New(o As ITestOutputHelper)
        out = o
    End Sub

    ''' <summary>Lets the add-in's start-up work (a background worker begun at load) end before the first button.</summary>
    Private Shared Function Settled(a As AddIn) As AddIn
        Dim until = Date.Now.AddSeconds(3)
        While Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        Return a
    End Function

    ''' <summary>Presses the button as AddIn.Press does, but the "please wait" window of the wait-window stand-in
    ''' (a plain Form on its own thread) takes none of the answers.</summary>
    Private Shared Sub Run(a As AddIn, button As String, ParamArray answers As Action(Of Form)())
        Dim real As New Queue(Of Action(Of Form))(answers)
        Dim lock As New Object
        Dim skipping As Action(Of Form) = Sub(f)
                                             If f.GetType() Is GetType(Form) Then Return
                                             Dim answer As Action(Of Form) = Nothing
                                             SyncLock lock
                                                 If real.Count > 0 Then answer = real.Dequeue()
                                             End SyncLock
                                             If answer Is Nothing Then f.Close() Else answer(f)
                                         End Sub
        a.Press(button, Enumerable.Repeat(skipping, answers.Length + 6).ToArray())
    End Sub

    ''' <summary>The header and rows of a grid of the form, each as its cell texts joined by |.</summary>
    Private Shared Function Grid(f As Form, Optional name As String = "DataGridView1") As List(Of String)
        Dim g = AddIn.Ctl(Of DataGridView)(f, name)
        Dim l As New List(Of String) From {String.Join("|", g.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.HeaderText))}
        l.AddRange(g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
            Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value)))))
        Return l
    End Function

    ''' <summary>Ten amounts: five start with 1, two with 2, one each with 3, 4 and 9.</summary>
    Private Shared Function Amounts() As AddIn
        Return Settled(New AddIn({"Party", "Amount"}, {"A", 120}, {"B", 150}, {"C", 1900}, {"D", 23}, {"E", 310},
                                 {"F", 45}, {"G", 17}, {"H", 98}, {"I", 260}, {"J", 11}))
    End Function

    ''' <summary>Sampling - Benford's law, first digit, on the ten amounts: the counts per leading digit against the
    ''' expected shares log10(1 + 1/d); the dialog closes once the result is dismissed.</summary>
    <Fact>
    Public Sub Mnu_Sampling_BenfordsLaw_ComparesTheFirstDigitsWithBenfordsSharesAndCloses()
        Dim a = Amounts()
        Dim g As List(Of String) = Nothing
        Dim dialog As Form = Nothing
        Dim stayedOpen = False
        Run(a, "Mnu_Sampling_BenfordsLaw", Sub(f)
                                               dialog = f
                                               f.BeginInvoke(Sub() AddIn.Ctl(Of Button)(f, "btnGenerate").PerformClick())
                                           End Sub, Sub(f)
                                                        g = Grid(f)
                                                        f.Close()
                                                        Dim t As New Timer With {.Interval = 3000}
                                                        AddHandler t.Tick, Sub()
                                                                               t.Stop()
                                                                               stayedOpen = dialog.Visible
                                                                               If stayedOpen Then dialog.Close()
                                                                           End Sub
                                                        t.Start()
                                                    End Sub)
        Assert.True(g IsNot Nothing, String.Join(" / ", a.Messages))
        Assert.False(stayedOpen)
        Assert.Equal("Digit|BlawPer|ActualPer|Diff|Variance|Actual_Occurrance|BLawOccur|Diff_Occurance", g(0))
        For d = 1 To 9
            Assert.Equal(Math.Round(Math.Log10(1 + 1 / d) * 100, 1).ToString(), g(d).Split("|"c)(1))
        Next
        ' Five of ten start with 1 (50% against 30.1%, 3 expected), two with 2, one each with 3, 4 and 9.
        Assert.Equal({"1|30.1|50|-19.9|-66.1|5|3|-2", "2|17.6|20|-2.4|-13.6|2|2|0", "3|12.5|10|2.5|20|1|1|0",
                      "4|9.7|10|-0.3|-3.1|1|1|0", "5|7.9|0|7.9|100|0|1|1", "6|6.7|0|6.7|100|0|1|1", "7|5.8|0|5.8|100|0|1|1",
                      "8|5.1|0|5.1|100|0|1|1", "9|4.6|10|-5.4|-117.4|1|0|-1"}, g.Skip(1).ToArray())
    End Sub

    ''' <summary>Both Benford dialogs, first digit, on amounts with fractions and signs: each amount counts under its
    ''' first significant digit (9.6 under 9, 0.3 under 3, -45 under 4), not under that of its rounded value.</summary>
    <Fact>
    Public Sub Mnu_BenfordsLaw_FirstDigit_CountsTheFirstSignificantDigitOfFractionsAndNegatives()
        For Each button In {"Mnu_BenfordsLaw", "Mnu_Sampling_BenfordsLaw"}
            Dim a = Settled(New AddIn({"Party", "Amount"}, {"A", 9.6}, {"B", 0.3}, {"C", -45}, {"D", 19.6}, {"E", 1.4}))
            Dim g As List(Of String) = Nothing
            Run(a, button, Sub(f) f.BeginInvoke(Sub() AddIn.Ctl(Of Button)(f, "btnGenerate").PerformClick()), Sub(f)
                                                                                                            g = Grid(f)
                                                                                                            f.Close()
                                                                                                        End Sub)
            Assert.True(g IsNot Nothing, button & ": " & String.Join(" / ", a.Messages))
            Assert.Equal({"1|2", "2|0", "3|1", "4|1", "5|0", "6|0", "7|0", "8|0", "9|1"},
                         g.Skip(1).Select(Function(r) r.Split("|"c)(0) & "|" & r.Split("|"c)(5)).ToArray())
        Next
    End Sub

    ''' <summary>Benford's law, fourth digit, on the sheet: the share of each fourth digit among the amounts of four
    ''' digits or more (rounded to whole numbers), against Benford's near-even shares.</summary>
    <Fact>
    Public Sub Mnu_BenfordsLaw_FourthDigit_ComparesTheFourthDigitsOfTheLongAmounts()
        Dim a = Settled(New AddIn({"Party", "Amount"}, {"A", 1230}, {"B", 4561}, {"C", 7892}, {"D", 1000}, {"E", 2345.6},
                                  {"F", 98765}, {"G", 120}, {"H", 5.4}))
        Dim g As List(Of String) = Nothing
        Run(a, "Mnu_BenfordsLaw", Sub(f) f.BeginInvoke(Sub()
                                                           AddIn.Ctl(Of CheckBox)(f, "Chk_FirstDigit").Checked = False
                                                           AddIn.Ctl(Of CheckBox)(f, "Chk_FourthDigit").Checked = True
                                                           AddIn.Ctl(Of Button)(f, "btnGenerate").PerformClick()
                                                       End Sub), Sub(f)
                                                                     g = Grid(f)
                                                                     f.Close()
                                                                 End Sub)
        Assert.True(g IsNot Nothing, String.Join(" / ", a.Messages))
        Assert.Equal("Digit|BlawPer|ActualPer|Diff|Variance|Actual_Occurrence|BLawOccur|Diff_Occurance", g(0))
        ' Six amounts have a fourth digit (120 and 5.4 do not): 0 in 1230 and 1000, 1 in 4561, 2 in 7892, 6 in 2346 and 98765.
        Assert.Equal({"0|10.01|33.3|-23.3|-232.7|2|1|-1", "1|10.01|16.7|-6.7|-66.8|1|1|0", "2|10.01|16.7|-6.7|-66.8|1|1|0",
                      "3|10.01|0|10|100|0|1|1", "4|10|0|10|100|0|1|1", "5|9.99|0|10|100|0|1|1", "6|9.99|33.3|-23.3|-233.3|2|1|-1",
                      "7|9.99|0|10|100|0|1|1", "8|9.98|0|10|100|0|1|1", "9|9.98|0|10|100|0|1|1"}, g.Skip(1).ToArray())
    End Sub

    ''' <summary>The Benford's law dialog refuses to run with no digit test ticked, or with no field ticked to show.</summary>
    <Fact>
    Public Sub Mnu_BenfordsLaw_WithoutADigitTestOrAFieldToShow_IsRefused()
        Dim a = Amounts()
        Run(a, "Mnu_BenfordsLaw", Sub(f) f.BeginInvoke(Sub()
                                                           AddIn.Ctl(Of CheckBox)(f, "Chk_FirstDigit").Checked = False
                                                           AddIn.Ctl(Of Button)(f, "btnGenerate").PerformClick()
                                                           f.Close()
                                                       End Sub))
        Run(a, "Mnu_BenfordsLaw", Sub(f) f.BeginInvoke(Sub()
                                                           Dim list = AddIn.Ctl(Of CheckedListBox)(f, "Lst_SelInputFld")
                                                           For i = 0 To list.Items.Count - 1
                                                               list.SetItemChecked(i, False)
                                                           Next
                                                           AddIn.Ctl(Of Button)(f, "btnGenerate").PerformClick()
                                                           f.Close()
                                                       End Sub))
        Assert.Equal({"Please select at least one Digit Option", "Please select a Field from Select Fields."}, a.Messages)
    End Sub

    ''' <summary>Benford's law as eLambda runs it, over the workbooks and sheets Frm_SampleFunction lists: a listed
    ''' workbook that is not open is skipped, so the open one gets its one result sheet.</summary>
    <Fact>
    Public Sub Mnu_BenfordsLaw_ViaELambda_SkipsAListedWorkbookThatIsNotOpen()
        Dim a = Amounts()
        Run(a, "Mnu_BenfordsLaw", Sub(f) f.BeginInvoke(Sub()
                                                           SolroTix.GlobalVariable1.eLambda_Status = "True"
                                                           SolroTix.GlobalVariable1.eLambda_WorkbookNames.Add("Closed.xlsx")
                                                           SolroTix.GlobalVariable1.eLambda_WorkbookNames.Add(a.Excel.ActiveWorkbook.Name)
                                                           SolroTix.GlobalVariable1.eLambda_WorksheetNames.Add("Sheet1")
                                                           AddIn.Ctl(Of Button)(f, "btnGenerate").PerformClick()
                                                           If f.Visible Then f.Close()
                                                       End Sub))
        Dim sheets = a.Excel.ActiveWorkbook.Worksheets.Cast(Of Object)().Select(Function(w) CStr(w.Name)).ToArray()
        Assert.Equal({"Sheet1", "Benfords Law"}, sheets)
        ' Five of the ten amounts start with 1: 50% against 30.1%.
        Assert.Equal("1|30.1|50", String.Join("|", Enumerable.Range(1, 3).Select(Function(c) CStr(a.Excel.ActiveWorkbook.Worksheets("Benfords Law").Cells(2, c).Value))))
    End Sub

    ''' <summary>Benford's law as eLambda runs it over two sheets, the second with no amounts: only the first gets a result
    ''' sheet; the second does not get the first sheet's result again (as "Benfords Law1").</summary>
    <Fact>
    Public Sub Mnu_BenfordsLaw_ViaELambda_ASheetWithoutAmountsGetsNoCopyOfTheFormerResult()
        Dim a = Amounts()
        Dim wb = a.Excel.ActiveWorkbook
        Dim ws = wb.Worksheets.Add(After:=wb.Worksheets(1))
        ws.Name = "Sheet2"
        ws.Cells(1, 1).Value = "Party"
        ws.Cells(1, 2).Value = "Amount"
        ws.Cells(2, 1).Value = "K"
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        Run(a, "Mnu_BenfordsLaw", Sub(f) f.BeginInvoke(Sub()
                                                           SolroTix.GlobalVariable1.eLambda_Status = "True"
                                                           SolroTix.GlobalVariable1.eLambda_WorkbookNames.Add(wb.Name)
                                                           SolroTix.GlobalVariable1.eLambda_WorksheetNames.Add("Sheet1")
                                                           SolroTix.GlobalVariable1.eLambda_WorksheetNames.Add("Sheet2")
                                                           AddIn.Ctl(Of Button)(f, "btnGenerate").PerformClick()
                                                           If f.Visible Then f.Close()
                                                       End Sub))
        Dim sheets = wb.Worksheets.Cast(Of Object)().Select(Function(w) CStr(w.Name)).ToArray()
        Assert.Equal({"Sheet1", "Benfords Law", "Sheet2"}, sheets)
    End Sub
End Class
