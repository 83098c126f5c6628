' Hands one result table to a modal export window and then closes this results window. The
' selected tab's name picks the table, which is stored in the shared field Ds_Export before the
' export window opens. This window is hidden while the export window is up, then shown again and
' closed. Option Compare Text makes every tab-name test below ignore letter case, so a tab named
' "tabpage_rule1" still matches.
Option Compare Text
Imports System.Data.OleDb
Imports System.Drawing.Text
Partial Public Class Frm_CharacterAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Exports the table behind the selected tab, then closes this window. Every branch runs the
    ''' same steps and differs only in which table is placed in Ds_Export. A failure in a branch is
    ''' reported and the window is shown again; one from having no selected tab shows no message.
    ''' </summary>
    Private Sub Btn_Extract_Click(sender As Object, e As EventArgs) Handles Btn_Extract.Click
        ' Each branch has its own handler, so this outer one only sees errors raised while reading
        ' or comparing the selected tab's name.
        Try
            ' Branches are tested in order and stop at the first match; a tab whose name matches
            ' none of the ten tests does nothing at all.
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                Try

                    Ds_Export = New DataTable
                    ' Ds_Export refers to the first table of Ds1 itself rather than a copy, so
                    ' changes made through either name show in both. Tables(0) throws when Ds1 has
                    ' no tables, and a Nothing Ds1 throws too; either lands in the Catch below
                    ' while this window is still visible.
                    Ds_Export = Ds1.Tables(0)

                    ' Hiding first leaves only the export window on screen while it runs.
                    Me.Hide()

                    Dim Frm As New Frm_ExportResult
                    ' The display type is set before ShowDialog, so it is already in place when
                    ' the export window opens.
                    Frm.Pareto_DisplayType = DisplayType
                    ' ShowDialog blocks here until the user closes the export window, so the steps
                    ' after it run only once that window is gone.
                    Frm.ShowDialog()
                    ' A form shown with ShowDialog is not disposed when it closes, so it is
                    ' disposed here explicitly.
                    Frm.Dispose()
                    DataGridView1.Refresh()
                    ' The window is made visible again and then closed at once; code after Close
                    ' still runs, so the menu update below happens after this window has been
                    ' closed.
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    ' A failure after Close may leave the form disposed, and showing a disposed
                    ' form would throw. The window is therefore shown again only when it still
                    ' exists and is hidden, as after a failure between Hide and Show. A failure
                    ' before Hide leaves it visible, and this step is skipped.
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    ' Only the exception text is shown. Ds_Export keeps the table assigned above
                    ' if that step succeeded.
                    MessageBox.Show(ex.Message)
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = Ds2.Tables(0)

                    Me.Hide()

                    Dim Frm As New Frm_ExportResult
                    Frm.Pareto_DisplayType = DisplayType
                    Frm.ShowDialog()
                    Frm.Dispose()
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
                    Ds_Export = Ds3.Tables(0)

                    Me.Hide()

                    Dim Frm As New Frm_ExportResult
                    Frm.Pareto_DisplayType = DisplayType
                    Frm.ShowDialog()
                    Frm.Dispose()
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
                    Ds_Export = Ds4.Tables(0)

                    Me.Hide()

                    Dim Frm As New Frm_ExportResult
                    Frm.Pareto_DisplayType = DisplayType
                    Frm.ShowDialog()
                    Frm.Dispose()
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
                    Ds_Export = Ds5.Tables(0)

                    Me.Hide()

                    Dim Frm As New Frm_ExportResult
                    Frm.Pareto_DisplayType = DisplayType
                    Frm.ShowDialog()
                    Frm.Dispose()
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
                    Ds_Export = Ds6.Tables(0)

                    Me.Hide()

                    Dim Frm As New Frm_ExportResult
                    Frm.Pareto_DisplayType = DisplayType
                    Frm.ShowDialog()
                    Frm.Dispose()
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
                    Ds_Export = Ds7.Tables(0)

                    Me.Hide()

                    Dim Frm As New Frm_ExportResult
                    Frm.Pareto_DisplayType = DisplayType
                    Frm.ShowDialog()
                    Frm.Dispose()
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
                    Ds_Export = Ds8.Tables(0)

                    Me.Hide()

                    Dim Frm As New Frm_ExportResult
                    Frm.Pareto_DisplayType = DisplayType
                    Frm.ShowDialog()
                    Frm.Dispose()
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
                    Ds_Export = Ds9.Tables(0)

                    Me.Hide()

                    Dim Frm As New Frm_ExportResult
                    Frm.Pareto_DisplayType = DisplayType
                    Frm.ShowDialog()
                    Frm.Dispose()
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
                    ' The tenth tab takes MergeDataTable directly instead of a DataSet's first
                    ' table, again by reference. If MergeDataTable is Nothing, Ds_Export becomes
                    ' Nothing with no error at this step.
                    Ds_Export = MergeDataTable

                    Me.Hide()

                    Dim Frm As New Frm_ExportResult
                    Frm.Pareto_DisplayType = DisplayType
                    Frm.ShowDialog()
                    Frm.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    ' The same guard as in the other branches applies: a window that is hidden and
                    ' not disposed was hidden for the export and must come back before the message
                    ' appears.
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try
            End If

        Catch ex As Exception

        End Try
    End Sub

End Class
