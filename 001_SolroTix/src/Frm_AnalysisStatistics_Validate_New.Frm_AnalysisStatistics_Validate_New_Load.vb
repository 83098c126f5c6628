' The cancel handler clears the saved-template flag, closes the form and turns Excel screen
' updating and alerts back on. The load handler records the active workbook name, resets the
' column statistics state, picks the QuickTip label from the product and sampling flags, and
' applies default options.
Option Compare Text
Imports System.Drawing
Imports System.Data.OleDb
Imports System.IO.Path
Imports System.Drawing.Drawing2D
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel

Partial Public Class Frm_AnalysisStatistics_Validate_New
    Inherits System.Windows.Forms.Form

#Region "Cancel"


    Private Sub CancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click

        ' Step 1: CLear the saved template I used in the report save frame ' dec 22 2022
        GlobalVariable1.SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        ' Screen updating and alerts are restored after Close, so Excel returns to normal display
        ' and prompting once the form is cancelled.
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub

#End Region
#Region "Frm_AnalysisStatistics_Validate_New_Load"
    Private Sub Frm_AnalysisStatistics_Validate_New_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        If GlobalVariable1.eLambda_Status = "True" Then


        End If
        GlobalVariable1.ColStatistics_Status = Nothing
        ' QuickTip becomes "Statistic" only when sampling is on and either the Pro flag is set or
        ' none of the Pro, BI and TS flags is set; otherwise it is "Column Statistics".
        If GlobalVariable1.eCAAT_Pro_SelectState = True Then
            If GlobalVariable1.Sampling_Status = True Then
                GlobalVariable1.QuickTip = "Statistic"
            Else
                GlobalVariable1.QuickTip = "Column Statistics"
            End If

        ElseIf GlobalVariable1.eCAAT_BI_SelectState = True Then
            GlobalVariable1.QuickTip = "Column Statistics"
        ElseIf GlobalVariable1.eCAAT_TS_SelectState = True Then
            GlobalVariable1.QuickTip = "Column Statistics"
        Else
            If GlobalVariable1.Sampling_Status = True Then
                GlobalVariable1.QuickTip = "Statistic"
            Else
                GlobalVariable1.QuickTip = "Column Statistics"
            End If
        End If

        Chk_Numeric.Checked = True
        ' Any exception from LoadDefaultOptions is swallowed, which skips making both checkboxes
        ' visible.
        Try
            LoadDefaultOptions()

            Chk_InconsistentFormaula.Visible = True
            Chk_InconsistentDate.Visible = True
        Catch ex As Exception

        End Try
        GlobalVariable1.EC_ColumnStatisticsTab = Nothing
    End Sub
#End Region
End Class
