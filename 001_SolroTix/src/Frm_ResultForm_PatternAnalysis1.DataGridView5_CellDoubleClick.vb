Option Compare Text
Partial Public Class Frm_ResultForm_PatternAnalysis1
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView5_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView5.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            If gCFPatternOptions = "Details" Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

        Catch ex As Exception

        End Try
        Try
            Dim FldStr As String = Nothing
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                FldStr = FldStr & "[" & gRESelFld_ToDis(i).ToString & "],"
            Next
            FldStr = FldStr.TrimEnd(",")
            CelValue = DataGridView5.Rows(DataGridView5.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = DataGridView5.Rows(DataGridView5.CurrentCell.RowIndex).Cells(1).Value

            If DisplayType = "Summary" Then
                If CelValue1.ToString = Nothing Then
                    QryStr = "Select " & FldStr & " " _
                        & "from [" & tabname & "] " _
                        & "WHERE [" & gReFirstFld & "] is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                Else
                    If gCFNum.Contains(gReFirstFld) Then
                        If CelValue = "Q1" Then
                            QryStr = "Select " & FldStr & " " _
                                & "from [" & tabname & "] " _
                                & "WHERE [" & gReFirstFld & "]=" & CelValue1 & " " & Cond_Quadrant1 & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "

                        ElseIf CelValue = "Q2" Then
                            QryStr = "Select " & FldStr & " " _
                                & "from [" & tabname & "] " _
                                & "WHERE [" & gReFirstFld & "]=" & CelValue1 & " " & Cond_Quadrant2 & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "Q3" Then
                            QryStr = "Select " & FldStr & " " _
                                & "from [" & tabname & "] " _
                                & "WHERE [" & gReFirstFld & "]=" & CelValue1 & " " & Cond_Quadrant3 & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "Q4" Then
                            QryStr = "Select " & FldStr & " " _
                                & "from [" & tabname & "] " _
                                & "WHERE [" & gReFirstFld & "]=" & CelValue1 & " " & Cond_Quadrant4 & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        End If
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        If CelValue = "Q1" Then
                            QryStr = "Select " & FldStr & " " _
                            & "from [" & tabname & "] " _
                            & "WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlTextLiteral(CelValue1) & "','dd/MM/yyyy') " & Cond_Quadrant1 & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "Q2" Then
                            QryStr = "Select " & FldStr & " " _
                               & "from [" & tabname & "] " _
                               & "WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlTextLiteral(CelValue1) & "','dd/MM/yyyy') " & Cond_Quadrant2 & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "Q3" Then
                            QryStr = "Select " & FldStr & " " _
                               & "from [" & tabname & "] " _
                               & "WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlTextLiteral(CelValue1) & "','dd/MM/yyyy') " & Cond_Quadrant3 & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "Q4" Then
                            QryStr = "Select " & FldStr & " " _
                              & "from [" & tabname & "] " _
                              & "WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlTextLiteral(CelValue1) & "','dd/MM/yyyy') " & Cond_Quadrant4 & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        End If
                    Else
                        If CelValue = "Q1" Then
                            QryStr = "Select " & FldStr & " " _
                            & "from [" & tabname & "] " _
                            & "WHERE [" & gReFirstFld & "]='" & SqlTextLiteral(CelValue1) & "' " & Cond_Quadrant1 & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "Q2" Then
                            QryStr = "Select " & FldStr & " " _
                             & "from [" & tabname & "] " _
                             & "WHERE [" & gReFirstFld & "]='" & SqlTextLiteral(CelValue1) & "' " & Cond_Quadrant2 & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "Q3" Then
                            QryStr = "Select " & FldStr & " " _
                             & "from [" & tabname & "] " _
                             & "WHERE [" & gReFirstFld & "]='" & SqlTextLiteral(CelValue1) & "' " & Cond_Quadrant3 & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "Q4" Then
                            QryStr = "Select " & FldStr & " " _
                             & "from [" & tabname & "] " _
                             & "WHERE [" & gReFirstFld & "]='" & SqlTextLiteral(CelValue1) & "' " & Cond_Quadrant4 & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        End If

                    End If
                End If
            ElseIf DisplayType = "Details" Then
                If CelValue1.ToString = Nothing Then
                    QryStr = "Select " & FldStr & " " _
                        & "from [" & tabname & "] " _
                        & "WHERE [" & gReFirstFld & "] is Null and [" & gReSecFld & "] is Null " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                Else
                    If gCFNum.Contains(gReFirstFld) Then
                        QryStr = "Select " & FldStr & " " _
                            & "from [" & tabname & "] " _
                            & "WHERE [" & gReFirstFld & "]=" & CelValue1 & " and [" & gReSecFld & "]=" & NumericLiteral(DataGridView5.Rows(DataGridView5.CurrentCell.RowIndex).Cells(2).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        QryStr = "Select " & FldStr & " " _
                        & "from [" & tabname & "] " _
                        & "WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlTextLiteral(CelValue1) & "','dd/MM/yyyy') and [" & gReSecFld & "]=" & NumericLiteral(DataGridView5.Rows(DataGridView5.CurrentCell.RowIndex).Cells(2).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        QryStr = "Select " & FldStr & " " _
                             & "from [" & tabname & "] " _
                             & "WHERE [" & gReFirstFld & "]='" & SqlTextLiteral(CelValue1) & "' and [" & gReSecFld & "]=" & NumericLiteral(DataGridView5.Rows(DataGridView5.CurrentCell.RowIndex).Cells(2).Value) & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    End If
                End If
            Else
                If CelValue1.ToString = Nothing Then
                    QryStr = "Select " & FldStr & " " _
                      & "from [" & tabname & "] " _
                      & "WHERE [" & gReFirstFld & "] is Null" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                Else
                    If gCFNum.Contains(gReFirstFld) Then
                        If CelValue = "Q1" Then
                            QryStr = "Select " & FldStr & " " _
                                & "from [" & tabname & "] " _
                                & "WHERE [" & gReFirstFld & "]=" & CelValue1 & " " & Cond_Quadrant1 & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "Q2" Then
                            QryStr = "Select " & FldStr & " " _
                                & "from [" & tabname & "] " _
                                & "WHERE [" & gReFirstFld & "]=" & CelValue1 & " " & Cond_Quadrant2 & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "Q3" Then
                            QryStr = "Select " & FldStr & " " _
                                & "from [" & tabname & "] " _
                                & "WHERE [" & gReFirstFld & "]=" & CelValue1 & " " & Cond_Quadrant3 & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "Q4" Then
                            QryStr = "Select " & FldStr & " " _
                                & "from [" & tabname & "] " _
                                & "WHERE [" & gReFirstFld & "]=" & CelValue1 & " " & Cond_Quadrant4 & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        End If
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        If CelValue = "Q1" Then
                            QryStr = "Select " & FldStr & " " _
                            & "from [" & tabname & "] " _
                            & "WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlTextLiteral(CelValue1) & "','dd/MM/yyyy') " & Cond_Quadrant1 & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "Q2" Then
                            QryStr = "Select " & FldStr & " " _
                               & "from [" & tabname & "] " _
                               & "WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlTextLiteral(CelValue1) & "','dd/MM/yyyy') " & Cond_Quadrant2 & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "Q3" Then
                            QryStr = "Select " & FldStr & " " _
                               & "from [" & tabname & "] " _
                               & "WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlTextLiteral(CelValue1) & "','dd/MM/yyyy') " & Cond_Quadrant3 & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "Q4" Then
                            QryStr = "Select " & FldStr & " " _
                              & "from [" & tabname & "] " _
                              & "WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlTextLiteral(CelValue1) & "','dd/MM/yyyy') " & Cond_Quadrant4 & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        End If
                    Else
                        If CelValue = "Q1" Then
                            QryStr = "Select " & FldStr & " " _
                            & "from [" & tabname & "] " _
                            & "WHERE [" & gReFirstFld & "]='" & SqlTextLiteral(CelValue1) & "' " & Cond_Quadrant1 & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "Q2" Then
                            QryStr = "Select " & FldStr & " " _
                             & "from [" & tabname & "] " _
                             & "WHERE [" & gReFirstFld & "]='" & SqlTextLiteral(CelValue1) & "' " & Cond_Quadrant2 & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "Q3" Then
                            QryStr = "Select " & FldStr & " " _
                             & "from [" & tabname & "] " _
                             & "WHERE [" & gReFirstFld & "]='" & SqlTextLiteral(CelValue1) & "' " & Cond_Quadrant3 & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf CelValue = "Q4" Then
                            QryStr = "Select " & FldStr & " " _
                             & "from [" & tabname & "] " _
                             & "WHERE [" & gReFirstFld & "]='" & SqlTextLiteral(CelValue1) & "' " & Cond_Quadrant4 & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        End If

                    End If
                End If
            End If

            Me.DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Shared Function SqlTextLiteral(value As Object) As String
        If value Is Nothing Then Return String.Empty
        Return value.ToString().Replace("'", "''")
    End Function
End Class
