' Builds and runs a drill-down query when a row in either of two result grids is double-clicked.
' The two handlers are identical except for the grid they read. Each joins the display fields into
' a column list and turns the row's first cell, plus the second cell in Details mode, into WHERE
' conditions chosen by field type. It then appends the grouping text and the saved condition and
' passes QryStr to DrillDownResult. CelValue, QryStr and gDGVcurrentValueGroupBy are shared fields
' that each double-click overwrites, and any exception is caught and discarded.
Option Compare Text

Imports System.Math
Imports System.Data.OleDb

Partial Public Class Frm_PercAnalysisResult
    Inherits System.Windows.Forms.Form

#Region "DRILL DOWN"

    ''' <summary>
    ''' Reads the row from DataGridView9.CurrentCell rather than from e, so it uses whichever cell
    ''' is current when the double-click is handled.
    ''' </summary>
    Private Sub DataGridView9_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Try

        Catch ex As Exception

        End Try
        Try
            ' str1 starts as Nothing, and VB treats Nothing as "" in concatenation. For fields A
            ' and B the loop gives "[A],[B]," and TrimEnd leaves "[A],[B]". If gRESelFld_ToDis is
            ' empty, str1 stays Nothing, TrimEnd throws, and the Catch below ends the handler
            ' without querying.
            Dim str1 As String = Nothing
            For num4 As Integer = 0 To gRESelFld_ToDis.Count - 1
                str1 = str1 & "[" & gRESelFld_ToDis(num4).ToString & "],"
            Next
            str1 = str1.TrimEnd(","c)
            ' Column 0 of the current row holds the first-field value that every branch below
            ' filters on.
            CelValue = DataGridView9.Rows(DataGridView9.CurrentCell.RowIndex).Cells(0).Value
            ' The grid and row index go in here, and gDGVcurrentValueGroupBy is read and rewritten
            ' straight after, so this call must stay ahead of that line.
            AddGroupByClauseForDrillDown(DataGridView9, DataGridView9.CurrentCell.RowIndex)
            ' Replace compares case-sensitively by default, so the clause is lowercased first. For
            ' example, "WHERE a=1 and b=2" becomes " and  a=1 and b=2".
            gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1)
            ' When Svr_sCAAT_Active is True, no branch assigns QryStr, so DrillDownResult receives
            ' whatever QryStr an earlier call left.
            If Svr_sCAAT_Active = False Then
                ' Summary and the final Else build the same conditions; Details adds an equality
                ' on gReSecFld taken from cell 1. Under Option Compare Text, DisplayType matches
                ' regardless of case.
                If DisplayType = "Summary" Then
                    ' With Option Compare Text, a string compared with Nothing is compared with
                    ' "", so an empty cell, including DBNull, whose ToString is "", becomes an "is
                    ' Null" test.
                    If CelValue.ToString = Nothing Then
                        ' The query ends with the row's condition, then the grouping text that now
                        ' starts with " and ", then gReActualcond with its first WHERE swapped for
                        ' " and ". For example, "WHERE x>5" becomes " and  x>5".
                        QryStr = "Select " & str1 & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        ' Membership in gCFNum or gCFDate picks the literal style: a bare number,
                        ' a formatted date, or quoted text.
                        If gCFNum.Contains(gReFirstFld) Then
                            ' Numeric fields are compared unquoted. NumericSqlLiteral_13 still quotes
                            ' text it cannot parse as a finite number.
                            QryStr = "Select " & str1 & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & NumericSqlLiteral_13(CelValue) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) Then
                            ' Both sides are formatted as dd/MM/yyyy by the SQL format function,
                            ' so rows match on the calendar day and any time of day is ignored.
                            ' Apostrophes are doubled so the value stays inside its quotes.
                            QryStr = "Select " & str1 & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CStr(CelValue), "'", "''") & "','dd/MM/yyyy') " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            ' Text values are quoted with apostrophes doubled; O'Neil becomes
                            ' 'O''Neil'.
                            QryStr = "Select " & str1 & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CStr(CelValue), "'", "''") & "' " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        End If
                    End If
                ElseIf DisplayType = "Details" Then
                    ' Even when the first field is null, the row is still narrowed by the second
                    ' field's value.
                    If CelValue.ToString = Nothing Then
                        ' The second field comes from cell 1 and always goes through
                        ' NumericSqlLiteral_13. Numbers are written bare and anything else is quoted,
                        ' so text and numeric second fields both work.
                        QryStr = "Select " & str1 & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null and [" & gReSecFld & "]=" & NumericSqlLiteral_13(Me.DataGridView9.Rows.Item(DataGridView9.CurrentCell.RowIndex).Cells(1).Value) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        If gCFNum.Contains(gReFirstFld) Then
                            ' Both sides go through NumericSqlLiteral_13, so a numeric first field
                            ' and either kind of second field produce valid literals.
                            QryStr = "Select " & str1 & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & NumericSqlLiteral_13(CelValue) & " and [" & gReSecFld & "]=" & NumericSqlLiteral_13(DataGridView9.Rows.Item(DataGridView9.CurrentCell.RowIndex).Cells(1).Value) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) Then
                            QryStr = "Select " & str1 & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CStr(CelValue), "'", "''") & "','dd/MM/yyyy') and [" & gReSecFld & "]=" & NumericSqlLiteral_13(DataGridView9.Rows.Item(DataGridView9.CurrentCell.RowIndex).Cells(1).Value) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            QryStr = "Select " & str1 & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CStr(CelValue), "'", "''") & "' and [" & gReSecFld & "]=" & NumericSqlLiteral_13(DataGridView9.Rows.Item(DataGridView9.CurrentCell.RowIndex).Cells(1).Value) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        End If
                    End If
                Else
                    ' Any other DisplayType takes the same single-field conditions as Summary.
                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & str1 & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        If gCFNum.Contains(gReFirstFld) Then
                            QryStr = "Select " & str1 & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & NumericSqlLiteral_13(CelValue) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) Then
                            QryStr = "Select " & str1 & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CStr(CelValue), "'", "''") & "','dd/MM/yyyy') " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            QryStr = "Select " & str1 & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CStr(CelValue), "'", "''") & "' " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        End If
                    End If
                End If
            End If
            ' Errors raised while building or running the query end here silently, leaving the
            ' grid unchanged.
            DrillDownResult(QryStr)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mirrors DataGridView9_CellDoubleClick line for line, reading DataGridView10 instead, so
    ''' changes to the query building need to be made in both handlers.
    ''' </summary>
    Private Sub DataGridView10_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Try

        Catch ex As Exception

        End Try
        Try
            Dim str1 As String = Nothing
            For num4 As Integer = 0 To gRESelFld_ToDis.Count - 1
                str1 = str1 & "[" & gRESelFld_ToDis(num4).ToString & "],"
            Next
            str1 = str1.TrimEnd(","c)
            CelValue = DataGridView10.Rows(DataGridView10.CurrentCell.RowIndex).Cells(0).Value
            AddGroupByClauseForDrillDown(DataGridView10, DataGridView10.CurrentCell.RowIndex)
            ' The same lowercasing and first-WHERE replacement as the DataGridView9 handler is
            ' applied to this grid's grouping text.
            gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1)
            If Svr_sCAAT_Active = False Then
                If DisplayType = "Summary" Then
                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & str1 & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        If gCFNum.Contains(gReFirstFld) Then
                            QryStr = "Select " & str1 & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & NumericSqlLiteral_13(CelValue) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) Then
                            QryStr = "Select " & str1 & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CStr(CelValue), "'", "''") & "','dd/MM/yyyy') " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            QryStr = "Select " & str1 & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CStr(CelValue), "'", "''") & "' " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        End If
                    End If
                ElseIf DisplayType = "Details" Then
                    If CelValue.ToString = Nothing Then
                        ' In Details mode a null first field is paired with cell 1 of this grid's
                        ' current row.
                        QryStr = "Select " & str1 & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null and [" & gReSecFld & "]=" & NumericSqlLiteral_13(Me.DataGridView10.Rows.Item(DataGridView10.CurrentCell.RowIndex).Cells(1).Value) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        If gCFNum.Contains(gReFirstFld) Then
                            QryStr = "Select " & str1 & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & NumericSqlLiteral_13(CelValue) & " and [" & gReSecFld & "]=" & NumericSqlLiteral_13(DataGridView10.Rows.Item(DataGridView10.CurrentCell.RowIndex).Cells(1).Value) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) Then
                            QryStr = "Select " & str1 & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CStr(CelValue), "'", "''") & "','dd/MM/yyyy') and [" & gReSecFld & "]=" & NumericSqlLiteral_13(DataGridView10.Rows.Item(DataGridView10.CurrentCell.RowIndex).Cells(1).Value) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            QryStr = "Select " & str1 & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CStr(CelValue), "'", "''") & "' and [" & gReSecFld & "]=" & NumericSqlLiteral_13(DataGridView10.Rows.Item(DataGridView10.CurrentCell.RowIndex).Cells(1).Value) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        End If
                    End If
                Else
                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & str1 & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        If gCFNum.Contains(gReFirstFld) Then
                            QryStr = "Select " & str1 & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & NumericSqlLiteral_13(CelValue) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) Then
                            QryStr = "Select " & str1 & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CStr(CelValue), "'", "''") & "','dd/MM/yyyy') " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            QryStr = "Select " & str1 & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CStr(CelValue), "'", "''") & "' " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        End If
                    End If
                End If
            End If
            ' The same shared QryStr is handed on, so the two grids never run separate queries at
            ' once.
            DrillDownResult(QryStr)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Turns a cell value into SQL text. Numbers come back bare, anything else is quoted with
    ''' doubled apostrophes, and Nothing or DBNull give an empty string.
    ''' </summary>
    Private Shared Function NumericSqlLiteral_13(ByVal value As Object) As String
        ' An empty result leaves nothing after the "=" in the caller's condition.
        If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
        If TypeOf value Is String Then
            Dim d As Double
            ' Double.TryParse uses the current culture, so "12.50" becomes 12.5 and CStr writes
            ' "12.5". "NaN" and "Infinity" parse but are rejected here, so they fall through and
            ' are quoted.
            If Double.TryParse(CStr(value), d) AndAlso Not Double.IsNaN(d) AndAlso Not Double.IsInfinity(d) Then Return CStr(d)
        ElseIf IsNumeric(value) Then
            ' Non-string numeric values such as an Integer 7 are written as "7" without quotes.
            Return CStr(value)
        End If
        ' Unparseable strings and other non-numeric values end here; abc becomes 'abc', and it's
        ' becomes 'it''s'.
        Return "'" & Replace(CStr(value), "'", "''") & "'"
    End Function

#End Region

End Class
