' Handles the export button on the cluster analysis result screen. It picks the result table
' behind the active rule tab, puts it in the shared Ds_Export field and then opens a modal
' Frm_ExportResult. Because of Option Compare Text, the tab name checks ignore case, so a tab
' named "tabpage_rule3" would still match "TabPage_Rule3". Ds_Export is assigned before the dialog
' is created, so it already holds the chosen table while the dialog runs. After the dialog closes,
' this form is shown, then closed, and the menu routine on GlobalVariable1 is called last.
Option Compare Text

Imports System.Windows.Forms
Imports System.Data
Imports System.Data.Common
Imports SolroTix.MyDataGridView
Imports System.Linq

Partial Public Class Frm_ClusterAnalysisResult
    Inherits System.Windows.Forms.Form

#Region "CONVERT DATATABLE FROM DATAGRIDVIEW"
    ''' <summary>
    ''' Exports the result table of the selected rule tab. Every branch repeats the same steps and
    ''' differs only in the data set it reads. An exception inside a branch is reported and the screen
    ''' is shown again; one from having no selected tab is swallowed without a message.
    ''' </summary>
    Private Sub Btn_Extract_Click(sender As Object, e As EventArgs) Handles Btn_Extract.Click
        ' The outer Try also receives anything thrown inside an inner Catch, such as a failing
        ' MessageBox or Show, and discards it silently.
        Try
            ' A tab whose name is not TabPage_Rule1 through TabPage_Rule10 matches no branch, so
            ' the click does nothing.
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                Try
                    Ds_Export = New DataTable
                    ' Ds1.Tables(0) throws if Ds1 is Nothing or holds no tables. That happens
                    ' before Hide, so the message appears over a form that is still visible.
                    Ds_Export = Ds1.Tables(0)

                    ' Hiding first leaves only the export dialog on screen while it is open.
                    Me.Hide()

                    Dim Obj As New Frm_ExportResult
                    ' The display type is set before ShowDialog, so it is already in place when
                    ' the dialog starts.
                    Obj.Pareto_DisplayType = DisplayType
                    ' ShowDialog blocks here until the export dialog closes, so every step below
                    ' runs only after the user leaves it.
                    Obj.ShowDialog()
                    ' A form opened with ShowDialog is not disposed when it closes, so it is
                    ' released explicitly here.
                    Obj.Dispose()
                    DataGridView1.Refresh()
                    ' The result screen reappears only for a moment before Close, so a successful
                    ' export ends with this form closed.
                    Me.Show()
                    Me.Close()
                    ' Called after Close returns, so it runs on the way out, whether or not this
                    ' form still exists.
                    GlobalVariable1.EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    ' If the failure came after Close had disposed the form, Show would throw, so
                    ' the IsDisposed check skips it. A form still hidden from the Hide step is
                    ' brought back before the message appears.
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    ' Only the exception text reaches the user, and the form stays open for
                    ' another try.
                    MessageBox.Show(ex.Message)
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                Try
                    Ds_Export = New DataTable
                    ' As in the first branch, a missing Ds2 or an empty table set fails here,
                    ' before the form is hidden.
                    Ds_Export = Ds2.Tables(0)

                    Me.Hide()

                    Dim Obj As New Frm_ExportResult
                    Obj.Pareto_DisplayType = DisplayType
                    Obj.ShowDialog()
                    Obj.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    GlobalVariable1.EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                Try
                    Ds_Export = New DataTable
                    ' The data set follows the tab numbering: TabPage_RuleN reads DsN for N from 1
                    ' to 9.
                    Ds_Export = Ds3.Tables(0)

                    Me.Hide()

                    Dim Obj As New Frm_ExportResult
                    Obj.Pareto_DisplayType = DisplayType
                    Obj.ShowDialog()
                    Obj.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    GlobalVariable1.EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = Ds4.Tables(0)

                    Me.Hide()

                    Dim Obj As New Frm_ExportResult
                    Obj.Pareto_DisplayType = DisplayType
                    Obj.ShowDialog()
                    Obj.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    GlobalVariable1.EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = Ds5.Tables(0)

                    Me.Hide()

                    Dim Obj As New Frm_ExportResult
                    Obj.Pareto_DisplayType = DisplayType
                    Obj.ShowDialog()
                    Obj.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    GlobalVariable1.EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = Ds6.Tables(0)

                    Me.Hide()

                    Dim Obj As New Frm_ExportResult
                    Obj.Pareto_DisplayType = DisplayType
                    Obj.ShowDialog()
                    Obj.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    GlobalVariable1.EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = Ds7.Tables(0)

                    Me.Hide()

                    Dim Obj As New Frm_ExportResult
                    Obj.Pareto_DisplayType = DisplayType
                    Obj.ShowDialog()
                    Obj.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    GlobalVariable1.EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                Try
                    Ds_Export = New DataTable
                    ' Each branch opens its own Frm_ExportResult, so no dialog instance is shared
                    ' between clicks.
                    Ds_Export = Ds8.Tables(0)

                    Me.Hide()

                    Dim Obj As New Frm_ExportResult
                    Obj.Pareto_DisplayType = DisplayType
                    Obj.ShowDialog()
                    Obj.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    GlobalVariable1.EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = Ds9.Tables(0)

                    Me.Hide()

                    Dim Obj As New Frm_ExportResult
                    Obj.Pareto_DisplayType = DisplayType
                    Obj.ShowDialog()
                    Obj.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    GlobalVariable1.EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                Try
                    Ds_Export = New DataTable
                    ' The tenth tab breaks the numbering and reads Ds_All rather than a numbered
                    ' data set.
                    Ds_Export = Ds_All.Tables(0)

                    Me.Hide()

                    Dim Obj As New Frm_ExportResult
                    Obj.Pareto_DisplayType = DisplayType
                    Obj.ShowDialog()
                    Obj.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    ' As in every branch, Close comes after the dialog and the refresh, so the
                    ' grid is repainted while the form is still alive.
                    Me.Close()
                    GlobalVariable1.EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    ' The recovery is the same as in the other branches. If Show or MessageBox
                    ' fails here, the outer handler catches it.
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
