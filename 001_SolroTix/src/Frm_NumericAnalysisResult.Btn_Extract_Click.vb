' Handles the two buttons of a result form that holds rule tabs. Extract picks a table by the
' selected tab's name and stores it in the shared Ds_Export. It then hides this form while a
' Frm_ExportResult dialog runs with the current DisplayType, shows this form again only to close
' it, and calls EnableDisableMenuAfterExcelView. Cancel just closes the form. Option Compare Text
' makes the tab-name tests ignore case, so a tab named "tabpage_rule3" still selects DT3, but the
' whole string must match, so "TabPage_Rule1" never matches "TabPage_Rule10".
Option Compare Text

Partial Public Class Frm_NumericAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closes without touching Ds_Export or opening the export dialog.
    ''' </summary>
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Ten tab names map to ten tables: TabPage_Rule1 to TabPage_Rule9 use DT1 to DT9, and
    ''' TabPage_Rule10 uses MergeDataTable. Any other tab name does nothing. Each branch runs its
    ''' own copy of the same hide, export, restore and close sequence, so a change to that sequence
    ''' has to be made in all ten.
    ''' </summary>
    Private Sub Btn_Extract_Click(sender As Object, e As EventArgs) Handles Btn_Extract.Click
        ' An exception raised outside the per-tab blocks, such as reading Name when SelectedTab is
        ' Nothing because the control has no tabs, ends the handler with no message.
        Try
            'Rule1
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                ' Any exception in these steps is reported, the steps after it are skipped, and
                ' this form is shown again if it was hidden.
                Try
                    Ds_Export = New DataTable
                    ' Ds_Export now refers to the same DT1 object, not a copy, so changes made
                    ' through Ds_Export show up in DT1.
                    Ds_Export = DT1
                    ' Hiding first leaves only the modal export dialog on screen, and the catch
                    ' below relies on Visible being False after this if a later step fails.
                    Me.Hide()

                    Dim f As New Frm_ExportResult
                    ' DisplayType is passed before ShowDialog so it is already set when the dialog
                    ' opens.
                    f.Pareto_DisplayType = DisplayType
                    f.ShowDialog()
                    ' A form shown with ShowDialog is not disposed when it closes, so it is
                    ' disposed here once ShowDialog returns.
                    f.Dispose()
                    DataGridView1.Refresh()
                    ' The form is shown again just before Close, and
                    ' EnableDisableMenuAfterExcelView still runs after Close because Close does
                    ' not leave this method.
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    ' IsDisposed is checked first because showing a disposed form throws; the
                    ' Visible test re-shows only a form still hidden by the Hide above.
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try


                'Rule2
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                Try
                    Ds_Export = New DataTable
                    ' Same sequence as Rule1, with DT2 as the export table.
                    Ds_Export = DT2
                    Me.Hide()

                    Dim f As New Frm_ExportResult
                    f.Pareto_DisplayType = DisplayType
                    f.ShowDialog()
                    f.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try

                'Rule3
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                Try
                    Ds_Export = New DataTable
                    ' Same sequence as Rule1, with DT3 as the export table.
                    Ds_Export = DT3
                    Me.Hide()

                    Dim f As New Frm_ExportResult
                    f.Pareto_DisplayType = DisplayType
                    f.ShowDialog()
                    f.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try

                'Rule4
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = DT4
                    Me.Hide()

                    Dim f As New Frm_ExportResult
                    f.Pareto_DisplayType = DisplayType
                    f.ShowDialog()
                    f.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try

                'Rule5
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                Try
                    Ds_Export = New DataTable
                    ' Same sequence as Rule1, with DT5 as the export table.
                    Ds_Export = DT5
                    Me.Hide()

                    Dim f As New Frm_ExportResult
                    f.Pareto_DisplayType = DisplayType
                    f.ShowDialog()
                    f.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try

                'Rule6
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = DT6
                    Me.Hide()

                    Dim f As New Frm_ExportResult
                    f.Pareto_DisplayType = DisplayType
                    f.ShowDialog()
                    f.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try


                'Rule7
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                Try
                    Ds_Export = New DataTable
                    ' Same sequence as Rule1, with DT7 as the export table.
                    Ds_Export = DT7
                    Me.Hide()

                    Dim f As New Frm_ExportResult
                    f.Pareto_DisplayType = DisplayType
                    f.ShowDialog()
                    f.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try

                'Rule8
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = DT8
                    Me.Hide()

                    Dim f As New Frm_ExportResult
                    f.Pareto_DisplayType = DisplayType
                    f.ShowDialog()
                    f.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try

                'Rule9
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                Try
                    Ds_Export = New DataTable
                    ' Same sequence as Rule1, with DT9 as the export table.
                    Ds_Export = DT9
                    Me.Hide()

                    Dim f As New Frm_ExportResult
                    f.Pareto_DisplayType = DisplayType
                    f.ShowDialog()
                    f.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try


                'Rule10
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                Try
                    Ds_Export = New DataTable
                    ' Rule10 exports MergeDataTable rather than a numbered DT table.
                    Ds_Export = MergeDataTable
                    Me.Hide()

                    Dim f As New Frm_ExportResult
                    f.Pareto_DisplayType = DisplayType
                    f.ShowDialog()
                    f.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try

            End If

        Catch ex As Exception

        End Try
    End Sub

End Class
