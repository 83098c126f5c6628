' Handles the OK click of the transpose form: it checks the column selections, records where a
' trend chart should go in shared flags, and then either groups the data or reads the primary and
' transpose columns and adds trendlines. The data comes from SQL Server when the server flag is
' set, and otherwise from the workbook through OLE DB. Excel alerts and screen updating are off
' while this runs. The sheet is tidied at the end and the form closes. Option Compare Text makes
' the string tests here case-insensitive.
Option Compare Text
Imports Microsoft.Office.Tools.Excel
Imports System.Data.SqlClient
Imports PRISAREX_PF
Partial Public Class Frm_TransposeSpecial
    Inherits System.Windows.Forms.Form

    Private Sub btn_ok_Click(sender As Object, e As EventArgs) Handles btn_ok.Click

        ' Progress text is shown and Excel is silenced before validation, so each validation exit
        ' must end the progress display and turn alerts and screen updating back on itself.
        processThread.Show("Arranging Data...Please wait.")
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Call EmptyGlobalVariables()

        ' With no selection, SelectedItem is Nothing, which compares equal to an empty string, so
        ' this test also catches an empty combo box.
        If cb_BaseColumn.SelectedItem = "" Then
            Call EndProgressBar()
            MessageBox.Show("Please select Primary Column.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Exit Sub
        End If
        If cb_TransposeColumn.SelectedItem = "" Then
            Call EndProgressBar()
            MessageBox.Show("Please select Column to Transpose.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Exit Sub
        End If
        Try
            ' The summary column is needed only when the results-summary option is chosen; any
            ' exception raised by this test is swallowed.
            If rb_ResultsSummary.Checked And cb_SummaryCol.SelectedItem = "" Then
                Call EndProgressBar()
                MessageBox.Show("Please select summary column.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            ' While a saved template is being updated, it is marked as modified and its selected
            ' row is deleted before the new run.
            If SavedTemplate_UpdateStatus = "True" Then
                SavedTemplate_ModifiedStatus = "True"
                Delete_SavedTemplate_SelectedRow()
            End If
        Catch ex As Exception
        End Try

        Try
            If rad_OptionCombine.Checked = True Then
                Call Combine_Columns()
            End If
        Catch ex As Exception
        End Try

        ' Only for this Office version, blank cells in the transpose column are filled with 0.
        ' Find locates the whole-word, case-insensitive header in row 1. That cell's address,
        ' passed through REMOVEALPHA, is used as the column reference for the Replace.
        If msoffice = "Excel.Application.14" Then
            Try
                Globals.ThisAddIn.Application.ActiveSheet.Rows("1:1").Select()
                Globals.ThisAddIn.Application.Selection.Find(What:=cb_TransposeColumn.SelectedItem.ToString, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas, LookAt:= _
                    Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:= _
                    Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()


                Dim xColAlpha As String = Nothing
                xColAlpha = Globals.ThisAddIn.Application.Selection.Address
                xColAlpha = REMOVEALPHA(xColAlpha)
                Globals.ThisAddIn.Application.ActiveSheet.Columns(xColAlpha & ":" & xColAlpha).Select()

                Globals.ThisAddIn.Application.Selection.Replace(What:="", Replacement:="0", LookAt:= _
                  Microsoft.Office.Interop.Excel.XlLookAt.xlWhole, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, MatchCase:=False, _
                  SearchFormat:=False, ReplaceFormat:=False)

                Globals.ThisAddIn.Application.ActiveSheet.Range("A2").Select()
            Catch ex As Exception
            End Try
        End If
        ' In chart mode, the worksheet option reads the new-sheet and below-data choices into the
        ' flags. The display-form option sets the display flag and clears both placement flags.
        If rb_Chart.Checked = True Then
            If Rb_WorkSheet.Checked = True Then
                TrendChartDisplayForm = False
                If rb_newsheet.Checked = True Then
                    TrendChartNewsheet = True
                Else
                    TrendChartNewsheet = False
                End If

                If rb_BelowData.Checked = True Then
                    TrendChartPositionBelow = True


                Else
                    TrendChartPositionBelow = False

                End If
            ElseIf Rb_DisplayForm.Checked = True Then
                TrendChartDisplayForm = True
                TrendChartNewsheet = False
                TrendChartPositionBelow = False
            End If
        End If


        Try
            ' Any checked group-by field sends the run down the grouping path, and the trendline
            ' path is skipped entirely.
            If lstGrpSelFlds.CheckedItems.Count <> 0 Then
                processThread.Show("Grouping Data...Please wait.")
                Call PerformGroupBy()
                Call EndPrb()
            Else
                processThread.Show("Adding Trendlines...Please wait.")

                Try
                    Dim dt As New DataTable
                    If Svr_sCAAT_Active = True Then
                        Dim cnn As New SqlConnection
                        Dim SQLString As String
                        cnn = New SqlConnection(Svr_ConnectionString)
                        cnn.Open()
                        ' A closing bracket in a column name is doubled so the bracket-quoted
                        ' identifier stays valid; for example, Net]Sales becomes [Net]]Sales].
                        SQLString = "Select [" & cb_BaseColumn.SelectedItem.ToString.Replace("]", "]]") & "],[" & cb_TransposeColumn.SelectedItem.ToString.Replace("]", "]]") & "] from " & "[" & Svr_gReTblNo & "]"
                        Dim da As New SqlDataAdapter(SQLString, cnn)
                        ' Finally closes the connection even when Fill throws, and the exception
                        ' then reaches the outer handler.
                        Try
                            da.Fill(dt)
                        Finally
                            cnn.Close()
                        End Try
                        ' A new DataSet holds the filled table and is passed to FrmNavigate's
                        ' trendline export; the helper form is then disposed.
                        cDs = New DataSet
                        cDs.Tables.Add(dt)
                        Dim obj As New FrmNavigate
                        STartProgressBar()
                        With obj
                            .TrendLIne_Export_Data_From_DataSet(cDs)
                            .Dispose()
                        End With

                    ElseIf Svr_sCAAT_Active = False Then
                        Dim cnn As New OleDb.OleDbConnection
                        Dim SQLString As String
                        ' The ACE provider opens the workbook at path s, and HDR=YES makes its
                        ' first row supply the column names used in the query.
                        cnn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        cnn.Open()
                        SQLString = "Select [" & cb_BaseColumn.SelectedItem.ToString & "],[" & cb_TransposeColumn.SelectedItem.ToString & "] from [" & tabname & "]"
                        Dim da As New OleDb.OleDbDataAdapter(SQLString, cnn)
                        Try
                            da.Fill(dt)
                        Finally
                            cnn.Close()
                        End Try
                    End If

                    processThread.Show("Adding Trendlines...Please wait.")
                    ' Trendlines are added on both data-source branches.
                    Call AddTrendLine()


                    If rb_Chart.Checked = True Then
                        Call AdditionalOptions()
                    Else
                        Call AdditionalOptions()
                    End If


                    Date_Formatting()

                Catch ex As Exception
                    Call EndPrb()
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                Call EndPrb()
            End If
            ' EndPrb runs again after either path, in addition to the calls inside each branch.
            Call EndPrb()
        Catch ex As Exception
        End Try
        ' In chart mode, B1 is emptied and its fill is removed; otherwise column B is widened to
        ' 25 so the results are readable.
        If rb_Chart.Checked = True Then
            Globals.ThisAddIn.Application.ActiveSheet.Range("B1").Select()
            Globals.ThisAddIn.Application.Selection.ClearContents()
            With Globals.ThisAddIn.Application.Selection.Interior
                .Pattern = Microsoft.Office.Interop.Excel.Constants.xlNone
                .TintAndShade = 0
                .PatternTintAndShade = 0
            End With
        Else
            Globals.ThisAddIn.Application.Columns("B:B").ColumnWidth = 25.0
        End If
        Globals.ThisAddIn.Application.ActiveSheet.Range("A1").Select()

        ' The form closes first, and Excel alerts and screen updating are turned back on
        ' afterwards.
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub
End Class
