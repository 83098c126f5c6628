' When a row of DataGridView4 is double-clicked, the form builds a SELECT that returns the source
' rows behind that row and passes it to DrillDownResult. The query lists the columns in
' gRESelFld_ToDis from table tabname. It filters on gReFirstFld, and in "Details" mode also on
' gReSecFld. It then adds Cond_Quadrant4 (except in "Details") and the active filter
' gReActualcond. How each value is written depends on whether the field is in gCFNum, gCFDate or
' neither, and NumericLiteral_6 renders the numeric and second-field values.
Option Compare Text

Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.Runtime.Remoting
Imports System.Security.Cryptography

Partial Public Class Frm_ResultForm_PatternAnalysis1
    Inherits System.Windows.Forms.Form

    'Handles the DoubleClick of the DataGridView4
    Private Sub DataGridView4_CellDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView4.CellDoubleClick
        ' A double-click on the column header row gives RowIndex -1 and does nothing.
        If e.RowIndex < 0 Then Exit Sub

        ' Any exception from this check is ignored, and the drill-down goes ahead.
        Try
            If gCFPatternOptions = "Details" Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

        Catch ex As Exception

        End Try

        Try


            ' This builds a bracketed column list, so fields Amt and Vendor give "[Amt],[Vendor]"
            ' once the trailing comma is trimmed.
            Dim listcolumn As String = Nothing
            For col = 0 To gRESelFld_ToDis.Count - 1
                listcolumn = listcolumn + "[" & gRESelFld_ToDis(col).ToString() & "],"
            Next col
            listcolumn = listcolumn.TrimEnd(",")

            ' The values come from the row of the current cell, not from e.RowIndex. Only
            ' CelValue1 (the second cell) feeds the filters below.
            CelValue = DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(1).Value


            ' "Summary" and the final Else build identical queries. "Details" adds a match on
            ' gReSecFld against the third cell and leaves out Cond_Quadrant4.
            If DisplayType = "Summary" Then

                ' In VB, a string compared with Nothing is also equal when it is empty. A DBNull
                ' cell, whose ToString is "", therefore filters with "is Null".
                If CelValue1.ToString = Nothing Then
                    ' The first "WHERE" in the active filter, in any letter case, becomes " and ", so
                    ' the filter joins as an extra condition. For example, "WHERE [Amt]>100"
                    ' becomes " and  [Amt]>100".
                    QryStr = ("Select " & (listcolumn) & " from [" & (tabname) & "] WHERE [" & (gReFirstFld) & "] is Null " & Cond_Quadrant4 & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " ")
                Else
                    ' A numeric field is matched unquoted, so 250 gives "[Amt]=250".
                    If gCFNum.Contains(gReFirstFld) Then
                        QryStr = ("Select " & (listcolumn) & " from [" & (tabname) & "] WHERE [" & (gReFirstFld) & "]=" & NumericLiteral_6(CelValue1) & " " & Cond_Quadrant4 & (Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "))
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        ' Both sides are formatted as dd/MM/yyyy, so the match is by calendar day
                        ' and ignores any time part.
                        QryStr = ("Select " & (listcolumn) & " from [" & (tabname) & "] WHERE format([" & (gReFirstFld) & "],'dd/MM/yyyy')=format('" & Replace(CStr(CelValue1), "'", "''") & "','dd/MM/yyyy') " & Cond_Quadrant4 & (Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "))
                    Else
                        ' A text value is quoted with its apostrophes doubled, so O'Neil becomes
                        ' 'O''Neil'.
                        QryStr = ("Select " & (listcolumn) & " from [" & (tabname) & "] WHERE [" & (gReFirstFld) & "]='" & Replace(CelValue1.ToString, "'", "''") & "' " & Cond_Quadrant4 & (Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "))

                    End If
                End If


            ElseIf DisplayType = "Details" Then

                If CelValue1.ToString = Nothing Then

                    ' In "Details" the third cell holds the second field's value, and it is always
                    ' rendered through NumericLiteral_6 whatever that field's type.
                    QryStr = ("Select " & (listcolumn) & " from [" & (tabname) & "] WHERE [" & (gReFirstFld) & "] is Null and [" & (gReSecFld) & "]=" & NumericLiteral_6(DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(2).Value) & (Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "))
                Else
                    If gCFNum.Contains(gReFirstFld) Then
                        QryStr = ("Select " & (listcolumn) & " from [" & (tabname) & "] WHERE [" & (gReFirstFld) & "]=" & NumericLiteral_6(CelValue1) & " and [" & (gReSecFld) & "]=" & NumericLiteral_6(DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(2).Value) & (Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "))
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        QryStr = ("Select " & (listcolumn) & " from [" & (tabname) & "] WHERE format([" & (gReFirstFld) & "],'dd/MM/yyyy')=format('" & Replace(CStr(CelValue1), "'", "''") & "','dd/MM/yyyy') and [" & (gReSecFld) & "]=" & NumericLiteral_6(DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(2).Value) & (Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "))
                    Else
                        QryStr = ("Select " & (listcolumn) & " from [" & (tabname) & "] WHERE [" & (gReFirstFld) & "]='" & Replace(CelValue1.ToString, "'", "''") & "' and [" & (gReSecFld) & "]=" & NumericLiteral_6(DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(2).Value) & (Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "))
                    End If
                End If


            Else
                If CelValue1.ToString = Nothing Then
                    QryStr = ("Select " & (listcolumn) & " from [" & (tabname) & "] WHERE [" & (gReFirstFld) & "] is Null " & Cond_Quadrant4 & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " ")
                Else
                    If gCFNum.Contains(gReFirstFld) Then
                        QryStr = ("Select " & (listcolumn) & " from [" & (tabname) & "] WHERE [" & (gReFirstFld) & "]=" & NumericLiteral_6(CelValue1) & " " & Cond_Quadrant4 & (Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "))
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        QryStr = ("Select " & (listcolumn) & " from [" & (tabname) & "] WHERE format([" & (gReFirstFld) & "],'dd/MM/yyyy')=format('" & Replace(CStr(CelValue1), "'", "''") & "','dd/MM/yyyy') " & Cond_Quadrant4 & (Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "))
                    Else
                        QryStr = ("Select " & (listcolumn) & " from [" & (tabname) & "] WHERE [" & (gReFirstFld) & "]='" & Replace(CelValue1.ToString, "'", "''") & "' " & Cond_Quadrant4 & (Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "))
                    End If
                End If
            End If


            ' Any failure while building or running the drill-down is shown as an error, and no
            ' drill-down appears.
            DrillDownResult(QryStr)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    'Returns a numeric value as written, any other value as a quoted SQL literal
    Private Function NumericLiteral_6(value As Object) As String
        ' Nothing or DBNull gives empty text, so nothing follows the "=" that comes before it.
        If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
        Dim text As String = CStr(value)
        ' Numeric text such as "12.5" is returned unchanged. Any other text is quoted with its
        ' apostrophes doubled, so AB'C becomes 'AB''C'.
        If text Is Nothing OrElse text.Length = 0 OrElse IsNumeric(text) Then Return text
        Return "'" & Replace(text, "'", "''") & "'"
    End Function


End Class
