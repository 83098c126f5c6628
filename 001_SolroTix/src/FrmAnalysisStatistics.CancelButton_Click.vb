' Cancel handler that closes the statistics form and turns Excel's alerts and screen redraw back
' on.
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Office.Interop.Excel

Partial Public Class FrmAnalysisStatistics
    Inherits System.Windows.Forms.Form

    Private Sub CancelButton_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        ' Excel shows prompts and redraws its window again once the form has closed.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        GC.Collect()
    End Sub

End Class
