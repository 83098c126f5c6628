' Builds one SQL SELECT from the label in the double-clicked summary row and passes it to
' DrillDownResult. The method works on form-level state: it fills Timp from gRESelFld_ToDis,
' stores the row's first two cells in CelValue and CelValue1, and refreshes P_Re1 and P_Re2 from
' the first elements of Perc_Ary_StartVal and Perc_Ary_EndVal. P_Re3 to P_Re18, Ary_Min, Ary_Min1,
' tabname, gReFirstFld, gReMinVal1 and gReActualcond are read as they stand. Svr_sCAAT_Active,
' then gCFClusterOptions, then gReMinVal1 and the label choose the query shape. Option Compare
' Text makes every label and option test with = case-insensitive, so "upperbound" matches
' "Upperbound".
Option Compare Text

Imports System.Data.OleDb
Imports WINCER_GRD


Partial Public Class Frm_Pattern_Result
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Handles a double-click on the summary grid by building one drill-down query from the clicked
    ''' row's label and sending it to DrillDownResult. The row comes from CurrentCell; a header
    ''' double-click (e.RowIndex -1) runs no drill-down.
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        ' A negative row index returns here, before Timp, CelValue, CelValue1, P_Re1, P_Re2 or
        ' QryStr is touched, so those fields keep their values from the previous drill-down.
        If e.RowIndex < 0 Then Exit Sub
        Try
        Catch ex As Exception

        End Try
        ' Timp starts as Nothing, and VB's += on a Nothing string acts like an empty string. If
        ' gRESelFld_ToDis is empty, the loop never runs and Timp stays Nothing, so the TrimEnd
        ' call below raises an exception that reaches the caller.
        Dim Timp As String = Nothing
        ' Each selected field is wrapped in square brackets, so names with spaces stay valid
        ' identifiers. For fields Amount and Region the loop gives "[Amount],[Region],", and the
        ' TrimEnd below removes the final comma, giving "[Amount],[Region]".
        For j = 0 To gRESelFld_ToDis.Count - 1
            Timp += "[" & gRESelFld_ToDis(j).ToString() & "],"
        Next
        Timp = Timp.TrimEnd(","c)
        ' The label is read from column 0 of CurrentCell's row, not from e.RowIndex. Every branch
        ' below compares CelValue with its expected label, and column 1 supplies the text used
        ' when a grouping column is set.
        CelValue = Me.DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Value
        CelValue1 = Me.DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value
        ' Appending "" turns a Nothing cell value into an empty string, and doubling each
        ' apostrophe escapes the text for a SQL string literal, so O'Neil becomes O''Neil inside
        ' the quotes.
        Dim CelText As String = Replace(CelValue1 & "", "'", "''")
        Try
            ' Both bounds are reset to 0 first, so a conversion that fails below leaves 0 rather
            ' than the bound from an earlier double-click.
            P_Re1 = 0
            P_Re2 = 0
            Try
                ' CInt rounds to the nearest integer, sending halves to the even neighbour ("12.5"
                ' gives 12, "13.5" gives 14). A non-numeric value, a Nothing array or an empty
                ' array raises an exception, which is caught here and leaves P_Re1 at 0.
                P_Re1 = CInt(Perc_Ary_StartVal(0))
            Catch ex As Exception

            End Try
            Try
                ' P_Re2 is converted the same way, and its failure is handled on its own. So a bad
                ' end value doesn't undo a good start value: start "5" with end "x" gives P_Re1 =
                ' 5 and P_Re2 = 0.
                P_Re2 = CInt(Perc_Ary_EndVal(0))
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
        QryStr = Nothing
        Try
            ' When Svr_sCAAT_Active is True, gCFClusterOptions is never checked. Control goes
            ' straight to the "C 1.x" label tests in the Else part, so the bound and range labels
            ' of the local summary mode match nothing there.
            If Svr_sCAAT_Active = False Then
                ' Any option other than these two leaves QryStr Nothing, so the double-click ends
                ' with no drill-down.
                If gCFClusterOptions = "Summary_FreeInterval" Then
                    If CelValue = "Upperbound" Then
                        ' Upperbound needs both fields to be strictly above their own minimum
                        ' (gReFirstFld above Ary_Min, gReSecFld above Ary_Min1). Replace with
                        ' start 1 and count 1 changes only the first "WHERE" in gReActualcond. For
                        ' example, "WHERE [Year] = 2020" becomes " and  [Year] = 2020", so the
                        ' extra condition joins the WHERE clause built here.
                        QryStr = "Select " & Timp & " from [" & tabname &
                               "] Where (" & gReFirstFld & " > " & Ary_Min & ") and (" &
                                 gReSecFld & " > " & Ary_Min1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    ElseIf CelValue = "Lowerbound" Then
                        ' Lowerbound uses strict less-than on both fields. A row where either
                        ' field equals its minimum, or lies above one minimum and below the other,
                        ' matches neither bound label.
                        QryStr = "Select " & Timp & " from [" & tabname &
                                 "] Where (" & gReFirstFld & " < " & Ary_Min & ") and (" &
                                  gReSecFld & " < " & Ary_Min1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    ElseIf CelValue = "OutOfRange" Then
                        ' OutOfRange keeps rows whose gReFirstFld lies outside all nine P_Re
                        ' pairs. BETWEEN includes both ends, so with pairs 0-10 and 11-20 a value
                        ' of 10 counts as in range and is left out, while 10.5 is returned.
                        QryStr = "Select " & Timp & " from [" & tabname &
                                  "] WHERE (" & gReFirstFld & " not between " & P_Re1 & " AND " & P_Re2 &
                                  ") and (" & gReFirstFld & " not between " & P_Re3 & " AND " & P_Re4 &
                                  ") And (" & gReFirstFld & " not between " & P_Re5 & " AND " & P_Re6 &
                                  ") and (" & gReFirstFld & " not between " & P_Re7 & " AND " & P_Re8 &
                                  ") And (" & gReFirstFld & " not between " & P_Re9 & " AND " & P_Re10 &
                                  ") and (" & gReFirstFld & " not between " & P_Re11 & " AND " & P_Re12 &
                                  ") And (" & gReFirstFld & " not between " & P_Re13 & " AND " & P_Re14 &
                                  ") and (" & gReFirstFld & " not between " & P_Re15 & " AND " & P_Re16 &
                                  ") And (" & gReFirstFld & " not between " & P_Re17 & " AND " & P_Re18 &
                                  ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    ElseIf CelValue = "C " & P_Re1 & " - " & P_Re2 & "" Then 'Range-1
                        ' The expected label is rebuilt from the current pair as "C x - y", so
                        ' P_Re1 = 0 and P_Re2 = 10 match the label "C 0 - 10". The first matching
                        ' pair wins, so if two pairs hold the same values, the earlier range's
                        ' query is used.
                        QryStr = "Select " & Timp & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re1 & " AND " & P_Re2 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    ElseIf CelValue = "C " & P_Re3 & " - " & P_Re4 & "" Then 'Range-2
                        QryStr = "Select " & Timp & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re3 & " AND " & P_Re4 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    ElseIf CelValue = "C " & P_Re5 & " - " & P_Re6 & "" Then 'Range-3
                        QryStr = "Select " & Timp & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re5 & " AND " & P_Re6 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    ElseIf CelValue = "C " & P_Re7 & " - " & P_Re8 & "" Then 'Range-4
                        QryStr = "Select " & Timp & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re7 & " AND " & P_Re8 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    ElseIf CelValue = "C " & P_Re9 & " - " & P_Re10 & "" Then 'Range-5
                        ' Ranges 2 to 9 follow the same pattern. Their bounds come from P_Re3 to
                        ' P_Re18 as they stand, because only P_Re1 and P_Re2 are refreshed in this
                        ' method.
                        QryStr = "Select " & Timp & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re9 & " AND " & P_Re10 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    ElseIf CelValue = "C " & P_Re11 & " - " & P_Re12 & "" Then 'Range-6
                        QryStr = "Select " & Timp & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re11 & " AND " & P_Re12 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    ElseIf CelValue = "C " & P_Re13 & " - " & P_Re14 & "" Then 'Range-7
                        QryStr = "Select " & Timp & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re13 & " AND " & P_Re14 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    ElseIf CelValue = "C " & P_Re15 & " - " & P_Re16 & "" Then 'Range-8
                        QryStr = "Select " & Timp & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re15 & " AND " & P_Re16 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    ElseIf CelValue = "C " & P_Re17 & " - " & P_Re18 & "" Then 'Range-9
                        ' If no range label matches, for example because P_Re1 fell back to 0 and
                        ' no longer agrees with the label shown in the grid, QryStr stays Nothing.
                        QryStr = "Select " & Timp & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re17 & " AND " & P_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    End If
                ElseIf gCFClusterOptions = "Details" Then
                    ' If gReMinVal1 is a String, this comparison with Nothing is also True for an
                    ' empty string, so a blank grouping column takes the query form with no
                    ' grouping filter.
                    If gReMinVal1 = Nothing Then
                        If CelValue = "C 1.1" Then
                            ' All nine Details labels use the same inclusive P_Re1 to P_Re2 window
                            ' on gReFirstFld. Only the constant C_Identifier column changes, and
                            ' it copies the clicked label into every returned row. gReFirstFld is
                            ' not bracketed, so its name must already be valid SQL.
                            QryStr = "Select " & Timp & ", 'C 1.1' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                        ElseIf CelValue = "C 1.2" Then
                            QryStr = "Select " & Timp & ", 'C 1.2' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                        ElseIf CelValue = "C 1.3" Then
                            QryStr = "Select " & Timp & ", 'C 1.3' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                        ElseIf CelValue = "C 1.4" Then
                            QryStr = "Select " & Timp & ", 'C 1.4' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                        ElseIf CelValue = "C 1.5" Then
                            QryStr = "Select " & Timp & ", 'C 1.5' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                        ElseIf CelValue = "C 1.6" Then
                            QryStr = "Select " & Timp & ", 'C 1.6' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                        ElseIf CelValue = "C 1.7" Then
                            QryStr = "Select " & Timp & ", 'C 1.7' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                        ElseIf CelValue = "C 1.8" Then
                            QryStr = "Select " & Timp & ", 'C 1.8' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                        ElseIf CelValue = "C 1.9" Then
                            ' A Details label outside C 1.1 to C 1.9 matches none of these
                            ' branches and leaves QryStr empty.
                            QryStr = "Select " & Timp & ", 'C 1.9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                        End If
                    Else
                        ' This branch adds an equality test on the column named by gReMinVal1
                        ' against the escaped column-1 text. For example, a row showing "C 1.3"
                        ' and "North", with gReMinVal1 = Region, adds "and [Region]='North'".
                        If CelValue = "C 1.1" Then
                            ' There is no aggregate and no GROUP BY, so repeated rows are all
                            ' returned.
                            QryStr = "Select " & Timp & ", 'C 1.1' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & CelText & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                        ElseIf CelValue = "C 1.2" Then
                            QryStr = "Select " & Timp & ", 'C 1.2' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & CelText & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                        ElseIf CelValue = "C 1.3" Then
                            QryStr = "Select " & Timp & ", 'C 1.3' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & CelText & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                        ElseIf CelValue = "C 1.4" Then
                            QryStr = "Select " & Timp & ", 'C 1.4' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & CelText & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                        ElseIf CelValue = "C 1.5" Then
                            QryStr = "Select " & Timp & ", 'C 1.5' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & CelText & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                        ElseIf CelValue = "C 1.6" Then
                            QryStr = "Select " & Timp & ", 'C 1.6' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & CelText & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                        ElseIf CelValue = "C 1.7" Then
                            QryStr = "Select " & Timp & ", 'C 1.7' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & CelText & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                        ElseIf CelValue = "C 1.8" Then
                            QryStr = "Select " & Timp & ", 'C 1.8' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & CelText & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                        ElseIf CelValue = "C 1.9" Then
                            ' Apart from the C_Identifier value, every branch in this block builds
                            ' the same query.
                            QryStr = "Select " & Timp & ", 'C 1.9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & CelText & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                        End If
                    End If
                End If
            Else
                ' Server mode reuses the Details query shapes. Without a grouping column its
                ' queries match the local ones apart from extra spaces, which SQL ignores.
                If gReMinVal1 = Nothing Then
                    If CelValue = "C 1.1" Then
                        ' As in local mode, the bounds are inclusive, so the rows equal to P_Re1
                        ' or P_Re2 are returned.
                        QryStr = "Select " & Timp & ", 'C 1.1' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    ElseIf CelValue = "C 1.2" Then
                        QryStr = "Select " & Timp & ", 'C 1.2' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   Order By " & gReFirstFld & ""
                    ElseIf CelValue = "C 1.3" Then
                        QryStr = "Select " & Timp & ", 'C 1.3' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   Order By " & gReFirstFld & ""
                    ElseIf CelValue = "C 1.4" Then
                        QryStr = "Select " & Timp & ", 'C 1.4' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   Order By " & gReFirstFld & ""
                    ElseIf CelValue = "C 1.5" Then
                        QryStr = "Select " & Timp & ", 'C 1.5' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   Order By " & gReFirstFld & ""
                    ElseIf CelValue = "C 1.6" Then
                        QryStr = "Select " & Timp & ", 'C 1.6' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    ElseIf CelValue = "C 1.7" Then
                        QryStr = "Select " & Timp & ", 'C 1.7' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   Order By " & gReFirstFld & ""
                    ElseIf CelValue = "C 1.8" Then
                        QryStr = "Select " & Timp & ", 'C 1.8' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   Order By " & gReFirstFld & ""
                    ElseIf CelValue = "C 1.9" Then
                        QryStr = "Select " & Timp & ", 'C 1.9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   Order By " & gReFirstFld & ""
                    End If
                Else
                    If CelValue = "C 1.1" Then
                        ' Unlike the local filtered form above, this adds a GROUP BY. The grouping column is
                        ' compared to the escaped cell text and repeated in the GROUP BY together
                        ' with all of Timp.
                        QryStr = "Select " & Timp & ", 'C 1.1' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and [" & gReMinVal1 & "] = '" & CelText & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReMinVal1 & "]," & Timp & " Order By " & gReFirstFld & ""
                    ElseIf CelValue = "C 1.2" Then
                        ' The GROUP BY lists the grouping column and every Timp column, so every
                        ' selected field appears in the GROUP BY. The only other output is the
                        ' constant C_Identifier. Rows that are identical in all selected fields
                        ' therefore come back once.
                        QryStr = "Select " & Timp & ", 'C 1.2' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and [" & gReMinVal1 & "] = '" & CelText & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReMinVal1 & "]," & Timp & " Order By " & gReFirstFld & ""
                    ElseIf CelValue = "C 1.3" Then
                        QryStr = "Select " & Timp & ", 'C 1.3' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and [" & gReMinVal1 & "] = '" & CelText & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReMinVal1 & "]," & Timp & " Order By " & gReFirstFld & ""
                    ElseIf CelValue = "C 1.4" Then
                        QryStr = "Select " & Timp & ", 'C 1.4' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and [" & gReMinVal1 & "] = '" & CelText & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReMinVal1 & "]," & Timp & " Order By " & gReFirstFld & ""
                    ElseIf CelValue = "C 1.5" Then
                        QryStr = "Select " & Timp & ", 'C 1.5' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and [" & gReMinVal1 & "] = '" & CelText & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReMinVal1 & "]," & Timp & " Order By " & gReFirstFld & ""
                    ElseIf CelValue = "C 1.6" Then
                        QryStr = "Select " & Timp & ", 'C 1.6' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and [" & gReMinVal1 & "] = '" & CelText & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReMinVal1 & "]," & Timp & " Order By " & gReFirstFld & ""
                    ElseIf CelValue = "C 1.7" Then
                        QryStr = "Select " & Timp & ", 'C 1.7' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and [" & gReMinVal1 & "] = '" & CelText & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReMinVal1 & "]," & Timp & " Order By " & gReFirstFld & ""
                    ElseIf CelValue = "C 1.8" Then
                        QryStr = "Select " & Timp & ", 'C 1.8' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and [" & gReMinVal1 & "] = '" & CelText & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReMinVal1 & "]," & Timp & " Order By " & gReFirstFld & ""
                    ElseIf CelValue = "C 1.9" Then
                        ' An exception while building any query is caught below. QryStr then keeps
                        ' whatever it held at that moment (still Nothing if no assignment
                        ' finished), and the final check skips the drill-down.
                        QryStr = "Select " & Timp & ", 'C 1.9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and [" & gReMinVal1 & "] = '" & CelText & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReMinVal1 & "]," & Timp & " Order By " & gReFirstFld & ""
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
        ' QryStr is cleared before the branches. When no branch matches the label, no drill-down
        ' is run. This call sits outside any Try, so its exceptions
        ' reach the caller.
        If Not String.IsNullOrEmpty(QryStr) Then DrillDownResult(QryStr)
    End Sub
End Class
