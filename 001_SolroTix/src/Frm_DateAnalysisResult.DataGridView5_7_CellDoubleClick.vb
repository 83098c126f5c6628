' Builds and runs drill-down queries when a row of DataGridView5, DataGridView6 or DataGridView7
' is double-clicked. Each handler reads the first two cells of the current row and turns them into
' equality filters on the shared gReGroupBy and gReFirstFld fields. It then appends the saved
' condition in gReActualcond and hands the text to DrillDownResult through the shared QryStr
' field. SqlNumber formats a value as a bare number, NULL or a quoted string for the branches
' where gCFNum holds the field name. Option Compare Text makes the string comparisons below
' case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports System.Globalization
Imports System.Runtime.InteropServices.Marshal
Imports DataTable_To_Excel.Conversion1
Imports WINCER_Tab.CustomTabControl

Partial Public Class Frm_DateAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns NULL when the value is empty, and the value unquoted when it parses as a finite
    ''' Double under the invariant culture. Anything else is wrapped in single quotes with inner
    ''' quotes doubled. For example,
    ''' 12.5 gives 12.5, and O'Brien gives 'O''Brien'. NaN and Infinity are quoted rather than
    ''' passed through as numbers.
    ''' </summary>
    Private Function SqlNumber(ByVal value As Object) As String
        ' Convert.ToString gives an empty string for both Nothing and DBNull, so a blank grid cell
        ' ends up as the SQL keyword NULL.
        Dim text As String = Convert.ToString(value, CultureInfo.InvariantCulture)
        Dim number As Double
        If text.Length = 0 Then
            Return "NULL"
        End If
        ' NumberStyles.Float accepts a sign, a decimal point, an exponent and surrounding spaces
        ' but no thousands separator, so 1e3 is returned as written while 1,234 falls through and
        ' is quoted. The original text, not the parsed number, is returned, so no reformatting
        ' takes place.
        If (Double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, number) AndAlso Not Double.IsNaN(number) AndAlso Not Double.IsInfinity(number)) Then
            Return text
        End If
        Return "'" & text.Replace("'", "''") & "'"
    End Function

    Private Sub DataGridView5_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView5.CellDoubleClick
        ' A double-click on the column header row gives RowIndex -1 and is ignored.
        If e.RowIndex < 0 Then Exit Sub
        Try
            ' Under Option Compare Text this matches Details in any letter case, and the handler
            ' then does nothing.
            If (gRePeriodType = "Details") Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        ' Any exception while building or running the drill-down is shown in a message box, and
        ' the form is left unchanged.
        Try
            ' Brackets each name in gRESelFld_ToDis, so Amt and Dt give [Amt],[Dt] once the
            ' trailing comma is trimmed.
            Dim ToSelect As String = Nothing
            For iSelCol As Integer = 0 To gRESelFld_ToDis.Count - 1
                ToSelect = ToSelect & "[" & gRESelFld_ToDis(iSelCol).ToString & "],"
            Next
            ' If gRESelFld_ToDis is empty, ToSelect stays Nothing and TrimEnd throws. The Catch
            ' below then reports it and ends the handler.
            ToSelect = ToSelect.TrimEnd(",")
            ' The group value comes from column 0 and the first-field value from column 1 of the
            ' row holding the current cell, both kept in the shared fields CelValue and CelValue1.
            CelValue = DataGridView5.Rows(DataGridView5.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView5.Rows(DataGridView5.CurrentCell.RowIndex).Cells(1).Value
            ' Comparing a string to Nothing is true for both Nothing and an empty string, so
            ' either one stops the drill-down.
            If (gReGroupBy = Nothing) Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                ' When Svr_sCAAT_Active is True no query is built here, and DrillDownResult
                ' receives whatever QryStr already holds.
                If (Svr_sCAAT_Active = False) Then
                    ' gCFNum is searched with the brackets stripped from each field name, so [Amt]
                    ' matches an entry Amt. The four branches cover every combination: a value
                    ' whose field name is found goes through SqlNumber, and a value whose name is
                    ' not found is wrapped in quotes with inner quotes doubled.
                    If (gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", ""))) Then
                        ' Replace swaps only the first WHERE, in any case, for and, so a saved
                        ' condition WHERE [Amt] > 5 continues this clause as and [Amt] > 5. The
                        ' first-field value is always wrapped in cdate, so in this branch a blank
                        ' cell yields cdate(NULL ).
                        QryStr = "Select " & ToSelect & "  From " & "[" & tabname & "] where   " & gReGroupBy & " = " & SqlNumber(CelValue) & " and " & gReFirstFld & " = cdate(" & SqlNumber(CelValue1) & " ) " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""

                    ElseIf (gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", ""))) Then
                        ' The group value goes through SqlNumber while the first-field value is
                        ' passed to cdate as quoted text.
                        QryStr = "Select " & ToSelect & "  From " & "[" & tabname & "] where   " & gReGroupBy & " = " & SqlNumber(CelValue) & " and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "') " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""

                    ElseIf (gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False) Then
                        ' The group value is quoted as text, so Kid's becomes 'Kid''s', while the
                        ' first-field value goes through SqlNumber.
                        QryStr = "Select " & ToSelect & "  From " & "[" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate( " & SqlNumber(CelValue1) & " )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""
                    Else
                        ' Neither name is in gCFNum, so both values are quoted and a blank cell
                        ' becomes '' rather than NULL.
                        QryStr = "Select " & ToSelect & "  From " & "[" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "' )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""
                    End If
                End If
                DrillDownResult(QryStr)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Performs the same drill-down as the DataGridView5 handler but reads DataGridView6. The query
    ''' text is built identically, so a change to one handler's branches needs the same change in
    ''' the other two.
    ''' </summary>
    Private Sub DataGridView6_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView6.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            If (gRePeriodType = "Details") Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            Dim ToSelect As String = Nothing
            For iSelCol As Integer = 0 To gRESelFld_ToDis.Count - 1
                ToSelect = ToSelect & "[" & gRESelFld_ToDis(iSelCol).ToString & "],"
            Next
            ' Throws when gRESelFld_ToDis is empty, which ends in the error message box below.
            ToSelect = ToSelect.TrimEnd(",")
            ' The group value and first-field value are taken from this grid's first two columns,
            ' in that order.
            CelValue = DataGridView6.Rows(DataGridView6.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView6.Rows(DataGridView6.CurrentCell.RowIndex).Cells(1).Value
            If (gReGroupBy = Nothing) Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                If (Svr_sCAAT_Active = False) Then
                    ' Makes the same four-way choice between SqlNumber and quoting as the
                    ' DataGridView5 handler, keyed on whether each bracket-stripped field name is
                    ' in gCFNum.
                    If (gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", ""))) Then
                        QryStr = "Select " & ToSelect & "  From " & "[" & tabname & "] where   " & gReGroupBy & " = " & SqlNumber(CelValue) & " and " & gReFirstFld & " = cdate(" & SqlNumber(CelValue1) & " ) " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""

                    ElseIf (gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", ""))) Then
                        QryStr = "Select " & ToSelect & "  From " & "[" & tabname & "] where   " & gReGroupBy & " = " & SqlNumber(CelValue) & " and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "') " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""

                    ElseIf (gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False) Then
                        QryStr = "Select " & ToSelect & "  From " & "[" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate( " & SqlNumber(CelValue1) & " )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""
                    Else
                        QryStr = "Select " & ToSelect & "  From " & "[" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "' )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""
                    End If
                End If
                ' QryStr is a shared field, so the query built here stays in it after this call.
                DrillDownResult(QryStr)
            End If
        Catch ex As Exception
            ' Errors from any step, including DrillDownResult, are shown with their message and
            ' the handler ends.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Identical to the other two handlers apart from reading DataGridView7.
    ''' </summary>
    Private Sub DataGridView7_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView7.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            If (gRePeriodType = "Details") Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            Dim ToSelect As String = Nothing
            For iSelCol As Integer = 0 To gRESelFld_ToDis.Count - 1
                ToSelect = ToSelect & "[" & gRESelFld_ToDis(iSelCol).ToString & "],"
            Next
            ToSelect = ToSelect.TrimEnd(",")
            ' The column order of this grid must keep the group value first and the first-field
            ' value second, since the filters are bound to cells 0 and 1.
            CelValue = DataGridView7.Rows(DataGridView7.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView7.Rows(DataGridView7.CurrentCell.RowIndex).Cells(1).Value
            If (gReGroupBy = Nothing) Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                If (Svr_sCAAT_Active = False) Then
                    ' Each field name is tested against gCFNum twice across the branches, and the
                    ' first matching branch fixes how both values are written.
                    If (gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", ""))) Then
                        QryStr = "Select " & ToSelect & "  From " & "[" & tabname & "] where   " & gReGroupBy & " = " & SqlNumber(CelValue) & " and " & gReFirstFld & " = cdate(" & SqlNumber(CelValue1) & " ) " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""

                    ElseIf (gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", ""))) Then
                        QryStr = "Select " & ToSelect & "  From " & "[" & tabname & "] where   " & gReGroupBy & " = " & SqlNumber(CelValue) & " and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "') " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""

                    ElseIf (gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False) Then
                        QryStr = "Select " & ToSelect & "  From " & "[" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate( " & SqlNumber(CelValue1) & " )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""
                    Else
                        QryStr = "Select " & ToSelect & "  From " & "[" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "' )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""
                    End If
                End If
                ' With Svr_sCAAT_Active set, this runs with the QryStr left by an earlier call.
                DrillDownResult(QryStr)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
