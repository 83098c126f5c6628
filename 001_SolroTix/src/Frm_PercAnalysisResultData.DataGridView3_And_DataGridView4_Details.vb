Option Compare Text

Imports System.Data

Imports System.Data.OleDb
Imports WINCER_GRD
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Excel.XlBorderWeight
Imports Microsoft.Office.Interop.Excel.XlLineStyle
Imports Microsoft.Office.Interop.Excel.XlVAlign
Imports System.Math
Imports SolroTix.ExtensionMethods

Partial Public Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView3_Details()

        Dim ConStr As String = Nothing

        Try
            If Not Org_Cond3 = vbNullString Then
                ConStr = Org_Cond3
                GoTo Line1
            End If
        Catch ex As Exception

        End Try
        If DataGridView3.Rows.Count = 0 Then Exit Sub

        Try
            If gReMinVal1 = vbNullString Then
                For I As Integer = 0 To DataGridView3.Rows.Count - 1
                    CelValue = DataGridView3.Rows(I).Cells.Item(0).Value

                    If CelValue.ToString = vbNullString Then
                        ConStr = ConStr & "[" & gReFirstFld & "] is Null OR "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        ConStr = ConStr & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & CelValue & "','dd/MM/yyyy') OR "
                    Else
                        ConStr = ConStr & "[" & gReFirstFld & "] = " & SqlNumber_34(CelValue) & " OR "
                    End If
                Next
                ConStr = ConStr.TrimEnd(" ")
                ConStr = ConStr.TrimEnd("R")
                ConStr = ConStr.TrimEnd("O")
                ConStr = ConStr.TrimEnd(" ")
            Else
                For I As Integer = 0 To DataGridView3.RowCount - 1
                    CelValue = DataGridView3.Rows(I).Cells.Item(0).Value
                    CelValue1 = DataGridView3.Rows(I).Cells.Item(1).Value
                    If CelValue.ToString = vbNullString Then
                        ConStr = ConStr & "[" & gReMinVal1 & "] is Null and " & If(gCFDate.Contains(gReFirstFld), "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & CelValue1 & "','dd/MM/yyyy')", "[" & gReFirstFld & "]=" & SqlNumber_34(CelValue1)) & " OR "
                    ElseIf gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                        ConStr = ConStr & "[" & gReFirstFld & "]=" & SqlNumber_34(CelValue1) & " and [" & gReMinVal1 & "]=" & SqlNumber_34(CelValue) & " OR "
                    ElseIf gCFDate.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                        ConStr = ConStr & "Format([" & gReFirstFld & "],'dd/MM/yyyy')=Format('" & CelValue1 & "','dd/MM/yyyy') and Format([" & gReMinVal1 & "],'dd/MM/yyyy') =Format('" & CelValue & "','dd/MM/yyyy') OR "
                    ElseIf (gCFDate.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1)) Then
                        ConStr = ConStr & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & CelValue1 & "','dd/MM/yyyy') and [" & gReMinVal1 & "]=" & SqlNumber_34(CelValue) & " OR "
                    ElseIf (gCFNum.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1)) Then
                        ConStr = ConStr & "[" & gReFirstFld & "]=" & SqlNumber_34(CelValue1) & " and format([" & gReMinVal1 & "],'dd/MM/yyyy') = format('" & CelValue & "','dd/MM/yyyy') OR "
                    ElseIf (gCFNum.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1)) Then
                        ConStr = ConStr & "[" & gReFirstFld & "]=" & SqlNumber_34(CelValue1) & " and [" & gReMinVal1 & "]='" & Replace(Convert.ToString(CelValue), "'", "''") & "' OR "
                    ElseIf (gCFStr.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1)) Then
                        ConStr = ConStr & "[" & gReFirstFld & "]='" & Replace(Convert.ToString(CelValue1), "'", "''") & "' and [" & gReMinVal1 & "]=" & SqlNumber_34(CelValue) & " OR "
                    ElseIf (gCFDate.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1)) Then
                        ConStr = ConStr & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & CelValue1 & "','dd/MM/yyyy') and [" & gReMinVal1 & "]='" & Replace(Convert.ToString(CelValue), "'", "''") & "' OR "
                    ElseIf (gCFStr.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1)) Then
                        ConStr = ConStr & "[" & gReFirstFld & "]='" & Replace(Convert.ToString(CelValue1), "'", "''") & "' and format([" & gReMinVal1 & "],'dd/MM/yyyy') =format('" & CelValue & "','dd/MM/yyyy') OR "
                    Else
                        ConStr = ConStr & "[" & gReFirstFld & "]='" & Replace(Convert.ToString(CelValue1), "'", "''") & "' and [" & gReMinVal1 & "]=" & SqlNumber_34(CelValue) & " OR "
                    End If
                Next
                ConStr = ConStr.TrimEnd(" ")
                ConStr = ConStr.TrimEnd("R")
                ConStr = ConStr.TrimEnd("O")
                ConStr = ConStr.TrimEnd(" ")
            End If
            Org_Cond3 = ConStr
        Catch ex As Exception

        End Try
Line1:
        Try
            Dim QryFld As String = Nothing
            For I As Integer = 0 To gRESelFld_ToDis.Count - 1
                QryFld = QryFld & "[" & gRESelFld_ToDis(I).ToString & "],"
            Next
            QryFld = QryFld.TrimEnd(",")
            If gReMinVal1 = vbNullString Then
                QryStr = "Select " & QryFld & " from [" & tabname & "] WHERE (" & ConStr & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
            Else
                QryStr = "Select " & QryFld & " from [" & tabname & "] WHERE (" & ConStr & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
            End If

            cDs = FillDataset(QryStr, CommandType.Text, Nothing)
            Me.ResumeLayout()
            DataGridView3.DoubleBuffered(True)
            DataGridView3.DataSource = cDs.Tables(0)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub DataGridView4_Details()

        Dim ConStr As String = Nothing

        Try
            If Not Org_Cond4 = vbNullString Then
                ConStr = Org_Cond4
                GoTo Line1
            End If
        Catch ex As Exception

        End Try
        If DataGridView4.Rows.Count = 0 Then Exit Sub

        Try
            If gReMinVal1 = vbNullString Then
                For I As Integer = 0 To DataGridView4.Rows.Count - 1
                    CelValue = DataGridView4.Rows(I).Cells.Item(0).Value

                    If CelValue.ToString = vbNullString Then
                        ConStr = ConStr & "[" & gReFirstFld & "] is Null OR "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        ConStr = ConStr & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & CelValue & "','dd/MM/yyyy') OR "
                    Else
                        ConStr = ConStr & "[" & gReFirstFld & "] = " & SqlNumber_34(CelValue) & " OR "
                    End If
                Next
                ConStr = ConStr.TrimEnd(" ")
                ConStr = ConStr.TrimEnd("R")
                ConStr = ConStr.TrimEnd("O")
                ConStr = ConStr.TrimEnd(" ")
            Else
                For I As Integer = 0 To DataGridView4.RowCount - 1
                    CelValue = DataGridView4.Rows(I).Cells.Item(0).Value
                    CelValue1 = DataGridView4.Rows(I).Cells.Item(1).Value
                    If CelValue.ToString = vbNullString Then
                        ConStr = ConStr & "[" & gReMinVal1 & "] is Null and " & If(gCFDate.Contains(gReFirstFld), "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & CelValue1 & "','dd/MM/yyyy')", "[" & gReFirstFld & "]=" & SqlNumber_34(CelValue1)) & " OR "
                    ElseIf gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                        ConStr = ConStr & "[" & gReFirstFld & "]=" & SqlNumber_34(CelValue1) & " and [" & gReMinVal1 & "]=" & SqlNumber_34(CelValue) & " OR "
                    ElseIf gCFDate.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                        ConStr = ConStr & "Format([" & gReFirstFld & "],'dd/MM/yyyy')=Format('" & CelValue1 & "','dd/MM/yyyy') and Format([" & gReMinVal1 & "],'dd/MM/yyyy') =Format('" & CelValue & "','dd/MM/yyyy') OR "
                    ElseIf (gCFDate.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1)) Then
                        ConStr = ConStr & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & CelValue1 & "','dd/MM/yyyy') and [" & gReMinVal1 & "]=" & SqlNumber_34(CelValue) & " OR "
                    ElseIf (gCFNum.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1)) Then
                        ConStr = ConStr & "[" & gReFirstFld & "]=" & SqlNumber_34(CelValue1) & " and format([" & gReMinVal1 & "],'dd/MM/yyyy') = format('" & CelValue & "','dd/MM/yyyy') OR "
                    ElseIf (gCFNum.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1)) Then
                        ConStr = ConStr & "[" & gReFirstFld & "]=" & SqlNumber_34(CelValue1) & " and [" & gReMinVal1 & "]='" & Replace(Convert.ToString(CelValue), "'", "''") & "' OR "
                    ElseIf (gCFStr.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1)) Then
                        ConStr = ConStr & "[" & gReFirstFld & "]='" & Replace(Convert.ToString(CelValue1), "'", "''") & "' and [" & gReMinVal1 & "]=" & SqlNumber_34(CelValue) & " OR "
                    ElseIf (gCFDate.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1)) Then
                        ConStr = ConStr & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & CelValue1 & "','dd/MM/yyyy') and [" & gReMinVal1 & "]='" & Replace(Convert.ToString(CelValue), "'", "''") & "' OR "
                    ElseIf (gCFStr.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1)) Then
                        ConStr = ConStr & "[" & gReFirstFld & "]='" & Replace(Convert.ToString(CelValue1), "'", "''") & "' and format([" & gReMinVal1 & "],'dd/MM/yyyy') =format('" & CelValue & "','dd/MM/yyyy') OR "
                    Else
                        ConStr = ConStr & "[" & gReFirstFld & "]='" & Replace(Convert.ToString(CelValue1), "'", "''") & "' and [" & gReMinVal1 & "]=" & SqlNumber_34(CelValue) & " OR "
                    End If
                Next
                ConStr = ConStr.TrimEnd(" ")
                ConStr = ConStr.TrimEnd("R")
                ConStr = ConStr.TrimEnd("O")
                ConStr = ConStr.TrimEnd(" ")
            End If
            Org_Cond4 = ConStr
        Catch ex As Exception

        End Try
Line1:
        Try
            Dim QryFld As String = Nothing
            For I As Integer = 0 To gRESelFld_ToDis.Count - 1
                QryFld = QryFld & "[" & gRESelFld_ToDis(I).ToString & "],"
            Next
            QryFld = QryFld.TrimEnd(",")
            If gReMinVal1 = vbNullString Then
                QryStr = "Select " & QryFld & " from [" & tabname & "] WHERE (" & ConStr & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
            Else
                QryStr = "Select " & QryFld & " from [" & tabname & "] WHERE (" & ConStr & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
            End If

            cDs = FillDataset(QryStr, CommandType.Text, Nothing)
            Me.ResumeLayout()
            DataGridView4.DoubleBuffered(True)
            DataGridView4.DataSource = cDs.Tables(0)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
