Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_StrataAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub Cond2()



        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.Columns("F:F").Select()
        Globals.ThisAddIn.Application.Selection.Cut()
        Globals.ThisAddIn.Application.Columns("B:B").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)
        Globals.ThisAddIn.Application.Columns("G:G").Select()
        Globals.ThisAddIn.Application.Selection.Cut()
        Globals.ThisAddIn.Application.Columns("D:D").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)
        Globals.ThisAddIn.Application.Columns("H:H").Select()
        Globals.ThisAddIn.Application.Selection.Cut()
        Globals.ThisAddIn.Application.Columns("F:F").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)

        Globals.ThisAddIn.Application.Columns("I:I").Select()
        Globals.ThisAddIn.Application.Selection.Cut()
        Globals.ThisAddIn.Application.Columns("H:H").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)
        Globals.ThisAddIn.Application.Range("A2").Select()

    End Sub

#Region "QUICK TIP AND LEARNING HERE!"

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click

        Using frmQuickLearning As Frm_TipOftheDay = New Frm_TipOftheDay
            frmQuickLearning.ShowDialog()
        End Using

    End Sub

    Private Sub CmdFX_Click(sender As Object, e As EventArgs) Handles CmdFX.Click
        Dim frmAnaliticalFilter As FrmAnaliticalFilter = New FrmAnaliticalFilter
        frmAnaliticalFilter.ShowDialog()
        frmAnaliticalFilter.Dispose()
        ' ShowDialog blocks, so the global is read only after the filter dialog closes, whatever
        ' result it returned.
        txtCondition.Text = gSoAPAnalyticalFilter
    End Sub

#End Region


    ' Three, four and five stratified fields get the same side-by-side layout as Cond2 gives two.
    Private Sub Cond3()
        InterleaveStrataColumns(3)
    End Sub

    Private Sub Cond4()
        InterleaveStrataColumns(4)
    End Sub

    Private Sub Cond5()
        InterleaveStrataColumns(5)
    End Sub

    ''' <summary>
    ''' The result sheet holds the first field's five columns (A:E) followed by four columns per
    ''' further field. The 1st to 4th columns of every field are brought together in field order,
    ''' and the first field's fifth column goes last, by cutting and inserting whole columns as
    ''' Cond2 does for two fields (A F B G C H D I E).
    ''' </summary>
    Private Sub InterleaveStrataColumns(ByVal Fields As Integer)
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        ' Current(p) is the original column now at position p + 1.
        Dim Current As New List(Of Integer)
        For c As Integer = 1 To 5 + 4 * (Fields - 1)
            Current.Add(c)
        Next
        Dim Wanted As New List(Of Integer)
        For j As Integer = 1 To 4
            Wanted.Add(j)
            For f As Integer = 2 To Fields
                Wanted.Add(5 + 4 * (f - 2) + j)
            Next
        Next
        Wanted.Add(5)
        For p As Integer = 0 To Wanted.Count - 1
            Dim From As Integer = Current.IndexOf(Wanted(p))
            If From = p Then Continue For
            Globals.ThisAddIn.Application.Columns(From + 1).Cut()
            Globals.ThisAddIn.Application.Columns(p + 1).Insert(Shift:=Excel.XlDirection.xlToRight)
            Current.RemoveAt(From)
            Current.Insert(p, Wanted(p))
        Next
        Globals.ThisAddIn.Application.Range("A2").Select()
    End Sub
End Class
