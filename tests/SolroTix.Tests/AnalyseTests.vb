Imports System.Windows.Forms
Imports Xunit
Imports Xunit.Abstractions

Public Class AnalyseTests
    Private ReadOnly out As ITestOutputHelper
    Public Sub New(o As ITestOutputHelper)
        out = o
    End Sub

    ''' <summary>Every sheet of the active workbook as text, for failure output.</summary>
    Private Shared Function Dump(a As AddIn) As String
        Dim sb As New System.Text.StringBuilder
        For Each ws In a.Excel.ActiveWorkbook.Worksheets
            sb.AppendLine("== " & ws.Name)
            For r = 1 To 8
                Dim line As New List(Of String)
                For c = 1 To 8
                    line.Add(CStr(ws.Cells(r, c).Value))
                Next
                sb.AppendLine(String.Join(" | ", line))
            Next
        Next
        sb.AppendLine("msgs: " & String.Join(" / ", a.Messages))
        Return sb.ToString()
    End Function

    Private Shared Function Sheets(a As AddIn) As List(Of String)
        Dim l As New List(Of String)
        For Each ws In a.Excel.ActiveWorkbook.Worksheets
            l.Add(CStr(ws.Name))
        Next
        Return l
    End Function

    Private Shared Function Controls(f As Control) As String
        Dim sb As New System.Text.StringBuilder
        For Each c As Control In f.Controls
            sb.AppendLine(c.Name & " : " & c.GetType().Name & " [" & c.Text & "] " & c.Visible)
            sb.Append(Controls(c))
        Next
        Return sb.ToString()
    End Function

    ''' <summary>The rows (below the header) of the sheet the job added after Sheet1, as "a|b|c" texts.</summary>
    Private Shared Function ResultRows(a As AddIn, cols As Integer) As List(Of String)
        Dim ws = a.Excel.ActiveWorkbook.Worksheets(2)
        Dim l As New List(Of String)
        Dim r = 2
        While CStr(ws.Cells(r, 1).Value) <> ""
            l.Add(String.Join("|", Enumerable.Range(1, cols).Select(Function(c) CStr(ws.Cells(r, c).Value))))
            r += 1
        End While
        Return l
    End Function

    Private Shared ReadOnly Parties As Object()() = {New Object() {"Party", "Region", "Amount"}, New Object() {"Acme", "North", 100},
        New Object() {"Beta", "South", 50}, New Object() {"Acme", "North", 70}, New Object() {"Gamma", "East", 50}}

    ''' <summary>Runs one of the duplicate jobs on Party, results to an Excel sheet of this workbook.</summary>
    Private Shared Function RunDuplicateJob(button As String) As AddIn
        Dim a As New AddIn(Parties)
        a.Press(button, Sub(f)
                            AddIn.Tick(AddIn.Ctl(Of CheckedListBox)(f, "cboFieldToDetect"), "Party")
                            ' Choosing "Excel Sheet" opens the sheet-location dialog (the next answer) from its handler.
                            f.BeginInvoke(Sub()
                                              AddIn.Ctl(Of RadioButton)(f, "Rb_ExcelSheet").Checked = True
                                              AddIn.Ctl(Of Button)(f, "buttonOK").PerformClick()
                                          End Sub)
                        End Sub, Sub(f)
                                     AddIn.Ctl(Of RadioButton)(f, "Rb_ExistingWorkbook").Checked = True
                                     AddIn.Ctl(Of Button)(f, "cmdOK").PerformClick()
                                 End Sub)
        Return a
    End Function

    <Fact>
    Public Sub Mnu_DuplicateIdentify_ListsEveryRowWhosePartyRepeats()
        Dim a = RunDuplicateJob("Mnu_DuplicateIdentify")
        Assert.Equal({"Acme|North|100", "Acme|North|70"}, ResultRows(a, 3))
    End Sub

    <Fact>
    Public Sub Mnu_DuplicateUnique_ListsRowsWhosePartyOccursOnce()
        Dim a = RunDuplicateJob("Mnu_DuplicateUnique")
        Assert.Equal({"Beta|South|50", "Gamma|East|50"}, ResultRows(a, 3))
    End Sub

    <Fact>
    Public Sub Mnu_DuplicateRemove_KeepsOneRowPerParty()
        Dim a = RunDuplicateJob("Mnu_DuplicateRemove")
        Assert.Equal({"Acme|North|100", "Beta|South|50", "Gamma|East|50"}, ResultRows(a, 3))
    End Sub

    <Fact>
    Public Sub Jobs_NeedingAColumnTypeTheSheetLacks_SayWhichTypeIsMissing()
        Dim a As New AddIn({"Party", "Region"}, {"Acme", "North"}, {"Beta", "South"})
        For Each b In {"Mnu_GapsNumericB", "Mnu_SequenceB", "Mnu_GapsDateB", "Mnu_DateDiffB", "Mnu_Outliers", "Mnu_BenfordsLaw", "Mnu_TrendAnalysis", "Mnu_TimeSeries", "Mnu_Correlation"}
            a.Press(b)
        Next
        Assert.Equal({"No Numeric Field Available.", "No Numeric Field Available.", "No Date Field Available.", "No Date Field Available.",
                      "No Numeric Fields Available", "No Numeric Fields Available", "No Numeric Fields Available", "No Numeric Fields Available",
                      "No Numeric Fields Available"}, a.Messages)
    End Sub
End Class
