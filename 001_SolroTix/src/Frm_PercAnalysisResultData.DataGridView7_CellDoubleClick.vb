Option Compare Text
Imports System.Data.OleDb
Imports WINCER_PF

Partial Public Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form


    Private Sub DataGridView7_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Try

        Catch ex As Exception

        End Try

        Try
            Dim Fcondstr As String = Nothing

            For m = 0 To gRESelFld_ToDis.Count - 1 'selected fields Display in Result Data
                Fcondstr = Fcondstr & "[" & gRESelFld_ToDis.Item(m).ToString & "],"
            Next
            Fcondstr = Fcondstr.TrimEnd(",")

            CelValue = DataGridView7.Rows(DataGridView7.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = DataGridView7.Rows(DataGridView7.CurrentCell.RowIndex).Cells(1).Value


            If Svr_sCAAT_Active = False Then
                If gReMinVal1 = Nothing Then
                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & Fcondstr & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        If gCFNum.Contains(gReFirstFld) Then
                            QryStr = "Select " & Fcondstr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & CelValue & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) Then
                            QryStr = "Select " & Fcondstr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlText(CelValue) & "','dd/MM/yyyy') " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            QryStr = "Select " & Fcondstr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & SqlText(CelValue) & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        End If
                    End If
                Else
                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & Fcondstr & " from [" & tabname & "] WHERE [" & gReMinVal1 & "] is Null and " & If(gCFNum.Contains(gReFirstFld), "[" & gReFirstFld & "]=" & CelValue1, If(gCFDate.Contains(gReFirstFld), "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlText(CelValue1) & "','dd/MM/yyyy')", "[" & gReFirstFld & "]='" & SqlText(CelValue1) & "'")) & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        If gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            QryStr = "Select " & Fcondstr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & CelValue1 & " and [" & gReMinVal1 & "]=" & CelValue & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            QryStr = "Select " & Fcondstr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlText(CelValue1) & "','dd/MM/yyyy') and format([" & gReMinVal1 & "],'dd/MM/yyyy') =format('" & SqlText(CelValue) & "','dd/MM/yyyy')" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            QryStr = "Select " & Fcondstr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlText(CelValue1) & "','dd/MM/yyyy') and [" & gReMinVal1 & "]=" & CelValue & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFNum.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            QryStr = "Select " & Fcondstr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & CelValue1 & " and format([" & gReMinVal1 & "],'dd/MM/yyyy') =format('" & SqlText(CelValue) & "','dd/MM/yyyy') " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFNum.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1) Then
                            QryStr = "Select " & Fcondstr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & CelValue1 & " and [" & gReMinVal1 & "]='" & SqlText(CelValue) & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFStr.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            QryStr = "Select " & Fcondstr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & SqlText(CelValue1) & "' and [" & gReMinVal1 & "]=" & CelValue & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1) Then
                            QryStr = "Select " & Fcondstr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlText(CelValue1) & "','dd/MM/yyyy') and [" & gReMinVal1 & "]='" & SqlText(CelValue) & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFStr.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            QryStr = "Select " & Fcondstr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & SqlText(CelValue1) & "' and format([" & gReMinVal1 & "],'dd/MM/yyyy') =format('" & SqlText(CelValue) & "','dd/MM/yyyy') " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            QryStr = "Select " & Fcondstr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & SqlText(CelValue1) & "' and [" & gReMinVal1 & "]='" & SqlText(CelValue) & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "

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
