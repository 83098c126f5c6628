' Double-clicking a data row in DataGridView2, DataGridView3 or DataGridView4 builds a drill-down
' SELECT for that row and passes it to DrillDownResult. Each handler reads shared state
' (gRESelFld_ToDis, gReGroupBy, gReFirstFld, gCFNum, gReActualcond, tabname) and writes CelValue,
' CelValue1 and QryStr. Field names listed in gCFNum are written into the SQL as numbers through
' NumericLiteral. Other values are quoted, with single quotes doubled. Option Compare Text makes
' string "=" tests such as gRePeriodType = "Details" ignore case.
Option Compare Text

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Globalization

Partial Public Class Frm_AgingAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cell 0 of the clicked row is matched against gReGroupBy and cell 1 against gReFirstFld
    ''' through cdate. The selected columns, the table and any existing filter come from the shared
    ''' report state.
    ''' </summary>
    Private Sub DataGridView2_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellDoubleClick
        ' Header double-clicks report RowIndex -1 and are ignored, so only data rows drill down.
        If e.RowIndex < 0 Then Exit Sub
        Try
            ' A "Details" report has no lower level to open. Any exception from this test is
            ' swallowed and the drill-down goes ahead.
            If gRePeriodType = "Details" Then Exit Sub
        Catch ex As Exception
        End Try
        Try
            Dim SelCond As String = Nothing
            ' SelCond starts as Nothing, and Nothing + string gives the string. Fields A and B
            ' give "[A],[B]". With no fields, SelCond stays Nothing, TrimEnd throws, and the Catch
            ' below shows the error message.
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                SelCond = SelCond + "[" & gRESelFld_ToDis.Item(i).ToString & "],"
            Next
            SelCond = SelCond.TrimEnd(",")

            ' The row comes from CurrentCell, not e.RowIndex. Cell 0 holds the group value and
            ' cell 1 the date. With no current cell, the exception is shown by the Catch below.
            CelValue = DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(0).Value
            ' Clearing first means a failing read of cell 1 leaves Nothing, not the previous row's
            ' value.
            CelValue1 = Nothing
            CelValue1 = DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(1).Value

            ' Under VB string comparison an empty gReGroupBy also equals Nothing, so both cases
            ' show the message.
            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' When Svr_sCAAT_Active is True, no query is built here and DrillDownResult receives
            ' QryStr as it already stands.
            If Svr_sCAAT_Active = False Then
                ' The brackets are stripped before the lookup because gCFNum is checked with bare
                ' names. The two checks select one of four literal shapes. Replace(gReActualcond,
                ' "WHERE", " and ", 1, 1) swaps only the first WHERE, so an existing filter
                ' becomes extra AND terms.
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    ' Both fields are numeric. With group 5, date value 45000 and an empty filter,
                    ' this gives "... where [G] = 5 and [D] = cdate(45000 ) Order By [D]".
                    QryStr = "Select " & SelCond & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate(" & NumericLiteral(CelValue1) & " ) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    ' The group is numeric and the date is quoted text, as in cdate('01/02/2024').
                    QryStr = "Select " & SelCond & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "')  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False Then
                    ' The group is text and the date is numeric. A group value of O'Neil is
                    ' written as 'O''Neil'.
                    QryStr = "Select " & SelCond & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate( " & NumericLiteral(CelValue1) & " )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                Else
                    ' Neither field is in gCFNum, so both values are quoted, with their quotes
                    ' doubled.
                    QryStr = "Select " & SelCond & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "' )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                End If
            End If
            DrillDownResult(QryStr)
        Catch ex As Exception
            ' Any failure shows only the exception text, including a failed numeric conversion, no
            ' current cell or an empty field list.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same query building as the DataGridView2 handler, reading cells 0 and 1 of this grid's
    ''' current row.
    ''' </summary>
    Private Sub DataGridView3_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            If gRePeriodType = "Details" Then Exit Sub
        Catch ex As Exception
        End Try
        Try

            Dim SelCond As String = Nothing
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                SelCond = SelCond + "[" & gRESelFld_ToDis.Item(i).ToString & "],"
            Next
            SelCond = SelCond.TrimEnd(",")

            CelValue = DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(1).Value

            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If Svr_sCAAT_Active = False Then
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & SelCond & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate(" & NumericLiteral(CelValue1) & " ) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & SelCond & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "')  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False Then
                    QryStr = "Select " & SelCond & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate( " & NumericLiteral(CelValue1) & " )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                Else
                    QryStr = "Select " & SelCond & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "' )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                End If
            End If
            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same query building as the DataGridView2 handler, applied to DataGridView4.
    ''' </summary>
    Private Sub DataGridView4_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView4.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub

        Try
            If gRePeriodType = "Details" Then Exit Sub
        Catch ex As Exception
        End Try

        Try
            Dim SelCond As String = Nothing
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                SelCond = SelCond + "[" & gRESelFld_ToDis.Item(i).ToString & "],"
            Next
            SelCond = SelCond.TrimEnd(",")

            CelValue = DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(1).Value


            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If Svr_sCAAT_Active = False Then
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & SelCond & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate(" & NumericLiteral(CelValue1) & " ) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & SelCond & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "')  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False Then
                    QryStr = "Select " & SelCond & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate( " & NumericLiteral(CelValue1) & " )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                Else
                    QryStr = "Select " & SelCond & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "' )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                End If
            End If
            DrillDownResult(QryStr)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Turns a cell value into SQL number text that always uses a period as the decimal point, so
    ''' the query does not depend on the user's locale.
    ''' </summary>
    Private Shared Function NumericLiteral(value As Object) As String
        Dim code As TypeCode = Convert.GetTypeCode(value)
        ' The TypeCodes SByte through Decimal are contiguous and cover every integer type plus
        ' Single, Double and Decimal. These are formatted in invariant culture, so Double 2.5
        ' gives "2.5" under any locale.
        If code >= TypeCode.SByte AndAlso code <= TypeCode.Decimal Then
            Return Convert.ToString(value, CultureInfo.InvariantCulture)
        End If
        ' Strings, dates and other types become text in the user's culture, trimmed of surrounding
        ' spaces.
        Dim text As String = Convert.ToString(value, CultureInfo.CurrentCulture).Trim()
        Dim number As Double
        ' Text that already reads as a finite invariant number is returned unchanged, so " 12.50 "
        ' yields "12.50". "NaN" and "Infinity" fail here and fall through.
        If Double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, number) AndAlso Not Double.IsNaN(number) AndAlso Not Double.IsInfinity(number) Then
            Return text
        End If
        ' Falls back to the user's culture with thousands separators. Under de-DE, "1.234,5"
        ' becomes 1234.5 and is returned as "1234.5". Nothing, DBNull or non-numeric text ends up
        ' as "" or unparsable text and throws FormatException. The calling handler catches and
        ' shows it, and no drill-down opens.
        number = Double.Parse(text, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture)
        ' A value that parses to NaN or infinity under the user's culture is rejected rather than
        ' written into the SQL.
        If Double.IsNaN(number) OrElse Double.IsInfinity(number) Then
            Throw New FormatException()
        End If
        ' "R" gives round-trip text, so the parsed double is reproduced exactly. Under fr-FR,
        ' "0,1" becomes "0.1".
        Return number.ToString("R", CultureInfo.InvariantCulture)
    End Function

End Class
