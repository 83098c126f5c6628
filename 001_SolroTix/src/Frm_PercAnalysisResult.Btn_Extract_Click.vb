' Exports the rows behind one result tab: clicking Extract reads the selected tab's name, copies
' that rule's slice of cDs.Tables(0) into Ds_Export, and shows Frm_ExportResult modally while this
' form is hidden. Each slice's bounds come from the row counts of DataGridView1 through
' DataGridView10, read as consecutive blocks of the table in rule order. The table and the grids
' must therefore stay in the same order and size for each rule to get its own rows. The all-rules
' tab passes the whole table without slicing. When the export form closes, this form is shown,
' closed and the menu state updated; a failure in any branch reshows the form if needed and
' reports the message. Option Compare Text makes the tab-name checks below ignore case.
Option Compare Text

Imports PRISAREX_GRD
Imports PRISAREX_Tab.CustomTabControl
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Imaging
Imports System.Data
Imports System.Data.SqlClient


Partial Public Class Frm_PercAnalysisResult
    Inherits System.Windows.Forms.Form

#Region "Variable_Declaration"
#End Region


    ''' <summary>
    ''' Each click runs at most one branch, chosen by the selected tab's name. A tab whose name
    ''' matches none of the eleven names listed leaves Ds_Export unchanged and opens nothing.
    ''' </summary>
    Private Sub Btn_Extract_Click(sender As Object, e As EventArgs) Handles Btn_Extract.Click
        ' This outer handler only sees what escapes the per-branch handlers. Chiefly that is
        ' reading SelectedTab.Name when no tab is selected and SelectedTab is Nothing. Such an
        ' error is dropped with no message shown.
        Try
            ' The names are compared by equality, not by prefix, so "TabPage_Rule1" never also
            ' matches "TabPage_Rule10".
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                Try
                    ' The rows that CopyToDataTable copies land in a new table. If the slice is
                    ' empty, CopyToDataTable throws, the Catch reports it, and this form stays
                    ' open with no export screen.
                    Ds_Export = New DataTable
                    ' From here Ds_Export refers to the same DataTable object as cDs.Tables(0).
                    ' The slice below rebinds the field and does not touch that table, so cDs
                    ' keeps every row for later clicks.
                    Ds_Export = cDs.Tables(0)
                    Dim Row1 As Int32 = 0
                    Row1 = DataGridView1.RowCount
                    ' Rule 1 is the first block, so it has no Skip. Take(Row1) keeps the first
                    ' DataGridView1.RowCount rows: 7 grid rows give table rows 0 to 6. If the
                    ' table holds fewer rows, Take returns just those.
                    Ds_Export = Ds_Export.Rows.Cast(Of DataRow)().Take(Row1).CopyToDataTable()
                    ' The form is hidden rather than closed while the export dialog runs. The
                    ' Catch uses Visible to tell whether this step was reached.
                    Me.Hide()
                    Dim Frm_Exp As New Frm_ExportResult
                    Frm_Exp.Pareto_DisplayType = DisplayType
                    ' ShowDialog blocks until the export form closes, so each line after it runs
                    ' only once the user leaves that screen.
                    Frm_Exp.ShowDialog()
                    ' A form shown with ShowDialog is not disposed when it closes, so it is
                    ' released here.
                    Frm_Exp.Dispose()
                    DataGridView1.Refresh()
                    ' Show and Close run back to back, so the form is visible again only for the
                    ' moment before it closes.
                    MyBase.Show()
                    Me.Close()
                    ' This runs after Close. If Close has disposed the form, an exception raised
                    ' from here lands in the Catch below, which is why that Catch checks
                    ' IsDisposed before showing anything.
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    ' If the failure came before Hide, the form is still visible and is left
                    ' alone. If it came after Hide and the form still exists, the form is shown
                    ' again so the message appears with it. Calling Show on a disposed form would
                    ' throw, so that case is skipped.
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = cDs.Tables(0)
                    Dim Row1 As Int32 = 0
                    Dim Row2 As Int32 = 0
                    Dim Row3 As Int32 = 0
                    Row1 = DataGridView1.RowCount
                    Row2 = DataGridView2.RowCount
                    Row3 = DataGridView3.RowCount
                    ' Rule 2's rows follow rule 1's block, giving Skip(Row1).Take(Row2). With
                    ' grids of 5 and 3 rows, this yields table rows 5, 6 and 7.
                    Ds_Export = Ds_Export.Rows.Cast(Of DataRow)().Skip(Row1).Take(Row2).CopyToDataTable()
                    Me.Hide()
                    Dim Frm_Exp As New Frm_ExportResult
                    Frm_Exp.Pareto_DisplayType = DisplayType
                    Frm_Exp.ShowDialog()
                    Frm_Exp.Dispose()
                    DataGridView1.Refresh()
                    MyBase.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = cDs.Tables(0)
                    Dim Row1 As Int32 = 0
                    Dim Row2 As Int32 = 0
                    Dim Row3 As Int32 = 0
                    Dim Row4 As Int32 = 0


                    Row1 = DataGridView1.RowCount
                    Row2 = DataGridView2.RowCount
                    Row3 = DataGridView3.RowCount


                    ' The offset is the total of the grids before rule 3. Counts of 4, 6 and 5
                    ' give Row4 = 10, so Skip(10).Take(5) yields table rows 10 to 14.
                    Row4 = Row1 + Row2
                    Ds_Export = Ds_Export.Rows.Cast(Of DataRow)().Skip(Row4).Take(Row3).CopyToDataTable()
                    Me.Hide()
                    Dim Frm_Exp As New Frm_ExportResult
                    Frm_Exp.Pareto_DisplayType = DisplayType
                    Frm_Exp.ShowDialog()
                    Frm_Exp.Dispose()
                    DataGridView1.Refresh()
                    MyBase.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = cDs.Tables(0)
                    Dim Row1, Row2, Row3 As Int32
                    Dim Row4, Row5 As Int32
                    Row1 = DataGridView1.RowCount
                    Row2 = DataGridView2.RowCount
                    Row3 = DataGridView3.RowCount
                    Row4 = DataGridView4.RowCount
                    Row5 = Row1 + Row2 + Row3
                    ' Rule 4 follows the same pattern: offset Row5 sums grids 1 to 3, and the
                    ' length is grid 4's count. If any earlier grid's count differs from its block
                    ' in the table, this slice shifts onto another rule's rows.
                    Ds_Export = Ds_Export.Rows.Cast(Of DataRow)().Skip(Row5).Take(Row4).CopyToDataTable()
                    Me.Hide()
                    Dim Frm_Exp As New Frm_ExportResult
                    Frm_Exp.Pareto_DisplayType = DisplayType
                    Frm_Exp.ShowDialog()
                    Frm_Exp.Dispose()
                    DataGridView1.Refresh()
                    MyBase.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = cDs.Tables(0)
                    Dim Row1, Row2, Row3, Row4, Row5 As Int32
                    Dim Row6 As Int32
                    Row1 = DataGridView1.RowCount
                    Row2 = DataGridView2.RowCount
                    Row3 = DataGridView3.RowCount
                    Row4 = DataGridView4.RowCount
                    Row5 = DataGridView5.RowCount
                    Row6 = Row1 + Row2 + Row3 + Row4
                    ' Rule 5 skips the rows of grids 1 to 4. A Skip past the end of the table
                    ' yields no rows, which is the empty case described under rule 1.
                    Ds_Export = Ds_Export.Rows.Cast(Of DataRow)().Skip(Row6).Take(Row5).CopyToDataTable()
                    Me.Hide()
                    Dim Frm_Exp As New Frm_ExportResult
                    Frm_Exp.Pareto_DisplayType = DisplayType
                    Frm_Exp.ShowDialog()
                    Frm_Exp.Dispose()
                    DataGridView1.Refresh()
                    MyBase.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try

            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = cDs.Tables(0)
                    Dim Row1, Row2, Row3, Row4, Row5, Row6 As Int32
                    Dim Row7 As Int32
                    Row1 = DataGridView1.RowCount
                    Row2 = DataGridView2.RowCount
                    Row3 = DataGridView3.RowCount
                    Row4 = DataGridView4.RowCount
                    Row5 = DataGridView5.RowCount
                    Row6 = DataGridView6.RowCount
                    Row7 = Row1 + Row2 + Row3 + Row4 + Row5
                    ' Rule 6 skips the sum of grids 1 to 5 and takes grid 6's count. With every
                    ' grid at 2 rows, Row7 = 10 and the export holds table rows 10 and 11.
                    Ds_Export = Ds_Export.Rows.Cast(Of DataRow)().Skip(Row7).Take(Row6).CopyToDataTable()
                    Me.Hide()
                    Dim Frm_Exp As New Frm_ExportResult
                    Frm_Exp.Pareto_DisplayType = DisplayType
                    Frm_Exp.ShowDialog()
                    Frm_Exp.Dispose()
                    DataGridView1.Refresh()
                    MyBase.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try

            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = cDs.Tables(0)
                    Dim Row1, Row2, Row3, Row4, Row5, Row6, Row7 As Int32
                    Dim Row8 As Int32
                    Row1 = DataGridView1.RowCount
                    Row2 = DataGridView2.RowCount
                    Row3 = DataGridView3.RowCount
                    Row4 = DataGridView4.RowCount
                    Row5 = DataGridView5.RowCount
                    Row6 = DataGridView6.RowCount
                    Row7 = DataGridView7.RowCount


                    Row8 = Row1 + Row2 + Row3 + Row4 + Row5 + Row6
                    ' Rule 7 is offset by grids 1 to 6. Take(n) returns at most n rows, so a table
                    ' that ends partway through this block exports only the rows that remain.
                    Ds_Export = Ds_Export.Rows.Cast(Of DataRow)().Skip(Row8).Take(Row7).CopyToDataTable()
                    Me.Hide()
                    Dim Frm_Exp As New Frm_ExportResult
                    Frm_Exp.Pareto_DisplayType = DisplayType
                    Frm_Exp.ShowDialog()
                    Frm_Exp.Dispose()
                    DataGridView1.Refresh()
                    MyBase.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try

            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = cDs.Tables(0)
                    Dim Row1, Row2, Row3, Row4, Row5, Row6, Row7, Row8 As Int32
                    Dim Row9 As Int32
                    Row1 = DataGridView1.RowCount
                    Row2 = DataGridView2.RowCount
                    Row3 = DataGridView3.RowCount
                    Row4 = DataGridView4.RowCount
                    Row5 = DataGridView5.RowCount
                    Row6 = DataGridView6.RowCount
                    Row7 = DataGridView7.RowCount
                    Row8 = DataGridView8.RowCount


                    Row9 = Row1 + Row2 + Row3 + Row4 + Row5 + Row6 + Row7
                    ' Rule 8 uses the sum of grids 1 to 7 as its offset and grid 8's count as its
                    ' length.
                    Ds_Export = Ds_Export.Rows.Cast(Of DataRow)().Skip(Row9).Take(Row8).CopyToDataTable()
                    Me.Hide()
                    Dim Frm_Exp As New Frm_ExportResult
                    Frm_Exp.Pareto_DisplayType = DisplayType
                    Frm_Exp.ShowDialog()
                    Frm_Exp.Dispose()
                    DataGridView1.Refresh()
                    MyBase.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try

            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = cDs.Tables(0)
                    Dim Row1, Row2, Row3, Row4, Row5, Row6, Row7, Row8, Row9 As Int32
                    Dim Row10 As Int32
                    Row1 = DataGridView1.RowCount
                    Row2 = DataGridView2.RowCount
                    Row3 = DataGridView3.RowCount
                    Row4 = DataGridView4.RowCount
                    Row5 = DataGridView5.RowCount
                    Row6 = DataGridView6.RowCount
                    Row7 = DataGridView7.RowCount
                    Row8 = DataGridView8.RowCount
                    Row9 = DataGridView9.RowCount

                    Row10 = Row1 + Row2 + Row3 + Row4 + Row5 + Row6 + Row7 + Row8
                    ' Rule 9 takes its offset from grids 1 to 8 and its length from grid 9.
                    Ds_Export = Ds_Export.Rows.Cast(Of DataRow)().Skip(Row10).Take(Row9).CopyToDataTable()
                    Me.Hide()
                    Dim Frm_Exp As New Frm_ExportResult
                    Frm_Exp.Pareto_DisplayType = DisplayType
                    Frm_Exp.ShowDialog()
                    Frm_Exp.Dispose()
                    DataGridView1.Refresh()
                    MyBase.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try

            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = cDs.Tables(0)
                    Dim Row1, Row2, Row3, Row4, Row5, Row6, Row7, Row8, Row9, Row10 As Int32
                    Dim Row11 As Int32
                    Row1 = DataGridView1.RowCount
                    Row2 = DataGridView2.RowCount
                    Row3 = DataGridView3.RowCount
                    Row4 = DataGridView4.RowCount
                    Row5 = DataGridView5.RowCount
                    Row6 = DataGridView6.RowCount
                    Row7 = DataGridView7.RowCount
                    Row8 = DataGridView8.RowCount
                    Row9 = DataGridView9.RowCount
                    Row10 = DataGridView10.RowCount

                    Row11 = Row1 + Row2 + Row3 + Row4 + Row5 + Row6 + Row7 + Row8 + Row9
                    ' Rule 10 is the last block: it skips grids 1 to 9 and takes grid 10's count.
                    ' Any table rows beyond that block are never exported from a single-rule tab.
                    Ds_Export = Ds_Export.Rows.Cast(Of DataRow)().Skip(Row11).Take(Row10).CopyToDataTable()
                    Me.Hide()
                    Dim Frm_Exp As New Frm_ExportResult
                    Frm_Exp.Pareto_DisplayType = DisplayType
                    Frm_Exp.ShowDialog()
                    Frm_Exp.Dispose()
                    DataGridView1.Refresh()
                    MyBase.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)

                End Try

            ElseIf TabControl1.SelectedTab.Name = "TabPage_RuleAll" Then
                Try
                    Ds_Export = New DataTable
                    ' The all-rules tab exports with no slice and no copy. Ds_Export is the very
                    ' table held in cDs, so changes made through Ds_Export also appear in
                    ' cDs.Tables(0).
                    Ds_Export = cDs.Tables(0)

                    ' No CopyToDataTable runs in this branch, so an empty table does not raise the
                    ' empty-slice error and the flow goes straight to the export dialog.
                    Me.Hide()
                    Dim Frm_Exp As New Frm_ExportResult
                    Frm_Exp.Pareto_DisplayType = DisplayType
                    Frm_Exp.ShowDialog()
                    Frm_Exp.Dispose()
                    DataGridView1.Refresh()
                    MyBase.Show()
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
