Imports System.Windows.Forms
Imports Xunit
Imports Xunit.Abstractions

''' <summary>The jobs of the Utilities, Analysis, Help and Options and Activate WinCAAT ribbon groups.</summary>
Public Class UtilitiesTests
    Private ReadOnly Out As ITestOutputHelper
    Public Sub New(o As ITestOutputHelper)
        Out = o
    End Sub

    Private Shared Function Book() As AddIn
        Return New AddIn({"Party", "Region", "Amount"}, {"Acme", "North", 100}, {"Bolt", "South", 250}, {"Cask", "North", 75})
    End Function

    ''' <summary>A ribbon control (Friend in the add-in) by name.</summary>
    Private Shared Function Member(a As AddIn, name As String) As Object
        Return a.Ribbon.GetType().GetProperty(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).GetValue(a.Ribbon)
    End Function

    <Fact>
    Public Sub Ribbon1_Load_WithNoLicenceShowsOnlyTheActivateGroup()
        Dim a = Book()
        For Each g In {"Group_Curate", "Group_Profile", "Group_Analyse", "Group_Sampling", "Group_Investigate", "Group_Utilities", "Grp_Analysis", "Grp_Help_Options"}
            Assert.False(CBool(Member(a, g).Visible), g)
        Next
        Assert.True(CBool(Member(a, "Group_Activate_Wincaat").Visible))
    End Sub

    <Fact>
    Public Sub IndexSheets_AddsIndexSheetWithRowAndColumnCounts()
        Dim a = Book()
        a.Excel.ActiveWorkbook.Worksheets.Add(After:=a.Excel.ActiveWorkbook.Worksheets(1))
        a.Excel.ActiveSheet.Name = "Q1 Sales"
        a.Excel.ActiveSheet.Cells(1, 1).Value = "x"
        a.Excel.ActiveSheet.Cells(2, 2).Value = 5
        a.Press("IndexSheets")
        Dim ws = a.Excel.ActiveWorkbook.Worksheets(1)
        Out.WriteLine(CStr(ws.Name))
        Assert.Equal("IndexSheet", CStr(ws.Name))
        Assert.Equal("SheetName", CStr(ws.Cells(1, 1).Value))
        Assert.Equal("Sheet1", CStr(ws.Cells(2, 1).Value))
        Assert.Equal("Sheet", CStr(ws.Cells(2, 2).Value))
        Assert.Equal(4.0, CDbl(ws.Cells(2, 3).Value))
        Assert.Equal(3.0, CDbl(ws.Cells(2, 4).Value))
        Assert.Equal(12.0, CDbl(ws.Cells(2, 5).Value))
        Assert.Equal("Q1Sales", CStr(ws.Cells(3, 1).Value))
        Assert.Equal(4.0, CDbl(ws.Cells(3, 5).Value))
    End Sub
End Class
