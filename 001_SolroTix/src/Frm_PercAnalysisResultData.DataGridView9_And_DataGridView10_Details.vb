Option Compare Text

Imports System.Windows.Forms.ComboBox
Imports System.Object
Imports SolroTix.MyDataGridView
Imports SolroTix.AutocompleteMenu
Imports SolroTix.ExtensionMethods
Imports Microsoft.Office.Interop
Imports Microsoft.Office
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms.DataVisualization.Charting.DataPointCollection
Imports System.Data.OleDb
Imports WincerDAL
Imports WincerBAL
Imports System.Environment
Imports Microsoft.Win32
Imports Microsoft.VisualStudio.Tools.Applications.Runtime
Imports System.Deployment.Application

Partial Public Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView9_Details()

        Dim Str As String = Nothing

        Try
            If Org_Cond9 <> Nothing Then
                Str = Org_Cond9
                GoTo Nxt
            End If
        Catch ex As Exception
        End Try
        If DataGridView9.Rows.Count = 0 Then Exit Sub

        Try

            If gReMinVal1 = Nothing Then

                For i = 0 To Me.DataGridView9.Rows.Count() - 1
                    CelValue = Me.DataGridView9.Rows(i).Cells(0).Value
                    If CelValue.ToString = Nothing Then
                        Str = Str & "[" & gReFirstFld & "] is Null OR "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        Str = Str + "format(" + "[" + gReFirstFld + "]"
                        Str = Str & ",'dd/MM/yyyy')=format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy')" & " OR "
                    Else
                        Str = Str + "[" + gReFirstFld + "]" + " = "
                        Str = Str & SqlNumber_34(CelValue) & " OR "
                    End If
                Next

                Str = Str.TrimEnd(" ")
                Str = Str.TrimEnd("R")
                Str = Str.TrimEnd("O")
                Str = Str.TrimEnd(" ")
            Else
                For i = 0 To Me.DataGridView9.RowCount - 1
                    CelValue = Me.DataGridView9.Rows(i).Cells(0).Value
                    CelValue1 = Me.DataGridView9.Rows(i).Cells(1).Value
                    If CelValue.ToString = Nothing Then
                        Str = Str & "[" & gReMinVal1 & "] is Null and " & If(gCFDate.Contains(gReFirstFld), "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy')", "[" & gReFirstFld & "]=" & SqlNumber_34(CelValue1)) & " OR "
                    ElseIf gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                        Str = Str + "[" + gReFirstFld + "]"
                        Str = Str & "=" & SqlNumber_34(CelValue1) & " and " & "["
                        Str = Str + gReMinVal1 + "]"
                        Str = Str + "="
                        Str = Str & SqlNumber_34(CelValue) & " OR "
                    Else
                        If gCFDate.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            Str = Str + "Format(" + "[" + gReFirstFld + "]"
                            Str = Str & ",'dd/MM/yyyy')=Format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy')"
                            Str = Str + " and " + "Format(" + "[" + gReMinVal1 + "]"
                            Str = Str & ",'dd/MM/yyyy')" & " =" & "Format(" & "'" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy')" & " OR "

                        ElseIf gCFDate.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            Str = Str + "format(" + "[" + gReFirstFld + "]"
                            Str = Str & ",'dd/MM/yyyy')=format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy')" & " and " & "[" & gReMinVal1 & "]" & "="
                            Str = Str & SqlNumber_34(CelValue) & " OR "

                        ElseIf gCFNum.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            Str = Str + "[" + gReFirstFld + "]"
                            Str = Str & "=" & SqlNumber_34(CelValue1) & " and " & "format(" & "[" & gReMinVal1 & "]"
                            Str = Str & ",'dd/MM/yyyy') = format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy')" & " OR "

                        ElseIf gCFNum.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1) Then
                            Str = Str + "[" + gReFirstFld + "]" + "="
                            Str = Str & SqlNumber_34(CelValue1) & " and " & "[" & gReMinVal1 & "]" & "='" & Replace(CelValue & "", "'", "''") & "'" & " OR "

                        ElseIf gCFStr.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            Str = Str + "[" + gReFirstFld + "]" + "='"
                            Str = Str & Replace(CelValue1 & "", "'", "''") & "' and " & "[" & gReMinVal1 & "]" & "=" & SqlNumber_34(CelValue) & " OR "

                        ElseIf gCFDate.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1) Then
                            Str = Str + "format(" + "[" + gReFirstFld + "]"
                            Str = Str & ",'dd/MM/yyyy')=format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy')"
                            Str = Str & " and " & "[" & gReMinVal1 & "]" & "='" & Replace(CelValue & "", "'", "''") & "'" & " OR "

                        ElseIf gCFStr.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            Str = Str + "[" + gReFirstFld + "]" + "='"
                            Str = Str & Replace(CelValue1 & "", "'", "''") & "' and " & "format(" & "[" & gReMinVal1 & "]"
                            Str = Str & ",'dd/MM/yyyy') =format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy')" & " OR "

                        Else
                            Str = Str + "[" + gReFirstFld + "]" + "='"
                            Str = Str & Replace(CelValue1 & "", "'", "''") & "' and " & "[" & gReMinVal1 & "]" & "=" & SqlNumber_34(CelValue) & " OR "
                        End If

                    End If
                Next

                Str = Str.TrimEnd(" ")
                Str = Str.TrimEnd("R")
                Str = Str.TrimEnd("O")
                Str = Str.TrimEnd(" ")

            End If

            Org_Cond9 = Str

        Catch ex As Exception
        End Try

Nxt:

        Try
            Dim str1 As String = Nothing
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                str1 = str1 + "[" + gRESelFld_ToDis.Item(i).ToString + "],"
            Next
            str1 = str1.TrimEnd(",")

            If gReMinVal1 = Nothing Then
                QryStr = "Select " + str1 + " from [" + tabname + "]" + " WHERE (" + Str + ") " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
            Else
                QryStr = "Select " + str1 + " from [" + tabname + "]" + " WHERE (" + Str + ") " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
            End If


            cDs = FillDataset(QryStr, CommandType.Text, Nothing) 'Query2 Send
            Me.ResumeLayout()

            Me.DataGridView9.DoubleBuffered(True)

            Me.DataGridView9.DataSource = cDs.Tables(0)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try


    End Sub

    Private Sub DataGridView10_Details()

        Dim Str As String = Nothing

        Try
            If Org_Cond10 <> Nothing Then
                Str = Org_Cond10
                GoTo Nxt
            End If
        Catch ex As Exception
        End Try
        If DataGridView10.Rows.Count = 0 Then Exit Sub

        Try

            If gReMinVal1 = Nothing Then

                For i = 0 To Me.DataGridView10.Rows.Count() - 1
                    CelValue = Me.DataGridView10.Rows(i).Cells(0).Value
                    If CelValue.ToString = Nothing Then
                        Str = Str & "[" & gReFirstFld & "] is Null OR "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        Str = Str + "format(" + "[" + gReFirstFld + "]"
                        Str = Str & ",'dd/MM/yyyy')=format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy')" & " OR "
                    Else
                        Str = Str + "[" + gReFirstFld + "]" + " = "
                        Str = Str & SqlNumber_34(CelValue) & " OR "
                    End If
                Next

                Str = Str.TrimEnd(" ")
                Str = Str.TrimEnd("R")
                Str = Str.TrimEnd("O")
                Str = Str.TrimEnd(" ")
            Else
                For i = 0 To Me.DataGridView10.RowCount - 1
                    CelValue = Me.DataGridView10.Rows(i).Cells(0).Value
                    CelValue1 = Me.DataGridView10.Rows(i).Cells(1).Value
                    If CelValue.ToString = Nothing Then
                        Str = Str & "[" & gReMinVal1 & "] is Null and " & If(gCFDate.Contains(gReFirstFld), "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy')", "[" & gReFirstFld & "]=" & SqlNumber_34(CelValue1)) & " OR "
                    ElseIf gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                        Str = Str + "[" + gReFirstFld + "]"
                        Str = Str & "=" & SqlNumber_34(CelValue1) & " and " & "["
                        Str = Str + gReMinVal1 + "]"
                        Str = Str + "="
                        Str = Str & SqlNumber_34(CelValue) & " OR "
                    Else
                        If gCFDate.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            Str = Str + "Format(" + "[" + gReFirstFld + "]"
                            Str = Str & ",'dd/MM/yyyy')=Format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy')"
                            Str = Str + " and " + "Format(" + "[" + gReMinVal1 + "]"
                            Str = Str & ",'dd/MM/yyyy')" & " =" & "Format(" & "'" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy')" & " OR "

                        ElseIf gCFDate.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            Str = Str + "format(" + "[" + gReFirstFld + "]"
                            Str = Str & ",'dd/MM/yyyy')=format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy')" & " and " & "[" & gReMinVal1 & "]" & "="
                            Str = Str & SqlNumber_34(CelValue) & " OR "

                        ElseIf gCFNum.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            Str = Str + "[" + gReFirstFld + "]"
                            Str = Str & "=" & SqlNumber_34(CelValue1) & " and " & "format(" & "[" & gReMinVal1 & "]"
                            Str = Str & ",'dd/MM/yyyy') = format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy')" & " OR "

                        ElseIf gCFNum.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1) Then
                            Str = Str + "[" + gReFirstFld + "]" + "="
                            Str = Str & SqlNumber_34(CelValue1) & " and " & "[" & gReMinVal1 & "]" & "='" & Replace(CelValue & "", "'", "''") & "'" & " OR "

                        ElseIf gCFStr.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            Str = Str + "[" + gReFirstFld + "]" + "='"
                            Str = Str & Replace(CelValue1 & "", "'", "''") & "' and " & "[" & gReMinVal1 & "]" & "=" & SqlNumber_34(CelValue) & " OR "

                        ElseIf gCFDate.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1) Then
                            Str = Str + "format(" + "[" + gReFirstFld + "]"
                            Str = Str & ",'dd/MM/yyyy')=format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy')"
                            Str = Str & " and " & "[" & gReMinVal1 & "]" & "='" & Replace(CelValue & "", "'", "''") & "'" & " OR "

                        ElseIf gCFStr.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            Str = Str + "[" + gReFirstFld + "]" + "='"
                            Str = Str & Replace(CelValue1 & "", "'", "''") & "' and " & "format(" & "[" & gReMinVal1 & "]"
                            Str = Str & ",'dd/MM/yyyy') =format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy')" & " OR "

                        Else
                            Str = Str + "[" + gReFirstFld + "]" + "='"
                            Str = Str & Replace(CelValue1 & "", "'", "''") & "' and " & "[" & gReMinVal1 & "]" & "=" & SqlNumber_34(CelValue) & " OR "
                        End If

                    End If
                Next

                Str = Str.TrimEnd(" ")
                Str = Str.TrimEnd("R")
                Str = Str.TrimEnd("O")
                Str = Str.TrimEnd(" ")

            End If

            Org_Cond10 = Str

        Catch ex As Exception
        End Try

Nxt:

        Try
            Dim str1 As String = Nothing
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                str1 = str1 + "[" + gRESelFld_ToDis.Item(i).ToString + "],"
            Next
            str1 = str1.TrimEnd(",")

            If gReMinVal1 = Nothing Then
                QryStr = "Select " + str1 + " from [" + tabname + "]" + " WHERE (" + Str + ") " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
            Else
                QryStr = "Select " + str1 + " from [" + tabname + "]" + " WHERE (" + Str + ") " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
            End If


            cDs = FillDataset(QryStr, CommandType.Text, Nothing) 'Query2 Send
            Me.ResumeLayout()

            Me.DataGridView10.DoubleBuffered(True)

            Me.DataGridView10.DataSource = cDs.Tables(0)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try


    End Sub


End Class
