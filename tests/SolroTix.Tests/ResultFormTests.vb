Imports System.Windows.Forms
Imports Xunit

''' <summary>A result form's own ribbon and filter boxes, on a result a job produced.</summary>
Public Class ResultFormTests
    <Fact>
    Public Sub FrmNavigate_FilterBoxNarrowsTheRowsAndTheExcelButtonWritesThemToANewSheet()
        Dim rows As New List(Of Object()) From {New Object() {"Party", "Amount"}}
        For i = 1 To 9
            rows.Add(New Object() {"P" & i, i * 100})
        Next
        Dim a As New AddIn(rows.ToArray())
        Dim until = Date.Now.AddSeconds(3)
        While Date.Now < until
            Application.DoEvents() : Threading.Thread.Sleep(50)
        End While
        Dim shown As String() = Nothing, failure = ""
        Dim done = False
        Dim onResult As Action(Of Form) =
            Sub(f)
                If done OrElse f.GetType().Name <> "FrmNavigate" Then Return
                done = True
                Try
                    Dim g = AddIn.Ctl(Of DataGridView)(f, "DataGridView1")
                    Dim box = g.Controls.OfType(Of TextBox)().OrderBy(Function(t) t.Left).First()
                    box.Text = "P6"
                    shown = g.Rows.Cast(Of DataGridViewRow)().Where(Function(r) r.Visible AndAlso Not r.IsNewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray()
                    Dim excel = CType(f.GetType().GetProperty("MenuExcel", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).GetValue(f), RibbonButton)
                    excel.PerformClick()
                Catch ex As Exception
                    failure = ex.ToString()
                End Try
                f.BeginInvoke(New Action(AddressOf f.Close))
            End Sub
        a.Press("Mnu_Systematic",
                Sub(f)
                    AddIn.Ctl(Of Control)(f, "txtResultSelectionInterval").Text = "3"
                    Dim t As New Timer With {.Interval = 50}
                    AddHandler t.Tick, Sub()
                                           t.Stop()
                                           AddIn.Ctl(Of Button)(f, "buttonOK").PerformClick()
                                       End Sub
                    t.Start()
                End Sub, onResult, onResult, onResult, onResult, onResult)
        Assert.True(failure = "", failure & String.Join("|", a.Messages))
        Assert.Equal({"P6"}, shown)
        Dim sheet = a.Excel.ActiveSheet
        Assert.Equal("Party", CStr(sheet.Cells(1, 1).Value))
        Assert.Equal("P6", CStr(sheet.Cells(2, 1).Value))
        Assert.True(String.IsNullOrEmpty(CStr(sheet.Cells(3, 1).Value)))
    End Sub
End Class
