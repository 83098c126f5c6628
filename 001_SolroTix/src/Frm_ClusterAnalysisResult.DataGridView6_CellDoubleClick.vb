Option Compare Text

Imports System.Data.SqlClient
Imports WINCER_Tab.CustomTabControl
Imports WINCER_GRD
Imports CLHelper
Imports System.IO.Compression
Imports System.Runtime
Imports System.Windows.Forms.DataVisualization.Charting
Imports itextsharp.text.pdf
Imports itextsharp.text
Imports Microsoft.Office.Interop
Imports Wincer_HtmlTextEditor
Imports System.Windows.Forms
Imports System.Net.Http
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json
Imports Microsoft.Win32.TaskScheduler
Imports System.CodeDom.Compiler
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop.Excel
Imports excel = Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports Excel_data = Microsoft.Office.Interop.Excel
Imports System.Net.Mail
Imports System.Runtime.InteropServices.Marshal
Imports System.Collections.Generic.List(Of String)
Imports System.Text.RegularExpressions

Partial Public Class Frm_ClusterAnalysisResult
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView6_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        Try
            Dim ComOpt_Value As String = Nothing

            For ij As Integer = 0 To gRESelFld_ToDis.Count - 1
                ComOpt_Value = ComOpt_Value & "[" & gRESelFld_ToDis(ij).ToString & "],"
            Next
            ComOpt_Value = ComOpt_Value.TrimEnd(",")

            CelValue = DataGridView6.Rows(DataGridView6.CurrentCell.RowIndex).Cells(0).Value

            Try
                CelValue1 = DataGridView6.Rows(DataGridView6.CurrentCell.RowIndex).Cells(1).Value
            Catch ex As Exception

            End Try

            AddGroupByClauseForDrillDown(DataGridView6, DataGridView6.CurrentCell.RowIndex)

            gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1, vbTextCompare)

            Try
                If Svr_sCAAT_Active = False Then
                    QryStr = Nothing
                    If gCFClusterOptions = "Details" Then

                        CelValue1 = DataGridView6.Rows(DataGridView6.CurrentCell.RowIndex).Cells(1).Value

                        If gCFNum.Contains(gReFirstFld) = True And gCFNum.Contains(gReMinVal1) = True Then
                            QryStr = "Select " & ComOpt_Value & ", 'C 6.1 to C 6.9' As Type From [" & tabname & "] where   [" & gReMinVal1 & "] = " & NumericLiteral_11(CelValue) & " and [" & gReFirstFld & "] = " & NumericLiteral_11(CelValue1) & "   " & gDGVcurrentValueGroupBy & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""

                        ElseIf gCFNum.Contains(gReFirstFld) = False And gCFNum.Contains(gReMinVal1) = True Then
                            QryStr = "Select " & ComOpt_Value & ", 'C 6.1 to C 6.9' As Type From [" & tabname & "] where   [" & gReMinVal1 & "] = " & NumericLiteral_11(CelValue) & " and [" & gReFirstFld & "] = '" & Replace(CelValue1 & "", "'", "''") & "'   " & gDGVcurrentValueGroupBy & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""

                        ElseIf gCFNum.Contains(gReFirstFld) = True And gCFNum.Contains(gReMinVal1) = False Then
                            QryStr = "Select " & ComOpt_Value & ", 'C 6.1 to C 6.9' As Type From [" & tabname & "] where   [" & gReMinVal1 & "] = '" & Replace(CelValue & "", "'", "''") & "' and [" & gReFirstFld & "] = " & NumericLiteral_11(CelValue1) & "   " & gDGVcurrentValueGroupBy & "    " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""

                        Else
                            QryStr = "Select " & ComOpt_Value & ", 'C 6.1 to C 6.9' As Type From [" & tabname & "] where   [" & gReMinVal1 & "] = '" & Replace(CelValue & "", "'", "''") & "' and [" & gReFirstFld & "] = '" & Replace(CelValue1 & "", "'", "''") & "'    " & gDGVcurrentValueGroupBy & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & "  Order By " & gReFirstFld & ""

                        End If

                    ElseIf gCFClusterOptions = "Summary_FreeInterval" Then

                        If CelValue = "Upperbound" Then
                            QryStr = "Select " & ComOpt_Value & " from [" & tabname & "] Where (" & gReFirstFld & " > " & Ary_Min & ") and (" & gReSecFld & " > " & Ary_Min1 & ")"

                        ElseIf CelValue = "Lowerbound" Then
                            QryStr = "Select " & ComOpt_Value & " from [" & tabname & "] Where (" & gReFirstFld & " < " & Ary_Min & ") and (" & gReSecFld & " < " & Ary_Min1 & ")"

                        ElseIf CelValue = "OutOfRange" Then
                            QryStr = "Select " & ComOpt_Value & " from [" & tabname & "] WHERE (" & gReFirstFld & " not between " & P_Re1 & " AND " & P_Re2 & ") and (" & gReFirstFld & " not between " & P_Re3 & " AND " & P_Re4 & ") And (" & gReFirstFld & " not between " & P_Re5 & " AND " & P_Re6 & ") and (" & gReFirstFld & " not between " & P_Re7 & " AND " & P_Re8 & ") And (" & gReFirstFld & " not between " & P_Re9 & " AND " & P_Re10 & ") and (" & gReFirstFld & " not between " & P_Re11 & " AND " & P_Re12 & ") And (" & gReFirstFld & " not between " & P_Re13 & " AND " & P_Re14 & ") and (" & gReFirstFld & " not between " & P_Re15 & " AND " & P_Re16 & ") And (" & gReFirstFld & " not between " & P_Re17 & " AND " & P_Re18 & ") And (" & gReSecFld & " not between " & S_Re1 & " AND " & S_Re2 & ") And (" & gReSecFld & " not between " & S_Re3 & " AND " & S_Re4 & ") And (" & gReSecFld & " not between " & S_Re5 & " AND " & S_Re6 & ") And (" & gReSecFld & " not between " & S_Re7 & " AND " & S_Re8 & ") And (" & gReSecFld & " not between " & S_Re9 & " AND " & S_Re10 & ") And (" & gReSecFld & " not between " & S_Re11 & " AND " & S_Re12 & ") And (" & gReSecFld & " not between " & S_Re13 & " AND " & S_Re14 & ") And (" & gReSecFld & " not between " & S_Re15 & " AND " & S_Re16 & ") And (" & gReSecFld & " not between " & S_Re17 & " AND " & S_Re18 & ")"

                        ElseIf CelValue = "C " & P_Re1 & " - " & P_Re2 & "" Then
                            QryStr = "Select " & ComOpt_Value & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re1 & " AND " & P_Re2 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"

                        ElseIf CelValue = "C " & P_Re3 & " - " & P_Re4 & "" Then
                            QryStr = "Select " & ComOpt_Value & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re3 & " AND " & P_Re4 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"

                        ElseIf CelValue = "C " & P_Re5 & " - " & P_Re6 & "" Then
                            QryStr = "Select " & ComOpt_Value & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re5 & " AND " & P_Re6 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"

                        ElseIf CelValue = "C " & P_Re7 & " - " & P_Re8 & "" Then
                            QryStr = "Select " & ComOpt_Value & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re7 & " AND " & P_Re8 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"

                        ElseIf CelValue = "C " & P_Re9 & " - " & P_Re10 & "" Then
                            QryStr = "Select " & ComOpt_Value & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re9 & " AND " & P_Re10 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"

                        ElseIf CelValue = "C " & P_Re11 & " - " & P_Re12 & "" Then
                            QryStr = "Select " & ComOpt_Value & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re11 & " AND " & P_Re12 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"

                        ElseIf CelValue = "C " & P_Re13 & " - " & P_Re14 & "" Then
                            QryStr = "Select " & ComOpt_Value & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re13 & " AND " & P_Re14 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"

                        ElseIf CelValue = "C " & P_Re15 & " - " & P_Re16 & "" Then
                            QryStr = "Select " & ComOpt_Value & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re15 & " AND " & P_Re16 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"

                        ElseIf CelValue = "C " & P_Re17 & " - " & P_Re18 & "" Then
                            QryStr = "Select " & ComOpt_Value & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re17 & " AND " & P_Re18 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        End If

                    Else

                        If gCFNum.Contains(gReMinVal1) = True Then

                            If CelValue = "C 6.1" Then
                                QryStr = "Select " & ComOpt_Value & ", 'C 6.1' As C_Identifier From [" & tabname & "] where  " & gReMinVal1 & " = " & NumericLiteral_11(CelValue1) & " and  " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " And ( " & "" & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & ComOpt_Value & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.2" Then
                                QryStr = "Select " & ComOpt_Value & ", 'C 6.2' As C_Identifier From [" & tabname & "] where  " & gReMinVal1 & " = " & NumericLiteral_11(CelValue1) & " and  " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " And ( " & "" & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & ComOpt_Value & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.3" Then
                                QryStr = "Select " & ComOpt_Value & ", 'C 6.3' As C_Identifier From [" & tabname & "] where  " & gReMinVal1 & " = " & NumericLiteral_11(CelValue1) & " and  " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " And ( " & "" & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & ComOpt_Value & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.4" Then
                                QryStr = "Select " & ComOpt_Value & ", 'C 6.4' As C_Identifier From [" & tabname & "] where  " & gReMinVal1 & " = " & NumericLiteral_11(CelValue1) & " and  " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " And ( " & "" & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & ComOpt_Value & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.5" Then
                                QryStr = "Select " & ComOpt_Value & ", 'C 6.5' As C_Identifier From [" & tabname & "] where  " & gReMinVal1 & " = " & NumericLiteral_11(CelValue1) & " and  " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " And ( " & "" & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & ComOpt_Value & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.6" Then
                                QryStr = "Select " & ComOpt_Value & ", 'C 6.6' As C_Identifier From [" & tabname & "] where  " & gReMinVal1 & " = " & NumericLiteral_11(CelValue1) & " and  " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " And ( " & "" & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & ComOpt_Value & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.7" Then
                                QryStr = "Select " & ComOpt_Value & ", 'C 6.7' As C_Identifier From [" & tabname & "] where  " & gReMinVal1 & " = " & NumericLiteral_11(CelValue1) & " and  " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " And ( " & "" & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & ComOpt_Value & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.8" Then
                                QryStr = "Select " & ComOpt_Value & ", 'C 6.8' As C_Identifier From [" & tabname & "] where  " & gReMinVal1 & " = " & NumericLiteral_11(CelValue1) & " and  " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " And ( " & "" & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & ComOpt_Value & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.9" Then

                                QryStr = "Select " & ComOpt_Value & ", 'C 6.9' As C_Identifier From [" & tabname & "] where  " & gReMinVal1 & " = " & NumericLiteral_11(CelValue1) & " and  " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " And ( " & "" & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & ComOpt_Value & " Order By " & gReFirstFld & ""
                            End If
                        ElseIf gCFDate.Contains(gReMinVal1) = True Then

                            If CelValue = "C 6.1" Then
                                QryStr = "Select " & ComOpt_Value & ", 'C 6.1' As C_Identifier From [" & tabname & "] where  " & gReMinVal1 & " = CDATE('" & Replace(CelValue1 & "", "'", "''") & "')  and  " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " And ( " & "" & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & ComOpt_Value & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.2" Then
                                QryStr = "Select " & ComOpt_Value & ", 'C 6.2' As C_Identifier From [" & tabname & "] where  " & gReMinVal1 & " = CDATE('" & Replace(CelValue1 & "", "'", "''") & "')  and  " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " And ( " & "" & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & ComOpt_Value & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.3" Then
                                QryStr = "Select " & ComOpt_Value & ", 'C 6.3' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = CDATE('" & Replace(CelValue1 & "", "'", "''") & "')  and  " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " And ( " & "" & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & ComOpt_Value & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.4" Then
                                QryStr = "Select " & ComOpt_Value & ", 'C 6.4' As C_Identifier From [" & tabname & "] where  " & gReMinVal1 & " = CDATE('" & Replace(CelValue1 & "", "'", "''") & "')  and  " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " And ( " & "" & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & ComOpt_Value & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.5" Then
                                QryStr = "Select " & ComOpt_Value & ", 'C 6.5' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = CDATE('" & Replace(CelValue1 & "", "'", "''") & "')  and  " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " And ( " & "" & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & ComOpt_Value & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.6" Then
                                QryStr = "Select " & ComOpt_Value & ", 'C 6.6' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = CDATE('" & Replace(CelValue1 & "", "'", "''") & "')  and  " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " And ( " & "" & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & ComOpt_Value & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.7" Then
                                QryStr = "Select " & ComOpt_Value & ", 'C 6.7' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = CDATE('" & Replace(CelValue1 & "", "'", "''") & "')  and  " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " And ( " & "" & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & ComOpt_Value & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.8" Then
                                QryStr = "Select " & ComOpt_Value & ", 'C 6.8' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = CDATE('" & Replace(CelValue1 & "", "'", "''") & "')  and  " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " And ( " & "" & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & ComOpt_Value & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.9" Then

                                QryStr = "Select " & ComOpt_Value & ", 'C 6.9' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = CDATE('" & Replace(CelValue1 & "", "'", "''") & "')  and  " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " And ( " & "" & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & ComOpt_Value & " Order By " & gReFirstFld & ""
                            End If

                        Else
                            If CelValue = "C 6.1" Then
                                QryStr = "Select " & ComOpt_Value & ", 'C 6.1' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = '" & Replace(CelValue1 & "", "'", "''") & "' and  " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " And ( " & "" & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & ComOpt_Value & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.2" Then
                                QryStr = "Select " & ComOpt_Value & ", 'C 6.2' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = '" & Replace(CelValue1 & "", "'", "''") & "' and  " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " And ( " & "" & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & ComOpt_Value & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.3" Then
                                QryStr = "Select " & ComOpt_Value & ", 'C 6.3' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = '" & Replace(CelValue1 & "", "'", "''") & "' and  " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " And ( " & "" & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & ComOpt_Value & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.4" Then
                                QryStr = "Select " & ComOpt_Value & ", 'C 6.4' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = '" & Replace(CelValue1 & "", "'", "''") & "' and  " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " And ( " & "" & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & ComOpt_Value & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.5" Then
                                QryStr = "Select " & ComOpt_Value & ", 'C 6.5' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = '" & Replace(CelValue1 & "", "'", "''") & "' and  " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " And ( " & "" & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & ComOpt_Value & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.6" Then
                                QryStr = "Select " & ComOpt_Value & ", 'C 6.6' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = '" & Replace(CelValue1 & "", "'", "''") & "' and  " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " And ( " & "" & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & ComOpt_Value & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.7" Then
                                QryStr = "Select " & ComOpt_Value & ", 'C 6.7' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = '" & Replace(CelValue1 & "", "'", "''") & "' and  " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " And ( " & "" & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & ComOpt_Value & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.8" Then
                                QryStr = "Select " & ComOpt_Value & ", 'C 6.8' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = '" & Replace(CelValue1 & "", "'", "''") & "' and  " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " And ( " & "" & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & ComOpt_Value & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 6.9" Then

                                QryStr = "Select " & ComOpt_Value & ", 'C 6.9' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = '" & Replace(CelValue1 & "", "'", "''") & "' and  " & gReFirstFld & " >= " & P_Re11 & " And " & gReFirstFld & " <= " & P_Re12 & " And ( " & "" & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & ComOpt_Value & " Order By " & gReFirstFld & ""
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

    Private Function NumericLiteral_11(value As Object) As String
        Dim text As String = value & ""
        Dim number As Double
        If Double.TryParse(text, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.CurrentCulture, number) Then
            Return number.ToString("R", System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return "'" & Replace(text, "'", "''") & "'"
    End Function
End Class
