' Builds and runs a drill-down query when a row of DataGridView8 is double-clicked. The clicked
' row's first two cells and the form-level settings (gCFClusterOptions, gReFirstFld, gReMinVal1,
' gReActualcond and the P_Re range bounds) decide which SELECT is written into QryStr.
' DrillDownResult then receives QryStr. The work happens in a fixed order: the column list is
' built, the cell values are read, the first range pair is refreshed from index 7 of the
' percentage arrays, the query text is chosen, and then DrillDownResult is called. Each stage sits
' inside its own Try, and exceptions are swallowed, so a failure in one stage leaves the shared
' fields as they were.
Option Compare Text
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports Microsoft.office.Interop.Excel
Imports Prisarex_HtmlTextEditor.Prisarex_HtmlEditor
Imports System.Text.RegularExpressions
Imports System.Linq
Imports Newtonsoft.Json

Partial Public Class Frm_Pattern_Result
    ''' <summary>
    ''' Double-click handler for DataGridView8. It reads the row from CurrentCell rather than from
    ''' e, so the row used is whichever row holds the current cell when the event fires.
    ''' </summary>
    Private Sub DataGridView8_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        Try
        Catch ex As Exception
        End Try
        Try
            ' Fld becomes the SELECT column list, with each name from gRESelFld_ToDis wrapped in
            ' brackets. For example, the items "Amt" and "Qty" give "[Amt],[Qty]" once the
            ' trailing comma is trimmed. If the list is empty, Fld stays Nothing and TrimEnd
            ' throws. The outer Catch then ends the handler, and DrillDownResult is never called.
            Dim Fld As String = Nothing
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                Fld = Fld + "[" + gRESelFld_ToDis.Item(i).ToString + "],"
            Next
            ' Removes the comma left by the last loop pass. Because TrimEnd strips every trailing
            ' comma, a field name that itself ends in a comma would not survive as written.
            Fld = Fld.TrimEnd(",")

            ' Column 0 holds the label that chooses the query branch, such as "Upperbound",
            ' "OutOfRange", "C 8.3" or a "C low - high" text. Column 1 holds the value that is
            ' matched against gReMinVal1 in the grouped Details queries. Both are stored in
            ' fields, not locals, so they remain readable after the handler ends.
            CelValue = DataGridView8.Rows(DataGridView8.CurrentCell.RowIndex).Cells(0).Value()
            CelValue1 = DataGridView8.Rows(DataGridView8.CurrentCell.RowIndex).Cells(1).Value()
            ' Appending "" turns a Nothing cell into empty text. Doubling each single quote lets
            ' the value sit inside a SQL string literal. For example, O'Brien becomes 'O''Brien'
            ' in the query.
            Dim CelValue1Sql As String = Replace(CelValue1 & "", "'", "''")

            Try
                ' P_Re1 and P_Re2 are reset to 0 first. If either array read below throws, that
                ' bound stays 0 instead of keeping a value from an earlier click. Only this first
                ' pair is refreshed here; P_Re3 to P_Re18 keep whatever values they already hold.
                P_Re1 = 0 : P_Re2 = 0
                Try
                    ' Each bound is read in its own Try. As a result, a failing read of the start
                    ' value does not prevent the end value from being read, and the reverse is
                    ' also true.
                    P_Re1 = Perc_Ary_StartVal(7)
                Catch ex As Exception
                End Try
                Try
                    P_Re2 = Perc_Ary_EndVal(7)
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try

            Try
                ' When Svr_sCAAT_Active is True, no branch assigns QryStr. DrillDownResult then
                ' receives whatever text QryStr held before. The same happens whenever the clicked
                ' label matches none of the cases below.
                If Not Svr_sCAAT_Active Then
                    ' Summary_FreeInterval rows are matched by their label text. Every query in
                    ' this branch adds gReActualcond with only its first "WHERE" turned into " and
                    ' ". That turns an existing filter such as "WHERE Region='N'" into an extra
                    ' condition after the query's own WHERE. An empty condition adds nothing.
                    If gCFClusterOptions = "Summary_FreeInterval" Then
                        ' Option Compare Text makes these = tests case-insensitive, so a cell
                        ' reading "upperbound" also takes this branch. Upperbound requires both
                        ' fields to be strictly above their limits: gReFirstFld above Ary_Min and
                        ' gReSecFld above Ary_Min1.
                        If CelValue = "Upperbound" Then
                            QryStr = "Select " + Fld + " from [" & tabname & "] Where (" + gReFirstFld + " > " & Ary_Min & ") and (" + gReSecFld + " > " & Ary_Min1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "Lowerbound" Then
                            ' Lowerbound mirrors Upperbound with strict less-than on both fields.
                            ' A row exactly equal to either limit is therefore returned by neither
                            ' branch.
                            QryStr = "Select " + Fld + " from [" & tabname & "] Where (" + gReFirstFld + " < " & Ary_Min & ") and (" + gReSecFld + " < " & Ary_Min1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "OutOfRange" Then
                            ' OutOfRange keeps only rows whose gReFirstFld lies outside all nine
                            ' inclusive pairs from P_Re1–P_Re2 through P_Re17–P_Re18. Because NOT
                            ' BETWEEN is inclusive-exclusive of the bounds, a value equal to any
                            ' bound is excluded from this result.
                            QryStr = "Select " + Fld + " from [" & tabname & "] WHERE (" + gReFirstFld + " not between " & P_Re1 & " AND " & P_Re2 & ") and (" + gReFirstFld + " not between " & P_Re3 & " AND " & P_Re4 & ") And (" + gReFirstFld + " not between " & P_Re5 & " AND " & P_Re6 & ") and (" + gReFirstFld + " not between " & P_Re7 & " AND " & P_Re8 & ") And (" + gReFirstFld + " not between " & P_Re9 & " AND " & P_Re10 & ") and (" + gReFirstFld + " not between " & P_Re11 & " AND " & P_Re12 & ") And (" + gReFirstFld + " not between " & P_Re13 & " AND " & P_Re14 & ") and (" + gReFirstFld + " not between " & P_Re15 & " AND " & P_Re16 & ") And (" + gReFirstFld + " not between " & P_Re17 & " AND " & P_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "C " & P_Re1 & " - " & P_Re2 & "" Then
                            ' BETWEEN includes both ends, so the "C 10 - 20" row returns values
                            ' from 10 through 20 inclusive.
                            QryStr = "Select " + Fld + " from [" & tabname & "] where (" + gReFirstFld + " BETWEEN " & P_Re1 & " AND " & P_Re2 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "C " & P_Re3 & " - " & P_Re4 & "" Then
                            QryStr = "Select " + Fld + " from [" & tabname & "] where (" + gReFirstFld + " BETWEEN " & P_Re3 & " AND " & P_Re4 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "C " & P_Re5 & " - " & P_Re6 & "" Then
                            QryStr = "Select " + Fld + " from [" & tabname & "] where (" + gReFirstFld + " BETWEEN " & P_Re5 & " AND " & P_Re6 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "C " & P_Re7 & " - " & P_Re8 & "" Then
                            QryStr = "Select " + Fld + " from [" & tabname & "] where (" + gReFirstFld + " BETWEEN " & P_Re7 & " AND " & P_Re8 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "C " & P_Re9 & " - " & P_Re10 & "" Then
                            QryStr = "Select " + Fld + " from [" & tabname & "] where (" + gReFirstFld + " BETWEEN " & P_Re9 & " AND " & P_Re10 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "C " & P_Re11 & " - " & P_Re12 & "" Then
                            QryStr = "Select " + Fld + " from [" & tabname & "] where (" + gReFirstFld + " BETWEEN " & P_Re11 & " AND " & P_Re12 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "C " & P_Re13 & " - " & P_Re14 & "" Then
                            QryStr = "Select " + Fld + " from [" & tabname & "] where (" + gReFirstFld + " BETWEEN " & P_Re13 & " AND " & P_Re14 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "C " & P_Re15 & " - " & P_Re16 & "" Then
                            QryStr = "Select " + Fld + " from [" & tabname & "] where (" + gReFirstFld + " BETWEEN " & P_Re15 & " AND " & P_Re16 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "C " & P_Re17 & " - " & P_Re18 & "" Then
                            QryStr = "Select " + Fld + " from [" & tabname & "] where (" + gReFirstFld + " BETWEEN " & P_Re17 & " AND " & P_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        End If

                    ElseIf gCFClusterOptions = "Details" Then
                        ' For Details, gReMinVal1 being unset selects the ungrouped queries; for a
                        ' string, empty text compares equal to Nothing here. All nine labels
                        ' filter the same P_Re1–P_Re2 range. They differ only in the constant
                        ' written to the extra C_Identifier column, which echoes the clicked
                        ' label. Rows are sorted by gReFirstFld.
                        If gReMinVal1 = Nothing Then
                            If CelValue = "C 8.1" Then
                                ' The range test uses >= and <=, so both bounds are included. For
                                ' example, with P_Re1 = 5 and P_Re2 = 9, the values 5 and 9 are
                                ' both returned. A label outside "C 8.1" to "C 8.9" leaves QryStr
                                ' unchanged.
                                QryStr = "Select " & Fld & ", 'C 8.1' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re1 & " And " + gReFirstFld + " <= " & P_Re2 & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.2" Then
                                QryStr = "Select " & Fld & ", 'C 8.2' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re1 & " And " + gReFirstFld + " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.3" Then
                                QryStr = "Select " & Fld & ", 'C 8.3' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re1 & " And " + gReFirstFld + " <= " & P_Re2 & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.4" Then
                                QryStr = "Select " & Fld & ", 'C 8.4' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re1 & " And " + gReFirstFld + " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.5" Then
                                QryStr = "Select " & Fld & ", 'C 8.5' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re1 & " And " + gReFirstFld + " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.6" Then
                                QryStr = "Select " & Fld & ", 'C 8.6' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re1 & " And " + gReFirstFld + " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.7" Then
                                QryStr = "Select " & Fld & ", 'C 8.7' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re1 & " And " + gReFirstFld + " <= " & P_Re2 & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.8" Then
                                QryStr = "Select " & Fld & ", 'C 8.8' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re1 & " And " + gReFirstFld + " <= " & P_Re2 & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.9" Then
                                QryStr = "Select " & Fld & ", 'C 8.9' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re1 & " And " + gReFirstFld + " <= " & P_Re2 & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""

                            End If
                        Else
                            ' When gReMinVal1 names a column, each query also requires that column
                            ' to equal the column-1 cell of the clicked row. This narrows the
                            ' drill-down to the single group shown on that row.
                            If CelValue = "C 8.1" Then
                                ' The GROUP BY lists the gReMinVal1 column plus every selected
                                ' field, and it selects no aggregates. Rows that are identical
                                ' across those columns therefore collapse into one output row. The
                                ' C_Identifier constant needs no grouping entry.
                                QryStr = "Select " & Fld & ", 'C 8.1' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re1 & " And " + gReFirstFld + " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & CelValue1Sql & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReMinVal1 & "]," & Fld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.2" Then
                                QryStr = "Select " & Fld & ", 'C 8.2' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re1 & " And " + gReFirstFld + " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & CelValue1Sql & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReMinVal1 & "]," & Fld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.3" Then
                                QryStr = "Select " & Fld & ", 'C 8.3' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re1 & " And " + gReFirstFld + " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & CelValue1Sql & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReMinVal1 & "]," & Fld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.4" Then
                                QryStr = "Select " & Fld & ", 'C 8.4' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re1 & " And " + gReFirstFld + " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & CelValue1Sql & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReMinVal1 & "]," & Fld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.5" Then
                                QryStr = "Select " & Fld & ", 'C 8.5' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re1 & " And " + gReFirstFld + " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & CelValue1Sql & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReMinVal1 & "]," & Fld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.6" Then
                                QryStr = "Select " & Fld & ", 'C 8.6' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re1 & " And " + gReFirstFld + " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & CelValue1Sql & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReMinVal1 & "]," & Fld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.7" Then
                                QryStr = "Select " & Fld & ", 'C 8.7' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re1 & " And " + gReFirstFld + " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & CelValue1Sql & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReMinVal1 & "]," & Fld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.8" Then
                                QryStr = "Select " & Fld & ", 'C 8.8' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re1 & " And " + gReFirstFld + " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & CelValue1Sql & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReMinVal1 & "]," & Fld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.9" Then
                                QryStr = "Select " & Fld & ", 'C 8.9' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re1 & " And " + gReFirstFld + " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & CelValue1Sql & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReMinVal1 & "]," & Fld & " Order By " & gReFirstFld & ""

                            End If
                        End If
                    Else
                        ' Any other gCFClusterOptions value uses the same label set and query
                        ' shapes as Details. The only difference is the range, which comes from
                        ' the ninth pair, P_Re15 to P_Re16. That pair is not refreshed in this
                        ' handler.
                        If gReMinVal1 = Nothing Then
                            If CelValue = "C 8.1" Then
                                ' The query is inclusive on both ends of P_Re15–P_Re16 and is
                                ' sorted by gReFirstFld. If those fields were never set, they take
                                ' their default values, and the query still runs with them.
                                QryStr = "Select " & Fld & ", 'C 8.1' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re15 & " And " + gReFirstFld + " <= " & P_Re16 & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.2" Then
                                QryStr = "Select " & Fld & ", 'C 8.2' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re15 & " And " + gReFirstFld + " <= " & P_Re16 & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.3" Then
                                QryStr = "Select " & Fld & ", 'C 8.3' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re15 & " And " + gReFirstFld + " <= " & P_Re16 & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.4" Then
                                QryStr = "Select " & Fld & ", 'C 8.4' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re15 & " And " + gReFirstFld + " <= " & P_Re16 & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.5" Then
                                QryStr = "Select " & Fld & ", 'C 8.5' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re15 & " And " + gReFirstFld + " <= " & P_Re16 & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.6" Then
                                QryStr = "Select " & Fld & ", 'C 8.6' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re15 & " And " + gReFirstFld + " <= " & P_Re16 & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.7" Then
                                QryStr = "Select " & Fld & ", 'C 8.7' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re15 & " And " + gReFirstFld + " <= " & P_Re16 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.8" Then
                                QryStr = "Select " & Fld & ", 'C 8.8' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re15 & " And " + gReFirstFld + " <= " & P_Re16 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.9" Then
                                QryStr = "Select " & Fld & ", 'C 8.9' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re15 & " And " + gReFirstFld + " <= " & P_Re16 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   Order By " & gReFirstFld & ""
                            End If
                        Else
                            ' This is the grouped form for other options. It has the same column-1
                            ' equality filter and duplicate-collapsing GROUP BY as the Details
                            ' branch, but it uses the P_Re15–P_Re16 range.
                            If CelValue = "C 8.1" Then
                                ' CelValue1Sql is used here so that a quote in the grouping value
                                ' stays inside the literal. The column name from gReMinVal1 is
                                ' wrapped in brackets, but its text is inserted unchanged.
                                QryStr = "Select " & Fld & ", 'C 8.1' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re15 & " And " + gReFirstFld + " <= " & P_Re16 & " and [" & gReMinVal1 & "]='" & CelValue1Sql & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReMinVal1 & "]," & Fld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.2" Then
                                QryStr = "Select " & Fld & ", 'C 8.2' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re15 & " And " + gReFirstFld + " <= " & P_Re16 & " and [" & gReMinVal1 & "]='" & CelValue1Sql & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReMinVal1 & "]," & Fld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.3" Then
                                QryStr = "Select " & Fld & ", 'C 8.3' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re15 & " And " + gReFirstFld + " <= " & P_Re16 & " and [" & gReMinVal1 & "]='" & CelValue1Sql & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReMinVal1 & "]," & Fld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.4" Then
                                QryStr = "Select " & Fld & ", 'C 8.4' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re15 & " And " + gReFirstFld + " <= " & P_Re16 & " and [" & gReMinVal1 & "]='" & CelValue1Sql & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReMinVal1 & "]," & Fld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.5" Then
                                QryStr = "Select " & Fld & ", 'C 8.5' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re15 & " And " + gReFirstFld + " <= " & P_Re16 & " and [" & gReMinVal1 & "]='" & CelValue1Sql & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReMinVal1 & "]," & Fld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.6" Then
                                QryStr = "Select " & Fld & ", 'C 8.6' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re15 & " And " + gReFirstFld + " <= " & P_Re16 & " and [" & gReMinVal1 & "]='" & CelValue1Sql & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReMinVal1 & "]," & Fld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.7" Then
                                QryStr = "Select " & Fld & ", 'C 8.7' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re15 & " And " + gReFirstFld + " <= " & P_Re16 & " and [" & gReMinVal1 & "]='" & CelValue1Sql & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReMinVal1 & "]," & Fld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.8" Then
                                QryStr = "Select " & Fld & ", 'C 8.8' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re15 & " And " + gReFirstFld + " <= " & P_Re16 & " and [" & gReMinVal1 & "]='" & CelValue1Sql & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReMinVal1 & "]," & Fld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.9" Then
                                QryStr = "Select " & Fld & ", 'C 8.9' As C_Identifier From [" + tabname + "] where " + gReFirstFld + " >= " & P_Re15 & " And " + gReFirstFld + " <= " & P_Re16 & " and [" & gReMinVal1 & "]='" & CelValue1Sql & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReMinVal1 & "]," & Fld & " Order By " & gReFirstFld & ""
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
            ' This call sits outside the Try that builds the query. An exception while building
            ' QryStr therefore still reaches DrillDownResult, with QryStr holding its last
            ' successfully assigned text. Only an exception in the column-list or cell-reading
            ' steps skips the call.
            Call DrillDownResult(QryStr)
        Catch ex As Exception
        End Try
    End Sub


End Class
