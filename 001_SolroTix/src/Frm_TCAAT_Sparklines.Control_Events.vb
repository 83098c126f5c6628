' Handles the sparkline form's control events: picking a worksheet range through Excel's input
' box, mirroring a select-all box onto six function boxes, and showing or enabling option groups.
' The range picker and the cancel button share the host application's DisplayAlerts and
' ScreenUpdating flags. After a successful pick both flags are left off, and cancel turns both
' back on before closing. The display-form choice is kept in a global flag.
Imports Microsoft.Office.Interop.Excel
Imports System.Windows.Forms.DataVisualization.Charting
Imports ExcelAPI = Microsoft.Office.Interop.Excel
Partial Public Class Frm_TCAAT_Sparklines
    Inherits System.Windows.Forms.Form

#Region "Specify Range for Sparklines"
    Private Sub StartingRangeData()
        Dim obRange As ExcelAPI.Range = Nothing
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Try
            ' Type 8 makes the input box return a Range; on cancel it returns False, the cast
            ' throws, and the empty catch leaves obRange as Nothing, so the text box keeps its old
            ' value.
            obRange = CType(CType(Globals.ThisAddIn.Application, ExcelAPI._Application).InputBox("Please select the range for sparklines.", "Specify Range", , , , , , 8), ExcelAPI.Range)
        Catch exception As Exception
        End Try
        Globals.ThisAddIn.Application.DisplayAlerts = True

        If (obRange Is Nothing) Then
            Return
        End If
        ' Absolute markers are stripped, so $A$1:$C$5 is shown as A1:C5.
        txt_selectRange.Text = obRange.Address().Replace("$", "")
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
    End Sub
    Private Sub txt_selectRange_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_selectRange.Enter
        ' Both flags are switched on before prompting so the sheet redraws while the user selects
        ' in it.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        StartingRangeData()
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
#End Region

#Region "Select All Fundtions"
    ''' <summary>
    ''' Click runs after Checked has already toggled, so the select-all box's new state is copied to
    ''' all six function boxes.
    ''' </summary>
    Private Sub Chk_SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.Click
        Try
            If Chk_SelectAll.Checked = True Then
                Chk_Count.Checked = True
                Chk_Sum.Checked = True
                Chk_Average.Checked = True
                Chk_Maximum.Checked = True
                Chk_Minimum.Checked = True
                Chk_MVF.Checked = True
            ElseIf Chk_SelectAll.Checked = False Then
                Chk_Count.Checked = False
                Chk_Sum.Checked = False
                Chk_Average.Checked = False
                Chk_Maximum.Checked = False
                Chk_Minimum.Checked = False
                Chk_MVF.Checked = False
            End If
        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "DisplayForm"
    Private Sub Rb_DisplayForm_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_DisplayForm.CheckedChanged
        ' Output to the form disables the worksheet and position groups; any other choice
        ' re-enables them.
        If Rb_DisplayForm.Checked = True Then
            GlobalVariable1.TrendChartDisplayForm = True
            grp_Selworksheet.Enabled = False
            Grp_SelPos.Enabled = False
        Else
            GlobalVariable1.TrendChartDisplayForm = False
            grp_Selworksheet.Enabled = True
            Grp_SelPos.Enabled = True
        End If
    End Sub
#End Region

#Region "Button Controls"
    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        ' Restores the flags that StartingRangeData leaves off before the form closes.
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Me.Close()
    End Sub
#End Region

#Region "rb_Chart_Checked"
    Private Sub rb_Chart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_Chart.CheckedChanged
        Try
            ' The sparkline group is hidden only when chart is chosen; the else branch hides just
            ' the chart groups.
            If rb_Chart.Checked = True Then
                Grp_ChartOptions.Visible = True
                grp_Selworksheet.Visible = True
                Grp_SelPos.Visible = True
                grp_chart.Visible = True
                Grp_Sparklines.Visible = False
            Else
                Grp_ChartOptions.Visible = False
                grp_Selworksheet.Visible = False
                Grp_SelPos.Visible = False
                grp_chart.Visible = False
            End If
        Catch ex As Exception

        End Try

    End Sub
#End Region

End Class
