Option Compare Text


Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports Microsoft.Office.Interop.Excel
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.ComponentModel.Design.ObjectSelectorEditor
Imports System.Data.Sql


Partial Public Class Frm_PercAnalysisResult
    Inherits System.Windows.Forms.Form

#Region "2. Analysis - Compare Field"
#Region "3. Auxilary Sort/Summation/Gap Analysis"

#Region "7. Percentage Analysis Functions"

#Region "8. Drill Down"
    Private Sub DataGridView3_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        Try
        Catch EX As Exception
        End Try
        Try
            Dim ColList$ = Nothing
            For i = 0 To gRESelFld_ToDis.Count - 1
                ColList = ColList & "[" & gRESelFld_ToDis(i).ToString & "],"
            Next i
            ColList = ColList.TrimEnd(",")
            CelValue = DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(0).Value

            AddGroupByClauseForDrillDown(DataGridView3, DataGridView3.CurrentCell.RowIndex)
            gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1)

            If Svr_sCAAT_Active = False Then
                If DisplayType = "Summary" Then
                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & ColList & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        If gCFNum.Contains(gReFirstFld) Then
                            QryStr = "Select " & ColList & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & NumericLiteral(CelValue) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) Then
                            QryStr = "Select " & ColList & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue.ToString, "'", "''") & "','dd/MM/yyyy') " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            QryStr = "Select " & ColList & " from " & "[" & tabname & "]" & " WHERE [" & gReFirstFld & "]='" & Replace(CelValue.ToString, "'", "''") & "' " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        End If
                    End If
                ElseIf DisplayType = "Details" Then
                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & ColList & " from [" & tabname & "]" & " WHERE [" & gReFirstFld & "] is Null" & " and " & SecondFieldCondition(DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(1).Value) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        If gCFNum.Contains(gReFirstFld) Then
                            QryStr = "Select " & ColList & " from [" & tabname & "]" & " WHERE [" & gReFirstFld & "]=" & NumericLiteral(CelValue) & " and " & SecondFieldCondition(DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(1).Value) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) Then
                            QryStr = "Select " & ColList & " from [" & tabname & "]" & " WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue.ToString, "'", "''") & "','dd/MM/yyyy') and " & SecondFieldCondition(DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(1).Value) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            QryStr = "Select " & ColList & " from " & "[" & tabname & "]" & " WHERE [" & gReFirstFld & "]='" & Replace(CelValue.ToString, "'", "''") & "' and " & SecondFieldCondition(DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(1).Value) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        End If
                    End If
                Else
                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & ColList & " from " & "[" & tabname & "]" & " WHERE [" & gReFirstFld & "] is Null " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        If gCFNum.Contains(gReFirstFld) Then
                            QryStr = "Select " & ColList & " from " & "[" & tabname & "]" & " WHERE [" & gReFirstFld & "]=" & NumericLiteral(CelValue) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) Then
                            QryStr = "Select " & ColList & " from " & "[" & tabname & "]" & " WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue.ToString, "'", "''") & "','dd/MM/yyyy') " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            QryStr = "Select " & ColList & " from " & "[" & tabname & "]" & " WHERE [" & gReFirstFld & "]='" & Replace(CelValue.ToString, "'", "''") & "' " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        End If
                    End If
                End If
            End If

            DrillDownResult(QryStr)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub DataGridView4_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        Try
        Catch EX As Exception
        End Try
        Try
            Dim ColList$ = Nothing
            For i = 0 To gRESelFld_ToDis.Count - 1
                ColList = ColList & "[" & gRESelFld_ToDis(i).ToString & "],"
            Next i
            ColList = ColList.TrimEnd(",")
            CelValue = DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(0).Value
            AddGroupByClauseForDrillDown(DataGridView4, DataGridView4.CurrentCell.RowIndex)
            gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1)

            If Svr_sCAAT_Active = False Then
                If DisplayType = "Summary" Then
                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & ColList & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        If gCFNum.Contains(gReFirstFld) Then
                            QryStr = "Select " & ColList & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & NumericLiteral(CelValue) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) Then
                            QryStr = "Select " & ColList & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue.ToString, "'", "''") & "','dd/MM/yyyy') " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            QryStr = "Select " & ColList & " from " & "[" & tabname & "]" & " WHERE [" & gReFirstFld & "]='" & Replace(CelValue.ToString, "'", "''") & "' " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        End If
                    End If
                ElseIf DisplayType = "Details" Then
                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & ColList & " from [" & tabname & "]" & " WHERE [" & gReFirstFld & "] is Null" & " and " & SecondFieldCondition(DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(1).Value) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        If gCFNum.Contains(gReFirstFld) Then
                            QryStr = "Select " & ColList & " from [" & tabname & "]" & " WHERE [" & gReFirstFld & "]=" & NumericLiteral(CelValue) & " and " & SecondFieldCondition(DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(1).Value) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) Then
                            QryStr = "Select " & ColList & " from [" & tabname & "]" & " WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue.ToString, "'", "''") & "','dd/MM/yyyy') and " & SecondFieldCondition(DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(1).Value) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            QryStr = "Select " & ColList & " from " & "[" & tabname & "]" & " WHERE [" & gReFirstFld & "]='" & Replace(CelValue.ToString, "'", "''") & "' and " & SecondFieldCondition(DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(1).Value) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        End If
                    End If
                Else
                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & ColList & " from " & "[" & tabname & "]" & " WHERE [" & gReFirstFld & "] is Null " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        If gCFNum.Contains(gReFirstFld) Then
                            QryStr = "Select " & ColList & " from " & "[" & tabname & "]" & " WHERE [" & gReFirstFld & "]=" & NumericLiteral(CelValue) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) Then
                            QryStr = "Select " & ColList & " from " & "[" & tabname & "]" & " WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue.ToString, "'", "''") & "','dd/MM/yyyy') " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            QryStr = "Select " & ColList & " from " & "[" & tabname & "]" & " WHERE [" & gReFirstFld & "]='" & Replace(CelValue.ToString, "'", "''") & "' " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        End If
                    End If
                End If
            End If

            DrillDownResult(QryStr)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Shared Function NumericLiteral(value As Object) As String
        Dim text As String = Convert.ToString(value)
        Dim decValue As Decimal
        If Decimal.TryParse(text, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.CurrentCulture, decValue) Then
            Return decValue.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If
        Dim dblValue As Double
        If Double.TryParse(text, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.CurrentCulture, dblValue) Then
            Return dblValue.ToString("R", System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return "'" & Replace(text, "'", "''") & "'"
    End Function
#End Region
#End Region
#End Region
#End Region

End Class
