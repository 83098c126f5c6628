Option Compare Text
Imports System.Data.OleDb
Imports WINCER_Tab.CustomTabControl
Imports WINCER_PF.PathFileApp
Imports WINCER_GRD
Imports System.Math
Imports System.Globalization
Partial Public Class Frm_PercAnalysisResultData

    Inherits System.Windows.Forms.Form

    Private Sub DataGridView2_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub

        Try

        Catch ex As Exception

        End Try

        Try
            Dim ColumnNameString As String = Nothing
            For i As Integer = 0 To GlobalVariable1.gRESelFld_ToDis.Count - 1
                ColumnNameString = ColumnNameString & "[" & GlobalVariable1.gRESelFld_ToDis.Item(i).ToString & "],"
            Next
            ColumnNameString = ColumnNameString.TrimEnd(CChar(","))

            GlobalVariable1.CelValue = DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(0).Value
            GlobalVariable1.CelValue1 = DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(1).Value ' '' Parameter



            If Server_Connection.Svr_sCAAT_Active = False Then
                If GlobalVariable1.gReMinVal1 = Nothing Then
                    If GlobalVariable1.CelValue.ToString = Nothing Then
                        QryStr = "Select " + ColumnNameString + " from [" + GlobalVariable1.tabname + "] WHERE [" + GlobalVariable1.gReFirstFld + "] is Null  " + Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                    Else
                        If GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReFirstFld) Then

                            QryStr = "Select " + ColumnNameString + " from [" + GlobalVariable1.tabname + "] WHERE [" + GlobalVariable1.gReFirstFld + "]=" & Convert.ToString(GlobalVariable1.CelValue, CultureInfo.InvariantCulture) & " " + Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "


                        ElseIf GlobalVariable1.gCFDate.Contains(GlobalVariable1.gReFirstFld) Then
                            QryStr = "Select " + ColumnNameString + " from [" + GlobalVariable1.tabname + "] WHERE format([" + GlobalVariable1.gReFirstFld + "],'dd/MM/yyyy')=format('" & SqlDateText(GlobalVariable1.CelValue) & "','dd/MM/yyyy') " + Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "


                        Else

                            QryStr = "Select " + ColumnNameString + " from [" + GlobalVariable1.tabname + "] WHERE [" + GlobalVariable1.gReFirstFld + "]='" & Replace(Convert.ToString(GlobalVariable1.CelValue), "'", "''") & "' " + Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "


                        End If
                    End If

                Else
                    If GlobalVariable1.CelValue.ToString = Nothing Then


                        QryStr = "Select " + ColumnNameString + " from [" + GlobalVariable1.tabname + "] WHERE [" + GlobalVariable1.gReMinVal1 + "] is Null and " & If(GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReFirstFld), "[" & GlobalVariable1.gReFirstFld & "]=" & SqlNumberText(GlobalVariable1.CelValue1), If(GlobalVariable1.gCFDate.Contains(GlobalVariable1.gReFirstFld), "format([" & GlobalVariable1.gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlDateText(GlobalVariable1.CelValue1) & "','dd/MM/yyyy')", "[" & GlobalVariable1.gReFirstFld & "]='" & Replace(Convert.ToString(GlobalVariable1.CelValue1), "'", "''") & "'")) & " " + Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                    Else

                        If GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReFirstFld) And GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReMinVal1) Then


                            QryStr = "Select " + ColumnNameString + " from [" + GlobalVariable1.tabname + "] WHERE [" + GlobalVariable1.gReFirstFld + "]=" & SqlNumberText(GlobalVariable1.CelValue1) & " and [" & GlobalVariable1.gReMinVal1 & "]=" & SqlNumberText(GlobalVariable1.CelValue) & "" + Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                        ElseIf GlobalVariable1.gCFDate.Contains(GlobalVariable1.gReFirstFld) And GlobalVariable1.gCFDate.Contains(GlobalVariable1.gReMinVal1) Then

                            QryStr = "Select " + ColumnNameString + " from [" + GlobalVariable1.tabname + "] WHERE format([" + GlobalVariable1.gReFirstFld + "],'dd/MM/yyyy')=format('" & SqlDateText(GlobalVariable1.CelValue1) & "','dd/MM/yyyy') and format([" & GlobalVariable1.gReMinVal1 & "],'dd/MM/yyyy') =format('" & SqlDateText(GlobalVariable1.CelValue) & "','dd/MM/yyyy')" + Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "

                        ElseIf GlobalVariable1.gCFDate.Contains(GlobalVariable1.gReFirstFld) And GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReMinVal1) Then

                            QryStr = "Select " + ColumnNameString + " from [" + GlobalVariable1.tabname + "] WHERE format([" + GlobalVariable1.gReFirstFld + "],'dd/MM/yyyy')=format('" & SqlDateText(GlobalVariable1.CelValue1) & "','dd/MM/yyyy') and [" & GlobalVariable1.gReMinVal1 & "]=" & SqlNumberText(GlobalVariable1.CelValue) & "" + Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "

                        ElseIf GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReFirstFld) And GlobalVariable1.gCFDate.Contains(GlobalVariable1.gReMinVal1) Then

                            QryStr = "Select " + ColumnNameString + " from [" + GlobalVariable1.tabname + "] WHERE [" + GlobalVariable1.gReFirstFld + "]=" & SqlNumberText(GlobalVariable1.CelValue1) & " and format([" & GlobalVariable1.gReMinVal1 & "],'dd/MM/yyyy') =format('" & SqlDateText(GlobalVariable1.CelValue) & "','dd/MM/yyyy') " + Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "

                        ElseIf GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReFirstFld) And GlobalVariable1.gCFStr.Contains(GlobalVariable1.gReMinVal1) Then

                            QryStr = "Select " + ColumnNameString + " from [" + GlobalVariable1.tabname + "] WHERE [" + GlobalVariable1.gReFirstFld + "]=" & SqlNumberText(GlobalVariable1.CelValue1) & " and [" & GlobalVariable1.gReMinVal1 & "]='" & Replace(Convert.ToString(GlobalVariable1.CelValue), "'", "''") & "' " + Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                        ElseIf GlobalVariable1.gCFStr.Contains(GlobalVariable1.gReFirstFld) And GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReMinVal1) Then

                            QryStr = "Select " + ColumnNameString + " from [" + GlobalVariable1.tabname + "] WHERE [" + GlobalVariable1.gReFirstFld + "]='" & Replace(Convert.ToString(GlobalVariable1.CelValue1), "'", "''") & "' and [" & GlobalVariable1.gReMinVal1 & "]=" & SqlNumberText(GlobalVariable1.CelValue) & "" + Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                        ElseIf GlobalVariable1.gCFDate.Contains(GlobalVariable1.gReFirstFld) And GlobalVariable1.gCFStr.Contains(GlobalVariable1.gReMinVal1) Then

                            QryStr = "Select " + ColumnNameString + " from [" + GlobalVariable1.tabname + "] WHERE format([" + GlobalVariable1.gReFirstFld + "],'dd/MM/yyyy')=format('" & SqlDateText(GlobalVariable1.CelValue1) & "','dd/MM/yyyy') and [" & GlobalVariable1.gReMinVal1 & "]='" & Replace(Convert.ToString(GlobalVariable1.CelValue), "'", "''") & "'" + Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                        ElseIf GlobalVariable1.gCFStr.Contains(GlobalVariable1.gReFirstFld) And GlobalVariable1.gCFDate.Contains(GlobalVariable1.gReMinVal1) Then

                            QryStr = "Select " + ColumnNameString + " from [" + GlobalVariable1.tabname + "] WHERE [" + GlobalVariable1.gReFirstFld + "]='" & Replace(Convert.ToString(GlobalVariable1.CelValue1), "'", "''") & "' and format([" & GlobalVariable1.gReMinVal1 & "],'dd/MM/yyyy') =format('" & SqlDateText(GlobalVariable1.CelValue) & "','dd/MM/yyyy') " + Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                        Else
                            QryStr = "Select " + ColumnNameString + " from [" + GlobalVariable1.tabname + "] WHERE [" + GlobalVariable1.gReFirstFld + "]='" & Replace(Convert.ToString(GlobalVariable1.CelValue1), "'", "''") & "' and [" & GlobalVariable1.gReMinVal1 & "]='" & Replace(Convert.ToString(GlobalVariable1.CelValue), "'", "''") & "' " + Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) + " "
                        End If

                    End If
                End If

            End If
            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Shared Function SqlValueText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return CStr(value)
    End Function

    Private Shared Function SqlDateText(ByVal value As Object) As String
        Return Replace(SqlValueText(value), "'", "''")
    End Function

    Private Shared Function SqlNumberText(ByVal value As Object) As String
        Dim text As String = SqlValueText(value)
        Dim number As Double
        If Double.TryParse(text, NumberStyles.Float, CultureInfo.CurrentCulture, number) Then Return number.ToString("R", CultureInfo.InvariantCulture)
        Return "'" & Replace(text, "'", "''") & "'"
    End Function
End Class
