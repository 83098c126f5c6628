' Turns a double-click on a row of DataGridView8 into a SQL SELECT over the table in tabname and
' hands that text to DrillDownResult. The row's first cell gives either a cluster label or a value
' to match, and the second cell gives a second value. Form-level state decides the shape of the
' query: the selected columns, the field names, the interval bounds P_Re1..P_Re18 and
' S_Re1..S_Re18, and the mode in gCFClusterOptions. NumericLiteral_13 writes cells as bare numeric
' text, and doubled quotes write them as string literals. Option Compare Text makes every =
' comparison of labels and modes case-insensitive. Any error from building or running the query
' ends in a message box instead of leaving the handler.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Globalization

Partial Public Class Frm_ClusterAnalysisResult
    Inherits System.Windows.Forms.Form

#Region "DrillDown Result"
    ''' <summary>
    ''' The steps must run in this order: select list, both cell reads, group-by text, query. Each
    ''' query string concatenates the results of all the earlier steps. CelValue, CelValue1, QryStr
    ''' and gDGVcurrentValueGroupBy are not declared here, so each double-click starts from whatever
    ''' the previous one left in them.
    ''' </summary>
    Private Sub DataGridView8_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        ' This outer handler is the single place where errors are reported. Exceptions from every
        ' step below end up here, including the one the inner handler rethrows.
        Try
            ' Starts as Nothing. The + concatenation in the loop treats a Nothing string as empty,
            ' so the first pass yields just the first bracketed name.
            Dim DrillSelectFld As String = Nothing
            ' Builds a bracketed, comma-separated select list in list order. For example, entries
            ' Amount and Vendor give "[Amount],[Vendor]," here, and the trim below turns that into
            ' "[Amount],[Vendor]".
            For p = 0 To gRESelFld_ToDis.Count - 1
                DrillSelectFld = DrillSelectFld + "[" + gRESelFld_ToDis(p).ToString + "]" + ","
            Next
            ' TrimEnd removes every trailing comma, not only one. With an empty gRESelFld_ToDis
            ' the loop never runs and DrillSelectFld is still Nothing, so this call raises and the
            ' outer handler shows the message before any query is built.
            DrillSelectFld = DrillSelectFld.TrimEnd(",")
            ' Column 0 holds the label that picks a branch below, such as "C 8.3", "Upperbound" or
            ' a range label like "C 0 - 10". In the Details mode it is instead the value compared
            ' with gReMinVal1. There is no guard here: if there is no current cell, the outer
            ' handler reports the error.
            CelValue = DataGridView8.Rows(Me.DataGridView8.CurrentCell.RowIndex).Cells(0).Value
            ' Only this read of column 1 is wrapped, so a grid without a second column does not
            ' stop the method.
            Try
                ' CelValue1 is not declared in this method. When the read fails, it keeps whatever
                ' value it held after an earlier click, and the conversions below use that value.
                CelValue1 = DataGridView8.Rows(Me.DataGridView8.CurrentCell.RowIndex).Cells(1).Value
            Catch ex As Exception
            End Try
            ' Gets the grid and the current row index. The rewrite on the next statement works on
            ' gDGVcurrentValueGroupBy as it stands after this call. Every query shape that appends
            ' it uses that rewritten text.
            AddGroupByClauseForDrillDown(DataGridView8, DataGridView8.CurrentCell.RowIndex)
            ' LCase lowers the whole clause, literal values included. The result starts with " and ",
            ' so it can follow an existing WHERE condition. Example: "where a='x' and b='y'" becomes
            ' " and  a='x' and b='y'".
            gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1, CompareMethod.Text)

            ' The handler below only rethrows. Errors raised while building the query therefore
            ' reach the outer handler exactly as they would without this block.
            Try
                ' Doubles single quotes so the cell text stays one literal inside '...'. For
                ' example, a cell holding ab'c becomes ab''c. The & "" step turns Nothing into an
                ' empty string before Replace sees it.
                Dim SafeCelValue As String = Replace(CelValue & "", "'", "''")
                ' Quoted form of column 1. It is used by the Details shapes with a text
                ' gReFirstFld, and by the date and text branches of the last mode.
                Dim SafeCelValue1 As String = Replace(CelValue1 & "", "'", "''")
                ' Both numeric forms are computed on every click, whichever branch is taken later.
                ' A cell of 12.5 gives "12.5", while a blank or text cell gives the word NULL,
                ' which then appears directly after the = sign.
                Dim NumCelValue As String = NumericLiteral_13(CelValue)
                ' NumCelValue1 feeds the Details shapes with a numeric gReFirstFld, and every
                ' numeric gReMinVal1 test in the last mode.
                Dim NumCelValue1 As String = NumericLiteral_13(CelValue1)
                ' When Svr_sCAAT_Active is True, no branch runs and QryStr is not cleared. The
                ' exit check after this block only applies when the flag is False, so the final
                ' call then receives the QryStr left by an earlier click.
                If Svr_sCAAT_Active = False Then
                    ' Cleared so that a label matching no branch leaves QryStr empty. The check
                    ' after this block relies on that to stop without opening anything.
                    QryStr = Nothing
                    ' Because of Option Compare Text, "details" also selects this mode. Details
                    ' compares both cells with two columns. Summary_FreeInterval maps interval
                    ' labels to range filters. Any other value maps C 8.1 to C 8.9 to a fixed
                    ' first-field range plus one second-field range.
                    If gCFClusterOptions = "Details" Then
                        ' Cell 1 is read again without a guard. If it is missing, the inner
                        ' handler passes the error on to be shown and no query runs. SafeCelValue1
                        ' and NumCelValue1 were already taken from the earlier read.
                        CelValue1 = DataGridView8.Rows(Me.DataGridView8.CurrentCell.RowIndex).Cells(1).Value
                        ' Membership in gCFNum decides quoting. Numeric columns get the
                        ' NumericLiteral_13 text; all others get a quoted literal. The four branches
                        ' cover every combination for the two compared columns.
                        If gCFNum.Contains(gReFirstFld) = True And gCFNum.Contains(gReMinVal1) = True Then
                            ' Take gReMinVal1 Qty, gReFirstFld Price, cells 5 and 2.5, select list
                            ' [A] and table T. The text then starts "Select [A], 'C 8.1 to C 8.9'
                            ' As Type From [T] where   [Qty] = 5 and [Price] = 2.5". Only the
                            ' first WHERE in gReActualcond, in any case, becomes " and ". Text
                            ' with no WHERE is appended unchanged.
                            QryStr = "Select " & DrillSelectFld & ", 'C 8.1 to C 8.9' As Type From [" & tabname & "] where   [" & gReMinVal1 & "] = " & NumCelValue & " and [" & gReFirstFld & "] = " & NumCelValue1 & "   " & gDGVcurrentValueGroupBy & "   " & Replace(gReActualcond, "WHERE", " and ",
                               1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                        ElseIf gCFNum.Contains(gReFirstFld) = False And gCFNum.Contains(gReMinVal1) = True Then
                            ' Only gReMinVal1 is numeric, so cell 0 goes in bare and cell 1 in
                            ' quotes. For example: [Qty] = 5 and [Price] = 'N/A'.
                            QryStr = "Select " & DrillSelectFld & ", 'C 8.1 to C 8.9' As Type From [" & tabname & "] where   [" & gReMinVal1 & "] = " & NumCelValue & " and [" & gReFirstFld & "] = '" & SafeCelValue1 & "'   " & gDGVcurrentValueGroupBy & "   " & Replace(gReActualcond, "WHERE", " and ",
                               1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                        ElseIf gCFNum.Contains(gReFirstFld) = True And gCFNum.Contains(gReMinVal1) = False Then
                            ' Only gReFirstFld is numeric, so the quoting is swapped: cell 0 is
                            ' quoted and cell 1 is bare.
                            QryStr = "Select " & DrillSelectFld & ", 'C 8.1 to C 8.9' As Type From [" & tabname & "] where   [" & gReMinVal1 & "] = '" & SafeCelValue & "' and [" & gReFirstFld & "] = " & NumCelValue1 & "   " & gDGVcurrentValueGroupBy & "    " & Replace(gReActualcond, "WHERE", " and ",
                               1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                        Else
                            ' Neither column is numeric, so both cells become quoted literals. In
                            ' all four Details shapes the Type column is the same constant text on
                            ' every row. Order By uses gReFirstFld without brackets, unlike the
                            ' WHERE part.
                            QryStr = "Select " & DrillSelectFld & ", 'C 8.1 to C 8.9' As Type From [" & tabname & "] where   [" & gReMinVal1 & "] = '" & SafeCelValue & "' and [" & gReFirstFld & "] = '" & SafeCelValue1 & "'   " & gDGVcurrentValueGroupBy & "    " & Replace(gReActualcond, "WHERE", " and ",
                               1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                        End If
                    ElseIf gCFClusterOptions = "Summary_FreeInterval" Then
                        ' Labels are tested in this order: Upperbound, Lowerbound, OutOfRange,
                        ' then the nine range labels, and the first match wins. No query in this
                        ' mode appends gDGVcurrentValueGroupBy or gReActualcond, and field names
                        ' go in without brackets.
                        If CelValue = "Upperbound" Then
                            ' Uses strict greater-than on both fields at once: gReFirstFld against
                            ' Ary_Min and gReSecFld against Ary_Min1. A row above the limit on
                            ' only one field is not returned.
                            QryStr = "Select " & DrillSelectFld & " from [" & tabname & "] Where (" & gReFirstFld & " > " & Ary_Min & ") and (" & gReSecFld & " > " & Ary_Min1 & ")"
                        ElseIf CelValue = "Lowerbound" Then
                            ' Mirrors Upperbound with strict less-than on both fields. A value
                            ' equal to Ary_Min or Ary_Min1 falls under neither of these two
                            ' labels.
                            QryStr = "Select " & DrillSelectFld & " from [" & tabname & "] Where (" & gReFirstFld & " < " & Ary_Min & ") and (" & gReSecFld & " < " & Ary_Min1 & ")"
                        ElseIf CelValue = "OutOfRange" Then
                            ' Returns rows whose first field lies outside all nine P_Re pairs and
                            ' whose second field lies outside all nine S_Re pairs, with all
                            ' eighteen tests joined by AND. BETWEEN includes both ends, so a value
                            ' equal to any bound is excluded here.
                            QryStr = "Select " & DrillSelectFld & " from [" & tabname & "] WHERE (" & gReFirstFld & " not between " & P_Re1 & " AND " & P_Re2 & ") and (" & gReFirstFld & " not between " & P_Re3 & " AND " & P_Re4 & ") And (" & gReFirstFld & " not between " & P_Re5 & " AND " & P_Re6 & ") and (" & gReFirstFld & " not between " & P_Re7 & " AND " & P_Re8 & ") And (" & gReFirstFld & " not between " & P_Re9 & " AND " & P_Re10 & ") and (" & gReFirstFld & " not between " & P_Re11 & " AND " & P_Re12 & ") And (" & gReFirstFld & " not between " & P_Re13 & " AND " & P_Re14 & ") and (" & gReFirstFld & " not between " & P_Re15 & " AND " & P_Re16 & ") And (" & gReFirstFld & " not between " & P_Re17 & " AND " & P_Re18 & ") And (" & gReSecFld & " not between " & S_Re1 & " AND " & S_Re2 & ") And (" & gReSecFld & " not between " & S_Re3 & " AND " & S_Re4 & ") And (" & gReSecFld & " not between " & S_Re5 & " AND " & S_Re6 & ") And (" & gReSecFld & " not between " & S_Re7 & " AND " & S_Re8 & ") And (" & gReSecFld & " not between " & S_Re9 & " AND " & S_Re10 & ") And (" & gReSecFld & " not between " & S_Re11 & " AND " & S_Re12 & ") And (" & gReSecFld & " not between " & S_Re13 & " AND " & S_Re14 & ") And (" & gReSecFld & " not between " & S_Re15 & " AND " & S_Re16 & ") And (" & gReSecFld & " not between " & S_Re17 & " AND " & S_Re18 & ")"
                        ElseIf CelValue = "C " & P_Re1 & " - " & P_Re2 & "" Then
                            ' The label compared above is rebuilt from the current bounds on each
                            ' click, so it matches only grid text written the same way. For
                            ' example, P_Re1 = 0 and P_Re2 = 10 give "C 0 - 10". That selects rows
                            ' with the first field from 0 to 10 and the second field inside any of
                            ' the nine S_Re pairs.
                            QryStr = "Select " & DrillSelectFld & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re1 & " AND " & P_Re2 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re3 & " - " & P_Re4 & "" Then
                            ' Same shape as the first range label, moved to P_Re3..P_Re4. If two P
                            ' pairs give the same label text, only the earlier branch can ever
                            ' match.
                            QryStr = "Select " & DrillSelectFld & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re3 & " AND " & P_Re4 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re5 & " - " & P_Re6 & "" Then
                            ' The k-th range label uses P_Re(2k-1) and P_Re(2k); here k is 3. The
                            ' OR list for the second field is the same in all nine range labels.
                            QryStr = "Select " & DrillSelectFld & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re5 & " AND " & P_Re6 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re7 & " - " & P_Re8 & "" Then
                            QryStr = "Select " & DrillSelectFld & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re7 & " AND " & P_Re8 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re9 & " - " & P_Re10 & "" Then
                            QryStr = "Select " & DrillSelectFld & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re9 & " AND " & P_Re10 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re11 & " - " & P_Re12 & "" Then
                            QryStr = "Select " & DrillSelectFld & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re11 & " AND " & P_Re12 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re13 & " - " & P_Re14 & "" Then
                            QryStr = "Select " & DrillSelectFld & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re13 & " AND " & P_Re14 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re15 & " - " & P_Re16 & "" Then
                            QryStr = "Select " & DrillSelectFld & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re15 & " AND " & P_Re16 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re17 & " - " & P_Re18 & "" Then
                            ' Last range label. Any label text not matched in this mode leaves
                            ' QryStr empty, so no drill-down opens.
                            QryStr = "Select " & DrillSelectFld & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re17 & " AND " & P_Re18 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        End If
                    Else
                        ' The column type decides how cell 1 is written for the gReMinVal1 test:
                        ' bare numeric text for gCFNum, a CDATE call for gCFDate, otherwise a
                        ' quoted string. gCFNum is tested first, so a column in both is treated as
                        ' numeric. Unlike Details, this mode compares gReMinVal1 with cell 1, not
                        ' cell 0.
                        If gCFNum.Contains(gReMinVal1) = True Then
                            ' Label C 8.k picks the k-th S_Re pair for the second field,
                            ' S_Re(2k-1) to S_Re(2k). The first field is always held to
                            ' P_Re15..P_Re16 in this mode, whatever the label.
                            If CelValue = "C 8.1" Then
                                ' Take cell 1 = 7, P_Re15 = 100 and P_Re16 = 200, with Qty, Price
                                ' and Sec as the three fields. This gives "where Qty = 7 and
                                ' Price >= 100 And Price <= 200 And ( Sec >= S_Re1 And Sec <=
                                ' S_Re2)", then the group-by text, then Group By [Qty],[A]. Both
                                ' bounds are inclusive.
                                QryStr = "Select " & DrillSelectFld & ", 'C 8.1' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & NumCelValue1 & " and  " & gReFirstFld & " >= " & P_Re15 & " And " & gReFirstFld & " <= " & P_Re16 & " And ( " & "" & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & DrillSelectFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.2" Then
                                ' C 8.2 moves the second-field range to S_Re3..S_Re4. Everything
                                ' else matches C 8.1, and the C_Identifier column repeats the
                                ' label on every row.
                                QryStr = "Select " & DrillSelectFld & ", 'C 8.2' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & NumCelValue1 & " and  " & gReFirstFld & " >= " & P_Re15 & " And " & gReFirstFld & " <= " & P_Re16 & " And ( " & "" & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & DrillSelectFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.3" Then
                                QryStr = "Select " & DrillSelectFld & ", 'C 8.3' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & NumCelValue1 & " and  " & gReFirstFld & " >= " & P_Re15 & " And " & gReFirstFld & " <= " & P_Re16 & " And ( " & "" & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & DrillSelectFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.4" Then
                                QryStr = "Select " & DrillSelectFld & ", 'C 8.4' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & NumCelValue1 & " and  " & gReFirstFld & " >= " & P_Re15 & " And " & gReFirstFld & " <= " & P_Re16 & " And ( " & "" & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & DrillSelectFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.5" Then
                                QryStr = "Select " & DrillSelectFld & ", 'C 8.5' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & NumCelValue1 & " and  " & gReFirstFld & " >= " & P_Re15 & " And " & gReFirstFld & " <= " & P_Re16 & " And ( " & "" & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & DrillSelectFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.6" Then
                                ' Here k is 6, so the pair is S_Re11 and S_Re12.
                                QryStr = "Select " & DrillSelectFld & ", 'C 8.6' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & NumCelValue1 & " and  " & gReFirstFld & " >= " & P_Re15 & " And " & gReFirstFld & " <= " & P_Re16 & " And ( " & "" & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & DrillSelectFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.7" Then
                                QryStr = "Select " & DrillSelectFld & ", 'C 8.7' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & NumCelValue1 & " and  " & gReFirstFld & " >= " & P_Re15 & " And " & gReFirstFld & " <= " & P_Re16 & " And ( " & "" & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & DrillSelectFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.8" Then
                                QryStr = "Select " & DrillSelectFld & ", 'C 8.8' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & NumCelValue1 & " and  " & gReFirstFld & " >= " & P_Re15 & " And " & gReFirstFld & " <= " & P_Re16 & " And ( " & "" & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & DrillSelectFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.9" Then
                                ' gDGVcurrentValueGroupBy sits after the range tests and before
                                ' the Group By. Group By lists [gReMinVal1] followed by the whole
                                ' bracketed select list.
                                QryStr = "Select " & DrillSelectFld & ", 'C 8.9' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & NumCelValue1 & " and  " & gReFirstFld & " >= " & P_Re15 & " And " & gReFirstFld & " <= " & P_Re16 & " And ( " & "" & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & DrillSelectFld & " Order By " & gReFirstFld & ""
                            End If
                        ElseIf gCFDate.Contains(gReMinVal1) = True Then
                            ' For a date column, the quote-doubled cell text is placed inside
                            ' CDATE('...'). The conversion to a date therefore happens in the SQL
                            ' engine, not in this code.
                            If CelValue = "C 8.1" Then
                                ' Same nine labels and S_Re pairs as the numeric branch; only the
                                ' gReMinVal1 test differs.
                                QryStr = "Select " & DrillSelectFld & ", 'C 8.1' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = CDATE('" & SafeCelValue1 & "')  and  " & gReFirstFld & " >= " & P_Re15 & " And " & gReFirstFld & " <= " & P_Re16 & " And ( " & "" & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & DrillSelectFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.2" Then
                                QryStr = "Select " & DrillSelectFld & ", 'C 8.2' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = CDATE('" & SafeCelValue1 & "')  and  " & gReFirstFld & " >= " & P_Re15 & " And " & gReFirstFld & " <= " & P_Re16 & " And ( " & "" & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & DrillSelectFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.3" Then
                                QryStr = "Select " & DrillSelectFld & ", 'C 8.3' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = CDATE('" & SafeCelValue1 & "')  and  " & gReFirstFld & " >= " & P_Re15 & " And " & gReFirstFld & " <= " & P_Re16 & " And ( " & "" & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & DrillSelectFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.4" Then
                                QryStr = "Select " & DrillSelectFld & ", 'C 8.4' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = CDATE('" & SafeCelValue1 & "')  and  " & gReFirstFld & " >= " & P_Re15 & " And " & gReFirstFld & " <= " & P_Re16 & " And ( " & "" & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & DrillSelectFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.5" Then
                                QryStr = "Select " & DrillSelectFld & ", 'C 8.5' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = CDATE('" & SafeCelValue1 & "')  and  " & gReFirstFld & " >= " & P_Re15 & " And " & gReFirstFld & " <= " & P_Re16 & " And ( " & "" & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & DrillSelectFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.6" Then
                                QryStr = "Select " & DrillSelectFld & ", 'C 8.6' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = CDATE('" & SafeCelValue1 & "')  and  " & gReFirstFld & " >= " & P_Re15 & " And " & gReFirstFld & " <= " & P_Re16 & " And ( " & "" & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & DrillSelectFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.7" Then
                                QryStr = "Select " & DrillSelectFld & ", 'C 8.7' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = CDATE('" & SafeCelValue1 & "')  and  " & gReFirstFld & " >= " & P_Re15 & " And " & gReFirstFld & " <= " & P_Re16 & " And ( " & "" & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & DrillSelectFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.8" Then
                                QryStr = "Select " & DrillSelectFld & ", 'C 8.8' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = CDATE('" & SafeCelValue1 & "')  and  " & gReFirstFld & " >= " & P_Re15 & " And " & gReFirstFld & " <= " & P_Re16 & " And ( " & "" & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & DrillSelectFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.9" Then
                                ' Last date label. Any other label leaves QryStr empty.
                                QryStr = "Select " & DrillSelectFld & ", 'C 8.9' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = CDATE('" & SafeCelValue1 & "')  and  " & gReFirstFld & " >= " & P_Re15 & " And " & gReFirstFld & " <= " & P_Re16 & " And ( " & "" & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & DrillSelectFld & " Order By " & gReFirstFld & ""
                            End If
                        Else
                            ' For a text column, cell 1 is compared as a quoted literal with its
                            ' quotes doubled, for example Region = 'North'.
                            If CelValue = "C 8.1" Then
                                QryStr = "Select " & DrillSelectFld & ", 'C 8.1' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = '" & SafeCelValue1 & "' and  " & gReFirstFld & " >= " & P_Re15 & " And " & gReFirstFld & " <= " & P_Re16 & " And ( " & "" & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & DrillSelectFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.2" Then
                                QryStr = "Select " & DrillSelectFld & ", 'C 8.2' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = '" & SafeCelValue1 & "' and  " & gReFirstFld & " >= " & P_Re15 & " And " & gReFirstFld & " <= " & P_Re16 & " And ( " & "" & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & DrillSelectFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.3" Then
                                QryStr = "Select " & DrillSelectFld & ", 'C 8.3' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = '" & SafeCelValue1 & "' and  " & gReFirstFld & " >= " & P_Re15 & " And " & gReFirstFld & " <= " & P_Re16 & " And ( " & "" & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & DrillSelectFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.4" Then
                                QryStr = "Select " & DrillSelectFld & ", 'C 8.4' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = '" & SafeCelValue1 & "' and  " & gReFirstFld & " >= " & P_Re15 & " And " & gReFirstFld & " <= " & P_Re16 & " And ( " & "" & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & DrillSelectFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.5" Then
                                ' The spacing around where and and differs from the earlier
                                ' labels. SQL ignores the extra blanks, so the condition is the
                                ' same.
                                QryStr = "Select " & DrillSelectFld & ", 'C 8.5' As C_Identifier From [" & tabname & "] where  " & gReMinVal1 & " = '" & SafeCelValue1 & "' and " & gReFirstFld & " >= " & P_Re15 & " And " & gReFirstFld & " <= " & P_Re16 & " And ( " & "" & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & DrillSelectFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.6" Then
                                QryStr = "Select " & DrillSelectFld & ", 'C 8.6' As C_Identifier From [" & tabname & "] where  " & gReMinVal1 & " = '" & SafeCelValue1 & "' and " & gReFirstFld & " >= " & P_Re15 & " And " & gReFirstFld & " <= " & P_Re16 & " And ( " & "" & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & DrillSelectFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.7" Then
                                QryStr = "Select " & DrillSelectFld & ", 'C 8.7' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = '" & SafeCelValue1 & "' and  " & gReFirstFld & " >= " & P_Re15 & " And " & gReFirstFld & " <= " & P_Re16 & " And ( " & "" & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & DrillSelectFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.8" Then
                                QryStr = "Select " & DrillSelectFld & ", 'C 8.8' As C_Identifier From [" & tabname & "] where  " & gReMinVal1 & " = '" & SafeCelValue1 & "' and " & gReFirstFld & " >= " & P_Re15 & " And " & gReFirstFld & " <= " & P_Re16 & " And ( " & "" & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & DrillSelectFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 8.9" Then
                                ' Last text label. A label outside C 8.1 to C 8.9 leaves QryStr
                                ' empty here as well.
                                QryStr = "Select " & DrillSelectFld & ", 'C 8.9' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = '" & SafeCelValue1 & "' and  " & gReFirstFld & " >= " & P_Re15 & " And " & gReFirstFld & " <= " & P_Re16 & " And ( " & "" & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & DrillSelectFld & " Order By " & gReFirstFld & ""
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                ' Throw with no argument rethrows the same exception object, keeping its original
                ' stack trace.
                Throw
            End Try

            ' QryStr is cleared and then assigned only inside the branches above. If no label
            ' matches, no drill-down opens; an error in query building is shown below.
            If Svr_sCAAT_Active = False AndAlso String.IsNullOrEmpty(QryStr) Then Exit Sub
            ' Reached with a non-empty QryStr in the normal path. Errors raised inside
            ' DrillDownResult are caught by the same outer handler.
            DrillDownResult(QryStr)
        Catch ex As Exception
            ' Shows only the exception message, then the method returns normally. Values already
            ' stored in CelValue, CelValue1, QryStr and gDGVcurrentValueGroupBy before the failure
            ' stay in place.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Turns a cell value into the text of a bare SQL number, or the word NULL.
    ''' </summary>
    Private Function NumericLiteral_13(value As Object) As String
        ' The invariant culture turns a Double 12.5 into "12.5" whatever the user's locale.
        ' Nothing and DBNull become an empty string, which fails the parse below.
        Dim text As String = Convert.ToString(value, CultureInfo.InvariantCulture)
        Dim number As Double
        ' NumberStyles.Float allows surrounding spaces, a sign, a decimal point and an exponent,
        ' but no thousands separator. So " 3.5 " and "1e3" pass and "1,234" fails. Text that
        ' parses to NaN or an infinity, such as "NaN", is refused as well.
        If Double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, number) AndAlso
           Not Double.IsNaN(number) AndAlso Not Double.IsInfinity(number) Then
            ' Returns the original text trimmed, not the parsed Double formatted again. So "1e3"
            ' goes into the SQL as 1e3 and "007" as 007.
            Return text.Trim()
        End If
        ' Every refused value becomes the word NULL. The caller's "= " & value therefore still
        ' ends with a right-hand side rather than nothing.
        Return "NULL"
    End Function
#End Region

End Class
