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

        Dim frmQuickLearning As Frm_TipOftheDay = New Frm_TipOftheDay
        frmQuickLearning.ShowDialog()

    End Sub

    Private Sub CmdFX_Click(sender As Object, e As EventArgs) Handles CmdFX.Click
        Dim frmAnaliticalFilter As FrmAnaliticalFilter = New FrmAnaliticalFilter
        frmAnaliticalFilter.ShowDialog()
        ' ShowDialog blocks, so the global is read only after the filter dialog closes, whatever
        ' result it returned.
        txtCondition.Text = gSoAPAnalyticalFilter
    End Sub

#End Region

End Class
