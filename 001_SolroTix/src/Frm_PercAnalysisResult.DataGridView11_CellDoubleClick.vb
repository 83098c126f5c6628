' Drills down from the combined result grid and manages tab switching on an analysis result form.
' The double-click handler joins the chosen numeric fields into a SELECT list and filters by the
' clicked row's group value (and, in Details mode, its second value). It reads shared state for
' the field lists, the table name and the extra conditions, then hands the finished text to
' DrillDownResult. ToSqlLiteral and SecondFieldCondition format the values placed in that filter.
' The tab handler sets the chart and extract buttons and, when gRePeriodType is Details, rebuilds
' the grid for the chosen rule tab before statistics and status. Option Compare Text makes the =
' string tests here, such as DisplayType and tab names, ignore case.
Option Compare Text

Partial Public Class Frm_PercAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a query for the numeric records behind the double-clicked row of DataGridView11 and
    ''' passes it to DrillDownResult. Any exception is shown and ends the handler, with no query run.
    ''' </summary>
    Private Sub DataGridView11_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Try

        Catch ex As Exception

        End Try
        Try
            ' Starts as Nothing so that the first & in the loop yields just the first bracketed
            ' field.
            Dim SelectedNumericFields As String = Nothing

            ' Each field is bracketed and followed by a comma, for example Amount and Qty give
            ' "[Amount],[Qty]," before the trailing comma is trimmed.
            For i = 0 To gRESelFld_ToDis.Count - 1
                SelectedNumericFields = SelectedNumericFields & "[" & gRESelFld_ToDis(i).ToString & "],"
            Next
            ' With no selected fields the string stays Nothing, this call throws, and the Catch
            ' shows the error and ends the drill-down.
            SelectedNumericFields = SelectedNumericFields.TrimEnd(",")
            ' The row comes from the grid's current cell, not from e.RowIndex, and column 0 holds
            ' the first group field's value.
            CelValue = DataGridView11.Rows(DataGridView11.CurrentCell.RowIndex).Cells(0).Value
            AddGroupByClauseForDrillDown(DataGridView11, DataGridView11.CurrentCell.RowIndex)
            ' The clause is lower-cased and only its first "where" becomes " and ", so it can
            ' follow the first-field test inside one WHERE. gReActualcond gets the same single
            ' replacement at the end of each query.
            gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1)

            ' If DisplayType is neither Summary nor Details, no branch assigns QryStr, so
            ' DrillDownResult gets whatever QryStr held before.
            If Svr_sCAAT_Active = False Then
                If DisplayType = "Summary" Then
                    ' An empty string equals Nothing in VB string comparison, and DBNull's
                    ' ToString is empty, so blank group cells are matched with is Null.
                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & SelectedNumericFields & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        ' Numeric first fields get an unquoted literal from ToSqlLiteral, so 12,5
                        ' typed under a comma culture reaches SQL as 12.5.
                        If gCFNum.Contains(gReFirstFld) Then
                            QryStr = "Select " & SelectedNumericFields & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & ToSqlLiteral(CelValue) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) Then
                            ' Both sides are formatted to day/month/year text, so a stored time of
                            ' day does not stop a row from matching its date.
                            QryStr = "Select " & SelectedNumericFields & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue.ToString, "'", "''") & "','dd/MM/yyyy') " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            ' Any other type is compared as quoted text with apostrophes doubled.
                            QryStr = "Select " & SelectedNumericFields & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CelValue.ToString, "'", "''") & "' " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        End If
                    End If

                ElseIf DisplayType = "Details" Then
                    If CelValue.ToString = Nothing Then
                        ' In Details mode the row's column 1 value also pins gReSecFld, so the
                        ' drill-down narrows to one pair of values. SecondFieldCondition tests an
                        ' empty value with is Null and quotes it unless gReSecFld is numeric.
                        QryStr = "Select " & SelectedNumericFields & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null and " & SecondFieldCondition(DataGridView11.Rows(DataGridView11.CurrentCell.RowIndex).Cells(1).Value) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        If gCFNum.Contains(gReFirstFld) Then
                            QryStr = "Select " & SelectedNumericFields & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & ToSqlLiteral(CelValue) & " and " & SecondFieldCondition(DataGridView11.Rows(DataGridView11.CurrentCell.RowIndex).Cells(1).Value) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) Then
                            QryStr = "Select " & SelectedNumericFields & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue.ToString, "'", "''") & "','dd/MM/yyyy') and " & SecondFieldCondition(DataGridView11.Rows(DataGridView11.CurrentCell.RowIndex).Cells(1).Value) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            QryStr = "Select " & SelectedNumericFields & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CelValue.ToString, "'", "''") & "' and " & SecondFieldCondition(DataGridView11.Rows(DataGridView11.CurrentCell.RowIndex).Cells(1).Value) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        End If
                    End If
                End If
            Else
                ' With Svr_sCAAT_Active set, DisplayType is ignored and the Summary form of the
                ' query is always built.
                If CelValue.ToString = Nothing Then
                    QryStr = "Select " & SelectedNumericFields & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                Else
                    If gCFNum.Contains(gReFirstFld) Then
                        QryStr = "Select " & SelectedNumericFields & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & ToSqlLiteral(CelValue) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        QryStr = "Select " & SelectedNumericFields & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue.ToString, "'", "''") & "','dd/MM/yyyy') " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        QryStr = "Select " & SelectedNumericFields & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CelValue.ToString, "'", "''") & "' " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    End If
                End If
            End If

            ' Runs only when every step above succeeded; any exception jumps to the Catch and no
            ' drill-down happens.
            DrillDownResult(QryStr)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Nothing and DBNull become '' rather than NULL. Numeric text is returned unquoted in
    ''' invariant form, for example "12,5" under a comma-decimal culture gives 12.5. Any other text
    ''' is quoted with doubled apostrophes, for example O'Brien gives 'O''Brien'.
    ''' </summary>
    Private Shared Function ToSqlLiteral(ByVal value As Object) As String
        Dim text As String = ""
        If value IsNot Nothing AndAlso Not IsDBNull(value) Then
            text = CStr(value)
        End If
        ' IsNumeric and CDbl read text by the current culture, while "R" with the invariant
        ' culture writes a dot decimal and enough digits to parse back to the same double. Empty
        ' text is not numeric, so it falls through to ''.
        If IsNumeric(text) Then
            Return CDbl(text).ToString("R", Globalization.CultureInfo.InvariantCulture)
        End If
        Return "'" & Replace(text, "'", "''") & "'"
    End Function

    ''' <summary>
    ''' Returns the second-field test for the Details queries, for example value 3 with a numeric
    ''' gReSecFld gives [gReSecFld]=3 with the field's name inside the brackets.
    ''' </summary>
    Private Function SecondFieldCondition(ByVal value As Object) As String
        ' OrElse stops at Nothing or DBNull, so ToString is never called on a missing value.
        If value Is Nothing OrElse IsDBNull(value) OrElse value.ToString = "" Then
            Return "[" & gReSecFld & "] is Null"
        End If
        If gCFNum.Contains(gReSecFld) Then
            Return "[" & gReSecFld & "]=" & ToSqlLiteral(value)
        End If
        Return "[" & gReSecFld & "]='" & Replace(value.ToString, "'", "''") & "'"
    End Function

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            ' On any tab other than Chart the status is refreshed. A rule tab in Details mode
            ' refreshes it again after its grid is rebuilt.
            If TabControl1.SelectedTab.Name <> "Chart" Then
                UpDateMyStatus()
                Btn_Excel_Chart.Visible = False
            Else
                ' The chart needs at least two columns in the first table of cDs. With fewer, only
                ' a message appears and Btn_Excel_Chart keeps its previous visibility.
                If cDs.Tables(0).Columns.Count >= 2 Then
                    ChartInitialize()
                    ModifyChartView()
                    Btn_Excel_Chart.Visible = True
                Else
                    MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If


            End If

            ' Extract is hidden only on TabPage1 and shown on every other tab, including Chart.
            If TabControl1.SelectedTab.Name = "TabPage1" Then
                Btn_Extract.Visible = False
            Else
                Btn_Extract.Visible = True
            End If

            ' Rule tabs 1 to 10 map to DataGridView1 to DataGridView10 and TabPage_RuleAll to
            ' DataGridView11. The grid is rebuilt before ShowStatistics and UpDateMyStatus run.
            If gRePeriodType = "Details" Then
                If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then
                    DataGridView1_Details()
                    ShowStatistics()
                    UpDateMyStatus()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                    DataGridView2_Details()
                    ShowStatistics()
                    UpDateMyStatus()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                    DataGridView3_Details()
                    ShowStatistics()
                    UpDateMyStatus()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                    DataGridView4_Details()
                    ShowStatistics()
                    UpDateMyStatus()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                    DataGridView5_Details()
                    ShowStatistics()
                    UpDateMyStatus()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                    DataGridView6_Details()
                    ShowStatistics()
                    UpDateMyStatus()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                    DataGridView7_Details()
                    ShowStatistics()
                    UpDateMyStatus()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                    DataGridView8_Details()
                    ShowStatistics()
                    UpDateMyStatus()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                    DataGridView9_Details()
                    ShowStatistics()
                    UpDateMyStatus()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                    DataGridView10_Details()
                    ShowStatistics()
                    UpDateMyStatus()
                ElseIf TabControl1.SelectedTab.Name = "TabPage_RuleAll" Then
                    DataGridView11_Details()
                    ShowStatistics()
                    UpDateMyStatus()
                End If
            End If
        Catch ex As Exception
            ' The exception may come before Extract's visibility is set above, so it is set again
            ' here. A Nothing SelectedTab, whose Name cannot be read, leaves Extract visible.
            Btn_Extract.Visible = TabControl1.SelectedTab Is Nothing OrElse TabControl1.SelectedTab.Name <> "TabPage1"
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
