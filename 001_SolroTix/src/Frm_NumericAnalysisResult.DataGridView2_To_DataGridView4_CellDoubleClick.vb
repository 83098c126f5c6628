' Double-clicking a data row in any of three summary grids builds a SELECT that fetches the detail
' records behind that row and hands it to DrillDownResult. Each handler reads the row's first two
' cells as values of the group-by field and the first analysis field. It chooses a numeric or a
' quoted literal for each value by whether the field name appears in gCFNum, then appends the
' saved analysis condition. The results pass through the shared CelValue, CelValue1 and QryStr,
' which are all set before DrillDownResult runs. Option Compare Text makes string tests such as
' the "Details" check ignore case.
Option Compare Text

Partial Public Class Frm_NumericAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row index -1 is the column header, so header double-clicks return at once.
    ''' </summary>
    Private Sub DataGridView2_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            ' Detail-period results are not drilled into further. Any error raised by this check
            ' is swallowed, and the handler carries on.
            If gRePeriodType = "Details" Then Exit Sub
        Catch ex As Exception
        End Try
        Try
            ' With no display fields, selcol stays Nothing and TrimEnd throws. The outer Catch
            ' then shows the error and ends the handler.
            Dim selcol As String = Nothing
            ' Each display field is bracketed and comma-joined. For example, Amt and Party give
            ' "[Amt],[Party]" once the trailing comma is trimmed.
            For i = 0 To gRESelFld_ToDis.Count - 1
                selcol = selcol + "[" & gRESelFld_ToDis(i).ToString() & "],"
            Next
            selcol = selcol.TrimEnd(",")
            CelValue = Nothing
            ' Both values come from the row of the grid's current cell, not from e.RowIndex.
            ' Column 0 pairs with gReGroupBy and column 1 with gReFirstFld.
            CelValue = DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(1).Value
            ' An empty string compares equal to Nothing in Visual Basic, so an empty group-by
            ' field also ends the drill-down here.
            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' When Svr_sCAAT_Active is True, no query is built here, and DrillDownResult receives
            ' QryStr with whatever text it already holds.
            If Svr_sCAAT_Active = False Then

                ' gCFNum holds bare field names, so brackets are stripped before each lookup. The
                ' four branches cover both fields numeric, only the group-by numeric, only the
                ' first field numeric, and neither. Numeric fields get SqlNumberLiteral output,
                ' and the others get a quoted string with single quotes doubled.
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = True Then
                    ' Appends the analysis filter by replacing the first WHERE, in any case, with
                    ' "and". For example, "WHERE [Amt] > 100" becomes " and  [Amt] > 100".
                    QryStr = "Select " & selcol & "  From [" & tabname & "] where   " & gReGroupBy & " = " & SqlNumberLiteral(CelValue) & " and " & gReFirstFld & " = " & SqlNumberLiteral(CelValue1) & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = True Then
                    ' Here the group-by is numeric and the first field is text. For example, group
                    ' 7 and value Shop's give "= 7 and [Party] = 'Shop''s'". Appending "" turns a
                    ' Nothing cell into an empty string before quoting.
                    QryStr = "Select " & selcol & "  From [" & tabname & "] where   " & gReGroupBy & " = " & SqlNumberLiteral(CelValue) & " and " & gReFirstFld & " = '" & Replace(CStr(CelValue1 & ""), "'", "''") & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = True And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False Then
                    ' This is the mirror case: the group-by value is quoted text and the first
                    ' field's value is a number.
                    QryStr = "Select " & selcol & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CStr(CelValue & ""), "'", "''") & "' and " & gReFirstFld & " = " & SqlNumberLiteral(CelValue1) & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                Else
                    ' Neither field is numeric, so both values are compared as quoted strings.
                    QryStr = "Select " & selcol & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CStr(CelValue & ""), "'", "''") & "' and " & gReFirstFld & " = '" & Replace(CStr(CelValue1 & ""), "'", "''") & "'   " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                End If

            End If
            ' Any error while building or running the query is shown to the user here.
            DrillDownResult(QryStr)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' This runs the same drill-down as the DataGridView2 handler but reads DataGridView3's current
    ''' row. Here CelValue is cleared before selcol is built, so if that step fails, CelValue is
    ''' left as Nothing.
    ''' </summary>
    Private Sub DataGridView3_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView3.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            If gRePeriodType = "Details" Then Exit Sub
        Catch ex As Exception
        End Try
        Try
            CelValue = Nothing
            Dim selcol As String = Nothing
            For i = 0 To gRESelFld_ToDis.Count - 1
                selcol = selcol + "[" & gRESelFld_ToDis(i).ToString() & "],"
            Next
            selcol = selcol.TrimEnd(",")
            CelValue = DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(1).Value
            ' The group-by check comes after both cells are read, so CelValue and CelValue1 are
            ' already updated even when no query follows.
            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If Svr_sCAAT_Active = False Then

                ' The query shapes match the DataGridView2 handler one for one. A change to the
                ' SQL in one handler must be copied to the other two to keep the drill-downs the
                ' same.
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = True Then
                    QryStr = "Select " & selcol & "  From [" & tabname & "] where   " & gReGroupBy & " = " & SqlNumberLiteral(CelValue) & " and " & gReFirstFld & " = " & SqlNumberLiteral(CelValue1) & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = True Then
                    QryStr = "Select " & selcol & "  From [" & tabname & "] where   " & gReGroupBy & " = " & SqlNumberLiteral(CelValue) & " and " & gReFirstFld & " = '" & Replace(CStr(CelValue1 & ""), "'", "''") & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = True And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False Then
                    QryStr = "Select " & selcol & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CStr(CelValue & ""), "'", "''") & "' and " & gReFirstFld & " = " & SqlNumberLiteral(CelValue1) & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                Else
                    QryStr = "Select " & selcol & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CStr(CelValue & ""), "'", "''") & "' and " & gReFirstFld & " = '" & Replace(CStr(CelValue1 & ""), "'", "''") & "'   " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                End If

            End If
            DrillDownResult(QryStr)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' This is the third copy of the drill-down, driven by DataGridView4's current row.
    ''' </summary>
    Private Sub DataGridView4_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView4.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            If gRePeriodType = "Details" Then Exit Sub
        Catch ex As Exception
        End Try
        Try
            Dim selcol As String = Nothing
            For i = 0 To gRESelFld_ToDis.Count - 1
                selcol = selcol + "[" & gRESelFld_ToDis(i).ToString() & "],"
            Next
            selcol = selcol.TrimEnd(",")
            CelValue = Nothing
            CelValue = DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(1).Value
            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If Svr_sCAAT_Active = False Then
                ' The first test uses the non-short-circuit And, so both field names are looked up
                ' even when the first is not in gCFNum.
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = True Then
                    QryStr = "Select " & selcol & "  From [" & tabname & "] where   " & gReGroupBy & " = " & SqlNumberLiteral(CelValue) & " and " & gReFirstFld & " = " & SqlNumberLiteral(CelValue1) & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = True Then
                    QryStr = "Select " & selcol & "  From [" & tabname & "] where   " & gReGroupBy & " = " & SqlNumberLiteral(CelValue) & " and " & gReFirstFld & " = '" & Replace(CStr(CelValue1 & ""), "'", "''") & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = True And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False Then
                    QryStr = "Select " & selcol & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CStr(CelValue & ""), "'", "''") & "' and " & gReFirstFld & " = " & SqlNumberLiteral(CelValue1) & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                Else
                    QryStr = "Select " & selcol & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CStr(CelValue & ""), "'", "''") & "' and " & gReFirstFld & " = '" & Replace(CStr(CelValue1 & ""), "'", "''") & "'   " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                End If
            End If
            ' Whichever branch ran, QryStr is filtered on both cell values and sorted by the first
            ' analysis field.
            DrillDownResult(QryStr)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Turns a cell value into SQL text for a numeric comparison. Nothing and DBNull both become
    ''' the keyword NULL.
    ''' </summary>
    Private Shared Function SqlNumberLiteral(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return "NULL"
        ' Numeric CLR types are written with the invariant culture. So 1234.5 stays "1234.5" even
        ' where the current culture uses a comma as the decimal separator.
        Select Case Type.GetTypeCode(value.GetType())
            Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                 TypeCode.Int64, TypeCode.UInt64, TypeCode.Decimal, TypeCode.Double, TypeCode.Single
                Return Convert.ToString(value, System.Globalization.CultureInfo.InvariantCulture)
        End Select
        ' Other values, usually strings, are parsed as Decimal, allowing a sign, a decimal point,
        ' an exponent and surrounding spaces. For example, " 42 " becomes "42", and "-3.50" keeps
        ' its scale as "-3.50". A value outside Decimal's range, such as "1E40", fails here and
        ' falls through.
        Dim d As Decimal
        If Decimal.TryParse(CStr(value), System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, d) Then
            Return d.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If
        ' Text that is not a number comes back as a quoted literal with single quotes doubled. For
        ' example, ab'c becomes 'ab''c', so the comparison still runs against a string.
        Return "'" & Replace(CStr(value), "'", "''") & "'"
    End Function

End Class
