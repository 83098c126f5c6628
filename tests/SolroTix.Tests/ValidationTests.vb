Imports System.Windows.Forms
Imports Xunit

''' <summary>The OK buttons of PAN, GSTIN, SoundEx and Join Files.</summary>
Public Class ValidationTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        WINCER_PF.processThread.Close()
        For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible).ToList()
            f.Close()
        Next
    End Sub

    ''' <summary>PAN: the holder types ticked (C, P) and "Valid pattern only": the valid PANs of companies and individuals,
    ''' with their 4th character and assessee type; every row is marked in the sheet.</summary>
    <Fact>
    Public Sub Mnu_PANValidation_ShowsTheValidPansOfTheTickedHolderTypes()
        Dim a As New AddIn({"Party", "PAN"}, {"Acme", "AAACA1234F"}, {"Bolt", "ABCPD1234F"}, {"Cask", "ABCFD1234F"}, {"Dent", "AAAC1234F"})
        Dim grid = Run(a, "Mnu_PANValidation", Sub(f)
                                                   AddIn.Ctl(Of ComboBox)(f, "Cbo_PanField").SelectedItem = "PAN"
                                                   Check(f, "Chk_C", "Chk_P", "Rb_ShowValidPatternOnly")
                                                   AddIn.Ctl(Of Button)(f, "Btn_Ok").PerformClick()
                                               End Sub)
        Assert.Equal({"Acme|AAACA1234F|C|Company|Valid", "Bolt|ABCPD1234F|P|Individual|Valid"}, grid)
        Assert.Equal({"Valid", "Valid", "Valid", "Invalid"}, SheetRows(a, 3).Select(Function(r) r.Split("|"c)(2)).ToArray())
    End Sub

    ''' <summary>TAN: a valid TAN is Valid; the city/state letters and the deductor letter, when specified, keep only the TANs
    ''' that have them.</summary>
    <Theory>
    <InlineData("", "", "Acme|DELA12345B|Valid,Bolt|DELB12345C|Valid,Cask|MUMA12345B|Valid,Dent|DEL12345AB|Invalid")>
    <InlineData("del", "", "Acme|DELA12345B|Valid,Bolt|DELB12345C|Valid,Dent|DEL12345AB|Invalid")>
    <InlineData("", "a", "Acme|DELA12345B|Valid,Cask|MUMA12345B|Valid")>
    <InlineData("DEL", "A", "Acme|DELA12345B|Valid")>
    Public Sub Mnu_PANValidation_Tan_KeepsTheSpecifiedCityAndDeductorLetters(city As String, deductor As String, expected As String)
        Dim a As New AddIn({"Party", "TAN"}, {"Acme", "DELA12345B"}, {"Bolt", "DELB12345C"}, {"Cask", "MUMA12345B"}, {"Dent", "DEL12345AB"})
        Dim grid = Run(a, "Mnu_PANValidation", Sub(f)
                                                   Check(f, "RB_TAN", If(city = "", "RB1_All", "RB2_Specified"), If(deductor = "", "RBtn1_All", "RBtn2_Specified"))
                                                   AddIn.Ctl(Of ComboBox)(f, "Cbo_TanFields").SelectedItem = "TAN"
                                                   AddIn.Ctl(Of TextBox)(f, "Txt_TanCityState").Text = city
                                                   AddIn.Ctl(Of TextBox)(f, "Txt_TanDeductor").Text = deductor
                                                   AddIn.Ctl(Of Button)(f, "Btn_Ok").PerformClick()
                                               End Sub)
        Assert.Equal(expected.Split(","c), grid)
    End Sub

    ''' <summary>GSTIN in Validate Patterns: "Invalid pattern only" of the assessee type picked (Company) and the Normal dealer
    ''' type, with the state's name: the reasons of the invalid ones.</summary>
    <Fact>
    Public Sub Mnu_PANValidation_Gstin_ShowsTheInvalidOnesOfThePickedAssesseeType()
        Dim a As New AddIn({"Party", "GSTIN"}, {"Acme", "27AAPFU0939F1ZV"}, {"Bolt", "29AAACB1234C1ZX"}, {"Cask", "27AAPFU0939F1Z"}, {"Dent", "27AAACB1234C1Z"})
        Dim grid = Run(a, "Mnu_PANValidation", Sub(f)
                                                   Check(f, "Rb_GSTIN", "Chk_Normal", "Chk_ShowStateCode", "Rb_ShowInvalidPatternOnly")
                                                   AddIn.Ctl(Of ComboBox)(f, "Cbo_GSTINField").SelectedItem = "GSTIN"
                                                   AddIn.Ctl(Of RadioButton)(f, "Rb_Select_Assess_Type").PerformClick()
                                                   AddIn.Ctl(Of Button)(f, "Btn_Ok").PerformClick()
                                               End Sub, Sub(f)
                                                            Check(f, "Chk_C")
                                                            AddIn.Ctl(Of Button)(f, "Btn_Ok").PerformClick()
                                                        End Sub)
        Assert.Equal({"Bolt|29AAACB1234C1ZX|Company|29|Invalid Check Digit|KA", "Dent|27AAACB1234C1Z|Company|27|Invalid Length|MH"}, grid)
    End Sub

    ''' <summary>Aadhaar (12 digits, the first not 0 or 1, spaces ignored) and an Others format built with Add (CC, one of 1
    ''' or 9, NN), to a new sheet.</summary>
    <Theory>
    <InlineData("Rb_Aadhaar", "234123412346,2341 2341 2346,123412341234,23412341234")>
    <InlineData("RB_Others", "AB123,AC923,A1123,AB523")>
    Public Sub Mnu_PANValidation_AadhaarAndOthers_MarkEachValueOnANewSheet(mode As String, values As String)
        Dim v = values.Split(","c)
        Dim a As New AddIn({"Party", "Id"}, {"A", v(0)}, {"B", v(1)}, {"C", v(2)}, {"D", v(3)})
        a.Press("Mnu_PANValidation", Sub(f)
                                         Check(f, mode, "Rb_ExcelSheet")
                                         If mode = "Rb_Aadhaar" Then
                                             AddIn.Ctl(Of ComboBox)(f, "Cbo_Aadhaar").SelectedItem = "Id"
                                         Else
                                             AddIn.Ctl(Of ComboBox)(f, "Cbo_OtherField").SelectedItem = "Id" ' default format CCNNN
                                             AddIn.Ctl(Of NumericUpDown)(f, "Nud_OtherEndPos").Value = 3
                                             AddIn.Ctl(Of NumericUpDown)(f, "Nud_OtherStartPos").Value = 3
                                             Check(f, "RBtn_Multiple")
                                             AddIn.Ctl(Of TextBox)(f, "Txt_OthersValue").Text = "1,9"
                                             AddIn.Ctl(Of Button)(f, "Btn_Add").PerformClick()
                                         End If
                                         AddIn.Ctl(Of Button)(f, "Btn_Ok").PerformClick()
                                     End Sub)
        Assert.Equal({"Valid", "Valid", "Invalid", "Invalid"}, SheetRows(a, 3).Select(Function(r) r.Split("|"c)(2)).ToArray())
    End Sub

    ''' <summary>Others built with two Adds, one of 1 or 9 at 3, then "23" at 4..5 (the last positions): each keeps its own
    ''' positions, CC(1|9)23.</summary>
    <Fact>
    Public Sub Mnu_PANValidation_Others_EachAddedRangeKeepsItsOwnPositions()
        Dim a As New AddIn({"Party", "Id"}, {"A", "AB123"}, {"B", "AC923"}, {"C", "AB124"}, {"D", "AB523"})
        a.Press("Mnu_PANValidation", Sub(f)
                                         Check(f, "RB_Others", "Rb_ExcelSheet")
                                         AddIn.Ctl(Of ComboBox)(f, "Cbo_OtherField").SelectedItem = "Id" ' default format CCNNN
                                         AddIn.Ctl(Of NumericUpDown)(f, "Nud_OtherEndPos").Value = 3
                                         AddIn.Ctl(Of NumericUpDown)(f, "Nud_OtherStartPos").Value = 3
                                         Check(f, "RBtn_Multiple")
                                         AddIn.Ctl(Of TextBox)(f, "Txt_OthersValue").Text = "1,9"
                                         AddIn.Ctl(Of Button)(f, "Btn_Add").PerformClick()
                                         AddIn.Ctl(Of NumericUpDown)(f, "Nud_OtherEndPos").Value = 5 ' the start moved on to 4
                                         Check(f, "RBtn_Single")
                                         AddIn.Ctl(Of TextBox)(f, "Txt_OthersValue").Text = "23"
                                         AddIn.Ctl(Of Button)(f, "Btn_Add").PerformClick()
                                         AddIn.Ctl(Of Button)(f, "Btn_Ok").PerformClick()
                                     End Sub)
        Assert.Equal({"Valid", "Valid", "Invalid", "Invalid"}, SheetRows(a, 3).Select(Function(r) r.Split("|"c)(2)).ToArray())
    End Sub

    ''' <summary>Detailed, "Display Name of State": each GSTIN's assessee type, state code, status, state and dealer type, of
    ''' the Normal dealer type (ticked) or none (Fox); the tax deductor (Cask) is left out; Invalid leaves out the valid one.</summary>
    <Theory>
    <InlineData("Rb_Both", "Acme,Bolt,Dent,Echo,Fox")>
    <InlineData("Rb_Invalid", "Bolt,Dent,Echo,Fox")>
    Public Sub Mnu_ValidateGSTIN_ShowsEachGstinsStatusStateAndDealerType(show As String, parties As String)
        Dim a As New AddIn({"Party", "GSTIN"}, {"Acme", "27AAPFU0939F1ZV"}, {"Bolt", "29AAACB1234C1ZX"}, {"Cask", "07DELA12345B1DE"},
                           {"Dent", "38AAACB1234C1ZC"}, {"Echo", "27AAPFU0939F1Z"}, {"Fox", "27AAPFU0939F1YV"})
        Dim grid = Run(a, "Mnu_ValidateGSTIN", Sub(f)
                                                   AddIn.Ctl(Of ComboBox)(f, "Cbo_GSTINField").SelectedItem = "GSTIN"
                                                   Check(f, "Chk_ShowStateCode", show)
                                                   AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                               End Sub)
        Dim n = "|Normal / Composite / Casual"
        Dim all = {"Acme|27AAPFU0939F1ZV|Firm|27|Valid|MH" & n, "Bolt|29AAACB1234C1ZX|Company|29|Invalid Check Digit|KA" & n,
                   "Dent|38AAACB1234C1ZC|Company||Invalid State Code||" & n.Substring(1), "Echo|27AAPFU0939F1Z|Firm|27|Invalid Length|MH" & n,
                   "Fox|27AAPFU0939F1YV|Firm|27|Invalid Format|MH|"}
        Assert.Equal(all.Where(Function(r) parties.Split(","c).Contains(r.Split("|"c)(0))), grid)
    End Sub

    ''' <summary>Detailed, Valid only, to an Excel sheet: the valid GSTINs of the states picked (MH, DL) and the dealer types
    ''' ticked (Normal, Tax Deductor); Karnataka's is left out.</summary>
    <Fact>
    Public Sub Mnu_ValidateGSTIN_ValidOnesOfThePickedStatesAndDealerTypesOnANewSheet()
        Dim a As New AddIn({"Party", "GSTIN"}, {"Acme", "27AAPFU0939F1ZV"}, {"Bolt", "29AAACB1234C1ZB"}, {"Cask", "07DELA12345B1DE"}, {"Dent", "07AAACB1234C1CS"})
        a.Press("Mnu_ValidateGSTIN", Sub(f)
                                         AddIn.Ctl(Of ComboBox)(f, "Cbo_GSTINField").SelectedItem = "GSTIN"
                                         Check(f, "Chk_TaxDeductor", "Rb_Valid", "Rb_ExcelSheet")
                                         AddIn.Ctl(Of RadioButton)(f, "Rb_Select_StateCode").PerformClick()
                                         AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                     End Sub, Sub(f)
                                                  AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chkl_StateCodes"), "MH - 27", "DL - 07")
                                                  AddIn.Ctl(Of Button)(f, "Btn_Ok").PerformClick()
                                              End Sub)
        Assert.Equal({"Acme|27AAPFU0939F1ZV|Firm|27|Valid|Normal / Composite / Casual", "Cask|07DELA12345B1DE||7|Valid|Tax Deductor"}, SheetRows(a, 6))
    End Sub

    ''' <summary>Multiple marks each GSTIN Valid/Invalid by its format and check character; Single tells it of the one typed.</summary>
    <Fact>
    Public Sub Mnu_ValidateGSTIN_MultipleMarksEachRowAndSingleTellsTheOneTyped()
        Dim a As New AddIn({"Party", "GSTIN"}, {"Acme", "27AAPFU0939F1ZV"}, {"Bolt", "27AAPFU0939F1ZA"}, {"Cask", "07AAACB1234C1CS"})
        a.Press("Mnu_ValidateGSTIN", Sub(f)
                                         Check(f, "Rb_Multiple")
                                         AddIn.Ctl(Of ComboBox)(f, "Cbo_SelectColumn").SelectedItem = "GSTIN"
                                         AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                     End Sub)
        Assert.Equal({"Acme|27AAPFU0939F1ZV|Valid", "Bolt|27AAPFU0939F1ZA|Invalid", "Cask|07AAACB1234C1CS|Valid"}, SheetRows(a, 3))
        a.Press("Mnu_ValidateGSTIN", Sub(f)
                                         Check(f, "Rb_Single")
                                         AddIn.Ctl(Of TextBox)(f, "Txt_GSTINValue").Text = "27AAPFU0939F1ZA"
                                         AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                         f.Close() ' Single leaves the form open for the next GSTIN
                                     End Sub)
        Assert.Contains("Invalid GSTIN", a.Messages)
    End Sub

    ''' <summary>Presses the button, answers its form (and the pickers it opens) and returns the rows of the result form.</summary>
    Private Shared Function Run(a As AddIn, button As String, ParamArray answers As Action(Of Form)()) As String()
        Dim grid As String() = Nothing
        Dim onResult As Action(Of Form) =
            Sub(f)
                If f.GetType().Name = "FrmNavigate" Then grid = AddIn.Ctl(Of DataGridView)(f, "DataGridView1").Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
                    Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value)))).ToArray()
                f.Close()
            End Sub
        a.Press(button, answers.Concat({onResult, onResult}).ToArray())
        Return grid
    End Function

    ''' <summary>The rows of the sheet the result was written to (the active one).</summary>
    Private Shared Function SheetRows(a As AddIn, cols As Integer) As String()
        Dim ws = a.Excel.ActiveSheet
        Return Enumerable.Range(2, ws.UsedRange.Rows.Count - 1).Select(Function(r) String.Join("|", Enumerable.Range(1, cols).Select(Function(c) CStr(ws.Cells(r, c).Value)))).ToArray()
    End Function

    Private Shared Sub Check(f As Form, ParamArray names As String())
        For Each n In names
            Dim c = f.Controls.Find(n, True).Single()
            If TypeOf c Is RadioButton Then CType(c, RadioButton).Checked = True Else CType(c, CheckBox).Checked = True
        Next
    End Sub

    <Fact>
    Public Sub Mnu_Soundex_SoundsLike_AllShowsEachRowWithTheSoundExCodeOfSelectedColumn()
        Dim a As New AddIn({"Party", "Region", "Amount"}, {"Robert", "North", 100}, {"Ashcraft", "South", 250}, {"Tymczak", "North", 75})
        Dim shown As New List(Of String)
        Dim read As Action(Of Form) = Sub(r)
                                          If TypeOf r Is SolroTix.FrmNavigate Then
                                              For Each row As DataGridViewRow In AddIn.Ctl(Of DataGridView)(r, "DataGridView1").Rows
                                                  If Not row.IsNewRow Then shown.Add(row.Cells(0).Value & "|" & row.Cells(3).Value)
                                              Next
                                          End If
                                          r.Close()
                                      End Sub
        a.Press("Mnu_Soundex_SoundsLike", Sub(f)
                                              AddIn.Ctl(Of ComboBox)(f, "Cbo_SelectFlds").SelectedItem = "Party"
                                              AddIn.Ctl(Of RadioButton)(f, "Rb_SoundExStr").Checked = True
                                              AddIn.Ctl(Of Button)(f, "Btn_Ok").PerformClick()
                                          End Sub, read, read)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets(1)
        Assert.Equal("SoundEx", CStr(ws.Cells(1, 4).Value))
        Assert.Equal({"Robert|R163", "Ashcraft|A261", "Tymczak|T522"}, shown)
    End Sub
End Class
