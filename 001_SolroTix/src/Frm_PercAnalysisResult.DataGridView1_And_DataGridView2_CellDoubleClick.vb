Option Compare Text

Imports System.Data.SqlClient
Imports WINCER_GRD

Partial Public Class Frm_PercAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Double Clicking Event of First Level Grid 
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        Try
        Catch ex As Exception
        End Try

        Try

            Dim SelFld As String
            SelFld = Nothing

            For i As Integer = 0 To GlobalVariable1.gRESelFld_ToDis.Count - 1
                SelFld = SelFld + "[" & GlobalVariable1.gRESelFld_ToDis(i).ToString & "],"
            Next
            SelFld = SelFld.TrimEnd(",")

            GlobalVariable1.CelValue = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Value
            AddGroupByClauseForDrillDown(DataGridView1, DataGridView1.CurrentCell.RowIndex)
            GlobalVariable1.gDGVcurrentValueGroupBy = Replace(LCase(GlobalVariable1.gDGVcurrentValueGroupBy), "where", " and ", 1, 1)

            If Server_Connection.Svr_sCAAT_Active = False Then
                If DisplayType = "Summary" Then
                    If GlobalVariable1.CelValue.ToString = Nothing Then
                        QryStr = "Select " & SelFld & " from [" & GlobalVariable1.tabname & "] WHERE [" & GlobalVariable1.gReFirstFld & "] is Null " & GlobalVariable1.gDGVcurrentValueGroupBy & " " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                    Else
                        If GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReFirstFld) Then
                            QryStr = "Select " & SelFld & " from [" & GlobalVariable1.tabname & "] WHERE [" & GlobalVariable1.gReFirstFld & "]=" & NumericSqlLiteral(GlobalVariable1.CelValue) & " " & GlobalVariable1.gDGVcurrentValueGroupBy & " " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        ElseIf GlobalVariable1.gCFDate.Contains(GlobalVariable1.gReFirstFld) Then
                            QryStr = "Select " & SelFld & " from [" & GlobalVariable1.tabname & "] WHERE format([" & GlobalVariable1.gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CStr(GlobalVariable1.CelValue), "'", "''") & "','dd/MM/yyyy') " & GlobalVariable1.gDGVcurrentValueGroupBy & " " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        Else
                            QryStr = "Select " & SelFld & " from [" & GlobalVariable1.tabname & "] WHERE [" & GlobalVariable1.gReFirstFld & "]='" & Replace(CStr(GlobalVariable1.CelValue), "'", "''") & "' " & GlobalVariable1.gDGVcurrentValueGroupBy & " " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        End If
                    End If
                ElseIf DisplayType = "Details" Then
                    If GlobalVariable1.CelValue.ToString = Nothing Then
                        QryStr = "Select " & SelFld & " from [" & GlobalVariable1.tabname & "] WHERE [" & GlobalVariable1.gReFirstFld & "] is Null and [" & GlobalVariable1.gReSecFld & "]=" & NumericSqlLiteral(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value) & " " & GlobalVariable1.gDGVcurrentValueGroupBy & " " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                    Else
                        If GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReFirstFld) Then
                            QryStr = "Select " & SelFld & " from [" & GlobalVariable1.tabname & "] WHERE [" & GlobalVariable1.gReFirstFld & "]=" & NumericSqlLiteral(GlobalVariable1.CelValue) & " and [" & GlobalVariable1.gReSecFld & "]=" & NumericSqlLiteral(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value) & " " & GlobalVariable1.gDGVcurrentValueGroupBy & " " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        ElseIf GlobalVariable1.gCFDate.Contains(GlobalVariable1.gReFirstFld) Then
                            QryStr = "Select " & SelFld & " from [" & GlobalVariable1.tabname & "] WHERE format([" & GlobalVariable1.gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CStr(GlobalVariable1.CelValue), "'", "''") & "','dd/MM/yyyy') and [" & GlobalVariable1.gReSecFld & "]=" & NumericSqlLiteral(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value) & " " & GlobalVariable1.gDGVcurrentValueGroupBy & " " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        Else
                            QryStr = "Select " & SelFld & " from [" & GlobalVariable1.tabname & "] WHERE [" & GlobalVariable1.gReFirstFld & "]='" & Replace(CStr(GlobalVariable1.CelValue), "'", "''") & "' and [" & GlobalVariable1.gReSecFld & "]=" & NumericSqlLiteral(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value) & " " & GlobalVariable1.gDGVcurrentValueGroupBy & " " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        End If
                    End If
                End If
            Else
                If GlobalVariable1.CelValue.ToString = Nothing Then
                    QryStr = "Select " & SelFld & " from [" & GlobalVariable1.tabname & "] WHERE [" & GlobalVariable1.gReFirstFld & "] is Null " & GlobalVariable1.gDGVcurrentValueGroupBy & " " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                Else
                    If GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReFirstFld) Then
                        QryStr = "Select " & SelFld & " from [" & GlobalVariable1.tabname & "] WHERE [" & GlobalVariable1.gReFirstFld & "]=" & NumericSqlLiteral(GlobalVariable1.CelValue) & " " & GlobalVariable1.gDGVcurrentValueGroupBy & " " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                    ElseIf GlobalVariable1.gCFDate.Contains(GlobalVariable1.gReFirstFld) Then
                        QryStr = "Select " & SelFld & " from [" & GlobalVariable1.tabname & "] WHERE format([" & GlobalVariable1.gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CStr(GlobalVariable1.CelValue), "'", "''") & "','dd/MM/yyyy') " & GlobalVariable1.gDGVcurrentValueGroupBy & " " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                    Else
                        QryStr = "Select " & SelFld & " from [" & GlobalVariable1.tabname & "] WHERE [" & GlobalVariable1.gReFirstFld & "]='" & Replace(CStr(GlobalVariable1.CelValue), "'", "''") & "' " & GlobalVariable1.gDGVcurrentValueGroupBy & " " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                    End If
                End If
            End If
            Call DrillDownResult(QryStr)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Double Clicking Event of Second Level Grid 
    ''' </summary>
    Private Sub DataGridView2_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        Try
        Catch ex As Exception
        End Try

        Try

            Dim SelFld As String
            SelFld = Nothing

            For i As Integer = 0 To GlobalVariable1.gRESelFld_ToDis.Count - 1
                SelFld = SelFld + "[" & GlobalVariable1.gRESelFld_ToDis(i).ToString & "],"
            Next
            SelFld = SelFld.TrimEnd(",")

            GlobalVariable1.CelValue = DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(0).Value
            AddGroupByClauseForDrillDown(DataGridView2, DataGridView2.CurrentCell.RowIndex)
            GlobalVariable1.gDGVcurrentValueGroupBy = Replace(LCase(GlobalVariable1.gDGVcurrentValueGroupBy), "where", " and ", 1, 1)

            If Server_Connection.Svr_sCAAT_Active = False Then
                If DisplayType = "Summary" Then
                    If GlobalVariable1.CelValue.ToString = Nothing Then
                        QryStr = "Select " & SelFld & " from [" & GlobalVariable1.tabname & "] WHERE [" & GlobalVariable1.gReFirstFld & "] is Null " & GlobalVariable1.gDGVcurrentValueGroupBy & " " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                    Else
                        If GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReFirstFld) Then
                            QryStr = "Select " & SelFld & " from [" & GlobalVariable1.tabname & "] WHERE [" & GlobalVariable1.gReFirstFld & "]=" & NumericSqlLiteral(GlobalVariable1.CelValue) & " " & GlobalVariable1.gDGVcurrentValueGroupBy & " " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        ElseIf GlobalVariable1.gCFDate.Contains(GlobalVariable1.gReFirstFld) Then
                            QryStr = "Select " & SelFld & " from [" & GlobalVariable1.tabname & "] WHERE format([" & GlobalVariable1.gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CStr(GlobalVariable1.CelValue), "'", "''") & "','dd/MM/yyyy') " & GlobalVariable1.gDGVcurrentValueGroupBy & " " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        Else
                            QryStr = "Select " & SelFld & " from [" & GlobalVariable1.tabname & "] WHERE [" & GlobalVariable1.gReFirstFld & "]='" & Replace(CStr(GlobalVariable1.CelValue), "'", "''") & "' " & GlobalVariable1.gDGVcurrentValueGroupBy & " " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        End If
                    End If
                ElseIf DisplayType = "Details" Then
                    If GlobalVariable1.CelValue.ToString = Nothing Then
                        QryStr = "Select " & SelFld & " from [" & GlobalVariable1.tabname & "] WHERE [" & GlobalVariable1.gReFirstFld & "] is Null and [" & GlobalVariable1.gReSecFld & "]=" & NumericSqlLiteral(DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(1).Value) & " " & GlobalVariable1.gDGVcurrentValueGroupBy & " " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                    Else
                        If GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReFirstFld) Then
                            QryStr = "Select " & SelFld & " from [" & GlobalVariable1.tabname & "] WHERE [" & GlobalVariable1.gReFirstFld & "]=" & NumericSqlLiteral(GlobalVariable1.CelValue) & " and [" & GlobalVariable1.gReSecFld & "]=" & NumericSqlLiteral(DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(1).Value) & " " & GlobalVariable1.gDGVcurrentValueGroupBy & " " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        ElseIf GlobalVariable1.gCFDate.Contains(GlobalVariable1.gReFirstFld) Then
                            QryStr = "Select " & SelFld & " from [" & GlobalVariable1.tabname & "] WHERE format([" & GlobalVariable1.gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CStr(GlobalVariable1.CelValue), "'", "''") & "','dd/MM/yyyy') and [" & GlobalVariable1.gReSecFld & "]=" & NumericSqlLiteral(DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(1).Value) & " " & GlobalVariable1.gDGVcurrentValueGroupBy & " " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        Else
                            QryStr = "Select " & SelFld & " from [" & GlobalVariable1.tabname & "] WHERE [" & GlobalVariable1.gReFirstFld & "]='" & Replace(CStr(GlobalVariable1.CelValue), "'", "''") & "' and [" & GlobalVariable1.gReSecFld & "]=" & NumericSqlLiteral(DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(1).Value) & " " & GlobalVariable1.gDGVcurrentValueGroupBy & " " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        End If
                    End If
                End If
            Else
                If GlobalVariable1.CelValue.ToString = Nothing Then
                    QryStr = "Select " & SelFld & " from [" & GlobalVariable1.tabname & "] WHERE [" & GlobalVariable1.gReFirstFld & "] is Null " & GlobalVariable1.gDGVcurrentValueGroupBy & " " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                Else
                    If GlobalVariable1.gCFNum.Contains(GlobalVariable1.gReFirstFld) Then
                        QryStr = "Select " & SelFld & " from [" & GlobalVariable1.tabname & "] WHERE [" & GlobalVariable1.gReFirstFld & "]=" & NumericSqlLiteral(GlobalVariable1.CelValue) & " " & GlobalVariable1.gDGVcurrentValueGroupBy & " " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                    ElseIf GlobalVariable1.gCFDate.Contains(GlobalVariable1.gReFirstFld) Then
                        QryStr = "Select " & SelFld & " from [" & GlobalVariable1.tabname & "] WHERE format([" & GlobalVariable1.gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(CStr(GlobalVariable1.CelValue), "'", "''") & "','dd/MM/yyyy') " & GlobalVariable1.gDGVcurrentValueGroupBy & " " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                    Else
                        QryStr = "Select " & SelFld & " from [" & GlobalVariable1.tabname & "] WHERE [" & GlobalVariable1.gReFirstFld & "]='" & Replace(CStr(GlobalVariable1.CelValue), "'", "''") & "' " & GlobalVariable1.gDGVcurrentValueGroupBy & " " & Replace(GlobalVariable1.gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                    End If
                End If
            End If
            Call DrillDownResult(QryStr)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Text of a grid value for use as a number in a query; anything that is not a number becomes a quoted text literal
    ''' </summary>
    Private Shared Function NumericSqlLiteral(value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Dim text As String = CStr(value)
        If TypeOf value Is String Then
            Dim number As Decimal
            If Not Decimal.TryParse(text, Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture, number) Then
                Return "'" & Replace(text, "'", "''") & "'"
            End If
        ElseIf Not IsNumeric(value) Then
            Return "'" & Replace(text, "'", "''") & "'"
        End If
        Return text
    End Function


End Class
