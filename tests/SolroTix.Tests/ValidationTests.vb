Imports System.Windows.Forms
Imports Xunit

''' <summary>The OK buttons of issue 16: PAN, GSTIN, SoundEx and Join Files.</summary>
Public Class ValidationTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        WINCER_PF.processThread.Close()
        For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible).ToList()
            f.Close()
        Next
    End Sub

    <Fact>
    Public Sub Mnu_PANValidation_MarksEachPanValidOrInvalid()
        Dim a As New AddIn({"Party", "PAN", "Amount"}, {"Acme", "ABCDE1234F", 100}, {"Bolt", "ABCD12345F", 250}, {"Cask", "abcde1234f", 75})
        a.Press("Mnu_PANValidation", Sub(f)
                                         AddIn.Ctl(Of ComboBox)(f, "Cbo_PanField").SelectedItem = "PAN"
                                         AddIn.Ctl(Of Button)(f, "Btn_Ok").PerformClick()
                                     End Sub)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets(1)
        Assert.Equal("PAN_Validation", CStr(ws.Cells(1, 4).Value))
        Assert.Equal({"Valid", "Invalid", "Invalid"}, {CStr(ws.Cells(2, 4).Value), CStr(ws.Cells(3, 4).Value), CStr(ws.Cells(4, 4).Value)})
    End Sub

    <Fact>
    Public Sub Mnu_ValidateGSTIN_MarksEachGstinByFormatAndCheckCharacter()
        Dim a As New AddIn({"Party", "GSTIN", "Amount"}, {"Acme", "27AAPFU0939F1ZV", 100}, {"Bolt", "27AAPFU0939F1ZA", 250}, {"Cask", "27AAPFU0939F1YV", 75})
        a.Press("Mnu_ValidateGSTIN", Sub(f)
                                         AddIn.Ctl(Of ComboBox)(f, "Cbo_GSTINField").SelectedItem = "GSTIN"
                                         AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                     End Sub)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets(1)
        Assert.Equal("GSTIN_Validation", CStr(ws.Cells(1, 4).Value))
        Assert.Equal({"Valid", "Invalid", "Invalid"}, {CStr(ws.Cells(2, 4).Value), CStr(ws.Cells(3, 4).Value), CStr(ws.Cells(4, 4).Value)})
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
