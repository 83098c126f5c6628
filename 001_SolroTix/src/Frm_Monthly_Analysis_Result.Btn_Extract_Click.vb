' Handles the export and cancel buttons of a result form with eight rule tabs. The export button
' finds the selected tab by name and puts the first table of that tab's result set (Ds1 to Ds8)
' into the shared GlobalVariable1.Ds_Export. It then hides this form and opens Frm_ExportResult
' modally with this form's DisplayType. When that dialog returns, it shows and closes this form
' and updates the menus. Option Compare Text makes the "=" tab-name tests below ignore case, so a
' tab named "tabpage_rule1" still matches.
Option Compare Text

Imports SolroTix.MyDataGridView
Imports System.Windows.Forms.Ribbon
Imports Wincer.HtmlTextEditor
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports WINCER_GRD.Grid
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Frm_Monthly_Analysis_Result
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cancel only closes the form and leaves GlobalVariable1.Ds_Export as it was.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub Btn_Extract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Extract.Click


        ' A failure in the inner Try is reported and the form is shown again; one caught here is
        ' swallowed, so the button then just stops. If SelectedTab is Nothing, or DsN holds no
        ' tables so Tables(0) throws, the failure comes before Me.Hide and the form stays visible.
        Try
            ' Each branch is the same sequence and differs only in which DsN supplies Tables(0); a
            ' change to one branch has to be repeated in all eight.
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                Try
                    GlobalVariable1.Ds_Export = New DataTable
                    GlobalVariable1.Ds_Export = GlobalVariable1.Ds1.Tables(0)
                    ' Hiding first leaves only the export dialog on screen; ShowDialog blocks
                    ' until that dialog closes, and this form stays hidden for that whole time.
                    Me.Hide()
                    Dim Frm As New Frm_ExportResult
                    ' The display type is assigned before ShowDialog, so the export form already
                    ' has it when it loads.
                    Frm.Pareto_DisplayType = DisplayType
                    Frm.ShowDialog()
                    ' A form opened with ShowDialog is not disposed when it closes, so it is
                    ' disposed here once control returns.
                    Frm.Dispose()
                    Me.DataGridView1.Refresh()
                    ' The form is shown again and then closed straight away;
                    ' EnableDisableMenuAfterExcelView therefore runs after this form has already
                    ' been closed.
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    ' A failure after Hide would leave the form invisible, so it is shown again
                    ' before the message. The IsDisposed test stops Show from being called on a
                    ' form that Close has already disposed.
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                Try
                    GlobalVariable1.Ds_Export = New DataTable
                    GlobalVariable1.Ds_Export = GlobalVariable1.Ds2.Tables(0)
                    Me.Hide()
                    Dim Frm As New Frm_ExportResult
                    Frm.Pareto_DisplayType = DisplayType
                    Frm.ShowDialog()
                    Frm.Dispose()
                    Me.DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                Try
                    GlobalVariable1.Ds_Export = New DataTable
                    GlobalVariable1.Ds_Export = GlobalVariable1.Ds3.Tables(0)
                    Me.Hide()
                    Dim Frm As New Frm_ExportResult
                    Frm.Pareto_DisplayType = DisplayType
                    Frm.ShowDialog()
                    Frm.Dispose()
                    Me.DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                Try
                    GlobalVariable1.Ds_Export = New DataTable
                    GlobalVariable1.Ds_Export = GlobalVariable1.Ds4.Tables(0)
                    Me.Hide()
                    Dim Frm As New Frm_ExportResult
                    Frm.Pareto_DisplayType = DisplayType
                    Frm.ShowDialog()
                    Frm.Dispose()
                    Me.DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                Try
                    GlobalVariable1.Ds_Export = New DataTable
                    GlobalVariable1.Ds_Export = GlobalVariable1.Ds5.Tables(0)
                    Me.Hide()
                    Dim Frm As New Frm_ExportResult
                    Frm.Pareto_DisplayType = DisplayType
                    Frm.ShowDialog()
                    Frm.Dispose()
                    Me.DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                Try
                    GlobalVariable1.Ds_Export = New DataTable
                    GlobalVariable1.Ds_Export = GlobalVariable1.Ds6.Tables(0)
                    Me.Hide()
                    Dim Frm As New Frm_ExportResult
                    Frm.Pareto_DisplayType = DisplayType
                    Frm.ShowDialog()
                    Frm.Dispose()
                    Me.DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                Try
                    GlobalVariable1.Ds_Export = New DataTable
                    GlobalVariable1.Ds_Export = GlobalVariable1.Ds7.Tables(0)
                    Me.Hide()
                    Dim Frm As New Frm_ExportResult
                    Frm.Pareto_DisplayType = DisplayType
                    Frm.ShowDialog()
                    Frm.Dispose()
                    Me.DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                Try
                    GlobalVariable1.Ds_Export = New DataTable
                    GlobalVariable1.Ds_Export = GlobalVariable1.Ds8.Tables(0)
                    Me.Hide()
                    Dim Frm As New Frm_ExportResult
                    Frm.Pareto_DisplayType = DisplayType
                    Frm.ShowDialog()
                    Frm.Dispose()
                    Me.DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    ' As in every branch, the message shows the exception text only, so which rule
                    ' failed is not shown to the user.
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try
            End If

        Catch ex As Exception

        End Try

    End Sub

End Class
