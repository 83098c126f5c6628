Option Compare Text

Partial Public Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView11_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Try

        Catch ex As Exception
        End Try

        Try
            Dim qrySelect As String = Nothing
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                qrySelect &= "[" & gRESelFld_ToDis(i).ToString & "],"
            Next
            qrySelect = qrySelect.TrimEnd(",")

            CelValue = DataGridView11.Rows(DataGridView11.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = DataGridView11.Rows(DataGridView11.CurrentCell.RowIndex).Cells(1).Value

            If Svr_sCAAT_Active = False Then
                If gReMinVal1 = Nothing Then
                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & qrySelect & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        If gCFNum.Contains(gReFirstFld) Then
                            QryStr = "Select " & qrySelect & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & CelValue & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) Then
                            QryStr = "Select " & qrySelect & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlText(CelValue) & "','dd/MM/yyyy') " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            QryStr = "Select " & qrySelect & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & SqlText(CelValue) & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        End If
                    End If
                Else
                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & qrySelect & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null and [" & gReMinVal1 & "]=" & CelValue & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        If gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            QryStr = "Select " & qrySelect & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & CelValue1 & " and [" & gReMinVal1 & "]=" & CelValue & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            QryStr = "Select " & qrySelect & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlText(CelValue1) & "','dd/MM/yyyy') and format([" & gReMinVal1 & "],'dd/MM/yyyy') =format('" & SqlText(CelValue) & "','dd/MM/yyyy')" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            QryStr = "Select " & qrySelect & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlText(CelValue1) & "','dd/MM/yyyy') and [" & gReMinVal1 & "]=" & CelValue & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFNum.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            QryStr = "Select " & qrySelect & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & CelValue1 & " and format([" & gReMinVal1 & "],'dd/MM/yyyy') =format('" & SqlText(CelValue) & "','dd/MM/yyyy') " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFNum.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1) Then
                            QryStr = "Select " & qrySelect & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & CelValue1 & " and [" & gReMinVal1 & "]='" & SqlText(CelValue) & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFStr.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            QryStr = "Select " & qrySelect & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & SqlText(CelValue1) & "' and [" & gReMinVal1 & "]=" & CelValue & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1) Then
                            QryStr = "Select " & qrySelect & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlText(CelValue1) & "','dd/MM/yyyy') and [" & gReMinVal1 & "]='" & SqlText(CelValue) & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFStr.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            QryStr = "Select " & qrySelect & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & SqlText(CelValue1) & "' and format([" & gReMinVal1 & "],'dd/MM/yyyy') =format('" & SqlText(CelValue) & "','dd/MM/yyyy') " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            QryStr = "Select " & qrySelect & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & SqlText(CelValue1) & "' and [" & gReMinVal1 & "]=" & CelValue & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        End If
                    End If
                End If
            End If

            DrillDownResult(QryStr)

        Catch ex As Exception

        End Try

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try

            If TabControl1.SelectedTab.Name <> "Chart" Then

                UpDateMyStatus()
                Btn_Excel_Chart.Visible = False
            Else

                If cDs.Tables(0).Columns.Count < 2 Then
                    MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                Else
                    ChartInitialize()
                    ModifyChartView()
                    Btn_Excel_Chart.Visible = True
                End If

            End If

            If TabControl1.SelectedTab.Name = "TabPage1" Then
                Btn_Extract.Visible = False

            Else

                Btn_Extract.Visible = True
            End If

            If gRePeriodType = "Details" Then

                If TabControl1.SelectedTab.Name = "TabPage_Rule1" Then

                    DataGridView1_Details()

                    ShowStatistics()
                    UpDateMyStatus()

                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule2" Then
                    DataGridView2_Details()

                    ShowStatistics()
                    UpDateMyStatus()

                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule3" Then
                    DataGridView3_Details()
                    ShowStatistics()
                    UpDateMyStatus()

                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule4" Then
                    DataGridView4_Details()
                    ShowStatistics()
                    UpDateMyStatus()

                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule5" Then
                    DataGridView5_Details()
                    ShowStatistics()
                    UpDateMyStatus()

                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule6" Then
                    DataGridView6_Details()
                    ShowStatistics()
                    UpDateMyStatus()

                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule7" Then
                    DataGridView7_Details()
                    ShowStatistics()
                    UpDateMyStatus()

                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule8" Then
                    DataGridView8_Details()
                    ShowStatistics()
                    UpDateMyStatus()

                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule9" Then
                    DataGridView9_Details()
                    ShowStatistics()
                    UpDateMyStatus()

                ElseIf TabControl1.SelectedTab.Name = "TabPage_Rule10" Then
                    DataGridView10_Details()
                    ShowStatistics()
                    UpDateMyStatus()

                ElseIf TabControl1.SelectedTab.Name = "All" Then
                    DataGridView11_Details()
                    ShowStatistics()
                    UpDateMyStatus()

                End If

            End If

        Catch ex As Exception
            Btn_Extract.Visible = TabControl1.SelectedTab Is Nothing OrElse TabControl1.SelectedTab.Name <> "TabPage1"
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


End Class
