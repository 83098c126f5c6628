Option Compare Text

Partial Public Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView10_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView10.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
        Catch ex As Exception

        End Try
        Try
            Dim C_lst As String = Nothing
            For I As Integer = 0 To gRESelFld_ToDis.Count - 1
                C_lst = C_lst & "[" & gRESelFld_ToDis(I).ToString & "],"
            Next
            C_lst = C_lst.TrimEnd(",")

            CelValue = DataGridView10.Rows(DataGridView10.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = DataGridView10.Rows(DataGridView10.CurrentCell.RowIndex).Cells(1).Value
            If Not Svr_sCAAT_Active Then

                If gReMinVal1 = vbNullString Then
                    If CelValue.ToString = vbNullString Then
                        QryStr = "Select " + C_lst + " from [" + tabname + "] WHERE [" + gReFirstFld + "] is Null  " + Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                    Else
                        If gCFNum.Contains(gReFirstFld) Then
                            QryStr = "Select " + C_lst + " from [" + tabname + "] WHERE [" + gReFirstFld + "]=" & Convert.ToString(CelValue, System.Globalization.CultureInfo.InvariantCulture) & " " + Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                        ElseIf gCFDate.Contains(gReFirstFld) Then
                            QryStr = "Select " + C_lst + " from [" + tabname + "] WHERE format([" + gReFirstFld + "],'dd/MM/yyyy')=format('" & SqlTextValue(CelValue) & "','dd/MM/yyyy') " + Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                        Else
                            QryStr = "Select " + C_lst + " from [" + tabname + "] WHERE [" + gReFirstFld + "]='" & SqlTextValue(CelValue) & "' " + Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                        End If
                    End If
                Else
                    If CelValue.ToString = vbNullString Then
                        QryStr = "Select " + C_lst + " from [" + tabname + "] WHERE [" + gReMinVal1 + "] is Null and " & If(gCFNum.Contains(gReFirstFld), "[" & gReFirstFld & "]=" & Convert.ToString(CelValue1, System.Globalization.CultureInfo.InvariantCulture), If(gCFDate.Contains(gReFirstFld), "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlTextValue(CelValue1) & "','dd/MM/yyyy')", "[" & gReFirstFld & "]='" & SqlTextValue(CelValue1) & "'")) & " " + Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                    Else
                        If gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            QryStr = "Select " + C_lst + " from [" + tabname + "] WHERE [" + gReFirstFld + "]=" & Convert.ToString(CelValue1, System.Globalization.CultureInfo.InvariantCulture) & " and [" & gReMinVal1 & "]=" & Convert.ToString(CelValue, System.Globalization.CultureInfo.InvariantCulture) & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                        ElseIf gCFDate.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            QryStr = "Select " + C_lst + " from [" + tabname + "] WHERE format([" + gReFirstFld + "],'dd/MM/yyyy')=format('" & SqlTextValue(CelValue1) & "','dd/MM/yyyy') and format([" & gReMinVal1 & "],'dd/MM/yyyy') =format('" & SqlTextValue(CelValue) & "','dd/MM/yyyy')" + Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                        ElseIf gCFDate.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            QryStr = "Select " + C_lst + " from [" + tabname + "] WHERE format([" + gReFirstFld + "],'dd/MM/yyyy')=format('" & SqlTextValue(CelValue1) & "','dd/MM/yyyy') and [" & gReMinVal1 & "]=" & Convert.ToString(CelValue, System.Globalization.CultureInfo.InvariantCulture) & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                        ElseIf gCFNum.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            QryStr = "Select " + C_lst + " from [" + tabname + "] WHERE [" + gReFirstFld + "]=" & Convert.ToString(CelValue1, System.Globalization.CultureInfo.InvariantCulture) & " and format([" & gReMinVal1 & "],'dd/MM/yyyy') =format('" & SqlTextValue(CelValue) & "','dd/MM/yyyy') " + Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                        ElseIf gCFNum.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1) Then
                            QryStr = "Select " + C_lst + " from [" + tabname + "] WHERE [" + gReFirstFld + "]=" & Convert.ToString(CelValue1, System.Globalization.CultureInfo.InvariantCulture) & " and [" & gReMinVal1 & "]='" & SqlTextValue(CelValue) & "' " + Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                        ElseIf gCFStr.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            QryStr = "Select " + C_lst + " from [" + tabname + "] WHERE [" + gReFirstFld + "]='" & SqlTextValue(CelValue1) & "' and [" & gReMinVal1 & "]=" & Convert.ToString(CelValue, System.Globalization.CultureInfo.InvariantCulture) & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                        ElseIf gCFDate.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1) Then
                            QryStr = "Select " + C_lst + " from [" + tabname + "] WHERE format([" + gReFirstFld + "],'dd/MM/yyyy')=format('" & SqlTextValue(CelValue1) & "','dd/MM/yyyy') and [" & gReMinVal1 & "]='" & SqlTextValue(CelValue) & "'" + Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                        ElseIf gCFStr.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            QryStr = "Select " + C_lst + " from [" + tabname + "] WHERE [" + gReFirstFld + "]='" & SqlTextValue(CelValue1) & "' and format([" & gReMinVal1 & "],'dd/MM/yyyy') =format('" & SqlTextValue(CelValue) & "','dd/MM/yyyy') " + Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                        Else
                            QryStr = "Select " + C_lst + " from [" + tabname + "] WHERE [" + gReFirstFld + "]='" & SqlTextValue(CelValue1) & "' and [" & gReMinVal1 & "]='" & SqlTextValue(CelValue) & "' " + Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                        End If
                    End If
                End If
            End If
            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
