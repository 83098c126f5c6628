Option Compare Text

Imports System.Data
Imports System.Data.DataTable
Imports System.Data.SqlClient
Imports System.Globalization

Imports WINCER_Tab.CustomTabControl

Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization.Charting

Imports SolroTix.ExtensionMethods

Partial Public Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form

    Private Function SqlNumber_34(ByVal value As Object) As String
        If TypeOf value Is String Then Return "'" & Replace(CStr(value), "'", "''") & "'"
        Dim text As String = (Convert.ToString(value, CultureInfo.InvariantCulture) & "").Trim()
        Dim number As Double
        If Not Double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, number) OrElse Double.IsNaN(number) OrElse Double.IsInfinity(number) Then
            Throw New FormatException()
        End If
        Return text
    End Function

#Region "Datagrid settings for expnd vals"

    Private Sub DataGridView5_Details()
        Dim Cond As String = Nothing

        '---change the Orignal condition only once ---
        Try
            If Org_Cond5 = Nothing Then

            Else
                Cond = Org_Cond5
                GoTo pass
            End If
        Catch ex As Exception

        End Try
        If DataGridView5.Rows.Count = 0 Then Exit Sub

        '----Should not run this if condition for every percentage reading...need perform only first time.
        Try
            If gReMinVal1 = Nothing Then
                '-----this is only count-------

                For j As Integer = 0 To DataGridView5.Rows.Count - 1
                    CelValue = DataGridView5.Rows(j).Cells(0).Value

                    If CelValue.ToString = Nothing Then
                        Cond = Cond & "[" & gReFirstFld & "] is Null OR "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        Cond = Cond & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy') OR "

                    Else
                        Cond = Cond & "[" & gReFirstFld & "] = " & SqlNumber_34(CelValue) & " OR "
                    End If

                Next

                Cond = Cond.TrimEnd(" ")
                Cond = Cond.TrimEnd("R")
                Cond = Cond.TrimEnd("O")
                Cond = Cond.TrimEnd(" ")

            Else
                Dim i As Integer
                For i = 0 To DataGridView5.RowCount - 1

                    CelValue = DataGridView5.Rows(i).Cells(0).Value
                    CelValue1 = DataGridView5.Rows(i).Cells(1).Value

                    If CelValue.ToString = Nothing Then
                        Cond = Cond & "[" & gReMinVal1 & "] is Null and " & If(gCFDate.Contains(gReFirstFld), "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy')", "[" & gReFirstFld & "]=" & SqlNumber_34(CelValue1)) & " OR "
                    ElseIf gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                        Cond = Cond & "[" & gReFirstFld & "]=" & SqlNumber_34(CelValue1) & " and [" & gReMinVal1 & "]=" & SqlNumber_34(CelValue) & " OR "
                    ElseIf gCFDate.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                        Cond = Cond & "Format([" & gReFirstFld & "],'dd/MM/yyyy')=" & "Format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy') and Format([" & gReMinVal1 & "],'dd/MM/yyyy') =" & "Format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy') OR "
                    Else
                        If gCFDate.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            Cond = Cond & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy') and [" & gReMinVal1 & "]=" & SqlNumber_34(CelValue) & " OR "
                        ElseIf gCFNum.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            Cond = Cond & "[" & gReFirstFld & "]=" & SqlNumber_34(CelValue1) & " and format([" & gReMinVal1 & "],'dd/MM/yyyy') = format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy') OR "

                        ElseIf gCFNum.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1) Then
                            Cond = Cond & "[" & gReFirstFld & "]=" & SqlNumber_34(CelValue1) & " and [" & gReMinVal1 & "]='" & Replace(CelValue & "", "'", "''") & "' OR "
                        ElseIf gCFStr.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            Cond = Cond & "[" & gReFirstFld & "]='" & Replace(CelValue1 & "", "'", "''") & "' and [" & gReMinVal1 & "]=" & SqlNumber_34(CelValue) & " OR "

                        ElseIf gCFDate.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1) Then
                            Cond = Cond & "format([" & gReFirstFld & "],'dd/MM/yyyy')=" & "format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy') and [" & gReMinVal1 & "]='" & Replace(CelValue & "", "'", "''") & "' OR "
                        ElseIf gCFStr.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            Cond = Cond & "[" & gReFirstFld & "]='" & Replace(CelValue1 & "", "'", "''") & "' and format([" & gReMinVal1 & "],'dd/MM/yyyy') =" & "format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy') OR "

                        Else
                            Cond = Cond & "[" & gReFirstFld & "]='" & Replace(CelValue1 & "", "'", "''") & "' and [" & gReMinVal1 & "]=" & SqlNumber_34(CelValue) & " OR "
                        End If
                    End If


                Next
                Cond = Cond.TrimEnd(" ")
                Cond = Cond.TrimEnd("R")
                Cond = Cond.TrimEnd("O")
                Cond = Cond.TrimEnd(" ")
            End If
            Org_Cond5 = Cond
        Catch ex As Exception

        End Try


pass:

        Try
            Dim gRESelFldstr As String = Nothing
            Dim i As Integer
            For i = 0 To gRESelFld_ToDis.Count - 1

                gRESelFldstr = gRESelFldstr & "[" & gRESelFld_ToDis(i).ToString & "],"
            Next
            gRESelFldstr = gRESelFldstr.TrimEnd(",")

            If gReMinVal1 = Nothing Then
                QryStr = "Select " & gRESelFldstr & " from [" & tabname & "] WHERE (" & Cond & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
            Else
                QryStr = "Select " & gRESelFldstr & " from [" & tabname & "] WHERE (" & Cond & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "

            End If

            cDs = GlobalVariable1.FillDataset(QryStr, CommandType.Text, Nothing)


            Me.ResumeLayout()
            DataGridView5.DoubleBuffered(True)
            DataGridView5.DataSource = cDs.Tables(0)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub DataGridView6_Details()
        Dim Cond As String = Nothing

        '---change the Orignal condition only once ---
        Try
            If Org_Cond6 = Nothing Then

            Else
                Cond = Org_Cond6
                GoTo pass
            End If
        Catch ex As Exception

        End Try
        If DataGridView6.Rows.Count = 0 Then Exit Sub

        '----Should not run this if condition for every percentage reading...need perform only first time.
        Try
            If gReMinVal1 = Nothing Then
                '-----this is only count-------

                For j As Integer = 0 To DataGridView6.Rows.Count - 1
                    CelValue = DataGridView6.Rows(j).Cells(0).Value

                    If CelValue.ToString = Nothing Then
                        Cond = Cond & "[" & gReFirstFld & "] is Null OR "
                    ElseIf gCFDate.Contains(gReFirstFld) Then
                        Cond = Cond & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy') OR "

                    Else
                        Cond = Cond & "[" & gReFirstFld & "] = " & SqlNumber_34(CelValue) & " OR "
                    End If

                Next

                Cond = Cond.TrimEnd(" ")
                Cond = Cond.TrimEnd("R")
                Cond = Cond.TrimEnd("O")
                Cond = Cond.TrimEnd(" ")
            Else

                Dim i As Integer
                For i = 0 To DataGridView6.RowCount - 1

                    CelValue = DataGridView6.Rows(i).Cells(0).Value
                    CelValue1 = DataGridView6.Rows(i).Cells(1).Value


                    If CelValue.ToString = Nothing Then
                        Cond = Cond & "[" & gReMinVal1 & "] is Null and " & If(gCFDate.Contains(gReFirstFld), "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy')", "[" & gReFirstFld & "]=" & SqlNumber_34(CelValue1)) & " OR "
                    ElseIf gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                        Cond = Cond & "[" & gReFirstFld & "]=" & SqlNumber_34(CelValue1) & " and [" & gReMinVal1 & "]=" & SqlNumber_34(CelValue) & " OR "
                    ElseIf gCFDate.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                        Cond = Cond & "Format([" & gReFirstFld & "],'dd/MM/yyyy')=" & "Format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy') and Format([" & gReMinVal1 & "],'dd/MM/yyyy') =" & "Format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy') OR "
                    Else
                        If gCFDate.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            Cond = Cond & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy') and [" & gReMinVal1 & "]=" & SqlNumber_34(CelValue) & " OR "
                        ElseIf gCFNum.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            Cond = Cond & "[" & gReFirstFld & "]=" & SqlNumber_34(CelValue1) & " and format([" & gReMinVal1 & "],'dd/MM/yyyy') = format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy') OR "

                        ElseIf gCFNum.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1) Then
                            Cond = Cond & "[" & gReFirstFld & "]=" & SqlNumber_34(CelValue1) & " and [" & gReMinVal1 & "]='" & Replace(CelValue & "", "'", "''") & "' OR "
                        ElseIf gCFStr.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            Cond = Cond & "[" & gReFirstFld & "]='" & Replace(CelValue1 & "", "'", "''") & "' and [" & gReMinVal1 & "]=" & SqlNumber_34(CelValue) & " OR "

                        ElseIf gCFDate.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1) Then
                            Cond = Cond & "format([" & gReFirstFld & "],'dd/MM/yyyy')=" & "format('" & Replace(CelValue1 & "", "'", "''") & "','dd/MM/yyyy') and [" & gReMinVal1 & "]='" & Replace(CelValue & "", "'", "''") & "' OR "
                        ElseIf gCFStr.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            Cond = Cond & "[" & gReFirstFld & "]='" & Replace(CelValue1 & "", "'", "''") & "' and format([" & gReMinVal1 & "],'dd/MM/yyyy') =" & "format('" & Replace(CelValue & "", "'", "''") & "','dd/MM/yyyy') OR "

                        Else
                            Cond = Cond & "[" & gReFirstFld & "]='" & Replace(CelValue1 & "", "'", "''") & "' and [" & gReMinVal1 & "]=" & SqlNumber_34(CelValue) & " OR "
                        End If
                    End If

                Next

                Cond = Cond.TrimEnd(" ")
                Cond = Cond.TrimEnd("R")
                Cond = Cond.TrimEnd("O")
                Cond = Cond.TrimEnd(" ")
            End If
            Org_Cond6 = Cond

        Catch ex As Exception

        End Try

pass:

        Try
            Dim gRESelFldstr As String = Nothing
            Dim i As Integer
            For i = 0 To gRESelFld_ToDis.Count - 1

                gRESelFldstr = gRESelFldstr & "[" & gRESelFld_ToDis(i).ToString & "],"
            Next
            gRESelFldstr = gRESelFldstr.TrimEnd(",")

            If gReMinVal1 = Nothing Then
                QryStr = "Select " & gRESelFldstr & " from [" & tabname & "] WHERE (" & Cond & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
            Else
                QryStr = "Select " & gRESelFldstr & " from [" & tabname & "] WHERE (" & Cond & ") " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "

            End If

            cDs = GlobalVariable1.FillDataset(QryStr, CommandType.Text, Nothing)

            Me.ResumeLayout()
            DataGridView6.DoubleBuffered(True)
            DataGridView6.DataSource = cDs.Tables(0)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try

    End Sub
#End Region


End Class
