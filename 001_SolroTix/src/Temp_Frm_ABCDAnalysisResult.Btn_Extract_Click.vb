' Drills down from, and exports, the results shown on this ABCD analysis form. A double-click on
' the fourth grid turns the clicked row's key values into a SELECT over the shared display-field
' list, the shared table name and the stored analysis filter. DrillDownResult then runs that query
' and opens FrmDrillDownResult only when rows come back. SqlNumberLiteral and SecFldCondition turn
' cell values into SQL literals according to the field's type. The extract button copies the rows
' of cDs.Tables(0) that belong to the selected tab into Ds_Export, using the running row counts of
' the four grids, and shows Frm_ExportResult modally before this form closes. Option Compare Text
' makes each plain string comparison here case-insensitive, including the tab names and display
' types.
Option Compare Text

Imports System.Globalization

Partial Public Class Temp_Frm_ABCDAnalysisResult
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView4_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView4.CellDoubleClick
        ' A double-click on the column header gives RowIndex -1, so header clicks are ignored.
        If e.RowIndex < 0 Then Exit Sub
        Dim DrilQuery As String = Nothing
        Try
            ' Detail-period results are not drilled further. Any error while checking the period
            ' type is swallowed, and the drill-down goes on.
            If gRePeriodType = "Details" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try

            ' Builds the column list, for example fields A and B give "[A],[B]," and then
            ' "[A],[B]" after the trim. With no fields the string stays Nothing, so TrimEnd throws
            ' and the message is shown by the catch below.
            For i As Integer = 0 To (gRESelFld_ToDis.Count - 1)
                DrilQuery = DrilQuery & "[" & gRESelFld_ToDis.Item(i).ToString & "],"
            Next
            DrilQuery = DrilQuery.TrimEnd(CChar(","))
            ' The key is read from column 0 of the row holding the current cell. That cell's value
            ' is also kept in the shared CelValue.
            CelValue = DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(0).Value
            If DisplayType = "Summary" Then
                ' A DBNull cell's ToString is empty, and VB compares an empty string as equal to
                ' Nothing, so both null and empty cells take the "is Null" branch.
                If Not CelValue.ToString = Nothing Then

                    If gCFNum.Contains(gReFirstFld) = True Then
                        ' Replace swaps the first "WHERE" in the stored filter, case-insensitively,
                        ' for " and ", so the analysis filter is appended to the drill-down
                        ' condition. An empty filter adds nothing.
                        QryStr = "Select " & DrilQuery & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & SqlNumberLiteral(CelValue) & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                    ElseIf gCFDate.Contains(gReFirstFld) = True Then
                        ' Both sides go through format with the same pattern, so the match is made
                        ' on the day, month and year text rather than on the raw stored value.
                        QryStr = "Select " & DrilQuery & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CStr(CelValue), "'", "''") & "','dd/MM/yyyy')" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                    Else
                        ' A text key is quoted with its apostrophes doubled, so O'Brien becomes
                        ' 'O''Brien'.
                        QryStr = "Select " & DrilQuery & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CStr(CelValue), "'", "''") & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                    End If
                Else
                    QryStr = "Select " & DrilQuery & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                End If
            ElseIf DisplayType = "Details" Then
                ' Details rows carry a second key, so each branch here adds SecFldCondition's
                ' clause before the analysis filter.
                If Not CelValue.ToString = Nothing Then

                    If gCFNum.Contains(gReFirstFld) = True Then
                        ' In Details mode the second grid column holds the gReSecFld value.
                        ' SecFldCondition matches it by the field's type, and a null as "is Null".
                        QryStr = "Select " & DrilQuery & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & SqlNumberLiteral(CelValue) & SecFldCondition(DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(1).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                    ElseIf gCFDate.Contains(gReFirstFld) = True Then
                        QryStr = "Select " & DrilQuery & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CStr(CelValue), "'", "''") & "','dd/MM/yyyy')" & SecFldCondition(DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(1).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                    Else
                        QryStr = "Select " & DrilQuery & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CStr(CelValue), "'", "''") & "'" & SecFldCondition(DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(1).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                    End If
                Else
                    QryStr = "Select " & DrilQuery & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null" & SecFldCondition(DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(1).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                End If
            Else
                ' Any other display type builds the same query as Summary, with no second-field
                ' clause.
                If Not CelValue.ToString = Nothing Then

                    If gCFNum.Contains(gReFirstFld) = True Then
                        QryStr = "Select " & DrilQuery & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & SqlNumberLiteral(CelValue) & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                    ElseIf gCFDate.Contains(gReFirstFld) = True Then
                        QryStr = "Select " & DrilQuery & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CStr(CelValue), "'", "''") & "','dd/MM/yyyy')" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                    Else
                        QryStr = "Select " & DrilQuery & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CStr(CelValue), "'", "''") & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                    End If
                Else
                    QryStr = "Select " & DrilQuery & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                End If
            End If
            ' Any error while building the query is shown, and no drill-down opens.
            DrillDownResult(QryStr)

        Catch ex As Exception
            ' Errors from building or running the query end here, and nothing further opens.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Writes a value as a SQL number. Numeric types use the invariant culture, so 1234.5 is
    ''' written as 1234.5 even where the local decimal mark is a comma. Text that parses as a
    ''' decimal in the current culture is rewritten the same way, so a German "1.234,5" becomes
    ''' 1234.5. Anything else is quoted as text.
    ''' </summary>
    Private Function SqlNumberLiteral(ByVal value As Object) As String
        Dim num As Decimal
        If value IsNot Nothing AndAlso Not IsDBNull(value) Then
            Select Case Type.GetTypeCode(value.GetType())
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                     TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    Return Convert.ToString(value, CultureInfo.InvariantCulture)
            End Select
            ' NumberStyles.Number accepts a sign, group separators and a decimal point, but no
            ' currency symbol or exponent.
            If Decimal.TryParse(value.ToString(), NumberStyles.Number, CultureInfo.CurrentCulture, num) Then
                Return num.ToString(CultureInfo.InvariantCulture)
            End If
        End If
        ' Null and DBNull both convert to an empty string here, so they come out as ''.
        ' Non-numeric text, such as "abc", comes out as 'abc'.
        Return "'" & Replace(Convert.ToString(value), "'", "''") & "'"
    End Function
    ''' <summary>
    ''' The condition on the second field: "is Null" for a null cell, a quoted string for a text
    ''' field (so a code such as "00123" keeps its zeros), otherwise SqlNumberLiteral's value.
    ''' </summary>
    Private Function SecFldCondition(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then
            Return " and [" & gReSecFld & "] is Null"
        End If
        ' A field that is not listed in gCFStr goes through SqlNumberLiteral, which still quotes
        ' any value it cannot read as a number.
        If gCFStr.Contains(gReSecFld) = True Then
            Return " and [" & gReSecFld & "]='" & Replace(Convert.ToString(value), "'", "''") & "'"
        End If
        Return " and [" & gReSecFld & "]=" & SqlNumberLiteral(value)
    End Function
    Private Sub DrillDownResult(ByVal DrilQuery As String)

        ' Stays 0 when the query fails, but that path leaves the method before the count is used.
        Dim Row_Count As Integer = 0
        ' If FillDataset throws, the error is shown and no drill-down opens.
        DrillDataSet.Clear()
        Try
            DrillDataSet = FillDataset(DrilQuery, CommandType.Text, Nothing)
            Row_Count = DrillDataSet.Tables(0).Rows.Count
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ' Set on every successful query, even when no rows are found and no form opens.
        ResultFormName = "Pattern Analysis"
        If (Row_Count >= 1) Then
            Dim _DrillDownResultfrm As FrmDrillDownResult = New FrmDrillDownResult
            ' The query is not handed to the new form directly. It is left in the shared
            ' DrillQryString before the modal dialog opens.
            DrillQryString = DrilQuery
            _DrillDownResultfrm.ShowDialog()
        Else
            MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub
    ''' <summary>
    ''' Every export path hides this form, shows Frm_ExportResult modally, and then closes this form
    ''' once the dialog returns.
    ''' </summary>
    Private Sub Btn_Extract_Click(sender As Object, e As EventArgs) Handles Btn_Extract.Click
        Try
            ' cDs.Tables(0) is expected to hold the rows of rules 1 to 4 one after another, in the
            ' same order and counts as DataGridView1 to DataGridView4.
            If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then

                Try
                    Ds_Export = New DataTable
                    Ds_Export = cDs.Tables(0)
                    Dim Rule1Count As Integer = 0
                    Rule1Count = DataGridView1.RowCount
                    ' Rule 1 is the first Rule1Count rows. CopyToDataTable throws when the slice
                    ' is empty, and the inner catch reports that.
                    Ds_Export = (From dRow In Ds_Export.Rows().Cast(Of DataRow)().Take(Rule1Count)).CopyToDataTable()
                    Me.Hide()
                    Dim frm As New Frm_ExportResult()
                    frm.Pareto_DisplayType = DisplayType
                    frm.ShowDialog()
                    frm.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    ' The form is shown again only so that Close runs on a visible form. The menu
                    ' refresh follows once the form has closed.
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    ' Re-shows the form when the error came after Hide, so the user is not left
                    ' without a window.
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try

            ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                Try
                    Ds_Export = New DataTable
                    Ds_Export = cDs.Tables(0)
                    Dim Rule1Count As Integer = 0
                    Dim Rule2Count As Integer = 0
                    Dim Rule3Count As Integer = 0
                    Rule1Count = DataGridView1.RowCount
                    Rule2Count = DataGridView2.RowCount
                    Rule3Count = DataGridView3.RowCount

                    ' Rule 2 starts after rule 1's rows. With 5 rows in grid 1 and 3 in grid 2,
                    ' rows 6 to 8 are taken.
                    Ds_Export = (From dRow In Ds_Export.Rows().Cast(Of DataRow)().Skip(Rule1Count).Take(Rule2Count)).CopyToDataTable()
                    Me.Hide()
                    Dim frm As New Frm_ExportResult()
                    frm.Pareto_DisplayType = DisplayType
                    frm.ShowDialog()
                    frm.Dispose()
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
                    Ds_Export = cDs.Tables(0)
                    Dim Rule1Count As Integer = 0
                    Dim Rule2Count As Integer = 0
                    Dim Rule3Count As Integer = 0
                    Dim Rule12Count As Integer = 0
                    Rule1Count = DataGridView1.RowCount
                    Rule2Count = DataGridView2.RowCount
                    Rule3Count = DataGridView3.RowCount
                    Rule12Count = Rule1Count + Rule2Count
                    ' Rule 3 skips the first two rules together. With grids of 5, 3 and 4 rows, 8
                    ' rows are skipped and rows 9 to 12 are taken.
                    Ds_Export = (From dRow In Ds_Export.Rows().Cast(Of DataRow)().Skip(Rule12Count).Take(Rule3Count)).CopyToDataTable()
                    Me.Hide()
                    Dim frm As New Frm_ExportResult()
                    frm.Pareto_DisplayType = DisplayType
                    frm.ShowDialog()
                    frm.Dispose()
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
                    Ds_Export = cDs.Tables(0)
                    Dim Rule1Count As Integer = 0
                    Dim Rule2Count As Integer = 0
                    Dim Rule3Count As Integer = 0
                    Dim Rule4Count As Integer = 0
                    Dim Rule123Count As Integer = 0
                    Rule1Count = DataGridView1.RowCount
                    Rule2Count = DataGridView2.RowCount
                    Rule3Count = DataGridView3.RowCount
                    Rule4Count = DataGridView4.RowCount
                    Rule123Count = Rule1Count + Rule2Count + Rule3Count
                    ' Rule 4 skips all three earlier rules. With 5, 3 and 4 rows before it, the
                    ' slice starts at row 13 and takes DataGridView4.RowCount rows.
                    Ds_Export = (From dRow In Ds_Export.Rows().Cast(Of DataRow)().Skip(Rule123Count).Take(Rule4Count)).CopyToDataTable()
                    Me.Hide()
                    Dim frm As New Frm_ExportResult()
                    frm.Pareto_DisplayType = DisplayType
                    frm.ShowDialog()
                    frm.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try
            ElseIf TabControl1.SelectedTab.Name = "TabPage1" Then

                Try
                    ' This tab exports the whole of cDs.Tables(0) with no slicing.
                    Ds_Export = New DataTable
                    Ds_Export = cDs.Tables(0)
                    Me.Hide()
                    Dim frm As New Frm_ExportResult()
                    frm.Pareto_DisplayType = DisplayType
                    frm.ShowDialog()
                    frm.Dispose()
                    DataGridView1.Refresh()
                    Me.Show()
                    Me.Close()
                    EnableDisableMenuAfterExcelView()
                Catch ex As Exception
                    If Not Me.IsDisposed AndAlso Not Me.Visible Then Me.Show()
                    MessageBox.Show(ex.Message)
                End Try

            End If
        Catch ex As Exception
            ' Errors outside the inner handlers, such as no selected tab, are swallowed without a
            ' message.
            Exit Sub
        End Try
    End Sub
End Class
