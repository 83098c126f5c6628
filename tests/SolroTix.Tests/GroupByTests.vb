Imports System.Windows.Forms
Imports Xunit

''' <summary>Group By (Frm_ClassifyTestNewLogic) as eLambda runs it over several sheets.</summary>
Partial Public Class ClassifyTests

    ''' <summary>Group By with Classify & Classify (the detailed result) as eLambda runs it over Sheet1 and Sheet2: Sheet2
    ''' is classified on its own fields, as Sheet1 is, not on the names of Sheet1's result sheet.</summary>
    <Fact>
    Public Sub Mnu_eLambda_GroupByClassifyAndClassify_ClassifiesEachListedSheet()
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
                                                              g.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Function").Value) = "Group By").Selected = True
                                                              AddIn.Ctl(Of Button)(f, "Btn_Run").PerformClick()
                                                          Case "Frm_ExcelSheet_Location" ' the existing workbook
                                                              AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                                                          Case "Frm_ClassifyTestNewLogic"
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
        ' One group-by result (CountOfParty in B1) for each listed sheet.
        Dim results = Enumerable.Range(1, CInt(wb.Worksheets.Count)).Where(Function(i) CStr(wb.Worksheets(i).Cells(1, 2).Value) = "CountOfParty").ToArray()
        Assert.True(results.Length = 2, String.Join(" / ", messages))
        Assert.DoesNotContain(messages, Function(m) m.StartsWith("Error in Result Binding"))
    End Sub
End Class
