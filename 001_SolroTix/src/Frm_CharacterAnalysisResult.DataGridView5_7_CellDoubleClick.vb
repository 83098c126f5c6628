' Turns a double-click on a row of one of three result grids into a detail query and passes it to
' DrillDownResult. Each handler reads the row's first two cells and builds a select list from
' gRESelFld_ToDis. It then writes a WHERE clause that matches gReGroupBy and gReFirstFld against
' those cells and appends the saved filter gReActualcond. Values for fields named in gCFNum go
' through ToSqlNumber_10 as numbers; all others are quoted as strings. The handlers read form-wide
' state (gRePeriodType, tabname, Svr_sCAAT_Active) and overwrite CelValue, CelValue1 and QryStr,
' so that state must be set before a grid is double-clicked. Option Compare Text makes the string
' comparisons here case-insensitive.
Option Compare Text

Imports System.Windows.Forms.DataVisualization.Charting

Imports Microsoft.Win32
Imports System
Imports System.Globalization
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class Frm_CharacterAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Formats a cell value as a SQL numeric literal in the invariant culture, so the decimal
    ''' separator is always "." whatever the user's locale; 1234.5 stays "1234.5" rather than
    ''' "1234,5". Anything non-numeric, including Nothing or an empty string, throws
    ''' FormatException, which the calling handler reports, so no drill-down opens.
    ''' </summary>
    Private Shared Function ToSqlNumber_10(value As Object) As String
        ' Double and Single use the round-trip "R" format, so the text parses back to the same
        ' binary value, e.g. 0.1 stays "0.1".
        If TypeOf value Is Double OrElse TypeOf value Is Single Then
            Return Convert.ToDouble(value).ToString("R", CultureInfo.InvariantCulture)
        End If
        Dim number As Decimal
        ' Other values, such as integers, decimals and numeric strings, are turned into invariant
        ' text and then parsed with NumberStyles.Float. That style allows a sign, a decimal point
        ' and an exponent but not thousands separators, so "1e3" becomes "1000" while "1,234"
        ' throws.
        If TypeOf value Is IConvertible AndAlso Decimal.TryParse(Convert.ToString(value, CultureInfo.InvariantCulture), NumberStyles.Float, CultureInfo.InvariantCulture, number) Then
            Return number.ToString(CultureInfo.InvariantCulture)
        End If
        Throw New FormatException()
    End Function


    ''' <summary>
    ''' Opens the detail records behind the double-clicked grouped row. Cell 0 holds the value
    ''' compared with gReGroupBy and cell 1 the value compared with gReFirstFld. Any exception, such
    ''' as having no current cell, ends the handler with its message.
    ''' </summary>
    Private Sub DataGridView5_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView5.CellDoubleClick
        ' A double-click on a column header arrives with RowIndex -1.
        If e.RowIndex < 0 Then Exit Sub
        Try
            ' Because of Option Compare Text, "details" in any case also ends the handler. The
            ' empty Catch lets a failure while reading gRePeriodType fall through to the
            ' drill-down.
            If gRePeriodType = "Details" Then
                Exit Sub
            End If
        Catch ex As Exception


        End Try

        Try
            Dim SeleFiel As String = Nothing


            ' Fields Name and Amt give "[Name],[Amt],", and TrimEnd cuts this to "[Name],[Amt]".
            ' An empty gRESelFld_ToDis leaves SeleFiel as Nothing, so TrimEnd throws and the Catch
            ' below shows the message.
            For k As Integer = 0 To gRESelFld_ToDis.Count - 1
                SeleFiel = SeleFiel & "[" & gRESelFld_ToDis(k).ToString & "]" + ","
            Next
            SeleFiel = SeleFiel.TrimEnd(",")
            ' Reads the current cell's row rather than e.RowIndex; a header double-click has
            ' already left the handler.
            CelValue = DataGridView5.Rows(DataGridView5.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView5.Rows(DataGridView5.CurrentCell.RowIndex).Cells(1).Value


            ' For a String, "= Nothing" is also true for "", so an empty grouping field gets the
            ' same message.
            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                ' When Svr_sCAAT_Active is True no query is built, and DrillDownResult receives
                ' QryStr as it already stands.
                If Svr_sCAAT_Active = False Then
                    ' Four branches cover which of the two field names, with brackets stripped,
                    ' appear in gCFNum. A listed field takes a numeric literal; any other is
                    ' single-quoted with embedded quotes doubled. For example, [Region] unlisted
                    ' with "North's" and [Qty] listed with 12 give "[Region] = 'North''s' and
                    ' [Qty] = 12".
                    If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = True Then
                        ' Replace swaps only the first "WHERE" in gReActualcond for " and ". A
                        ' saved filter "WHERE [Amt] > 0" therefore continues this clause as " and
                        ' [Amt] > 0", and an empty filter adds nothing.
                        QryStr = "Select " & SeleFiel & "  From [" & tabname & "] where   " & gReGroupBy & " = " & ToSqlNumber_10(CelValue) & " and " & gReFirstFld & " = " & ToSqlNumber_10(CelValue1) & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = True Then
                        QryStr = "Select " & SeleFiel & "  From [" & tabname & "] where   " & gReGroupBy & " = " & ToSqlNumber_10(CelValue) & " and " & gReFirstFld & " = '" & Replace(CelValue1 & "", "'", "''") & "' " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = True And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False Then
                        QryStr = "Select " & SeleFiel & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = " & ToSqlNumber_10(CelValue1) & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    Else
                        ' Appending "" turns a Nothing cell into "", so an empty cell is matched
                        ' as ''.
                        QryStr = "Select " & SeleFiel & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = '" & Replace(CelValue1 & "", "'", "''") & "' " & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    End If
                End If
                DrillDownResult(QryStr)
            End If
        Catch ex As Exception
            ' Reached by a FormatException from ToSqlNumber_10, a missing current cell, the empty
            ' select list, or a failure inside DrillDownResult.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Follows the DataGridView5 handler step for step but reads DataGridView6. It writes the same
    ''' shared CelValue, CelValue1 and QryStr, so the grid double-clicked last decides their values.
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
            Dim SeleFiel1 As String = Nothing


            For k As Integer = 0 To gRESelFld_ToDis.Count - 1
                SeleFiel1 = SeleFiel1 & "[" & gRESelFld_ToDis(k).ToString & "]" + ","
            Next
            ' With no selected fields, SeleFiel1 is still Nothing here and this call throws into
            ' the Catch.
            SeleFiel1 = SeleFiel1.TrimEnd(",")
            ' Takes cells 0 and 1 from the current cell's row, as in the DataGridView5 handler.
            CelValue = DataGridView6.Rows(DataGridView6.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView6.Rows(DataGridView6.CurrentCell.RowIndex).Cells(1).Value


            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                ' With Svr_sCAAT_Active True, the QryStr from an earlier drill-down is passed on
                ' unchanged.
                If Svr_sCAAT_Active = False Then
                    ' Chooses between numeric and quoted literals by membership in gCFNum, as the
                    ' four DataGridView5 branches do.
                    If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = True Then
                        QryStr = "Select " & SeleFiel1 & "  From [" & tabname & "] where   " & gReGroupBy & " = " & ToSqlNumber_10(CelValue) & " and " & gReFirstFld & " = " & ToSqlNumber_10(CelValue1) & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = True Then
                        QryStr = "Select " & SeleFiel1 & "  From [" & tabname & "] where   " & gReGroupBy & " = " & ToSqlNumber_10(CelValue) & " and " & gReFirstFld & " = '" & Replace(CelValue1 & "", "'", "''") & "' " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = True And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False Then
                        QryStr = "Select " & SeleFiel1 & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = " & ToSqlNumber_10(CelValue1) & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    Else
                        QryStr = "Select " & SeleFiel1 & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = '" & Replace(CelValue1 & "", "'", "''") & "' " & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    End If
                End If
                DrillDownResult(QryStr)
            End If
        Catch ex As Exception
            ' Any exception in this handler, including a FormatException for a non-numeric cell
            ' under a listed field, is shown here.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same drill-down for DataGridView7, using the same globals and the same quoting rules as the
    ''' other two grids.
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
            Dim SeleFiel2 As String = Nothing


            For k As Integer = 0 To gRESelFld_ToDis.Count - 1
                SeleFiel2 = SeleFiel2 & "[" & gRESelFld_ToDis(k).ToString & "]" + ","
            Next
            ' An empty gRESelFld_ToDis leaves SeleFiel2 as Nothing, and this call then throws into
            ' the Catch.
            SeleFiel2 = SeleFiel2.TrimEnd(",")
            CelValue = DataGridView7.Rows(DataGridView7.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView7.Rows(DataGridView7.CurrentCell.RowIndex).Cells(1).Value


            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                ' Only builds QryStr when Svr_sCAAT_Active is False; otherwise the previous query
                ' text reaches DrillDownResult.
                If Svr_sCAAT_Active = False Then
                    If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = True Then
                        ' When both fields are in gCFNum, both cells must pass ToSqlNumber_10, so
                        ' a text cell here throws and no query runs.
                        QryStr = "Select " & SeleFiel2 & "  From [" & tabname & "] where   " & gReGroupBy & " = " & ToSqlNumber_10(CelValue) & " and " & gReFirstFld & " = " & ToSqlNumber_10(CelValue1) & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = True Then
                        QryStr = "Select " & SeleFiel2 & "  From [" & tabname & "] where   " & gReGroupBy & " = " & ToSqlNumber_10(CelValue) & " and " & gReFirstFld & " = '" & Replace(CelValue1 & "", "'", "''") & "' " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = True And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False Then
                        QryStr = "Select " & SeleFiel2 & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = " & ToSqlNumber_10(CelValue1) & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    Else
                        QryStr = "Select " & SeleFiel2 & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = '" & Replace(CelValue1 & "", "'", "''") & "' " & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    End If
                End If
                ' Runs the query built for this row; the ORDER BY on gReFirstFld sorts the detail
                ' rows by that field.
                DrillDownResult(QryStr)
            End If
        Catch ex As Exception
            ' Shows the exception message in an error box with the caption eCAAT, then the handler
            ' returns.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
