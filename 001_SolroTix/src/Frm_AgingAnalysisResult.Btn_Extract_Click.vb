' Handles the Cancel and Extract buttons of the aging analysis result screen. Cancel only closes
' the screen. Extract picks the result table that belongs to the selected rule tab, stores it in
' the Ds_Export field, copies DisplayType into the export form's Pareto_DisplayType, and runs
' Frm_ExportResult modally while this screen is hidden. When that form returns, this screen is
' shown again and closed. Option Compare Text makes the = tests on tab names below
' case-insensitive, so a tab named "tabpage_rule1" would also match.
Option Compare Text

Partial Public Class Frm_AgingAnalysisResult
    Inherits System.Windows.Forms.Form

#Region "DataTable Used in Loops"
#End Region

    ''' <summary>
    ''' Closes the screen directly, without setting Ds_Export or opening the export form.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every branch runs the same steps in the same order: set Ds_Export, hide this form, run the
    ''' export form modally, dispose it, refresh the grid, show and then close this form, and update
    ''' the menu. If the selected tab matches none of the ten names, the click does nothing.
    ''' </summary>
    Private Sub Btn_Extract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Extract.Click
        Try
            ' If TabControl1.SelectedTab is Nothing, reading Name throws; the outer Catch at the
            ' end takes it, and the click ends without any message.
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                Try
                    Ds_Export = New DataTable
                    ' DataTable is a reference type, so Ds_Export ends up referring to the DT1
                    ' object itself. The empty table created on the line before is not the one
                    ' passed on.
                    Ds_Export = DT1
                    ' Hiding first keeps this screen out of view while the export form is open;
                    ' ShowDialog then blocks here until the user closes that form.
                    Call Me.Hide()
                    Dim FrmRedW As New Frm_ExportResult
                    FrmRedW.Pareto_DisplayType = DisplayType
                    FrmRedW.ShowDialog()
                    ' A form shown with ShowDialog is not disposed when it closes, so it is
                    ' released here by hand.
                    FrmRedW.Dispose()
                    Me.DataGridView1.Refresh()
                    Me.Show()
                    ' The screen is made visible only to be closed at once, so after a successful
                    ' run it never stays open.
                    Me.Close()
                    ' If any earlier step in this branch throws, the rest is skipped, including
                    ' this menu update; the Catch reports it and shows the screen again.
                    Call EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    ' A failure after Close may leave this form disposed, and calling Show on it
                    ' would then throw inside the Catch. Otherwise a form left hidden by the
                    ' failing step is brought back so the error appears over it.
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                Try
                    Ds_Export = New DataTable
                    ' Same steps as the Rule1 branch, with DT2 as the exported table.
                    Ds_Export = DT2
                    Call Me.Hide()
                    Dim FrmRedW As New Frm_ExportResult
                    FrmRedW.Pareto_DisplayType = DisplayType
                    FrmRedW.ShowDialog()
                    FrmRedW.Dispose()
                    Me.DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    Call EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                Try
                    Ds_Export = New DataTable
                    ' Same steps again, with DT3 as the exported table.
                    Ds_Export = DT3
                    Call Me.Hide()
                    Dim FrmRedW As New Frm_ExportResult
                    FrmRedW.Pareto_DisplayType = DisplayType
                    FrmRedW.ShowDialog()
                    FrmRedW.Dispose()
                    Me.DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    Call EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                Try
                    Ds_Export = New DataTable
                    ' Same steps again, with DT4 as the exported table.
                    Ds_Export = DT4
                    Call Me.Hide()
                    Dim FrmRedW As New Frm_ExportResult
                    FrmRedW.Pareto_DisplayType = DisplayType
                    FrmRedW.ShowDialog()
                    FrmRedW.Dispose()
                    Me.DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    Call EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                Try
                    Ds_Export = New DataTable
                    ' Same steps again, with DT5 as the exported table.
                    Ds_Export = DT5
                    Call Me.Hide()
                    Dim FrmRedW As New Frm_ExportResult
                    FrmRedW.Pareto_DisplayType = DisplayType
                    FrmRedW.ShowDialog()
                    FrmRedW.Dispose()
                    Me.DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    Call EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                Try
                    Ds_Export = New DataTable
                    ' Same steps again, with DT6 as the exported table.
                    Ds_Export = DT6
                    Call Me.Hide()
                    Dim FrmRedW As New Frm_ExportResult
                    FrmRedW.Pareto_DisplayType = DisplayType
                    FrmRedW.ShowDialog()
                    FrmRedW.Dispose()
                    Me.DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    Call EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                Try
                    Ds_Export = New DataTable
                    ' Same steps again, with DT7 as the exported table.
                    Ds_Export = DT7
                    Call Me.Hide()
                    Dim FrmRedW As New Frm_ExportResult
                    FrmRedW.Pareto_DisplayType = DisplayType
                    FrmRedW.ShowDialog()
                    FrmRedW.Dispose()
                    Me.DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    Call EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                Try
                    Ds_Export = New DataTable
                    ' Same steps again, with DT8 as the exported table.
                    Ds_Export = DT8
                    Call Me.Hide()
                    Dim FrmRedW As New Frm_ExportResult
                    FrmRedW.Pareto_DisplayType = DisplayType
                    FrmRedW.ShowDialog()
                    FrmRedW.Dispose()
                    Me.DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    Call EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                Try
                    Ds_Export = New DataTable
                    ' Same steps again, with DT9 as the exported table.
                    Ds_Export = DT9
                    Call Me.Hide()
                    Dim FrmRedW As New Frm_ExportResult
                    FrmRedW.Pareto_DisplayType = DisplayType
                    FrmRedW.ShowDialog()
                    FrmRedW.Dispose()
                    Me.DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    Call EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                Try
                    Ds_Export = New DataTable
                    ' The tenth tab exports MergeDataTable rather than a numbered DT table; every
                    ' other step matches the branches above.
                    Ds_Export = MergeDataTable
                    Call Me.Hide()
                    Dim FrmRedW As New Frm_ExportResult
                    FrmRedW.Pareto_DisplayType = DisplayType
                    FrmRedW.ShowDialog()
                    FrmRedW.Dispose()
                    Me.DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    Call EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    ' As in each branch, the screen is restored only while it still exists and is
                    ' hidden, and then the exception text is shown.
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
