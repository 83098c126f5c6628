Option Compare Text

Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Management
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Excel
Imports WINCER_Tab.CustomTabControlDemo
Imports itextsharp

Partial Public Class Frm_PercAnalysisResult
    Inherits System.Windows.Forms.Form

    Private Shared Function SqlNumericLiteral(value As Object) As String
        Dim text As String = Convert.ToString(value)
        Dim number As Double
        If Double.TryParse(text, Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture, number) Then
            Return number.ToString("R", Globalization.CultureInfo.InvariantCulture)
        End If
        Return "'" & Replace(text, "'", "''") & "'"
    End Function

    Private Sub DataGridView7_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        Try

            Dim gReSelFldForQuery As String = Nothing
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                gReSelFldForQuery = gReSelFldForQuery & "[" & gRESelFld_ToDis(i).ToString & "],"
            Next
            gReSelFldForQuery = gReSelFldForQuery.TrimEnd(",")

            CelValue = DataGridView7.Rows(DataGridView7.CurrentCell.RowIndex).Cells(0).Value
            AddGroupByClauseForDrillDown(DataGridView7, DataGridView7.CurrentCell.RowIndex)
            Dim celValueSql As String = Replace(Convert.ToString(CelValue), "'", "''")

            gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1)

            If Svr_sCAAT_Active = False Then

                If DisplayType = "Summary" Then

                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & gReSelFldForQuery & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null " & gDGVcurrentValueGroupBy & " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                    Else
                        If gCFNum.Contains(gReFirstFld) Then 'Numeric Field
                            QryStr = "Select " & gReSelFldForQuery & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & SqlNumericLiteral(CelValue) & " " + gDGVcurrentValueGroupBy + " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                        ElseIf gCFDate.Contains(gReFirstFld) Then 'Date Field
                            QryStr = "Select " & gReSelFldForQuery & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & celValueSql & "','dd/MM/yyyy') " + gDGVcurrentValueGroupBy + " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                        Else 'Alpha-Numeric Field
                            QryStr = "Select " & gReSelFldForQuery & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & celValueSql & "' " + gDGVcurrentValueGroupBy + " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                        End If

                    End If

                ElseIf DisplayType = "Details" Then

                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & gReSelFldForQuery & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null and " & SecondFieldCondition(DataGridView7.Rows(DataGridView7.CurrentCell.RowIndex).Cells(1).Value) & " " + gDGVcurrentValueGroupBy + " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                    Else
                        If gCFNum.Contains(gReFirstFld) Then 'Numeric Field
                            QryStr = "Select " & gReSelFldForQuery & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & SqlNumericLiteral(CelValue) & " and " & SecondFieldCondition(DataGridView7.Rows(DataGridView7.CurrentCell.RowIndex).Cells(1).Value) & " " + gDGVcurrentValueGroupBy + " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "

                        ElseIf gCFDate.Contains(gReFirstFld) Then 'Date Field
                            QryStr = "Select " & gReSelFldForQuery & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & celValueSql & "','dd/MM/yyyy') and " & SecondFieldCondition(DataGridView7.Rows(DataGridView7.CurrentCell.RowIndex).Cells(1).Value) & " " + gDGVcurrentValueGroupBy + " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                        Else 'Alpha-Numeric Field
                            QryStr = "Select " & gReSelFldForQuery & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & celValueSql & "' and " & SecondFieldCondition(DataGridView7.Rows(DataGridView7.CurrentCell.RowIndex).Cells(1).Value) & " " + gDGVcurrentValueGroupBy + " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "

                        End If
                    End If

                End If

            Else

                If CelValue.ToString = Nothing Then
                    QryStr = "Select " & gReSelFldForQuery & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null " & gDGVcurrentValueGroupBy & " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                Else
                    If gCFNum.Contains(gReFirstFld) Then 'Numeric Field
                        QryStr = "Select " & gReSelFldForQuery & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & SqlNumericLiteral(CelValue) & " " + gDGVcurrentValueGroupBy + " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                    ElseIf gCFDate.Contains(gReFirstFld) Then 'Date Field
                        QryStr = "Select " & gReSelFldForQuery & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & celValueSql & "','dd/MM/yyyy') " + gDGVcurrentValueGroupBy + " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                    Else 'Alpha-Numeric Field
                        QryStr = "Select " & gReSelFldForQuery & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & celValueSql & "' " + gDGVcurrentValueGroupBy + " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                    End If
                End If

            End If


            DrillDownResult(QryStr)

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub DataGridView8_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        Try
            Dim gReSelFldForQuery As String = Nothing
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                gReSelFldForQuery = gReSelFldForQuery & "[" & gRESelFld_ToDis(i).ToString & "],"
            Next
            gReSelFldForQuery = gReSelFldForQuery.TrimEnd(",")

            CelValue = DataGridView8.Rows(DataGridView8.CurrentCell.RowIndex).Cells(0).Value
            AddGroupByClauseForDrillDown(DataGridView8, DataGridView8.CurrentCell.RowIndex)
            Dim celValueSql As String = Replace(Convert.ToString(CelValue), "'", "''")


            gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1)

            If Svr_sCAAT_Active = False Then

                If DisplayType = "Summary" Then

                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & gReSelFldForQuery & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null " & gDGVcurrentValueGroupBy & " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                    Else
                        If gCFNum.Contains(gReFirstFld) Then 'Numeric Field
                            QryStr = "Select " & gReSelFldForQuery & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & SqlNumericLiteral(CelValue) & " " + gDGVcurrentValueGroupBy + " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                        ElseIf gCFDate.Contains(gReFirstFld) Then 'Date Field
                            QryStr = "Select " & gReSelFldForQuery & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & celValueSql & "','dd/MM/yyyy') " + gDGVcurrentValueGroupBy + " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                        Else 'Alpha-Numeric Field
                            QryStr = "Select " & gReSelFldForQuery & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & celValueSql & "' " + gDGVcurrentValueGroupBy + " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                        End If

                    End If

                ElseIf DisplayType = "Details" Then

                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & gReSelFldForQuery & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null and " & SecondFieldCondition(DataGridView8.Rows(DataGridView8.CurrentCell.RowIndex).Cells(1).Value) & " " + gDGVcurrentValueGroupBy + " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "

                    Else
                        If gCFNum.Contains(gReFirstFld) Then 'Numeric Field
                            QryStr = "Select " & gReSelFldForQuery & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & SqlNumericLiteral(CelValue) & " and " & SecondFieldCondition(DataGridView8.Rows(DataGridView8.CurrentCell.RowIndex).Cells(1).Value) & " " + gDGVcurrentValueGroupBy + " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                        ElseIf gCFDate.Contains(gReFirstFld) Then 'Date Field
                            QryStr = "Select " & gReSelFldForQuery & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & celValueSql & "','dd/MM/yyyy') and " & SecondFieldCondition(DataGridView8.Rows(DataGridView8.CurrentCell.RowIndex).Cells(1).Value) & " " + gDGVcurrentValueGroupBy + " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                        Else 'Alpha-Numeric Field
                            QryStr = "Select " & gReSelFldForQuery & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & celValueSql & "' and " & SecondFieldCondition(DataGridView8.Rows(DataGridView8.CurrentCell.RowIndex).Cells(1).Value) & " " + gDGVcurrentValueGroupBy + " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                        End If
                    End If

                End If

            Else

                If CelValue.ToString = Nothing Then
                    QryStr = "Select " & gReSelFldForQuery & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null " & gDGVcurrentValueGroupBy & " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                Else
                    If gCFNum.Contains(gReFirstFld) Then 'Numeric Field
                        QryStr = "Select " & gReSelFldForQuery & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & SqlNumericLiteral(CelValue) & " " + gDGVcurrentValueGroupBy + " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                    ElseIf gCFDate.Contains(gReFirstFld) Then 'Date Field
                        QryStr = "Select " & gReSelFldForQuery & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & celValueSql & "','dd/MM/yyyy') " + gDGVcurrentValueGroupBy + " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                    Else 'Alpha-Numeric Field
                        QryStr = "Select " & gReSelFldForQuery & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & celValueSql & "' " + gDGVcurrentValueGroupBy + " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                    End If
                End If

            End If

            DrillDownResult(QryStr)

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
