' Handles tab changes on tabDataTopLast by comparing the selected tab's Name with four fixed names
' and running the matching loader: Rerun, AutoRun, Parameters or UsageStatistics. The three grid
' tabs clear their grid before loading, and any error is shown in a message box. Btn_Rerun is
' shown only after a successful Rerun load. Option Compare Text makes these name comparisons
' ignore case.
Option Compare Text
Partial Public Class Frm_AutoRun
    Inherits System.Windows.Forms.Form

    '-----------------Tab Last Top Rerun
    Private Sub tabDataTopLast_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabDataTopLast.SelectedIndexChanged
        ' A tab whose name matches none of the four branches runs no code, so Btn_Rerun keeps
        ' whatever visibility it had before.
        If CType(tabDataTopLast, TabControl).SelectedTab.Name = "Rerun" Then
            Try
                LoadResultsInformation()
                ' Set inside the Try so the button is shown only when the results load.
                Btn_Rerun.Visible = True
            Catch ex As Exception
                ' Hides the button even if an earlier selection had shown it, so a failed load
                ' leaves no rerun option visible.
                Btn_Rerun.Visible = False
                MessageBox.Show(ex.Message)
            End Try
        ElseIf CType(tabDataTopLast, TabControl).SelectedTab.Name = "AutoRun" Then
            Try
                ' Clearing first means each visit shows only the rows the loader adds now.
                Dgv_Sch_AutoRun.Rows.Clear()
                LoadResultsInformation_AutoRun()
                ' disable view of columns content GetScheduledTask
                Dgv_Sch_AutoRun.Columns(4).Visible = False
                ' Fixed indexes hide the internal schedule columns, leaving column 18 visible. If
                ' the grid has fewer columns, the exception skips the date format below.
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

                ' Quoted hyphens are literal text, so dates show as day, full month name and
                ' four-digit year. The format applies only to formattable values such as DateTime,
                ' not to text cells.
                Dgv_Sch_AutoRun.Columns(3).DefaultCellStyle.Format = "dd'-'MMMM'-'yyyy"
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            ' This sits after End Try, so the button is hidden whether or not loading succeeded.
            Btn_Rerun.Visible = False

            ''INSPECTION PARAMETERS
        ElseIf CType(tabDataTopLast, TabControl).SelectedTab.Name = "Parameters" Then
            Try
                DGV_RerunParameters.Rows.Clear()
                LoadResultsInformation_Parameters()
                DGV_RerunParameters.Columns(3).DefaultCellStyle.Format = "dd'-'MMMM'-'yyyy"
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            Btn_Rerun.Visible = False
        ElseIf CType(tabDataTopLast, TabControl).SelectedTab.Name = "UsageStatistics" Then
            Try
                    ' Unlike the other grid tabs, no column layout or format is applied after this
                    ' load.
                    DGV_UsageStatistics.Rows.Clear()
                    LoadResultsInformation_UsageStat()

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            Btn_Rerun.Visible = False
            End If
    End Sub

End Class
