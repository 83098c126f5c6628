Option Compare Text

Partial Public Class Frm_PercAnalysisResult
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView5_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        Try

        Catch ex As Exception

        End Try
        Try
            Dim FldToDis As String = Nothing
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                FldToDis = FldToDis & "[" & gRESelFld_ToDis.Item(i).ToString & "],"
            Next
            FldToDis = FldToDis.TrimEnd(",")

            CelValue = DataGridView5.Rows(DataGridView5.CurrentCell.RowIndex).Cells(0).Value
            AddGroupByClauseForDrillDown(Me.DataGridView5, Me.DataGridView5.CurrentCell.RowIndex)

            gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1, CompareMethod.Text)

            If Svr_sCAAT_Active = False Then

                If DisplayType = "Summary" Then
                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & FldToDis & " from [" & tabname & "]" & " WHERE [" & gReFirstFld & "] is Null " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                    Else
                        If gCFNum.Contains(gReFirstFld) Then
                            QryStr = "Select " & FldToDis & " from [" & tabname & "]" & " WHERE [" & gReFirstFld & "]=" & SqlLiteral(CelValue) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        ElseIf gCFDate.Contains(gReFirstFld) Then
                            QryStr = "Select " & FldToDis & " from [" & tabname & "]" & " WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CStr(CelValue), "'", "''") & "','dd/MM/yyyy') " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        Else
                            QryStr = "Select " & FldToDis & " from [" & tabname & "]" & " WHERE [" & gReFirstFld & "]='" & Replace(CStr(CelValue), "'", "''") & "' " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        End If
                    End If
                ElseIf DisplayType = "Details" Then
                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & FldToDis & " from [" & tabname & "]" & " WHERE [" & gReFirstFld & "] is Null and " & SecondFieldCondition(Me.DataGridView5.Rows(Me.DataGridView5.CurrentCell.RowIndex).Cells(1).Value) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                    Else
                        If gCFNum.Contains(gReFirstFld) Then
                            QryStr = "Select " & FldToDis & " from [" & tabname & "]" & " WHERE [" & gReFirstFld & "]=" & SqlLiteral(CelValue) & " and " & SecondFieldCondition(Me.DataGridView5.Rows(Me.DataGridView5.CurrentCell.RowIndex).Cells(1).Value) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        ElseIf gCFDate.Contains(gReFirstFld) Then
                            QryStr = "Select " & FldToDis & " from [" & tabname & "]" & " WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CStr(CelValue), "'", "''") & "','dd/MM/yyyy') and " & SecondFieldCondition(Me.DataGridView5.Rows(Me.DataGridView5.CurrentCell.RowIndex).Cells(1).Value) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        Else
                            QryStr = "Select " & FldToDis & " from [" & tabname & "]" & " WHERE [" & gReFirstFld & "]='" & Replace(CStr(CelValue), "'", "''") & "' and " & SecondFieldCondition(Me.DataGridView5.Rows(Me.DataGridView5.CurrentCell.RowIndex).Cells(1).Value) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        End If
                    End If
                Else

                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & FldToDis & " from [" & tabname & "]" & " WHERE [" & gReFirstFld & "] is Null " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                    Else
                        If gCFNum.Contains(gReFirstFld) Then
                            QryStr = "Select " & FldToDis & " from [" & tabname & "]" & " WHERE [" & gReFirstFld & "]=" & SqlLiteral(CelValue) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        ElseIf gCFDate.Contains(gReFirstFld) Then
                            QryStr = "Select " & FldToDis & " from [" & tabname & "]" & " WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CStr(CelValue), "'", "''") & "','dd/MM/yyyy') " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        Else
                            QryStr = "Select " & FldToDis & " from [" & tabname & "]" & " WHERE [" & gReFirstFld & "]='" & Replace(CStr(CelValue), "'", "''") & "' " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        End If
                    End If

                End If

            End If
            DrillDownResult(QryStr)

            Exit Sub

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub DataGridView6_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        Try

        Catch ex As Exception

        End Try
        Try
            Dim FldToDis As String = Nothing
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                FldToDis = FldToDis & "[" & gRESelFld_ToDis.Item(i).ToString & "],"
            Next
            FldToDis = FldToDis.TrimEnd(",")


            CelValue = DataGridView6.Rows(DataGridView6.CurrentCell.RowIndex).Cells(0).Value
            AddGroupByClauseForDrillDown(Me.DataGridView6, Me.DataGridView6.CurrentCell.RowIndex)

            gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1, CompareMethod.Text)

            If Svr_sCAAT_Active = False Then

                If DisplayType = "Summary" Then
                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & FldToDis & " from [" & tabname & "]" & " WHERE [" & gReFirstFld & "] is Null " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                    Else
                        If gCFNum.Contains(gReFirstFld) Then
                            QryStr = "Select " & FldToDis & " from [" & tabname & "]" & " WHERE [" & gReFirstFld & "]=" & SqlLiteral(CelValue) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        ElseIf gCFDate.Contains(gReFirstFld) Then
                            QryStr = "Select " & FldToDis & " from [" & tabname & "]" & " WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CStr(CelValue), "'", "''") & "','dd/MM/yyyy') " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        Else
                            QryStr = "Select " & FldToDis & " from [" & tabname & "]" & " WHERE [" & gReFirstFld & "]='" & Replace(CStr(CelValue), "'", "''") & "' " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        End If
                    End If
                ElseIf DisplayType = "Details" Then
                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & FldToDis & " from [" & tabname & "]" & " WHERE [" & gReFirstFld & "] is Null and " & SecondFieldCondition(Me.DataGridView6.Rows(Me.DataGridView6.CurrentCell.RowIndex).Cells(1).Value) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                    Else

                        If gCFNum.Contains(gReFirstFld) Then
                            QryStr = "Select " & FldToDis & " from [" & tabname & "]" & " WHERE [" & gReFirstFld & "]=" & SqlLiteral(CelValue) & " and " & SecondFieldCondition(Me.DataGridView6.Rows(Me.DataGridView6.CurrentCell.RowIndex).Cells(1).Value) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        ElseIf gCFDate.Contains(gReFirstFld) Then
                            QryStr = "Select " & FldToDis & " from [" & tabname & "]" & " WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CStr(CelValue), "'", "''") & "','dd/MM/yyyy') and " & SecondFieldCondition(Me.DataGridView6.Rows(Me.DataGridView6.CurrentCell.RowIndex).Cells(1).Value) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        Else
                            QryStr = "Select " & FldToDis & " from [" & tabname & "]" & " WHERE [" & gReFirstFld & "]='" & Replace(CStr(CelValue), "'", "''") & "' and " & SecondFieldCondition(Me.DataGridView6.Rows(Me.DataGridView6.CurrentCell.RowIndex).Cells(1).Value) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        End If
                    End If
                Else

                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & FldToDis & " from [" & tabname & "]" & " WHERE [" & gReFirstFld & "] is Null " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                    Else
                        If gCFNum.Contains(gReFirstFld) Then
                            QryStr = "Select " & FldToDis & " from [" & tabname & "]" & " WHERE [" & gReFirstFld & "]=" & SqlLiteral(CelValue) & " " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        ElseIf gCFDate.Contains(gReFirstFld) Then
                            QryStr = "Select " & FldToDis & " from [" & tabname & "]" & " WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CStr(CelValue), "'", "''") & "','dd/MM/yyyy') " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        Else
                            QryStr = "Select " & FldToDis & " from [" & tabname & "]" & " WHERE [" & gReFirstFld & "]='" & Replace(CStr(CelValue), "'", "''") & "' " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        End If
                    End If

                End If

            End If
            DrillDownResult(QryStr)

            Exit Sub

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Function SqlLiteral(value As Object) As String
        Dim text As String = Convert.ToString(value)
        If IsNumeric(value) Then Return CDbl(value).ToString("R", Globalization.CultureInfo.InvariantCulture)
        Return "'" & Replace(text, "'", "''") & "'"
    End Function

End Class
