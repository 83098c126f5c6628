' Exports the table behind the selected rule tab and reacts to tab changes on this result window.
' The export handler picks one of ten tables by the selected tab's name, puts it in the shared
' Ds_Export field and opens the export screen modally, passing on the DisplayType setting. The tab
' change handler either refreshes the status for a rule tab or builds the chart for the Chart tab.
' Ds.Tables(0) is shared by both paths: it is the tenth rule's export table and the table whose
' column count decides whether a chart can be drawn. Option Compare Text makes every tab-name
' comparison here case-insensitive.
Option Compare Text
Imports WINCER_CLS
Partial Public Class Frm_Pattern_Result
    Inherits System.Windows.Forms.Form

#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles

    ''' <summary>
    ''' Only the ten rule tabs are matched, so pressing this on the Chart tab does nothing. Each
    ''' branch hides this window, blocks in ShowDialog until the export screen closes, then shows
    ''' and closes this window before updating the menus. An exception in a branch is reported and
    ''' the window is shown again; one from having no tab left is swallowed without a message.
    ''' </summary>
    Private Sub Btn_Extract_Click(sender As Object, e As EventArgs) Handles Btn_Extract.Click
        Try
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                Ds_Export = New DataTable
                ' Ds_Export ends up referring to the same table object as DT1, not a copy, so
                ' whatever reads Ds_Export sees that rule's table itself.
                Ds_Export = DT1
                Me.Hide()
                Dim Frm_New As New Frm_ExportResult
                ' The display type is set before ShowDialog so the export screen already holds it
                ' when it opens.
                Frm_New.Pareto_DisplayType = DisplayType
                Frm_New.ShowDialog()
                Frm_New.Dispose()
                DataGridView1.Refresh()
                Me.Show()
                Me.Close()
                EnableDisableMenuAfterExcelView()
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                Ds_Export = New DataTable
                Ds_Export = DT2
                Me.Hide()
                Dim Frm_New As New Frm_ExportResult
                Frm_New.Pareto_DisplayType = DisplayType
                Frm_New.ShowDialog()
                Frm_New.Dispose()
                DataGridView1.Refresh()
                Me.Show()
                Me.Close()
                EnableDisableMenuAfterExcelView()
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                Ds_Export = New DataTable
                Ds_Export = DT3
                Me.Hide()
                Dim Frm_New As New Frm_ExportResult
                Frm_New.Pareto_DisplayType = DisplayType
                Frm_New.ShowDialog()
                Frm_New.Dispose()
                DataGridView1.Refresh()
                Me.Show()
                Me.Close()
                EnableDisableMenuAfterExcelView()
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                Ds_Export = New DataTable
                Ds_Export = DT4
                Me.Hide()
                Dim Frm_New As New Frm_ExportResult
                Frm_New.Pareto_DisplayType = DisplayType
                Frm_New.ShowDialog()
                Frm_New.Dispose()
                DataGridView1.Refresh()
                Me.Show()
                Me.Close()
                EnableDisableMenuAfterExcelView()
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                Ds_Export = New DataTable
                Ds_Export = DT5
                Me.Hide()
                Dim Frm_New As New Frm_ExportResult
                Frm_New.Pareto_DisplayType = DisplayType
                Frm_New.ShowDialog()
                Frm_New.Dispose()
                DataGridView1.Refresh()
                Me.Show()
                Me.Close()
                EnableDisableMenuAfterExcelView()
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                Ds_Export = New DataTable
                Ds_Export = DT6
                Me.Hide()
                Dim Frm_New As New Frm_ExportResult
                Frm_New.Pareto_DisplayType = DisplayType
                Frm_New.ShowDialog()
                Frm_New.Dispose()
                DataGridView1.Refresh()
                Me.Show()
                Me.Close()
                EnableDisableMenuAfterExcelView()
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                Ds_Export = New DataTable
                Ds_Export = DT7
                Me.Hide()
                Dim Frm_New As New Frm_ExportResult
                Frm_New.Pareto_DisplayType = DisplayType
                Frm_New.ShowDialog()
                Frm_New.Dispose()
                DataGridView1.Refresh()
                Me.Show()
                Me.Close()
                EnableDisableMenuAfterExcelView()
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                Ds_Export = New DataTable
                Ds_Export = DT8
                Me.Hide()
                Dim Frm_New As New Frm_ExportResult
                Frm_New.Pareto_DisplayType = DisplayType
                Frm_New.ShowDialog()
                Frm_New.Dispose()
                DataGridView1.Refresh()
                Me.Show()
                Me.Close()
                EnableDisableMenuAfterExcelView()
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                Ds_Export = New DataTable
                Ds_Export = DT9
                Me.Hide()
                Dim Frm_New As New Frm_ExportResult
                Frm_New.Pareto_DisplayType = DisplayType
                Frm_New.ShowDialog()
                Frm_New.Dispose()
                DataGridView1.Refresh()
                Me.Show()
                Me.Close()
                EnableDisableMenuAfterExcelView()
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                Ds_Export = New DataTable
                ' The tenth rule takes its data from the first table of Ds rather than from a DTn
                ' table.
                Ds_Export = Ds.Tables(0)
                Me.Hide()
                Dim Frm_New As New Frm_ExportResult
                Frm_New.Pareto_DisplayType = DisplayType
                Frm_New.ShowDialog()
                Frm_New.Dispose()
                DataGridView1.Refresh()
                Me.Show()
                Me.Close()
                EnableDisableMenuAfterExcelView()
            End If
        Catch ex As Exception
            ' Both checks matter here. A disposed form cannot be shown again, which can happen if
            ' the failure came after Close. A form that is still visible needs no Show.
            If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
            ' When no tab is selected, the exception comes from reading SelectedTab.Name. This
            ' guard keeps that case silent instead of reporting it.
            If TabControl1.SelectedTab IsNot Nothing Then MessageBox.Show(ex.Message)

        End Try
    End Sub


    ''' <summary>
    ''' Any tab other than "Chart" refreshes the status and hides the chart Excel button. The Chart
    ''' tab builds the chart only when the first table of Ds has at least two columns.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Try

            If TabControl1.SelectedTab.Name <> "Chart" Then
                UpDateMyStatus()
                Btn_Excel_Chart.Visible = False
            Else
                ' A chart needs at least two columns. For example, with a one-column table, a
                ' notice is shown and Btn_Excel_Chart keeps its earlier state, which is hidden
                ' when the user comes from a rule tab.
                If Ds.Tables(0).Columns.Count >= 2 Then
                    ChartInitialize()
                    ModifyChartView()
                    ' The button is made visible only after ChartInitialize and ModifyChartView
                    ' both finish. If either throws, control jumps to the Catch and the button
                    ' stays as it was.
                    Btn_Excel_Chart.Visible = True
                Else
                    MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            ' As in the export handler, an error raised while no tab is selected is not reported.
            ' Other errors show an error box with the product name as its caption.
            If TabControl1.SelectedTab IsNot Nothing Then MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
