Imports System.Windows.Forms
Imports Xunit

' Compute & Compare (Mnu_Compute_Compare): the result condition, the Between comparison on a field, the display fields
' tab opened twice, and Excel's updating after a refused OK.
Partial Public Class Investigate3Tests

    ''' <summary>The result condition (fx) with no group field ticked: the condition dialog offers the computed field
    ''' (Compute_Result1), not only the sums read before the empty group list.</summary>
    <Fact>
    Public Sub Mnu_Compute_Compare_ResultConditionWithNoGroupField_OffersTheComputedResult()
        Dim fields As List(Of String) = Nothing
        Dim a = Run(Lines, "Mnu_Compute_Compare",
                    Sub(f)
                        AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lvSelFlds"), "Qty", "Rate")
                        AddIn.Ctl(Of TextBox)(f, "Txt_SelectedComputeCond").Text = "Qty * Rate"
                        Shown(Of Button)(f, "Btn_Add").PerformClick()
                        Shown(Of RadioButton)(f, "Rb_ResultCondition").Checked = True
                        f.BeginInvoke(New Action(Sub()
                                                     Shown(Of Button)(f, "CmdFX").PerformClick()
                                                     If f.Visible Then f.Close()
                                                 End Sub))
                    End Sub,
                    Sub(f)
                        fields = AddIn.Ctl(Of ComboBox)(f, "CboField1").Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToList()
                        f.Close()
                    End Sub)
        Assert.True(fields IsNot Nothing, "no condition dialog; messages: " & String.Join(" / ", a.Messages))
        Assert.Contains("SumOfQty (N)", fields)
        Assert.Contains("Compute_Result1 (N)", fields)
    End Sub

    ''' <summary>A comparison "Qty Between 3 And 4" entered on the plain field Qty keeps the records whose Qty lies in the
    ''' range, not a condition without its upper bound.</summary>
    <Fact>
    Public Sub Mnu_Compute_Compare_EnteredBetweenOnAField_KeepsTheRecordsInTheRange()
        Dim grid As New List(Of String)
        Dim a = Run(Lines, "Mnu_Compute_Compare",
                    Sub(f)
                        Dim fields = AddIn.Ctl(Of CheckedListBox)(f, "lvSelFlds")
                        AddIn.Tick(fields, "Qty", "Rate")
                        fields.SelectedIndex = fields.Items.IndexOf("Rate")
                        Shown(Of CheckBox)(f, "Chk_Between").Checked = True
                        AddIn.Ctl(Of ListBox)(f, "lstAuthNumPriFlds").SelectedItem = "Qty"
                        AddIn.Ctl(Of TextBox)(f, "Txt_Entered").Text = "3"
                        AddIn.Ctl(Of TextBox)(f, "Txt_EnteredTo").Text = "4"
                        AddIn.Ctl(Of ComboBox)(f, "CboInteger").SelectedItem = "Between"
                        Click(f, "cmdOK")
                    End Sub, ReadGrid(grid))
        Assert.True(grid.Count > 0, "no results; messages: " & String.Join(" / ", a.Messages))
        Assert.Equal({"Bolt", "Core"}, grid.Skip(1).Select(Function(r) r.Split("|"c)(0)))
    End Sub

    ''' <summary>The display fields tab opened, left and opened again: it lists each field once, all ticked as its Select
    ''' All box is.</summary>
    <Fact>
    Public Sub Mnu_Compute_Compare_DisplayFieldsTabOpenedTwice_ListsEachFieldOnceTicked()
        Dim listed As List(Of String) = Nothing
        Dim a = Run(Lines, "Mnu_Compute_Compare",
                    Sub(f)
                        AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lvSelFlds"), "Qty", "Rate")
                        AddIn.Ctl(Of TextBox)(f, "Txt_SelectedComputeCond").Text = "Qty * Rate"
                        Shown(Of Button)(f, "Btn_Add").PerformClick()
                        Dim tabs = AddIn.Ctl(Of TabControl)(f, "TabControl1")
                        Dim first = tabs.SelectedTab
                        tabs.SelectedTab = AddIn.Ctl(Of TabPage)(f, "TabPage2")
                        tabs.SelectedTab = first
                        tabs.SelectedTab = AddIn.Ctl(Of TabPage)(f, "TabPage2")
                        Dim d = AddIn.Ctl(Of CheckedListBox)(f, "Chk_DisplayFlds")
                        listed = Enumerable.Range(0, d.Items.Count).Select(Function(i) d.Items(i).ToString() & "=" & d.GetItemChecked(i).ToString()).ToList()
                        f.Close()
                    End Sub)
        Assert.True(listed IsNot Nothing, "no dialog; messages: " & String.Join(" / ", a.Messages))
        Assert.Equal({"Qty=True", "%_Qty=True", "Rate=True", "%_Rate=True", "[Qty*Rate]=True"}, listed)
    End Sub

    ''' <summary>Compare Files of Sheet1 with Old by Party, totalling Amount with its difference, with only the percentage
    ''' of the difference based on the secondary ticked: the added column is named for the secondary, as it holds the
    ''' difference as a percentage of the secondary total.</summary>
    <Fact>
    Public Sub Mnu_CompareFile_PercentOfDifferenceOnSecondaryOnly_IsNamedAndTakenOnTheSecondary()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 100}, {"Bolt", 250}, {"Acme", 40})
        Dim old = a.Excel.ActiveWorkbook.Worksheets.Add(After:=a.Excel.ActiveWorkbook.Worksheets(1))
        old.Name = "Old"
        old.Range("A1").Value = "Party" : old.Range("B1").Value = "Amount"
        old.Range("A2").Value = "Acme" : old.Range("B2").Value = 200
        old.Range("A3").Value = "Bolt" : old.Range("B3").Value = 200
        a.Excel.ActiveWorkbook.Save()
        a.Excel.ActiveWorkbook.Worksheets("Sheet1").Activate()
        Run(a, "Mnu_CompareFile",
            Sub(f)
                Pick(AddIn.Ctl(Of ComboBox)(f, "cboSecondarySheet"), "Old")
                Pick(AddIn.Ctl(Of ComboBox)(f, "CboGroupBy"), "Party")
                For Each l In {"CheckedListBox1", "CheckedListBox2"} ' ticked and selected, as a click does
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, l), "Amount")
                    AddIn.Ctl(Of CheckedListBox)(f, l).SelectedIndex = AddIn.Ctl(Of CheckedListBox)(f, l).Items.IndexOf("Amount")
                Next
                AddIn.Ctl(Of ListBox)(f, "ListBox1").SelectedItem = "Amount"
                AddIn.Ctl(Of ListBox)(f, "ListBox2").SelectedItem = "Amount"
                Shown(Of Button)(f, "Btn_Difference").PerformClick()
                AddIn.Ctl(Of CheckBox)(f, "Chk_PercDiff_Secondary").Checked = True
                Click(f, "Btn_OK")
            End Sub)
        Dim ws = SheetNamed(a, "CompareFiles")
        ' Acme: 140 against 200, -60 is -30% of 200; Bolt: 250 against 200, 50 is 25% of 200.
        Assert.Equal({"Diff_Pri_Sec_Amount|PercOfDiff_Secondary", "-60|-30", "50|25"},
                     Enumerable.Range(1, 3).Select(Function(r) CStr(ws.Cells(r, 7).Value) & "|" & CStr(ws.Cells(r, 8).Value)).ToArray())
    End Sub

    ''' <summary>OK with no field ticked under Select Fields is refused, the dialog stays open and Excel updates its screen
    ''' and shows its alerts again.</summary>
    <Fact>
    Public Sub Mnu_Compute_Compare_NoSelectField_RefusedWithExcelUpdatingAgain()
        Dim a As New AddIn(Lines)
        Dim updating As Boolean? = Nothing, alerts As Boolean? = Nothing
        Run(a, "Mnu_Compute_Compare",
            Sub(f)
                f.BeginInvoke(New Action(Sub()
                                             AddIn.Ctl(Of CheckBox)(f, "Chk_LstSelFldSelAll").Checked = False
                                             AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                                             If f.Visible Then
                                                 updating = CBool(a.Excel.ScreenUpdating)
                                                 alerts = CBool(a.Excel.DisplayAlerts)
                                                 f.Close()
                                             End If
                                         End Sub))
            End Sub)
        Assert.Contains("Please select a Field from Select Fields.", a.Messages)
        Assert.True(updating.HasValue, "the dialog closed; messages: " & String.Join(" / ", a.Messages))
        Assert.True(updating.Value)
        Assert.True(alerts.Value)
    End Sub
End Class
