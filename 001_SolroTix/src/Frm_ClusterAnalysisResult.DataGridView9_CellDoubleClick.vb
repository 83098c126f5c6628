' Turns a double-clicked cluster-analysis result row into a SQL query for the records behind that
' row and passes the query to DrillDownResult. Most inputs are form or global fields set
' elsewhere: the columns to display, the table name, the compared field names, the numeric and
' date column lists, and nine primary (P_Re) and nine secondary (S_Re) interval limit pairs. The
' handler reads the row's first two cells and calls AddGroupByClauseForDrillDown. It then rewrites
' gDGVcurrentValueGroupBy into a trailing condition and chooses a query template from
' gCFClusterOptions and the row's label. NumericLiteral_14 writes a cell value as a bare number or
' as quoted text. Option Compare Text makes string comparisons in this file, including the label
' matches, ignore case.
Option Compare Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Excel
Imports WINCER_Tab.CustomTabControl
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports iTextSharp.text.exceptions
Imports iTextSharp.text.xml
Imports Microsoft.Win32
Imports iTextSharp.text.pdf.codec
Imports ExpandableGridView


Partial Public Class Frm_ClusterAnalysisResult

    ''' <summary>
    ''' Builds a drill-down query for the double-clicked cluster row from gCFClusterOptions, the
    ''' row's cell values and the interval limits, then hands it to DrillDownResult. Any exception
    ''' is shown and ends the handler.
    ''' </summary>
    Private Sub DataGridView9_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        ' This outer Try catches everything, including errors rethrown by the inner block. Any
        ' failure shows a message box and ends the handler without calling DrillDownResult.
        Try


            ' qrystregexpdf starts as Nothing. With an empty gRESelFld_ToDis it stays Nothing,
            ' TrimEnd below throws, and the outer Catch shows the error without opening a
            ' drill-down.
            Dim qrystregexpdf As String = Nothing
            ' Builds the SELECT column list from gRESelFld_ToDis. Each name is wrapped in brackets
            ' so names with spaces still parse. For example, Amount and Post Date give
            ' "[Amount],[Post Date],".
            For m As Integer = 0 To gRESelFld_ToDis.Count - 1
                qrystregexpdf &= "[" & gRESelFld_ToDis(m).ToString & "],"
            Next

            ' Strips the trailing comma left by the loop, so the example above becomes
            ' "[Amount],[Post Date]". The same list is used again as the GROUP BY list in the C
            ' 9.x templates.
            qrystregexpdf = qrystregexpdf.TrimEnd(",")
            ' The row comes from DataGridView9.CurrentCell, not from e. Column 0 holds the row's
            ' label or first key, and every branch below compares or inserts this value.
            CelValue = DataGridView9.Rows(DataGridView9.CurrentCell.RowIndex).Cells(0).Value
            Try
                ' A failed read of column 1 is swallowed here, so CelValue1 keeps whatever value
                ' it held from an earlier click. The templates that insert CelValue1 would then
                ' use that older value.
                CelValue1 = DataGridView9.Rows(DataGridView9.CurrentCell.RowIndex).Cells(1).Value
            Catch ex As Exception
            End Try

            ' This call runs before gDGVcurrentValueGroupBy is lowercased and rewritten below, so
            ' the rewrite works on whatever the field holds after the call.
            Call AddGroupByClauseForDrillDown(DataGridView9, DataGridView9.CurrentCell.RowIndex)
            ' For example, "where a=1 and b=2" becomes " and  a=1 and b=2", which can then follow an
            ' existing WHERE condition. The whole clause is lowercased, values included.
            gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1, Microsoft.VisualBasic.CompareMethod.Text)
            ' Errors from building the query are caught here only to be rethrown, so they reach
            ' the outer handler's message box.
            Try
                ' When Svr_sCAAT_Active is True, this block is skipped and QryStr is not cleared.
                ' The empty check before the drill-down call is also skipped in that case, so
                ' DrillDownResult receives whatever QryStr already held.
                If Svr_sCAAT_Active = False Then
                    ' QryStr is cleared so that a query from a previous click cannot be reused
                    ' when no template matches. The IsNullOrEmpty check after the inner Try
                    ' depends on this reset.
                    QryStr = Nothing
                    If gCFClusterOptions = "Details" Then
                        ' This read has no guard of its own. If column 1 is missing, the inner
                        ' Catch passes the error on to be shown and no drill-down runs.
                        CelValue1 = DataGridView9.Rows(DataGridView9.CurrentCell.RowIndex).Cells(1).Value
                        ' Membership in gCFNum decides the quoting for each of the two compared
                        ' fields. Numeric columns go through NumericLiteral_14 and all others become
                        ' quoted text. The four branches cover every combination of the two.
                        If gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            ' Both values are written as numbers. With CelValue 5 and CelValue1
                            ' 10, the condition reads "[gReMinVal1] = 5 and [gReFirstFld] = 10".
                            ' The constant 'C 9.1 to C 9.9' column labels every returned row.
                            QryStr = "Select " & qrystregexpdf & ", 'C 9.1 to C 9.9' As Type From [" & tabname & "] where   [" & gReMinVal1 & "] = " & NumericLiteral_14(CelValue) & " and [" & gReFirstFld & "] = " & NumericLiteral_14(CelValue1) & "   " & gDGVcurrentValueGroupBy & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                        ElseIf gCFNum.Contains(gReFirstFld) = False And gCFNum.Contains(gReMinVal1) = True Then
                            ' Only the first field is quoted. With CelValue 5 and CelValue1
                            ' O'Brien, the condition reads "[gReMinVal1] = 5 and [gReFirstFld] =
                            ' 'O''Brien'". Appending "" turns a Nothing cell value into empty text
                            ' before Replace doubles the quotes.
                            QryStr = "Select " & qrystregexpdf & ", 'C 9.1 to C 9.9' As Type From [" & tabname & "] where   [" & gReMinVal1 & "] = " & NumericLiteral_14(CelValue) & " and [" & gReFirstFld & "] = '" & Replace(CelValue1 & "", "'", "''") & "'   " & gDGVcurrentValueGroupBy & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                        ElseIf gCFNum.Contains(gReFirstFld) = True And gCFNum.Contains(gReMinVal1) = False Then
                            ' Mirrors the previous branch: column 0 becomes quoted text and column
                            ' 1 goes through NumericLiteral_14. gDGVcurrentValueGroupBy and the
                            ' adjusted gReActualcond follow the two equalities.
                            QryStr = "Select " & qrystregexpdf & ", 'C 9.1 to C 9.9' As Type From [" & tabname & "] where   [" & gReMinVal1 & "] = '" & Replace(CelValue & "", "'", "''") & "' and [" & gReFirstFld & "] = " & NumericLiteral_14(CelValue1) & "   " & gDGVcurrentValueGroupBy & "    " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                        Else
                            ' Replace here uses its default binary comparison, so only the first
                            ' upper-case "WHERE" in gReActualcond becomes " and ". A lower-case
                            ' "where" would be left in place. ORDER BY uses gReFirstFld without
                            ' brackets.
                            QryStr = "Select " & qrystregexpdf & ", 'C 9.1 to C 9.9' As Type From [" & tabname & "] where   [" & gReMinVal1 & "] = '" & Replace(CelValue & "", "'", "''") & "' and [" & gReFirstFld & "] = '" & Replace(CelValue1 & "", "'", "''") & "'   " & gDGVcurrentValueGroupBy & "    " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                        End If
                    ElseIf gCFClusterOptions = "Summary_FreeInterval" Then
                        ' In Summary_FreeInterval mode, column 0 holds a label. Upperbound selects
                        ' rows where both fields exceed Ary_Min and Ary_Min1. Field names and
                        ' limits are inserted unbracketed and unquoted. This branch adds neither
                        ' gDGVcurrentValueGroupBy nor gReActualcond.
                        If CelValue = "Upperbound" Then
                            QryStr = "Select " & qrystregexpdf & " from [" & tabname & "] Where (" & gReFirstFld & " > " & Ary_Min & ") and (" & gReSecFld & " > " & Ary_Min1 & ")"
                        ElseIf CelValue = "Lowerbound" Then
                            ' Lowerbound uses strict less-than, so a row exactly equal to Ary_Min
                            ' or Ary_Min1 matches neither this label nor Upperbound.
                            QryStr = "Select " & qrystregexpdf & " from [" & tabname & "] Where (" & gReFirstFld & " < " & Ary_Min & ") and (" & gReSecFld & " < " & Ary_Min1 & ")"
                        ElseIf CelValue = "OutOfRange" Then
                            ' OutOfRange joins 18 NOT BETWEEN tests with AND. A row matches only
                            ' when its first field lies outside all nine P_Re intervals and its
                            ' second field lies outside all nine S_Re intervals. BETWEEN includes
                            ' its limits, so a value equal to a limit counts as inside.
                            QryStr = "Select " & qrystregexpdf & " from [" & tabname & "] WHERE (" & gReFirstFld & " not between " & P_Re1 & " AND " & P_Re2 & ") and (" & gReFirstFld & " not between " & P_Re3 & " AND " & P_Re4 & ") And (" & gReFirstFld & " not between " & P_Re5 & " AND " & P_Re6 & ") and (" & gReFirstFld & " not between " & P_Re7 & " AND " & P_Re8 & ") And (" & gReFirstFld & " not between " & P_Re9 & " AND " & P_Re10 & ") and (" & gReFirstFld & " not between " & P_Re11 & " AND " & P_Re12 & ") And (" & gReFirstFld & " not between " & P_Re13 & " AND " & P_Re14 & ") and (" & gReFirstFld & " not between " & P_Re15 & " AND " & P_Re16 & ") And (" & gReFirstFld & " not between " & P_Re17 & " AND " & P_Re18 & ") And (" & gReSecFld & " not between " & S_Re1 & " AND " & S_Re2 & ") And (" & gReSecFld & " not between " & S_Re3 & " AND " & S_Re4 & ") And (" & gReSecFld & " not between " & S_Re5 & " AND " & S_Re6 & ") And (" & gReSecFld & " not between " & S_Re7 & " AND " & S_Re8 & ") And (" & gReSecFld & " not between " & S_Re9 & " AND " & S_Re10 & ") And (" & gReSecFld & " not between " & S_Re11 & " AND " & S_Re12 & ") And (" & gReSecFld & " not between " & S_Re13 & " AND " & S_Re14 & ") And (" & gReSecFld & " not between " & S_Re15 & " AND " & S_Re16 & ") And (" & gReSecFld & " not between " & S_Re17 & " AND " & S_Re18 & ")"
                        ElseIf CelValue = "C " & P_Re1 & " - " & P_Re2 & "" Then
                            ' Each "C a - b" template puts the first field in its one P_Re
                            ' interval and lets the second field fall in any of the nine S_Re
                            ' intervals, joined with OR. The extra parentheses keep that OR group
                            ' from binding to the first test.
                            QryStr = "Select " & qrystregexpdf & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re1 & " AND " & P_Re2 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re3 & " - " & P_Re4 & "" Then
                            ' Same shape as the previous template, with the first field limited to
                            ' P_Re3 to P_Re4.
                            QryStr = "Select " & qrystregexpdf & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re3 & " AND " & P_Re4 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re5 & " - " & P_Re6 & "" Then
                            QryStr = "Select " & qrystregexpdf & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re5 & " AND " & P_Re6 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re7 & " - " & P_Re8 & "" Then
                            QryStr = "Select " & qrystregexpdf & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re7 & " AND " & P_Re8 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re9 & " - " & P_Re10 & "" Then
                            QryStr = "Select " & qrystregexpdf & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re9 & " AND " & P_Re10 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re11 & " - " & P_Re12 & "" Then
                            QryStr = "Select " & qrystregexpdf & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re11 & " AND " & P_Re12 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re13 & " - " & P_Re14 & "" Then
                            QryStr = "Select " & qrystregexpdf & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re13 & " AND " & P_Re14 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re15 & " - " & P_Re16 & "" Then
                            QryStr = "Select " & qrystregexpdf & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re15 & " AND " & P_Re16 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re17 & " - " & P_Re18 & "" Then
                            ' The last P_Re pair. A label that matches none of these strings
                            ' leaves QryStr empty.
                            QryStr = "Select " & qrystregexpdf & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re17 & " AND " & P_Re18 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        End If
                    Else

                        ' In every other mode, the labels C 9.1 to C 9.9 pick the S_Re pair 2k-1
                        ' to 2k for label C 9.k, while the first field is always limited to P_Re17
                        ' to P_Re18. For example, C 9.3 uses S_Re5 to S_Re6. CelValue1 is compared
                        ' to gReMinVal1, written numeric, date or text by column type.
                        If gCFNum.Contains(gReMinVal1) Then
                            If CelValue = "C 9.1" Then
                                ' The rewritten gDGVcurrentValueGroupBy sits between the range
                                ' tests and GROUP BY, so its leading " and " continues the WHERE
                                ' clause. GROUP BY lists [gReMinVal1] and then every selected
                                ' column.
                                QryStr = "Select " & qrystregexpdf & ", 'C 9.1' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & NumericLiteral_14(CelValue1) & " and  " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & " And ( " & "" & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & qrystregexpdf & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.2" Then
                                QryStr = "Select " & qrystregexpdf & ", 'C 9.2' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & NumericLiteral_14(CelValue1) & " and  " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & " And ( " & "" & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & qrystregexpdf & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.3" Then
                                QryStr = "Select " & qrystregexpdf & ", 'C 9.3' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & NumericLiteral_14(CelValue1) & " and  " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & " And ( " & "" & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & qrystregexpdf & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.4" Then
                                QryStr = "Select " & qrystregexpdf & ", 'C 9.4' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & NumericLiteral_14(CelValue1) & " and  " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & " And ( " & "" & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & qrystregexpdf & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.5" Then
                                QryStr = "Select " & qrystregexpdf & ", 'C 9.5' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & NumericLiteral_14(CelValue1) & " and  " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & " And ( " & "" & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & qrystregexpdf & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.6" Then
                                QryStr = "Select " & qrystregexpdf & ", 'C 9.6' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & NumericLiteral_14(CelValue1) & " and  " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & " And ( " & "" & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & qrystregexpdf & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.7" Then
                                QryStr = "Select " & qrystregexpdf & ", 'C 9.7' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & NumericLiteral_14(CelValue1) & " and  " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & " And ( " & "" & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & qrystregexpdf & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.8" Then
                                QryStr = "Select " & qrystregexpdf & ", 'C 9.8' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & NumericLiteral_14(CelValue1) & " and  " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & " And ( " & "" & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & qrystregexpdf & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.9" Then
                                ' Same template with S_Re17 to S_Re18. The extra spaces near
                                ' "where" and "and" differ from the earlier lines but do not
                                ' change the SQL.
                                QryStr = "Select " & qrystregexpdf & ", 'C 9.9' As C_Identifier From [" & tabname & "] where  " & gReMinVal1 & " = " & NumericLiteral_14(CelValue1) & " and " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & " And ( " & "" & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & qrystregexpdf & " Order By " & gReFirstFld & ""
                            End If

                        ElseIf gCFDate.Contains(gReMinVal1) Then
                            If CelValue = "C 9.1" Then
                                ' Date columns wrap the text of CelValue1 in CDATE('...') after
                                ' doubling its quotes, so the database parses the date string
                                ' itself.
                                QryStr = "Select " & qrystregexpdf & ", 'C 9.1' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & "CDATE('" & Replace(CelValue1 & "", "'", "''") & "')  and  " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & " And ( " & "" & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & qrystregexpdf & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.2" Then
                                QryStr = "Select " & qrystregexpdf & ", 'C 9.2' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & "CDATE('" & Replace(CelValue1 & "", "'", "''") & "')  and  " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & " And ( " & "" & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & qrystregexpdf & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.3" Then
                                QryStr = "Select " & qrystregexpdf & ", 'C 9.3' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & "CDATE('" & Replace(CelValue1 & "", "'", "''") & "')  and  " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & " And ( " & "" & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & qrystregexpdf & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.4" Then
                                QryStr = "Select " & qrystregexpdf & ", 'C 9.4' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & "CDATE('" & Replace(CelValue1 & "", "'", "''") & "')  and  " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & " And ( " & "" & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & qrystregexpdf & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.5" Then
                                QryStr = "Select " & qrystregexpdf & ", 'C 9.5' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & "CDATE('" & Replace(CelValue1 & "", "'", "''") & "')  and  " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & " And ( " & "" & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & qrystregexpdf & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.6" Then
                                QryStr = "Select " & qrystregexpdf & ", 'C 9.6' As C_Identifier From [" & tabname & "] where  " & gReMinVal1 & " = " & "CDATE('" & Replace(CelValue1 & "", "'", "''") & "')  and " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & " And ( " & "" & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & qrystregexpdf & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.7" Then
                                QryStr = "Select " & qrystregexpdf & ", 'C 9.7' As C_Identifier From [" & tabname & "] where  " & gReMinVal1 & " = " & "CDATE('" & Replace(CelValue1 & "", "'", "''") & "')  and " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & " And ( " & "" & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & qrystregexpdf & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.8" Then
                                QryStr = "Select " & qrystregexpdf & ", 'C 9.8' As C_Identifier From [" & tabname & "] where  " & gReMinVal1 & " = " & "CDATE('" & Replace(CelValue1 & "", "'", "''") & "')  and " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & " And ( " & "" & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & qrystregexpdf & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.9" Then
                                ' Last date template. Like every C 9.x case, an unlisted label
                                ' leaves QryStr empty.
                                QryStr = "Select " & qrystregexpdf & ", 'C 9.9' As C_Identifier From [" & tabname & "] where  " & gReMinVal1 & " = " & "CDATE('" & Replace(CelValue1 & "", "'", "''") & "')  and " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & " And ( " & "" & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & qrystregexpdf & " Order By " & gReFirstFld & ""
                            End If
                        Else
                            If CelValue = "C 9.1" Then
                                ' Columns in neither gCFNum nor gCFDate are compared as quoted
                                ' text. A cell holding O'Neil becomes 'O''Neil'.
                                QryStr = "Select " & qrystregexpdf & ", 'C 9.1' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = '" & Replace(CelValue1 & "", "'", "''") & "' and  " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & " And ( " & "" & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & qrystregexpdf & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.2" Then
                                QryStr = "Select " & qrystregexpdf & ", 'C 9.2' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = '" & Replace(CelValue1 & "", "'", "''") & "' and  " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & " And ( " & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & qrystregexpdf & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.3" Then
                                QryStr = "Select " & qrystregexpdf & ", 'C 9.3' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = '" & Replace(CelValue1 & "", "'", "''") & "' and  " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & " And ( " & "" & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & qrystregexpdf & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.4" Then
                                QryStr = "Select " & qrystregexpdf & ", 'C 9.4' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = '" & Replace(CelValue1 & "", "'", "''") & "' and  " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & " And ( " & "" & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & qrystregexpdf & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.5" Then
                                QryStr = "Select " & qrystregexpdf & ", 'C 9.5' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = '" & Replace(CelValue1 & "", "'", "''") & "' and  " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & " And ( " & "" & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & qrystregexpdf & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.6" Then
                                QryStr = "Select " & qrystregexpdf & ", 'C 9.6' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = '" & Replace(CelValue1 & "", "'", "''") & "' and  " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & " And ( " & "" & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & qrystregexpdf & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.7" Then
                                QryStr = "Select " & qrystregexpdf & ", 'C 9.7' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = '" & Replace(CelValue1 & "", "'", "''") & "' and  " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & " And ( " & "" & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & qrystregexpdf & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.8" Then
                                QryStr = "Select " & qrystregexpdf & ", 'C 9.8' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = '" & Replace(CelValue1 & "", "'", "''") & "' and  " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & " And ( " & "" & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & qrystregexpdf & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.9" Then
                                ' Last text template. It uses the S_Re17 to S_Re18 pair like the
                                ' other C 9.9 branches.
                                QryStr = "Select " & qrystregexpdf & ", 'C 9.9' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = '" & Replace(CelValue1 & "", "'", "''") & "' and  " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & " And ( " & "" & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & qrystregexpdf & " Order By " & gReFirstFld & ""
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                ' Rethrows the exception unchanged so the outer Catch shows it.
                Throw
            End Try
            ' When no label matched, QryStr stays empty and no drill-down opens.
            If Svr_sCAAT_Active = False AndAlso String.IsNullOrEmpty(QryStr) Then Exit Sub
            ' DrillDownResult receives the finished SQL string. On the path where Svr_sCAAT_Active
            ' is True, that is the value QryStr already held.
            Call DrillDownResult(QryStr)
        Catch er As Exception
            ' Only the exception message is shown, under the form's fixed caption. No query runs.
            MessageBox.Show(er.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Shared helper that formats a value for the comparison templates. Text that IsNumeric accepts
    ''' is returned unquoted, and anything else becomes a single-quoted literal with its quotes
    ''' doubled.
    ''' </summary>
    Private Shared Function NumericLiteral_14(ByVal value As Object) As String
        ' Appending "" turns Nothing into empty text. IsNumeric rejects that, so a Nothing value
        ' returns '' rather than failing.
        Dim text As String = value & ""
        ' A value such as 12.5 is returned as "12.5" and spliced into the SQL as written.
        If IsNumeric(text) Then Return text
        ' For example, O'Neil returns 'O''Neil', so the embedded quote does not end the SQL
        ' string.
        Return "'" & Replace(text, "'", "''") & "'"
    End Function


End Class
