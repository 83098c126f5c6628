Option Compare Text

Imports System.Data.OleDb
Imports System.Globalization
Imports System.Management
Imports WINCER_GRD.WinGrid
Imports WINCER_PF.WincerPivotFieldCollection
Imports WINCER_PF.WincerPivotFieldSorts
Imports WINCER_PF.WincerPivot


Partial Public Class Frm_PercAnalysisResult
    Inherits System.Windows.Forms.Form

    Private Shared Function ToSqlLiteral_29(ByVal value As Object) As String
        Dim text As String = Convert.ToString(value, CultureInfo.InvariantCulture)
        Dim number As Double
        If TypeOf value Is Boolean OrElse (Not TypeOf value Is String AndAlso Double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, number)) Then
            Return text
        End If
        Return "'" & text.Replace("'", "''") & "'"
    End Function

    Private Sub DataGridView5_Details()
        Dim SummaryCol3 As String = Nothing
        If DataGridView5.Rows.Count = 0 Then Exit Sub
        Try
            If DisplayType = "Summary" Then
                For i As Integer = 0 To DataGridView5.Rows.Count - 1
                    CelValue = DataGridView5.Rows(i).Cells(0).Value()
                    If gCFDate.Contains(gReFirstFld) Then
                        SummaryCol3 = SummaryCol3 & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(Convert.ToString(CelValue), "'", "''") & "','dd/MM/yyyy') OR "
                    Else
                        SummaryCol3 = SummaryCol3 & "[" & gReFirstFld & "]=" & ToSqlLiteral_29(CelValue) & " OR "
                    End If
                Next i

                SummaryCol3 = SummaryCol3.TrimEnd(" ")
                SummaryCol3 = SummaryCol3.TrimEnd("R")
                SummaryCol3 = SummaryCol3.TrimEnd("O")
                SummaryCol3 = SummaryCol3.TrimEnd(" ")

            ElseIf DisplayType = "Details" Then
                For i As Integer = 0 To DataGridView5.Rows.Count - 1
                    CelValue = DataGridView5.Rows(i).Cells(0).Value()
                    CelValue1 = DataGridView5.Rows(i).Cells(1).Value()
                    If gCFDate.Contains(gReFirstFld) Then
                        SummaryCol3 = SummaryCol3 & "(format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(Convert.ToString(CelValue), "'", "''") & "','dd/MM/yyyy') and [" & gReSecFld & "]=" & ToSqlLiteral_29(CelValue1) & ") OR "
                    Else
                        SummaryCol3 = SummaryCol3 & "([" & gReFirstFld & "]=" & ToSqlLiteral_29(CelValue) & " and [" & gReSecFld & "]=" & ToSqlLiteral_29(CelValue1) & ") OR "
                    End If
                Next i

                SummaryCol3 = SummaryCol3.TrimEnd(" ")
                SummaryCol3 = SummaryCol3.TrimEnd("R")
                SummaryCol3 = SummaryCol3.TrimEnd("O")
                SummaryCol3 = SummaryCol3.TrimEnd(" ")

            Else

                For i As Integer = 0 To DataGridView5.RowCount - 1
                    CelValue = DataGridView5.Rows(i).Cells(0).Value
                    CelValue1 = DataGridView5.Rows(i).Cells(1).Value
                    If gCFDate.Contains(gReFirstFld) Then
                        SummaryCol3 = SummaryCol3 & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(Convert.ToString(CelValue), "'", "''") & "','dd/MM/yyyy') OR "
                    Else
                        SummaryCol3 = SummaryCol3 & "[" & gReFirstFld & "]='" & Replace(Convert.ToString(CelValue), "'", "''") & "' OR "
                    End If
                Next i
                SummaryCol3 = SummaryCol3.TrimEnd(" ")
                SummaryCol3 = SummaryCol3.TrimEnd("R")
                SummaryCol3 = SummaryCol3.TrimEnd("O")
                SummaryCol3 = SummaryCol3.TrimEnd(" ")
            End If

        Catch ex As Exception
        End Try

        Try
            Dim SelFld_ToDisplay As String = Nothing
            For cnt As Integer = 0 To gRESelFld_ToDis.Count - 1
                SelFld_ToDisplay = SelFld_ToDisplay & "[" & gRESelFld_ToDis.Item(cnt).ToString & "]" & ","
            Next cnt

            SelFld_ToDisplay = SelFld_ToDisplay.TrimEnd(",")
            If DisplayType = "Summary" Then
                QryStr = "Select " & SelFld_ToDisplay & " from [" & tabname & "] WHERE (" & SummaryCol3 & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

            ElseIf DisplayType = "Details" Then
                QryStr = "Select " & SelFld_ToDisplay & " from [" & tabname & "] WHERE (" & SummaryCol3 & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
            Else
                QryStr = "Select " & SelFld_ToDisplay & " from [" & tabname & "] WHERE (" & SummaryCol3 & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
            End If
            cDs = FillDataset(QryStr, CommandType.Text)
            Me.ResumeLayout()

            Call ExtensionMethods.ExtensionMethods.DoubleBuffered(DataGridView5, True)
            DataGridView5.DataSource = cDs.Tables(0)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub DataGridView6_Details()
        Dim SummaryCol4 As String = Nothing
        If DataGridView6.Rows.Count = 0 Then Exit Sub
        Try
            If DisplayType = "Summary" Then
                For i As Integer = 0 To DataGridView6.Rows.Count - 1
                    CelValue = DataGridView6.Rows(i).Cells(0).Value()
                    If gCFDate.Contains(gReFirstFld) Then
                        SummaryCol4 = SummaryCol4 & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(Convert.ToString(CelValue), "'", "''") & "','dd/MM/yyyy') OR "
                    Else
                        SummaryCol4 = SummaryCol4 & "[" & gReFirstFld & "]=" & ToSqlLiteral_29(CelValue) & " OR "
                    End If
                Next i

                SummaryCol4 = SummaryCol4.TrimEnd(" ")
                SummaryCol4 = SummaryCol4.TrimEnd("R")
                SummaryCol4 = SummaryCol4.TrimEnd("O")
                SummaryCol4 = SummaryCol4.TrimEnd(" ")

            ElseIf DisplayType = "Details" Then
                For i As Integer = 0 To DataGridView6.Rows.Count - 1
                    CelValue = DataGridView6.Rows(i).Cells(0).Value()
                    CelValue1 = DataGridView6.Rows(i).Cells(1).Value()
                    If gCFDate.Contains(gReFirstFld) Then
                        SummaryCol4 = SummaryCol4 & "(format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(Convert.ToString(CelValue), "'", "''") & "','dd/MM/yyyy') and [" & gReSecFld & "]=" & ToSqlLiteral_29(CelValue1) & ") OR "
                    Else
                        SummaryCol4 = SummaryCol4 & "([" & gReFirstFld & "]=" & ToSqlLiteral_29(CelValue) & " and [" & gReSecFld & "]=" & ToSqlLiteral_29(CelValue1) & ") OR "
                    End If
                Next i

                SummaryCol4 = SummaryCol4.TrimEnd(" ")
                SummaryCol4 = SummaryCol4.TrimEnd("R")
                SummaryCol4 = SummaryCol4.TrimEnd("O")
                SummaryCol4 = SummaryCol4.TrimEnd(" ")

            Else

                For i As Integer = 0 To DataGridView6.RowCount - 1
                    CelValue = DataGridView6.Rows(i).Cells(0).Value
                    CelValue1 = DataGridView6.Rows(i).Cells(1).Value
                    If gCFDate.Contains(gReFirstFld) Then
                        SummaryCol4 = SummaryCol4 & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(Convert.ToString(CelValue), "'", "''") & "','dd/MM/yyyy') OR "
                    Else
                        SummaryCol4 = SummaryCol4 & "[" & gReFirstFld & "]='" & Replace(Convert.ToString(CelValue), "'", "''") & "' OR "
                    End If
                Next i
                SummaryCol4 = SummaryCol4.TrimEnd(" ")
                SummaryCol4 = SummaryCol4.TrimEnd("R")
                SummaryCol4 = SummaryCol4.TrimEnd("O")
                SummaryCol4 = SummaryCol4.TrimEnd(" ")
            End If

        Catch ex As Exception
        End Try

        Try
            Dim SelFld_ToDisplay As String = Nothing
            For cnt As Integer = 0 To gRESelFld_ToDis.Count - 1
                SelFld_ToDisplay = SelFld_ToDisplay & "[" & gRESelFld_ToDis.Item(cnt).ToString & "]" & ","
            Next cnt

            SelFld_ToDisplay = SelFld_ToDisplay.TrimEnd(",")
            If DisplayType = "Summary" Then
                QryStr = "Select " & SelFld_ToDisplay & " from [" & tabname & "] WHERE (" & SummaryCol4 & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

            ElseIf DisplayType = "Details" Then
                QryStr = "Select " & SelFld_ToDisplay & " from [" & tabname & "] WHERE (" & SummaryCol4 & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
            Else
                QryStr = "Select " & SelFld_ToDisplay & " from [" & tabname & "] WHERE (" & SummaryCol4 & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
            End If
            cDs = FillDataset(QryStr, CommandType.Text)
            Me.ResumeLayout()

            Call ExtensionMethods.ExtensionMethods.DoubleBuffered(DataGridView6, True)
            DataGridView6.DataSource = cDs.Tables(0)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub DataGridView7_Details()
        Dim SummaryCol5 As String = Nothing
        If DataGridView7.Rows.Count = 0 Then Exit Sub
        Try
            If DisplayType = "Summary" Then
                For i As Integer = 0 To DataGridView7.Rows.Count - 1
                    CelValue = DataGridView7.Rows(i).Cells(0).Value()
                    If gCFDate.Contains(gReFirstFld) Then
                        SummaryCol5 = SummaryCol5 & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(Convert.ToString(CelValue), "'", "''") & "','dd/MM/yyyy') OR "
                    Else
                        SummaryCol5 = SummaryCol5 & "[" & gReFirstFld & "]=" & ToSqlLiteral_29(CelValue) & " OR "
                    End If
                Next i

                SummaryCol5 = SummaryCol5.TrimEnd(" ")
                SummaryCol5 = SummaryCol5.TrimEnd("R")
                SummaryCol5 = SummaryCol5.TrimEnd("O")
                SummaryCol5 = SummaryCol5.TrimEnd(" ")

            ElseIf DisplayType = "Details" Then
                For i As Integer = 0 To DataGridView7.Rows.Count - 1
                    CelValue = DataGridView7.Rows(i).Cells(0).Value()
                    CelValue1 = DataGridView7.Rows(i).Cells(1).Value()
                    If gCFDate.Contains(gReFirstFld) Then
                        SummaryCol5 = SummaryCol5 & "(format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(Convert.ToString(CelValue), "'", "''") & "','dd/MM/yyyy') and [" & gReSecFld & "]=" & ToSqlLiteral_29(CelValue1) & ") OR "
                    Else
                        SummaryCol5 = SummaryCol5 & "([" & gReFirstFld & "]=" & ToSqlLiteral_29(CelValue) & " and [" & gReSecFld & "]=" & ToSqlLiteral_29(CelValue1) & ") OR "
                    End If
                Next i

                SummaryCol5 = SummaryCol5.TrimEnd(" ")
                SummaryCol5 = SummaryCol5.TrimEnd("R")
                SummaryCol5 = SummaryCol5.TrimEnd("O")
                SummaryCol5 = SummaryCol5.TrimEnd(" ")

            Else

                For i As Integer = 0 To DataGridView7.RowCount - 1
                    CelValue = DataGridView7.Rows(i).Cells(0).Value
                    CelValue1 = DataGridView7.Rows(i).Cells(1).Value
                    If gCFDate.Contains(gReFirstFld) Then
                        SummaryCol5 = SummaryCol5 & "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(Convert.ToString(CelValue), "'", "''") & "','dd/MM/yyyy') OR "
                    Else
                        SummaryCol5 = SummaryCol5 & "[" & gReFirstFld & "]='" & Replace(Convert.ToString(CelValue), "'", "''") & "' OR "
                    End If
                Next i
                SummaryCol5 = SummaryCol5.TrimEnd(" ")
                SummaryCol5 = SummaryCol5.TrimEnd("R")
                SummaryCol5 = SummaryCol5.TrimEnd("O")
                SummaryCol5 = SummaryCol5.TrimEnd(" ")
            End If

        Catch ex As Exception
        End Try

        Try
            Dim SelFld_ToDisplay As String = Nothing
            For cnt As Integer = 0 To gRESelFld_ToDis.Count - 1
                SelFld_ToDisplay = SelFld_ToDisplay & "[" & gRESelFld_ToDis.Item(cnt).ToString & "]" & ","
            Next cnt

            SelFld_ToDisplay = SelFld_ToDisplay.TrimEnd(",")
            If DisplayType = "Summary" Then
                QryStr = "Select " & SelFld_ToDisplay & " from [" & tabname & "] WHERE (" & SummaryCol5 & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

            ElseIf DisplayType = "Details" Then
                QryStr = "Select " & SelFld_ToDisplay & " from [" & tabname & "] WHERE (" & SummaryCol5 & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
            Else
                QryStr = "Select " & SelFld_ToDisplay & " from [" & tabname & "] WHERE (" & SummaryCol5 & ")" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
            End If
            cDs = FillDataset(QryStr, CommandType.Text)
            Me.ResumeLayout()

            Call ExtensionMethods.ExtensionMethods.DoubleBuffered(DataGridView7, True)
            DataGridView7.DataSource = cDs.Tables(0)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
