Option Compare Text

Imports System
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports WINCER_GRD
Imports WINCER_PF
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Drawing.Printing
Imports ExpandableGridView.Controls
Imports System.Drawing.Drawing2D
Imports Microsoft.Office.Interop.Excel

Partial Public Class Frm_Pattern_Result
    Inherits System.Windows.Forms.Form


    Private Sub DataGridView7_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        If e.RowIndex < 0 Then Exit Sub
        Try

        Catch ex As Exception

        End Try
        Try
            Dim strSelectedFields As String = Nothing
            For intCnt As Integer = 0 To gRESelFld_ToDis.Count - 1
                strSelectedFields = strSelectedFields & "[" & gRESelFld_ToDis.Item(intCnt).ToString & "],"
            Next
            strSelectedFields = strSelectedFields.TrimEnd(",")
            CelValue = DataGridView7.Rows(DataGridView7.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = DataGridView7.Rows(DataGridView7.CurrentCell.RowIndex).Cells(1).Value

            Try
                P_Re1 = 0
                P_Re2 = 0

                Try
                    P_Re1 = Perc_Ary_StartVal(6)
                Catch ex As Exception

                End Try

                Try
                    P_Re2 = Perc_Ary_EndVal(6)
                Catch ex As Exception

                End Try

            Catch ex As Exception

            End Try
            QryStr = ""
            Try
                If Svr_sCAAT_Active = False Then
                    If gCFClusterOptions = "Summary_FreeInterval" Then
                        If CelValue = "Upperbound" Then
                            QryStr = "Select " & strSelectedFields & " from [" & GlobalVariable1.tabname & "] Where (" _
                                & gReFirstFld & " > " & Ary_Min & ") and (" & gReSecFld & " > " & Ary_Min1 & ") " _
                                    & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "

                        ElseIf CelValue = "Lowerbound" Then
                            QryStr = "Select " & strSelectedFields & " from [" & GlobalVariable1.tabname & "] Where (" _
                                & gReFirstFld & " < " & Ary_Min & ") and (" & gReSecFld & " < " & Ary_Min1 & ") " _
                                       & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "

                        ElseIf CelValue = "OutOfRange" Then

                            QryStr = "Select " & strSelectedFields & " from [" & GlobalVariable1.tabname & "] WHERE" &
                                        " (" & gReFirstFld & " not between " & P_Re1 & " AND " & P_Re2 & ")" &
                                       " and (" & gReFirstFld & " not between " & P_Re3 & " AND " & P_Re4 & ")" &
                                       " And (" & gReFirstFld & " not between " & P_Re5 & " AND " & P_Re6 & ")" &
                                      " and (" & gReFirstFld & " not between " & P_Re7 & " AND " & P_Re8 & ")" &
                                    " And (" & gReFirstFld & " not between " & P_Re9 & " AND " & P_Re10 & ")" &
                                     " and (" & gReFirstFld & " not between " & P_Re11 & " AND " & P_Re12 & ")" &
                                  " And (" & gReFirstFld & " not between " & P_Re13 & " AND " & P_Re14 & ")" &
                                     " and (" & gReFirstFld & " not between " & P_Re15 & " AND " & P_Re16 & ")" &
                                   " And (" & gReFirstFld & " not between " & P_Re17 & " AND " & P_Re18 & ") " _
                                    & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "

                        ElseIf CelValue = "C " & P_Re1 & " - " & P_Re2 & "" Then

                            QryStr = "Select " & strSelectedFields & " from [" & GlobalVariable1.tabname & "] where (" _
                                   & gReFirstFld & " BETWEEN " & P_Re1 & " AND " & P_Re2 & ") " _
                                  & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "

                        ElseIf CelValue = "C " & P_Re3 & " - " & P_Re4 & "" Then

                            QryStr = "Select " & strSelectedFields & " from [" & GlobalVariable1.tabname & "] where (" _
                                   & gReFirstFld & " BETWEEN " & P_Re3 & " AND " & P_Re4 & ") " _
                                  & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "C " & P_Re5 & " - " & P_Re6 & "" Then

                            QryStr = "Select " & strSelectedFields & " from [" & GlobalVariable1.tabname & "] where (" _
                                   & gReFirstFld & " BETWEEN " & P_Re5 & " AND " & P_Re6 & ") " _
                                  & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "C " & P_Re7 & " - " & P_Re8 & "" Then

                            QryStr = "Select " & strSelectedFields & " from [" & GlobalVariable1.tabname & "] where (" _
                                   & gReFirstFld & " BETWEEN " & P_Re7 & " AND " & P_Re8 & ") " _
                                  & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "C " & P_Re9 & " - " & P_Re10 & "" Then

                            QryStr = "Select " & strSelectedFields & " from [" & GlobalVariable1.tabname & "] where (" _
                                   & gReFirstFld & " BETWEEN " & P_Re9 & " AND " & P_Re10 & ") " _
                                  & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "C " & P_Re11 & " - " & P_Re12 & "" Then

                            QryStr = "Select " & strSelectedFields & " from [" & GlobalVariable1.tabname & "] where (" _
                                   & gReFirstFld & " BETWEEN " & P_Re11 & " AND " & P_Re12 & ") " _
                                  & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "C " & P_Re13 & " - " & P_Re14 & "" Then

                            QryStr = "Select " & strSelectedFields & " from [" & GlobalVariable1.tabname & "] where (" _
                                   & gReFirstFld & " BETWEEN " & P_Re13 & " AND " & P_Re14 & ") " _
                                  & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "C " & P_Re15 & " - " & P_Re16 & "" Then

                            QryStr = "Select " & strSelectedFields & " from [" & GlobalVariable1.tabname & "] where (" _
                                   & gReFirstFld & " BETWEEN " & P_Re15 & " AND " & P_Re16 & ") " _
                                  & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "C " & P_Re17 & " - " & P_Re18 & "" Then

                            QryStr = "Select " & strSelectedFields & " from [" & GlobalVariable1.tabname & "] where (" _
                                   & gReFirstFld & " BETWEEN " & P_Re17 & " AND " & P_Re18 & ") " _
                                  & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "

                        End If
                    ElseIf gCFClusterOptions = "Details" Then
                        If gReMinVal1 = Nothing Then

                            If CelValue = "C 7.1" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.1' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & "  " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.2" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.2' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & "  " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.3" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.3' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.4" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.4' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "   Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.5" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.5' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & "  " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.6" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.6' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & "  " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.7" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.7' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & "  " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.8" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.8' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & "  " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.9" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.9' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & "  " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""

                            End If

                        Else

                            If CelValue = "C 7.1" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.1' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & Replace(CelValue1 & "", "'", "''") & "' " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.2" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.2' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & Replace(CelValue1 & "", "'", "''") & "' " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.3" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.3' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & Replace(CelValue1 & "", "'", "''") & "' " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.4" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.4' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & Replace(CelValue1 & "", "'", "''") & "' " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.5" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.5' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & Replace(CelValue1 & "", "'", "''") & "' " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.6" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.6' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & Replace(CelValue1 & "", "'", "''") & "' " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.7" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.7' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & Replace(CelValue1 & "", "'", "''") & "' " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.8" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.8' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & Replace(CelValue1 & "", "'", "''") & "' " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.9" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.9' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re1 & " And " & gReFirstFld & " <= " & P_Re2 & " and  [" & gReMinVal1 & "]='" & Replace(CelValue1 & "", "'", "''") & "' " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""


                            End If

                        End If

                    Else

                        If gReMinVal1 = Nothing Then

                            If CelValue = "C 7.1" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.1' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.2" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.2' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.3" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.3' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.4" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.4' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.5" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.5' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.6" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.6' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.7" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.7' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.8" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.8' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.9" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.9' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""

                            End If

                        Else

                            If CelValue = "C 7.1" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.1' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " and [" & gReMinVal1 & "] = '" & Replace(CelValue1 & "", "'", "''") & "' " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.2" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.2' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " and [" & gReMinVal1 & "] = '" & Replace(CelValue1 & "", "'", "''") & "' " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.3" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.3' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " and [" & gReMinVal1 & "] = '" & Replace(CelValue1 & "", "'", "''") & "' " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.4" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.4' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " and [" & gReMinVal1 & "] = '" & Replace(CelValue1 & "", "'", "''") & "' " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.5" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.5' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " and [" & gReMinVal1 & "] = '" & Replace(CelValue1 & "", "'", "''") & "' " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.6" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.6' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " and [" & gReMinVal1 & "] = '" & Replace(CelValue1 & "", "'", "''") & "' " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.7" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.7' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " and [" & gReMinVal1 & "] = '" & Replace(CelValue1 & "", "'", "''") & "' " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.8" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.8' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " and [" & gReMinVal1 & "] = '" & Replace(CelValue1 & "", "'", "''") & "' " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                            ElseIf CelValue = "C 7.9" Then
                                QryStr = "Select " & strSelectedFields & "," & " 'C 7.9' As C_Identifier From [" & GlobalVariable1.tabname & "] where " & gReFirstFld & " >= " & P_Re13 & " And " & gReFirstFld & " <= " & P_Re14 & " and [" & gReMinVal1 & "] = '" & Replace(CelValue1 & "", "'", "''") & "' " _
                                         & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""

                            End If

                        End If

                    End If
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message)
                QryStr = ""
            End Try

            If QryStr <> "" Then
                DrillDownResult(QryStr)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try


    End Sub

End Class
