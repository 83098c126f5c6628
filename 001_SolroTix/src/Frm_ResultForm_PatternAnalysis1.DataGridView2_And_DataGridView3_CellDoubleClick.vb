' Handles double-clicks on two result grids by building a SELECT over the user's chosen display
' fields, filtered to the records behind the clicked line, and passing it to DrillDownResult. Both
' handlers read shared form state: the table name, the first and second grouping fields, the
' numeric and date field lists, a per-grid quadrant condition and a stored filter. The clicked
' row's second cell holds the first field's value, and in Details display the third cell holds the
' second field's value. NumericLiteral turns cell values into SQL text for the numeric
' comparisons. Under Option Compare Text, the = tests on mode names ignore case.
Option Compare Text

Imports System.Globalization

Partial Public Class Frm_ResultForm_PatternAnalysis1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Drill-down for DataGridView2. A double-click on the column header gives a negative row
    ''' index, so it is ignored.
    ''' </summary>
    Private Sub DataGridView2_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub


        Try
            ' When the pattern option is Details there is nothing to drill into, so the user is
            ' told and the handler returns. Any exception from this check is swallowed, and the
            ' drill-down then goes ahead.
            If gCFPatternOptions = "Details" Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Try
            Dim FldSelect As String
            FldSelect = Nothing
            ' Builds a bracketed column list, so names with spaces still work. For example, fields
            ' A and B give "[A],[B]," and TrimEnd removes the last comma. With no fields selected,
            ' FldSelect stays Nothing, TrimEnd throws, and the catch shows the error without
            ' running a query.
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                FldSelect = FldSelect + "[" + gRESelFld_ToDis(i).ToString() + "]" + ","
            Next
            FldSelect = FldSelect.TrimEnd(",")

            ' Values are read from the row of the current cell, and column 1 holds the first
            ' grouping field's value.
            CelValue = DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(1).Value

            ' Summary and the fallback branch build the same filters and append Cond_Quadrant2.
            ' Details instead matches both grouping fields and leaves the quadrant condition out.
            If DisplayType = "Summary" Then


                ' A DBNull cell gives empty text, and comparing a string to Nothing with = is true
                ' for empty text, so blank cells match records where the field is Null.
                If CelValue1.ToString = Nothing Then

                    ' Replace with start 1 and count 1 changes only the first WHERE in the stored
                    ' filter. A filter of WHERE [Amt]>0 is therefore appended after the field test
                    ' as and [Amt]>0.
                    QryStr = "Select " + FldSelect + " from [" + tabname + "] WHERE " + "[" + gReFirstFld + "] is Null " + Cond_Quadrant2 + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "

                Else
                    ' Membership in the numeric or date field lists decides how the value is
                    ' written: as an unquoted number, as a day-level date match, or as quoted text
                    ' with its apostrophes doubled.
                    If gCFNum.Contains(gReFirstFld) Then
                        QryStr = "Select " + FldSelect + " from [" + tabname + "] WHERE " + "[" + gReFirstFld + "]=" & NumericLiteral(CelValue1) & " " & Cond_Quadrant2 & Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        ' Both sides are formatted as dd/MM/yyyy, so the match is made on the
                        ' calendar day and any stored time of day does not affect it.
                        QryStr = "Select " + FldSelect + " from [" + tabname + "] WHERE " + "format([" + gReFirstFld + "],'dd/MM/yyyy')=format('" & Replace(CStr(CelValue1), "'", "''") & "','dd/MM/yyyy') " & Cond_Quadrant2 & Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "

                    Else
                        ' Doubling apostrophes keeps a value such as it's inside the quoted
                        ' literal as 'it''s'.
                        QryStr = "Select " + FldSelect + " from [" + tabname + "] WHERE " + "[" + gReFirstFld + "]='" & Replace(CStr(CelValue1), "'", "''") & "' " & Cond_Quadrant2 & Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "

                    End If
                End If

            ElseIf DisplayType = "Details" Then

                ' In Details display, a blank first value matches records where both grouping
                ' fields are Null, and the second field's own cell is not checked.
                If CelValue1.ToString = Nothing Then

                    QryStr = "Select " + FldSelect + " from [" + tabname + "] WHERE " + "[" + gReFirstFld + "] is Null and " + "[" + gReSecFld + "] is Null " & Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "

                Else


                    If gCFNum.Contains(gReFirstFld) Then
                        ' Column 2 supplies the second field's value. It always goes through
                        ' NumericLiteral, so numeric text stays unquoted and other text is quoted,
                        ' whatever type the second field has.
                        QryStr = "Select " + FldSelect + " from [" + tabname + "] WHERE " + "[" + gReFirstFld + "]=" & NumericLiteral(CelValue1) & " and [" & gReSecFld & "]=" & NumericLiteral(DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(2).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        QryStr = "Select " + FldSelect + " from [" + tabname + "] WHERE " + "format([" + gReFirstFld + "],'dd/MM/yyyy')=format('" & Replace(CStr(CelValue1), "'", "''") & "','dd/MM/yyyy') and [" & gReSecFld & "]=" & NumericLiteral(DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(2).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                    Else
                        QryStr = "Select " + FldSelect + " from [" + tabname + "] WHERE " + "[" + gReFirstFld + "]='" & Replace(CStr(CelValue1), "'", "''") & "' and [" & gReSecFld & "]=" & NumericLiteral(DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(2).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                    End If

                End If
            Else
                ' Any DisplayType other than Summary or Details builds the same queries as
                ' Summary.
                If CelValue1.ToString = Nothing Then

                    QryStr = "Select " + FldSelect + " from [" + tabname + "] WHERE " + "[" + gReFirstFld + "] is Null " + Cond_Quadrant2 + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "

                Else


                    If gCFNum.Contains(gReFirstFld) Then
                        QryStr = "Select " + FldSelect + " from [" + tabname + "] WHERE " + "[" + gReFirstFld + "]=" & NumericLiteral(CelValue1) & " " & Cond_Quadrant2 & Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        QryStr = "Select " + FldSelect + " from [" + tabname + "] WHERE " + "format([" + gReFirstFld + "],'dd/MM/yyyy')=format('" & Replace(CStr(CelValue1), "'", "''") & "','dd/MM/yyyy') " & Cond_Quadrant2 & Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                    Else
                        QryStr = "Select " + FldSelect + " from [" + tabname + "] WHERE " + "[" + gReFirstFld + "]='" & Replace(CStr(CelValue1), "'", "''") & "' " & Cond_Quadrant2 & Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                    End If

                End If
            End If

            ' Any failure while building or running the query is shown as an error, and no
            ' drill-down opens.
            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same drill-down as the DataGridView2 handler, but it reads DataGridView3's current row and
    ''' appends Cond_Quadrant3 wherever that handler uses Cond_Quadrant2.
    ''' </summary>
    Private Sub DataGridView3_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView3.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub

        Try
            If gCFPatternOptions = "Details" Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Try

            Dim FldSelect As String
            FldSelect = Nothing
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                FldSelect = FldSelect + "[" + gRESelFld_ToDis(i).ToString() + "]" + ","
            Next
            ' With no display fields selected, FldSelect is still Nothing here, so TrimEnd throws
            ' and the outer catch reports the error.
            FldSelect = FldSelect.TrimEnd(",")

            CelValue = DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(1).Value

            If DisplayType = "Summary" Then


                ' Null cells, the choice among numeric, date and text literals, and the splicing
                ' of the stored filter follow the same rules as in the DataGridView2 handler.
                If CelValue1.ToString = Nothing Then

                    QryStr = "Select " + FldSelect + " from [" + tabname + "] WHERE " + "[" + gReFirstFld + "] is Null " + Cond_Quadrant3 + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "

                Else
                    If gCFNum.Contains(gReFirstFld) Then
                        QryStr = "Select " + FldSelect + " from [" + tabname + "] WHERE " + "[" + gReFirstFld + "]=" & NumericLiteral(CelValue1) & " " & Cond_Quadrant3 & Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        QryStr = "Select " + FldSelect + " from [" + tabname + "] WHERE " + "format([" + gReFirstFld + "],'dd/MM/yyyy')=format('" & Replace(CStr(CelValue1), "'", "''") & "','dd/MM/yyyy') " & Cond_Quadrant3 & Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "

                    Else
                        QryStr = "Select " + FldSelect + " from [" + tabname + "] WHERE " + "[" + gReFirstFld + "]='" & Replace(CStr(CelValue1), "'", "''") & "' " & Cond_Quadrant3 & Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "

                    End If
                End If

            ElseIf DisplayType = "Details" Then

                ' Details rows carry the second field's value in column 2, so the query matches
                ' both fields and omits Cond_Quadrant3.
                If CelValue1.ToString = Nothing Then

                    QryStr = "Select " + FldSelect + " from [" + tabname + "] WHERE " + "[" + gReFirstFld + "] is Null and " + "[" + gReSecFld + "] is Null " & Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "

                Else


                    If gCFNum.Contains(gReFirstFld) Then
                        QryStr = "Select " + FldSelect + " from [" + tabname + "] WHERE " + "[" + gReFirstFld + "]=" & NumericLiteral(CelValue1) & " and [" & gReSecFld & "]=" & NumericLiteral(DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(2).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        QryStr = "Select " + FldSelect + " from [" + tabname + "] WHERE " + "format([" + gReFirstFld + "],'dd/MM/yyyy')=format('" & Replace(CStr(CelValue1), "'", "''") & "','dd/MM/yyyy') and [" & gReSecFld & "]=" & NumericLiteral(DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(2).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                    Else
                        QryStr = "Select " + FldSelect + " from [" + tabname + "] WHERE " + "[" + gReFirstFld + "]='" & Replace(CStr(CelValue1), "'", "''") & "' and [" & gReSecFld & "]=" & NumericLiteral(DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(2).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                    End If

                End If
            Else
                If CelValue1.ToString = Nothing Then

                    QryStr = "Select " + FldSelect + " from [" + tabname + "] WHERE " + "[" + gReFirstFld + "] is Null " + Cond_Quadrant3 + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "

                Else


                    If gCFNum.Contains(gReFirstFld) Then
                        QryStr = "Select " + FldSelect + " from [" + tabname + "] WHERE " + "[" + gReFirstFld + "]=" & NumericLiteral(CelValue1) & " " & Cond_Quadrant3 & Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        QryStr = "Select " + FldSelect + " from [" + tabname + "] WHERE " + "format([" + gReFirstFld + "],'dd/MM/yyyy')=format('" & Replace(CStr(CelValue1), "'", "''") & "','dd/MM/yyyy') " & Cond_Quadrant3 & Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                    Else
                        QryStr = "Select " + FldSelect + " from [" + tabname + "] WHERE " + "[" + gReFirstFld + "]='" & Replace(CStr(CelValue1), "'", "''") & "' " & Cond_Quadrant3 & Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                    End If

                End If
            End If


            ' The finished query is kept in the shared QryStr and handed to DrillDownResult, and
            ' any error from it reaches the catch below.
            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns null and DBNull as an empty string. Text that parses as a number under the invariant
    ''' culture is returned unchanged, so "12.5" stays 12.5. Any other text is quoted with its
    ''' apostrophes doubled, so N/A becomes 'N/A'.
    ''' </summary>
    Private Shared Function NumericLiteral(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return String.Empty
        ' Converting with the invariant culture gives a Double cell of 12.5 as 12.5, so the
        ' TryParse below accepts it.
        Dim text As String = Convert.ToString(value, CultureInfo.InvariantCulture)
        Dim number As Double
        ' Text and parsing use the invariant culture, so the decimal separator is always a point,
        ' whatever the user's regional settings.
        If Double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, number) Then Return text
        ' NumberStyles.Float allows an exponent but no thousands separator. As a result, 1e3 is
        ' returned bare, while 1,5 fails to parse and comes back quoted as '1,5'.
        Return "'" & Replace(text, "'", "''") & "'"
    End Function

End Class
