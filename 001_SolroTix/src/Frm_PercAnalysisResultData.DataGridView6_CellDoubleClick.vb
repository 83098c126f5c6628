Option Compare Text

Imports SolroTix.GlobalVariable1

Partial Public Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form


    Private Sub DataGridView6_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        Try
        Catch ex As Exception
        End Try
        Try

            Dim drillDownStr As String
            drillDownStr = Nothing
            For i = 0 To gRESelFld_ToDis.Count - 1
                drillDownStr = drillDownStr & "[" & gRESelFld_ToDis(i).ToString() & "],"
            Next
            drillDownStr = drillDownStr.TrimEnd(",")
            CelValue = DataGridView6.Rows(DataGridView6.CurrentCell.RowIndex).Cells(0).Value

            CelValue1 = DataGridView6.Rows(DataGridView6.CurrentCell.RowIndex).Cells(1).Value
            If Server_Connection.Svr_sCAAT_Active = False Then
                If gReMinVal1 = Nothing Then
                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & drillDownStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                    Else
                        If gCFNum.Contains(gReFirstFld) = True Then
                            QryStr = "Select " & drillDownStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & CelValue & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) = True Then
                            QryStr = "Select " & drillDownStr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlTextValue(CelValue) & "','dd/MM/yyyy') " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                        Else
                            QryStr = "Select " & drillDownStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & SqlTextValue(CelValue) & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                        End If
                    End If


                Else
                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & drillDownStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null and [" & gReMinVal1 & "]=" & CelValue & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                    Else
                        If gCFNum.Contains(gReFirstFld) = True And gCFNum.Contains(gReMinVal1) = True Then
                            QryStr = "Select " & drillDownStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & CelValue1 & " and [" & gReMinVal1 & "]=" & CelValue & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) = True And gCFDate.Contains(gReMinVal1) = True Then
                            QryStr = "Select " & drillDownStr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlTextValue(CelValue1) & "','dd/MM/yyyy') and format([" & gReMinVal1 & "],'dd/MM/yyyy') =format('" & SqlTextValue(CelValue) & "','dd/MM/yyyy')" & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) = True And gCFNum.Contains(gReMinVal1) = True Then
                            QryStr = "Select " & drillDownStr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlTextValue(CelValue1) & "','dd/MM/yyyy') and [" & gReMinVal1 & "]=" & CelValue & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                        ElseIf gCFNum.Contains(gReFirstFld) = True And gCFDate.Contains(gReMinVal1) = True Then
                            QryStr = "Select " & drillDownStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & CelValue1 & " and format([" & gReMinVal1 & "],'dd/MM/yyyy') =format('" & SqlTextValue(CelValue) & "','dd/MM/yyyy') " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                        ElseIf gCFNum.Contains(gReFirstFld) = True And gCFStr.Contains(gReMinVal1) = True Then
                            QryStr = "Select " & drillDownStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & CelValue1 & " and [" & gReMinVal1 & "]='" & SqlTextValue(CelValue) & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                        ElseIf gCFStr.Contains(gReFirstFld) = True And gCFNum.Contains(gReMinVal1) = True Then
                            QryStr = "Select " & drillDownStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & SqlTextValue(CelValue1) & "' and [" & gReMinVal1 & "]=" & CelValue & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) = True And gCFStr.Contains(gReMinVal1) = True Then
                            QryStr = "Select " & drillDownStr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlTextValue(CelValue1) & "','dd/MM/yyyy') and [" & gReMinVal1 & "]='" & SqlTextValue(CelValue) & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                        ElseIf gCFStr.Contains(gReFirstFld) = True And gCFDate.Contains(gReMinVal1) = True Then
                            QryStr = "Select " & drillDownStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & SqlTextValue(CelValue1) & "' and format([" & gReMinVal1 & "],'dd/MM/yyyy') =format('" & SqlTextValue(CelValue) & "','dd/MM/yyyy') " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "
                        Else
                            QryStr = "Select " & drillDownStr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & SqlTextValue(CelValue1) & "' and [" & gReMinVal1 & "]=" & CelValue & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " "

                        End If
                    End If

                End If
            End If


            DrillDownResult(QryStr)


        Catch ex As Exception
        End Try

    End Sub

End Class
