' The load handler sets a quick-tip text from whichever select-state flag is on, fills the column
' pickers from the global lists gCFStr, gCFNum and gCFMoney, and, when Svr_sCAAT_Active is true,
' loads the whole table named by Svr_gReTblNo and shows it in a FrmNavigate dialog or, for very
' wide tables, as a line chart on an Excel sheet. The other handlers keep the form and Excel in
' step with the user. Entering txt_selectRange opens Excel's range picker through
' StartingRangeData, and the option buttons toggle groups and set TrendChartDisplayForm. Cancel
' closes the form and turns Excel alerts and screen updating back on. Most steps sit in Try blocks
' with empty Catch, so a failure leaves controls partly filled rather than stopping the load.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal
Imports SolroTix.GlobalVariable1
Imports SolroTix.ExtensionMethods

Partial Public Class Frm_Sparklines
    Inherits System.Windows.Forms.Form

    Private Sub Frm_Sparklines_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The first flag that is True picks the tip. TCAAT and AutoTCAAT get "Sparklines", while
        ' every other case, including no flag set, gets "for Sparklines".
        If eCAAT_Pro_SelectState = True Then
            GlobalVariable1.QuickTip = "for Sparklines"
        ElseIf GSTCAAT_SelectState = True Then
            GlobalVariable1.QuickTip = "for Sparklines"
        ElseIf eCAAT_BI_SelectState = True Then
            GlobalVariable1.QuickTip = "for Sparklines"
        ElseIf TCAAT_SelectState = True Then
            GlobalVariable1.QuickTip = "Sparklines"
        ElseIf AutoTCAAT_SelectState = True Then
            GlobalVariable1.QuickTip = "Sparklines"
        Else
            GlobalVariable1.QuickTip = "for Sparklines"
        End If

        Try
            ' When Svr_sCAAT_Active is False, freeze panes on the active Excel window are cleared
            ' and TL_DeleteColumn runs before the pickers are filled. When it is True nothing
            ' happens at this step.
            If Svr_sCAAT_Active = True Then
            ElseIf Svr_sCAAT_Active = False Then
                Globals.ThisAddIn.Application.ActiveWindow.FreezePanes = False
                TL_DeleteColumn()
            End If

            Try
                cb_BaseColumn.Items.Clear()
            Catch ex As Exception
            End Try

            Dim i As Integer
            ' Items are added in gCFStr order, so index 0 is its first entry.
            For i = 0 To gCFStr.Count - 1
                cb_BaseColumn.Items.Add(gCFStr(i))
            Next
            ' A base column is selected only when gCFStr has entries, so the two default text
            ' values are always set.
            If cb_BaseColumn.Items.Count > 0 Then cb_BaseColumn.SelectedIndex = 0

            ' The integer 0 is assigned to a Text property and so becomes the text "0".
            txt_TrendCondtion.Text = 0
            txt_Resultcondition.Text = "25"
        Catch ex As Exception

        End Try

        ' The credit and debit pickers get the same list: all gCFNum entries followed by all
        ' gCFMoney entries. For example, two numeric columns and one money column give three
        ' items, with the money column last.
        Try
            cmb_CreditColumn.Items.Clear()
            cmb_DebitColumn.Items.Clear()
            Dim i As Integer
            Try
                For i = 0 To gCFNum.Count - 1
                    cmb_CreditColumn.Items.Add(gCFNum(i))
                    cmb_DebitColumn.Items.Add(gCFNum(i))
                Next

                For i = 0 To gCFMoney.Count - 1
                    cmb_CreditColumn.Items.Add(gCFMoney(i))
                    cmb_DebitColumn.Items.Add(gCFMoney(i))
                Next
                ' If both lists are empty, setting SelectedIndex to 0 throws and the inner Catch
                ' takes it, leaving both pickers empty with no selection.
                cmb_CreditColumn.SelectedIndex = 0
                cmb_DebitColumn.SelectedIndex = 0
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try

        Try
            If Svr_sCAAT_Active = True Then
                cDs = New DataSet
                ' Closing brackets in the table name are doubled so the name stays inside the
                ' bracket-quoted identifier, e.g. a]b becomes [a]]b].
                Dim cSQL As String = "Select * from [" & Replace(Svr_gReTblNo, "]", "]]") & "]"
                cDs = Svr_FillDataset(cSQL, CommandType.Text, Nothing)
                Dim objDisplayForm As New FrmNavigate
                STartProgressBar()
                With objDisplayForm
                    ' An empty table shows a message and leaves the load handler. The progress bar
                    ' is ended first because STartProgressBar has already been called.
                    If cDs.Tables(0).Rows.Count = 0 Then
                        EndProgressBar()
                        MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        .DataGridView1.DoubleBuffered(True)
                        'Boolean - True for turning it on and False to turn it off.
                        Try
                            ' At 255 or more columns the dialog is skipped and the user chooses
                            ' between an Excel chart and nothing. Both answers end the progress
                            ' bar and exit.
                            If cDs.Tables(0).Columns.Count >= 255 Then
                                Dim result As Integer
                                result = MessageBox.Show("Results cannot be displayed in the Display Form.Do you want to display the chart in Excel?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                                If result = DialogResult.Yes Then
                                    GlobalVariable1.DatatableToExcel(cDs.Tables(0))
                                    Dim SheetName As String
                                    SheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
                                    Dim rng As String
                                    ' The used range is read after DatatableToExcel has written
                                    ' the table, so the chart source covers the written data on
                                    ' the active sheet.
                                    rng = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
                                    Globals.ThisAddIn.Application.ActiveSheet.Range(rng).Select()
                                    Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart.Select()
                                    Globals.ThisAddIn.Application.ActiveChart.ChartType = Excel.XlChartType.xlLine
                                    DirectCast(Globals.ThisAddIn.Application.ActiveChart, Excel._Chart).SetSourceData(DirectCast(Globals.ThisAddIn.Application, Excel._Application).Range(rng, System.Reflection.Missing.Value), System.Reflection.Missing.Value)
                                    DirectCast(Globals.ThisAddIn.Application.ActiveChart, Excel._Chart).ApplyLayout(1, System.Reflection.Missing.Value)
                                    ' The chart is moved over columns A to G, from two rows to
                                    ' fifteen rows below the used range. With 10 used rows it
                                    ' covers A12:G25.
                                    Dim lastRow As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                                    Dim rngBig As Excel.Range = CType(Globals.ThisAddIn.Application.ActiveSheet.Range("A" & lastRow + 2 & ":G" & lastRow + 15), Excel.Range)
                                    With CType(Globals.ThisAddIn.Application.ActiveSheet.ChartObjects(1), Excel.ChartObject)
                                        .Top = rngBig(1).[Top]
                                        .Left = rngBig(1).Left
                                        .Width = rngBig.Width
                                        .Height = rngBig.Height
                                    End With
                                    EndProgressBar()
                                    Exit Sub
                                ElseIf result = DialogResult.No Then
                                    EndProgressBar()
                                    Exit Sub
                                End If
                            Else
                                ' Below 255 columns the FrmNavigate dialog is shown modally, and
                                ' the progress bar ends only after it closes.
                                .ShowDialog()
                                EndProgressBar()
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                End With
            End If
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' InputBox with Type 8 asks Excel for a range reference. If the result cannot be assigned to a
    ''' Range, the Catch leaves objRange1 as Nothing and the sub returns without changing the text
    ''' box.
    ''' </summary>
    Private Sub StartingRangeData()
        Dim objRange1 As Excel.Range = Nothing
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Try
            objRange1 = Globals.ThisAddIn.Application.InputBox("Please select the range for sparklines.", "Specify Range", Type:=8)
        Catch ex As Exception
        End Try
        Globals.ThisAddIn.Application.DisplayAlerts = True
        If objRange1 Is Nothing Then
            Exit Sub
        Else
            ' Dollar signs are stripped, so an absolute address $B$2:$D$9 shows as B2:D9.
            txt_selectRange.Text = objRange1.Address.Replace("$", "")
        End If
        ' Only after a successful pick are screen updating and alerts turned off.
        ' txt_selectRange_Enter then turns screen updating back on, but alerts stay off.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
    End Sub

    ''' <summary>
    ''' The picker opens every time the text box gains focus, including by Tab.
    ''' </summary>
    Private Sub txt_selectRange_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_selectRange.Enter
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        StartingRangeData()
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Select All copies its checked state to all six statistic boxes. Each box can still be
    ''' changed afterwards without affecting Select All.
    ''' </summary>
    Private Sub Chk_SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.Click
        Try
            If Chk_SelectAll.Checked = True Then
                Chk_Count.Checked = True
                Chk_Sum.Checked = True
                Chk_Average.Checked = True
                Chk_Maximum.Checked = True
                Chk_Minimum.Checked = True
                Chk_MVF.Checked = True
            ElseIf Chk_SelectAll.Checked = False Then
                Chk_Count.Checked = False
                Chk_Sum.Checked = False
                Chk_Average.Checked = False
                Chk_Maximum.Checked = False
                Chk_Minimum.Checked = False
                Chk_MVF.Checked = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' TrendChartDisplayForm follows this button, and the worksheet and position groups are enabled
    ''' only while it is unchecked.
    ''' </summary>
    Private Sub Rb_DisplayForm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_DisplayForm.CheckedChanged
        If Rb_DisplayForm.Checked = True Then
            TrendChartDisplayForm = True
            grp_Selworksheet.Enabled = False
            Grp_SelPos.Enabled = False
        Else
            TrendChartDisplayForm = False
            grp_Selworksheet.Enabled = True
            Grp_SelPos.Enabled = True
        End If
    End Sub

    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        ' SavedTemplate_ModifiedStatus is set to the string "False", not a Boolean.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()

        GC.Collect()
        ' Alerts and screen updating are restored after closing, undoing the False values
        ' StartingRangeData may have left.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Checking shows the four chart groups and hides Grp_Sparklines. Unchecking hides the four but
    ''' does not show Grp_Sparklines again.
    ''' </summary>
    Private Sub rb_Chart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_Chart.CheckedChanged
        Try
            If rb_Chart.Checked = True Then
                Grp_ChartOptions.Visible = True
                grp_Selworksheet.Visible = True
                Grp_SelPos.Visible = True
                grp_chart.Visible = True
                Grp_Sparklines.Visible = False
            Else
                Grp_ChartOptions.Visible = False
                grp_Selworksheet.Visible = False
                Grp_SelPos.Visible = False
                grp_chart.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
