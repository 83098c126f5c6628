Option Compare Text

Imports Wincer_Controls
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports Newtonsoft.Json
Imports System.Web.Script.Serialization
Imports Wincer_HtmlTextEditor
Imports System.Web.UI.WebControls
Imports System.Web.UI
Imports System.ComponentModel.Design
Imports itextsharp.text
Imports System.Math

Partial Public Class Frm_ClusterAnalysisResult
    Inherits Form

    Private Sub DataGridView3_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        Try
            Dim selnewfld As String = Nothing

            For ii As Integer = 0 To gRESelFld_ToDis.Count - 1

                selnewfld = selnewfld + "[" + gRESelFld_ToDis(ii).ToString + "],"

            Next

            selnewfld = selnewfld.TrimEnd(",")
            CelValue = DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(0).Value
            Try
                CelValue1 = DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(1).Value

            Catch ex As Exception
            End Try

            AddGroupByClauseForDrillDown(DataGridView3, DataGridView3.CurrentCell.RowIndex)
            gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1)

            Try
                Dim quotedCelValue As String = Replace(CelValue & "", "'", "''")
                Dim quotedCelValue1 As String = Replace(CelValue1 & "", "'", "''")
                Dim numericCelValue As String = NumericLiteral(CelValue)
                Dim numericCelValue1 As String = NumericLiteral(CelValue1)

                If Not Svr_sCAAT_Active Then
                    QryStr = Nothing
                    If gCFClusterOptions = "Details" Then
                        CelValue1 = DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(1).Value

                        If gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            QryStr = "Select " & selnewfld & ", 'C 3.1 to C 3.9' As Type From [" & tabname & "] where " & "  " & "[" & gReMinVal1 & "] = " & numericCelValue & " and " & "[" & gReFirstFld & "] = " & numericCelValue1 & "   " & gDGVcurrentValueGroupBy & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                        ElseIf gCFNum.Contains(gReFirstFld) = False And gCFNum.Contains(gReMinVal1) Then
                            QryStr = "Select " & selnewfld & ", 'C 3.1 to C 3.9' As Type From [" & tabname & "] where " & "  " & "[" & gReMinVal1 & "] = " & numericCelValue & " and " & "[" & gReFirstFld & "] = " & "'" & quotedCelValue1 & "'" & "   " & gDGVcurrentValueGroupBy & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                        ElseIf gCFNum.Contains(gReFirstFld) = True And gCFNum.Contains(gReMinVal1) = False Then
                            QryStr = "Select " & selnewfld & ", 'C 3.1 to C 3.9' As Type From [" & tabname & "] where " & "  " & "[" & gReMinVal1 & "] = " & "'" & quotedCelValue & "'" & " and " & "[" & gReFirstFld & "] = " & numericCelValue1 & "   " & gDGVcurrentValueGroupBy & "    " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                        Else
                            QryStr = "Select " & selnewfld & ", 'C 3.1 to C 3.9' As Type From [" & tabname & "] where " & "  " & "[" & gReMinVal1 & "] = " & "'" & quotedCelValue & "'" & " and " & "[" & gReFirstFld & "] = " & "'" & quotedCelValue1 & "'" & "   " & gDGVcurrentValueGroupBy & "    " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                        End If
                    ElseIf gCFClusterOptions = "Summary_FreeInterval" Then
                        If CelValue = "Upperbound" Then
                            QryStr = "Select " & selnewfld & " from [" & tabname & "] Where (" & gReFirstFld & " > " & Ary_Min & ") and (" & gReSecFld & " > " & Ary_Min1 & ")"
                        ElseIf CelValue = "Lowerbound" Then
                            QryStr = "Select " & selnewfld & " from [" & tabname & "] Where (" & gReFirstFld & " < " & Ary_Min & ") and (" & gReSecFld & " < " & Ary_Min1 & ")"
                        ElseIf CelValue = "OutOfRange" Then
                            QryStr = "Select " & selnewfld & " from [" & tabname & "] WHERE (" & gReFirstFld & " not between " & P_Re1 & " AND " & P_Re2 & ") and (" & gReFirstFld & " not between " & P_Re3 & " AND " & P_Re4 & ") And (" & gReFirstFld & " not between " & P_Re5 & " AND " & P_Re6 & ") and (" & gReFirstFld & " not between " & P_Re7 & " AND " & P_Re8 & ") And (" & gReFirstFld & " not between " & P_Re9 & " AND " & P_Re10 & ") and (" & gReFirstFld & " not between " & P_Re11 & " AND " & P_Re12 & ") And (" & gReFirstFld & " not between " & P_Re13 & " AND " & P_Re14 & ") and (" & gReFirstFld & " not between " & P_Re15 & " AND " & P_Re16 & ") And (" & gReFirstFld & " not between " & P_Re17 & " AND " & P_Re18 & ") And (" & gReSecFld & " not between " & S_Re1 & " AND " & S_Re2 & ") And (" & gReSecFld & " not between " & S_Re3 & " AND " & S_Re4 & ") And (" & gReSecFld & " not between " & S_Re5 & " AND " & S_Re6 & ") And (" & gReSecFld & " not between " & S_Re7 & " AND " & S_Re8 & ") And (" & gReSecFld & " not between " & S_Re9 & " AND " & S_Re10 & ") And (" & gReSecFld & " not between " & S_Re11 & " AND " & S_Re12 & ") And (" & gReSecFld & " not between " & S_Re13 & " AND " & S_Re14 & ") And (" & gReSecFld & " not between " & S_Re15 & " AND " & S_Re16 & ") And (" & gReSecFld & " not between " & S_Re17 & " AND " & S_Re18 & ")"
                        ElseIf CelValue = "C " & P_Re1 & " - " & P_Re2 & "" Then
                            QryStr = "Select " & selnewfld & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re1 & " AND " & P_Re2 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re3 & " - " & P_Re4 & "" Then
                            QryStr = "Select " & selnewfld & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re3 & " AND " & P_Re4 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re5 & " - " & P_Re6 & "" Then
                            QryStr = "Select " & selnewfld & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re5 & " AND " & P_Re6 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re7 & " - " & P_Re8 & "" Then
                            QryStr = "Select " & selnewfld & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re7 & " AND " & P_Re8 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re9 & " - " & P_Re10 & "" Then
                            QryStr = "Select " & selnewfld & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re9 & " AND " & P_Re10 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re11 & " - " & P_Re12 & "" Then
                            QryStr = "Select " & selnewfld & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re11 & " AND " & P_Re12 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re13 & " - " & P_Re14 & "" Then
                            QryStr = "Select " & selnewfld & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re13 & " AND " & P_Re14 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re15 & " - " & P_Re16 & "" Then
                            QryStr = "Select " & selnewfld & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re15 & " AND " & P_Re16 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"
                        ElseIf CelValue = "C " & P_Re17 & " - " & P_Re18 & "" Then
                            QryStr = "Select " & selnewfld & " from [" & tabname & "] where (" & gReFirstFld & " BETWEEN " & P_Re17 & " AND " & P_Re18 & ") and ((" & gReSecFld & " between " & S_Re1 & " and " & S_Re2 & ") or (" & gReSecFld & " between " & S_Re3 & " and " & S_Re4 & ") Or (" & gReSecFld & " between " & S_Re5 & " and " & S_Re6 & ") or (" & gReSecFld & " between " & S_Re7 & " and " & S_Re8 & ") or (" & gReSecFld & " between " & S_Re9 & " and " & S_Re10 & ") or (" & gReSecFld & " between " & S_Re11 & " and " & S_Re12 & ") or (" & gReSecFld & " between " & S_Re13 & " and " & S_Re14 & ") or (" & gReSecFld & " between " & S_Re15 & " and " & S_Re16 & ") or (" & gReSecFld & " between " & S_Re17 & " and " & S_Re18 & "))"

                        End If
                    Else

                        '-------------------for Numerical------------------------------------------------------------------------

                        If gCFNum.Contains(gReMinVal1) Then
                            If CelValue = "C 3.1" Then
                                QryStr = "Select " & selnewfld & ", 'C 3.1' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & numericCelValue1 & " and  " & gReFirstFld & " >= " & P_Re5 & " And " & gReFirstFld & " <= " & P_Re6 & " And ( " & "" & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & selnewfld & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 3.2" Then
                                QryStr = "Select " & selnewfld & ", 'C 3.2' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & numericCelValue1 & " and  " & gReFirstFld & " >= " & P_Re5 & " And " & gReFirstFld & " <= " & P_Re6 & " And ( " & "" & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & selnewfld & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 3.3" Then
                                QryStr = "Select " & selnewfld & ", 'C 3.3' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & numericCelValue1 & " and  " & gReFirstFld & " >= " & P_Re5 & " And " & gReFirstFld & " <= " & P_Re6 & " And ( " & "" & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & selnewfld & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 3.4" Then
                                QryStr = "Select " & selnewfld & ", 'C 3.4' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & numericCelValue1 & " and  " & gReFirstFld & " >= " & P_Re5 & " And " & gReFirstFld & " <= " & P_Re6 & " And ( " & "" & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & selnewfld & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 3.5" Then
                                QryStr = "Select " & selnewfld & ", 'C 3.5' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & numericCelValue1 & " and  " & gReFirstFld & " >= " & P_Re5 & " And " & gReFirstFld & " <= " & P_Re6 & " And ( " & "" & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & selnewfld & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 3.6" Then
                                QryStr = "Select " & selnewfld & ", 'C 3.6' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & numericCelValue1 & " and  " & gReFirstFld & " >= " & P_Re5 & " And " & gReFirstFld & " <= " & P_Re6 & " And ( " & "" & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & selnewfld & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 3.7" Then
                                QryStr = "Select " & selnewfld & ", 'C 3.7' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & numericCelValue1 & " and  " & gReFirstFld & " >= " & P_Re5 & " And " & gReFirstFld & " <= " & P_Re6 & " And ( " & "" & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & selnewfld & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 3.8" Then
                                QryStr = "Select " & selnewfld & ", 'C 3.8' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & numericCelValue1 & " and  " & gReFirstFld & " >= " & P_Re5 & " And " & gReFirstFld & " <= " & P_Re6 & " And ( " & "" & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & selnewfld & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 3.9" Then
                                QryStr = "Select " & selnewfld & ", 'C 3.9' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & numericCelValue1 & " and  " & gReFirstFld & " >= " & P_Re5 & " And " & gReFirstFld & " <= " & P_Re6 & " And ( " & "" & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & selnewfld & " Order By " & gReFirstFld & ""
                            End If


                        ElseIf gCFDate.Contains(gReMinVal1) = True Then
                            If CelValue = "C 3.1" Then
                                QryStr = "Select " & selnewfld & ", 'C 3.1' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & "CDATE(" & "'" & quotedCelValue1 & "'" & ")  and  " & gReFirstFld & " >= " & P_Re5 & " And " & gReFirstFld & " <= " & P_Re6 & " And ( " & "" & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & selnewfld & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 3.2" Then
                                QryStr = "Select " & selnewfld & ", 'C 3.2' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & "CDATE(" & "'" & quotedCelValue1 & "'" & ")  and  " & gReFirstFld & " >= " & P_Re5 & " And " & gReFirstFld & " <= " & P_Re6 & " And ( " & "" & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & selnewfld & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 3.3" Then
                                QryStr = "Select " & selnewfld & ", 'C 3.3' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & "CDATE(" & "'" & quotedCelValue1 & "'" & ")  and  " & gReFirstFld & " >= " & P_Re5 & " And " & gReFirstFld & " <= " & P_Re6 & " And ( " & "" & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & selnewfld & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 3.4" Then
                                QryStr = "Select " & selnewfld & ", 'C 3.4' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & "CDATE(" & "'" & quotedCelValue1 & "'" & ")  and  " & gReFirstFld & " >= " & P_Re5 & " And " & gReFirstFld & " <= " & P_Re6 & " And ( " & "" & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & selnewfld & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 3.5" Then
                                QryStr = "Select " & selnewfld & ", 'C 3.5' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & "CDATE(" & "'" & quotedCelValue1 & "'" & ")  and  " & gReFirstFld & " >= " & P_Re5 & " And " & gReFirstFld & " <= " & P_Re6 & " And ( " & "" & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & selnewfld & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 3.6" Then
                                QryStr = "Select " & selnewfld & ", 'C 3.6' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & "CDATE(" & "'" & quotedCelValue1 & "'" & ")  and  " & gReFirstFld & " >= " & P_Re5 & " And " & gReFirstFld & " <= " & P_Re6 & " And ( " & "" & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & selnewfld & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 3.7" Then
                                QryStr = "Select " & selnewfld & ", 'C 3.7' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & "CDATE(" & "'" & quotedCelValue1 & "'" & ")  and  " & gReFirstFld & " >= " & P_Re5 & " And " & gReFirstFld & " <= " & P_Re6 & " And ( " & "" & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & selnewfld & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 3.8" Then
                                QryStr = "Select " & selnewfld & ", 'C 3.8' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & "CDATE(" & "'" & quotedCelValue1 & "'" & ")  and  " & gReFirstFld & " >= " & P_Re5 & " And " & gReFirstFld & " <= " & P_Re6 & " And ( " & "" & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & selnewfld & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 3.9" Then
                                QryStr = "Select " & selnewfld & ", 'C 3.9' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & "CDATE(" & "'" & quotedCelValue1 & "'" & ")  and  " & gReFirstFld & " >= " & P_Re5 & " And " & gReFirstFld & " <= " & P_Re6 & " And ( " & "" & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & selnewfld & " Order By " & gReFirstFld & ""
                            End If

                        Else
                            If CelValue = "C 3.1" Then
                                QryStr = "Select " & selnewfld & ", 'C 3.1' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & "'" & quotedCelValue1 & "'" & " and " & gReFirstFld & " >= " & P_Re5 & " And " & gReFirstFld & " <= " & P_Re6 & " And ( " & "" & gReSecFld & " >= " & S_Re1 & " And " & gReSecFld & " <= " & S_Re2 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & selnewfld & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 3.2" Then
                                QryStr = "Select " & selnewfld & ", 'C 3.2' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & "'" & quotedCelValue1 & "'" & " and " & gReFirstFld & " >= " & P_Re5 & " And " & gReFirstFld & " <= " & P_Re6 & " And ( " & "" & gReSecFld & " >= " & S_Re3 & " And " & gReSecFld & " <= " & S_Re4 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & selnewfld & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 3.3" Then
                                QryStr = "Select " & selnewfld & ", 'C 3.3' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & "'" & quotedCelValue1 & "'" & " and " & gReFirstFld & " >= " & P_Re5 & " And " & gReFirstFld & " <= " & P_Re6 & " And ( " & "" & gReSecFld & " >= " & S_Re5 & " And " & gReSecFld & " <= " & S_Re6 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & selnewfld & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 3.4" Then
                                QryStr = "Select " & selnewfld & ", 'C 3.4' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & "'" & quotedCelValue1 & "'" & " and " & gReFirstFld & " >= " & P_Re5 & " And " & gReFirstFld & " <= " & P_Re6 & " And ( " & "" & gReSecFld & " >= " & S_Re7 & " And " & gReSecFld & " <= " & S_Re8 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & selnewfld & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 3.5" Then
                                QryStr = "Select " & selnewfld & ", 'C 3.5' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & "'" & quotedCelValue1 & "'" & " and " & gReFirstFld & " >= " & P_Re5 & " And " & gReFirstFld & " <= " & P_Re6 & " And ( " & "" & gReSecFld & " >= " & S_Re9 & " And " & gReSecFld & " <= " & S_Re10 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & selnewfld & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 3.6" Then
                                QryStr = "Select " & selnewfld & ", 'C 3.6' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & "'" & quotedCelValue1 & "'" & " and " & gReFirstFld & " >= " & P_Re5 & " And " & gReFirstFld & " <= " & P_Re6 & " And ( " & "" & gReSecFld & " >= " & S_Re11 & " And " & gReSecFld & " <= " & S_Re12 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & selnewfld & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 3.7" Then
                                QryStr = "Select " & selnewfld & ", 'C 3.7' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & "'" & quotedCelValue1 & "'" & " and " & gReFirstFld & " >= " & P_Re5 & " And " & gReFirstFld & " <= " & P_Re6 & " And ( " & "" & gReSecFld & " >= " & S_Re13 & " And " & gReSecFld & " <= " & S_Re14 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & selnewfld & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 3.8" Then
                                QryStr = "Select " & selnewfld & ", 'C 3.8' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & "'" & quotedCelValue1 & "'" & " and " & gReFirstFld & " >= " & P_Re5 & " And " & gReFirstFld & " <= " & P_Re6 & " And ( " & "" & gReSecFld & " >= " & S_Re15 & " And " & gReSecFld & " <= " & S_Re16 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & selnewfld & " Order By " & gReFirstFld & ""

                            ElseIf CelValue = "C 3.9" Then
                                QryStr = "Select " & selnewfld & ", 'C 3.9' As C_Identifier From [" & tabname & "] where " & gReMinVal1 & " = " & "'" & quotedCelValue1 & "'" & " and " & gReFirstFld & " >= " & P_Re5 & " And " & gReFirstFld & " <= " & P_Re6 & " And ( " & "" & gReSecFld & " >= " & S_Re17 & " And " & gReSecFld & " <= " & S_Re18 & ")  " & gDGVcurrentValueGroupBy & "  Group By [" & gReMinVal1 & "]," & selnewfld & " Order By " & gReFirstFld & ""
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

    Private Function NumericLiteral(value As Object) As String
        Dim text As String = Convert.ToString(value, System.Globalization.CultureInfo.CurrentCulture)
        Dim number As Decimal
        If Decimal.TryParse(text, System.Globalization.NumberStyles.Float Or System.Globalization.NumberStyles.AllowThousands, System.Globalization.CultureInfo.CurrentCulture, number) Then
            Return number.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If
        Dim approx As Double
        If Double.TryParse(text, System.Globalization.NumberStyles.Float Or System.Globalization.NumberStyles.AllowThousands, System.Globalization.CultureInfo.CurrentCulture, approx) AndAlso Not Double.IsNaN(approx) AndAlso Not Double.IsInfinity(approx) Then
            Return approx.ToString("R", System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return "Null"
    End Function

End Class
