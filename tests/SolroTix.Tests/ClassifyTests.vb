Imports System.Windows.Forms
Imports Xunit

''' <summary>Classify (GlobalVariable1.Classify) run from the ribbon: the totals it divides the sums by.</summary>
Public Class ClassifyTests

    ''' <summary>Presses Classify, picks the field to classify and the fields to sum, sets the condition, and returns the
    ''' result form's grid as "cell|cell|..." lines (header first).</summary>
    Private Shared Function Classify(a As AddIn, sums As String(), condition As String, Optional untickedAgain As String = Nothing) As List(Of String)
        Dim grid As List(Of String) = Nothing
        a.Press("Mnu_Classify",
                Sub(f)
                    Dim fields = AddIn.Ctl(Of CheckedListBox)(f, "cboAnalysisClassifyClassification")
                    AddIn.Tick(fields, "Party", untickedAgain)
                    If untickedAgain IsNot Nothing Then fields.SetItemChecked(fields.Items.IndexOf(untickedAgain), False)
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lvSelFlds"), sums)
                    AddIn.Ctl(Of TextBox)(f, "txtCondition").Text = condition
                    f.BeginInvoke(New Action(Sub()
                                                 AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                                                 If f.Visible Then f.Close()
                                             End Sub))
                End Sub,
                Sub(f)
                    Dim g = AddIn.Ctl(Of DataGridView)(f, "DataGridView1")
                    grid = New List(Of String) From {String.Join("|", g.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.HeaderText))}
                    grid.AddRange(g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
                        Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value)))))
                    f.Close()
                End Sub)
        Assert.True(grid IsNot Nothing, "no result form; messages: " & String.Join(" / ", a.Messages))
        Return grid
    End Function

    ''' <summary>Amounts with cents: each share is taken of the total 150.6 as it is, not of 151.</summary>
    <Fact>
    Public Sub Mnu_Classify_AmountsWithCents_SharesOfTheExactTotal()
        Dim a As New AddIn(New Object() {"Party", "Amount"}, New Object() {"Acme", 100.4}, New Object() {"Bolt", 50.2})
        Dim grid = Classify(a, {"Amount"}, "")
        Assert.StartsWith("ClassifyOn_Party|CountOfParty|SumOfAmount|PercentageOfAmount", grid(0))
        ' 100.4 * 100 / 150.6 = 66.67 (of 151 it would be 66.49).
        Assert.StartsWith("Acme|1|100.4|66.66", grid(1))
        Assert.StartsWith("Bolt|1|50.2|33.33", grid(2))
    End Sub

    ''' <summary>A second field to classify ticked and unticked again: OK shows the result of the one left (the result
    ''' options were left off, as for two fields, and nothing was shown).</summary>
    <Fact>
    Public Sub Mnu_Classify_SecondFieldUntickedAgain_ShowsTheResult()
        Dim a As New AddIn(New Object() {"Party", "Region", "Amount"}, New Object() {"Acme", "North", 100}, New Object() {"Bolt", "South", 50})
        Dim grid = Classify(a, {"Amount"}, "", "Region")
        Assert.StartsWith("ClassifyOn_Party|CountOfParty|SumOfAmount", grid(0))
        Assert.Equal(3, grid.Count)
    End Sub

    ''' <summary>A summed field with no value in the rows the condition selects: its total is Null, and the other
    ''' field's sum and share are still given.</summary>
    <Fact>
    Public Sub Mnu_Classify_AFieldWithNoValueInTheSelectedRows_KeepsTheOtherFieldsSum()
        Dim a As New AddIn(New Object() {"Party", "Amount", "Tax"},
                           New Object() {"Acme", 100, Nothing}, New Object() {"Acme", 60, Nothing},
                           New Object() {"Bolt", 40, 5})
        Dim grid = Classify(a, {"Amount", "Tax"}, "Party = 'Acme'")
        Assert.StartsWith("ClassifyOn_Party|CountOfParty|SumOfAmount|PercentageOfAmount|SumOfTax|PercentageOfTax", grid(0))
        Assert.StartsWith("Acme|2|160|100|", grid(1))
        Assert.Equal(2, grid.Count)
    End Sub

    ''' <summary>Two fields to classify, output to a sheet of this workbook: each field's result is written once, with no
    ''' message.</summary>
    <Fact>
    Public Sub Mnu_Classify_TwoFieldsToAWorksheet_WritesEachFieldsResultOnce()
        Dim a As New AddIn(New Object() {"Party", "Region", "Amount"}, New Object() {"Acme", "North", 100}, New Object() {"Bolt", "South", 50})
        a.Press("Mnu_Classify",
                Sub(f)
                    f.BeginInvoke(New Action(Sub()
                                                 AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cboAnalysisClassifyClassification"), "Party", "Region")
                                                 AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lvSelFlds"), "Amount")
                                                 AddIn.Ctl(Of RadioButton)(f, "Rb_ExcelSheet").Checked = True ' opens the sheet-location dialog
                                                 AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                                                 If f.Visible Then f.Close()
                                             End Sub))
                End Sub,
                Sub(f)
                    AddIn.Ctl(Of RadioButton)(f, "Rb_ExistingWorkbook").Checked = True
                    AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                End Sub)
        Dim names = Enumerable.Range(1, CInt(a.Excel.ActiveWorkbook.Worksheets.Count)).Select(Function(i) CStr(a.Excel.ActiveWorkbook.Worksheets(i).Name)).ToArray()
        Assert.Equal({"Sheet1", "Ext_Classify_Party", "Ext_Classify_Region"}, names)
        ' (Exported a second time, each result was followed by "No Records meet the set Criteria".)
        Assert.Empty(a.Messages)
    End Sub

    ''' <summary>The field to classify also ticked to group by: the refusal leaves the dialog open for a new choice, with
    ''' Excel's screen updating and alerts on again.</summary>
    <Fact>
    Public Sub Mnu_Classify_GroupByTheClassifiedField_RefusedWithExcelUpdatingAgain()
        Dim a As New AddIn(New Object() {"Party", "Amount"}, New Object() {"Acme", 100}, New Object() {"Bolt", 50})
        Dim updating As Boolean? = Nothing, alerts As Boolean? = Nothing
        a.Press("Mnu_Classify",
                Sub(f)
                    f.BeginInvoke(New Action(Sub()
                                                 AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cboAnalysisClassifyClassification"), "Party")
                                                 AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lvSelFlds"), "Amount")
                                                 AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lstGrpSelFlds"), "Party")
                                                 AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                                                 If f.Visible Then
                                                     updating = CBool(a.Excel.ScreenUpdating)
                                                     alerts = CBool(a.Excel.DisplayAlerts)
                                                     f.Close()
                                                 End If
                                             End Sub))
                End Sub)
        Assert.Contains("Cannot Group By Field Party", a.Messages)
        Assert.True(updating.HasValue, "the dialog closed; messages: " & String.Join(" / ", a.Messages))
        Assert.True(updating.Value)
        Assert.True(alerts.Value)
    End Sub

    ''' <summary>A field of the group-by list selected (as a click on it selects it): OK shows the result, as with none
    ''' selected.</summary>
    <Fact>
    Public Sub Mnu_Classify_AGroupByFieldSelected_ShowsTheResult()
        Dim a As New AddIn(New Object() {"Party", "Region", "Amount"}, New Object() {"Acme", "North", 100}, New Object() {"Bolt", "South", 50})
        Dim grid As List(Of String) = Nothing, failure As String = Nothing
        a.Press("Mnu_Classify",
                Sub(f)
                    f.BeginInvoke(New Action(Sub()
                                                 AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cboAnalysisClassifyClassification"), "Party")
                                                 AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lvSelFlds"), "Amount")
                                                 Try
                                                     AddIn.Ctl(Of CheckedListBox)(f, "lstGrpSelFlds").SelectedItem = "Region"
                                                     AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                                                 Catch ex As Exception
                                                     failure = ex.GetType().Name & ": " & ex.Message
                                                 End Try
                                                 If f.Visible Then f.Close()
                                             End Sub))
                End Sub,
                Sub(f)
                    Dim g = AddIn.Ctl(Of DataGridView)(f, "DataGridView1")
                    grid = g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) Convert.ToString(r.Cells(0).Value)).ToList()
                    f.Close()
                End Sub)
        Assert.True(grid IsNot Nothing, "no result form: " & failure & "; messages: " & String.Join(" / ", a.Messages))
        Assert.Equal({"Acme", "Bolt"}, grid)
    End Sub
    ''' <summary>Classify & Classify (the detailed result) as eLambda runs it over Sheet1 and Sheet2: Sheet2 is classified on
    ''' its own fields, as Sheet1 is, not on the names of Sheet1's result sheet.</summary>
    <Fact>
    Public Sub Mnu_eLambda_ClassifyAndClassify_ClassifiesEachListedSheet()
        Dim a As New AddIn(New Object() {"Party", "Amount", "Tax"}, New Object() {"Acme", 100, 10}, New Object() {"Bolt", 50, 5})
        Dim wb = a.Excel.ActiveWorkbook
        wb.Worksheets("Sheet1").Copy(After:=wb.Worksheets(1))
        wb.Worksheets(2).Name = "Sheet2"
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        Dim messages = a.RunFromSearch("eLambda", Sub(f)
                                                      Select Case f.Name
                                                          Case "Frm_SampleFunction"
                                                              AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_SelectWorksheets"), "Sheet1", "Sheet2")
                                                              AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                          Case "Frm_eLambda_FunctionsList"
                                                              Dim g = AddIn.Ctl(Of DataGridView)(f, "DGVResults1")
                                                              g.ClearSelection()
                                                              g.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Function").Value) = "Classify").Selected = True
                                                              AddIn.Ctl(Of Button)(f, "Btn_Run").PerformClick()
                                                          Case "Frm_ExcelSheet_Location" ' the existing workbook
                                                              AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                                                          Case "Temp_Frm_Classify"
                                                              AfterLoad(f, Sub()
                                                                               AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cboAnalysisClassifyClassification"), "Party")
                                                                               AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "lvSelFlds"), "Amount", "Tax")
                                                                               AddIn.Ctl(Of CheckBox)(f, "Chk_DetailedResult").Checked = True
                                                                               AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                                                                           End Sub)
                                                          Case Else
                                                              f.Close()
                                                      End Select
                                                  End Sub)
        ' One classify result (CountOfParty in B1) for each listed sheet.
        Dim results = Enumerable.Range(1, CInt(wb.Worksheets.Count)).Where(Function(i) CStr(wb.Worksheets(i).Cells(1, 2).Value) = "CountOfParty").ToArray()
        Assert.True(results.Length = 2, String.Join(" / ", messages))
        Assert.DoesNotContain(messages, Function(m) m.StartsWith("Error in Result Binding"))
    End Sub

    ''' <summary>Runs the step once the dialog's Load is over: under eLambda the Load itself opens the sheet-location
    ''' dialog, and the step waits for that to be answered.</summary>
    Private Shared Sub AfterLoad(f As Form, stepToRun As Action)
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               If Application.OpenForms.OfType(Of SolroTix.Frm_ExcelSheet_Location)().Any() Then Return
                               t.Stop()
                               t.Dispose()
                               stepToRun()
                           End Sub
        t.Start()
    End Sub

    ''' <summary>The result condition (fx) with no group field ticked: the condition dialog offers the sum and the
    ''' Compute page's result (Amount - Tax), not only the fields read before the empty group list.</summary>
    <Fact>
    Public Sub Mnu_Classify_ResultConditionWithNoGroupField_OffersTheDifferenceResult()
        Dim a As New AddIn(New Object() {"Party", "Amount", "Tax"}, New Object() {"Acme", 100, 5}, New Object() {"Bolt", 50, 2})
        Dim fields As List(Of String) = Nothing
        a.Press("Mnu_Classify",
                Sub(f)
                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cboAnalysisClassifyClassification"), "Party")
                    Dim sums = AddIn.Ctl(Of CheckedListBox)(f, "lvSelFlds")
                    AddIn.Tick(sums, "Amount", "Tax")
                    sums.SelectedIndex = 0 ' its SelectedIndexChanged lists the ticked fields on the Compute page
                    Investigate3Tests.Shown(Of ListBox)(f, "ListBox1").SelectedItem = "Amount"
                    AddIn.Ctl(Of ComboBox)(f, "Cbo_ComputeCond").SelectedItem = "-"
                    AddIn.Ctl(Of ListBox)(f, "ListBox2").SelectedItem = "Tax"
                    AddIn.Ctl(Of Button)(f, "Btn_Add").PerformClick()
                    Investigate3Tests.Shown(Of RadioButton)(f, "Rb_ResultCondition").Checked = True
                    f.BeginInvoke(New Action(Sub()
                                                 Investigate3Tests.Shown(Of Button)(f, "CmdFX").PerformClick()
                                                 If f.Visible Then f.Close()
                                             End Sub))
                End Sub,
                Sub(f)
                    fields = AddIn.Ctl(Of ComboBox)(f, "CboField1").Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToList()
                    f.Close()
                End Sub)
        Assert.True(fields IsNot Nothing, "no condition dialog; messages: " & String.Join(" / ", a.Messages))
        Assert.Contains("SumOfAmount (N)", fields)
        Assert.Contains("Compute_Result1 (N)", fields)
    End Sub
End Class
