Option Compare Text

Partial Public Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView3_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Try

        Catch ex As Exception

        End Try
        Try
            Dim MyColStr As String
            Dim t As Integer
            MyColStr = Nothing
            For t = 0 To gRESelFld_ToDis.Count - 1
                MyColStr = MyColStr & "[" & gRESelFld_ToDis(t).ToString & "]" & ","
            Next
            MyColStr = MyColStr.TrimEnd(",")

            CelValue = DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(1).Value

            If Svr_sCAAT_Active = False Then
                If gReMinVal1 = Nothing Then
                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & MyColStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else

                        If gCFNum.Contains(gReFirstFld) Then
                            QryStr = "Select " & MyColStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & NumLiteral(CelValue) & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) Then
                            QryStr = "Select " & MyColStr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlTextValue(CelValue) & "','dd/MM/yyyy') " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            QryStr = "Select " & MyColStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(Convert.ToString(CelValue), "'", "''") & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        End If
                    End If
                Else
                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & MyColStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null and [" & gReMinVal1 & "]=" & CelValue & "" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else

                        If gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            QryStr = "Select " & MyColStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & NumLiteral(CelValue1) & " and [" & gReMinVal1 & "]=" & NumLiteral(CelValue) & "" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "

                        ElseIf gCFDate.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            QryStr = "Select " & MyColStr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlTextValue(CelValue1) & "','dd/MM/yyyy') and format([" & gReMinVal1 & "],'dd/MM/yyyy') =format('" & SqlTextValue(CelValue) & "','dd/MM/yyyy')" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            QryStr = "Select " & MyColStr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlTextValue(CelValue1) & "','dd/MM/yyyy') and [" & gReMinVal1 & "]=" & NumLiteral(CelValue) & "" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFNum.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            QryStr = "Select " & MyColStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & NumLiteral(CelValue1) & " and format([" & gReMinVal1 & "],'dd/MM/yyyy') =format('" & SqlTextValue(CelValue) & "','dd/MM/yyyy') " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "

                        ElseIf gCFNum.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1) Then
                            QryStr = "Select " & MyColStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & NumLiteral(CelValue1) & " and [" & gReMinVal1 & "]='" & Replace(Convert.ToString(CelValue), "'", "''") & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFStr.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            QryStr = "Select " & MyColStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(Convert.ToString(CelValue1), "'", "''") & "' and [" & gReMinVal1 & "]=" & NumLiteral(CelValue) & "" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "

                        ElseIf gCFDate.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1) Then
                            QryStr = "Select " & MyColStr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlTextValue(CelValue1) & "','dd/MM/yyyy') and [" & gReMinVal1 & "]='" & Replace(Convert.ToString(CelValue), "'", "''") & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFStr.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            QryStr = "Select " & MyColStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(Convert.ToString(CelValue1), "'", "''") & "' and format([" & gReMinVal1 & "],'dd/MM/yyyy') =format('" & SqlTextValue(CelValue) & "','dd/MM/yyyy') " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "

                        Else
                            QryStr = "Select " & MyColStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(Convert.ToString(CelValue1), "'", "''") & "' and [" & gReMinVal1 & "]=" & NumLiteral(CelValue) & "" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        End If
                    End If
                End If

            End If

            DrillDownResult(QryStr)
        Catch ex As Exception

        End Try
    End Sub

    Private Function NumLiteral(ByVal v As Object) As String
        Dim s As String = "" & v
        Dim d As Double
        If Double.TryParse(s, d) Then
            Return s
        End If
        Return "'" & Replace(s, "'", "''") & "'"
    End Function

End Class
