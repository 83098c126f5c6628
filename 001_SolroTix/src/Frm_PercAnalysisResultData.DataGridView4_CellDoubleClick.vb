Option Compare Text

Imports System.Data.OleDb
Imports WINCER_TabStrip
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Drawing2D

Partial Public Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form

    Private Function SqlNumber(ByVal value As Object) As String
        If TypeOf value Is Double OrElse TypeOf value Is Single Then
            Return Convert.ToDouble(value).ToString("R", System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return Convert.ToDecimal(value).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Sub DataGridView4_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Try

        Catch ex As Exception

        End Try

        Try
            Dim fldname As String = Nothing
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                fldname = fldname + "[" + gRESelFld_ToDis(i).ToString + "],"
            Next
            fldname = fldname.TrimEnd(CType(",", Char))

            CelValue = DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(1).Value

            If Svr_sCAAT_Active = False Then
                If gReMinVal1 = Nothing Then
                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " + fldname + " from [" + tabname + "]" + " WHERE [" + gReFirstFld + "]" + " is Null  " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                    Else

                        If gCFNum.Contains(gReFirstFld) Then
                            QryStr = "Select " + fldname + " from [" + tabname + "]" + " WHERE [" + gReFirstFld + "]" + "=" & SqlNumber(CelValue) & " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                        ElseIf gCFDate.Contains(gReFirstFld) Then
                            QryStr = "Select " + fldname + " from [" + tabname + "]" + " WHERE format([" + gReFirstFld + "]" + ",'dd/MM/yyyy')=format('" & SqlTextValue(CelValue) & "','dd/MM/yyyy') " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                        Else
                            QryStr = "Select " + fldname + " from [" + tabname + "]" + " WHERE [" + gReFirstFld + "]" + "='" & SqlTextValue(CelValue) & "' " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                        End If
                    End If
                Else

                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " + fldname + " from [" + tabname + "]" + " WHERE [" + gReFirstFld + "]" + " is Null and [" + gReMinVal1 + "]" + "=" & CelValue & Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                    Else
                        If gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            QryStr = "Select " + fldname + " from [" + tabname + "]" + " WHERE [" + gReFirstFld + "]" + "=" & SqlNumber(CelValue1) & " and [" & gReMinVal1 & "]=" & SqlNumber(CelValue) & Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                        ElseIf gCFDate.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            QryStr = "Select " + fldname + " from [" + tabname + "]" + " WHERE format([" + gReFirstFld + "]" + ",'dd/MM/yyyy')=format('" & SqlTextValue(CelValue1) & "','dd/MM/yyyy') and format([" & gReMinVal1 & "]" + ",'dd/MM/yyyy') =format('" & SqlTextValue(CelValue) & "','dd/MM/yyyy')" + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                        ElseIf gCFDate.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            QryStr = "Select " + fldname + " from [" + tabname + "]" + " WHERE format([" + gReFirstFld + "]" + ",'dd/MM/yyyy')=format('" & SqlTextValue(CelValue1) & "','dd/MM/yyyy') and [" & gReMinVal1 & "]" + "=" & SqlNumber(CelValue) & Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                        ElseIf gCFNum.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            QryStr = "Select " + fldname + " from [" + tabname + "]" + " WHERE [" + gReFirstFld + "]" + "=" & SqlNumber(CelValue1) & " and format([" & gReMinVal1 & "]" + ",'dd/MM/yyyy') =format('" & SqlTextValue(CelValue) & "','dd/MM/yyyy') " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                        ElseIf gCFNum.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1) Then
                            QryStr = "Select " + fldname + " from [" + tabname + "]" + " WHERE [" + gReFirstFld + "]" + "=" & SqlNumber(CelValue1) & " and [" & gReMinVal1 & "]" + "='" & SqlTextValue(CelValue) & "' " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                        ElseIf gCFStr.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            QryStr = "Select " + fldname + " from [" + tabname + "]" + " WHERE [" + gReFirstFld + "]" + "='" & SqlTextValue(CelValue1) & "' and [" & gReMinVal1 & "]" + "=" & SqlNumber(CelValue) & Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                        ElseIf gCFDate.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1) Then
                            QryStr = "Select " + fldname + " from [" + tabname + "]" + " WHERE format([" + gReFirstFld + "]" + ",'dd/MM/yyyy')=format('" & SqlTextValue(CelValue1) & "','dd/MM/yyyy') and [" & gReMinVal1 & "]" + "='" & SqlTextValue(CelValue) & "'" + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                        ElseIf gCFStr.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            QryStr = "Select " + fldname + " from [" + tabname + "]" + " WHERE [" + gReFirstFld + "]" + "='" & SqlTextValue(CelValue1) & "' and format([" & gReMinVal1 & "]" + ",'dd/MM/yyyy') =format('" & SqlTextValue(CelValue) & "','dd/MM/yyyy') " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                        Else
                            QryStr = "Select " + fldname + " from [" + tabname + "]" + " WHERE [" + gReFirstFld + "]" + "='" & SqlTextValue(CelValue1) & "' and [" & gReMinVal1 & "]" + "=" & SqlNumber(CelValue) & Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                        End If

                    End If
                End If
            End If
            DrillDownResult(QryStr)


        Catch ex As Exception
        End Try


    End Sub

End Class
