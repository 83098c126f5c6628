' Builds a drill-down query when a row of one of three result grids is double-clicked, then passes
' it to DrillDownResult. Each of the three handlers reads cell 0 (group value) and cell 1 (date)
' of the current row. It joins them with shared form state (gRESelFld_ToDis, tabname, gReGroupBy,
' gReFirstFld, gReActualcond) into a Select. Whether each field name appears in gCFNum decides how
' its value is written as a literal. Option Compare Text makes the string = comparisons here
' case-insensitive, so "details" also matches "Details".
Option Compare Text

Imports System.Globalization

Partial Public Class Frm_AgingAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Renders a cell value as SQL text: as a bare number when it parses, otherwise as a quoted
    ''' string. For example, "12.50" stays 12.50, and O'Neil becomes 'O''Neil'.
    ''' </summary>
    Private Shared Function SqlNumberLiteral(value As Object) As String
        ' Converts with the invariant culture so the text is parsed back below with the same
        ' decimal separator.
        Dim text As String = Convert.ToString(value, CultureInfo.InvariantCulture)
        Dim dec As Decimal
        ' Float style accepts a sign, a decimal point and an exponent but not thousands
        ' separators. The Decimal round-trip keeps the scale, so "1.50" gives 1.50.
        If Decimal.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, dec) Then
            Return dec.ToString(CultureInfo.InvariantCulture)
        End If
        Dim dbl As Double
        ' Used when the value is beyond Decimal range, such as "1E30". "R" gives a round-trippable
        ' form (1E+30). NaN and infinity are rejected because they are not numeric SQL literals.
        If Double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, dbl) AndAlso Not Double.IsNaN(dbl) AndAlso Not Double.IsInfinity(dbl) Then
            Return dbl.ToString("R", CultureInfo.InvariantCulture)
        End If
        ' Anything non-numeric is quoted with embedded single quotes doubled. The concatenation
        ' with an empty string keeps Replace away from a null reference.
        Return "'" & Replace(text & "", "'", "''") & "'"
    End Function

    ''' <summary>
    ''' Double-clicking a row drills into the detail records for that row's group and date.
    ''' </summary>
    Private Sub DataGridView5_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView5.CellDoubleClick
        ' A negative row index means the column header was double-clicked, which has no row to
        ' drill into.
        If e.RowIndex < 0 Then Exit Sub
        ' Any exception while reading gRePeriodType is swallowed, and the handler carries on as if
        ' the period type were not "Details".
        Try
            If gRePeriodType = "Details" Then Exit Sub
        Catch ex As Exception
        End Try

        Try
            Dim FCol As String = Nothing
            ' Produces a bracketed, comma-separated column list, for example [A],[B], before the
            ' trailing comma is trimmed.
            For i = 0 To gRESelFld_ToDis.Count - 1
                FCol = FCol & "[" & gRESelFld_ToDis(i).ToString & "],"
            Next
            ' With no selected fields FCol stays Nothing, so TrimEnd throws and the catch
            ' ends the handler with its message.
            FCol = FCol.TrimEnd(","c)
            ' Cell 0 holds the group value and cell 1 the date, both read from the row of
            ' CurrentCell. If no cell is current, the catch shows the exception.
            CelValue = DataGridView5.Rows(DataGridView5.CurrentCell.RowIndex).Cells(0).Value
            ' CelValue1 is cleared first, so a failed read below cannot leave the previous click's
            ' date in place.
            CelValue1 = Nothing
            CelValue1 = DataGridView5.Rows(DataGridView5.CurrentCell.RowIndex).Cells(1).Value
            ' For a String, comparing with Nothing is true for both null and empty, so either one
            ' blocks the drill-down.
            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' When Svr_sCAAT_Active is set, no query is built here, and QryStr keeps whatever
            ' value it held before.
            If Not Svr_sCAAT_Active Then
                ' Brackets are stripped before the gCFNum lookup, so [Amount] is checked as
                ' Amount. This branch handles a numeric group field and a numeric date field,
                ' writing both values unquoted.
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    ' The first WHERE in gReActualcond becomes " and " (start 1, count 1), so the
                    ' saved filter is appended to this WHERE clause.
                    QryStr = "Select " & FCol & "  From [" & tabname & "] where   " & gReGroupBy & " = " & SqlNumberLiteral(CelValue) & " and " & gReFirstFld & " = cdate(" & SqlNumberLiteral(CelValue1) & " ) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    ' The group value is numeric and unquoted, while the date is passed to cdate
                    ' as a quoted string with its quotes doubled.
                    QryStr = "Select " & FCol & "  From [" & tabname & "] where   " & gReGroupBy & " = " & SqlNumberLiteral(CelValue) & " and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "')  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False Then
                    ' The group value is quoted text, while the date value goes to cdate unquoted
                    ' through SqlNumberLiteral.
                    QryStr = "Select " & FCol & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate( " & SqlNumberLiteral(CelValue1) & " )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                Else
                    ' Neither field is in gCFNum, so both values are written as quoted strings.
                    QryStr = "Select " & FCol & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "' )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                End If
            End If
            ' Reached only when the grouping check passed, using the query built above or the
            ' existing QryStr.
            DrillDownResult(QryStr)
        Catch ex As Exception
            ' Errors anywhere in building or running the query end the handler with a message box
            ' instead of propagating.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same drill-down as DataGridView5, reading its values from DataGridView6.
    ''' </summary>
    Private Sub DataGridView6_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView6.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            If gRePeriodType = "Details" Then Exit Sub
        Catch ex As Exception
        End Try

        Try
            Dim FCol As String = Nothing
            For i = 0 To gRESelFld_ToDis.Count - 1
                FCol = FCol & "[" & gRESelFld_ToDis(i).ToString & "],"
            Next
            ' With no selected fields FCol is still Nothing, so this call throws and the message
            ' box in the catch is shown.
            FCol = FCol.TrimEnd(","c)
            CelValue = DataGridView6.Rows(DataGridView6.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView6.Rows(DataGridView6.CurrentCell.RowIndex).Cells(1).Value
            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' The four branches below pick quoting by gCFNum membership, exactly as for
            ' DataGridView5.
            If Not Svr_sCAAT_Active Then
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & FCol & "  From [" & tabname & "] where   " & gReGroupBy & " = " & SqlNumberLiteral(CelValue) & " and " & gReFirstFld & " = cdate(" & SqlNumberLiteral(CelValue1) & " ) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & FCol & "  From [" & tabname & "] where   " & gReGroupBy & " = " & SqlNumberLiteral(CelValue) & " and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "')  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False Then
                    QryStr = "Select " & FCol & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate( " & SqlNumberLiteral(CelValue1) & " )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                Else
                    QryStr = "Select " & FCol & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "' )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                End If
            End If

            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same drill-down again, this time driven by DataGridView7.
    ''' </summary>
    Private Sub DataGridView7_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView7.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            If gRePeriodType = "Details" Then Exit Sub
        Catch ex As Exception
        End Try

        Try
            Dim FCol As String = Nothing
            For i = 0 To gRESelFld_ToDis.Count - 1
                FCol = FCol & "[" & gRESelFld_ToDis(i).ToString & "],"
            Next
            FCol = FCol.TrimEnd(","c)
            CelValue = DataGridView7.Rows(DataGridView7.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView7.Rows(DataGridView7.CurrentCell.RowIndex).Cells(1).Value
            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Without Svr_sCAAT_Active no query is built, and the existing QryStr is used.
            If Not Svr_sCAAT_Active Then
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & FCol & "  From [" & tabname & "] where   " & gReGroupBy & " = " & SqlNumberLiteral(CelValue) & " and " & gReFirstFld & " = cdate(" & SqlNumberLiteral(CelValue1) & " ) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & FCol & "  From [" & tabname & "] where   " & gReGroupBy & " = " & SqlNumberLiteral(CelValue) & " and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "')  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False Then
                    QryStr = "Select " & FCol & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate( " & SqlNumberLiteral(CelValue1) & " )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                Else
                    QryStr = "Select " & FCol & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "' )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                End If
            End If

            ' Runs the query built from this grid's current row.
            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
