Imports System.Windows.Forms
Imports Xunit

''' <summary>Mnu_Soundex_SoundsLike (Frm_SoundEx): the SoundEx codes written beside the data and the rows of
''' GlobalVariable1.SoundEx chosen by the form's options. Codes: Robert, Rupert R163; Ashcraft A261 (full A2613);
''' Tymczak T522; Smith S530; "Mr. Robert" M616 (R163 once "Mr. " is removed).</summary>
Public Class SoundExTests

    Public Sub New()
        WINCER_PF.processThread.Close()
    End Sub

    Private Shared Function Book() As AddIn
        Return New AddIn({"Party", "Payee", "Amount"}, {"Robert", "Rupert", 100}, {"Rupert", "Mr. Robert", 250},
                         {"Ashcraft", "Tymczak", 75}, {"Tymczak", "Smith", 40})
    End Function

    Private Shared Sub Pick(f As Form, combo As String, text As String)
        AddIn.Ctl(Of ComboBox)(f, combo).SelectedItem = text
    End Sub

    Private Shared Sub Check(f As Form, ParamArray radios As String())
        For Each r In radios
            AddIn.Ctl(Of RadioButton)(f, r).Checked = True
        Next
    End Sub

    ''' <summary>Sets the dialog's options, presses OK and returns the result form's rows as "a|b|c" (its first cols
    ''' columns); the messages shown are in a.Messages.</summary>
    Private Shared Function Run(a As AddIn, setup As Action(Of Form), Optional cols As Integer = 3) As String()
        Dim found As New List(Of String)
        Dim read As Action(Of Form) =
            Sub(r)
                If TypeOf r Is SolroTix.FrmNavigate Then
                    For Each row As DataGridViewRow In AddIn.Ctl(Of DataGridView)(r, "DataGridView1").Rows
                        If Not row.IsNewRow Then found.Add(String.Join("|", Enumerable.Range(0, Math.Min(cols, row.Cells.Count)).Select(Function(c) CStr(row.Cells(c).Value & ""))))
                    Next
                End If
                r.Close()
            End Sub
        a.Press("Mnu_Soundex_SoundsLike", Sub(f)
                                              setup(f)
                                              f.BeginInvoke(New Action(Sub()
                                                                           AddIn.Ctl(Of Button)(f, "Btn_Ok").PerformClick()
                                                                           If f.Visible Then f.Close()
                                                                       End Sub))
                                          End Sub, read, read, read)
        Return found.ToArray()
    End Function

    ''' <summary>Search in Column on Party with the text and the options.</summary>
    Private Shared Function Search(text As String, ParamArray radios As String()) As String()
        Return Run(Book(), Sub(f)
                               Check(f, "Rb_Usertext")
                               Pick(f, "Cbo_UserSelectFld", "Party")
                               AddIn.Ctl(Of TextBox)(f, "Txt_EnterText").Text = text
                               Check(f, radios)
                           End Sub)
    End Function

    ''' <summary>The Sounds Like tab on Party (primary) and Payee (secondary), the text in the box of the chosen option
    ''' (Others: "mr."); the rows with the primary's code.</summary>
    Private Shared Function SoundsLike(user As Boolean, text As String, ParamArray radios As String()) As String()
        Return Run(Book(), Sub(f)
                               AddIn.Ctl(Of TabControl)(f, "tabDataTopLast").SelectedIndex = 1
                               Check(f, If(user, "Rb_SL_Usertext", "Rb_SL_DefaultSelection"))
                               Pick(f, If(user, "Cbo_User_PriFld", "Cbo_Def_PriFld"), "Party")
                               Pick(f, If(user, "Cbo_User_SecFld", "Cbo_Def_SecFld"), "Payee")
                               AddIn.Ctl(Of TextBox)(f, If(user, "Txt_SL_EnterText", "Txt_SL_ExactText")).Text = text
                               AddIn.Ctl(Of TextBox)(f, "Txt_SL_Others").Text = "mr."
                               Check(f, radios)
                           End Sub, 4)
    End Function

    ''' <summary>The defaults (column, approximate, duplicates, summary): each SoundEx code met more than once, with its count.</summary>
    <Fact>
    Public Sub Mnu_Soundex_SoundsLike_SummarisesTheDuplicateSoundExCodesOfTheColumn()
        Dim a = Book()
        Assert.Equal({"R163|2"}, Run(a, Sub(f) Pick(f, "Cbo_SelectFlds", "Party"), 2))
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("Sheet1")
        Assert.Equal({"SoundEx", "R163", "R163", "A261", "T522"}, Enumerable.Range(1, 5).Select(Function(r) CStr(ws.Cells(r, 4).Value)).ToArray())
    End Sub

    <Fact>
    Public Sub SoundEx_AllWithFullString_And_DuplicateDetails()
        Assert.Equal({"Robert|R163", "Rupert|R163", "Ashcraft|A2613", "Tymczak|T522"},
                     Run(Book(), Sub(f)
                                     Pick(f, "Cbo_SelectFlds", "Party")
                                     Check(f, "Rb_SoundExStr", "Rb_SoundEx_FullString")
                                 End Sub, 4).Select(Function(r) r.Split("|"c)(0) & "|" & r.Split("|"c)(3)).ToArray())
        Assert.Equal({"Robert|Rupert|100", "Rupert|Mr. Robert|250"}, Run(Book(), Sub(f)
                                                                                   Pick(f, "Cbo_SelectFlds", "Party")
                                                                                   Check(f, "Rb_Details")
                                                                               End Sub))
    End Sub

    ''' <summary>Search in Column finds the rows that sound like the text (or, summarised, counts them); Exact finds the text itself.</summary>
    <Fact>
    Public Sub SoundEx_SearchInColumn_Approximate_Summary_And_Exact()
        Assert.Equal({"Robert|Rupert|100", "Rupert|Mr. Robert|250"}, Search("Robbert", "Rb_SoundExStr"))
        Assert.Equal({"R163|2"}, Search("Robbert"))
        Assert.Equal({"Rupert|Mr. Robert|250"}, Search("Rupert", "Rb_SoundExStr", "Rb_Exact"))
        Assert.Equal({"Ashcraft|Tymczak|75"}, Run(Book(), Sub(f)
                                                              Pick(f, "Cbo_SelectFlds", "Party")
                                                              Check(f, "Rb_SoundExStr", "Rb_Exact")
                                                              AddIn.Ctl(Of TextBox)(f, "Txt_ExactText").Text = "Ashcraft"
                                                          End Sub))
    End Sub

    ''' <summary>Ignore and Others remove their texts from each cell before its code is taken: "Mr. Robert" then sounds like Rupert.</summary>
    <Fact>
    Public Sub SoundEx_IgnoreAndOthers_RemoveTheirTextsFirst()
        Dim details = Function(setup As Action(Of Form)) Run(Book(), Sub(f)
                                                                         Pick(f, "Cbo_SelectFlds", "Payee")
                                                                         Check(f, "Rb_Details")
                                                                         setup(f)
                                                                     End Sub)
        Dim both = {"Robert|Rupert|100", "Rupert|Mr. Robert|250"}
        Assert.Equal(both, details(Sub(f)
                                       Check(f, "Rb_SoundEx_Ignore")
                                       AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chlb_IgnoreTxt"), "Mr. ")
                                   End Sub))
        Assert.Equal(both, details(Sub(f)
                                       Check(f, "Rb_SoundEx_Others")
                                       AddIn.Ctl(Of TextBox)(f, "Txt_Others").Text = "Dr.,mr."
                                   End Sub))
        Dim a = Book()
        Assert.Empty(Run(a, Sub(f)
                                Pick(f, "Cbo_SelectFlds", "Payee")
                                Check(f, "Rb_Details")
                            End Sub))
        Assert.Equal({"No Records Found"}, a.Messages)
    End Sub

    ''' <summary>Sounds Like compares the codes of two columns: in the same row, or any of the secondary's against all of
    ''' the primary's; searching, rows where both (cell-wise) or either (column-wise) sound like the text.</summary>
    <Fact>
    Public Sub SoundsLike_CellwiseColumnwise_Searched_And_Exact()
        Assert.Equal({"Robert|Rupert|100|R163"}, SoundsLike(False, "", "Rb_Cellwise"))
        Assert.Equal({"Robert|Rupert|100|R163", "Rupert|Mr. Robert|250|R163"}, SoundsLike(False, "", "Rb_Cellwise", "Rb_SoundsLike_Others"))
        Assert.Equal({"Ashcraft|Tymczak|75|A2613", "Robert|Rupert|100|R163"}, SoundsLike(False, "", "Rb_Columnwise", "Rb_SoundsLike_FullString"))
        Assert.Equal({"Robert|Rupert|100|R163"}, SoundsLike(True, "Robbert", "Rb_Cellwise"))
        Assert.Equal({"Robert|Rupert|100|R163", "Rupert|Mr. Robert|250|R163"}, SoundsLike(True, "Robbert", "Rb_Columnwise"))
        Assert.Equal({"Ashcraft|Tymczak|75|A261", "Tymczak|Smith|40|T522"}, SoundsLike(False, "Tymczak", "Rb_Columnwise", "Rb_SL_Exact"))
    End Sub

    <Fact>
    Public Sub SoundEx_ToExcelSheet_And_ColumnsNotChosen()
        Dim a = Book()
        a.Press("Mnu_Soundex_SoundsLike", Sub(f) f.BeginInvoke(New Action(Sub()
                                                                              Pick(f, "Cbo_SelectFlds", "Party")
                                                                              Check(f, "Rb_SoundExStr", "Rb_ExcelSheet") ' opens the location dialog
                                                                              AddIn.Ctl(Of Button)(f, "Btn_Ok").PerformClick()
                                                                          End Sub)),
                Sub(f)
                    Check(f, "Rb_ExistingWorkbook")
                    AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                End Sub)
        Dim ws = a.Excel.ActiveSheet
        Assert.Equal("SoundEx", CStr(ws.Name).Substring(0, 7))
        Assert.Equal({"Party|Payee|Amount|SoundEx", "Robert|Rupert|100|R163", "Rupert|Mr. Robert|250|R163", "Ashcraft|Tymczak|75|A261", "Tymczak|Smith|40|T522"},
                     Enumerable.Range(1, 5).Select(Function(r) String.Join("|", Enumerable.Range(1, 4).Select(Function(c) CStr(ws.Cells(r, c).Value)))).ToArray())
        Dim b = Book()
        Run(b, Sub(f) Return)
        Run(b, Sub(f)
                   AddIn.Ctl(Of TabControl)(f, "tabDataTopLast").SelectedIndex = 1
                   Pick(f, "Cbo_Def_PriFld", "Party")
               End Sub)
        Assert.Equal({"Please select column name", "Please select secondary column"}, b.Messages)
    End Sub

    ''' <summary>To a new workbook in a folder that does not exist: the user is told that the result workbook was not saved.</summary>
    <Fact>
    Public Sub Mnu_Soundex_SoundsLike_NewWorkbookInAMissingFolder_SaysItWasNotSaved()
        Dim a = Book()
        a.Press("Mnu_Soundex_SoundsLike", Sub(f) f.BeginInvoke(New Action(Sub()
                                                                              Pick(f, "Cbo_SelectFlds", "Party")
                                                                              Check(f, "Rb_SoundExStr", "Rb_ExcelSheet") ' opens the location dialog
                                                                              AddIn.Ctl(Of Button)(f, "Btn_Ok").PerformClick()
                                                                          End Sub)),
                Sub(f)
                    Check(f, "Rb_NewWorkbook")
                    AddIn.Ctl(Of TextBox)(f, "Txt_ExistingLocation").Text = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))
                    AddIn.Ctl(Of TextBox)(f, "Txt_TempName").Text = "SoundEx"
                    AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                End Sub)
        Assert.Single(a.Messages)
        Assert.StartsWith("The result workbook could not be saved.", a.Messages(0))
    End Sub
End Class
