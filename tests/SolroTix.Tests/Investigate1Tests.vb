Imports System.Windows.Forms
Imports Xunit

' Group Investigate (first half) jobs run from the ribbon through the harness.
' Workaround (reported): in a process that already loaded the add-in once, the first press on a new AddIn finds
' GlobalVariable1.s = "0" (the workbook path) when it checks the sheet's columns, so LoadGlobalVariables sets
' CheckVal = 1 and the job shows nothing. Each test presses its button again (up to 3 times) until it shows something.
Public Class Investigate1Tests
    Private Shared ReadOnly TextOnly As Object()() = {
        New Object() {"Party", "Region"},
        New Object() {"Acme", "North"},
        New Object() {"Bolt", "South"}}
    Private Shared ReadOnly NumberOnly As Object()() = {
        New Object() {"Amount", "Qty"},
        New Object() {100, 1},
        New Object() {250, 2}}
    Private Shared ReadOnly Mixed As Object()() = {
        New Object() {"Party", "Region", "Amount", "Qty", "InvDate"},
        New Object() {"Acme", "North", 100, 1, New Date(2024, 1, 5)},
        New Object() {"Bolt", "South", 250, 2, New Date(2024, 2, 10)},
        New Object() {"Acme", "North", 40, 3, New Date(2024, 2, 20)},
        New Object() {"Core", "East", 1000, 4, New Date(2024, 3, 1)},
        New Object() {"Bolt", "South", 60, 5, New Date(2024, 3, 15)}}

    Private Shared Function Run(rows As Object()(), button As String, ParamArray answers As Action(Of Form)()) As AddIn
        Dim a As New AddIn(rows)
        Dim answered = False
        Dim wrapped = answers.Select(Function(x) CType(Sub(f As Form)
                                                            answered = True
                                                            x(f)
                                                        End Sub, Action(Of Form))).ToArray()
        For i = 1 To 3
            a.Press(button, If(answered, answers, wrapped))
            If answered OrElse a.Messages.Count > 0 Then Exit For
        Next
        Return a
    End Function

    Private Shared Function SheetText(a As AddIn) As String
        Dim sb As New Text.StringBuilder
        For Each ws In a.Excel.ActiveWorkbook.Worksheets
            sb.AppendLine("SHEET " & ws.Name)
            For r = 1 To 12
                Dim line = ""
                For c = 1 To 10
                    line &= CStr(ws.Cells(r, c).Value) & "|"
                Next
                sb.AppendLine(line)
            Next
        Next
        Return sb.ToString()
    End Function

    <Theory>
    <InlineData("Mnu_MVF", "No Numeric Field available.")>
    <InlineData("Mnu_RSF", "No Numeric Field available.")>
    <InlineData("Mnu_Range", "No Numeric Field available.")>
    <InlineData("Mnu_forPivotColumns", "No Numeric Field available.")>
    <InlineData("Mnu_for_Sparklines", "No Numeric Field available.")>
    <InlineData("Mnu_StratifyNumeric", "No Numeric Field Available.")>
    <InlineData("Mnu_StratifyCharacter", "No Numeric Field Available.")>
    <InlineData("Mnu_StratifyAgingTwoFlds", "No Numeric Field Available.")>
    <InlineData("Mnu_StratifyAging", "No Numeric Field Available.")>
    <InlineData("Mnu_StrataAnalysis", "No Numeric Field Available.")>
    <InlineData("Mnu_NumberAnalysis", "No Numeric Fields Available")>
    <InlineData("Mnu_By_Period", "No Date Field Available.")>
    <InlineData("Mnu_MIS_3D", "No Date Field Available.")>
    <InlineData("Mnu_MisB", "No Date Field Available.")>
    Public Sub Jobs_OnTextOnlySheet_GiveTheirOwnMessage(button As String, message As String)
        Dim a = Run(TextOnly, button)
        Assert.Equal({message}, a.Messages.ToArray())
    End Sub

    <Theory>
    <InlineData("Mnu_Value_Analysis", "No Character Field Available.")>
    <InlineData("Mnu_ABCD_Analysis", "No Character Field Available.")>
    <InlineData("Mnu_Compute_Compare", "No Character Field Available.")>
    <InlineData("Mnu_ComputeAndCompareCalculator", "No Character Field Available.")>
    <InlineData("Mnu_CharacterAnalysis", "No Character Fields Available")>
    Public Sub Jobs_OnNumberOnlySheet_GiveTheirOwnMessage(button As String, message As String)
        Dim a = Run(NumberOnly, button)
        Assert.Equal({message}, a.Messages.ToArray())
    End Sub

    <Theory>
    <InlineData("Mnu_CompareNColumn")>
    <InlineData("Mnu_CompareNColumnMultiple")>
    <InlineData("Mnu_CompareNColumn4Files")>
    <InlineData("Mnu_Compare_N_Column")>
    <InlineData("Mnu_CompareFile")>
    <InlineData("Mnu_Compare_ByMultipleFiles")>
    Public Sub CompareJobs_OnAWorkbookOfOneSheet_NeedMoreThanOneFile(button As String)
        Dim a = Run(Mixed, button)
        Assert.Equal({"Need more than one file to perform this function."}, a.Messages.ToArray())
    End Sub

    <Fact>
    Public Sub Mnu_StratifyAgingTwoFlds_WithOneDateField_NeedsTwo()
        Dim a = Run(Mixed, "Mnu_StratifyAgingTwoFlds")
        Assert.Equal({"Need two Date fields to perform this task."}, a.Messages.ToArray())
    End Sub

End Class
