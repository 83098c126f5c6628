Option Compare Text

Partial Public Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form

    Private Shared Function SqlTextValue(ByVal value As Object) As String
        Return CStr(value & "").Replace("'", "''")
    End Function


    Private Sub DataGridView5_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView5.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try



        Catch ex As Exception

        End Try


        Try
            Dim SelQStr As String = Nothing

            For iColIndex = 0 To gRESelFld_ToDis.Count - 1
                SelQStr = SelQStr & "[" & gRESelFld_ToDis(iColIndex).ToString & "],"
            Next
            SelQStr = SelQStr.TrimEnd(",")

            CelValue = DataGridView5.Rows(DataGridView5.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = DataGridView5.Rows(DataGridView5.CurrentCell.RowIndex).Cells(1).Value

            If Svr_sCAAT_Active = False Then
                If gReMinVal1 = Nothing Then
                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & SelQStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]" & " is Null  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                    Else
                        If gCFNum.Contains(gReFirstFld) Then
                            QryStr = "Select " & SelQStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]" & "=" & Convert.ToString(CelValue, System.Globalization.CultureInfo.InvariantCulture) & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        ElseIf gCFDate.Contains(gReFirstFld) Then
                            QryStr = "Select " & SelQStr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')" & "=format('" & SqlTextValue(CelValue) & "','dd/MM/yyyy') " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        Else

                            QryStr = "Select " & SelQStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]" & "='" & SqlTextValue(CelValue) & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        End If
                    End If
                Else

                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & SelQStr & " from [" & tabname & "] WHERE [" & gReMinVal1 & "]" & " is Null and " & If(gCFNum.Contains(gReFirstFld), "[" & gReFirstFld & "]=" & Convert.ToString(CelValue1, System.Globalization.CultureInfo.InvariantCulture), If(gCFDate.Contains(gReFirstFld), "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlTextValue(CelValue1) & "','dd/MM/yyyy')", "[" & gReFirstFld & "]='" & SqlTextValue(CelValue1) & "'")) & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                    Else

                        If (gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1)) Then
                            QryStr = "Select " & SelQStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]" & "=" & Convert.ToString(CelValue1, System.Globalization.CultureInfo.InvariantCulture) & " and [" & gReMinVal1 & "]" & "=" & Convert.ToString(CelValue, System.Globalization.CultureInfo.InvariantCulture) & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        ElseIf (gCFDate.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1)) Then
                            QryStr = "Select " & SelQStr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')" & "=format('" & SqlTextValue(CelValue1) & "','dd/MM/yyyy') and format([" & gReMinVal1 & "],'dd/MM/yyyy') " & "=format('" & SqlTextValue(CelValue) & "','dd/MM/yyyy')" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        ElseIf (gCFDate.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1)) Then
                            QryStr = "Select " & SelQStr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')" & "=format('" & SqlTextValue(CelValue1) & "','dd/MM/yyyy') and [" & gReMinVal1 & "]" & "=" & Convert.ToString(CelValue, System.Globalization.CultureInfo.InvariantCulture) & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        ElseIf (gCFNum.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1)) Then
                            QryStr = "Select " & SelQStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]" & "=" & Convert.ToString(CelValue1, System.Globalization.CultureInfo.InvariantCulture) & " and format([" & gReMinVal1 & "],'dd/MM/yyyy') " & "=format('" & SqlTextValue(CelValue) & "','dd/MM/yyyy') " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        ElseIf (gCFNum.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1)) Then
                            QryStr = "Select " & SelQStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]" & "=" & Convert.ToString(CelValue1, System.Globalization.CultureInfo.InvariantCulture) & " and [" & gReMinVal1 & "]" & "='" & SqlTextValue(CelValue) & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        ElseIf (gCFStr.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1)) Then
                            QryStr = "Select " & SelQStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]" & "='" & SqlTextValue(CelValue1) & "' and [" & gReMinVal1 & "]" & "=" & Convert.ToString(CelValue, System.Globalization.CultureInfo.InvariantCulture) & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        ElseIf (gCFDate.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1)) Then
                            QryStr = "Select " & SelQStr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')" & "=format('" & SqlTextValue(CelValue1) & "','dd/MM/yyyy') and [" & gReMinVal1 & "]" & "='" & SqlTextValue(CelValue) & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        ElseIf (gCFStr.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1)) Then
                            QryStr = "Select " & SelQStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]" & "='" & SqlTextValue(CelValue1) & "' and format([" & gReMinVal1 & "],'dd/MM/yyyy') " & "=format('" & SqlTextValue(CelValue) & "','dd/MM/yyyy') " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        Else
                            QryStr = "Select " & SelQStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]" & "='" & SqlTextValue(CelValue1) & "' and [" & gReMinVal1 & "]" & "='" & SqlTextValue(CelValue) & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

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
