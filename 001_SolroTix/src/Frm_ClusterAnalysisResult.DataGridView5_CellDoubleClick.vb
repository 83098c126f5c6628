Option Compare Text
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Math
Imports System.Data.OleDb
Imports System.Net.Mail
Partial Public Class Frm_ClusterAnalysisResult
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView5_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        Try
            Dim ColList As String = Nothing
            For v = 0 To gRESelFld_ToDis.Count - 1
                ColList = ColList & "[" & gRESelFld_ToDis(v).ToString & "],"
            Next
            ColList = ColList.TrimEnd(",")

            CelValue = DataGridView5.Rows(DataGridView5.CurrentCell.RowIndex).Cells(0).Value

            Try
                CelValue1 = DataGridView5.Rows(DataGridView5.CurrentCell.RowIndex).Cells(1).Value
            Catch ex As Exception
                '14-06-2019
            End Try

            AddGroupByClauseForDrillDown(DataGridView5, DataGridView5.CurrentCell.RowIndex)
            gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1)

            Try


                If Svr_sCAAT_Active = False Then
                    QryStr = Nothing
                    If gCFClusterOptions = "Details" Then

                        CelValue1 = DataGridView5.Rows(DataGridView5.CurrentCell.RowIndex).Cells(1).Value
                        If gCFNum.Contains(gReFirstFld) = True And gCFNum.Contains(gReMinVal1) = True Then

                            QryStr = "Select " & ColList & ", 'C 5.1 to C 5.9' As Type From [" & tabname & "] where   [" & gReMinVal1 & "] = " & CelValue & " and [" & gReFirstFld & "] = " _
                                                         & CelValue1 & "   " & gDGVcurrentValueGroupBy & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""

                        ElseIf gCFNum.Contains(gReFirstFld) = False And gCFNum.Contains(gReMinVal1) = True Then

                            QryStr = "Select " & ColList & ", 'C 5.1 to C 5.9' As Type From [" & tabname & "] where   [" & gReMinVal1 & "] = " & CelValue & " and [" & gReFirstFld & "] = '" _
                                                         & QuoteText(CelValue1) & "'   " & gDGVcurrentValueGroupBy & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""

                        ElseIf gCFNum.Contains(gReFirstFld) = True And gCFNum.Contains(gReMinVal1) = False Then
                            QryStr = "Select " & ColList & ", 'C 5.1 to C 5.9' As Type From [" & tabname & "] where   [" & gReMinVal1 & "] = '" & QuoteText(CelValue) & "' and [" & gReFirstFld & "] = " _
                                                         & CelValue1 & "   " & gDGVcurrentValueGroupBy & "    " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""

                        Else
                            QryStr = "Select " & ColList & ", 'C 5.1 to C 5.9' As Type From [" & tabname & "] where   [" & gReMinVal1 & "] = '" & QuoteText(CelValue) & "' and [" & gReFirstFld & "] = '" _
                                                                                                         & QuoteText(CelValue1) & "'    " & gDGVcurrentValueGroupBy & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                        End If
                    ElseIf gCFClusterOptions = "Summary_FreeInterval" Then
                        If CelValue = "Upperbound" Then
                            QryStr = "Select " & ColList & " from [" & tabname & "] Where (" & gReFirstFld & " > " & Ary_Min & ") and (" & gReSecFld & " > " & Ary_Min1 & ")"

                        ElseIf CelValue = "Lowerbound" Then

                            QryStr = "Select " & ColList & " from [" & tabname & "] Where (" & gReFirstFld & " < " & Ary_Min & ") and (" & gReSecFld & " < " & Ary_Min1 & ")"

                        ElseIf CelValue = "OutOfRange" Then


                            QryStr = "Select " & ColList & " from [" & tabname & "] WHERE (" & gReFirstFld & " not between " & P_Re1 _
                                                                        & " AND " & P_Re2 & ") and (" & gReFirstFld & " not between " & P_Re3 & " AND " & P_Re4 & ") And (" & gReFirstFld _
                                                                        & " not between " & P_Re5 & " AND " & P_Re6 & ") and (" & gReFirstFld & " not between " & P_Re7 & " AND " & P_Re8 _
                                                                        & ") And (" & gReFirstFld & " not between " & P_Re9 & " AND " & P_Re10 & ") and (" & gReFirstFld & " not between " & P_Re11 _
                                                                        & " AND " & P_Re12 & ") And (" & gReFirstFld & " not between " & P_Re13 & " AND " & P_Re14 & ") and (" & gReFirstFld _
                                                                     & " not between " & P_Re15 & " AND " & P_Re16 & ") And (" & gReFirstFld & " not between " & P_Re17 & " AND " & P_Re18 _
                                                                     & ") And (" & gReSecFld & " not between " & S_Re1 & " AND " & S_Re2 & ") And (" & gReSecFld _
                                                                     & " not between " & S_Re3 & " AND " & S_Re4 & ") And (" & gReSecFld & " not between " & S_Re5 & " AND " & S_Re6 _
                                                                     & ") And (" & gReSecFld & " not between " & S_Re7 & " AND " & S_Re8 & ") And (" & gReSecFld _
                                                                     & " not between " & S_Re9 & " AND " & S_Re10 & ") And (" & gReSecFld & " not between " & S_Re11 _
                                                                     & " AND " & S_Re12 & ") And (" & gReSecFld & " not between " & S_Re13 & " AND " & S_Re14 _
                                                                     & ") And (" & gReSecFld & " not between " & S_Re15 & " AND " & S_Re16 & ") And (" & gReSecFld _
                                                                     & " not between " & S_Re17 & " AND " & S_Re18 & ")"

                        ElseIf CelValue = "C " & P_Re1 & " - " & P_Re2 & "" Then

                            QryStr = "Select " & ColList & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re1 & " AND " & P_Re2 & ") and ((" & gReSecFld _
                                                    & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 _
                                                    & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 _
                                                    & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 _
                                                    & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 _
                                                    & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re3 & " - " & P_Re4 & "" Then

                            QryStr = "Select " & ColList & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re3 & " AND " & P_Re4 & ") and ((" & gReSecFld _
                                                    & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 _
                                                    & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 _
                                                    & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 _
                                                    & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 _
                                                    & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re5 & " - " & P_Re6 & "" Then

                            QryStr = "Select " & ColList & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re5 & " AND " & P_Re6 & ") and ((" & gReSecFld _
                                                    & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 _
                                                    & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 _
                                                    & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 _
                                                    & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 _
                                                    & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re7 & " - " & P_Re8 & "" Then

                            QryStr = "Select " & ColList & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re7 & " AND " & P_Re8 & ") and ((" & gReSecFld _
                                                    & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 _
                                                    & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 _
                                                    & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 _
                                                    & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 _
                                                    & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re9 & " - " & P_Re10 & "" Then

                            QryStr = "Select " & ColList & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re9 & " AND " & P_Re10 & ") and ((" & gReSecFld _
                                                    & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 _
                                                    & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 _
                                                    & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 _
                                                    & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 _
                                                    & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re11 & " - " & P_Re12 & "" Then

                            QryStr = "Select " & ColList & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re11 & " AND " & P_Re12 & ") and ((" & gReSecFld _
                                                    & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 _
                                                    & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 _
                                                    & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 _
                                                    & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 _
                                                    & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re13 & " - " & P_Re14 & "" Then

                            QryStr = "Select " & ColList & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re13 & " AND " & P_Re14 & ") and ((" & gReSecFld _
                                                    & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 _
                                                    & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 _
                                                    & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 _
                                                    & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 _
                                                    & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re15 & " - " & P_Re16 & "" Then

                            QryStr = "Select " & ColList & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re15 & " AND " & P_Re16 & ") and ((" & gReSecFld _
                                                    & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 _
                                                    & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 _
                                                    & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 _
                                                    & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 _
                                                    & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"

                        ElseIf CelValue = "C " & P_Re17 & " - " & P_Re18 & "" Then

                            QryStr = "Select " & ColList & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re17 & " AND " & P_Re18 & ") and ((" & gReSecFld _
                                                    & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 _
                                                    & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 _
                                                    & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 _
                                                    & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 _
                                                    & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        End If
                    Else

                        If gCFNum.Contains(gReMinVal1) = True Then
                            If CelValue = "C 5.1" Then

                                QryStr = "Select " & ColList & ", 'C 5.1' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & CelValue1 & " and " & gReFirstFld _
                               & " >= " & P_Re9 & " And " & gReFirstFld & " <= " & P_Re10 & " And ( " _
                               & "" & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ")  " & gDGVcurrentValueGroupBy _
                               & "  Group By [" & gReMinVal1 & "]," & ColList & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 5.2" Then

                                QryStr = "Select " & ColList & ", 'C 5.2' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & CelValue1 & " and " & gReFirstFld _
                              & " >= " & P_Re9 & " And " & gReFirstFld & " <= " & P_Re10 & " And ( " _
                              & "" & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ")  " & gDGVcurrentValueGroupBy _
                              & "  Group By [" & gReMinVal1 & "]," & ColList & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 5.3" Then

                                QryStr = "Select " & ColList & ", 'C 5.3' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & CelValue1 & " and " & gReFirstFld _
                               & " >= " & P_Re9 & " And " & gReFirstFld & " <= " & P_Re10 & " And ( " _
                               & "" & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ")  " & gDGVcurrentValueGroupBy _
                               & "  Group By [" & gReMinVal1 & "]," & ColList & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 5.4" Then

                                QryStr = "Select " & ColList & ", 'C 5.4' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & CelValue1 & " and " & gReFirstFld _
                              & " >= " & P_Re9 & " And " & gReFirstFld & " <= " & P_Re10 & " And ( " _
                              & "" & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ")  " & gDGVcurrentValueGroupBy _
                              & "  Group By [" & gReMinVal1 & "]," & ColList & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 5.5" Then

                                QryStr = "Select " & ColList & ", 'C 5.5' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & CelValue1 & " and " & gReFirstFld _
                               & " >= " & P_Re9 & " And " & gReFirstFld & " <= " & P_Re10 & " And ( " _
                               & "" & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ")  " & gDGVcurrentValueGroupBy _
                               & "  Group By [" & gReMinVal1 & "]," & ColList & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 5.6" Then

                                QryStr = "Select " & ColList & ", 'C 5.6' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & CelValue1 & " and " & gReFirstFld _
                               & " >= " & P_Re9 & " And " & gReFirstFld & " <= " & P_Re10 & " And ( " _
                               & "" & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ")  " & gDGVcurrentValueGroupBy _
                               & "  Group By [" & gReMinVal1 & "]," & ColList & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 5.7" Then

                                QryStr = "Select " & ColList & ", 'C 5.7' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & CelValue1 & " and " & gReFirstFld _
                               & " >= " & P_Re9 & " And " & gReFirstFld & " <= " & P_Re10 & " And ( " _
                               & "" & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ")  " & gDGVcurrentValueGroupBy _
                               & "  Group By [" & gReMinVal1 & "]," & ColList & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 5.8" Then

                                QryStr = "Select " & ColList & ", 'C 5.8' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & CelValue1 & " and " & gReFirstFld _
                               & " >= " & P_Re9 & " And " & gReFirstFld & " <= " & P_Re10 & " And ( " _
                               & "" & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ")  " & gDGVcurrentValueGroupBy _
                               & "  Group By [" & gReMinVal1 & "]," & ColList & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 5.9" Then

                                QryStr = "Select " & ColList & ", 'C 5.9' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & CelValue1 & " and " & gReFirstFld _
                               & " >= " & P_Re9 & " And " & gReFirstFld & " <= " & P_Re10 & " And ( " _
                               & "" & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ")  " & gDGVcurrentValueGroupBy _
                               & "  Group By [" & gReMinVal1 & "]," & ColList & " Order By " & gReFirstFld & ""
                            End If


                        ElseIf gCFDate.Contains(gReMinVal1) = True Then

                            If CelValue = "C 5.1" Then

                                QryStr = "Select " & ColList & ", 'C 5.1' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = CDATE('" & QuoteText(CelValue1) & "') " _
                                         & " and " & gReFirstFld & " >= " & P_Re9 & " And " & gReFirstFld & " <= " & P_Re10 & " And ( " _
                                         & "" & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ")  " & gDGVcurrentValueGroupBy _
                                         & "  Group By [" & gReMinVal1 & "]," & ColList & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 5.2" Then

                                QryStr = "Select " & ColList & ", 'C 5.2' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = CDATE('" & QuoteText(CelValue1) & "') " _
                                         & " and " & gReFirstFld & " >= " & P_Re9 & " And " & gReFirstFld & " <= " & P_Re10 & " And ( " _
                                         & "" & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ")  " & gDGVcurrentValueGroupBy _
                                         & "  Group By [" & gReMinVal1 & "]," & ColList & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 5.3" Then

                                QryStr = "Select " & ColList & ", 'C 5.3' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = CDATE('" & QuoteText(CelValue1) & "') " _
                                         & " and " & gReFirstFld & " >= " & P_Re9 & " And " & gReFirstFld & " <= " & P_Re10 & " And ( " _
                                         & "" & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ")  " & gDGVcurrentValueGroupBy _
                                         & "  Group By [" & gReMinVal1 & "]," & ColList & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 5.4" Then

                                QryStr = "Select " & ColList & ", 'C 5.4' As C_Identifier From [" & tabname & "] where  " & gReMinVal1 & " = CDATE('" & QuoteText(CelValue1) & "') " _
                                         & " and " & gReFirstFld & " >= " & P_Re9 & " And " & gReFirstFld & " <= " & P_Re10 & " And ( " _
                                         & "" & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ")  " & gDGVcurrentValueGroupBy _
                                         & "  Group By [" & gReMinVal1 & "]," & ColList & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 5.5" Then

                                QryStr = "Select " & ColList & ", 'C 5.5' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = CDATE('" & QuoteText(CelValue1) & "') " _
                                          & " and " & gReFirstFld & " >= " & P_Re9 & " And " & gReFirstFld & " <= " & P_Re10 & " And ( " _
                                          & "" & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ")  " & gDGVcurrentValueGroupBy _
                                          & "  Group By [" & gReMinVal1 & "]," & ColList & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 5.6" Then

                                QryStr = "Select " & ColList & ", 'C 5.6' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = CDATE('" & QuoteText(CelValue1) & "') " _
                                         & " and " & gReFirstFld & " >= " & P_Re9 & " And " & gReFirstFld & " <= " & P_Re10 & " And ( " _
                                         & "" & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ")  " & gDGVcurrentValueGroupBy _
                                         & "  Group By [" & gReMinVal1 & "]," & ColList & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 5.7" Then

                                QryStr = "Select " & ColList & ", 'C 5.7' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = CDATE('" & QuoteText(CelValue1) & "') " _
                                          & " and " & gReFirstFld & " >= " & P_Re9 & " And " & gReFirstFld & " <= " & P_Re10 & " And ( " _
                                          & "" & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ")  " & gDGVcurrentValueGroupBy _
                                          & "  Group By [" & gReMinVal1 & "]," & ColList & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 5.8" Then

                                QryStr = "Select " & ColList & ", 'C 5.8' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = CDATE('" & QuoteText(CelValue1) & "') " _
                                         & " and  " & gReFirstFld & " >= " & P_Re9 & " And " & gReFirstFld & " <= " & P_Re10 & " And ( " _
                                         & "" & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ")  " & gDGVcurrentValueGroupBy _
                                         & "  Group By [" & gReMinVal1 & "]," & ColList & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 5.9" Then

                                QryStr = "Select " & ColList & ", 'C 5.9' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = CDATE('" & QuoteText(CelValue1) & "') " _
                                         & " and  " & gReFirstFld & " >= " & P_Re9 & " And " & gReFirstFld & " <= " & P_Re10 & " And ( " _
                                         & "" & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ")  " & gDGVcurrentValueGroupBy _
                                         & "  Group By [" & gReMinVal1 & "]," & ColList & " Order By " & gReFirstFld & ""
                            End If

                        Else
                            If CelValue = "C 5.1" Then

                                QryStr = "Select " & ColList & ", 'C 5.1' As C_Identifier From [" & tabname & "] where  " & gReMinVal1 & " = '" & QuoteText(CelValue1) & "' and " & gReFirstFld _
                                      & " >= " & P_Re9 & " And " & gReFirstFld & " <= " & P_Re10 & " And ( " _
                                      & "" & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ")  " & gDGVcurrentValueGroupBy _
                                      & "  Group By [" & gReMinVal1 & "]," & ColList & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 5.2" Then

                                QryStr = "Select " & ColList & ", 'C 5.2' As C_Identifier From [" & tabname & "] where  " & gReMinVal1 & " = '" & QuoteText(CelValue1) & "' and " & gReFirstFld _
                                      & " >= " & P_Re9 & " And " & gReFirstFld & " <= " & P_Re10 & " And ( " _
                                      & "" & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ")  " & gDGVcurrentValueGroupBy _
                                      & "  Group By [" & gReMinVal1 & "]," & ColList & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 5.3" Then

                                QryStr = "Select " & ColList & ", 'C 5.3' As C_Identifier From [" & tabname & "] where  " & gReMinVal1 & " = '" & QuoteText(CelValue1) & "' and " & gReFirstFld _
                                      & " >= " & P_Re9 & " And " & gReFirstFld & " <= " & P_Re10 & " And ( " _
                                      & "" & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ")  " & gDGVcurrentValueGroupBy _
                                      & "  Group By [" & gReMinVal1 & "]," & ColList & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 5.4" Then

                                QryStr = "Select " & ColList & ", 'C 5.4' As C_Identifier From [" & tabname & "] where  " & gReMinVal1 & " = '" & QuoteText(CelValue1) & "' and " & gReFirstFld _
                                      & " >= " & P_Re9 & " And " & gReFirstFld & " <= " & P_Re10 & " And ( " _
                                      & "" & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ")  " & gDGVcurrentValueGroupBy _
                                      & "  Group By [" & gReMinVal1 & "]," & ColList & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 5.5" Then

                                QryStr = "Select " & ColList & ", 'C 5.5' As C_Identifier From [" & tabname & "] where  " & gReMinVal1 & " = '" & QuoteText(CelValue1) & "' and " & gReFirstFld _
                                      & " >= " & P_Re9 & " And " & gReFirstFld & " <= " & P_Re10 & " And ( " _
                                      & "" & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ")  " & gDGVcurrentValueGroupBy _
                                      & "  Group By [" & gReMinVal1 & "]," & ColList & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 5.6" Then


                                QryStr = "Select " & ColList & ", 'C 5.6' As C_Identifier From [" & tabname & "] where  " & gReMinVal1 & " = '" & QuoteText(CelValue1) & "' and " & gReFirstFld _
                                      & " >= " & P_Re9 & " And " & gReFirstFld & " <= " & P_Re10 & " And ( " _
                                      & "" & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ")  " & gDGVcurrentValueGroupBy _
                                      & "  Group By [" & gReMinVal1 & "]," & ColList & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 5.7" Then


                                QryStr = "Select " & ColList & ", 'C 5.7' As C_Identifier From [" & tabname & "] where  " & gReMinVal1 & " = '" & QuoteText(CelValue1) & "' and " & gReFirstFld _
                                      & " >= " & P_Re9 & " And " & gReFirstFld & " <= " & P_Re10 & " And ( " _
                                      & "" & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ")  " & gDGVcurrentValueGroupBy _
                                      & "  Group By [" & gReMinVal1 & "]," & ColList & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 5.8" Then

                                QryStr = "Select " & ColList & ", 'C 5.8' As C_Identifier From [" & tabname & "] where  " & gReMinVal1 & " = '" & QuoteText(CelValue1) & "' and " & gReFirstFld _
                                      & " >= " & P_Re9 & " And " & gReFirstFld & " <= " & P_Re10 & " And ( " _
                                      & "" & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ")  " & gDGVcurrentValueGroupBy _
                                      & "  Group By [" & gReMinVal1 & "]," & ColList & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 5.9" Then

                                QryStr = "Select " & ColList & ", 'C 5.9' As C_Identifier From [" & tabname & "] where  " & gReMinVal1 & " = '" & QuoteText(CelValue1) & "' and " & gReFirstFld _
                                      & " >= " & P_Re9 & " And " & gReFirstFld & " <= " & P_Re10 & " And ( " _
                                      & "" & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ")  " & gDGVcurrentValueGroupBy _
                                      & "  Group By [" & gReMinVal1 & "]," & ColList & " Order By " & gReFirstFld & ""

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
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Shared Function QuoteText(value As Object) As String
        Dim text As String = "" & value
        Return text.Replace("'", "''")
    End Function


End Class
