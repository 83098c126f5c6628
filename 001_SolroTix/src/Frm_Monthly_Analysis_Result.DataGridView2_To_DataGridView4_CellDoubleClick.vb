' Three double-click handlers turn a row of a summary grid into a detail query and pass it to
' DrillDownResult. Each reads the clicked row's first two cells into CelValue and CelValue1. It
' then builds QryStr from shared state: the display field list, the group and first fields, the
' table name and the original filter. Membership of each field name in gCFNum picks the format:
' NumericSqlValue checks the value and leaves it bare, and any other value is quoted with single
' quotes doubled. Option Compare Text makes string tests such as the "Details" check ignore letter
' case.
Option Compare Text

Imports WINCER_GRD
Imports System.Data.OleDb
Imports System.Globalization

Partial Public Class Frm_Monthly_Analysis_Result
    Inherits System.Windows.Forms.Form

#Region "Drill_Down"

    ''' <summary>
    ''' Builds the detail query for the double-clicked summary row and passes it to DrillDownResult.
    ''' Any exception, including the FormatException from NumericSqlValue, ends the handler with its
    ''' message.
    ''' </summary>
    Private Sub DataGridView2_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellDoubleClick
        ' A header-row double-click gives a RowIndex of -1 and is ignored.
        If e.RowIndex < 0 Then Exit Sub

        ' This check has its own Try with an empty Catch, so a failure here is swallowed and the
        ' drill-down goes on. Any letter case of "Details" stops it because of Option Compare
        ' Text.
        Try
            If gRePeriodType = "Details" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try


        Try
            Dim ColumnsSelect As String = Nothing
            ' Example: fields Amount and Vendor give "[Amount],[Vendor]," and, after TrimEnd,
            ' "[Amount],[Vendor]". With no fields ColumnsSelect stays Nothing, and TrimEnd then
            ' throws, which ends the handler with the error.
            For ii As Integer = 0 To gRESelFld_ToDis.Count - 1
                ColumnsSelect = ColumnsSelect & "[" & gRESelFld_ToDis(ii).ToString & "],"
            Next
            ColumnsSelect = ColumnsSelect.TrimEnd(",")

            ' Both values come from the row of CurrentCell, not from e.RowIndex. Cell 0 is matched
            ' against the group field and cell 1 against the first field inside cdate.
            CelValue = DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(0).Value
            ' CelValue1 is cleared first, so a failed read of cell 1 does not leave the value from
            ' an earlier click.
            CelValue1 = Nothing
            CelValue1 = DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(1).Value

            ' In VB, an empty string also equals Nothing, so "" shows this message too. This test
            ' runs after ColumnsSelect is built, so an empty field list fails before the message
            ' can appear.
            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' When Svr_sCAAT_Active is True, no branch runs and DrillDownResult receives QryStr as
            ' it was before this click.
            If Not Svr_sCAAT_Active Then
                ' Square brackets are stripped before the lookup, so "[Qty]" is found as "Qty".
                ' The four branches cover each mix of the group field and the first field being in
                ' gCFNum or not.
                If (gCFNum.Contains((gReFirstFld.Replace("[", "")).Replace("]", ""))) And (gCFNum.Contains((gReGroupBy.Replace("[", "")).Replace("]", ""))) Then
                    ' Replace turns the first WHERE in gReActualcond, in any letter case, into " and
                    ' ", so the original filter chains onto the group and period conditions. An
                    ' empty condition adds nothing.
                    QryStr = "Select " & ColumnsSelect & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericSqlValue(CelValue) & " and " & gReFirstFld & " = cdate(" & NumericSqlValue(CelValue1) & " ) " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                ElseIf (Not gCFNum.Contains((gReFirstFld.Replace("[", "")).Replace("]", ""))) And (gCFNum.Contains((gReGroupBy.Replace("[", "")).Replace("]", ""))) Then
                    ' Here the group value is numeric and the first-field value is quoted inside
                    ' cdate. A value such as O'Neil becomes 'O''Neil', so the quote cannot end the
                    ' literal.
                    QryStr = "Select " & ColumnsSelect & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericSqlValue(CelValue) & " and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "')" & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                ElseIf (gCFNum.Contains((gReFirstFld.Replace("[", "")).Replace("]", ""))) And (Not gCFNum.Contains((gReGroupBy.Replace("[", "")).Replace("]", ""))) Then
                    ' Here the group value is quoted and the first-field value goes bare into
                    ' cdate.
                    QryStr = "Select " & ColumnsSelect & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate( " & NumericSqlValue(CelValue1) & " )" & " " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                Else
                    ' Neither field is in gCFNum, so both values are quoted. Appending "" turns a
                    ' Nothing cell into an empty literal '' rather than raising an error.
                    QryStr = "Select " & ColumnsSelect & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "' )" & " " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                End If
            End If

            ' The query is passed on only after every earlier step has succeeded. Any exception
            ' skips this call and goes to the Catch below.
            DrillDownResult(QryStr)

        Catch ex As Exception
            ' Failures from column building, cell reads or NumericSqlValue all end here as an
            ' error box, and no drill-down runs.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler repeats DataGridView2's steps for DataGridView3. A change to the query format
    ''' has to be made in all three handlers to keep them alike.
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

            Dim ColumnsSelect As String = Nothing
            For ii As Integer = 0 To gRESelFld_ToDis.Count - 1
                ColumnsSelect = ColumnsSelect & "[" & gRESelFld_ToDis(ii).ToString & "],"
            Next
            ' The string "," is converted to the Char ','. TrimEnd removes every trailing comma,
            ' not just the last one.
            ColumnsSelect = ColumnsSelect.TrimEnd(",")
            CelValue = DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(1).Value

            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' The same server flag test skips query building for this grid.
            If Not Svr_sCAAT_Active Then
                If (gCFNum.Contains((gReFirstFld.Replace("[", "")).Replace("]", ""))) And (gCFNum.Contains((gReGroupBy.Replace("[", "")).Replace("]", ""))) Then
                    QryStr = "Select " & ColumnsSelect & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericSqlValue(CelValue) & " and " & gReFirstFld & " = cdate(" & NumericSqlValue(CelValue1) & " ) " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                ElseIf (Not gCFNum.Contains((gReFirstFld.Replace("[", "")).Replace("]", ""))) And (gCFNum.Contains((gReGroupBy.Replace("[", "")).Replace("]", ""))) Then
                    QryStr = "Select " & ColumnsSelect & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericSqlValue(CelValue) & " and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "')" & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                ElseIf (gCFNum.Contains((gReFirstFld.Replace("[", "")).Replace("]", ""))) And (Not gCFNum.Contains((gReGroupBy.Replace("[", "")).Replace("]", ""))) Then
                    QryStr = "Select " & ColumnsSelect & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate( " & NumericSqlValue(CelValue1) & " )" & " " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                Else
                    QryStr = "Select " & ColumnsSelect & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "' )" & " " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                End If
            End If

            DrillDownResult(QryStr)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler repeats the same drill-down for DataGridView4, reading cells 0 and 1 of the
    ''' current row.
    ''' </summary>
    Private Sub DataGridView4_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView4.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub

        Try
            If gRePeriodType = "Details" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Try

            Dim ColumnsSelect As String = Nothing
            For ii As Integer = 0 To gRESelFld_ToDis.Count - 1
                ColumnsSelect = ColumnsSelect & "[" & gRESelFld_ToDis(ii).ToString & "],"
            Next
            ' This line has the same empty-list case as the other grids: a Nothing ColumnsSelect
            ' throws here.
            ColumnsSelect = ColumnsSelect.TrimEnd(",")
            CelValue = DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(1).Value

            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If Not Svr_sCAAT_Active Then
                If (gCFNum.Contains((gReFirstFld.Replace("[", "")).Replace("]", ""))) And (gCFNum.Contains((gReGroupBy.Replace("[", "")).Replace("]", ""))) Then
                    QryStr = "Select " & ColumnsSelect & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericSqlValue(CelValue) & " and " & gReFirstFld & " = cdate(" & NumericSqlValue(CelValue1) & " ) " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                ElseIf (Not gCFNum.Contains((gReFirstFld.Replace("[", "")).Replace("]", ""))) And (gCFNum.Contains((gReGroupBy.Replace("[", "")).Replace("]", ""))) Then
                    QryStr = "Select " & ColumnsSelect & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericSqlValue(CelValue) & " and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "')" & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                ElseIf (gCFNum.Contains((gReFirstFld.Replace("[", "")).Replace("]", ""))) And (Not gCFNum.Contains((gReGroupBy.Replace("[", "")).Replace("]", ""))) Then
                    QryStr = "Select " & ColumnsSelect & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate( " & NumericSqlValue(CelValue1) & " )" & " " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                Else
                    QryStr = "Select " & ColumnsSelect & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "' )" & " " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                End If
            End If

            DrillDownResult(QryStr)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Checks that a cell value reads as a number and then returns the text exactly as given, not a
    ''' reformatted number. Appending "" makes Nothing become "". A blank or all-space value is
    ''' returned unchanged without any check.
    ''' </summary>
    Private Shared Function NumericSqlValue(value As Object) As String
        Dim text As String = value & ""
        Dim number As Double
        ' Float allows surrounding spaces, a leading sign, a decimal point and an exponent, and
        ' AllowThousands adds group separators. In an en-US culture, " -1,234.5e2 " passes and is
        ' returned with its spaces and comma. A value like "12abc" fails the parse.
        If text.Trim() <> "" AndAlso Not Double.TryParse(text, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, number) Then
            ' The bare FormatException is caught by the calling handler, which shows its default
            ' message.
            Throw New FormatException()
        End If
        Return text
    End Function

#End Region

End Class
