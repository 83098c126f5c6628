' Handles a double-click on the pattern result grid by building a SELECT for the records behind
' that row and opening them through DrillDownResult. First the chosen columns are joined into a
' bracketed list. Then the row's label and grouping value are read and the first band's bounds are
' loaded into P_Re1 and P_Re2. Finally one query is picked from gCFClusterOptions, the label text
' and whether gReMinVal1 is set, with the saved filter appended. Because of Option Compare Text,
' every = and <> comparison between strings here ignores case, so a label "upperbound" still
' matches "Upperbound". The query text, labels and bounds live in variables not declared in this
' method, so they keep their values between clicks.
Option Compare Text
Imports System.Data.OleDb
Imports excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices.Marshal
Imports System.Management
Imports System.Text.RegularExpressions
Imports System.Data.SqlClient
Imports eDocViewer.eDocVw
Imports Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Linq
Imports System.Web.UI.DataVisualization.Charting
Imports SoftCAATReports.ExtensionMeathod
Partial Public Class Frm_Pattern_Result
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a SELECT for the double-clicked pattern row using the user's chosen columns, the
    ''' row's band or cluster label, and the saved filter, then opens the matching records through
    ''' DrillDownResult. Any exception ends the handler; one outside the query building shows its message.
    ''' </summary>
    Private Sub DataGridView2_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        ' This Try block is empty, so it runs nothing and its Catch can never fire.
        Try
        Catch ex As Exception

        End Try
        ' Errors that escape the inner query-building Try reach this Catch, including errors from
        ' building the column list and any exception thrown by DrillDownResult itself.
        Try

            ' With an empty gRESelFld_ToDis, strtempcnt stays Nothing, TrimEnd throws, and the
            ' outer Catch shows the error and ends the handler without a drill-down.
            Dim strtempcnt As String = Nothing
            ' Each chosen field is wrapped in brackets, so names with spaces or reserved words
            ' work. With fields Amt and Vendor the loop yields "[Amt],[Vendor],".
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1

                strtempcnt = strtempcnt & "[" & gRESelFld_ToDis(i).ToString & "],"
            Next
            ' The "," string is turned into a single Char for TrimEnd, which strips every trailing
            ' comma. The loop adds exactly one per field, so "[Amt],[Vendor]," becomes
            ' "[Amt],[Vendor]".
            strtempcnt = strtempcnt.TrimEnd(",")

            ' The row is taken from e.RowIndex, the row that was double-clicked. Cell 0 holds the band label
            ' matched below, and cell 1 holds the grouping value used in the Details branches.
            If e.RowIndex < 0 Then Exit Sub
            ' CelValue and CelValue1 are not declared here, so they still hold the last clicked
            ' row's cells after the handler returns.
            CelValue = DataGridView2.Rows(e.RowIndex).Cells(0).Value
            CelValue1 = DataGridView2.Rows(e.RowIndex).Cells(1).Value

            Try

                ' Zeroing both values first means a failed read below leaves 0 rather than a bound
                ' left over from an earlier click.
                P_Re1 = 0
                P_Re2 = 0

                Try
                    ' Only index 1 of the start and end arrays is read here. P_Re3 through P_Re18
                    ' are used below but are not set in this method, so they carry whatever values
                    ' they already hold. Each read has its own Try, so a failed start read does
                    ' not stop the end read.
                    P_Re1 = Perc_Ary_StartVal(1)
                Catch ex As Exception
                End Try
                Try
                    P_Re2 = Perc_Ary_EndVal(1)
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try
            ' Clearing QryStr stops a query from a previous click from being run again when
            ' nothing below matches this row.
            QryStr = ""
            Try
                ' Doubling apostrophes lets the value sit inside a single-quoted SQL literal, so
                ' it's becomes it''s. Concatenating with "" first turns a Nothing cell into an
                ' empty string before Replace runs.
                Dim strCelValue1 As String = Replace(CelValue1 & "", "'", "''")
                ' All query building happens only when Svr_sCAAT_Active is False.
                If Svr_sCAAT_Active = False Then
                    ' Three cases follow. "Summary_FreeInterval" matches on fixed bound labels or
                    ' range labels, "Details" uses P_Re1 to P_Re2, and any other value, including
                    ' an empty one, uses P_Re3 to P_Re4.
                    If gCFClusterOptions = "Summary_FreeInterval" Then
                        ' Upperbound needs both fields above their minimums, gReFirstFld > Ary_Min
                        ' and gReSecFld > Ary_Min1, while Lowerbound needs both below. A record
                        ' above on one field and below on the other fits neither label. The
                        ' numbers are pasted into the SQL as their string form.
                        If CelValue = "Upperbound" Then
                            ' Replace with start 1 and count 1 swaps the first "WHERE" in the saved
                            ' filter, in any case, for " and ". A filter "WHERE Amt > 0" is
                            ' therefore appended as " and  Amt > 0", and an empty filter adds
                            ' nothing.
                            QryStr = "Select " & strtempcnt & " from [" & tabname & "] Where (" & gReFirstFld & " > " & Ary_Min & ") and (" & gReSecFld & " > " & Ary_Min1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        ElseIf CelValue = "Lowerbound" Then
                            ' Strict < is used, so a record exactly equal to Ary_Min or Ary_Min1
                            ' is left out of Lowerbound, just as strict > leaves it out of
                            ' Upperbound.
                            QryStr = "Select " & strtempcnt & " from [" & tabname & "] Where (" & gReFirstFld & " < " & Ary_Min & ") and (" & gReSecFld & " < " & Ary_Min1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        ElseIf CelValue = "OutOfRange" Then
                            ' A record is kept only if gReFirstFld lies outside all nine ranges
                            ' from P_Re1–P_Re2 through P_Re17–P_Re18. With ranges 0–100 and
                            ' 200–300, a value of 150 is kept and 50 is dropped. NOT BETWEEN is
                            ' inclusive at the ends, so 100 and 200 are also dropped.
                            QryStr = "Select " & strtempcnt & " from [" & tabname & "] WHERE (" & gReFirstFld & " not between " & P_Re1 & " AND " & P_Re2 & ") and (" & gReFirstFld & " not between " & P_Re3 & " AND " & P_Re4 & ") And (" & gReFirstFld & " not between " & P_Re5 & " AND " & P_Re6 & ") and (" & gReFirstFld & " not between " & P_Re7 & " AND " & P_Re8 & ") And (" & gReFirstFld & " not between " & P_Re9 & " AND " & P_Re10 & ") and (" & gReFirstFld & " not between " & P_Re11 & " AND " & P_Re12 & ") And (" & gReFirstFld & " not between " & P_Re13 & " AND " & P_Re14 & ") and (" & gReFirstFld & " not between " & P_Re15 & " AND " & P_Re16 & ") And (" & gReFirstFld & " not between " & P_Re17 & " AND " & P_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        ElseIf CelValue = "C " & P_Re1 & " - " & P_Re2 & "" Then
                            ' BETWEEN includes both ends, so with 0 and 100, records equal to 0 or
                            ' 100 are returned.
                            QryStr = "Select " & strtempcnt & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re1 & " AND " & P_Re2 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        ElseIf CelValue = "C " & P_Re3 & " - " & P_Re4 & "" Then
                            QryStr = "Select " & strtempcnt & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re3 & " AND " & P_Re4 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        ElseIf CelValue = "C " & P_Re5 & " - " & P_Re6 & "" Then
                            QryStr = "Select " & strtempcnt & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re5 & " AND " & P_Re6 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        ElseIf CelValue = "C " & P_Re7 & " - " & P_Re8 & "" Then
                            QryStr = "Select " & strtempcnt & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re7 & " AND " & P_Re8 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        ElseIf CelValue = "C " & P_Re9 & " - " & P_Re10 & "" Then
                            QryStr = "Select " & strtempcnt & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re9 & " AND " & P_Re10 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        ElseIf CelValue = "C " & P_Re11 & " - " & P_Re12 & "" Then
                            QryStr = "Select " & strtempcnt & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re11 & " AND " & P_Re12 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        ElseIf CelValue = "C " & P_Re13 & " - " & P_Re14 & "" Then
                            QryStr = "Select " & strtempcnt & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re13 & " AND " & P_Re14 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        ElseIf CelValue = "C " & P_Re15 & " - " & P_Re16 & "" Then
                            QryStr = "Select " & strtempcnt & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re15 & " AND " & P_Re16 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        ElseIf CelValue = "C " & P_Re17 & " - " & P_Re18 & "" Then
                            QryStr = "Select " & strtempcnt & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re17 & " AND " & P_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        End If
                    ElseIf gCFClusterOptions = "Details" Then
                        ' If gReMinVal1 is a String, this test is also True for an empty string,
                        ' because VB treats Nothing and "" as equal in string comparison. That
                        ' choice sends the query down the branch without the extra column filter.
                        If gReMinVal1 = Nothing Then
                            ' All nine labels "C 2.1" through "C 2.9" query the same range, P_Re1
                            ' to P_Re2. The only thing that changes is the literal written into
                            ' the added C_Identifier column. The >= and <= pair is inclusive like
                            ' BETWEEN, and Order By sorts ascending on gReFirstFld.
                            If CelValue = "C 2.1" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.1' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 2.2" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.2' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 2.3" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.3' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 2.4" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.4' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 2.5" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.5' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 2.6" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.6' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 2.7" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.7' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 2.8" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.8' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 2.9" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                            End If
                        Else
                            ' This is the same range and label as the matching case above, with
                            ' gReMinVal1 used as a bracketed column name. Its value must equal the
                            ' grouping text from cell 1.
                            If CelValue = "C 2.1" Then
                                ' There is no GROUP BY, so repeated rows are all returned. Only
                                ' rows whose gReMinVal1 column equals the clicked row's second
                                ' cell are kept.
                                QryStr = "Select " & strtempcnt & ", 'C 2.1' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & strCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 2.2" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.2' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & strCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 2.3" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.3' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & strCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 2.4" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.4' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & strCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 2.5" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.5' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & strCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 2.6" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.6' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & strCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 2.7" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.7' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & strCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 2.8" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.8' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & strCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 2.9" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & strCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                            End If
                        End If

                    Else
                        ' Here the range is P_Re3 to P_Re4 instead of P_Re1 to P_Re2. As in
                        ' Details, the nine labels differ only in the C_Identifier text.
                        If gReMinVal1 = Nothing Then
                            If CelValue = "C 2.1" Then
                                ' With P_Re3 = 50 and P_Re4 = 75 and an empty saved filter, the
                                ' query returns records with gReFirstFld from 50 to 75 inclusive,
                                ' tagged 'C 2.1' and sorted by gReFirstFld.
                                QryStr = "Select " & strtempcnt & ", 'C 2.1' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re3 & " And " & gReFirstFld & " <= " & P_Re4 & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 2.2" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.2' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re3 & " And " & gReFirstFld & " <= " & P_Re4 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "   Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 2.3" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.3' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re3 & " And " & gReFirstFld & " <= " & P_Re4 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "   Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 2.4" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.4' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re3 & " And " & gReFirstFld & " <= " & P_Re4 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "   Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 2.5" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.5' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re3 & " And " & gReFirstFld & " <= " & P_Re4 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "   Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 2.6" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.6' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re3 & " And " & gReFirstFld & " <= " & P_Re4 & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 2.7" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.7' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re3 & " And " & gReFirstFld & " <= " & P_Re4 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "   Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 2.8" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.8' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re3 & " And " & gReFirstFld & " <= " & P_Re4 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "   Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 2.9" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re3 & " And " & gReFirstFld & " <= " & P_Re4 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "   Order By " & gReFirstFld & ""

                            End If
                        Else
                            If CelValue = "C 2.1" Then
                                ' This is the same filter as the Details branch: every row whose
                                ' gReMinVal1 column equals the clicked row's second cell.
                                QryStr = "Select " & strtempcnt & ", 'C 2.1' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re3 & " And " & gReFirstFld & " <= " & P_Re4 & " and [" & gReMinVal1 & "] = '" & strCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "   Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 2.2" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.2' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re3 & " And " & gReFirstFld & " <= " & P_Re4 & " and [" & gReMinVal1 & "] = '" & strCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "   Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 2.3" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.3' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re3 & " And " & gReFirstFld & " <= " & P_Re4 & " and [" & gReMinVal1 & "] = '" & strCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 2.4" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.4' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re3 & " And " & gReFirstFld & " <= " & P_Re4 & " and [" & gReMinVal1 & "] = '" & strCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 2.5" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.5' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re3 & " And " & gReFirstFld & " <= " & P_Re4 & " and [" & gReMinVal1 & "] = '" & strCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 2.6" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.6' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re3 & " And " & gReFirstFld & " <= " & P_Re4 & " and [" & gReMinVal1 & "] = '" & strCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 2.7" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.7' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re3 & " And " & gReFirstFld & " <= " & P_Re4 & " and [" & gReMinVal1 & "] = '" & strCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 2.8" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.8' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re3 & " And " & gReFirstFld & " <= " & P_Re4 & " and [" & gReMinVal1 & "] = '" & strCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 2.9" Then
                                QryStr = "Select " & strtempcnt & ", 'C 2.9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re3 & " And " & gReFirstFld & " <= " & P_Re4 & " and [" & gReMinVal1 & "] = '" & strCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                ' Any error while building the query ends the handler without a message and
                ' without running DrillDownResult. This differs from the outer Catch, which shows
                ' the error.
                Exit Sub
            End Try
            ' When no branch matches, or when Svr_sCAAT_Active is True, QryStr stays empty and no
            ' drill-down is run.
            If QryStr <> "" Then DrillDownResult(QryStr)

        Catch ex As Exception
            ' Only errors outside the query-building block reach here. For example, an empty
            ' column list makes TrimEnd run on Nothing, which ends up here with the message shown.
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
