' Turns a double-click on either of two result grids into a drill-down query over the source
' table. Each handler builds a select list from gRESelFld_ToDis and reads the clicked row's first
' two cells into CelValue and CelValue1. It then passes the grid and row to
' AddGroupByClauseForDrillDown. Next it writes a WHERE clause that matches gReGroupBy to the first
' cell and gReFirstFld to the second, adds gReActualcond, and hands the text in QryStr to
' DrillDownResult. NumericLiteral writes numeric cell values into that text, and Option Compare
' Text makes the string = tests here ignore case.
Option Compare Text

Imports AdvancedDataGridView
Imports eCAAT
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports WincerTools
Imports System.Data.SqlClient
Imports SolroTix.eCAATLicencing
Imports Microsoft.VisualBasic.FileIO
Imports DataGridView1
Imports System.Net.Http.Headers

Partial Public Class Frm_Quarterly_Analysis_Result
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView3_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView3.CellDoubleClick
        ' A negative RowIndex means the header row was double-clicked, so no query is built.
        If e.RowIndex < 0 Then Exit Sub
        Try
            Dim sql As String = Nothing
            Dim i As Integer

            ' Each display field is wrapped in brackets and followed by a comma, e.g. Amt and Qtr
            ' give "[Amt],[Qtr],", and the next step trims the trailing comma.
            For i = 0 To gRESelFld_ToDis.Count - 1
                sql += "[" & gRESelFld_ToDis(i).ToString & "]" & ","
            Next i

            ' With no display fields, sql stays Nothing and TrimEnd throws, so the Catch shows
            ' the error and ends the handler without opening anything.
            sql = sql.TrimEnd(",")

            ' Now we got the coloumn and group by and condition same as in initial rezoning 

            CelValue = DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(1).Value

            AddGroupByClauseForDrillDown(Me.DataGridView3, DataGridView3.CurrentCell.RowIndex)

            ' LCase also lowercases any values inside the clause.
            gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1)

            ' A String compared with Nothing also matches the empty string, so an empty gReGroupBy
            ' shows this message too and no query runs.
            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                ' When Svr_sCAAT_Active is True no branch assigns QryStr, so DrillDownResult
                ' receives whatever QryStr already holds.
                If Svr_sCAAT_Active = False Then
                    ' The four branches pick quoting by whether each field, with brackets
                    ' stripped, is in gCFNum: listed fields get bare numbers from NumericLiteral,
                    ' others get quoted text with single quotes doubled. For example, gReGroupBy
                    ' "[Region]" unlisted and gReFirstFld "[Qtr]" listed, with row (North, 3),
                    ' give "[Region] = 'North' and [Qtr] = cdate( 3 )".
                    If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then

                        ' Replace with start 1 and count 1 turns only the first "WHERE" of
                        ' gReActualcond into " and ", so " WHERE [Amt] > 0" is appended as "  and
                        ' [Amt] > 0" after the date test.
                        QryStr = "Select " & sql & "  From [" & tabname & "]" & " where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate(" & NumericLiteral(CelValue1) & " ) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""

                    ElseIf Not gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                        'Drill Down 
                        QryStr = "Select " & sql & "  From [" & tabname & "]" & " where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "') " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""

                    ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And Not gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then

                        ' Doubling single quotes keeps a value such as O'Hara one literal,
                        ' 'O''Hara', inside the query text.
                        QryStr = "Select " & sql & "  From [" & tabname & "]" & " where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate( " & NumericLiteral(CelValue1) & " ) " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""

                    Else
                        ' With both fields unlisted, the second cell's text goes to cdate inside
                        ' the query, so the query engine turns it into a date.
                        QryStr = "Select " & sql & "  From [" & tabname & "]" & " where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "' )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    End If
                End If
            End If

            ' Any error while building or running the query is shown to the user.
            DrillDownResult(QryStr)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Repeats DataGridView3's handler step for step with DataGridView4 as the source, so any
    ''' change to the query text must be made in both handlers.
    ''' </summary>
    Private Sub DataGridView4_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView4.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub

        Try
            Dim sql As String = Nothing
            Dim i As Integer

            For i = 0 To gRESelFld_ToDis.Count - 1
                sql += "[" & gRESelFld_ToDis(i).ToString & "]" & ","
            Next i

            sql = sql.TrimEnd(",")

            ' Now we got the coloumn and group by and condition same as in initial rezoning 

            CelValue = DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(1).Value

            AddGroupByClauseForDrillDown(Me.DataGridView4, DataGridView4.CurrentCell.RowIndex)

            gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1)

            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                If Svr_sCAAT_Active = False Then

                    If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then

                        QryStr = "Select " & sql & "  From [" & tabname & "]" & " where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate(" & NumericLiteral(CelValue1) & " ) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""

                    ElseIf Not gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                        'Drill Down 
                        QryStr = "Select " & sql & "  From [" & tabname & "]" & " where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "') " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""

                    ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And Not gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then

                        QryStr = "Select " & sql & "  From [" & tabname & "]" & " where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate( " & NumericLiteral(CelValue1) & " ) " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""

                    Else
                        QryStr = "Select " & sql & "  From [" & tabname & "]" & " where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "' )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    End If

                End If

            End If
            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Double and Single values use the round-trip "R" format in invariant culture, so 1234.5
    ''' prints as "1234.5" even where the current culture uses a decimal comma.
    ''' </summary>
    Private Function NumericLiteral(ByVal value As Object) As String
        If TypeOf value Is Double OrElse TypeOf value Is Single Then
            Return Convert.ToDouble(value).ToString("R", Globalization.CultureInfo.InvariantCulture)
        End If
        ' Other values become Decimal, with strings parsed in the current culture, and are then
        ' printed invariantly. Under a comma-decimal culture "1,5" becomes 1.5 and prints "1.5",
        ' while Integer 42 prints "42". Nothing converts to 0, and DBNull makes Convert.ToDecimal
        ' throw, which the caller's Catch reports.
        Return Convert.ToDecimal(value, Globalization.CultureInfo.CurrentCulture).ToString(Globalization.CultureInfo.InvariantCulture)
    End Function


    '-----------------------------------------------------------------------------------'
    '----------------  < Quarterly Analysis - Test 25.11 > ----------------'
    '- Purpose: Only the Data Grid View Events - Ref.24.20 
    '-----------------------------------------------------------------------------------'

End Class
