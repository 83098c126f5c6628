' Lets the user drill down from three summary grids of the character analysis result, and switches
' buttons and the chart when the tab changes. Each grid handler reads the double-clicked row's
' first two cells into the form-level CelValue and CelValue1, builds a SELECT over the chosen
' display fields filtered on the group-by and first fields, and passes it through the shared
' QryStr to DrillDownResult. NumericLiteral formats a cell value for a numeric column and throws
' for anything else, so a bad value ends in the handler's error box. Option Compare Text makes the
' = string checks here, such as the period type and tab name tests, ignore letter case.
Option Compare Text

Imports SolroTix.GlobalVariable1

Partial Public Class Frm_CharacterAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Drill-down for DataGridView8. The handlers for DataGridView9 and DataGridView10 below are
    ''' identical apart from the grid they read, so they must be kept in step.
    ''' </summary>
    Private Sub DataGridView8_CellDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView8.CellDoubleClick
        ' A double-click on the header row has RowIndex -1 and is ignored.
        If e.RowIndex < 0 Then Exit Sub
        Try
            ' When the period type is Details, in any letter case, nothing happens. An exception
            ' from this check is swallowed and the handler carries on.
            If gRePeriodType = "Details" Then Exit Sub
        Catch ex As Exception
        End Try
        Try

            ' Starts as Nothing, so the first concatenation yields just the first bracketed name.
            Dim ColStr As String = Nothing
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                ColStr = ColStr & "[" & gRESelFld_ToDis(i).ToString & "],"
            Next
            ' Drops the trailing comma, so fields A and B give "[A],[B]". If gRESelFld_ToDis is
            ' empty, ColStr is still Nothing and this call throws, which the Catch reports.
            ColStr = ColStr.TrimEnd(",")
            ' The values come from the current cell's row, not from e.RowIndex. They are stored in
            ' form-level fields rather than locals.
            CelValue = DataGridView8.Rows(DataGridView8.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView8.Rows(DataGridView8.CurrentCell.RowIndex).Cells(1).Value
            ' For a String, = Nothing is also true for an empty string, so an empty group-by field
            ' stops here too.
            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' A query is built only when the server connection is inactive. Otherwise QryStr is
            ' not reassigned, and DrillDownResult receives whatever it last held.
            If Server_Connection.Svr_sCAAT_Active = False Then
                ' The four branches cover each mix of numeric and text for the two fields, looking
                ' their names up in gCFNum with the brackets stripped. Numeric values go in bare
                ' through NumericLiteral. Text values are wrapped in single quotes with any
                ' embedded quotes doubled. Only the first WHERE of gReActualcond becomes " and ",
                ' which appends the existing filter to these two equalities.
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = True Then
                    QryStr = "Select " & ColStr & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = " & NumericLiteral(CelValue1) & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = True Then
                    ' Example: a numeric [Qty] holding 7, a text [Name] holding A'B, and a
                    ' gReActualcond of "WHERE [Flag] = 1" give "... where [Qty] = 7 and [Name] =
                    ' 'A''B' and [Flag] = 1 Order By [Name]", with extra spaces in between.
                    QryStr = "Select " & ColStr & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = '" & Replace(CelValue1 & "", "'", "''") & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False Then
                    QryStr = "Select " & ColStr & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = " & NumericLiteral(CelValue1) & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                Else
                    QryStr = "Select " & ColStr & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = '" & Replace(CelValue1 & "", "'", "''") & "'   " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                End If
            End If

            ' Any failure while building or running the query is shown to the user and no
            ' drill-down is opened.
            DrillDownResult(QryStr)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same drill-down as DataGridView8, reading the current row of DataGridView9.
    ''' </summary>
    Private Sub DataGridView9_CellDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView9.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            If gRePeriodType = "Details" Then Exit Sub
        Catch ex As Exception
        End Try
        Try
            Dim ColStr As String = Nothing
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                ColStr = ColStr & "[" & gRESelFld_ToDis(i).ToString & "],"
            Next
            ColStr = ColStr.TrimEnd(",")
            CelValue = DataGridView9.Rows(DataGridView9.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView9.Rows(DataGridView9.CurrentCell.RowIndex).Cells(1).Value
            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' As in the DataGridView8 handler, QryStr keeps its earlier value when the server
            ' connection is active.
            If Server_Connection.Svr_sCAAT_Active = False Then
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = True Then
                    QryStr = "Select " & ColStr & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = " & NumericLiteral(CelValue1) & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = True Then
                    QryStr = "Select " & ColStr & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = '" & Replace(CelValue1 & "", "'", "''") & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False Then
                    QryStr = "Select " & ColStr & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = " & NumericLiteral(CelValue1) & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                Else
                    QryStr = "Select " & ColStr & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = '" & Replace(CelValue1 & "", "'", "''") & "'   " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                End If
            End If

            DrillDownResult(QryStr)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same drill-down again, reading the current row of DataGridView10.
    ''' </summary>
    Private Sub DataGridView10_CellDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView10.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            If gRePeriodType = "Details" Then Exit Sub
        Catch ex As Exception
        End Try
        Try
            Dim ColStr As String = Nothing
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                ColStr = ColStr & "[" & gRESelFld_ToDis(i).ToString & "],"
            Next
            ColStr = ColStr.TrimEnd(",")
            CelValue = DataGridView10.Rows(DataGridView10.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView10.Rows(DataGridView10.CurrentCell.RowIndex).Cells(1).Value
            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' QryStr is rebuilt only when the server connection is inactive.
            If Server_Connection.Svr_sCAAT_Active = False Then
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = True Then
                    QryStr = "Select " & ColStr & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = " & NumericLiteral(CelValue1) & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = True Then
                    QryStr = "Select " & ColStr & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = '" & Replace(CelValue1 & "", "'", "''") & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False Then
                    QryStr = "Select " & ColStr & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = " & NumericLiteral(CelValue1) & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                Else
                    QryStr = "Select " & ColStr & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = '" & Replace(CelValue1 & "", "'", "''") & "'   " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                End If
            End If

            DrillDownResult(QryStr)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the value's text unquoted for numeric columns. A null, empty or non-numeric value
    ''' throws FormatException, which the calling handler reports, so no drill-down query runs.
    ''' </summary>
    Private Function NumericLiteral(value As Object) As String
        ' The invariant culture keeps a dot as the decimal separator, so a Double 1.5 becomes
        ' "1.5" whatever the regional settings are. IsNumeric tests the original value, not this
        ' text.
        Dim text As String = Convert.ToString(value, System.Globalization.CultureInfo.InvariantCulture)
        If Not IsNumeric(value) Then Throw New FormatException()
        Return text
    End Function

    ''' <summary>
    ''' Shows the chart only for the Chart tab when the result table has at least two columns. Any
    ''' other tab updates the status and hides the Excel chart button.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            If CType(TabControl1, TabControl).SelectedTab.Name = "Chart" Then
                ' If Ds is Nothing or has no first table, the exception reaches the Catch below.
                ' Otherwise the chart is initialised before its view is modified.
                If Ds.Tables(0).Columns.Count >= 2 Then
                    Btn_Excel_Chart.Visible = True

                    ChartInitialize()
                    ModifyChartView()
                Else
                    ' With fewer than two columns, the user sees an information box with empty
                    ' text, and the Excel chart button keeps its previous visibility.
                    MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                UpDateMyStatus()
                Btn_Excel_Chart.Visible = False
            End If

            ' This test runs on every tab change, separately from the branch above. Selecting
            ' TabPage1 hides Btn_Extract, and nothing in this handler shows it again.
            If CType(TabControl1, TabControl).SelectedTab.Name = "TabPage1" Then
                Btn_Extract.Visible = False
            End If
        Catch ex As Exception
            ' A selected tab of Nothing or a missing table ends here as an error box, and the
            ' buttons stay as they were.
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
