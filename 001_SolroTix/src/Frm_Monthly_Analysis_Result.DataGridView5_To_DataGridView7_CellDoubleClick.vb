' Three double-click handlers turn a row of the monthly summary grids (DataGridView5, 6 and 7)
' into a detail query and pass it to DrillDownResult. Each one takes the group value from cell 0
' and the period value from cell 1. It builds a SELECT over the bracketed fields in
' gRESelFld_ToDis from table tabname. The SELECT filters on gReGroupBy and gReFirstFld, then adds
' the saved condition gReActualcond. The report settings come from shared gRe* variables, and each
' handler writes its results into the shared CelValue, CelValue1 and QryStr. NumericLiteral
' formats numeric filter values the same way for all three handlers.
Option Compare Text
Imports SolroTix.GlobalVariable1
Imports Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Partial Public Class Frm_Monthly_Analysis_Result
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a detail query for the group and period of the chosen row in DataGridView5 and passes
    ''' it to DrillDownResult. It does nothing for detail-period reports, and any error ends it with
    ''' the error's message.
    ''' </summary>
    Private Sub DataGridView5_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView5.CellDoubleClick
        ' A header row has index -1, so a click on it returns before any shared value changes.
        If e.RowIndex < 0 Then Exit Sub
        Try
            ' Under Option Compare Text, "Details" matches in any letter case. The Catch around
            ' this check is empty, so if the check fails, the handler goes on to the drill-down.
            If gRePeriodType = "Details" Then

                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            Dim SelFldfrmDis As String = Nothing

            ' Each name is wrapped in brackets and followed by a comma, so the fields A and B give
            ' "[A],[B],".
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1

                SelFldfrmDis += "[" & gRESelFld_ToDis(i).ToString & "],"

            Next

            ' Removes the comma left after the last bracketed name. If gRESelFld_ToDis is empty,
            ' SelFldfrmDis is still Nothing, TrimEnd throws, and the Catch below shows the error.
            SelFldfrmDis = SelFldfrmDis.TrimEnd(",")
            ' Cell 0 holds the group value and cell 1 the period value. The row comes from
            ' e.RowIndex, which the first line of this handler has checked.
            CelValue = DataGridView5.Rows(e.RowIndex).Cells(0).Value
            ' CelValue and CelValue1 are not local, so they keep the last drilled row's values
            ' after the handler returns.
            CelValue1 = Nothing
            CelValue1 = DataGridView5.Rows(e.RowIndex).Cells(1).Value
            ' In VB string comparison Nothing equals the empty string, so an empty gReGroupBy also
            ' shows this message and stops.
            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            Else
                ' When Svr_sCAAT_Active is set, no branch assigns QryStr, and DrillDownResult
                ' receives whatever QryStr already held.
                If Not Svr_sCAAT_Active Then
                    ' Each field name has its brackets stripped before it is looked up in gCFNum.
                    ' A field found there gets an invariant numeric literal. Any other field gets
                    ' a quoted string with single quotes doubled. The four branches cover the four
                    ' combinations for the group field and the period field.
                    If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then

                        ' Both fields are numeric here. With group cell "12,5" under a
                        ' comma-decimal culture, the filter reads "= 12.5", and the period literal
                        ' sits inside cdate(...). Replace swaps only the first WHERE in
                        ' gReActualcond for " and ", which appends the saved condition to this
                        ' filter.
                        QryStr = "Select " & SelFldfrmDis & "  From " & "[" & tabname & "]" & " " & "where " & "  " & gReGroupBy & " = " & "" & NumericLiteral(CelValue) & "" & " " & "and" & " " & gReFirstFld & " = " & "cdate(" & NumericLiteral(CelValue1) & " " & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & "Order By" & " " & gReFirstFld & ""


                    ElseIf Not gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                        ' Only the group is numeric here. The period text is quoted inside cdate,
                        ' so a cell "Q1" gives cdate('Q1').
                        QryStr = "Select " & SelFldfrmDis & "  From " & "[" & tabname & "]" & " " & "where " & "  " & gReGroupBy & " = " & "" & NumericLiteral(CelValue) & "" & " " & "and" & " " & gReFirstFld & " = " & "cdate(" & "'" & Replace(Convert.ToString(CelValue1), "'", "''") & "'" & ")" & " " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & "Order By" & " " & gReFirstFld & ""

                    ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And Not gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                        ' Only the period is numeric here. A group cell "Shop's" becomes
                        ' 'Shop''s', so the embedded quote does not end the literal.
                        QryStr = "Select " & SelFldfrmDis & "  From " & "[" & tabname & "]" & " " & "where " & "  " & gReGroupBy & " = " & "'" & Replace(Convert.ToString(CelValue), "'", "''") & "'" & " " & "and" & " " & gReFirstFld & " = " & "cdate(" & " " & NumericLiteral(CelValue1) & " " & ")" & " " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & "Order By" & " " & gReFirstFld & ""
                    Else
                        ' Neither field is in gCFNum, so both cell values are written as quoted,
                        ' quote-doubled strings.
                        QryStr = "Select " & SelFldfrmDis & "  From " & "[" & tabname & "]" & " " & "where " & "  " & gReGroupBy & " = " & "'" & Replace(Convert.ToString(CelValue), "'", "''") & "'" & " " & "and" & " " & gReFirstFld & " = " & "cdate(" & "'" & Replace(Convert.ToString(CelValue1), "'", "''") & "'" & " " & ")" & " " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & "Order By" & " " & gReFirstFld & ""

                    End If
                End If
            End If


            ' The finished query goes to DrillDownResult, which opens the detail rows.
            DrillDownResult(QryStr)

        Catch ex As Exception
            ' Every failure ends here with its message and no drill-down. Examples are an empty
            ' field list, a DBNull numeric cell and a value Convert cannot read.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Works like the DataGridView5 handler on DataGridView6, except that the row is read from
    ''' CurrentCell rather than from e.RowIndex.
    ''' </summary>
    Private Sub DataGridView6_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView6.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            If gRePeriodType = "Details" Then

                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            Dim SelFldfrmDis As String = Nothing

            For i As Integer = 0 To gRESelFld_ToDis.Count - 1

                SelFldfrmDis += "[" & gRESelFld_ToDis(i).ToString & "],"

            Next

            ' If gRESelFld_ToDis is empty, SelFldfrmDis is still Nothing here and TrimEnd throws
            ' into the Catch.
            SelFldfrmDis = SelFldfrmDis.TrimEnd(",")
            ' If the grid has no current cell, reading RowIndex throws, and the Catch below shows
            ' the error.
            CelValue = DataGridView6.Rows(DataGridView6.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView6.Rows(DataGridView6.CurrentCell.RowIndex).Cells(1).Value
            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            Else
                If Not Svr_sCAAT_Active Then
                    If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                        ' Both fields are numeric, so NumericLiteral writes both values with a dot
                        ' decimal separator.
                        QryStr = "Select " & SelFldfrmDis & "  From " & "[" & tabname & "]" & " " & "where " & "  " & gReGroupBy & " = " & "" & NumericLiteral(CelValue) & "" & " " & "and" & " " & gReFirstFld & " = " & "cdate(" & NumericLiteral(CelValue1) & " " & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & "Order By" & " " & gReFirstFld & ""
                    ElseIf Not gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                        QryStr = "Select " & SelFldfrmDis & "  From " & "[" & tabname & "]" & " " & "where " & "  " & gReGroupBy & " = " & "" & NumericLiteral(CelValue) & "" & " " & "and" & " " & gReFirstFld & " = " & "cdate(" & "'" & Replace(Convert.ToString(CelValue1), "'", "''") & "'" & ")" & " " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & "Order By" & " " & gReFirstFld & ""
                    ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And Not gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                        QryStr = "Select " & SelFldfrmDis & "  From " & "[" & tabname & "]" & " " & "where " & "  " & gReGroupBy & " = " & "'" & Replace(Convert.ToString(CelValue), "'", "''") & "'" & " " & "and" & " " & gReFirstFld & " = " & "cdate(" & " " & NumericLiteral(CelValue1) & " " & ")" & " " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & "Order By" & " " & gReFirstFld & ""

                    Else
                        ' Neither field is numeric, so both values are quoted with single quotes
                        ' doubled.
                        QryStr = "Select " & SelFldfrmDis & "  From " & "[" & tabname & "]" & " " & "where " & "  " & gReGroupBy & " = " & "'" & Replace(Convert.ToString(CelValue), "'", "''") & "'" & " " & "and" & " " & gReFirstFld & " = " & "cdate(" & "'" & Replace(Convert.ToString(CelValue1), "'", "''") & "'" & " " & ")" & " " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & "Order By" & " " & gReFirstFld & ""

                    End If
                End If
            End If


            ' The query built above, or the earlier QryStr when no branch ran, is passed on.
            DrillDownResult(QryStr)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Works like the DataGridView5 handler on DataGridView7, again reading the row through
    ''' CurrentCell.
    ''' </summary>
    Private Sub DataGridView7_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView7.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            If gRePeriodType = "Details" Then

                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            Dim SelFldfrmDis As String = Nothing

            For i As Integer = 0 To gRESelFld_ToDis.Count - 1

                SelFldfrmDis += "[" & gRESelFld_ToDis(i).ToString & "],"

            Next

            SelFldfrmDis = SelFldfrmDis.TrimEnd(",")
            ' With no current cell this line throws, and the handler ends in its Catch.
            CelValue = DataGridView7.Rows(DataGridView7.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView7.Rows(DataGridView7.CurrentCell.RowIndex).Cells(1).Value
            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            Else
                If Not Svr_sCAAT_Active Then
                    If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                        ' Both fields are numeric here, and both values go through NumericLiteral
                        ' with no quotes.
                        QryStr = "Select " & SelFldfrmDis & "  From " & "[" & tabname & "]" & " " & "where " & "  " & gReGroupBy & " = " & "" & NumericLiteral(CelValue) & "" & " " & "and" & " " & gReFirstFld & " = " & "cdate(" & NumericLiteral(CelValue1) & " " & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & "Order By" & " " & gReFirstFld & ""
                    ElseIf Not gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                        QryStr = "Select " & SelFldfrmDis & "  From " & "[" & tabname & "]" & " " & "where " & "  " & gReGroupBy & " = " & "" & NumericLiteral(CelValue) & "" & " " & "and" & " " & gReFirstFld & " = " & "cdate(" & "'" & Replace(Convert.ToString(CelValue1), "'", "''") & "'" & ")" & " " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & "Order By" & " " & gReFirstFld & ""
                    ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And Not gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                        QryStr = "Select " & SelFldfrmDis & "  From " & "[" & tabname & "]" & " " & "where " & "  " & gReGroupBy & " = " & "'" & Replace(Convert.ToString(CelValue), "'", "''") & "'" & " " & "and" & " " & gReFirstFld & " = " & "cdate(" & " " & NumericLiteral(CelValue1) & " " & ")" & " " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & "Order By" & " " & gReFirstFld & ""

                    Else
                        ' Both fields are text here, and both cell values are quoted strings.
                        QryStr = "Select " & SelFldfrmDis & "  From " & "[" & tabname & "]" & " " & "where " & "  " & gReGroupBy & " = " & "'" & Replace(Convert.ToString(CelValue), "'", "''") & "'" & " " & "and" & " " & gReFirstFld & " = " & "cdate(" & "'" & Replace(Convert.ToString(CelValue1), "'", "''") & "'" & " " & ")" & " " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & "Order By" & " " & gReFirstFld & ""

                    End If
                End If
            End If


            ' When Svr_sCAAT_Active is set, QryStr is whatever an earlier call left in it.
            DrillDownResult(QryStr)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the value with the current culture and writes it with the invariant one, so the query
    ''' always gets a dot decimal separator and no group separators. Example: the text "1.234,5"
    ''' under de-DE becomes 1234.5. A DBNull cell makes Convert.ToDecimal throw, which the caller's
    ''' Catch shows, so no drill-down opens.
    ''' </summary>
    Private Function NumericLiteral(value As Object) As String
        ' A value outside the Decimal range raises OverflowException, and an unparsable string
        ' raises FormatException. Each caller's Catch reports either one.
        Return Convert.ToDecimal(value, System.Globalization.CultureInfo.CurrentCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

End Class
