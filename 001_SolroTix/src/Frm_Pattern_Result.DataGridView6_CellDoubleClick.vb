Option Compare Text

Imports System.Data.SqlClient
Imports SolroTix.DynamicReports
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports WINCER_GRD
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Partial Public Class Frm_Pattern_Result
    Inherits Form

    Private Sub DataGridView6_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        If e.RowIndex < 0 Then Exit Sub
        Try

        Catch ex As Exception
        End Try
        Try
            Dim SelectedFld As String = Nothing
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                SelectedFld = SelectedFld & "[" & gRESelFld_ToDis(i).ToString & "],"
            Next
            SelectedFld = SelectedFld.TrimEnd(",")

            CelValue = DataGridView6.Rows(DataGridView6.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = DataGridView6.Rows(DataGridView6.CurrentCell.RowIndex).Cells(1).Value
            Dim SafeCelValue1 As String = Replace(CelValue1 & "", "'", "''")

            Try
                P_Re1 = 0
                P_Re2 = 0
                Try
                    P_Re1 = Perc_Ary_StartVal(5)
                Catch ex As Exception

                End Try
                Try
                    P_Re2 = Perc_Ary_EndVal(5)
                Catch ex As Exception

                End Try
            Catch ex As Exception

            End Try

            QryStr = ""
            Try
                If Svr_sCAAT_Active = False Then

                    If gCFClusterOptions = "Summary_FreeInterval" Then

                        If CelValue = "Upperbound" Then


                            QryStr = "Select " & SelectedFld & " from [" & tabname & "] Where (" & gReFirstFld & " > " & Ary_Min & ") and (" & gReSecFld & " > " & Ary_Min1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "


                        ElseIf CelValue = "Lowerbound" Then

                            QryStr = "Select " & SelectedFld & " from [" & tabname & "] Where (" & gReFirstFld & " < " & Ary_Min & ") and (" & gReSecFld & " < " & Ary_Min1 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                        ElseIf CelValue = "OutOfRange" Then

                            QryStr = "Select " & SelectedFld & " from [" & tabname & "] WHERE (" & gReFirstFld & " not between " & P_Re1 & " AND " & P_Re2 & ")" & " " &
                                     "and (" & gReFirstFld & " not between " & P_Re3 & " AND " & P_Re4 & ") " &
                                     "And (" & gReFirstFld & " not between " & P_Re5 & " AND " & P_Re6 & ")" & " " &
                                     "and (" & gReFirstFld & " not between " & P_Re7 & " AND " & P_Re8 & ") " &
                                     "And (" & gReFirstFld & " not between " & P_Re9 & " AND " & P_Re10 & ")" & " " &
                                     "and (" & gReFirstFld & " not between " & P_Re11 & " AND " & P_Re12 & ") " &
                                     "And (" & gReFirstFld & " not between " & P_Re13 & " AND " & P_Re14 & ")" & " " &
                                     "and (" & gReFirstFld & " not between " & P_Re15 & " AND " & P_Re16 & ") " &
                                     "And (" & gReFirstFld & " not between " & P_Re17 & " AND " & P_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                        ElseIf CelValue = "C " & P_Re1 & " - " & P_Re2 & "" Then

                            QryStr = "Select " & SelectedFld & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re1 & " AND " & P_Re2 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "

                        ElseIf CelValue = "C " & P_Re3 & " - " & P_Re4 & "" Then

                            QryStr = "Select " & SelectedFld & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re3 & " AND " & P_Re4 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                        ElseIf CelValue = "C " & P_Re5 & " - " & P_Re6 & "" Then

                            QryStr = "Select " & SelectedFld & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re5 & " AND " & P_Re6 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "

                        ElseIf CelValue = "C " & P_Re7 & " - " & P_Re8 & "" Then

                            QryStr = "Select " & SelectedFld & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re7 & " AND " & P_Re8 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                        ElseIf CelValue = "C " & P_Re9 & " - " & P_Re10 & "" Then

                            QryStr = "Select " & SelectedFld & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re9 & " AND " & P_Re10 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                        ElseIf CelValue = "C " & P_Re11 & " - " & P_Re12 & "" Then

                            QryStr = "Select " & SelectedFld & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re11 & " AND " & P_Re12 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                        ElseIf CelValue = "C " & P_Re13 & " - " & P_Re14 & "" Then

                            QryStr = "Select " & SelectedFld & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re13 & " AND " & P_Re14 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                        ElseIf CelValue = "C " & P_Re15 & " - " & P_Re16 & "" Then

                            QryStr = "Select " & SelectedFld & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re15 & " AND " & P_Re16 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                        ElseIf CelValue = "C " & P_Re17 & " - " & P_Re18 & "" Then

                            QryStr = "Select " & SelectedFld & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re17 & " AND " & P_Re18 & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                        End If

                    ElseIf gCFClusterOptions = "Details" Then
                        If gReMinVal1 = Nothing Then
                            If CelValue = "C 6.1" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.1' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.2" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.2' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.3" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.3' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "   Order By " & gReFirstFld & ""


                            ElseIf CelValue = "C 6.4" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.4' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "   Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.5" Then
                                QryStr = "Select " & SelectedFld & ", 'C 6.5' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "   Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.6" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.6' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "   Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.7" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.7' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.8" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.8' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.9" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "   Order By " & gReFirstFld & ""

                            End If
                        Else
                            If CelValue = "C 6.1" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.1' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & SafeCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.2" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.2' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & SafeCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.3" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.3' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & SafeCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.4" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.4' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & SafeCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 6.5" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.5' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & SafeCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 6.6" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.6' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & SafeCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.7" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.7' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & SafeCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.8" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.8' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & SafeCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.9" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & SafeCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""
                            End If
                        End If
                    Else
                        If gReMinVal1 = Nothing Then
                            If CelValue = "C 6.1" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.1' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.2" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.2' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "   Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.3" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.3' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "   Order By " & gReFirstFld & ""


                            ElseIf CelValue = "C 6.4" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.4' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 6.5" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.5' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "   Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 6.6" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.6' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.7" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.7' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "   Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.8" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.8' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.9" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "   Order By " & gReFirstFld & ""

                            End If
                        Else
                            If CelValue = "C 6.1" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.1' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " and [" & gReMinVal1 & "] = '" & SafeCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.2" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.2' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " and [" & gReMinVal1 & "] = '" & SafeCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.3" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.3' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " and [" & gReMinVal1 & "] = '" & SafeCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.4" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.4' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " and [" & gReMinVal1 & "] = '" & SafeCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 6.5" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.5' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " and [" & gReMinVal1 & "] = '" & SafeCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 6.6" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.6' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " and [" & gReMinVal1 & "] = '" & SafeCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 6.7" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.7' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " and [" & gReMinVal1 & "] = '" & SafeCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 6.8" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.8' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " and [" & gReMinVal1 & "] = '" & SafeCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 6.9" Then

                                QryStr = "Select " & SelectedFld & ", 'C 6.9' As C_Identifier From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " and [" & gReMinVal1 & "] = '" & SafeCelValue1 & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                QryStr = ""
                MsgBox(ex.Message)
            End Try
            If QryStr <> "" Then
                DrillDownResult(QryStr)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub


End Class
