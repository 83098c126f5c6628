' Handles the Cancel and Extract buttons of a result window with ten rule tabs. Extract looks at
' which tab is selected and puts that tab's table into Ds_Export. It then copies DisplayType into
' a new Frm_ExportResult's Pareto_DisplayType and hides this window while that one runs modally.
' Once the export window returns, this window is shown again, closed, and
' EnableDisableMenuAfterExcelView is called. Option Compare Text makes the tab-name checks below
' case-insensitive, so a tab named "tabpage_rule3" still matches "TabPage_Rule3".
Option Compare Text

Partial Public Class Frm_DateAnalysisResult
    Inherits System.Windows.Forms.Form

#Region "DECLARATION"
#End Region

    ''' <summary>
    ''' Closes this window without assigning Ds_Export or opening the export window.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Picks the table by the selected tab's Name, checked in order from Rule1 to Rule10; a tab
    ''' whose name matches none of them does nothing. If no tab is selected, reading
    ''' SelectedTab.Name throws, and the outer Try swallows it without a message.
    ''' </summary>
    Private Sub Btn_Extract_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Extract.Click
        Try
            If Me.TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                ' If any step throws, the rest of this branch is skipped and the exception is
                ' reported. If it throws after Hide, the window is shown again.
                Try
                    Ds_Export = New DataTable
                    ' Ds_Export now refers to the same DataTable object as DT1, not a copy, so
                    ' changes made through either name are seen through both.
                    Ds_Export = DT1
                    ' Hiding before ShowDialog leaves only the export window on screen; ShowDialog
                    ' blocks this handler until that window closes.
                    Me.Hide()
                    Dim Frm As New Frm_ExportResult
                    Frm.Pareto_DisplayType = DisplayType
                    Frm.ShowDialog()
                    ' A form shown with ShowDialog is not disposed when it closes, so it is
                    ' disposed here explicitly once it returns.
                    Frm.Dispose()
                    Me.DataGridView1.Refresh()
                    Me.Show()
                    ' Close does not end this handler, so EnableDisableMenuAfterExcelView on the
                    ' next line still runs after the window has closed.
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    ' Close may already have run, so Show is attempted only when the form is not
                    ' disposed and is currently hidden; an error raised before Hide leaves the
                    ' form visible and skips Show.
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try

            ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                ' Same sequence as the Rule1 branch, exporting DT2; the same recovery applies if
                ' any step throws.
                Try
                    Ds_Export = New DataTable
                    Ds_Export = DT2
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

            ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                ' Same sequence, exporting DT3; for example, selecting the third rule tab leaves
                ' Ds_Export referring to DT3 when the export window opens.
                Try
                    Ds_Export = New DataTable
                    Ds_Export = DT3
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

            ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                ' Same sequence, exporting DT4.
                Try
                    Ds_Export = New DataTable
                    Ds_Export = DT4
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

            ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                ' Same sequence, exporting DT5.
                Try
                    Ds_Export = New DataTable
                    Ds_Export = DT5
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

            ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                ' Same sequence, exporting DT6.
                Try
                    Ds_Export = New DataTable
                    Ds_Export = DT6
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

            ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                ' Same sequence, exporting DT7.
                Try
                    Ds_Export = New DataTable
                    Ds_Export = DT7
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

            ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                ' Same sequence, exporting DT8.
                Try
                    Ds_Export = New DataTable
                    Ds_Export = DT8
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

            ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                ' Same sequence, exporting DT9.
                Try
                    Ds_Export = New DataTable
                    Ds_Export = DT9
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

            ElseIf Me.TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                ' The last tab breaks the numbering pattern: instead of a DT10 it exports
                ' MergeDataTable, with the same hide, show-modally, close sequence.
                Try
                    Ds_Export = New DataTable
                    Ds_Export = MergeDataTable
                    Me.Hide()
                    Dim Frm As New Frm_ExportResult
                    Frm.Pareto_DisplayType = DisplayType
                    Frm.ShowDialog()
                    Frm.Dispose()
                    Me.DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    ' Runs only after every earlier step in this branch has succeeded; an
                    ' exception before this line sends control to the Catch, so the menu update is
                    ' skipped.
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    ' Reports the failure with the exception message only; Ds_Export keeps
                    ' whatever it was last assigned.
                    MessageBox.Show(ex.Message)
                End Try
            End If
        Catch ex As Exception
        End Try

    End Sub

End Class
