Option Compare Text

Imports System.Data.OleDb
Imports System.Printing
Imports MyList.MaintainRes
Imports System.Data.OleDb.OleDbCommand

Partial Public Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form

    Private Shared Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        Try
        Catch ex As Exception
        End Try
        Try
            Dim GroupByFld As String = Nothing
            For GrpFldIdx As Integer = 0 To gRESelFld_ToDis.Count - 1
                GroupByFld = GroupByFld & "[" & gRESelFld_ToDis(GrpFldIdx).ToString & "],"
            Next
            GroupByFld = GroupByFld.TrimEnd(",")
            CelValue = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value
            If Svr_sCAAT_Active = False Then                                              'client server
                If gReMinVal1 = Nothing Then
                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & GroupByFld & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null   " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        If gCFNum.Contains(gReFirstFld) Then
                            QryStr = "Select " & GroupByFld & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & CelValue & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) Then
                            QryStr = "Select " & GroupByFld & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlText(CelValue) & "','dd/MM/yyyy') " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            QryStr = "Select " & GroupByFld & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & SqlText(CelValue) & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        End If
                    End If
                Else
                    If CelValue.ToString = Nothing Then
                        If gCFNum.Contains(gReFirstFld) Then
                            QryStr = "Select " & GroupByFld & " from [" & tabname & "] WHERE [" & gReMinVal1 & "] is Null and [" & gReFirstFld & "]=" & CelValue1 & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) Then
                            QryStr = "Select " & GroupByFld & " from [" & tabname & "] WHERE [" & gReMinVal1 & "] is Null and format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlText(CelValue1) & "','dd/MM/yyyy') " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            QryStr = "Select " & GroupByFld & " from [" & tabname & "] WHERE [" & gReMinVal1 & "] is Null and [" & gReFirstFld & "]='" & SqlText(CelValue1) & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        End If
                    Else
                        If gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            QryStr = "Select " & GroupByFld & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & CelValue1 & " and [" & gReMinVal1 & "]=" & CelValue & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            QryStr = "Select " & GroupByFld & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlText(CelValue1) & "','dd/MM/yyyy') and format([" & gReMinVal1 & "],'dd/MM/yyyy') =format('" & SqlText(CelValue) & "','dd/MM/yyyy')" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then  'first is date
                            QryStr = "Select " & GroupByFld & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlText(CelValue1) & "','dd/MM/yyyy') and [" & gReMinVal1 & "]=" & CelValue & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFNum.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            QryStr = "Select " & GroupByFld & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & CelValue1 & " and format([" & gReMinVal1 & "],'dd/MM/yyyy') =format('" & SqlText(CelValue) & "','dd/MM/yyyy') " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFNum.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1) Then
                            QryStr = "Select " & GroupByFld & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & CelValue1 & " and [" & gReMinVal1 & "]='" & SqlText(CelValue) & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFStr.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then  'first is str and second is num
                            QryStr = "Select " & GroupByFld & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & SqlText(CelValue1) & "' and [" & gReMinVal1 & "]=" & CelValue & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1) Then
                            QryStr = "Select " & GroupByFld & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlText(CelValue1) & "','dd/MM/yyyy') and [" & gReMinVal1 & "]='" & SqlText(CelValue) & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFStr.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            QryStr = "Select " & GroupByFld & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & SqlText(CelValue1) & "' and format([" & gReMinVal1 & "],'dd/MM/yyyy') =format('" & SqlText(CelValue) & "','dd/MM/yyyy') " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            QryStr = "Select " & GroupByFld & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & SqlText(CelValue1) & "' and [" & gReMinVal1 & "]=" & CelValue & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        End If

                    End If
                End If
            End If
            DrillDownResult(QryStr)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
