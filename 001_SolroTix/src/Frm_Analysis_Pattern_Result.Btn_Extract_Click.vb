' Handles two events of the pattern-analysis result form: exporting the rule table of the selected
' tab, and reacting when the user switches tabs. Option Compare Text makes every tab-name test
' below case-insensitive. On extraction, the code picks one of ten tables, DT1 through DT10, by
' the selected tab's name. It hands that table over through Ds_Export, runs the export form
' modally while this form is hidden, and then closes this form. Switching tabs either builds the
' chart, when the Chart tab is chosen, or refreshes the status and hides the chart export button.
Option Compare Text

Partial Public Class Frm_Analysis_Pattern_Result
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The ten branches differ only in which table they assign, so any change to the hide, show and
    ''' close sequence has to be made in all of them. If the tab's name matches none of the ten, the
    ''' click does nothing.
    ''' </summary>
    Private Sub Btn_Extract_Click(sender As Object, e As EventArgs) Handles Btn_Extract.Click
        ' The outer Try discards any exception without a message, for example when no tab exists
        ' and SelectedTab is Nothing. Errors inside a branch are reported by that branch's own
        ' handler instead.
        Try
            ' Each name is compared whole, only ignoring case, so TabPage_Rule1 never matches
            ' TabPage_Rule10. A tab named tabpage_rule3 would still select DT3.
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                Try
                    ' The new table is replaced at once, and Ds_Export then refers to the DT1
                    ' object itself, because DataTable is a reference type. Any change made
                    ' through Ds_Export is therefore a change to DT1.
                    Ds_Export = New DataTable
                    Ds_Export = DT1

                    ' The form is hidden so that only the export dialog is on screen. ShowDialog
                    ' blocks until that dialog closes, so the lines after it run only once the
                    ' user has finished exporting.
                    Me.Hide()
                    Dim FM As New Frm_ExportResult
                    FM.Pareto_DisplayType = DisplayType
                    FM.ShowDialog()
                    ' A form shown with ShowDialog is not disposed when it closes, so it is
                    ' released explicitly here.
                    FM.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    ' The form is shown again and then closed straight away.
                    ' EnableDisableMenuAfterExcelView still runs afterwards, because Close does
                    ' not end this handler.
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    ' A failure can leave this form hidden, so it is shown again. The IsDisposed
                    ' check avoids showing a form that has already been torn down, and the Visible
                    ' check skips the call when the form is already on screen.
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = DT2

                    Me.Hide()
                    Dim FM As New Frm_ExportResult
                    FM.Pareto_DisplayType = DisplayType
                    FM.ShowDialog()
                    FM.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = DT3

                    Me.Hide()
                    Dim FM As New Frm_ExportResult
                    FM.Pareto_DisplayType = DisplayType
                    FM.ShowDialog()
                    FM.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = DT4

                    Me.Hide()
                    Dim FM As New Frm_ExportResult
                    FM.Pareto_DisplayType = DisplayType
                    FM.ShowDialog()
                    FM.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = DT5

                    Me.Hide()
                    Dim FM As New Frm_ExportResult
                    FM.Pareto_DisplayType = DisplayType
                    FM.ShowDialog()
                    FM.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = DT6

                    Me.Hide()
                    Dim FM As New Frm_ExportResult
                    FM.Pareto_DisplayType = DisplayType
                    FM.ShowDialog()
                    FM.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = DT7

                    Me.Hide()
                    Dim FM As New Frm_ExportResult
                    FM.Pareto_DisplayType = DisplayType
                    FM.ShowDialog()
                    FM.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = DT8

                    Me.Hide()
                    Dim FM As New Frm_ExportResult
                    FM.Pareto_DisplayType = DisplayType
                    FM.ShowDialog()
                    FM.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = DT9

                    Me.Hide()
                    Dim FM As New Frm_ExportResult
                    FM.Pareto_DisplayType = DisplayType
                    FM.ShowDialog()
                    FM.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = DT10

                    Me.Hide()
                    Dim FM As New Frm_ExportResult
                    FM.Pareto_DisplayType = DisplayType
                    FM.ShowDialog()
                    FM.Dispose()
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


    ''' <summary>
    ''' The chart is rebuilt every time the tab named Chart is selected, with the name compared
    ''' without regard to case. Any other tab takes the status path instead.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            If TabControl1.SelectedTab.Name = "Chart" Then
                ' The chart reads the first table of GlobalVariable1.Ds, not the selected rule's
                ' table. With only one column, no chart is drawn and a message appears instead. If
                ' Ds has no tables, the error is shown and the button keeps its previous
                ' visibility.
                If GlobalVariable1.Ds.Tables(0).Columns.Count >= 2 Then
                    ' ChartInitialize runs before ModifyChartView, and the export button is
                    ' revealed only after both return. If either throws, the button keeps its
                    ' previous visibility and the error is shown.
                    ChartInitialize()
                    ModifyChartView()
                    Btn_Excel_Chart.Visible = True
                Else
                    MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If
            Else
                ' Every tab other than Chart refreshes the status through UpDateMyStatus and hides
                ' the chart export button, so that button is hidden on all rule tabs.
                UpDateMyStatus()
                Btn_Excel_Chart.Visible = False
            End If
        Catch ex As Exception
            ' Errors from either path are shown with the product name as the caption and the error
            ' icon, and the handler then returns normally.
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
