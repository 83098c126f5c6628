Option Compare Text

Imports SolroTix.LogFile
Imports System.Data.OleDb
Imports WinCERAT_Office_RibbonX.Tab1
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Linq
Imports System.Data.SqlClient

Partial Public Class Frm_ClusterAnalysisResult
    Inherits Form


    Private Sub DataGridView7_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        Try

            Dim GroupbyFld As String = Nothing
            For j As Integer = 0 To gRESelFld_ToDis.Count - 1
                GroupbyFld = GroupbyFld & "[" & gRESelFld_ToDis(j).ToString() & "]" & ","

            Next

            GroupbyFld = GroupbyFld.TrimEnd(",")
            CelValue = DataGridView7.Rows(DataGridView7.CurrentCell.RowIndex).Cells(0).Value

            Try
                CelValue1 = DataGridView7.Rows(DataGridView7.CurrentCell.RowIndex).Cells(1).Value
            Catch ex As Exception
            End Try
            AddGroupByClauseForDrillDown(DataGridView7, DataGridView7.CurrentCell.RowIndex)
            gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", Space(1) & "and" & Space(1), 1, 1, CompareMethod.Text)
            Try
                If Svr_sCAAT_Active = False Then
                    QryStr = Nothing
                    If gCFClusterOptions = "Details" Then


                        CelValue1 = DataGridView7.Rows(DataGridView7.CurrentCell.RowIndex).Cells(1).Value


                        If gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            QryStr = "Select " & GroupbyFld & ", 'C 7.1 to C 7.9' As Type From [" & Tabname & "] where" & "   [" & gReMinVal1 & "] = " & CelValue & " and [" & gReFirstFld & "] = " & CelValue1 & "" & "   " & gDGVcurrentValueGroupBy & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""

                        ElseIf Not gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            QryStr = "Select " & GroupbyFld & ", 'C 7.1 to C 7.9' As Type From [" & Tabname & "] where" & "   [" & gReMinVal1 & "] = " & CelValue & " and [" & gReFirstFld & "] = '" & EscapeSqlLiteral(CelValue1) & "'" & "   " & gDGVcurrentValueGroupBy & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                        ElseIf gCFNum.Contains(gReFirstFld) And Not gCFNum.Contains(gReMinVal1) Then
                            QryStr = "Select " & GroupbyFld & ", 'C 7.1 to C 7.9' As Type From [" & Tabname & "] where" & "   [" & gReMinVal1 & "] = '" & EscapeSqlLiteral(CelValue) & "' and [" & gReFirstFld & "] = " & CelValue1 & "" & "   " & gDGVcurrentValueGroupBy & "    " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                        Else
                            QryStr = "Select " & GroupbyFld & ", 'C 7.1 to C 7.9' As Type From [" & Tabname & "] where" & "   [" & gReMinVal1 & "] = '" & EscapeSqlLiteral(CelValue) & "' and [" & gReFirstFld & "] = '" & EscapeSqlLiteral(CelValue1) & "'" & "   " & gDGVcurrentValueGroupBy & "    " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                        End If


                    ElseIf gCFClusterOptions = "Summary_FreeInterval" Then
                        If CelValue = "Upperbound" Then
                            QryStr = "Select " & GroupbyFld & " from [" & Tabname & "] Where (" & gReFirstFld & " > " & Ary_Min & ") and (" & gReSecFld & " > " & Ary_Min1 & ")"
                        ElseIf CelValue = "Lowerbound" Then
                            QryStr = "Select " & GroupbyFld & " from [" & Tabname & "] Where (" & gReFirstFld & " < " & Ary_Min & ") and (" & gReSecFld & " < " & Ary_Min1 & ")"
                        ElseIf CelValue = "OutOfRange" Then
                            QryStr = "Select " & GroupbyFld & " from [" & Tabname & "] WHERE (" & gReFirstFld & " not between " & P_Re1 & " AND " & P_Re2 & ") and (" & gReFirstFld & " not between " & P_Re3 & " AND " & P_Re4 & ") And (" & gReFirstFld & " not between " & P_Re5 & " AND " & P_Re6 & ") and (" & gReFirstFld & " not between " & P_Re7 & " AND " & P_Re8 & ") And (" & gReFirstFld & " not between " & P_Re9 & " AND " & P_Re10 & ") and (" & gReFirstFld & " not between " & P_Re11 & " AND " & P_Re12 & ") And (" & gReFirstFld & " not between " & P_Re13 & " AND " & P_Re14 & ") and (" & gReFirstFld & " not between " & P_Re15 & " AND " & P_Re16 & ") And (" & gReFirstFld & " not between " & P_Re17 & " AND " & P_Re18 & ") And (" & gReSecFld & " not between " & S_Re1 & " AND " & S_Re2 & ") And (" & gReSecFld & " not between " & S_Re3 & " AND " & S_Re4 & ") And (" & gReSecFld & " not between " & S_Re5 & " AND " & S_Re6 & ") And (" & gReSecFld & " not between " & S_Re7 & " AND " & S_Re8 & ") And (" & gReSecFld & " not between " & S_Re9 & " AND " & S_Re10 & ") And (" & gReSecFld & " not between " & S_Re11 & " AND " & S_Re12 & ") And (" & gReSecFld & " not between " & S_Re13 & " AND " & S_Re14 & ") And (" & gReSecFld & " not between " & S_Re15 & " AND " & S_Re16 & ") And (" & gReSecFld & " not between " & S_Re17 & " AND " & S_Re18 & ")"

                        ElseIf CelValue = "C " & P_Re1 & " - " & P_Re2 & "" Then
                            QryStr = "Select " & GroupbyFld & " from [" & Tabname & "] where" & " (" & gReFirstFld & " BETWEEN " & P_Re1 & " AND " & P_Re2 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re3 & " - " & P_Re4 & "" Then
                            QryStr = "Select " & GroupbyFld & " from [" & Tabname & "] where" & " (" & gReFirstFld & " BETWEEN " & P_Re3 & " AND " & P_Re4 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re5 & " - " & P_Re6 & "" Then
                            QryStr = "Select " & GroupbyFld & " from [" & Tabname & "] where" & " (" & gReFirstFld & " BETWEEN " & P_Re5 & " AND " & P_Re6 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re7 & " - " & P_Re8 & "" Then
                            QryStr = "Select " & GroupbyFld & " from [" & Tabname & "] where" & " (" & gReFirstFld & " BETWEEN " & P_Re7 & " AND " & P_Re8 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re9 & " - " & P_Re10 & "" Then
                            QryStr = "Select " & GroupbyFld & " from [" & Tabname & "] where" & " (" & gReFirstFld & " BETWEEN " & P_Re9 & " AND " & P_Re10 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re11 & " - " & P_Re12 & "" Then
                            QryStr = "Select " & GroupbyFld & " from [" & Tabname & "] where" & " (" & gReFirstFld & " BETWEEN " & P_Re11 & " AND " & P_Re12 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re13 & " - " & P_Re14 & "" Then
                            QryStr = "Select " & GroupbyFld & " from [" & Tabname & "] where" & " (" & gReFirstFld & " BETWEEN " & P_Re13 & " AND " & P_Re14 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re15 & " - " & P_Re16 & "" Then
                            QryStr = "Select " & GroupbyFld & " from [" & Tabname & "] where" & " (" & gReFirstFld & " BETWEEN " & P_Re15 & " AND " & P_Re16 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re17 & " - " & P_Re18 & "" Then
                            QryStr = "Select " & GroupbyFld & " from [" & Tabname & "] where" & " (" & gReFirstFld & " BETWEEN " & P_Re17 & " AND " & P_Re18 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        End If

                    Else
                        If gCFNum.Contains(gReMinVal1) Then
                            If CelValue = "C 7.1" Then
                                QryStr = "Select " & GroupbyFld & ", 'C 7.1' As C_Identifier From [" & Tabname & "] where " & gReMinVal1 & " = " & CelValue1 & " and  " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " And ( " & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & GroupbyFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.2" Then
                                QryStr = "Select " & GroupbyFld & ", 'C 7.2' As C_Identifier From [" & Tabname & "] where " & gReMinVal1 & " = " & CelValue1 & " and  " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " And ( " & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & GroupbyFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.3" Then
                                QryStr = "Select " & GroupbyFld & ", 'C 7.3' As C_Identifier From [" & Tabname & "] where " & gReMinVal1 & " = " & CelValue1 & " and  " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " And ( " & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & GroupbyFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.4" Then
                                QryStr = "Select " & GroupbyFld & ", 'C 7.4' As C_Identifier From [" & Tabname & "] where " & gReMinVal1 & " = " & CelValue1 & " and  " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " And ( " & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & GroupbyFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.5" Then
                                QryStr = "Select " & GroupbyFld & ", 'C 7.5' As C_Identifier From [" & Tabname & "] where " & gReMinVal1 & " = " & CelValue1 & " and  " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " And ( " & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & GroupbyFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.6" Then
                                QryStr = "Select " & GroupbyFld & ", 'C 7.6' As C_Identifier From [" & Tabname & "] where " & gReMinVal1 & " = " & CelValue1 & " and  " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " And ( " & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & GroupbyFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.7" Then
                                QryStr = "Select " & GroupbyFld & ", 'C 7.7' As C_Identifier From [" & Tabname & "] where " & gReMinVal1 & " = " & CelValue1 & " and  " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " And ( " & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & GroupbyFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.8" Then
                                QryStr = "Select " & GroupbyFld & ", 'C 7.8' As C_Identifier From [" & Tabname & "] where " & gReMinVal1 & " = " & CelValue1 & " and  " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " And ( " & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & GroupbyFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.9" Then
                                QryStr = "Select " & GroupbyFld & ", 'C 7.9' As C_Identifier From [" & Tabname & "] where " & gReMinVal1 & " = " & CelValue1 & " and  " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " And ( " & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & GroupbyFld & " Order By " & gReFirstFld & ""
                            End If
                        ElseIf gCFDate.Contains(gReMinVal1) Then
                            If CelValue = "C 7.1" Then
                                QryStr = "Select " & GroupbyFld & ", 'C 7.1' As C_Identifier From [" & Tabname & "] where " & gReMinVal1 & " = " & "CDATE(" & "'" & EscapeSqlLiteral(CelValue1) & "')" & "  and  " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " And ( " & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & GroupbyFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.2" Then
                                QryStr = "Select " & GroupbyFld & ", 'C 7.2' As C_Identifier From [" & Tabname & "] where " & gReMinVal1 & " = " & "CDATE(" & "'" & EscapeSqlLiteral(CelValue1) & "')" & "  and  " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " And ( " & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & GroupbyFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.3" Then
                                QryStr = "Select " & GroupbyFld & ", 'C 7.3' As C_Identifier From [" & Tabname & "] where " & gReMinVal1 & " = " & "CDATE(" & "'" & EscapeSqlLiteral(CelValue1) & "')" & "  and  " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " And ( " & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & GroupbyFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.4" Then
                                QryStr = "Select " & GroupbyFld & ", 'C 7.4' As C_Identifier From [" & Tabname & "] where " & gReMinVal1 & " = " & "CDATE(" & "'" & EscapeSqlLiteral(CelValue1) & "')" & "  and  " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " And ( " & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & GroupbyFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.5" Then
                                QryStr = "Select " & GroupbyFld & ", 'C 7.5' As C_Identifier From [" & Tabname & "] where " & gReMinVal1 & " = " & "CDATE(" & "'" & EscapeSqlLiteral(CelValue1) & "')" & "  and  " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " And ( " & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & GroupbyFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.6" Then
                                QryStr = "Select " & GroupbyFld & ", 'C 7.6' As C_Identifier From [" & Tabname & "] where " & gReMinVal1 & " = " & "CDATE(" & "'" & EscapeSqlLiteral(CelValue1) & "')" & "  and  " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " And ( " & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & GroupbyFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.7" Then
                                QryStr = "Select " & GroupbyFld & ", 'C 7.7' As C_Identifier From [" & Tabname & "] where " & gReMinVal1 & " = " & "CDATE(" & "'" & EscapeSqlLiteral(CelValue1) & "')" & "  and  " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " And ( " & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & GroupbyFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.8" Then
                                QryStr = "Select " & GroupbyFld & ", 'C 7.8' As C_Identifier From [" & Tabname & "] where " & gReMinVal1 & " = " & "CDATE(" & "'" & EscapeSqlLiteral(CelValue1) & "')" & "  and  " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " And ( " & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & GroupbyFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.9" Then
                                QryStr = "Select " & GroupbyFld & ", 'C 7.9' As C_Identifier From [" & Tabname & "] where " & " " & gReMinVal1 & " = " & "CDATE(" & "'" & EscapeSqlLiteral(CelValue1) & "')" & "  and" & " " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " And ( " & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & GroupbyFld & " Order By " & gReFirstFld & ""
                            End If
                        Else
                            If CelValue = "C 7.1" Then
                                QryStr = "Select " & GroupbyFld & ", 'C 7.1' As C_Identifier From [" & Tabname & "] where " & gReMinVal1 & " = " & "'" & EscapeSqlLiteral(CelValue1) & "'" & " and  " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " And ( " & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & GroupbyFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.2" Then
                                QryStr = "Select " & GroupbyFld & ", 'C 7.2' As C_Identifier From [" & Tabname & "] where " & gReMinVal1 & " = " & "'" & EscapeSqlLiteral(CelValue1) & "'" & " and  " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " And ( " & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & GroupbyFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.3" Then
                                QryStr = "Select " & GroupbyFld & ", 'C 7.3' As C_Identifier From [" & Tabname & "] where " & gReMinVal1 & " = " & "'" & EscapeSqlLiteral(CelValue1) & "'" & " and  " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " And ( " & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & GroupbyFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.4" Then
                                QryStr = "Select " & GroupbyFld & ", 'C 7.4' As C_Identifier From [" & Tabname & "] where " & gReMinVal1 & " = " & "'" & EscapeSqlLiteral(CelValue1) & "'" & " and  " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " And ( " & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & GroupbyFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.5" Then
                                QryStr = "Select " & GroupbyFld & ", 'C 7.5' As C_Identifier From [" & Tabname & "] where " & gReMinVal1 & " = " & "'" & EscapeSqlLiteral(CelValue1) & "'" & " and  " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " And ( " & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & GroupbyFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.6" Then
                                QryStr = "Select " & GroupbyFld & ", 'C 7.6' As C_Identifier From [" & Tabname & "] where " & gReMinVal1 & " = " & "'" & EscapeSqlLiteral(CelValue1) & "'" & " and  " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " And ( " & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & GroupbyFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.7" Then
                                QryStr = "Select " & GroupbyFld & ", 'C 7.7' As C_Identifier From [" & Tabname & "] where " & gReMinVal1 & " = " & "'" & EscapeSqlLiteral(CelValue1) & "'" & " and  " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " And ( " & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & GroupbyFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.8" Then
                                QryStr = "Select " & GroupbyFld & ", 'C 7.8' As C_Identifier From [" & Tabname & "] where " & gReMinVal1 & " = " & "'" & EscapeSqlLiteral(CelValue1) & "'" & " and  " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " And ( " & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & GroupbyFld & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.9" Then
                                QryStr = "Select " & GroupbyFld & ", 'C 7.9' As C_Identifier From [" & Tabname & "] where " & gReMinVal1 & " = " & "'" & EscapeSqlLiteral(CelValue1) & "'" & " and  " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " And ( " & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & GroupbyFld & " Order By " & gReFirstFld & ""
                            End If
                        End If
                    End If

                End If
            Catch ex As Exception
                Throw
            End Try

            If Svr_sCAAT_Active = False AndAlso String.IsNullOrEmpty(QryStr) Then Exit Sub
            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Shared Function EscapeSqlLiteral(ByVal value As Object) As String
        Return (String.Empty & value).Replace("'", "''")
    End Function


End Class
