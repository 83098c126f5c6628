Imports System.Windows.Forms
Imports Xunit
Imports Xunit.Abstractions

Public Class CurateTests
    Private ReadOnly out As ITestOutputHelper
    Public Sub New(o As ITestOutputHelper)
        out = o
    End Sub

    Private Shared Function Dump(a As AddIn) As String
        Dim sb As New System.Text.StringBuilder
        For Each ws In a.Excel.ActiveWorkbook.Worksheets
            sb.AppendLine("== " & ws.Name)
            Dim used = ws.UsedRange
            For r = 1 To Math.Min(CInt(used.Rows.Count) + CInt(used.Row) - 1, 30)
                Dim line As New List(Of String)
                For c = 1 To Math.Min(CInt(used.Columns.Count) + CInt(used.Column) - 1, 15)
                    line.Add(CStr(ws.Cells(r, c).Value) & "{" & CStr(ws.Cells(r, c).Interior.Color) & "}")
                Next
                sb.AppendLine(String.Join(" | ", line))
            Next
        Next
        sb.AppendLine("msgs: " & String.Join(" / ", a.Messages))
        Return sb.ToString()
    End Function

    Private Shared Function Controls(f As Control) As String
        Dim sb As New System.Text.StringBuilder
        For Each c As Control In f.Controls
            sb.AppendLine(c.Name & " : " & c.GetType().Name & " [" & c.Text & "] " & c.Visible)
            If TypeOf c Is CheckedListBox Then sb.AppendLine("   items: " & String.Join(",", CType(c, CheckedListBox).Items.Cast(Of Object)()))
            If TypeOf c Is ComboBox Then sb.AppendLine("   items: " & String.Join(",", CType(c, ComboBox).Items.Cast(Of Object)()))
            sb.Append(Controls(c))
        Next
        Return sb.ToString()
    End Function

    ''' <summary>Presses the button as AddIn.Press does, answering Yes to each Yes/No message box (the harness closes
    ''' them, which answers No); their texts go into a.Messages too.</summary>
    Private Shared Sub Press(a As AddIn, button As String, ParamArray answers As Action(Of Form)())
        PressYes(a, button, Integer.MaxValue, answers)
    End Sub

    ''' <summary>As Press, answering Yes to the first yes Yes/No boxes only (the rest are closed: No).</summary>
    Private Shared Sub PressYes(a As AddIn, button As String, yes As Integer, ParamArray answers As Action(Of Form)())
        a.YesAnswers = yes
        a.Press(button, answers)
        a.YesAnswers = 0
    End Sub

    Private Shared Function Book() As AddIn
        Return New AddIn({"Name", "Code", "Amount", "When"}, {"Ab1 c-d", "X 12", 100, New Date(2024, 1, 5)}, {"  Ee  f ", "Y-34", -50, New Date(2024, 2, 6)}, {"G#h9", "", 70.456, New Date(2024, 3, 7)}, {"Ij", "Z 5", -20, New Date(2024, 4, 8)})
    End Function

    ''' <summary>Column c of the active sheet, rows 2 to 5, as text.</summary>
    Private Shared Function Col(a As AddIn, c As Integer) As String()
        Return Enumerable.Range(2, 4).Select(Function(r) CStr(a.Sheet.Cells(r, c).Value)).ToArray()
    End Function

    ''' <summary>Runs a cleaning job of the Select Fields kind on one field, in its existing column.</summary>
    Private Shared Function Clean(job As String, field As String, Optional x As String = Nothing) As AddIn
        Dim a = Book()
        Clean(a, job, x, field)
        Return a
    End Function

    ''' <summary>Runs a cleaning job of the Select Fields kind on the given fields of a's sheet, in their existing columns.</summary>
    Private Shared Sub Clean(a As AddIn, job As String, x As String, ParamArray fields As String())
        Press(a, job, Sub(f)
                          AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_SelectFlds"), fields)
                          If x IsNot Nothing Then AddIn.Ctl(Of TextBox)(f, "Txt_CharToDelete").Text = x
                          AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                          If Not f.IsDisposed Then f.Close()
                      End Sub)
    End Sub

    <Fact>
    Public Sub Mnu_RemoveNACharacter_KeepsOnlyLetters()
        Dim a = Clean("Mnu_RemoveNACharacter", "Name")
        Assert.Equal({"Ab cd", "  Ee  f ", "Gh", "Ij"}, Col(a, 1))
        Assert.Equal("X 12", CStr(a.Sheet.Cells(2, 2).Value))
    End Sub

    <Fact>
    Public Sub Mnu_RemoveNACharacter_NextToRepeatedHeader_CleansTheChosenColumn()
        Dim a As New AddIn({"Id", "Name", "Code", "NAME"}, {1, "Ab1 c-d", "X 12", "Zz9-q"})
        Press(a, "Mnu_RemoveNACharacter", Sub(f)
                                              AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_SelectFlds"), "Name")
                                              AddIn.Ctl(Of RadioButton)(f, "Rb_NewColumn").Checked = True
                                              AddIn.Ctl(Of RadioButton)(f, "Rb_NextToSelectedColumn").Checked = True
                                              AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                              If Not f.IsDisposed Then f.Close()
                                          End Sub)
        ' The copy goes in at column B, so Name moves to C and is the one renamed and cleaned; NAME (now E) is left as it was.
        Assert.Equal({"Name", "Ab1 c-d"}, {CStr(a.Sheet.Cells(1, 2).Value), CStr(a.Sheet.Cells(2, 2).Value)})
        Assert.Equal({"Name_Dup", "Ab cd"}, {CStr(a.Sheet.Cells(1, 3).Value), CStr(a.Sheet.Cells(2, 3).Value)})
        Assert.Equal({"NAME", "Zz9-q"}, {CStr(a.Sheet.Cells(1, 5).Value), CStr(a.Sheet.Cells(2, 5).Value)})
    End Sub

    <Fact>
    Public Sub Mnu_RemoveNNCharacter_KeepsDigitsSignAndPoint()
        Dim a = Clean("Mnu_RemoveNNCharacter", "Code")
        Assert.Equal({"12", "-34", Nothing, "5"}, Col(a, 2))
    End Sub

    <Fact>
    Public Sub Mnu_RemoveNNCharacter_KeepsLeadingZeros()
        Dim a As New AddIn({"Name", "Code"}, {"Acme", "AC 0042"})
        Clean(a, "Mnu_RemoveNNCharacter", Nothing, "Code")
        Assert.Equal("0042", CStr(a.Sheet.Cells(2, 2).Value))
    End Sub

    <Fact>
    Public Sub Mnu_RemoveNANCharacter_KeepsLettersAndDigits()
        Dim a = Clean("Mnu_RemoveNANCharacter", "Name")
        Assert.Equal({"Ab1 cd", "  Ee  f ", "Gh9", "Ij"}, Col(a, 1))
    End Sub

    <Fact>
    Public Sub Mnu_RemoveMultipleSpaces_LeavesSingleSpaces()
        Dim a = Clean("Mnu_RemoveMultipleSpaces", "Name")
        Assert.Equal({"Ab1 c-d", " Ee f ", "G#h9", "Ij"}, Col(a, 1))
    End Sub

    <Fact>
    Public Sub Mnu_RemoveAllSpaces_RemovesEverySpace()
        Dim a = Clean("Mnu_RemoveAllSpaces", "Name")
        Assert.Equal({"Ab1c-d", "Eef", "G#h9", "Ij"}, Col(a, 1))
    End Sub

    <Fact>
    Public Sub Mnu_RemoveLeadingSpaces_TrimsStart()
        Dim a = Clean("Mnu_RemoveLeadingSpaces", "Name")
        Assert.Equal("Ee  f ", Col(a, 1)(1))
    End Sub

    <Fact>
    Public Sub Mnu_RemoveTrailigSpaces_TrimsEnd()
        Dim a = Clean("Mnu_RemoveTrailigSpaces", "Name")
        Assert.Equal("  Ee  f", Col(a, 1)(1))
    End Sub

    <Fact>
    Public Sub Mnu_RemoveTrailigSpaces_KeepsFormulasAndTextCodes()
        Dim a = New AddIn({"Name", "Code"}, {"a ", "'007"}, {"=A2&"" """, "'0042"})
        Clean(a, "Mnu_RemoveTrailigSpaces", Nothing, "Name", "Code")
        Assert.Equal("a", CStr(a.Sheet.Cells(2, 1).Value))
        Assert.True(CBool(a.Sheet.Cells(3, 1).HasFormula))
        Assert.Equal({"007", "0042"}, {a.Sheet.Cells(2, 2).Value, a.Sheet.Cells(3, 2).Value})
    End Sub

    <Fact>
    Public Sub Mnu_LeadingTrailingSpaces_TrimsBothEnds()
        Dim a = Clean("Mnu_LeadingTrailingSpaces", "Name")
        Assert.Equal("Ee  f", Col(a, 1)(1))
    End Sub

    <Fact>
    Public Sub Mnu_LeadingTrailingSpaces_FieldNotInHeader_CleansTheOthers()
        Dim a = New AddIn({"Ref.", "Name"}, {"r1", " a "}, {"r2", " b "})
        Clean(a, "Mnu_LeadingTrailingSpaces", Nothing, "Ref#", "Name")
        Assert.Equal({"a", "b"}, {CStr(a.Sheet.Cells(2, 2).Value), CStr(a.Sheet.Cells(3, 2).Value)})
        Assert.Contains("Field Ref# was not found in the header row", a.Messages)
    End Sub

    <Fact>
    Public Sub Mnu_RemoveLeadingCharacters_DropsFirstX()
        Dim a = Clean("Mnu_RemoveLeadingCharacters", "Name", "2")
        Assert.Equal({"1 c-d", "Ee  f ", "h9", Nothing}, Col(a, 1))
    End Sub

    <Fact>
    Public Sub Mnu_RemoveEndingCharacters_DropsLastX()
        Dim a = Clean("Mnu_RemoveEndingCharacters", "Name", "2")
        Assert.Equal({"Ab1 c", "  Ee  ", "G#", Nothing}, Col(a, 1))
    End Sub

    <Fact>
    Public Sub Mnu_RemoveAllFromXCharacters_KeepsFirstX()
        Dim a = Clean("Mnu_RemoveAllFromXCharacters", "Name", "3")
        Assert.Equal({"Ab1", "  E", "G#h", "Ij"}, Col(a, 1))
    End Sub

    <Fact>
    Public Sub Mnu_RemoveAllFromXCharacters_FieldNotFound_SaysSo()
        ' The field list shows the dot of "Amt.Total" as "#", so the header search finds no such header and the run stops there.
        Dim a As New AddIn({"Name", "Amt.Total", "Code"}, {"Ab1 c-d", "x5", "AC 0042"})
        Clean(a, "Mnu_RemoveAllFromXCharacters", "3", "Amt#Total", "Code")
        ' The confirmation, then the error: the form does not close as if every field had been done.
        Assert.Equal(2, a.Messages.Count)
    End Sub

    <Fact>
    Public Sub SelectFieldsForms_NoFieldTicked_SayPleaseSelect()
        Dim a = Book()
        Press(a, "Mnu_RemoveAllSpaces", Sub(f)
                                            AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                            f.Close()
                                        End Sub)
        Assert.Contains("Please select atleast one field", a.Messages)
        Assert.Equal("  Ee  f ", Col(a, 1)(1))
    End Sub

    <Fact>
    Public Sub XCharacterForms_NoCountGiven_AskForValue()
        Dim a = Clean("Mnu_RemoveLeadingCharacters", "Name", "")
        Assert.Contains("Please enter value to delete 'X' characters", a.Messages)
        Assert.Equal("Ab1 c-d", Col(a, 1)(0))
    End Sub

    <Fact>
    Public Sub Confirmation_AnsweredNo_OpensNothing()
        Dim a = Book()
        Dim opened = False
        a.Press("Mnu_RemoveNACharacter", Sub(f) opened = True)
        Assert.False(opened)
        Assert.Equal("Ab1 c-d", Col(a, 1)(0))
    End Sub

    <Fact>
    Public Sub Mnu_ReversePolarity_FlipsSigns()
        Dim a = Clean("Mnu_ReversePolarity", "Amount")
        Assert.Equal({-100.0, 50.0, -70.456, 20.0}, Enumerable.Range(2, 4).Select(Function(r) CDbl(a.Sheet.Cells(r, 3).Value)).ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_ReversePolarity_KeepsBlankCells()
        Dim a As New AddIn({"Name", "Amount"}, {"a", 100}, {"b", Nothing}, {"c", -5})
        Clean(a, "Mnu_ReversePolarity", Nothing, "Amount")
        Assert.Equal(New Object() {-100.0, Nothing, 5.0}, New Object() {a.Sheet.Cells(2, 2).Value, a.Sheet.Cells(3, 2).Value, a.Sheet.Cells(4, 2).Value})
    End Sub

    <Fact>
    Public Sub Mnu_ReversePolarity_FieldNotInHeader_FlipsTheOthers()
        Dim a As New AddIn({"Ref. No", "Amount"}, {1, 100}, {2, -5})
        Clean(a, "Mnu_ReversePolarity", Nothing, "Ref# No", "Amount")
        Assert.Equal({-100.0, 5.0}, {CDbl(a.Sheet.Cells(2, 2).Value), CDbl(a.Sheet.Cells(3, 2).Value)})
        Assert.Contains("Field Ref# No was not found in the header row", a.Messages)
    End Sub

    ''' <summary>Runs Change Sign of Values as GlobalFunctions.ChangeSignValues starts it, the form set by the answer, then OK.</summary>
    Private Shared Sub ChangeSign(answer As Action(Of Form))
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each f In Application.OpenForms.OfType(Of SolroTix.Frm_ChangeSignOfValues)().Where(Function(z) z.Visible AndAlso z.Tag Is Nothing).ToList()
                                       f.Tag = "answered"
                                       f.BeginInvoke(New MethodInvoker(Sub()
                                                                           answer(f)
                                                                           AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                                           If Not f.IsDisposed Then f.Close()
                                                                       End Sub))
                                   Next
                               End Sub
        timer.Start()
        Try
            SolroTix.GlobalFunctions.ChangeSignValues()
        Finally
            timer.Stop()
        End Try
    End Sub

    ''' <summary>Trailing minus signs fixed in a typed range while A1 is selected: the typed cells are the ones rewritten.</summary>
    <Fact>
    Public Sub ChangeSignValues_TrailingMinusInTypedRange_RewritesTheTypedCells()
        Dim a As New AddIn({"Name", "Qty", "Amount"}, {"a", 1, "10-"}, {"b", 2, "20-"}, {"c", 3, "30-"})
        ChangeSign(Sub(f)
                       AddIn.Ctl(Of RadioButton)(f, "Rb_SelectedRange").Checked = True
                       AddIn.Ctl(Of TextBox)(f, "Txt_StartingRange").Text = "C3"
                       AddIn.Ctl(Of TextBox)(f, "Txt_EndingRange").Text = "C4"
                   End Sub)
        Assert.Equal(New Object() {"Amount", "10-", -20.0, -30.0}, Enumerable.Range(1, 4).Select(Function(r) a.Sheet.Cells(r, 3).Value).ToArray())
    End Sub

    ''' <summary>Positive to negative and reverse sign on a field with a blank cell: the blank cell stays blank.</summary>
    <Fact>
    Public Sub ChangeSignValues_PositiveToNegativeAndReverse_KeepBlankCells()
        For Each opt In {"Rb_PositiveToNegative", "Rb_ReverseSignofallvalues"}
            Dim a As New AddIn({"Name", "Amount"}, {"a", 10}, {"b", Nothing}, {"c", 5})
            ChangeSign(Sub(f)
                           AddIn.Ctl(Of RadioButton)(f, opt).Checked = True
                           AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_SelectFlds"), "Amount")
                       End Sub)
            Assert.Equal(New Object() {-10.0, Nothing, -5.0}, Enumerable.Range(2, 3).Select(Function(r) a.Sheet.Cells(r, 2).Value).ToArray())
        Next
    End Sub

    <Fact>
    Public Sub Mnu_RoundOff_RoundsToDecimalPlaces()
        Dim a = Book()
        Press(a, "Mnu_RoundOff", Sub(f)
                                     AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Cbo_NumericFld"), "Amount")
                                     AddIn.Ctl(Of TextBox)(f, "Txt_DecimalPlace").Text = "1"
                                     AddIn.Ctl(Of RadioButton)(f, "Rb_Round").Checked = True
                                     AddIn.Ctl(Of RadioButton)(f, "Rb_ExistingColumn").Checked = True
                                     AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                     If Not f.IsDisposed Then f.Close()
                                 End Sub)
        Assert.Equal(70.5, CDbl(a.Sheet.Cells(4, 3).Value))
    End Sub

    ''' <summary>Rounds the given fields of a's sheet to one decimal place, placed as the radio button of that name says.</summary>
    Private Shared Sub RoundOff(a As AddIn, placement As String, ParamArray fields As String())
        Press(a, "Mnu_RoundOff", Sub(f)
                                     AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Cbo_NumericFld"), fields)
                                     AddIn.Ctl(Of TextBox)(f, "Txt_DecimalPlace").Text = "1"
                                     AddIn.Ctl(Of RadioButton)(f, placement).Checked = True
                                     AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                     If Not f.IsDisposed Then f.Close()
                                 End Sub)
    End Sub

    <Fact>
    Public Sub Mnu_RoundOff_OverwriteTwoFields_RoundsEachInPlace()
        Dim a As New AddIn({"Name", "Amount", "Tax"}, {"a", 1.26, 2.31}, {"b", 3.44, 4.58})
        RoundOff(a, "Rb_ExistingColumn", "Amount", "Tax")
        Assert.Equal({1.3, 3.4, 2.3, 4.6}, {CDbl(a.Sheet.Cells(2, 2).Value), CDbl(a.Sheet.Cells(3, 2).Value), CDbl(a.Sheet.Cells(2, 3).Value), CDbl(a.Sheet.Cells(3, 3).Value)})
        Assert.Null(a.Sheet.Cells(1, 4).Value)
    End Sub

    <Fact>
    Public Sub Mnu_RoundOff_OverwriteHeaderWithSpaceOrDot_RoundsItOrSaysSo()
        Dim a As New AddIn({"Name", "Ref. No", "Net Amount"}, {"a", 7, 1.26}, {"b", 8, 3.44})
        RoundOff(a, "Rb_ExistingColumn", "Ref# No", "Net Amount")
        Assert.Equal({"a", "7", "1.3", "b", "8", "3.4", Nothing}, {CStr(a.Sheet.Cells(2, 1).Value), CStr(a.Sheet.Cells(2, 2).Value), CStr(a.Sheet.Cells(2, 3).Value), CStr(a.Sheet.Cells(3, 1).Value), CStr(a.Sheet.Cells(3, 2).Value), CStr(a.Sheet.Cells(3, 3).Value), CStr(a.Sheet.Cells(1, 4).Value)})
        Assert.Contains("Field Ref# No was not found in the header row", a.Messages)
    End Sub

    <Fact>
    Public Sub Mnu_RoundOff_DataFromColumnB_AddsTheColumnAfterIt()
        Dim a As New AddIn({Nothing, "Name", "Amount"}, {Nothing, "a", 1.26}, {Nothing, "b", 3.44})
        RoundOff(a, "Rb_LastColumn", "Amount")
        Assert.Equal({"Amount", "1.26", "Round_Amount", "1.3"}, {CStr(a.Sheet.Cells(1, 3).Value), CStr(a.Sheet.Cells(2, 3).Value), CStr(a.Sheet.Cells(1, 4).Value), CStr(a.Sheet.Cells(2, 4).Value)})
    End Sub

    <Fact>
    Public Sub Mnu_RoundOff_FieldNamePartOfAnother_FillsEveryRow()
        Dim a As New AddIn({"Amount Paid", "Amount"}, {1.26, 2.31}, {3.44, 4.58})
        RoundOff(a, "Rb_LastColumn", "Amount Paid", "Amount")
        Assert.Equal({"Round_Amount", "2.3", "4.6"}, {CStr(a.Sheet.Cells(1, 4).Value), CStr(a.Sheet.Cells(2, 4).Value), CStr(a.Sheet.Cells(3, 4).Value)})
    End Sub

    ''' <summary>From Search and Run: OK with nothing ticked, then the dialog closed by its window button.</summary>
    <Fact>
    Public Sub SearchAndRun_RoundOffAndReversePolarity_ClosedAfterPleaseSelect_TurnAlertsBackOn()
        Dim a = Book()
        For Each job In {"Round Off", "Reverse Polarity"}
            a.RunFromSearch(job, Sub(f)
                                     If f.GetType().Name.StartsWith("Frm_Search") Then Return
                                     AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                     f.Close()
                                 End Sub)
            Assert.True(a.Excel.DisplayAlerts AndAlso a.Excel.ScreenUpdating, job)
        Next
    End Sub

    <Fact>
    Public Sub Mnu_ReplaceBlankWithZero_FillsEmptyCells()
        Dim a As New AddIn({"Name", "Code", "Amount"}, {"Acme", "X1", 1}, {"Beta", Nothing, 2}, {"Gamma", "Z2", 3})
        Press(a, "Mnu_ReplaceBlankWithZero", Sub(f)
                                                 AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chkl_NumericCols"), "Code")
                                                 AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                 If Not f.IsDisposed Then f.Close()
                                             End Sub)
        Assert.Equal({"X1", "0", "Z2"}, Col(a, 2).Take(3))
    End Sub

    ''' <summary>The provider lists the heading "Ref. No" as "Ref# No", which row 1 does not hold: the run stops and says so.</summary>
    <Fact>
    Public Sub Mnu_ReplaceBlankWithZero_HeadingNotInRow1_SaysTheRunStopped()
        Dim a As New AddIn({"Name", "Ref. No"}, {"Acme", 1}, {"Beta", Nothing}, {"Gamma", 3})
        Press(a, "Mnu_ReplaceBlankWithZero", Sub(f)
                                                 AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chkl_NumericCols"), "Ref# No")
                                                 AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                 If Not f.IsDisposed Then f.Close()
                                             End Sub)
        Assert.Equal(1, a.Messages.Count)
        Assert.Null(a.Sheet.Cells(3, 2).Value)
    End Sub

    <Fact>
    Public Sub Mnu_HighlightNegativeNos_ColoursNegativeCells()
        Dim a = Book()
        Press(a, "Mnu_HighlightNegativeNos", Sub(f)
                                                 AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chkl_NumericCols"), "Amount")
                                                 AddIn.Ctl(Of RadioButton)(f, "Rb_NegativeNo").Checked = True
                                                 AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                 If Not f.IsDisposed Then f.Close()
                                             End Sub)
        Dim white = CDbl(a.Sheet.Cells(2, 3).Interior.Color)
        Assert.NotEqual(white, CDbl(a.Sheet.Cells(3, 3).Interior.Color))
        Assert.NotEqual(white, CDbl(a.Sheet.Cells(5, 3).Interior.Color))
        Assert.Equal(white, CDbl(a.Sheet.Cells(4, 3).Interior.Color))
    End Sub

    ''' <summary>As eLambda runs it on two listed sheets: the negative amounts of each listed sheet are coloured.</summary>
    <Fact>
    Public Sub Mnu_HighlightNegativeNos_ViaELambda_ColoursEachListedSheet()
        Dim a = Book()
        Dim wb = a.Excel.ActiveWorkbook
        Dim rs = wb.Worksheets.Add(After:=wb.Worksheets(1))
        rs.Name = "Rates"
        rs.Cells(1, 1).Value = "Amount"
        rs.Cells(2, 1).Value = 5
        rs.Cells(3, 1).Value = -7
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        Press(a, "Mnu_HighlightNegativeNos", Sub(f)
                                                 SolroTix.GlobalVariable1.eLambda_Status = "True"
                                                 SolroTix.GlobalVariable1.eLambda_WorkbookNames.Add(wb.Name)
                                                 SolroTix.GlobalVariable1.eLambda_WorksheetNames.Add("Sheet1")
                                                 SolroTix.GlobalVariable1.eLambda_WorksheetNames.Add("Rates")
                                                 AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chkl_NumericCols"), "Amount")
                                                 AddIn.Ctl(Of RadioButton)(f, "Rb_NegativeNo").Checked = True
                                                 AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                 If Not f.IsDisposed Then f.Close()
                                             End Sub)
        Dim ws = wb.Worksheets("Sheet1")
        Assert.NotEqual(CDbl(ws.Cells(2, 3).Interior.Color), CDbl(ws.Cells(3, 3).Interior.Color))
        Assert.NotEqual(CDbl(rs.Cells(2, 1).Interior.Color), CDbl(rs.Cells(3, 1).Interior.Color))
    End Sub

    <Fact>
    Public Sub Mnu_Remove_Empty_Column_DeletesColumnWithHeaderOnly()
        Dim a As New AddIn({"Name", "Gap", "Amount"}, {"Acme", Nothing, 1}, {"Beta", Nothing, 2})
        Press(a, "Mnu_Remove_Empty_Column", Sub(f)
                                                AddIn.Ctl(Of CheckBox)(f, "Chk_RemoveBlankColumns").Checked = True
                                                AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                If Not f.IsDisposed Then f.Close()
                                            End Sub)
        Assert.Equal("Amount", CStr(a.Sheet.Cells(1, 2).Value))
        Assert.Equal(2.0, CDbl(a.Sheet.Cells(3, 2).Value))
    End Sub

    ''' <summary>Data from column C: the empty column between its fields is deleted too (the last column is the used
    ''' range's first column plus its count, not its count).</summary>
    <Fact>
    Public Sub Mnu_Remove_Empty_Column_DataFromColumnC_DeletesEmptyColumnBetweenFields()
        Dim a As New AddIn({Nothing, Nothing, "Name", Nothing, "Amount"}, {Nothing, Nothing, "Acme", Nothing, 1}, {Nothing, Nothing, "Beta", Nothing, 2})
        Press(a, "Mnu_Remove_Empty_Column", Sub(f)
                                                AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                If Not f.IsDisposed Then f.Close()
                                            End Sub)
        Assert.True("Name|Amount" = CStr(a.Sheet.Cells(1, 1).Value) & "|" & CStr(a.Sheet.Cells(1, 2).Value), Dump(a))
        Assert.DoesNotContain(a.Messages, Function(m) m.StartsWith("The operation could not be completed"))
    End Sub

    ''' <summary>Workbook mode on a sheet with no filter saves its deletions (showing all data is asked for only when
    ''' the sheet has an AutoFilter; the call on a sheet without one threw and skipped the save).</summary>
    <Fact>
    Public Sub Mnu_Remove_Empty_Column_Workbook_SavesTheDeletions()
        Dim a As New AddIn({"Name", Nothing, "Amount"}, {"Acme", Nothing, 1}, {"Beta", Nothing, 2})
        Press(a, "Mnu_Remove_Empty_Column", Sub(f)
                                                AddIn.Ctl(Of CheckBox)(f, "Chk_RemoveBlankColumns").Checked = False
                                                AddIn.Ctl(Of RadioButton)(f, "Rb_Workbook").PerformClick()
                                                AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                If Not f.IsDisposed Then f.Close()
                                            End Sub, Sub(s)
                                                         AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(s, "Clb_listofSheets"), "Sheet1")
                                                         AddIn.Ctl(Of Button)(s, "Btn_Ok").PerformClick()
                                                     End Sub)
        Using wb As New ClosedXML.Excel.XLWorkbook(CStr(a.Excel.ActiveWorkbook.FullName))
            Assert.True("Amount" = wb.Worksheet("Sheet1").Cell(1, 2).GetString(), Dump(a))
        End Using
    End Sub

    <Fact>
    Public Sub Mnu_Remove_Empty_Row_DeletesEmptyRow()
        Dim a As New AddIn({"Name", "Amount"}, {"Acme", 1}, {Nothing, Nothing}, {"Beta", 2})
        Press(a, "Mnu_Remove_Empty_Row", Sub(f)
                                             AddIn.Ctl(Of CheckBox)(f, "Chk_RemoveEmptyRows").Checked = True
                                             AddIn.Ctl(Of RadioButton)(f, "Rb_EntireSheet").Checked = True
                                             AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                             If Not f.IsDisposed Then f.Close()
                                         End Sub)
        Assert.Equal("Beta", CStr(a.Sheet.Cells(3, 1).Value))
    End Sub

    ''' <summary>A row range whose To is above its From is refused on the box; the dialog stays open with Excel's screen
    ''' updating back on (it was left off, with the wait window up, until the dialog closed).</summary>
    <Fact>
    Public Sub Mnu_Remove_Empty_Row_ToAboveFrom_RefusedWithScreenUpdatingOn()
        Dim a As New AddIn({"Name", "Amount"}, {"Acme", 1}, {Nothing, Nothing}, {"Beta", 2})
        Dim open As Boolean, updating As Boolean
        Press(a, "Mnu_Remove_Empty_Row", Sub(f)
                                             AddIn.Ctl(Of RadioButton)(f, "Rb_SelectedRange").Checked = True
                                             AddIn.Ctl(Of NumericUpDown)(f, "NupFrom").Value = 3
                                             AddIn.Ctl(Of NumericUpDown)(f, "NudTo").Value = 2
                                             AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                             open = Not f.IsDisposed AndAlso f.Visible
                                             updating = CBool(a.Excel.ScreenUpdating)
                                             If Not f.IsDisposed Then f.Close()
                                         End Sub)
        Assert.True(open, "dialog open")
        Assert.True(updating, "screen updating")
        Assert.Equal("Beta", CStr(a.Sheet.Cells(4, 1).Value))
    End Sub

    <Fact>
    Public Sub Mnu_TopXRows_DeletesTopRows()
        Dim a = Book()
        Press(a, "Mnu_TopXRows", Sub(f)
                                     f.Controls.OfType(Of TextBox)().Single().Text = "2"
                                     f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                 End Sub)
        Assert.Equal("  Ee  f ", CStr(a.Sheet.Cells(1, 1).Value))
    End Sub

    <Fact>
    Public Sub Mnu_RemoveAllBlankSheets_DeletesEmptySheet()
        Dim a = Book()
        Dim wb = a.Excel.ActiveWorkbook
        wb.Worksheets.Add()
        wb.Worksheets("Sheet1").Activate()
        Press(a, "Mnu_RemoveAllBlankSheets")
        Assert.Equal(1, CInt(wb.Worksheets.Count))
        Assert.Equal("Sheet1", CStr(wb.Worksheets(1).Name))
    End Sub

    <Fact>
    Public Sub Mnu_ExtractVisibleCells_CopiesVisibleRowsToNewSheet()
        Dim a = Book()
        a.Sheet.Rows(3).Hidden = True
        Press(a, "Mnu_ExtractVisibleCells")
        Dim ec = a.Excel.ActiveWorkbook.Worksheets("Sheet1_EC")
        Assert.Equal("Ab1 c-d", CStr(ec.Cells(2, 1).Value))
        Assert.Equal("G#h9", CStr(ec.Cells(3, 1).Value))
    End Sub

    <Fact>
    Public Sub Mnu_OptimiseSheet_ReplacesSheetWithCleanCopy()
        Dim a = Book()
        Press(a, "Mnu_OptimiseSheet")
        Assert.Contains("Successfully Optimised the workbook.", a.Messages)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets("Sheet1")
        Assert.Equal("G#h9", CStr(ws.Cells(4, 1).Value))
        Assert.Equal(1, CInt(a.Excel.ActiveWorkbook.Worksheets.Count))
    End Sub

    ''' <summary>No at Optimise Workbook's prompt gives Excel back its screen and alerts.</summary>
    <Fact>
    Public Sub Mnu_OptimiseSheet_NoAtThePrompt_GivesExcelBackItsScreen()
        Dim a = Book()
        PressYes(a, "Mnu_OptimiseSheet", 0)
        Assert.True(a.Excel.DisplayAlerts AndAlso a.Excel.ScreenUpdating)
    End Sub

    <Fact>
    Public Sub Mnu_FileFormat_PublishesPdfBesideWorkbook()
        Dim a = Book()
        Dim full = CStr(a.Excel.ActiveWorkbook.FullName)
        PressYes(a, "Mnu_FileFormat", 1)
        Assert.Single(IO.Directory.GetFiles(IO.Path.GetDirectoryName(full), IO.Path.GetFileNameWithoutExtension(full) & "*.pdf"))
    End Sub

    ''' <summary>PDF Format on a workbook never saved: Yes at the prompt asks to save it first, and Excel gets its alerts and
    ''' screen updating back.</summary>
    <Fact>
    Public Sub Mnu_FileFormat_NeverSavedWorkbook_AsksToSaveAndGivesExcelBackItsScreen()
        Dim a = Book()
        a.Excel.Workbooks.Add()
        PressYes(a, "Mnu_FileFormat", 1)
        Assert.Equal({"Do you want to convert the workbook to Pdf Format?", "Save the workbook to proceed"}, a.Messages.ToArray())
        Assert.True(a.Excel.DisplayAlerts AndAlso a.Excel.ScreenUpdating)
    End Sub

    ''' <summary>Names, types and texts of a form's controls, for failure output.</summary>
    Private Shared Function Names(f As Control) As String
        Return String.Join(", ", f.Controls.Cast(Of Control)().Select(Function(c) c.Name & ":" & c.GetType().Name & "[" & c.Text & "]" & " " & Names(c)))
    End Function

    <Fact>
    Public Sub Mnu_AddText_AppendsTextAfterLastCharacter()
        Dim a = Book()
        Press(a, "Mnu_AddText", Sub(f)
                                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_SelectFlds"), "Name")
                                    AddIn.Ctl(Of TextBox)(f, "Txt_TextToAdd").Text = "Z"
                                    AddIn.Ctl(Of RadioButton)(f, "Rb_AfterLastLetter").Checked = True
                                    AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                    If Not f.IsDisposed Then f.Close()
                                End Sub)
        Assert.Equal({"Ab1 c-d Z", "  Ee  f  Z", "G#h9 Z", "Ij Z"}, Col(a, 1))
    End Sub

    ''' <summary>Space chosen as delimiter, text put at position 0: the space follows the text in each cell.</summary>
    <Fact>
    Public Sub Mnu_AddText_SpaceDelimiter_ReachesTheCells()
        Dim a = Book()
        Press(a, "Mnu_AddText", Sub(f)
                                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_SelectFlds"), "Name")
                                    AddIn.Ctl(Of TextBox)(f, "Txt_TextToAdd").Text = "ID"
                                    AddIn.Ctl(Of RadioButton)(f, "Rb_SpecifiedPostion").Checked = True
                                    AddIn.Ctl(Of TextBox)(f, "Txt_SpecifiedPosition").Text = "0"
                                    AddIn.Ctl(Of CheckBox)(f, "Chk_AddDelimiters").Checked = True
                                    AddIn.Ctl(Of ComboBox)(f, "Cbo_AddDelimiters").SelectedItem = "Space"
                                    AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                    If Not f.IsDisposed Then f.Close()
                                End Sub)
        Assert.Equal({"ID Ab1 c-d", "ID   Ee  f ", "ID G#h9", "ID Ij"}, Col(a, 1))
    End Sub

    ''' <summary>Add Delimiter ticked with no delimiter chosen: asked for one, the column is left as it was.</summary>
    <Fact>
    Public Sub Mnu_AddText_DelimiterTickedNoneChosen_AsksForDelimiter()
        Dim a = Book()
        Press(a, "Mnu_AddText", Sub(f)
                                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_SelectFlds"), "Name")
                                    AddIn.Ctl(Of TextBox)(f, "Txt_TextToAdd").Text = "ID"
                                    AddIn.Ctl(Of CheckBox)(f, "Chk_AddDelimiters").Checked = True
                                    AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                    If Not f.IsDisposed Then f.Close()
                                End Sub)
        Assert.Equal({"Please select delimiter"}, a.Messages)
        Assert.Equal({"Ab1 c-d", "  Ee  f ", "G#h9", "Ij"}, Col(a, 1))
    End Sub

    ''' <summary>From Search and Run: OK with nothing ticked, then the dialog closed by its window button.</summary>
    <Fact>
    Public Sub SearchAndRun_AddText_ClosedAfterPleaseSelect_TurnsAlertsBackOn()
        Dim a = Book()
        a.RunFromSearch("Add Text", Sub(f)
                                        If f.GetType().Name.StartsWith("Frm_Search") Then Return
                                        AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                        f.Close()
                                    End Sub)
        Assert.True(a.Excel.DisplayAlerts AndAlso a.Excel.ScreenUpdating)
    End Sub

    <Fact>
    Public Sub Mnu_NumerToWords_WritesAmountInWordsInNewColumn()
        Dim a = Book()
        Press(a, "Mnu_NumerToWords", Sub(f)
                                         AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chkl_Columns"), "Amount")
                                         AddIn.Ctl(Of RadioButton)(f, "rbNumberToWords").Checked = True
                                         AddIn.Ctl(Of RadioButton)(f, "rbDollars").Checked = True
                                         AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                         If Not f.IsDisposed Then f.Close()
                                     End Sub)
        Assert.Equal("InWords_Amount", CStr(a.Sheet.Cells(1, 4).Value))
        Assert.Equal({"One Hundred Dollars Only", "Minus Fifty Dollars Only", "Seventy Dollars and Forty Six Cents Only", "Minus Twenty Dollars Only"}, Col(a, 4))
    End Sub

    <Fact>
    Public Sub Mnu_highlightSpecificValue_ColoursMatchingCells()
        Dim a = Book()
        Press(a, "Mnu_highlightSpecificValue", Sub(f)
                                                   AddIn.Ctl(Of RadioButton)(f, "Rb_EntireWorksheet").Checked = True
                                                   AddIn.Ctl(Of RadioButton)(f, "Rb_Contains").Checked = True
                                                   AddIn.Ctl(Of TextBox)(f, "Txt_ValueToSearch").Text = "Ee"
                                                   AddIn.Ctl(Of Button)(f, "Btn_Ok").PerformClick()
                                                   If Not f.IsDisposed Then f.Close()
                                               End Sub)
        Assert.True(CDbl(a.Sheet.Cells(3, 1).Interior.Color) <> CDbl(a.Sheet.Cells(2, 1).Interior.Color), Dump(a))
    End Sub

    ''' <summary>A ticked column is searched, though no item of the list is selected (highlighted).</summary>
    <Fact>
    Public Sub Mnu_highlightSpecificValue_TickedColumn_ColoursMatchingCellsInIt()
        Dim a = Book()
        Press(a, "Mnu_highlightSpecificValue", Sub(f)
                                                   AddIn.Ctl(Of RadioButton)(f, "Rb_SelectColumn").Checked = True
                                                   AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "chkl_NumericCols"), "Name")
                                                   AddIn.Ctl(Of RadioButton)(f, "Rb_Contains").Checked = True
                                                   AddIn.Ctl(Of TextBox)(f, "Txt_ValueToSearch").Text = "Ee"
                                                   AddIn.Ctl(Of Button)(f, "Btn_Ok").PerformClick()
                                                   If Not f.IsDisposed Then f.Close()
                                               End Sub)
        Assert.Empty(a.Messages)
        Assert.True(CDbl(a.Sheet.Cells(3, 1).Interior.Color) <> CDbl(a.Sheet.Cells(2, 1).Interior.Color), Dump(a))
    End Sub

    <Fact>
    Public Sub Mnu_FillFromAbove_FillsBlanksWithValueAbove()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 1}, {Nothing, 2}, {"Beta", 3}, {Nothing, 4})
        Press(a, "Mnu_FillFromAbove", Sub(f)
                                          AddIn.Ctl(Of RadioButton)(f, "rb_SelectColumn").Checked = True
                                          AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "chkl_SelectCol"), "Party")
                                          AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                          If Not f.IsDisposed Then f.Close()
                                      End Sub)
        Assert.True({"Acme", "Acme", "Beta", "Beta"}.SequenceEqual(Col(a, 1)), Dump(a))
    End Sub

    <Fact>
    Public Sub Mnu_FillFromAbove_KeepsFormulasOfTheColumn()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 1}, {Nothing, 2}, {"Beta", 3}, {Nothing, 4})
        a.Sheet.Cells(4, 1).Formula = "=""Be""&""ta"""
        Press(a, "Mnu_FillFromAbove", Sub(f)
                                          AddIn.Ctl(Of RadioButton)(f, "rb_SelectColumn").Checked = True
                                          AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "chkl_SelectCol"), "Party")
                                          AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                          If Not f.IsDisposed Then f.Close()
                                      End Sub)
        Assert.True({"Acme", "Acme", "Beta", "Beta"}.SequenceEqual(Col(a, 1)), Dump(a))
        Assert.True(CBool(a.Sheet.Cells(4, 1).HasFormula), Dump(a))
    End Sub

    <Fact>
    Public Sub Mnu_FillFromAbove_LastRowTheOnlyBlank_FillsOnlyTheChosenColumn()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 1}, {Nothing, 2}, {"Beta", Nothing})
        Press(a, "Mnu_FillFromAbove", Sub(f)
                                          AddIn.Ctl(Of RadioButton)(f, "rb_SelectColumn").Checked = True
                                          AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "chkl_SelectCol"), "Amount")
                                          AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                          If Not f.IsDisposed Then f.Close()
                                      End Sub)
        Assert.Equal({"1", "2", "2", Nothing}, Col(a, 2))
        Assert.Equal({"Acme", Nothing, "Beta", Nothing}, Col(a, 1))
    End Sub

    <Fact>
    Public Sub Mnu_HighlightBlankwithInvisibleSpace_ColoursBlankAndSpaceCells()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 1}, {Nothing, 2}, {"  ", 3})
        Press(a, "Mnu_HighlightBlankwithInvisibleSpace", Sub(f)
                                                             AddIn.Ctl(Of RadioButton)(f, "Rb_SelectColumn").Checked = True
                                                             AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "chkl_NumericCols"), "Party")
                                                             AddIn.Ctl(Of CheckBox)(f, "Chk_Blank").Checked = True
                                                             AddIn.Ctl(Of CheckBox)(f, "Chk_Spaces").Checked = True
                                                             AddIn.Ctl(Of Button)(f, "Btn_Ok").PerformClick()
                                                             If Not f.IsDisposed Then f.Close()
                                                         End Sub)
        Dim white = CDbl(a.Sheet.Cells(2, 1).Interior.Color)
        Assert.True(white <> CDbl(a.Sheet.Cells(3, 1).Interior.Color) AndAlso white <> CDbl(a.Sheet.Cells(4, 1).Interior.Color), Dump(a))
    End Sub

    <Fact>
    Public Sub Mnu_HighlightBlankwithInvisibleSpace_ColumnWithoutBlanks_StillColoursTheNextColumn()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 1}, {"Beta", Nothing}, {"Gamma", 3})
        Press(a, "Mnu_HighlightBlankwithInvisibleSpace", Sub(f)
                                                             AddIn.Ctl(Of RadioButton)(f, "Rb_SelectColumn").Checked = True
                                                             AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "chkl_NumericCols"), "Party", "Amount")
                                                             AddIn.Ctl(Of CheckBox)(f, "Chk_Spaces").Checked = False
                                                             AddIn.Ctl(Of Button)(f, "Btn_Ok").PerformClick()
                                                             If Not f.IsDisposed Then f.Close()
                                                         End Sub)
        Assert.NotEqual(CDbl(a.Sheet.Cells(2, 2).Interior.Color), CDbl(a.Sheet.Cells(3, 2).Interior.Color))
    End Sub

    <Fact>
    Public Sub Mnu_HighlightBlankwithInvisibleSpace_WholeSheetColourFilter_HidesUncolouredRows()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 1}, {"Beta", Nothing}, {"Gamma", 3})
        Press(a, "Mnu_HighlightBlankwithInvisibleSpace", Sub(f)
                                                             AddIn.Ctl(Of CheckBox)(f, "Chk_SelectFilter").Checked = True
                                                             AddIn.Ctl(Of ComboBox)(f, "Cbo_FilterOn").SelectedItem = "Amount"
                                                             AddIn.Ctl(Of Button)(f, "Btn_Ok").PerformClick()
                                                             If Not f.IsDisposed Then f.Close()
                                                         End Sub)
        Assert.Equal({True, False, True}, {2, 3, 4}.Select(Function(r) CBool(a.Sheet.Rows(r).Hidden)).ToArray())
    End Sub

    ''' <summary>As eLambda runs it: each listed sheet gets its own blank cells coloured.</summary>
    <Fact>
    Public Sub Mnu_HighlightBlankwithInvisibleSpace_ViaELambda_ColoursEachListedSheet()
        Dim a As New AddIn({"Party", "Amount"}, {"Acme", 1}, {Nothing, 2})
        Dim wb = a.Excel.ActiveWorkbook
        Dim rs = wb.Worksheets.Add(After:=wb.Worksheets(1))
        rs.Name = "Rates"
        rs.Cells(1, 1).Value = "Party"
        rs.Cells(1, 2).Value = "Amount"
        rs.Cells(2, 1).Value = "Beta"
        rs.Cells(3, 1).Value = "Gamma"
        rs.Cells(3, 2).Value = 5
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        Press(a, "Mnu_HighlightBlankwithInvisibleSpace", Sub(f)
                                                             SolroTix.GlobalVariable1.eLambda_Status = "True"
                                                             SolroTix.GlobalVariable1.eLambda_WorkbookNames.Add(wb.Name)
                                                             SolroTix.GlobalVariable1.eLambda_WorksheetNames.Add("Sheet1")
                                                             SolroTix.GlobalVariable1.eLambda_WorksheetNames.Add("Rates")
                                                             AddIn.Ctl(Of Button)(f, "Btn_Ok").PerformClick()
                                                             If Not f.IsDisposed Then f.Close()
                                                         End Sub)
        Dim ws = wb.Worksheets("Rates")
        Assert.NotEqual(CDbl(ws.Cells(3, 2).Interior.Color), CDbl(ws.Cells(2, 2).Interior.Color))
    End Sub

    <Fact>
    Public Sub Mnu_Inconsistent_Data_Format_ColoursCellsUnlikeFirst()
        Dim a As New AddIn({"Code", "Amount"}, {"AB12", 1}, {"CD34", 2}, {"E5F6", 3})
        Press(a, "Mnu_Inconsistent_Data_Format", Sub(f)
                                                     AddIn.Ctl(Of ComboBox)(f, "cbo_InputValue").SelectedItem = "Code"
                                                     AddIn.Ctl(Of RadioButton)(f, "rb_DefaultFirstCell").Checked = True
                                                     AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                     If Not f.IsDisposed Then f.Close()
                                                 End Sub)
        Dim white = CDbl(a.Sheet.Cells(2, 1).Interior.Color)
        Assert.Equal({"CCNN", "CCNN", "CNCN"}, Col(a, 3).Take(3))
        Assert.Equal(white, CDbl(a.Sheet.Cells(3, 3).Interior.Color))
        Assert.NotEqual(white, CDbl(a.Sheet.Cells(4, 3).Interior.Color))
    End Sub

    ''' <summary>As eLambda runs it: a listed workbook that is not open is skipped, and each listed sheet gets its own
    ''' pattern columns once.</summary>
    <Fact>
    Public Sub Mnu_Inconsistent_Data_Format_ViaELambda_WritesPatternsOnEachListedSheet()
        Dim a As New AddIn({"Code", "Amount"}, {"AB12", 1}, {"CD34", 2})
        Dim wb = a.Excel.ActiveWorkbook
        Dim rs = wb.Worksheets.Add(After:=wb.Worksheets(1))
        rs.Name = "Rates"
        rs.Cells(1, 1).Value = "Code"
        rs.Cells(1, 2).Value = "Amount"
        rs.Cells(2, 1).Value = "X9"
        rs.Cells(2, 2).Value = 3
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        Press(a, "Mnu_Inconsistent_Data_Format", Sub(f)
                                                     SolroTix.GlobalVariable1.eLambda_Status = "True"
                                                     SolroTix.GlobalVariable1.eLambda_WorkbookNames.Add("Closed.xlsx")
                                                     SolroTix.GlobalVariable1.eLambda_WorkbookNames.Add(wb.Name)
                                                     SolroTix.GlobalVariable1.eLambda_WorksheetNames.Add("Sheet1")
                                                     SolroTix.GlobalVariable1.eLambda_WorksheetNames.Add("Rates")
                                                     AddIn.Ctl(Of ComboBox)(f, "cbo_InputValue").SelectedItem = "Code"
                                                     AddIn.Ctl(Of RadioButton)(f, "rb_DefaultFirstCell").Checked = True
                                                     AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                     If Not f.IsDisposed Then f.Close()
                                                 End Sub)
        Dim ws = wb.Worksheets("Sheet1")
        Assert.True({"CCNN", "CCNN"}.SequenceEqual({CStr(ws.Cells(2, 3).Value), CStr(ws.Cells(3, 3).Value)}), Dump(a))
        Assert.Null(ws.Cells(1, 5).Value)
        Assert.Equal("CN", CStr(wb.Worksheets("Rates").Cells(2, 3).Value))
        Assert.Null(wb.Worksheets("Rates").Cells(1, 5).Value)
    End Sub

    <Fact>
    Public Sub Mnu_RemovePhantomLinks_LeavesSheetWithoutLinksUnchanged()
        Dim a = Book()
        Press(a, "Mnu_RemovePhantomLinks", Sub(f)
                                               AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chlb_SelectWorksheet"), "Sheet1")
                                               AddIn.Ctl(Of Button)(f, "buttonOK").PerformClick()
                                               If Not f.IsDisposed Then f.Close()
                                           End Sub)
        Assert.Equal({"Ab1 c-d", "  Ee  f ", "G#h9", "Ij"}, Col(a, 1))
        Assert.Empty(a.Messages)
    End Sub

    ''' <summary>A formula with a bracket in its text refers to no other workbook: it is kept, not replaced by its
    ''' value.</summary>
    <Fact>
    Public Sub Mnu_RemovePhantomLinks_KeepsFormulaWithBracketInText()
        Dim a = Book()
        a.Sheet.Range("E2").Formula = "=A2&"" [draft]"""
        Press(a, "Mnu_RemovePhantomLinks", Sub(f)
                                               AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chlb_SelectWorksheet"), "Sheet1")
                                               AddIn.Ctl(Of Button)(f, "buttonOK").PerformClick()
                                               If Not f.IsDisposed Then f.Close()
                                           End Sub)
        Assert.True("=A2&"" [draft]""" = CStr(a.Sheet.Range("E2").Formula), Dump(a))
        Assert.Empty(a.Messages)
    End Sub

    <Fact>
    Public Sub Mnu_TrimAndClean_TrimsChosenField()
        Dim a = Book()
        Press(a, "Mnu_TrimAndClean", Sub(f)
                                         AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_SelectFlds"), "Name")
                                         AddIn.Ctl(Of CheckedListBox)(f, "Chk_SelectWorkbook").SetItemChecked(0, True)
                                         AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_SelectWorksheets"), "Sheet1")
                                         AddIn.Ctl(Of RadioButton)(f, "Rb_SingleWorkSheet").Checked = True
                                         AddIn.Ctl(Of RadioButton)(f, "Rb_ExistingColumn").Checked = True
                                         AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                         If Not f.IsDisposed Then f.Close()
                                     End Sub)
        Assert.True("Ee f" = CStr(a.Sheet.Cells(3, 1).Value), Dump(a))
    End Sub

    ''' <summary>New Column: the new column beside the field holds its trimmed and cleaned text.</summary>
    <Fact>
    Public Sub Mnu_TrimAndClean_NewColumnHoldsTrimmedAndCleanedText()
        Dim a As New AddIn({"Name", "Code"}, {"Ab" & ChrW(7) & "  c ", "X"}, {" Ee", "Y"})
        Press(a, "Mnu_TrimAndClean", Sub(f)
                                         AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_SelectFlds"), "Name")
                                         AddIn.Ctl(Of CheckedListBox)(f, "Chk_SelectWorkbook").SetItemChecked(0, True)
                                         AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_SelectWorksheets"), "Sheet1")
                                         AddIn.Ctl(Of RadioButton)(f, "Rb_SingleWorkSheet").Checked = True
                                         AddIn.Ctl(Of RadioButton)(f, "Rb_NewColumn").Checked = True
                                         AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                         If Not f.IsDisposed Then f.Close()
                                     End Sub)
        Assert.True("Name_TC" = CStr(a.Sheet.Cells(1, 2).Value), Dump(a))
        Assert.Equal({"Ab c", "Ee"}, {CStr(a.Sheet.Cells(2, 2).Value), CStr(a.Sheet.Cells(3, 2).Value)})
    End Sub

    <Fact>
    Public Sub Mnu_HighlightAlternateRows_ColoursEvenRowsInChosenColour()
        Dim a = Book()
        Press(a, "Mnu_HighlightAlternateRows", Sub(f)
                                                   f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                               End Sub)
        Dim white = CDbl(a.Sheet.Cells(2, 1).Interior.Color)
        Assert.Equal(white, CDbl(a.Sheet.Cells(4, 2).Interior.Color))
        Assert.NotEqual(white, CDbl(a.Sheet.Cells(3, 2).Interior.Color))
        Assert.NotEqual(white, CDbl(a.Sheet.Cells(5, 4).Interior.Color))
    End Sub

    ''' <summary>A table under two empty rows: the rows at its end are coloured too.</summary>
    <Fact>
    Public Sub Mnu_HighlightAlternateRows_TableBelowEmptyRowsColoursItsLastRows()
        Dim a As New AddIn({Nothing}, {Nothing}, {"Name", "Amount"}, {"Acme", 1}, {"Beta", 2}, {"Gamma", 3}, {"Delta", 4}, {"Echo", 5})
        Press(a, "Mnu_HighlightAlternateRows", Sub(f)
                                                   f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                               End Sub)
        Dim white = CDbl(a.Sheet.Cells(4, 1).Interior.Color)
        Assert.NotEqual(white, CDbl(a.Sheet.Cells(7, 2).Interior.Color))
        Assert.Equal(white, CDbl(a.Sheet.Cells(8, 2).Interior.Color))
    End Sub

    ''' <summary>The same job as Search and Run starts it (GlobalFunctions.Mnu_EC_HLAlternateRows), answered Yes and OK.</summary>
    <Fact>
    Public Sub Mnu_EC_HLAlternateRows_TableBelowEmptyRowsColoursItsLastRows()
        Dim a As New AddIn({Nothing}, {Nothing}, {"Name", "Amount"}, {"Acme", 1}, {"Beta", 2}, {"Gamma", 3}, {"Delta", 4}, {"Echo", 5})
        Dim seen As New HashSet(Of Form)
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible).ToList()
                                       Dim b = f.Controls.OfType(Of Button)().FirstOrDefault(Function(x) x.Text.Replace("&", "") = "Yes" OrElse x.Text = "OK")
                                       If b IsNot Nothing AndAlso seen.Add(f) Then f.BeginInvoke(New MethodInvoker(AddressOf b.PerformClick))
                                   Next
                               End Sub
        timer.Start()
        Try
            SolroTix.GlobalFunctions.Mnu_EC_HLAlternateRows()
        Finally
            timer.Stop()
        End Try
        Dim white = CDbl(a.Sheet.Cells(4, 1).Interior.Color)
        Assert.NotEqual(white, CDbl(a.Sheet.Cells(7, 2).Interior.Color))
        Assert.Equal(white, CDbl(a.Sheet.Cells(8, 2).Interior.Color))
    End Sub

    <Fact>
    Public Sub Mnu_HighlightErrors_ColoursErrorCells()
        Dim a As New AddIn({"Name", "Amount"}, {"Acme", 1}, {"Beta", 2}, {"Gamma", 3})
        a.Sheet.Cells(3, 2).Formula = "=1/0"
        Press(a, "Mnu_HighlightErrors", Sub(f)
                                            AddIn.Ctl(Of RadioButton)(f, "Rb_SelectedColumn").Checked = True
                                            AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chkl_NumericCols"), "Amount")
                                            AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                            If Not f.IsDisposed Then f.Close()
                                        End Sub)
        Assert.Equal(16777215.0, CDbl(a.Sheet.Cells(2, 2).Interior.Color))
        Assert.NotEqual(16777215.0, CDbl(a.Sheet.Cells(3, 2).Interior.Color))
    End Sub

    <Fact>
    Public Sub Mnu_Inconsistent_Formulas_ColoursOddFormula()
        Dim a As New AddIn({"Qty", "Total"}, {1, 0}, {2, 0}, {3, 0})
        a.Sheet.Cells(2, 2).Formula = "=A2*2"
        a.Sheet.Cells(3, 2).Formula = "=A3*2"
        a.Sheet.Cells(4, 2).Formula = "=A4+2"
        Press(a, "Mnu_Inconsistent_Formulas", Sub(f)
                                                  AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chkl_Columns"), "Total")
                                                  AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                  If Not f.IsDisposed Then f.Close()
                                              End Sub)
        Assert.Contains("1 cell(s) with inconsistent formula highlighted.", a.Messages)
        Assert.Equal(16777215.0, CDbl(a.Sheet.Cells(3, 2).Interior.Color))
        Assert.NotEqual(16777215.0, CDbl(a.Sheet.Cells(4, 2).Interior.Color))
    End Sub

    <Fact>
    Public Sub Mnu_HighlightCommentCells_ColoursCommentedCells()
        Dim a = Book()
        a.Sheet.Cells(3, 2).AddComment("check")
        Press(a, "Mnu_HighlightCommentCells", Sub(f) f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick())
        Assert.Equal(16777215.0, CDbl(a.Sheet.Cells(3, 1).Interior.Color))
        Assert.NotEqual(16777215.0, CDbl(a.Sheet.Cells(3, 2).Interior.Color))
    End Sub

    <Fact>
    Public Sub Mnu_RngToPDF_SavesRangeAsPdf()
        Dim a = Book()
        Press(a, "Mnu_RngToPDF", Sub(f)
                                     AddIn.Ctl(Of RadioButton)(f, "Rb_RngToPDF").Checked = True
                                     AddIn.Ctl(Of TextBox)(f, "Txt_RangeFrom").Text = "A1"
                                     AddIn.Ctl(Of TextBox)(f, "Txt_RangeTo").Text = "D5"
                                     AddIn.Ctl(Of Button)(f, "Btn_Ok").PerformClick()
                                     If Not f.IsDisposed Then f.Close()
                                 End Sub)
        Assert.Contains("Selected range has been converted successfully. Do you want to open the PDF file now?", a.Messages)
    End Sub

    <Fact>
    Public Sub Mnu_DeleteObjectsImages_LeavesCellsOfSheetWithoutObjects()
        Dim a = Book()
        PressYes(a, "Mnu_DeleteObjectsImages", 1)
        Assert.Equal({"Ab1 c-d", "  Ee  f ", "G#h9", "Ij"}, Col(a, 1))
    End Sub

    <Fact>
    Public Sub Mnu_RngToImg_EmptySelection_AsksForRange()
        Dim a = Book()
        a.Sheet.Range("F10").Select()
        Press(a, "Mnu_RngToImg")
        Assert.Equal({"Please select the range to save as Image"}, a.Messages)
    End Sub

    ''' <summary>A blank selection refused: Excel's screen updating and alerts are back on (they were left off).</summary>
    <Fact>
    Public Sub Mnu_RngToImg_EmptySelection_TurnsScreenUpdatingBackOn()
        Dim a = Book()
        a.Sheet.Range("F10").Select()
        Press(a, "Mnu_RngToImg")
        Assert.True(a.Excel.ScreenUpdating AndAlso a.Excel.DisplayAlerts)
    End Sub

    ''' <summary>Answers the save dialog with that file name (Save), or cancels it when the name is Nothing.</summary>
    Private Shared Function SaveAs(file As String) As Action(Of Form)
        Return Sub(f)
                   If file Is Nothing Then f.Close() : Return
                   f.Controls.OfType(Of ComboBox)().Single(Function(c) c.Items.Count = 0).Text = file
                   f.Controls.OfType(Of Button)().Single(Function(b) b.Text = "Save").PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub Mnu_RngToImg_SavesSelectedRangeAsJpegAndRemovesTemporaryShapes()
        Dim a = Book()
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "rng_" & Guid.NewGuid().ToString("N") & ".jpg")
        a.Sheet.Range("A1:D5").Select()
        Press(a, "Mnu_RngToImg", SaveAs(file))
        Assert.Equal({"Image is saved."}, a.Messages)
        Dim bytes = IO.File.ReadAllBytes(file)
        Assert.Equal({&HFF, &HD8}, bytes.Take(2).Select(Function(b) CInt(b)))
        Using img = Drawing.Image.FromFile(file)
            Assert.InRange(img.Width, 4 * 48, 4 * 200)
            Assert.InRange(img.Height, 5 * 15, 5 * 30)
        End Using
        IO.File.Delete(file)
        Assert.Equal(0, CInt(a.Sheet.Shapes.Count))
    End Sub

    <Fact>
    Public Sub Mnu_RngToImg_SaveCancelled_WritesNothingAndRemovesTemporaryShapes()
        Dim a = Book()
        a.Sheet.Range("A1:D5").Select()
        Press(a, "Mnu_RngToImg", SaveAs(Nothing))
        Assert.Empty(a.Messages)
        Assert.Equal(0, CInt(a.Sheet.Shapes.Count))
    End Sub

    <Fact>
    Public Sub Mnu_RngToPDF_AsImage_SaveCancelled_RemovesTemporaryShapes()
        Dim a = Book()
        Press(a, "Mnu_RngToPDF", Sub(f)
                                     AddIn.Ctl(Of RadioButton)(f, "Rb_RngToImg").Checked = True
                                     AddIn.Ctl(Of TextBox)(f, "Txt_RangeFrom").Text = "A1"
                                     AddIn.Ctl(Of TextBox)(f, "Txt_RangeTo").Text = "D5"
                                     AddIn.Ctl(Of Button)(f, "Btn_Ok").PerformClick()
                                     If Not f.IsDisposed Then f.Close()
                                 End Sub, SaveAs(Nothing))
        Assert.Equal(0, CInt(a.Sheet.Shapes.Count))
    End Sub

    <Fact>
    Public Sub Mnu_ReplaceBlankWithZero_NoNumericColumn_SaysSoAndClosesForm()
        Dim a As New AddIn({"Name", "Code"}, {"Acme", "X1"}, {"Beta", Nothing})
        Press(a, "Mnu_ReplaceBlankWithZero")
        Assert.Equal({"No Numeric Field Available."}, a.Messages)
        Assert.Null(a.Sheet.Cells(3, 2).Value)
    End Sub

    <Fact>
    Public Sub Mnu_PurifyExcel_RemovesEmptyRows()
        Dim a As New AddIn({"Name", "Amount"}, {"Acme", 1}, {Nothing, Nothing}, {"Beta", 2})
        Press(a, "Mnu_PurifyExcel", Sub(f)
                                        AddIn.Ctl(Of RadioButton)(f, "Rb_SingleSheet").Checked = True
                                        AddIn.Ctl(Of CheckBox)(f, "Chk_RemoveEmptyRows").Checked = True
                                        AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                        If Not f.IsDisposed Then f.Close()
                                    End Sub)
        Assert.True("Beta" = CStr(a.Sheet.Cells(3, 1).Value), Dump(a))
    End Sub

    <Fact>
    Public Sub Mnu_PurifyExcel_RemoveBlankColumns_KeepsAColumnWithDataUnderAnEmptyHeading()
        Dim a As New AddIn({"Name", "Amount", "Unused", Nothing}, {"Acme", 1, Nothing, Nothing}, {"Beta", 2, Nothing, "note"})
        Press(a, "Mnu_PurifyExcel", Sub(f)
                                        AddIn.Ctl(Of RadioButton)(f, "Rb_SingleSheet").Checked = True
                                        AddIn.Ctl(Of CheckBox)(f, "Chk_RemoveBlankColumns").Checked = True
                                        AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                        If Not f.IsDisposed Then f.Close()
                                    End Sub)
        Assert.True("note" = CStr(a.Sheet.Cells(3, 3).Value), Dump(a))
    End Sub

    <Fact>
    Public Sub Mnu_PurifyExcel_RemoveSpaces_KeepsFormulas()
        Dim a As New AddIn({"Name", "Amount", "Double"}, {" Acme ", 1, Nothing}, {"Beta ", 2, Nothing})
        a.Sheet.Range("C2").Formula = "=B2*2"
        a.Sheet.Range("C3").Formula = "=B3*2"
        Press(a, "Mnu_PurifyExcel", Sub(f)
                                        AddIn.Ctl(Of RadioButton)(f, "Rb_SingleSheet").Checked = True
                                        AddIn.Ctl(Of CheckBox)(f, "Chk_RemoveLeadingTrailingSpaces").Checked = True
                                        AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                        If Not f.IsDisposed Then f.Close()
                                    End Sub)
        Assert.True("Acme|Beta" = CStr(a.Sheet.Cells(2, 1).Value) & "|" & CStr(a.Sheet.Cells(3, 1).Value), Dump(a))
        Assert.Equal({"=B2*2", "=B3*2"}, {CStr(a.Sheet.Range("C2").Formula), CStr(a.Sheet.Range("C3").Formula)})
    End Sub


    <Fact>
    Public Sub Mnu_HighlightMispelledWords_NoColumnTicked_SaysSelectColumns()
        Dim a = Book()
        Press(a, "Mnu_HighlightMispelledWords", Sub(f)
                                                    AddIn.Ctl(Of RadioButton)(f, "Rb_SelectedColumn").Checked = True
                                                    AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                    If Not f.IsDisposed Then f.Close()
                                                End Sub)
        Assert.Equal({"Select the columns to perform the task"}, a.Messages)
    End Sub

    ''' <summary>Every word of a ticked column's or the given range's cells is spell-checked, the first and a lone word too;
    ''' a misspelled one is coloured in the cell's text, the others are black. Read back from the saved workbook.</summary>
    <Theory>
    <InlineData("Rb_SelectedColumn")>
    <InlineData("Rb_SelectedRange")>
    Public Sub Mnu_HighlightMispelledWords_ColoursMisspelledWordInSavedText(radio As String)
        Dim a As New AddIn({"Party", "Note"}, {"Acme", "recieve teh paymant"}, {"Beta", "a brwn dog"}, {"Delta", Nothing}, {"Gamma", "paymant"})
        Press(a, "Mnu_HighlightMispelledWords", Sub(f)
                                                    AddIn.Ctl(Of RadioButton)(f, radio).Checked = True
                                                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chkl_NumericCols"), "Note")
                                                    AddIn.Ctl(Of TextBox)(f, "Txt_RangeFrom").Text = "B2"
                                                    AddIn.Ctl(Of TextBox)(f, "Txt_RangeTo").Text = "B5"
                                                    AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                    If Not f.IsDisposed Then f.Close()
                                                End Sub)
        a.Excel.ActiveWorkbook.Save()
        Using wb As New ClosedXML.Excel.XLWorkbook(CStr(a.Excel.ActiveWorkbook.FullName))
            Dim red = ClosedXML.Excel.XLColor.FromArgb(&HFB, &H3F, &H31)
            Dim runs = Function(r As Integer) String.Concat(wb.Worksheet(1).Cell(r, 2).GetRichText().Where(Function(t) t.FontColor = red).Select(Function(t) t.Text))
            Assert.Equal({"recievetehpaymant", "brwn", "paymant"}, {runs(2), runs(3), runs(5)})
            Assert.Equal("a brwn dog", wb.Worksheet(1).Cell(3, 2).GetString())
        End Using
    End Sub

    <Fact>
    Public Sub Mnu_Inconsistent_DateFormat_ColoursDatesNotInFormat()
        Dim a As New AddIn({"Ref", "When"}, {"A", New Date(2024, 1, 5)}, {"B", New Date(2024, 1, 6)}, {"C", New Date(2024, 1, 7)})
        a.Sheet.Range("B2:B4").NumberFormat = "dd/mm/yyyy"
        a.Sheet.Cells(3, 2).NumberFormat = "dd-mmm-yyyy"
        Press(a, "Mnu_Inconsistent_DateFormat", Sub(f)
                                                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chkl_NumericCols"), "When")
                                                    AddIn.Ctl(Of RadioButton)(f, "rb_DefaultFirstCell").Checked = True
                                                    AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                    If Not f.IsDisposed Then f.Close()
                                                End Sub)
        Dim white = CDbl(a.Sheet.Cells(2, 1).Interior.Color)
        Assert.Equal(white, CDbl(a.Sheet.Cells(4, 2).Interior.Color))
        Assert.NotEqual(white, CDbl(a.Sheet.Cells(3, 2).Interior.Color))
    End Sub

    <Fact>
    Public Sub Mnu_Inconsistent_DateFormat_SpecificFormatNotChosen_AsksForIt()
        Dim a = Book()
        Press(a, "Mnu_Inconsistent_DateFormat", Sub(f)
                                                    AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chkl_NumericCols"), "When")
                                                    AddIn.Ctl(Of RadioButton)(f, "rb_SpecificFormat").Checked = True
                                                    AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                    If Not f.IsDisposed Then f.Close()
                                                End Sub)
        Assert.Equal({"Select the specific date format."}, a.Messages)
    End Sub

    <Fact>
    Public Sub Mnu_AdvancedCharacterRemoval_RemovesChosenCharacters()
        Dim a = Book()
        ' The OK opens the character picker modally; it is clicked after this answer returns, so the harness can answer the picker.
        Press(a, "Mnu_AdvancedCharacterRemoval", Sub(f)
                                                     AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "Chk_SelectFlds"), "Name")
                                                     f.BeginInvoke(New MethodInvoker(Sub() AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()))
                                                 End Sub, Sub(f)
                                                              AddIn.Ctl(Of Button)(f, "Btn_Numbers").PerformClick()
                                                              AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                              If Not f.IsDisposed Then f.Close()
                                                          End Sub)
        Assert.True({"Ab c-d", "  Ee  f ", "G#h", "Ij"}.SequenceEqual(Col(a, 1)), Dump(a))
    End Sub

    ''' <summary>OK gives each field's data rows the format of the type typed for it (To Numeric "0", To Character "@",
    ''' To Date "m/d/yyyy"); a field with no type and the header row keep theirs.</summary>
    <Fact>
    Public Sub Mnu_ChangeDataType_FormatsEachColumnAsTheTypeTypedForIt()
        Dim a = Book()
        Dim general = CStr(a.Sheet.Cells(5, 1).NumberFormat)
        Dim closed = False
        Press(a, "Mnu_ChangeDataType", Sub(f)
                                           Dim g = AddIn.Ctl(Of DataGridView)(f, "DataGridView1")
                                           ' Rows Name, Code, Amount, When: Name gets no type.
                                           g.Rows(1).Cells(2).Value = "Date"
                                           g.Rows(2).Cells(2).Value = "Text"
                                           g.Rows(3).Cells(2).Value = "Number"
                                           AddIn.Ctl(Of Button)(f, "Btn_Ok").PerformClick()
                                           closed = Not f.Visible
                                       End Sub)
        Assert.True(closed, "the form stayed open")
        Assert.Equal({general, "m/d/yyyy", "@", "0"}, Enumerable.Range(1, 4).Select(Function(c) CStr(a.Sheet.Cells(5, c).NumberFormat)).ToArray())
        Assert.Equal(general, CStr(a.Sheet.Cells(1, 3).NumberFormat))
    End Sub

    <Fact>
    Public Sub Mnu_WorksheetToImage_WritesAndCountsOneImagePer25Rows()
        Dim rows = Enumerable.Range(1, 30).Select(Function(i) New Object() {"P" & i, i}).ToList()
        rows.Insert(0, New Object() {"Party", "Amount"})
        Dim a As New AddIn(rows.ToArray())
        Dim start = Date.Now
        ' Yes to the preview and to the default location (the add-in's TemporaryFiles folder).
        Press(a, "Mnu_WorksheetToImage", OnForm("Frm_Worksheet_Img",
                                                Sub(f)
                                                    AddIn.Ctl(Of Button)(f, "Btn_Ok").PerformClick()
                                                    f.Close()
                                                End Sub))
        Assert.StartsWith("This will create 2  images.", a.Messages(0))
        Assert.Equal("Worksheet to images converted successfully.", a.Messages.Last())
        ' Written by this run, where the job names them (its folder exists from the add-in's start).
        Dim folder = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\TemporaryFiles\"
        Assert.True({"Img1.jpg", "Img2.jpg"}.All(Function(n) New IO.FileInfo(folder & n).LastWriteTime >= start))
    End Sub

    <Fact>
    Public Sub Mnu_WorksheetToImage_TakesThePastedPictureOnASheetThatAlreadyHoldsAChart()
        Dim a As New AddIn({"Party", "Amount"}, {"P1", 10}, {"P2", 20})
        a.Sheet.ChartObjects.Add(300, 10, 200, 100)
        Press(a, "Mnu_WorksheetToImage", OnForm("Frm_Worksheet_Img",
                                                Sub(f)
                                                    AddIn.Ctl(Of Button)(f, "Btn_Ok").PerformClick()
                                                    f.Close()
                                                End Sub))
        Assert.Equal("Worksheet to images converted successfully.", a.Messages.Last())
        ' Only the chart that was there before: the temporary picture and chart are gone.
        Assert.Equal(1, CInt(a.Sheet.Shapes.Count))
    End Sub

    ''' <summary>Answers the form of that type name (the wait windows shown before it take answer slots too and are
    ''' left alone; other forms are closed).</summary>
    Private Shared Function OnForm(name As String, act As Action(Of Form)) As Action(Of Form)()
        Dim done = False
        Dim one As Action(Of Form) = Sub(f)
                                         If f.GetType() Is GetType(Form) Then Return
                                         If Not done AndAlso f.GetType().Name = name Then
                                             done = True
                                             act(f)
                                         Else
                                             f.Close()
                                         End If
                                     End Sub
        Return Enumerable.Repeat(one, 8).ToArray()
    End Function

    <Fact>
    Public Sub Mnu_HarmoniseData_RemovesSpecialCharactersFromTheTickedColumnsOfTheChosenSheet()
        Dim a As New AddIn({"Name", "Code", "Amount"}, {"Ab#1 c-d", "X@12", 100}, {"E$e f", "Y-34", -50})
        a.Press("Mnu_HarmoniseData", OnForm("Frm_HarmoniseData",
                                            Sub(f)
                                                AddIn.Ctl(Of ComboBox)(f, "CboSplitBy").SelectedItem = "Sheet1"
                                                Dim cols = AddIn.Ctl(Of CheckedListBox)(f, "Chk_SelectCommomCol")
                                                Assert.Equal({"Name", "Code", "Amount"}, cols.Items.Cast(Of Object)().Select(Function(o) o.ToString()).ToArray())
                                                cols.SetItemChecked(2, False)
                                                AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                            End Sub))
        Assert.Equal({"Undo Operations is not possible in this function"}, a.Messages)
        Assert.Equal({"Ab1cd", "Eef"}, {CStr(a.Sheet.Cells(2, 1).Value), CStr(a.Sheet.Cells(3, 1).Value)})
        Assert.Equal({"X12", "Y34"}, {CStr(a.Sheet.Cells(2, 2).Value), CStr(a.Sheet.Cells(3, 2).Value)})
        Assert.Equal(-50.0, CDbl(a.Sheet.Cells(3, 3).Value))
    End Sub

    <Fact>
    Public Sub Mnu_HarmoniseData_SecondSheetChosen_TicksAllItsColumns()
        Dim a As New AddIn({"Name", "Code"}, {"Ab#1", "X@12"})
        Dim wb = a.Excel.ActiveWorkbook
        Dim other = wb.Worksheets.Add(After:=wb.Worksheets(1))
        other.Name = "Other"
        other.Cells(1, 1).Value = "Party"
        other.Cells(2, 1).Value = "Q#r"
        wb.Worksheets("Sheet1").Activate()
        wb.Save()
        Dim ticked As String() = Nothing
        a.Press("Mnu_HarmoniseData", OnForm("Frm_HarmoniseData",
                                            Sub(f)
                                                Dim sheets = AddIn.Ctl(Of ComboBox)(f, "CboSplitBy")
                                                sheets.SelectedItem = "Sheet1"
                                                sheets.SelectedItem = "Other"
                                                ticked = AddIn.Ctl(Of CheckedListBox)(f, "Chk_SelectCommomCol").CheckedItems.Cast(Of Object)().Select(Function(o) o.ToString()).ToArray()
                                                f.Close()
                                            End Sub))
        Assert.Equal({"Party"}, ticked)
    End Sub

    <Fact>
    Public Sub Mnu_HarmoniseData_NoSheetChosen_SaysSelectValidWorksheet()
        Dim a As New AddIn({"Name", "Amount"}, {"Ab#1", 100})
        a.Press("Mnu_HarmoniseData", OnForm("Frm_HarmoniseData",
                                            Sub(f)
                                                AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                f.Close()
                                            End Sub))
        Assert.Equal({"Undo Operations is not possible in this function", "Please select valid worksheet"}, a.Messages)
        Assert.Equal("Ab#1", CStr(a.Sheet.Cells(2, 1).Value))
    End Sub

    <Fact>
    Public Sub Mnu_FixDate_ConvertsTextDatesIntoANewDateColumn()
        Dim a As New AddIn({"Party", "Booked", "Amount"}, {"Acme", "'12/01/2021", 100}, {"Bolt", "'2024-03-07", 50}, {"Cyan", "", 5})
        a.Press("Mnu_FixDate", OnForm("Frm_FixDates",
                                      Sub(f)
                                          AddIn.Ctl(Of ComboBox)(f, "Cbo_Date").SelectedItem = "Booked"
                                          AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                          If Not f.IsDisposed Then f.Close()
                                      End Sub))
        Assert.Empty(a.Messages)
        Assert.Equal("Booked_1", CStr(a.Sheet.Cells(1, 4).Value))
        Assert.Equal(#2021-12-01#, Date.FromOADate(CDbl(a.Sheet.Cells(2, 4).Value2)))
        Assert.Equal(#2024-03-07#, Date.FromOADate(CDbl(a.Sheet.Cells(3, 4).Value2)))
        Assert.Equal("", CStr(a.Sheet.Cells(4, 4).Value))
        Assert.Equal("m/d/yyyy", CStr(a.Sheet.Cells(2, 4).NumberFormat))
    End Sub

    ''' <summary>A value DATEVALUE cannot read leaves a #VALUE!: the new column is removed and the user is sent to the
    ''' custom format option.</summary>
    <Fact>
    Public Sub Mnu_FixDate_UnreadableDate_SaysUseCustomFormat()
        Dim a As New AddIn({"Party", "Booked", "Amount"}, {"Acme", "'12/01/2021", 100}, {"Bolt", "'no date", 50})
        a.Press("Mnu_FixDate", OnForm("Frm_FixDates",
                                      Sub(f)
                                          AddIn.Ctl(Of ComboBox)(f, "Cbo_Date").SelectedItem = "Booked"
                                          AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                          If Not f.IsDisposed Then f.Close()
                                      End Sub))
        Assert.Equal({"Please use Custom Format option to fix the date"}, a.Messages)
        Assert.Null(a.Sheet.Cells(1, 4).Value)
    End Sub

    ''' <summary>Dots are read as slashes for the new column; the source column keeps its dots and its slashes.</summary>
    <Fact>
    Public Sub Mnu_FixDate_DottedDates_LeavesTheSourceColumnAsItWas()
        Dim a As New AddIn({"Party", "Booked", "Amount"}, {"Acme", "'12.01.2021", 100}, {"Bolt", "'03/07/2024", 50})
        a.Press("Mnu_FixDate", OnForm("Frm_FixDates",
                                      Sub(f)
                                          AddIn.Ctl(Of ComboBox)(f, "Cbo_Date").SelectedItem = "Booked"
                                          AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                          If Not f.IsDisposed Then f.Close()
                                      End Sub))
        Assert.Equal({"12.01.2021", "03/07/2024"}, {CStr(a.Sheet.Cells(2, 2).Value), CStr(a.Sheet.Cells(3, 2).Value)})
        Assert.Empty(a.Messages)
        Assert.Equal(#2021-12-01#, Date.FromOADate(CDbl(a.Sheet.Cells(2, 4).Value2)))
        Assert.Equal(#2024-03-07#, Date.FromOADate(CDbl(a.Sheet.Cells(3, 4).Value2)))
    End Sub

    ''' <summary>Runs Harmonise Data on Sheet1 with only the named column ticked: All, or Specific when pick is given
    ''' (pick answers the character picker).</summary>
    Private Shared Sub Harmonise(a As AddIn, field As String, Optional pick As Action(Of Form) = Nothing)
        Dim main = OnForm("Frm_HarmoniseData",
                               Sub(f)
                                   AddIn.Ctl(Of ComboBox)(f, "CboSplitBy").SelectedItem = "Sheet1"
                                   Dim cols = AddIn.Ctl(Of CheckedListBox)(f, "Chk_SelectCommomCol")
                                   For i = 0 To cols.Items.Count - 1
                                       cols.SetItemChecked(i, cols.Items(i).ToString() = field)
                                   Next
                                   AddIn.Ctl(Of RadioButton)(f, If(pick Is Nothing, "Rb_All", "Rb_Specific")).Checked = True
                                   ' Clicked after this answer returns, so that the harness can answer the picker.
                                   f.BeginInvoke(New MethodInvoker(Sub() AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()))
                               End Sub)(0)
        a.Press("Mnu_HarmoniseData", Enumerable.Repeat(Of Action(Of Form))(Sub(f)
                                                                              If pick IsNot Nothing AndAlso f.GetType().Name = "Frm_SpecificCharacters" Then pick(f) Else main(f)
                                                                          End Sub, 8).ToArray())
    End Sub

    ''' <summary>All cleans the column whose header is the ticked name, not an earlier header that contains it.</summary>
    <Fact>
    Public Sub Mnu_HarmoniseData_All_NameInsideAnEarlierHeader_CleansTheTickedColumn()
        Dim a As New AddIn({"Code", "Full Name", "Name"}, {"X#1", "A#b", "C#d"})
        Harmonise(a, "Name")
        Assert.Equal({"X#1", "A#b", "Cd"}, {CStr(a.Sheet.Cells(2, 1).Value), CStr(a.Sheet.Cells(2, 2).Value), CStr(a.Sheet.Cells(2, 3).Value)})
    End Sub

    ''' <summary>Specific with only Space ticked removes the spaces of the ticked column, not of an earlier header that
    ''' contains its name.</summary>
    <Fact>
    Public Sub Mnu_HarmoniseData_SpecificSpaceOnly_RemovesSpacesFromTheTickedColumn()
        Dim a As New AddIn({"Code", "Full Name", "Name"}, {"X 1", "A b", "C d"})
        Harmonise(a, "Name", Sub(f)
                                 AddIn.Ctl(Of CheckBox)(f, "Chk_Space").Checked = True
                                 AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                 If Not f.IsDisposed Then f.Close()
                             End Sub)
        Assert.Equal({"Undo Operations is not possible in this function"}, a.Messages)
        Assert.Equal({"X 1", "A b", "Cd"}, {CStr(a.Sheet.Cells(2, 1).Value), CStr(a.Sheet.Cells(2, 2).Value), CStr(a.Sheet.Cells(2, 3).Value)})
    End Sub

    ''' <summary>Runs the Search and Run entry with the range selected, answering Yes to its Yes/No box; returns column c, rows 1 to n.</summary>
    Private Shared Function RunOnSelection(a As AddIn, name As String, selection As String, c As Integer, n As Integer) As String()
        AddIn.WithMessageAnswer("Yes", Sub() a.RunFromSearch(name, Sub(f) f.Close(), selection:=selection))
        Return Enumerable.Range(1, n).Select(Function(r) CStr(a.Sheet.Cells(r, c).Value)).ToArray()
    End Function

    ''' <summary>Only cells of row 1 selected: row 1 is cleaned, not row 2 below the selection.</summary>
    <Fact>
    Public Sub SearchAndRun_AllSpaces_Row1Selected_CleansRow1NotRow2()
        Dim a As New AddIn({"Party Name", "Amt X"}, {"a b", "c d"})
        Assert.Equal({"PartyName", "a b"}, RunOnSelection(a, "All Spaces", "A1:B1", 1, 2))
    End Sub

    ''' <summary>A whole column: row 1 stays as the header, the rows below are cleaned.</summary>
    <Fact>
    Public Sub SearchAndRun_AllSpaces_WholeColumn_KeepsTheHeader()
        Dim a As New AddIn({"Party Name"}, {"a b"}, {"c d"})
        Assert.Equal({"Party Name", "ab", "cd"}, RunOnSelection(a, "All Spaces", "A:A", 1, 3))
    End Sub

    ''' <summary>A whole column of data that starts below two empty rows: the last rows are cleaned too.</summary>
    <Fact>
    Public Sub SearchAndRun_NonAlphaNumeric_WholeColumnBelowEmptyRows_CleansTheLastRows()
        Dim a As New AddIn({Nothing}, {Nothing}, {"Party#Name"}, {"a#b"}, {"c#d"})
        Assert.Equal({Nothing, Nothing, "PartyName", "ab", "cd"}, RunOnSelection(a, "Non-AlphaNumeric Characters", "A:A", 1, 5))
    End Sub

    ''' <summary>The ribbon's form, Selected Range with only cells of row 1 selected: row 1 is cleaned, not row 2.</summary>
    <Fact>
    Public Sub Mnu_RemoveAllSpaces_SelectedRangeInRow1_CleansRow1NotRow2()
        Dim a As New AddIn({"Party Name", "Amt X"}, {"a b", "c d"})
        Press(a, "Mnu_RemoveAllSpaces", Sub(f)
                                            a.Sheet.Range("A1:B1").Select()
                                            AddIn.Ctl(Of RadioButton)(f, "Rb_SelectedRange").Checked = True
                                            AddIn.Ctl(Of TextBox)(f, "Txt_StartingRange").Text = "A1"
                                            AddIn.Ctl(Of TextBox)(f, "Txt_EndingRange").Text = "B1"
                                            AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                            If Not f.IsDisposed Then f.Close()
                                        End Sub)
        Assert.Equal({"PartyName", "a b"}, {CStr(a.Sheet.Cells(1, 1).Value), CStr(a.Sheet.Cells(2, 1).Value)})
    End Sub

    ''' <summary>The job Search and Run starts, on a selection: a formula cell is left a formula.</summary>
    <Fact>
    Public Sub SearchAndRun_TrailingSpaces_KeepsFormulas()
        Dim a As New AddIn({"Name"}, {"a "}, {"=A2&"" """})
        a.Sheet.Range("A2:A3").Select()
        SolroTix.GlobalFunctions.Mnu_RemoveTrailigSpaces_Click()
        Assert.Equal("a", CStr(a.Sheet.Cells(2, 1).Value))
        Assert.True(CBool(a.Sheet.Cells(3, 1).HasFormula))
    End Sub

    ''' <summary>The job Search and Run starts, on one selected row in row 1 (the header): the row below is left as it is.</summary>
    <Fact>
    Public Sub SearchAndRun_LeadingSpaces_HeaderRowSelected_LeavesTheRowBelow()
        Dim a As New AddIn({" Name", " Code"}, {"  a", "  b"})
        a.Sheet.Range("A1:B1").Select()
        SolroTix.GlobalFunctions.Mnu_RemoveLeadingSpaces_Click()
        Assert.Equal({"  a", "  b"}, {CStr(a.Sheet.Cells(2, 1).Value), CStr(a.Sheet.Cells(2, 2).Value)})
    End Sub

    ''' <summary>From Search and Run: the optimised workbook holds the sheets in their order, under their names.</summary>
    <Fact>
    Public Sub SearchAndRun_OptimiseWorkbook_KeepsSheetOrderAndNames()
        Dim a = Book()
        Dim wb = a.Excel.ActiveWorkbook
        Dim notes = wb.Worksheets.Add(After:=wb.Worksheets(1))
        notes.Name = "Notes"
        notes.Cells(1, 1).Value = "memo"
        wb.Worksheets("Sheet1").Activate()
        Dim messages = a.RunFromSearch("Optimise Workbook", Sub(f) f.Close())
        Assert.Contains("Successfully Optimised the workbook.", messages)
        Dim opt = a.Excel.ActiveWorkbook
        Assert.Equal({"Sheet1", "Notes"}, Enumerable.Range(1, CInt(opt.Worksheets.Count)).Select(Function(i) CStr(opt.Worksheets(i).Name)).ToArray())
        Assert.Equal("memo", CStr(opt.Worksheets("Notes").Cells(1, 1).Value))
    End Sub

    ''' <summary>The job Search and Run starts for Leading 'X' Characters, on the active cell's column: a number in the
    ''' column is trimmed as text, and the rows after it are done too.</summary>
    <Fact>
    Public Sub SearchAndRun_LeadingXCharacters_GoesPastANumber()
        Dim a As New AddIn({"Name", "Code"}, {"Ab1", "XY1"}, {"Cd2", 12345}, {"Ef3", "ZZ9"})
        a.Sheet.Range("B1").Select()
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(z) z.Visible AndAlso z.Tag Is Nothing).ToList()
                                       f.Tag = "answered"
                                       Dim yes = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Yes")
                                       If TypeOf f Is SolroTix.FrmInputBoxForConvertCells Then AddIn.Ctl(Of TextBox)(f, "TextBox1").Text = "2" : yes = AddIn.Ctl(Of Button)(f, "Button1")
                                       If yes IsNot Nothing Then f.BeginInvoke(New MethodInvoker(AddressOf yes.PerformClick)) Else f.Close()
                                   Next
                               End Sub
        timer.Start()
        SolroTix.GlobalFunctions.Mnu_RemoveLeadingCharacters_Click()
        timer.Stop()
        Assert.Equal({"1", "345", "9"}, Col(a, 2).Take(3))
    End Sub

    ''' <summary>The ribbon's Remove Leading Spaces form, Selected Range with column A selected whole, on a sheet whose data starts in
    ''' row 3: the last rows are cleaned too.</summary>
    <Fact>
    Public Sub Mnu_RemoveLeadingSpaces_WholeColumnBelowEmptyRows_CleansTheLastRows()
        Dim a As New AddIn({Nothing}, {Nothing}, {"Name"}, {"  a"}, {"  b"}, {"  c"})
        Press(a, "Mnu_RemoveLeadingSpaces", Sub(f)
                                                a.Sheet.Range("A:A").Select()
                                                AddIn.Ctl(Of RadioButton)(f, "Rb_SelectedRange").Checked = True
                                                AddIn.Ctl(Of TextBox)(f, "Txt_StartingRange").Text = "A1"
                                                AddIn.Ctl(Of TextBox)(f, "Txt_EndingRange").Text = "A1048576"
                                                AddIn.Ctl(Of Button)(f, "Btn_OK").PerformClick()
                                                If Not f.IsDisposed Then f.Close()
                                            End Sub)
        Assert.Equal({"a", "b", "c"}, Enumerable.Range(4, 3).Select(Function(r) CStr(a.Sheet.Cells(r, 1).Value)).ToArray())
    End Sub
End Class
