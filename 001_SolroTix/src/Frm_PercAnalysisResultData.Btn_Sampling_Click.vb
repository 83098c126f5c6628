' Builds the sample source for the sampling dialog. It takes the shared table
' GlobalVariable1.cDs.Tables(0), cuts out the block of rows that belongs to the selected rule tab,
' stores that block in GlobalVariable1.Ds_Export and shows it in FrmExtractSamplingSize as a modal
' dialog. The code treats the shared table as the rule results stacked one after another in grid
' order. A block therefore starts after the row counts of all earlier grids, and its length is the
' row count of that tab's own grid. The "All" tab hands over the whole table. Errors are swallowed
' and the form closes once the handler ends; Option Compare Text makes the tab-name comparisons
' ignore case.
Option Compare Text

Partial Public Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles a click on Btn_Sampling. It reads only the RowCount of this form's grids, so those
    ''' grids must already be filled in the same order as the rows of cDs.Tables(0). The dialog
    ''' opens at most once per click, and this form is closed afterwards.
    ''' </summary>
    Private Sub Btn_Sampling_Click(sender As Object, e As EventArgs) Handles Btn_Sampling.Click
        ' Outer guard. Anything thrown by the tab tests is caught here, such as SelectedTab being
        ' Nothing when no tab is selected, so execution still reaches Close at the end.
        Try
            ' Branches on the Name of the selected tab page, not its caption. A name that matches
            ' none of the eleven tests falls through without opening the dialog.
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                ' Each branch has its own Try, so a failure while slicing or showing the dialog is
                ' swallowed inside the branch and the outer Try never sees it.
                Try
                    GlobalVariable1.Ds_Export = New DataTable
                    ' After this assignment Ds_Export refers to the shared table object itself.
                    ' The slice on the following lines then replaces it with a new table.
                    GlobalVariable1.Ds_Export = GlobalVariable1.cDs.Tables(0)
                    Dim rp_RowCount As Integer = 0
                    ' Rule 1's rows sit at the top of the shared table, so no skip is needed. The
                    ' grid's row count alone gives how many rows to take.
                    rp_RowCount = DataGridView1.RowCount
                    ' Take returns at most the rows available, so a count larger than the table
                    ' yields the whole table. CopyToDataTable builds a new table with the same
                    ' columns and copies the chosen rows. It throws when the sequence is empty,
                    ' and the inner Catch then ends the branch without showing the dialog.
                    GlobalVariable1.Ds_Export = GlobalVariable1.Ds_Export.Rows.Cast(Of System.Data.DataRow)().Take(rp_RowCount).CopyToDataTable()
                    ' Clearing TopMost keeps this form from staying above the dialog that opens
                    ' next.
                    Me.TopMost = False
                    ' A new extract form is created on each click, and only its DataGridView1
                    ' receives the data. Ds_Export stays set in GlobalVariable1 after the dialog
                    ' closes.
                    Dim FrmExtract As New FrmExtractSamplingSize
                    FrmExtract.DataGridView1.DataSource = GlobalVariable1.Ds_Export
                    ' ShowDialog blocks here until the user closes the extract window, so the
                    ' Dispose and Close calls run only afterwards.
                    FrmExtract.ShowDialog()
                    ' A form shown with ShowDialog is not disposed when it closes, so it is
                    ' released explicitly here.
                    FrmExtract.Dispose()
                Catch ex As Exception

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                Try
                    GlobalVariable1.Ds_Export = New DataTable
                    GlobalVariable1.Ds_Export = GlobalVariable1.cDs.Tables(0)
                    Dim rp_RowCount As Integer = 0
                    Dim rp_RowCount1 As Integer = 0
                    Dim rp_RowCount2 As Integer = 0
                    rp_RowCount = DataGridView1.RowCount
                    rp_RowCount1 = DataGridView2.RowCount
                    rp_RowCount2 = DataGridView3.RowCount
                    ' Rule 2's block starts right after Rule 1's rows: skip DataGridView1's count
                    ' and take DataGridView2's. For example, 4 rows in grid 1 and 6 in grid 2 copy
                    ' rows 4 to 9 (zero-based) of the shared table. If the skip passes the end of
                    ' the table, the sequence is empty and CopyToDataTable throws.
                    GlobalVariable1.Ds_Export = GlobalVariable1.Ds_Export.Rows.Cast(Of System.Data.DataRow)().Skip(rp_RowCount).Take(rp_RowCount1).CopyToDataTable()
                    Me.TopMost = False
                    Dim FrmExtract As New FrmExtractSamplingSize
                    FrmExtract.DataGridView1.DataSource = GlobalVariable1.Ds_Export
                    FrmExtract.ShowDialog()
                    FrmExtract.Dispose()
                Catch ex As Exception

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                Try
                    GlobalVariable1.Ds_Export = New DataTable
                    GlobalVariable1.Ds_Export = GlobalVariable1.cDs.Tables(0)
                    Dim rp_RowCount As Integer = 0
                    Dim rp_RowCount1 As Integer = 0
                    Dim rp_RowCount2 As Integer = 0
                    Dim rp_RowCount_Total As Integer = 0
                    rp_RowCount = DataGridView1.RowCount
                    rp_RowCount1 = DataGridView2.RowCount
                    rp_RowCount2 = DataGridView3.RowCount
                    ' The offset for Rule 3 is the row count of the two earlier rules.
                    rp_RowCount_Total = rp_RowCount + rp_RowCount1
                    ' Worked example: grids 1, 2 and 3 holding 4, 6 and 5 rows give an offset of
                    ' 10, so rows 10 through 14 of the shared table are copied.
                    GlobalVariable1.Ds_Export = GlobalVariable1.Ds_Export.Rows.Cast(Of System.Data.DataRow)().Skip(rp_RowCount_Total).Take(rp_RowCount2).CopyToDataTable()
                    Me.TopMost = False
                    Dim FrmExtract As New FrmExtractSamplingSize
                    FrmExtract.DataGridView1.DataSource = GlobalVariable1.Ds_Export
                    FrmExtract.ShowDialog()
                    FrmExtract.Dispose()
                Catch ex As Exception

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                Try
                    GlobalVariable1.Ds_Export = New DataTable
                    GlobalVariable1.Ds_Export = GlobalVariable1.cDs.Tables(0)
                    Dim rp_RowCount As Integer = 0
                    Dim rp_RowCount1 As Integer = 0
                    Dim rp_RowCount2 As Integer = 0
                    Dim rp_RowCount3 As Integer = 0
                    Dim rp_RowCount_Total As Integer = 0
                    rp_RowCount = DataGridView1.RowCount
                    rp_RowCount1 = DataGridView2.RowCount
                    rp_RowCount2 = DataGridView3.RowCount
                    rp_RowCount3 = DataGridView4.RowCount
                    ' Each later tab follows the same pattern and adds one more earlier grid to
                    ' the offset; Rule 4 sums grids 1 to 3.
                    rp_RowCount_Total = rp_RowCount + rp_RowCount1 + rp_RowCount2
                    ' Takes DataGridView4's count starting at that offset. For example, counts of
                    ' 4, 6, 5 and 3 give an offset of 15 and copy rows 15 through 17.
                    GlobalVariable1.Ds_Export = GlobalVariable1.Ds_Export.Rows.Cast(Of System.Data.DataRow)().Skip(rp_RowCount_Total).Take(rp_RowCount3).CopyToDataTable()
                    Me.TopMost = False
                    Dim FrmExtract As New FrmExtractSamplingSize
                    FrmExtract.DataGridView1.DataSource = GlobalVariable1.Ds_Export
                    FrmExtract.ShowDialog()
                    FrmExtract.Dispose()
                Catch ex As Exception

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                Try
                    GlobalVariable1.Ds_Export = New DataTable
                    GlobalVariable1.Ds_Export = GlobalVariable1.cDs.Tables(0)
                    Dim rp_RowCount As Integer = 0
                    Dim rp_RowCount1 As Integer = 0
                    Dim rp_RowCount2 As Integer = 0
                    Dim rp_RowCount3 As Integer = 0
                    Dim rp_RowCount4 As Integer = 0
                    Dim rp_RowCount_Total As Integer = 0
                    rp_RowCount = DataGridView1.RowCount
                    rp_RowCount1 = DataGridView2.RowCount
                    rp_RowCount2 = DataGridView3.RowCount
                    rp_RowCount3 = DataGridView4.RowCount
                    rp_RowCount4 = DataGridView5.RowCount
                    ' For Rule 5 the offset sums grids 1 to 4 and the block length is
                    ' DataGridView5's count.
                    rp_RowCount_Total = rp_RowCount + rp_RowCount1 + rp_RowCount2 + rp_RowCount3
                    GlobalVariable1.Ds_Export = GlobalVariable1.Ds_Export.Rows.Cast(Of System.Data.DataRow)().Skip(rp_RowCount_Total).Take(rp_RowCount4).CopyToDataTable()
                    Me.TopMost = False
                    Dim FrmExtract As New FrmExtractSamplingSize
                    FrmExtract.DataGridView1.DataSource = GlobalVariable1.Ds_Export
                    FrmExtract.ShowDialog()
                    FrmExtract.Dispose()
                Catch ex As Exception

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                Try
                    GlobalVariable1.Ds_Export = New DataTable
                    GlobalVariable1.Ds_Export = GlobalVariable1.cDs.Tables(0)
                    Dim rp_RowCount As Integer = 0
                    Dim rp_RowCount1 As Integer = 0
                    Dim rp_RowCount2 As Integer = 0
                    Dim rp_RowCount3 As Integer = 0
                    Dim rp_RowCount4 As Integer = 0
                    Dim rp_RowCount5 As Integer = 0
                    Dim rp_RowCount_Total As Integer = 0
                    rp_RowCount = DataGridView1.RowCount
                    rp_RowCount1 = DataGridView2.RowCount
                    rp_RowCount2 = DataGridView3.RowCount
                    rp_RowCount3 = DataGridView4.RowCount
                    rp_RowCount4 = DataGridView5.RowCount
                    rp_RowCount5 = DataGridView6.RowCount
                    ' For Rule 6 the offset sums grids 1 to 5 and the block length is
                    ' DataGridView6's count.
                    rp_RowCount_Total = rp_RowCount + rp_RowCount1 + rp_RowCount2 + rp_RowCount3 + rp_RowCount4
                    GlobalVariable1.Ds_Export = GlobalVariable1.Ds_Export.Rows.Cast(Of System.Data.DataRow)().Skip(rp_RowCount_Total).Take(rp_RowCount5).CopyToDataTable()
                    Me.TopMost = False
                    Dim FrmExtract As New FrmExtractSamplingSize
                    FrmExtract.DataGridView1.DataSource = GlobalVariable1.Ds_Export
                    FrmExtract.ShowDialog()
                    FrmExtract.Dispose()
                Catch ex As Exception

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                Try
                    GlobalVariable1.Ds_Export = New DataTable
                    GlobalVariable1.Ds_Export = GlobalVariable1.cDs.Tables(0)
                    Dim rp_RowCount As Integer = 0
                    Dim rp_RowCount1 As Integer = 0
                    Dim rp_RowCount2 As Integer = 0
                    Dim rp_RowCount3 As Integer = 0
                    Dim rp_RowCount4 As Integer = 0
                    Dim rp_RowCount5 As Integer = 0
                    Dim rp_RowCount6 As Integer = 0
                    Dim rp_RowCount_Total As Integer = 0
                    rp_RowCount = DataGridView1.RowCount
                    rp_RowCount1 = DataGridView2.RowCount
                    rp_RowCount2 = DataGridView3.RowCount
                    rp_RowCount3 = DataGridView4.RowCount
                    rp_RowCount4 = DataGridView5.RowCount
                    rp_RowCount5 = DataGridView6.RowCount
                    rp_RowCount6 = DataGridView7.RowCount
                    ' For Rule 7 the offset sums grids 1 to 6 and the block length is
                    ' DataGridView7's count.
                    rp_RowCount_Total = rp_RowCount + rp_RowCount1 + rp_RowCount2 + rp_RowCount3 + rp_RowCount4 + rp_RowCount5
                    GlobalVariable1.Ds_Export = GlobalVariable1.Ds_Export.Rows.Cast(Of System.Data.DataRow)().Skip(rp_RowCount_Total).Take(rp_RowCount6).CopyToDataTable()
                    Me.TopMost = False
                    Dim FrmExtract As New FrmExtractSamplingSize
                    FrmExtract.DataGridView1.DataSource = GlobalVariable1.Ds_Export
                    FrmExtract.ShowDialog()
                    FrmExtract.Dispose()
                Catch ex As Exception

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                Try
                    GlobalVariable1.Ds_Export = New DataTable
                    GlobalVariable1.Ds_Export = GlobalVariable1.cDs.Tables(0)
                    Dim rp_RowCount As Integer = 0
                    Dim rp_RowCount1 As Integer = 0
                    Dim rp_RowCount2 As Integer = 0
                    Dim rp_RowCount3 As Integer = 0
                    Dim rp_RowCount4 As Integer = 0
                    Dim rp_RowCount5 As Integer = 0
                    Dim rp_RowCount6 As Integer = 0
                    Dim rp_RowCount7 As Integer = 0
                    Dim rp_RowCount_Total As Integer = 0
                    rp_RowCount = DataGridView1.RowCount
                    rp_RowCount1 = DataGridView2.RowCount
                    rp_RowCount2 = DataGridView3.RowCount
                    rp_RowCount3 = DataGridView4.RowCount
                    rp_RowCount4 = DataGridView5.RowCount
                    rp_RowCount5 = DataGridView6.RowCount
                    rp_RowCount6 = DataGridView7.RowCount
                    rp_RowCount7 = DataGridView8.RowCount
                    ' For Rule 8 the offset sums grids 1 to 7 and the block length is
                    ' DataGridView8's count.
                    rp_RowCount_Total = rp_RowCount + rp_RowCount1 + rp_RowCount2 + rp_RowCount3 + rp_RowCount4 + rp_RowCount5 + rp_RowCount6
                    GlobalVariable1.Ds_Export = GlobalVariable1.Ds_Export.Rows.Cast(Of System.Data.DataRow)().Skip(rp_RowCount_Total).Take(rp_RowCount7).CopyToDataTable()
                    Me.TopMost = False
                    Dim FrmExtract As New FrmExtractSamplingSize
                    FrmExtract.DataGridView1.DataSource = GlobalVariable1.Ds_Export
                    FrmExtract.ShowDialog()
                    FrmExtract.Dispose()
                Catch ex As Exception

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                Try
                    GlobalVariable1.Ds_Export = New DataTable
                    GlobalVariable1.Ds_Export = GlobalVariable1.cDs.Tables(0)
                    Dim rp_RowCount As Integer = 0
                    Dim rp_RowCount1 As Integer = 0
                    Dim rp_RowCount2 As Integer = 0
                    Dim rp_RowCount3 As Integer = 0
                    Dim rp_RowCount4 As Integer = 0
                    Dim rp_RowCount5 As Integer = 0
                    Dim rp_RowCount6 As Integer = 0
                    Dim rp_RowCount7 As Integer = 0
                    Dim rp_RowCount8 As Integer = 0
                    Dim rp_RowCount_Total As Integer = 0
                    rp_RowCount = DataGridView1.RowCount
                    rp_RowCount1 = DataGridView2.RowCount
                    rp_RowCount2 = DataGridView3.RowCount
                    rp_RowCount3 = DataGridView4.RowCount
                    rp_RowCount4 = DataGridView5.RowCount
                    rp_RowCount5 = DataGridView6.RowCount
                    rp_RowCount6 = DataGridView7.RowCount
                    rp_RowCount7 = DataGridView8.RowCount
                    rp_RowCount8 = DataGridView9.RowCount
                    ' For Rule 9 the offset sums grids 1 to 8 and the block length is
                    ' DataGridView9's count.
                    rp_RowCount_Total = rp_RowCount + rp_RowCount1 + rp_RowCount2 + rp_RowCount3 + rp_RowCount4 + rp_RowCount5 + rp_RowCount6 + rp_RowCount7
                    GlobalVariable1.Ds_Export = GlobalVariable1.Ds_Export.Rows.Cast(Of System.Data.DataRow)().Skip(rp_RowCount_Total).Take(rp_RowCount8).CopyToDataTable()
                    Me.TopMost = False
                    Dim FrmExtract As New FrmExtractSamplingSize
                    FrmExtract.DataGridView1.DataSource = GlobalVariable1.Ds_Export
                    FrmExtract.ShowDialog()
                    FrmExtract.Dispose()
                Catch ex As Exception

                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                Try
                    GlobalVariable1.Ds_Export = New DataTable
                    GlobalVariable1.Ds_Export = GlobalVariable1.cDs.Tables(0)
                    Dim rp_RowCount As Integer = 0
                    Dim rp_RowCount1 As Integer = 0
                    Dim rp_RowCount2 As Integer = 0
                    Dim rp_RowCount3 As Integer = 0
                    Dim rp_RowCount4 As Integer = 0
                    Dim rp_RowCount5 As Integer = 0
                    Dim rp_RowCount6 As Integer = 0
                    Dim rp_RowCount7 As Integer = 0
                    Dim rp_RowCount8 As Integer = 0
                    Dim rp_RowCount9 As Integer = 0
                    Dim rp_RowCount_Total As Integer = 0
                    rp_RowCount = DataGridView1.RowCount
                    rp_RowCount1 = DataGridView2.RowCount
                    rp_RowCount2 = DataGridView3.RowCount
                    rp_RowCount3 = DataGridView4.RowCount
                    rp_RowCount4 = DataGridView5.RowCount
                    rp_RowCount5 = DataGridView6.RowCount
                    rp_RowCount6 = DataGridView7.RowCount
                    rp_RowCount7 = DataGridView8.RowCount
                    rp_RowCount8 = DataGridView9.RowCount
                    rp_RowCount9 = DataGridView10.RowCount
                    ' For Rule 10 the offset sums grids 1 to 9, the largest offset in the handler.
                    ' DataGridView10's count is the block length.
                    rp_RowCount_Total = rp_RowCount + rp_RowCount1 + rp_RowCount2 + rp_RowCount3 + rp_RowCount4 + rp_RowCount5 + rp_RowCount6 + rp_RowCount7 + rp_RowCount8
                    ' With counts of 4 rows in every one of the ten grids, this skips 36 rows and
                    ' copies rows 36 through 39.
                    GlobalVariable1.Ds_Export = GlobalVariable1.Ds_Export.Rows.Cast(Of System.Data.DataRow)().Skip(rp_RowCount_Total).Take(rp_RowCount9).CopyToDataTable()
                    Me.TopMost = False
                    Dim FrmExtract As New FrmExtractSamplingSize
                    FrmExtract.DataGridView1.DataSource = GlobalVariable1.Ds_Export
                    FrmExtract.ShowDialog()
                    FrmExtract.Dispose()
                Catch ex As Exception

                End Try
            ElseIf TabControl1.SelectedTab.Name = "All" Then
                ' The "All" tab needs no slicing, so neither Skip, Take nor CopyToDataTable is
                ' used here and an empty table does not throw at this point.
                Try
                    GlobalVariable1.Ds_Export = New DataTable
                    GlobalVariable1.Ds_Export = GlobalVariable1.cDs.Tables(0)
                    Me.TopMost = False
                    Dim FrmExtract As New FrmExtractSamplingSize
                    ' No copy is made in this branch, so the dialog's grid is bound directly to
                    ' the shared table object. Any edits made through that grid land in
                    ' cDs.Tables(0).
                    FrmExtract.DataGridView1.DataSource = GlobalVariable1.Ds_Export
                    FrmExtract.ShowDialog()
                    FrmExtract.Dispose()
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
        ' Runs after every branch: after a swallowed exception, when no tab matched, and after the
        ' dialog closes. Pressing the button therefore ends this form whether or not the dialog
        ' was shown.
        Close()
    End Sub

End Class
