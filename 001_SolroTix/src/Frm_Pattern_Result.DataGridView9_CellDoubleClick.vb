Option Compare Text

Imports WINCERLib
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.IO.Path
Imports System.Math
Imports Microsoft.Office.Interop
Imports System.Management
Imports WINCERLib.erconnect
Imports excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_Pattern_Result
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView9_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        If e.RowIndex < 0 Then Exit Sub
        Try
        Catch ex As Exception

        End Try

        Try
            Dim StrFld As String = Nothing
            For StrFld_Incr As Integer = 0 To GlobalVariable1.gRESelFld_ToDis.Count - 1
                StrFld = StrFld + "[" + GlobalVariable1.gRESelFld_ToDis.Item(StrFld_Incr).ToString + "],"
            Next
            StrFld = StrFld.TrimEnd(",")

            CelValue = DataGridView9.Rows(DataGridView9.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = DataGridView9.Rows(DataGridView9.CurrentCell.RowIndex).Cells(1).Value
            Dim CelValue1Sql As String = Replace(CelValue1 & "", "'", "''")
            Try
                P_Re1 = 0 : P_Re2 = 0
                Try
                    P_Re1 = Perc_Ary_StartVal.Item(8)
                Catch ex As Exception

                End Try
                Try
                    P_Re2 = Perc_Ary_EndVal.Item(8)
                Catch ex As Exception

                End Try
            Catch ex As Exception

            End Try
            QryStr = ""
            Try
                If Svr_sCAAT_Active = False Then
                    If gCFClusterOptions = "Summary_FreeInterval" Then
                        If CelValue = "Upperbound" Then    'Greater
                            QryStr = "Select " & StrFld & " from [" & tabname & "] Where" & " (" & gReFirstFld & " > " & Ary_Min & ")" & " and (" & gReSecFld & " > " & Ary_Min1 & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "Lowerbound" Then 'LowerBound
                            QryStr = "Select " & StrFld & " from [" & tabname & "] Where" & " (" & gReFirstFld & " < " & Ary_Min & ")" & " and (" & gReSecFld & " < " & Ary_Min1 & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "OutOfRange" Then
                            QryStr = "Select " & StrFld & " from [" & tabname & "] WHERE (" & gReFirstFld & " not between " & P_Re1 & " AND " & P_Re2 & ")" & " and (" & gReFirstFld & " not between " & P_Re3 & " AND " & P_Re4 & ")" & " And (" & gReFirstFld & " not between " & P_Re5 & " AND " & P_Re6 & ")" & " and (" & gReFirstFld & " not between " & P_Re7 & " AND " & P_Re8 & ")" & " And (" & gReFirstFld & " not between " & P_Re9 & " AND " & P_Re10 & ")" & " and (" & gReFirstFld & " not between " & P_Re11 & " AND " & P_Re12 & ")" & " And (" & gReFirstFld & " not between " & P_Re13 & " AND " & P_Re14 & ")" & " and (" & gReFirstFld & " not between " & P_Re15 & " AND " & P_Re16 & ")" & " And (" & gReFirstFld & " not between " & P_Re17 & " AND " & P_Re18 & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "C " & P_Re1 & " - " & P_Re2 & "" Then 'Exact predefine
                            QryStr = "Select " & StrFld & " from [" & tabname & "] where" & " (" & gReFirstFld & " BETWEEN " & P_Re1 & " AND " & P_Re2 & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "C " & P_Re3 & " - " & P_Re4 & "" Then 'Exact predefine
                            QryStr = "Select " & StrFld & " from [" & tabname & "] where" & " (" & gReFirstFld & " BETWEEN " & P_Re3 & " AND " & P_Re4 & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "C " & P_Re5 & " - " & P_Re6 & "" Then 'Exact predefine
                            QryStr = "Select " & StrFld & " from [" & tabname & "] where" & " (" & gReFirstFld & " BETWEEN " & P_Re5 & " AND " & P_Re6 & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "C " & P_Re7 & " - " & P_Re8 & "" Then 'Exact predefine
                            QryStr = "Select " & StrFld & " from [" & tabname & "] where" & " (" & gReFirstFld & " BETWEEN " & P_Re7 & " AND " & P_Re8 & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "C " & P_Re9 & " - " & P_Re10 & "" Then 'Exact predefine
                            QryStr = "Select " & StrFld & " from [" & tabname & "] where" & " (" & gReFirstFld & " BETWEEN " & P_Re9 & " AND " & P_Re10 & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "C " & P_Re11 & " - " & P_Re12 & "" Then 'Exact predefine
                            QryStr = "Select " & StrFld & " from [" & tabname & "] where" & " (" & gReFirstFld & " BETWEEN " & P_Re11 & " AND " & P_Re12 & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "C " & P_Re13 & " - " & P_Re14 & "" Then 'Exact predefine
                            QryStr = "Select " & StrFld & " from [" & tabname & "] where" & " (" & gReFirstFld & " BETWEEN " & P_Re13 & " AND " & P_Re14 & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "C " & P_Re15 & " - " & P_Re16 & "" Then 'Exact predefine
                            QryStr = "Select " & StrFld & " from [" & tabname & "] where" & " (" & gReFirstFld & " BETWEEN " & P_Re15 & " AND " & P_Re16 & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "C " & P_Re17 & " - " & P_Re18 & "" Then 'Exact predefine
                            QryStr = "Select " & StrFld & " from [" & tabname & "] where" & " (" & gReFirstFld & " BETWEEN " & P_Re17 & " AND " & P_Re18 & ")" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "

                        End If
                    ElseIf gCFClusterOptions = "Details" Then
                        If gReGroupBy = Nothing Then
                            If CelValue = "C 9.1" Then
                                QryStr = "Select " & StrFld & ", 'C 9.1' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & "" & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.2" Then
                                QryStr = "Select " & StrFld & ", 'C 9.2' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & "" & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.3" Then
                                QryStr = "Select " & StrFld & ", 'C 9.3' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & "" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.4" Then
                                QryStr = "Select " & StrFld & ", 'C 9.4' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & "" & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.5" Then
                                QryStr = "Select " & StrFld & ", 'C 9.5' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & "" & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.6" Then
                                QryStr = "Select " & StrFld & ", 'C 9.6' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & "" & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.7" Then
                                QryStr = "Select " & StrFld & ", 'C 9.7' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & "" & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.8" Then
                                QryStr = "Select " & StrFld & ", 'C 9.8' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & "" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.9" Then
                                QryStr = "Select " & StrFld & ", 'C 9.9' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & "" & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            End If
                        Else
                            If CelValue = "C 9.1" Then
                                QryStr = "Select " & StrFld & ", 'C 9.1' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & "" & " and " & " [" & gReMinVal1 & "]='" & CelValue1Sql & "" & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.2" Then
                                QryStr = "Select " & StrFld & ", 'C 9.2' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & "" & " and " & " [" & gReMinVal1 & "]='" & CelValue1Sql & "" & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.3" Then
                                QryStr = "Select " & StrFld & ", 'C 9.3' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & "" & " and " & " [" & gReMinVal1 & "]='" & CelValue1Sql & "" & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.4" Then
                                QryStr = "Select " & StrFld & ", 'C 9.4' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & "" & " and " & " [" & gReMinVal1 & "]='" & CelValue1Sql & "" & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.5" Then
                                QryStr = "Select " & StrFld & ", 'C 9.5' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & "" & " and " & " [" & gReMinVal1 & "]='" & CelValue1Sql & "" & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.6" Then
                                QryStr = "Select " & StrFld & ", 'C 9.6' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & "" & " and " & " [" & gReMinVal1 & "]='" & CelValue1Sql & "" & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.7" Then
                                QryStr = "Select " & StrFld & ", 'C 9.7' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & "" & " and " & " [" & gReMinVal1 & "]='" & CelValue1Sql & "" & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.8" Then
                                QryStr = "Select " & StrFld & ", 'C 9.8' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & "" & " and " & " [" & gReMinVal1 & "]='" & CelValue1Sql & "" & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.9" Then
                                QryStr = "Select " & StrFld & ", 'C 9.9' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & "" & " and " & " [" & gReMinVal1 & "]='" & CelValue1Sql & "" & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " Order By " & gReFirstFld & ""
                            End If
                        End If
                    Else
                        If gReGroupBy = Nothing Then
                            If CelValue = "C 9.1" Then
                                QryStr = "Select " & StrFld & ", 'C 9.1' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & "" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.2" Then
                                QryStr = "Select " & StrFld & ", 'C 9.2' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & "" & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.3" Then
                                QryStr = "Select " & StrFld & ", 'C 9.3' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & "" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.4" Then
                                QryStr = "Select " & StrFld & ", 'C 9.4' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & "" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.5" Then
                                QryStr = "Select " & StrFld & ", 'C 9.5' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & "" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.6" Then
                                QryStr = "Select " & StrFld & ", 'C 9.6' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & "" & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.7" Then
                                QryStr = "Select " & StrFld & ", 'C 9.7' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & "" & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.8" Then
                                QryStr = "Select " & StrFld & ", 'C 9.8' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & "" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.9" Then
                                QryStr = "Select " & StrFld & ", 'C 9.9' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & "" & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  " & " Order By " & gReFirstFld & ""
                            End If
                        Else
                            If CelValue = "C 9.1" Then
                                QryStr = "Select " & StrFld & ", 'C 9.1' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & "" & " and [" & gReMinVal1 & "]= '" & CelValue1Sql & "" & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.2" Then
                                QryStr = "Select " & StrFld & ", 'C 9.2' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & "" & " and [" & gReMinVal1 & "]= '" & CelValue1Sql & "" & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.3" Then
                                QryStr = "Select " & StrFld & ", 'C 9.3' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & "" & " and [" & gReMinVal1 & "]= '" & CelValue1Sql & "" & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.4" Then
                                QryStr = "Select " & StrFld & ", 'C 9.4' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & "" & " and [" & gReMinVal1 & "]= '" & CelValue1Sql & "" & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.5" Then
                                QryStr = "Select " & StrFld & ", 'C 9.5' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & "" & " and [" & gReMinVal1 & "]= '" & CelValue1Sql & "" & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.6" Then
                                QryStr = "Select " & StrFld & ", 'C 9.6' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & "" & " and [" & gReMinVal1 & "]= '" & CelValue1Sql & "" & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.7" Then
                                QryStr = "Select " & StrFld & ", 'C 9.7' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & "" & " and [" & gReMinVal1 & "]= '" & CelValue1Sql & "" & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.8" Then
                                QryStr = "Select " & StrFld & ", 'C 9.8' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & "" & " and [" & gReMinVal1 & "]= '" & CelValue1Sql & "" & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 9.9" Then
                                QryStr = "Select " & StrFld & ", 'C 9.9' As C_Identifier" & " From [" & tabname & "] where " & gReFirstFld & " >= " & P_Re17 & " And " & gReFirstFld & " <= " & P_Re18 & "" & " and [" & gReMinVal1 & "]= '" & CelValue1Sql & "" & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " " & " Order By " & gReFirstFld & ""
                            End If
                        End If
                    End If

                End If
            Catch ex As Exception
            End Try

            If QryStr <> "" Then DrillDownResult(QryStr)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
End Class
