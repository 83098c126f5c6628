' Refreshes a grid whenever the user switches tabs, choosing the work by the selected tab's name.
' On the Rerun, AutoRun, Parameters and UsageStatistics tabs, the handler clears that tab's grid
' and calls its own load method. The Rerun and AutoRun tabs also hide columns 4 to 17 and 19 to
' 21. Column 3 on the Rerun, AutoRun and Parameters tabs gets a date format. Btn_Rerun is made
' visible only after the Rerun tab loads without error; every other listed tab hides it.
Option Compare Text

Partial Public Class Frm_eCAAT_NewRerun
    Inherits System.Windows.Forms.Form

    Private Sub Btn_New_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_New.Click

    End Sub

    Private Sub Btn_Existing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Existing.Click

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Option Compare Text makes these name checks case-insensitive, so a tab named "rerun"
        ' also takes this branch.
        If TabControl1.SelectedTab.Name = "Rerun" Then
            Try
                ' Clearing before the load means rows from an earlier visit to this tab do not
                ' remain alongside the reloaded ones.
                Dgv_AutoRun.Rows.Clear()

                LoadResultsInformation()
                ' Indexes assume at least 22 columns. Columns 0 to 3 and 18 stay visible. An
                ' exception on any line skips the rest of the block, shows a message and hides the button.
                Dgv_AutoRun.Columns(4).Visible = False
                Dgv_AutoRun.Columns(5).Visible = False
                Dgv_AutoRun.Columns(6).Visible = False
                Dgv_AutoRun.Columns(7).Visible = False
                Dgv_AutoRun.Columns(8).Visible = False
                Dgv_AutoRun.Columns(9).Visible = False
                Dgv_AutoRun.Columns(10).Visible = False
                Dgv_AutoRun.Columns(11).Visible = False
                Dgv_AutoRun.Columns(12).Visible = False
                Dgv_AutoRun.Columns(13).Visible = False
                Dgv_AutoRun.Columns(14).Visible = False
                Dgv_AutoRun.Columns(15).Visible = False
                Dgv_AutoRun.Columns(16).Visible = False
                Dgv_AutoRun.Columns(17).Visible = False
                Dgv_AutoRun.Columns(19).Visible = False
                Dgv_AutoRun.Columns(20).Visible = False
                Dgv_AutoRun.Columns(21).Visible = False
                ' The quoted hyphens are literal separators, giving day, full month name and
                ' four-digit year; this affects only cells whose values are dates.
                Dgv_AutoRun.Columns(3).DefaultCellStyle.Format = "dd'-'MMMM'-'yyyy"
                ' Shown only when the results loaded and the columns were set up.
                Btn_Rerun.Visible = True
            Catch ex As Exception
                Btn_Rerun.Visible = False
                System.Windows.Forms.MessageBox.Show("Unable to load the rerun results: " & ex.Message)
            End Try

        ElseIf TabControl1.SelectedTab.Name = "AutoRun" Then
            Try
                ' Here the columns are hidden before the rows are cleared and reloaded, so a
                ' failed load still leaves them hidden. Any exception is swallowed with no
                ' message.
                Dgv_Sch_AutoRun.Columns(4).Visible = False
                Dgv_Sch_AutoRun.Columns(5).Visible = False
                Dgv_Sch_AutoRun.Columns(6).Visible = False
                Dgv_Sch_AutoRun.Columns(7).Visible = False
                Dgv_Sch_AutoRun.Columns(8).Visible = False
                Dgv_Sch_AutoRun.Columns(9).Visible = False
                Dgv_Sch_AutoRun.Columns(10).Visible = False
                Dgv_Sch_AutoRun.Columns(11).Visible = False
                Dgv_Sch_AutoRun.Columns(12).Visible = False
                Dgv_Sch_AutoRun.Columns(13).Visible = False
                Dgv_Sch_AutoRun.Columns(14).Visible = False
                Dgv_Sch_AutoRun.Columns(15).Visible = False
                Dgv_Sch_AutoRun.Columns(16).Visible = False
                Dgv_Sch_AutoRun.Columns(17).Visible = False
                Dgv_Sch_AutoRun.Columns(19).Visible = False
                Dgv_Sch_AutoRun.Columns(20).Visible = False
                Dgv_Sch_AutoRun.Columns(21).Visible = False
                Dgv_Sch_AutoRun.Rows.Clear()
                LoadResultsInformation_AutoRun()
                Dgv_Sch_AutoRun.Columns(3).DefaultCellStyle.Format = "dd'-'MMMM'-'yyyy"
            Catch ex As Exception
            End Try
            ' This sits outside the Try, so the button is hidden even when the load fails.
            Btn_Rerun.Visible = False
        ElseIf TabControl1.SelectedTab.Name = "Parameters" Then
            Try
                DGV_RerunParameters.Rows.Clear()
                ' This tab hides no columns; only the column 3 date format is set after the load.
                LoadResultsInformation_Parameters()
                DGV_RerunParameters.Columns(3).DefaultCellStyle.Format = "dd'-'MMMM'-'yyyy"
            Catch ex As Exception
            End Try
            Btn_Rerun.Visible = False
        ElseIf TabControl1.SelectedTab.Name = "UsageStatistics" Then
            Try
                DGV_UsageStatistics.Rows.Clear()
                ' No column setup or format is applied here, and load errors pass silently.
                LoadResultsInformation_UsageStat()

            Catch ex As Exception
            End Try
            Btn_Rerun.Visible = False
        End If
    End Sub

End Class
