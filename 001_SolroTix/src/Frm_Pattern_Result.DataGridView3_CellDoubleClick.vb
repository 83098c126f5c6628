Option Compare Text

Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports WINCER_GRD
Imports WINCER_PF
Imports System.Net.Mail
Imports System.Text.RegularExpressions
Imports System.Drawing.Printing
Imports System.Management
Imports ExpandableGridView
Imports System.Drawing.Drawing2D
Imports WINCER_Tab

Imports System
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Security.Cryptography


Partial Public Class Frm_Pattern_Result
    Inherits Form

    Private Sub DataGridView3_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        If e.RowIndex < 0 Then Exit Sub
        Try

        Catch ex As Exception
        End Try

        Try

            Dim FDSSTR As String = Nothing

            For NLoop As Integer = 0 To GlobalVariable1.gRESelFld_ToDis.Count - 1
                FDSSTR = FDSSTR + "[" + GlobalVariable1.gRESelFld_ToDis(NLoop).ToString + "]" + ","
            Next

            FDSSTR = FDSSTR.TrimEnd(CType(",", Char))

            GlobalVariable1.CelValue = DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(0).Value
            GlobalVariable1.CelValue1 = DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(1).Value


            Try
                P_Re1 = 0
                P_Re2 = 0

                Try
                    P_Re1 = GlobalVariable1.Perc_Ary_StartVal(2)
                Catch ex As Exception
                End Try

                Try
                    P_Re2 = GlobalVariable1.Perc_Ary_EndVal(2)
                Catch ex As Exception
                End Try

            Catch ex As Exception
            End Try


            QryStr = ""
            Try

                If Server_Connection.Svr_sCAAT_Active = False Then

                    If GlobalVariable1.gCFClusterOptions = "Summary_FreeInterval" Then

                        If GlobalVariable1.CelValue = "Upperbound" Then

                            QryStr = "Select " + FDSSTR + " from [" + GlobalVariable1.tabname + "] " & _
                                               "Where (" + GlobalVariable1.gReFirstFld + " > " & Ary_Min & ") and (" & GlobalVariable1.gReSecFld & " > " & Ary_Min1 & ") " & _
                                                Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "


                        ElseIf GlobalVariable1.CelValue = "Lowerbound" Then

                            QryStr = "Select " + FDSSTR + " from [" + GlobalVariable1.tabname + "] " & _
                                               "Where (" + GlobalVariable1.gReFirstFld + " < " & Ary_Min & ") and (" & GlobalVariable1.gReSecFld & " < " & Ary_Min1 & ") " & _
                                                Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "


                        ElseIf GlobalVariable1.CelValue = "OutOfRange" Then

                            QryStr = "Select " + FDSSTR + " from [" + GlobalVariable1.tabname + "] " &
                                                "WHERE (" & GlobalVariable1.gReFirstFld & " not between " & P_Re1 & " AND " & P_Re2 & ") " &
                                                "and (" & GlobalVariable1.gReFirstFld & " not between " & P_Re3 & " AND " & P_Re4 & ") " &
                                                "And (" & GlobalVariable1.gReFirstFld & " not between " & P_Re5 & " AND " & P_Re6 & ") " &
                                                "and (" & GlobalVariable1.gReFirstFld & " not between " & P_Re7 & " AND " & P_Re8 & ") " &
                                                "And (" & GlobalVariable1.gReFirstFld & " not between " & P_Re9 & " AND " & P_Re10 & ") " &
                                                "and (" & GlobalVariable1.gReFirstFld & " not between " & P_Re11 & " AND " & P_Re12 & ") " &
                                                "And (" & GlobalVariable1.gReFirstFld & " not between " & P_Re13 & " AND " & P_Re14 & ") " &
                                                "and (" & GlobalVariable1.gReFirstFld & " not between " & P_Re15 & " AND " & P_Re16 & ") " &
                                                "And (" & GlobalVariable1.gReFirstFld & " not between " & P_Re17 & " AND " & P_Re18 & ") " & _
                                                Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        ElseIf GlobalVariable1.CelValue = "C " & P_Re1 & " - " & P_Re2 & "" Then

                            QryStr = "Select " + FDSSTR + " from [" + GlobalVariable1.tabname + "] " &
                                              "where (" & GlobalVariable1.gReFirstFld & " BETWEEN " & P_Re1 & " AND " & P_Re2 & ") " & _
                                               Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        ElseIf GlobalVariable1.CelValue = "C " & P_Re3 & " - " & P_Re4 & "" Then

                            QryStr = "Select " + FDSSTR + " from [" + GlobalVariable1.tabname + "] " &
                                              "where (" & GlobalVariable1.gReFirstFld & " BETWEEN " & P_Re3 & " AND " & P_Re4 & ") " & _
                                               Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        ElseIf GlobalVariable1.CelValue = "C " & P_Re5 & " - " & P_Re6 & "" Then

                            QryStr = "Select " + FDSSTR + " from [" + GlobalVariable1.tabname + "] " &
                                              "where (" & GlobalVariable1.gReFirstFld & " BETWEEN " & P_Re5 & " AND " & P_Re6 & ") " & _
                                               Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        ElseIf GlobalVariable1.CelValue = "C " & P_Re7 & " - " & P_Re8 & "" Then

                            QryStr = "Select " + FDSSTR + " from [" + GlobalVariable1.tabname + "] " &
                                              "where (" & GlobalVariable1.gReFirstFld & " BETWEEN " & P_Re7 & " AND " & P_Re8 & ") " & _
                                               Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        ElseIf GlobalVariable1.CelValue = "C " & P_Re9 & " - " & P_Re10 & "" Then

                            QryStr = "Select " + FDSSTR + " from [" + GlobalVariable1.tabname + "] " &
                                              "where (" & GlobalVariable1.gReFirstFld & " BETWEEN " & P_Re9 & " AND " & P_Re10 & ") " & _
                                               Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        ElseIf GlobalVariable1.CelValue = "C " & P_Re11 & " - " & P_Re12 & "" Then

                            QryStr = "Select " + FDSSTR + " from [" + GlobalVariable1.tabname + "] " &
                                              "where (" & GlobalVariable1.gReFirstFld & " BETWEEN " & P_Re11 & " AND " & P_Re12 & ") " & _
                                               Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        ElseIf GlobalVariable1.CelValue = "C " & P_Re13 & " - " & P_Re14 & "" Then

                            QryStr = "Select " + FDSSTR + " from [" + GlobalVariable1.tabname + "] " &
                                              "where (" & GlobalVariable1.gReFirstFld & " BETWEEN " & P_Re13 & " AND " & P_Re14 & ") " & _
                                               Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        ElseIf GlobalVariable1.CelValue = "C " & P_Re15 & " - " & P_Re16 & "" Then

                            QryStr = "Select " + FDSSTR + " from [" + GlobalVariable1.tabname + "] " &
                                              "where (" & GlobalVariable1.gReFirstFld & " BETWEEN " & P_Re15 & " AND " & P_Re16 & ") " & _
                                               Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        ElseIf GlobalVariable1.CelValue = "C " & P_Re17 & " - " & P_Re18 & "" Then

                            QryStr = "Select " + FDSSTR + " from [" + GlobalVariable1.tabname + "] " &
                                              "where (" & GlobalVariable1.gReFirstFld & " BETWEEN " & P_Re17 & " AND " & P_Re18 & ") " & _
                                               Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        End If

                    ElseIf GlobalVariable1.gCFClusterOptions = "Details" Then

                        If GlobalVariable1.gReMinVal1 = Nothing Then

                            If GlobalVariable1.CelValue = "C 3.1" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.1' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re1 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re2 & " " &
                                Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.2" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.2' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re1 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re2 & " " &
                                Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.3" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.3' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re1 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re2 & " " &
                                Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.4" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.4' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re1 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re2 & " " &
                                Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.5" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.5' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re1 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re2 & " " &
                                Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.6" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.6' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re1 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re2 & " " &
                                Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.7" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.7' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re1 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re2 & " " &
                                Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.8" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.8' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re1 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re2 & " " &
                                Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.9" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.9' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re1 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re2 & " " &
                                Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""

                            End If

                        Else

                            If GlobalVariable1.CelValue = "C 3.1" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.1' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re1 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re2 & " " &
                                "and  [" + GlobalVariable1.gReMinVal1 + "]='" & Replace("" & GlobalVariable1.CelValue1, "'", "''") & "' " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.2" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.2' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re1 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re2 & " " & _
                                "and  [" + GlobalVariable1.gReMinVal1 + "]='" & Replace("" & GlobalVariable1.CelValue1, "'", "''") & "' " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.3" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.3' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re1 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re2 & " " & _
                                "and  [" + GlobalVariable1.gReMinVal1 + "]='" & Replace("" & GlobalVariable1.CelValue1, "'", "''") & "' " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.4" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.4' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re1 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re2 & " " & _
                                "and  [" + GlobalVariable1.gReMinVal1 + "]='" & Replace("" & GlobalVariable1.CelValue1, "'", "''") & "' " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.5" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.5' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re1 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re2 & " " & _
                                "and  [" + GlobalVariable1.gReMinVal1 + "]='" & Replace("" & GlobalVariable1.CelValue1, "'", "''") & "' " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.6" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.6' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re1 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re2 & " " & _
                                "and  [" + GlobalVariable1.gReMinVal1 + "]='" & Replace("" & GlobalVariable1.CelValue1, "'", "''") & "' " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.7" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.7' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re1 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re2 & " " & _
                                "and  [" + GlobalVariable1.gReMinVal1 + "]='" & Replace("" & GlobalVariable1.CelValue1, "'", "''") & "' " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.8" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.8' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re1 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re2 & " " &
                                "and  [" + GlobalVariable1.gReMinVal1 + "]='" & Replace("" & GlobalVariable1.CelValue1, "'", "''") & "' " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.9" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.9' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re1 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re2 & " " & _
                                "and  [" + GlobalVariable1.gReMinVal1 + "]='" & Replace("" & GlobalVariable1.CelValue1, "'", "''") & "' " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""

                            End If

                        End If

                    Else

                        If GlobalVariable1.gReMinVal1 = Nothing Then

                            If GlobalVariable1.CelValue = "C 3.1" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.1' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re5 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re6 & "  " &
                                Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.2" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.2' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re5 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re6 & " " &
                                Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "   Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.3" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.3' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re5 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re6 & " " &
                                Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "   Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.4" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.4' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re5 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re6 & "  " &
                                Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.5" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.5' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re5 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re6 & " " &
                                Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "   Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.6" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.6' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re5 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re6 & " " &
                                Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "   Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.7" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.7' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re5 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re6 & " " & _
                                Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "   Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.8" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.8' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re5 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re6 & " " & _
                                Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "   Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.9" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.9' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re5 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re6 & " " & _
                                Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "   Order By " & GlobalVariable1.gReFirstFld & ""

                            End If

                        Else

                            If GlobalVariable1.CelValue = "C 3.1" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.1' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re5 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re6 & "" &
                                                     "" & " and [" + GlobalVariable1.gReMinVal1 + "] = '" & Replace("" & GlobalVariable1.CelValue1, "'", "''") & "' " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.2" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.2' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re5 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re6 & "" &
                                                     "" & " and [" + GlobalVariable1.gReMinVal1 + "] = '" & Replace("" & GlobalVariable1.CelValue1, "'", "''") & "' " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.3" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.3' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re5 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re6 & "" &
                                                     "" & " and [" + GlobalVariable1.gReMinVal1 + "] = '" & Replace("" & GlobalVariable1.CelValue1, "'", "''") & "' " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.4" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.4' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re5 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re6 & "" &
                                                     "" & " and [" + GlobalVariable1.gReMinVal1 + "] = '" & Replace("" & GlobalVariable1.CelValue1, "'", "''") & "' " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.5" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.5' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re5 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re6 & "" &
                                                     "" & " and [" + GlobalVariable1.gReMinVal1 + "] = '" & Replace("" & GlobalVariable1.CelValue1, "'", "''") & "' " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.6" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.6' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re5 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re6 & "" &
                                                     "" & " and [" + GlobalVariable1.gReMinVal1 + "] = '" & Replace("" & GlobalVariable1.CelValue1, "'", "''") & "' " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.7" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.7' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re5 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re6 & "" &
                                                     "" & " and [" + GlobalVariable1.gReMinVal1 + "] = '" & Replace("" & GlobalVariable1.CelValue1, "'", "''") & "' " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.8" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.8' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re5 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re6 & "" &
                                                     "" & " and [" + GlobalVariable1.gReMinVal1 + "] = '" & Replace("" & GlobalVariable1.CelValue1, "'", "''") & "' " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""

                            ElseIf GlobalVariable1.CelValue = "C 3.9" Then

                                QryStr = "Select " + FDSSTR + ", 'C 3.9' As C_Identifier From [" + GlobalVariable1.tabname + "] where " & GlobalVariable1.gReFirstFld & " >= " & P_Re5 & " And " & GlobalVariable1.gReFirstFld & " <= " & P_Re6 & "" &
                                                     "" & " and [" + GlobalVariable1.gReMinVal1 + "] = '" & Replace("" & GlobalVariable1.CelValue1, "'", "''") & "' " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & GlobalVariable1.gReFirstFld & ""

                            End If

                        End If

                    End If

                End If

            Catch ex As Exception
            End Try

            If QryStr <> "" Then DrillDownResult(QryStr)


        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

End Class
