Option Compare Text

Imports System.Data.SqlClient
Imports System.Net.Mail
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Net.Mime.MediaTypeNames
Imports SolroTix.ZipHelper
Imports System.Data.OleDb
Imports System.Data.Common
Imports static_datalist

Partial Public Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the rows of the open tab into Ds_Export, shows Frm_ExportResult modally, then closes
    ''' this window. The slice for tab N starts after the summed row counts of grids 1 to N-1 and is
    ''' as long as the row count of grid N.
    ''' </summary>
    Private Sub Btn_Extract_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Extract.Click
        ' Catches whatever the inner blocks let through, such as a NullReferenceException when
        ' SelectedTab is Nothing. Nothing is shown to the user in that case.
        Try

            ' Option Compare Text makes this tab-name check case-insensitive.
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                Try
                    Ds_Export = New DataTable
                    ' For now Ds_Export refers to the source table itself, and the slice below
                    ' replaces it with a copy. If the slicing throws, Ds_Export is left referring
                    ' to cDs.Tables(0).
                    Ds_Export = cDs.Tables(0)

                    ' Determine the range of rows to be exported based on the active tab in the TabControl.
                    ' The range is from the first row to the last row in the current DataGridView.
                    Dim EndCount As Integer = 0     ' Number of rows in the current datagrid

                    ' RowCount counts every row the grid holds, including a new-row placeholder if
                    ' the grid shows one. Such a placeholder would add one row to this slice and
                    ' shift the start of every later tab.
                    EndCount = DataGridView1.RowCount

                    ' Extract the rows that belong to the current tab from Ds_Export.
                    ' The selected rows are converted into a new DataTable. Take() is used to take the first 'EndCount' rows.
                    Ds_Export = Ds_Export.Rows.Cast(Of DataRow).Take(EndCount).CopyToDataTable()

                    ' Open the Export Result form to display the extracted rows and allow the user to export the data.
                    Me.Hide()
                    ' Reached only when the copy succeeded. For an empty slice CopyToDataTable
                    ' throws, the Catch below reports it, and no export window opens; this window
                    ' stays visible because Hide has not run yet.
                    Dim objfrm As New Frm_ExportResult
                    objfrm.Pareto_DisplayType = DisplayType       ' Passing information about the current display type (if applicable).
                    ' Blocks until the export window is closed. The rows are placed in Ds_Export
                    ' before this call.
                    objfrm.ShowDialog()
                    objfrm.Dispose()
                    ' Runs once ShowDialog returns, after the export window has closed.
                    DataGridView1.Refresh()

                    Me.Show()
                    ' Close does not end this handler, so the call below still runs after it.
                    Me.Close()
                    EnableDisableMenuAfterExcelView()          ' Enable or disable buttons/menu after viewing Excel.
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then

                Try
                    Ds_Export = New DataTable
                    ' Same start as rule 1: Ds_Export points at the source table until the slice
                    ' replaces it with a copy.
                    Ds_Export = cDs.Tables(0)

                    ' Determine the range of rows to be exported based on the active tab in the TabControl.
                    ' The range is from the first row to the last row in the current DataGridView.
                    Dim StartCount As Integer = 0   ' Number of rows in the first datagrid
                    Dim EndCount As Integer = 0     ' Number of rows in the current datagrid
                    Dim TempVar As Integer = 0        ' Row count of another datagrid

                    ' For rule 2 the only preceding tab is rule 1, so its row count is the number
                    ' of rows to skip. Example: grid 1 with 5 rows and grid 2 with 3 rows gives
                    ' source rows 5 to 7, counting from zero.
                    StartCount = DataGridView1.RowCount
                    EndCount = DataGridView2.RowCount
                    TempVar = DataGridView3.RowCount

                    ' Extract the rows that belong to the current tab from Ds_Export.
                    ' The selected rows are converted into a new DataTable. Skip() is used to skip the rows of the preceding tabs,
                    ' and Take() is used to take the rows of the current tab.
                    Ds_Export = Ds_Export.Rows.Cast(Of DataRow).Skip(StartCount).Take(EndCount).CopyToDataTable()

                    ' Open the Export Result form to display the extracted rows and allow the user to export the data.
                    Me.Hide()
                    Dim objfrm As New Frm_ExportResult
                    objfrm.Pareto_DisplayType = DisplayType       ' Passing information about the current display type (if applicable).
                    ' As for rule 1, an empty slice throws before this point and no export window
                    ' opens.
                    objfrm.ShowDialog()
                    objfrm.Dispose()
                    DataGridView1.Refresh()

                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()          ' Enable or disable buttons/menu after viewing Excel.
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try

            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then

                Try
                    Ds_Export = New DataTable
                    ' The source table is sliced below; the copy replaces this reference only if
                    ' the slice succeeds.
                    Ds_Export = cDs.Tables(0)

                    ' Determine the range of rows to be exported based on the active tab in the TabControl.
                    ' The range is from the first row to the last row in the current DataGridView.
                    Dim StartCount As Integer = 0   ' Row count of another datagrid
                    Dim EndCount As Integer = 0     ' Row count of another datagrid
                    Dim TempVar As Integer = 0        ' Number of rows in the current datagrid
                    Dim TotalTemVar As Integer = 0    ' Total rows of the preceding datagrids

                    StartCount = DataGridView1.RowCount
                    EndCount = DataGridView2.RowCount
                    TempVar = DataGridView3.RowCount
                    ' Rules 1 and 2 come first in the source table. Example: 5 + 3 = 8 rows
                    ' skipped, and grid 3 with 4 rows gives source rows 8 to 11.
                    TotalTemVar = StartCount + EndCount

                    ' Extract the rows that belong to the current tab from Ds_Export.
                    ' The selected rows are converted into a new DataTable. Skip() is used to skip the rows of the preceding tabs,
                    ' and Take() is used to take the rows of the current tab.
                    Ds_Export = Ds_Export.Rows.Cast(Of DataRow).Skip(TotalTemVar).Take(TempVar).CopyToDataTable()

                    ' Open the Export Result form to display the extracted rows and allow the user to export the data.
                    Me.Hide()
                    Dim objfrm As New Frm_ExportResult
                    objfrm.Pareto_DisplayType = DisplayType       ' Passing information about the current display type (if applicable).
                    objfrm.ShowDialog()
                    objfrm.Dispose()
                    DataGridView1.Refresh()

                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()          ' Enable or disable buttons/menu after viewing Excel.
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                Try

                    Ds_Export = New DataTable
                    ' Same pattern as the earlier tabs; only the number of grids summed grows.
                    Ds_Export = cDs.Tables(0)

                    ' Determine the range of rows to be exported based on the active tab in the TabControl.
                    ' The range is from the first row to the last row in the current DataGridView.
                    Dim StartCount As Integer = 0   ' Row count of another datagrid
                    Dim EndCount As Integer = 0     ' Row count of another datagrid
                    Dim TempVar1 As Integer = 0        ' Row count of another datagrid
                    Dim TempVar2 As Integer = 0        ' Number of rows in the current datagrid
                    Dim TotalTemVar As Integer = 0    ' Total rows of the preceding datagrids

                    StartCount = DataGridView1.RowCount
                    EndCount = DataGridView2.RowCount
                    TempVar1 = DataGridView3.RowCount
                    TempVar2 = DataGridView4.RowCount
                    ' Skips every row of rules 1 to 3. Example: with 5, 3 and 4 rows the slice for
                    ' rule 4 starts at source row 12.
                    TotalTemVar = StartCount + EndCount + TempVar1

                    ' Extract the rows that belong to the current tab from Ds_Export.
                    ' The selected rows are converted into a new DataTable. Skip() is used to skip the rows of the preceding tabs,
                    ' and Take() is used to take the rows of the current tab.
                    Ds_Export = Ds_Export.Rows.Cast(Of DataRow).Skip(TotalTemVar).Take(TempVar2).CopyToDataTable()

                    ' Open the Export Result form to display the extracted rows and allow the user to export the data.
                    Me.Hide()
                    Dim objfrm As New Frm_ExportResult
                    objfrm.Pareto_DisplayType = DisplayType       ' Passing information about the current display type (if applicable).
                    objfrm.ShowDialog()
                    objfrm.Dispose()
                    DataGridView1.Refresh()

                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()          ' Enable or disable buttons/menu after viewing Excel.

                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                Try

                    Ds_Export = New DataTable
                    Ds_Export = cDs.Tables(0)

                    ' Determine the range of rows to be exported based on the active tab in the TabControl.
                    ' The range is from the first row to the last row in the current DataGridView.
                    Dim StartCount As Integer = 0   ' Row count of another datagrid
                    Dim EndCount As Integer = 0     ' Row count of another datagrid
                    Dim TempVar1 As Integer = 0        ' Row count of another datagrid
                    Dim TempVar2 As Integer = 0        ' Row count of another datagrid
                    Dim TempVar3 As Integer = 0        ' Number of rows in the current datagrid
                    Dim TotalTemVar As Integer = 0    ' Total rows of the preceding datagrids



                    StartCount = DataGridView1.RowCount
                    EndCount = DataGridView2.RowCount
                    TempVar1 = DataGridView3.RowCount
                    TempVar2 = DataGridView4.RowCount
                    TempVar3 = DataGridView5.RowCount
                    ' Skips the rows of rules 1 to 4. Each later branch adds one more grid to this
                    ' sum. A new rule tab would need its own branch that lists every earlier grid
                    ' in tab order.
                    TotalTemVar = StartCount + EndCount + TempVar1 + TempVar2

                    ' Extract the rows that belong to the current tab from Ds_Export.
                    ' The selected rows are converted into a new DataTable. Skip() is used to skip the rows of the preceding tabs,
                    ' and Take() is used to take the rows of the current tab.
                    Ds_Export = Ds_Export.Rows.Cast(Of DataRow).Skip(TotalTemVar).Take(TempVar3).CopyToDataTable()

                    ' Open the Export Result form to display the extracted rows and allow the user to export the data.
                    Me.Hide()
                    Dim objfrm As New Frm_ExportResult
                    objfrm.Pareto_DisplayType = DisplayType       ' Passing information about the current display type (if applicable).
                    objfrm.ShowDialog()
                    objfrm.Dispose()
                    DataGridView1.Refresh()

                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()          ' Enable or disable buttons/menu after viewing Excel.

                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                Try

                    Ds_Export = New DataTable
                    Ds_Export = cDs.Tables(0)

                    ' Determine the range of rows to be exported based on the active tab in the TabControl.
                    ' The range is from the first row to the last row in the current DataGridView.
                    Dim StartCount As Integer = 0   ' Row count of another datagrid
                    Dim EndCount As Integer = 0     ' Row count of another datagrid
                    Dim TempVar1 As Integer = 0        ' Row count of another datagrid
                    Dim TempVar2 As Integer = 0        ' Row count of another datagrid
                    Dim TempVar3 As Integer = 0        ' Row count of another datagrid
                    Dim TempVar4 As Integer = 0        ' Number of rows in the current datagrid
                    Dim TotalTemVar As Integer = 0    ' Total rows of the preceding datagrids

                    StartCount = DataGridView1.RowCount
                    EndCount = DataGridView2.RowCount
                    TempVar1 = DataGridView3.RowCount
                    TempVar2 = DataGridView4.RowCount
                    TempVar3 = DataGridView5.RowCount
                    TempVar4 = DataGridView6.RowCount

                    ' Skips the rows of rules 1 to 5; the slice then takes the rows of grid 6.
                    TotalTemVar = StartCount + EndCount + TempVar1 + TempVar2 + TempVar3

                    ' Extract the rows that belong to the current tab from Ds_Export.
                    ' The selected rows are converted into a new DataTable. Skip() is used to skip the rows of the preceding tabs,
                    ' and Take() is used to take the rows of the current tab.
                    Ds_Export = Ds_Export.Rows.Cast(Of DataRow).Skip(TotalTemVar).Take(TempVar4).CopyToDataTable()

                    ' Open the Export Result form to display the extracted rows and allow the user to export the data.
                    Me.Hide()
                    Dim objfrm As New Frm_ExportResult
                    objfrm.Pareto_DisplayType = DisplayType       ' Passing information about the current display type (if applicable).
                    objfrm.ShowDialog()
                    objfrm.Dispose()
                    DataGridView1.Refresh()

                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()          ' Enable or disable buttons/menu after viewing Excel.

                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                Try

                    Ds_Export = New DataTable
                    Ds_Export = cDs.Tables(0)

                    ' Determine the range of rows to be exported based on the active tab in the TabControl.
                    ' The range is from the first row to the last row in the current DataGridView.
                    Dim StartCount As Integer = 0   ' Row count of another datagrid
                    Dim EndCount As Integer = 0     ' Row count of another datagrid
                    Dim TempVar1 As Integer = 0        ' Row count of another datagrid
                    Dim TempVar2 As Integer = 0        ' Row count of another datagrid
                    Dim TempVar3 As Integer = 0        ' Row count of another datagrid
                    Dim TempVar4 As Integer = 0        ' Row count of another datagrid
                    Dim TempVar5 As Integer = 0        ' Number of rows in the current datagrid
                    Dim TotalTemVar As Integer = 0    ' Total rows of the preceding datagrids

                    StartCount = DataGridView1.RowCount
                    EndCount = DataGridView2.RowCount
                    TempVar1 = DataGridView3.RowCount
                    TempVar2 = DataGridView4.RowCount
                    TempVar3 = DataGridView5.RowCount
                    TempVar4 = DataGridView6.RowCount
                    TempVar5 = DataGridView7.RowCount

                    ' Skips the rows of rules 1 to 6; the slice then takes the rows of grid 7.
                    TotalTemVar = StartCount + EndCount + TempVar1 + TempVar2 + TempVar3 + TempVar4

                    ' Extract the rows that belong to the current tab from Ds_Export.
                    ' The selected rows are converted into a new DataTable. Skip() is used to skip the rows of the preceding tabs,
                    ' and Take() is used to take the rows of the current tab.
                    Ds_Export = Ds_Export.Rows.Cast(Of DataRow).Skip(TotalTemVar).Take(TempVar5).CopyToDataTable()

                    ' Open the Export Result form to display the extracted rows and allow the user to export the data.
                    Me.Hide()
                    Dim objfrm As New Frm_ExportResult
                    objfrm.Pareto_DisplayType = DisplayType       ' Passing information about the current display type (if applicable).
                    objfrm.ShowDialog()
                    objfrm.Dispose()
                    DataGridView1.Refresh()

                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()          ' Enable or disable buttons/menu after viewing Excel.

                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                Try

                    Ds_Export = New DataTable
                    Ds_Export = cDs.Tables(0)

                    ' Determine the range of rows to be exported based on the active tab in the TabControl.
                    ' The range is from the first row to the last row in the current DataGridView.
                    Dim StartCount As Integer = 0   ' Row count of another datagrid
                    Dim EndCount As Integer = 0     ' Row count of another datagrid
                    Dim TempVar1 As Integer = 0        ' Row count of another datagrid
                    Dim TempVar2 As Integer = 0        ' Row count of another datagrid
                    Dim TempVar3 As Integer = 0        ' Row count of another datagrid
                    Dim TempVar4 As Integer = 0        ' Row count of another datagrid
                    Dim TempVar5 As Integer = 0        ' Row count of another datagrid
                    Dim TempVar6 As Integer = 0        ' Number of rows in the current datagrid
                    Dim TotalTemVar As Integer = 0    ' Total rows of the preceding datagrids

                    StartCount = DataGridView1.RowCount
                    EndCount = DataGridView2.RowCount
                    TempVar1 = DataGridView3.RowCount
                    TempVar2 = DataGridView4.RowCount
                    TempVar3 = DataGridView5.RowCount
                    TempVar4 = DataGridView6.RowCount
                    TempVar5 = DataGridView7.RowCount
                    TempVar6 = DataGridView8.RowCount

                    ' Skips the rows of rules 1 to 7. If the source table holds fewer rows than
                    ' this sum plus grid 8, Take returns only the rows that remain.
                    TotalTemVar = StartCount + EndCount + TempVar1 + TempVar2 + TempVar3 + TempVar4 + TempVar5

                    ' Extract the rows that belong to the current tab from Ds_Export.
                    ' The selected rows are converted into a new DataTable. Skip() is used to skip the rows of the preceding tabs,
                    ' and Take() is used to take the rows of the current tab.
                    Ds_Export = Ds_Export.Rows.Cast(Of DataRow).Skip(TotalTemVar).Take(TempVar6).CopyToDataTable()

                    ' Open the Export Result form to display the extracted rows and allow the user to export the data.
                    Me.Hide()
                    Dim objfrm As New Frm_ExportResult
                    objfrm.Pareto_DisplayType = DisplayType       ' Passing information about the current display type (if applicable).
                    objfrm.ShowDialog()
                    objfrm.Dispose()
                    DataGridView1.Refresh()

                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()          ' Enable or disable buttons/menu after viewing Excel.

                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                Try

                    Ds_Export = New DataTable
                    Ds_Export = cDs.Tables(0)

                    ' Determine the range of rows to be exported based on the active tab in the TabControl.
                    ' The range is from the first row to the last row in the current DataGridView.
                    Dim StartCount As Integer = 0   ' Row count of another datagrid
                    Dim EndCount As Integer = 0     ' Row count of another datagrid
                    Dim TempVar1 As Integer = 0        ' Row count of another datagrid
                    Dim TempVar2 As Integer = 0        ' Row count of another datagrid
                    Dim TempVar3 As Integer = 0        ' Row count of another datagrid
                    Dim TempVar4 As Integer = 0        ' Row count of another datagrid
                    Dim TempVar5 As Integer = 0        ' Row count of another datagrid
                    Dim TempVar6 As Integer = 0        ' Row count of another datagrid
                    Dim TempVar7 As Integer = 0        ' Number of rows in the current datagrid
                    Dim TotalTemVar As Integer = 0    ' Total rows of the preceding datagrids

                    StartCount = DataGridView1.RowCount
                    EndCount = DataGridView2.RowCount
                    TempVar1 = DataGridView3.RowCount
                    TempVar2 = DataGridView4.RowCount
                    TempVar3 = DataGridView5.RowCount
                    TempVar4 = DataGridView6.RowCount
                    TempVar5 = DataGridView7.RowCount
                    TempVar6 = DataGridView8.RowCount
                    TempVar7 = DataGridView9.RowCount

                    ' Skips the rows of rules 1 to 8. If the sum reaches or passes the source row
                    ' count, Skip leaves nothing and CopyToDataTable throws.
                    TotalTemVar = StartCount + EndCount + TempVar1 + TempVar2 + TempVar3 + TempVar4 + TempVar5 + TempVar6

                    ' Extract the rows that belong to the current tab from Ds_Export.
                    ' The selected rows are converted into a new DataTable. Skip() is used to skip the rows of the preceding tabs,
                    ' and Take() is used to take the rows of the current tab.
                    Ds_Export = Ds_Export.Rows.Cast(Of DataRow).Skip(TotalTemVar).Take(TempVar7).CopyToDataTable()

                    ' Open the Export Result form to display the extracted rows and allow the user to export the data.
                    Me.Hide()
                    Dim objfrm As New Frm_ExportResult
                    objfrm.Pareto_DisplayType = DisplayType       ' Passing information about the current display type (if applicable).
                    objfrm.ShowDialog()
                    objfrm.Dispose()
                    DataGridView1.Refresh()

                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()          ' Enable or disable buttons/menu after viewing Excel.

                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                Try

                    Ds_Export = New DataTable
                    Ds_Export = cDs.Tables(0)

                    ' Determine the range of rows to be exported based on the active tab in the TabControl.
                    ' The range is from the first row to the last row in the current DataGridView.
                    Dim StartCount As Integer = 0   ' Row count of another datagrid
                    Dim EndCount As Integer = 0     ' Row count of another datagrid
                    Dim TempVar1 As Integer = 0        ' Row count of another datagrid
                    Dim TempVar2 As Integer = 0        ' Row count of another datagrid
                    Dim TempVar3 As Integer = 0        ' Row count of another datagrid
                    Dim TempVar4 As Integer = 0        ' Row count of another datagrid
                    Dim TempVar5 As Integer = 0        ' Row count of another datagrid
                    Dim TempVar6 As Integer = 0        ' Row count of another datagrid
                    Dim TempVar7 As Integer = 0        ' Row count of another datagrid
                    Dim TempVar8 As Integer = 0        ' Number of rows in the current datagrid
                    Dim TotalTemVar As Integer = 0    ' Total rows of the preceding datagrids

                    StartCount = DataGridView1.RowCount
                    EndCount = DataGridView2.RowCount
                    TempVar1 = DataGridView3.RowCount
                    TempVar2 = DataGridView4.RowCount
                    TempVar3 = DataGridView5.RowCount
                    TempVar4 = DataGridView6.RowCount
                    TempVar5 = DataGridView7.RowCount
                    TempVar6 = DataGridView8.RowCount
                    TempVar7 = DataGridView9.RowCount
                    TempVar8 = DataGridView10.RowCount

                    ' Sums grids 1 to 9, which is every rule before the last tab. A hidden or
                    ' reordered tab does not change this sum, because it reads the grids by
                    ' number, not by tab position.
                    TotalTemVar = StartCount + EndCount + TempVar1 + TempVar2 + TempVar3 + TempVar4 + TempVar5 + TempVar6 + TempVar7

                    ' Extract the rows that belong to the current tab from Ds_Export.
                    ' The selected rows are converted into a new DataTable. Skip() is used to skip the rows of the preceding tabs,
                    ' and Take() is used to take the rows of the current tab.
                    Ds_Export = Ds_Export.Rows.Cast(Of DataRow).Skip(TotalTemVar).Take(TempVar8).CopyToDataTable()

                    ' Open the Export Result form to display the extracted rows and allow the user to export the data.
                    Me.Hide()
                    Dim objfrm As New Frm_ExportResult
                    objfrm.Pareto_DisplayType = DisplayType       ' Passing information about the current display type (if applicable).
                    objfrm.ShowDialog()
                    objfrm.Dispose()
                    DataGridView1.Refresh()

                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()          ' Enable or disable buttons/menu after viewing Excel.

                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try
            ElseIf TabControl1.SelectedTab.Name = "All" Then
                Try
                    Ds_Export = New DataTable
                    ' No copy is made here. Ds_Export and cDs.Tables(0) are the same table, so
                    ' changes made through either one show in the other. In the rule branches
                    ' Ds_Export ends up as a separate table.
                    Ds_Export = cDs.Tables(0)

                    ' Open the Export Result form to display all rows and allow the user to export the data.
                    Me.Hide()
                    ' Without CopyToDataTable, an empty source table does not throw here, and the
                    ' export window opens even with no rows.
                    Dim objfrm As New Frm_ExportResult
                    objfrm.Pareto_DisplayType = DisplayType       ' Passing information about the current display type (if applicable).
                    objfrm.ShowDialog()
                    objfrm.Dispose()
                    ' Runs after the export window has closed, as in the rule branches.
                    DataGridView1.Refresh()

                    Me.Show()
                    ' The window was shown again just above and is closed here; the call below
                    ' still runs afterwards.
                    Me.Close()
                    EnableDisableMenuAfterExcelView()          ' Enable or disable buttons/menu after viewing Excel.
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try
            End If

        Catch ex As Exception

        End Try

    End Sub

End Class
