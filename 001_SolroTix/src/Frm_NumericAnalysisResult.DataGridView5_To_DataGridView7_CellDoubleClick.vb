' Three grid double-click handlers turn a clicked summary row into a drill-down SELECT and hand it
' to DrillDownResult. Each one reads cells 0 and 1 of the current row into the shared fields
' CelValue and CelValue1. It builds a bracketed column list from gRESelFld_ToDis, filters on
' gReGroupBy and gReFirstFld, and appends gReActualcond with its first WHERE turned into "and".
' NumericLiteral_8 writes values for numeric columns in invariant culture, so the SQL text does
' not depend on the user's decimal separator. Option Compare Text makes string comparisons such as
' the "Details" check case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Imports App = Microsoft.Office.Interop.Excel.Application
Imports System.Data.Odbc
Imports Microsoft.Office.Interop.Excel
Imports Newtonsoft.Json
Imports System.Globalization

Partial Public Class Frm_NumericAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the value as current-culture text, then tries Decimal and then Double, and writes any
    ''' match in invariant culture. For example, on a culture whose decimal separator is a comma,
    ''' "1,5" returns "1.5". Text that parses as neither becomes a quoted literal with each single
    ''' quote doubled, so O'Brien becomes 'O''Brien'.
    ''' </summary>
    Private Shared Function NumericLiteral_8(ByVal value As Object) As String
        Dim text As String = If(value Is Nothing OrElse IsDBNull(value), "", Convert.ToString(value, CultureInfo.CurrentCulture))
        Dim dec As Decimal
        ' Decimal comes first because it keeps the exact digits of values like 0.1.
        If Decimal.TryParse(text, NumberStyles.Float, CultureInfo.CurrentCulture, dec) Then Return dec.ToString(CultureInfo.InvariantCulture)
        Dim dbl As Double
        ' The "R" round-trip format keeps enough digits to reproduce the parsed Double, which
        ' covers values outside Decimal range such as 1E300.
        If Double.TryParse(text, NumberStyles.Float, CultureInfo.CurrentCulture, dbl) Then Return dbl.ToString("R", CultureInfo.InvariantCulture)
        Return "'" & text.Replace("'", "''") & "'"
    End Function

#Region "Grid View"

    ''' <summary>
    ''' Drills into the source rows behind the double-clicked DataGridView5 row. Header clicks
    ''' report RowIndex -1 and are ignored.
    ''' </summary>
    Private Sub DataGridView5_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView5.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        ' Any exception raised by the period-type check is swallowed, and the handler goes on as
        ' if the check had not matched.
        Try
            If gRePeriodType = "Details" Then Exit Sub
        Catch ex As Exception
        End Try
        Try
            Dim gsReSelect As String
            gsReSelect = Nothing
            CelValue = Nothing
            Dim x As Integer
            ' For fields A and B the loop builds "[A],[B],", and the TrimEnd below leaves
            ' "[A],[B]". With an empty list gsReSelect stays Nothing, TrimEnd throws, and the
            ' outer Catch shows the error.
            For x = 0 To gRESelFld_ToDis.Count - 1
                gsReSelect = gsReSelect + "[" & gRESelFld_ToDis(x).ToString & "],"
            Next x
            gsReSelect = gsReSelect.TrimEnd(CChar(","))
            ' Both values come from the row holding the current cell, not from e.RowIndex. Cell 0
            ' is matched against gReGroupBy and cell 1 against gReFirstFld in the query below.
            CelValue = (Me.DataGridView5.Rows(Me.DataGridView5.CurrentCell.RowIndex).Cells(0).Value)
            CelValue1 = Nothing
            CelValue1 = (Me.DataGridView5.Rows(Me.DataGridView5.CurrentCell.RowIndex).Cells(1).Value)
            ' In Visual Basic, comparing a String with Nothing treats Nothing as empty, so an
            ' empty gReGroupBy also stops the drill-down here.
            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' When Svr_sCAAT_Active is True, no query is built here, and DrillDownResult receives
            ' whatever QryStr already holds.
            If Not Svr_sCAAT_Active Then
                ' gCFNum holds numeric column names without brackets, so brackets are stripped
                ' before the lookup. Numeric columns get NumericLiteral_8 and other columns get a
                ' quoted literal with single quotes doubled. The four branches cover each
                ' numeric/text mix of the two columns.
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    ' Both columns are numeric. For example, with CelValue 10, CelValue1 2.5 and
                    ' gReActualcond "WHERE [Amt] > 0", the query ends with "where [G] = 10 and [F]
                    ' = 2.5 and [Amt] > 0 Order By [F]". Replace with start 1 and count 1 changes
                    ' only the first WHERE, matched case-insensitively.
                    QryStr = "Select " + gsReSelect + "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral_8(CelValue) & " and " & gReFirstFld & " = " & NumericLiteral_8(CelValue1) & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                ElseIf Not (gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", ""))) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    ' The group column is numeric and the first field is text, so only CelValue1
                    ' is quoted.
                    QryStr = "Select " + gsReSelect + "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral_8(CelValue) & " and " & gReFirstFld & " = '" & Replace(CelValue1 & "", "'", "''") & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And Not (gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", ""))) Then
                    ' The first field is numeric and the group column is text, so only CelValue is
                    ' quoted.
                    QryStr = "Select " + gsReSelect + "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = " & NumericLiteral_8(CelValue1) & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                Else
                    ' Neither column is in gCFNum, so both values are quoted. Appending "" to each
                    ' value turns Nothing into empty text before the quotes are doubled.
                    QryStr = "Select " + gsReSelect + "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = '" & Replace(CelValue1 & "", "'", "''") & "'   " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                End If
            End If
            ' The query is built, or QryStr is left as it was, and then passed on for the
            ' drill-down display.
            Call DrillDownResult(QryStr)
        Catch ex As Exception
            ' Failures from grid access, the select-list build or DrillDownResult are all shown in
            ' one error box.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same drill-down as the DataGridView5 handler, reading the clicked row from DataGridView6
    ''' instead.
    ''' </summary>
    Private Sub DataGridView6_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView6.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            If gRePeriodType = "Details" Then Exit Sub
        Catch ex As Exception
        End Try
        Try
            CelValue = Nothing
            Dim gsReSelect As String
            gsReSelect = Nothing
            Dim x As Integer
            For x = 0 To gRESelFld_ToDis.Count - 1
                gsReSelect = gsReSelect + "[" & gRESelFld_ToDis(x).ToString & "],"
            Next x
            gsReSelect = gsReSelect.TrimEnd(CChar(","))
            ' Cell 0 of this grid feeds the gReGroupBy filter and cell 1 feeds the gReFirstFld
            ' filter, the same column order the DataGridView5 handler relies on.
            CelValue = (Me.DataGridView6.Rows(Me.DataGridView6.CurrentCell.RowIndex).Cells(0).Value)
            CelValue1 = Nothing
            CelValue1 = (Me.DataGridView6.Rows(Me.DataGridView6.CurrentCell.RowIndex).Cells(1).Value)
            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If Not Svr_sCAAT_Active Then
                ' The four branches choose numeric or quoted literals in the same way as the
                ' DataGridView5 handler. They depend on gCFNum holding names without brackets.
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " + gsReSelect + "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral_8(CelValue) & " and " & gReFirstFld & " = " & NumericLiteral_8(CelValue1) & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                ElseIf Not (gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", ""))) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " + gsReSelect + "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral_8(CelValue) & " and " & gReFirstFld & " = '" & Replace(CelValue1 & "", "'", "''") & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And Not (gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", ""))) Then
                    QryStr = "Select " + gsReSelect + "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = " & NumericLiteral_8(CelValue1) & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                Else
                    QryStr = "Select " + gsReSelect + "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = '" & Replace(CelValue1 & "", "'", "''") & "'   " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                End If
            End If
            ' CelValue and CelValue1 stay set after this call, holding the last row drilled from
            ' any of the three grids.
            Call DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same drill-down as the DataGridView5 handler, reading the clicked row from DataGridView7
    ''' instead.
    ''' </summary>
    Private Sub DataGridView7_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView7.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            If gRePeriodType = "Details" Then Exit Sub
        Catch ex As Exception
        End Try
        Try
            CelValue = Nothing
            Dim gsReSelect As String
            gsReSelect = Nothing
            Dim x As Integer
            For x = 0 To gRESelFld_ToDis.Count - 1
                gsReSelect = gsReSelect + "[" & gRESelFld_ToDis(x).ToString & "],"
            Next x
            gsReSelect = gsReSelect.TrimEnd(CChar(","))
            CelValue = (Me.DataGridView7.Rows(Me.DataGridView7.CurrentCell.RowIndex).Cells(0).Value)
            CelValue1 = Nothing
            CelValue1 = (Me.DataGridView7.Rows(Me.DataGridView7.CurrentCell.RowIndex).Cells(1).Value)
            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If Not Svr_sCAAT_Active Then
                ' The bracket stripping matters here: without it, "[Amt]" would never match "Amt"
                ' in gCFNum, and a numeric column would be compared against a quoted string.
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " + gsReSelect + "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral_8(CelValue) & " and " & gReFirstFld & " = " & NumericLiteral_8(CelValue1) & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                ElseIf Not (gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", ""))) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " + gsReSelect + "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral_8(CelValue) & " and " & gReFirstFld & " = '" & Replace(CelValue1 & "", "'", "''") & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And Not (gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", ""))) Then
                    QryStr = "Select " + gsReSelect + "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = " & NumericLiteral_8(CelValue1) & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                Else
                    QryStr = "Select " + gsReSelect + "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = '" & Replace(CelValue1 & "", "'", "''") & "'   " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                End If
            End If
            ' If gReGroupBy was empty, the handler exited before this call, so DrillDownResult
            ' runs only with a grouping column set.
            Call DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
