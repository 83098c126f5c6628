' Opens a drill-down when a result row in DataGridView2 or DataGridView3 is double-clicked. The
' row's first cell becomes the key of a SELECT over the chosen display fields of tabname, and the
' finished text goes to DrillDownResult. The key test follows the type of gReFirstFld: is Null for
' an empty cell, a bare invariant number for fields in gCFNum, a dd/MM/yyyy text match for fields
' in gCFDate, and a quoted string otherwise. In Details display the row's second cell adds a
' further condition through SecFldCondition, and each query then carries the active filter from
' gReActualcond. Option Compare Text makes the = tests on gRePeriodType and DisplayType ignore
' case.
Option Compare Text

Imports System.Globalization

Partial Public Class Temp_Frm_ABCDAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks that the cell text parses as a Double in the current culture, then returns the
    ''' number in invariant form, with a period as decimal separator. For example, " 1500.25 " gives "1500.25".
    ''' Text that does not parse throws FormatException, which the calling handler's Catch shows.
    ''' </summary>
    Private Function NumericLiteral(value As Object) As String
        ' Convert.ToString turns Nothing into an empty string, which then fails to parse, so a
        ' missing or empty value throws rather than giving an empty literal.
        Dim s As String = Convert.ToString(value).Trim()
        Dim d As Double
        ' NumberStyles.Float accepts surrounding spaces, a sign, a decimal point and an exponent
        ' but no group separators, so under an English culture "1,500.25" throws while "-1.5e3"
        ' gives -1500.
        If Not Double.TryParse(s, NumberStyles.Float, CultureInfo.CurrentCulture, d) Then
            Throw New FormatException()
        End If
        ' Parsing by the current culture and writing by the invariant one converts the separator,
        ' so under a German culture "1,5" becomes "1.5" and the SQL literal always uses a period.
        Return d.ToString("R", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' The query keeps the active filter: the first WHERE in gReActualcond, in any case, becomes " and
    ''' ", so the filter is ANDed after the key condition. An empty filter adds nothing. Any
    ''' exception below is shown as an error and no drill-down opens.
    ''' </summary>
    Private Sub DataGridView2_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellDoubleClick
        ' A double-click on the column header row arrives with RowIndex -1 and is ignored.
        If e.RowIndex < 0 Then Exit Sub
        Try
            ' A period type of Details ends the handler with no drill-down; an exception from this
            ' test is swallowed by the empty Catch and the handler carries on.
            If gRePeriodType = "Details" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Try
            Dim SqlStr As String = Nothing
            ' Each display field is bracketed and followed by a comma, so the fields Name and Amt
            ' give "[Name],[Amt],".
            For i = 0 To gRESelFld_ToDis.Count - 1
                SqlStr = SqlStr & "[" & gRESelFld_ToDis(i).ToString & "],"
            Next
            ' This removes the trailing comma. If gRESelFld_ToDis is empty, SqlStr stays Nothing,
            ' TrimEnd throws, and the error is shown.
            SqlStr = SqlStr.TrimEnd(",")
            ' The key is read from column 0 of the current cell's row, whichever column was
            ' clicked; a DBNull cell has empty text and takes the is Null branch.
            CelValue = DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(0).Value
            ' Only Details adds the second key; Summary and any other DisplayType build the same
            ' query.
            If DisplayType = "Summary" Then
                If CelValue.ToString = vbNullString Then
                    QryStr = "Select " & SqlStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                Else
                    ' Numbers go in unquoted through NumericLiteral, so a non-numeric cell raises
                    ' FormatException and the Catch reports it.
                    If gCFNum.Contains(gReFirstFld) Then
                        QryStr = "Select " & SqlStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & NumericLiteral(CelValue) & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        ' Both the column and the cell text pass through format with dd/MM/yyyy
                        ' and are compared as text, so only day, month and year must match;
                        ' apostrophes in the cell are doubled to keep the literal closed.
                        QryStr = "Select " & SqlStr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue.ToString, "'", "''") & "','dd/MM/yyyy')" & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                    Else
                        ' Any other field is matched as quoted text with apostrophes doubled; with
                        ' fields Name and Amt, table T, key field Region, cell North and filter "
                        ' WHERE [Amt]>0", the query reads Select [Name],[Amt] from [T] WHERE
                        ' [Region]='North' and [Amt]>0, apart from extra spaces around and.
                        QryStr = "Select " & SqlStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CelValue.ToString, "'", "''") & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                    End If
                End If
            ElseIf DisplayType = "Details" Then
                If CelValue.ToString = vbNullString Then
                    ' The second key, from column 1, is matched by its field's type
                    ' (SecFldCondition).
                    QryStr = "Select " & SqlStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null" & SecFldCondition(DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(1).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                Else
                    If gCFNum.Contains(gReFirstFld) Then
                        QryStr = "Select " & SqlStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & NumericLiteral(CelValue) & SecFldCondition(DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(1).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        QryStr = "Select " & SqlStr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue.ToString, "'", "''") & "','dd/MM/yyyy')" & SecFldCondition(DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(1).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                    Else
                        QryStr = "Select " & SqlStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CelValue.ToString, "'", "''") & "'" & SecFldCondition(DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(1).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                    End If
                End If
            Else
                If CelValue.ToString = vbNullString Then
                    QryStr = "Select " & SqlStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                Else
                    If gCFNum.Contains(gReFirstFld) Then
                        QryStr = "Select " & SqlStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & NumericLiteral(CelValue) & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        QryStr = "Select " & SqlStr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue.ToString, "'", "''") & "','dd/MM/yyyy')" & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                    Else
                        QryStr = "Select " & SqlStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CelValue.ToString, "'", "''") & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                    End If
                End If
            End If
            ' QryStr and CelValue are not locals, so the last query and key stay set after the
            ' handler; DrillDownResult is reached only when every step above ran without an
            ' exception.
            DrillDownResult(QryStr)
        Catch ex As Exception
            ' Any failure while building or running the drill-down, such as an empty field list or
            ' a non-numeric key, is shown with its message under the title eCAAT.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Handles DataGridView3 with the same steps as the DataGridView2 handler; the two bodies
    ''' differ only in the grid they read, so a change to the query rules has to be made in both.
    ''' </summary>
    Private Sub DataGridView3_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            If gRePeriodType = "Details" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Try
            Dim SqlStr As String = Nothing
            For i = 0 To gRESelFld_ToDis.Count - 1
                SqlStr = SqlStr & "[" & gRESelFld_ToDis(i).ToString & "],"
            Next
            ' As above, an empty gRESelFld_ToDis leaves SqlStr Nothing, so TrimEnd throws into the
            ' Catch.
            SqlStr = SqlStr.TrimEnd(",")
            ' Column 0 of the current cell's row is the key here too, regardless of the clicked
            ' column.
            CelValue = DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(0).Value
            If DisplayType = "Summary" Then
                If CelValue.ToString = vbNullString Then
                    QryStr = "Select " & SqlStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                Else
                    If gCFNum.Contains(gReFirstFld) Then
                        QryStr = "Select " & SqlStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & NumericLiteral(CelValue) & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        QryStr = "Select " & SqlStr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue.ToString, "'", "''") & "','dd/MM/yyyy')" & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                    Else
                        QryStr = "Select " & SqlStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CelValue.ToString, "'", "''") & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                    End If
                End If
            ElseIf DisplayType = "Details" Then
                If CelValue.ToString = vbNullString Then
                    ' In Details display column 1 of the same row supplies the second key through
                    ' SecFldCondition, placed between the first key and the filter.
                    QryStr = "Select " & SqlStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null" & SecFldCondition(DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(1).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                Else
                    If gCFNum.Contains(gReFirstFld) Then
                        QryStr = "Select " & SqlStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & NumericLiteral(CelValue) & SecFldCondition(DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(1).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        QryStr = "Select " & SqlStr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue.ToString, "'", "''") & "','dd/MM/yyyy')" & SecFldCondition(DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(1).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                    Else
                        QryStr = "Select " & SqlStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CelValue.ToString, "'", "''") & "'" & SecFldCondition(DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(1).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                    End If
                End If
            Else
                If CelValue.ToString = vbNullString Then
                    QryStr = "Select " & SqlStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                Else
                    If gCFNum.Contains(gReFirstFld) Then
                        QryStr = "Select " & SqlStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & NumericLiteral(CelValue) & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        QryStr = "Select " & SqlStr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue.ToString, "'", "''") & "','dd/MM/yyyy')" & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                    Else
                        QryStr = "Select " & SqlStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(CelValue.ToString, "'", "''") & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                    End If
                End If
            End If
            ' The query is handed on only if no step above threw.
            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
