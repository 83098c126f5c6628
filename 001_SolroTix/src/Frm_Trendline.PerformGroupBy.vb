Option Compare Text

Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports SolroTix.ExtensionMethods


Partial Public Class Frm_Trendline
    Inherits System.Windows.Forms.Form

    Private Sub EmpCol()
        Try
            Dim EmpC As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            For colNo As Long = EmpC To 1 Step -1

                If Globals.ThisAddIn.Application.WorksheetFunction.CountA((Globals.ThisAddIn.Application.ActiveSheet.Columns(colNo))) = 1 Then
                    If Globals.ThisAddIn.Application.ActiveSheet.cells(1, colNo).value IsNot Nothing Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(colNo).EntireColumn.Delete()
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub rad_OptionCombine_Click(ByVal sender As Object, ByVal e As EventArgs) Handles rad_OptionCombine.Click
        If Me.rad_OptionCombine.Checked = True Then
            Me.Grp_Combine_Column.Visible = True
            Me.cb_TransposeColumn.Items.Clear()
            FldName = CheckListOfFieldName("DR_CR")
            Me.cb_TransposeColumn.Items.Add(FldName)
            Me.cb_TransposeColumn.SelectedIndex = 0
            Me.cb_TransposeColumn.Enabled = False
        Else
            Me.Grp_Combine_Column.Visible = False
            Me.cb_TransposeColumn.Enabled = True
            Me.cb_TransposeColumn.Items.Clear()
            For i As Integer = 0 To gCFNum.Count - 1
                Me.cb_TransposeColumn.Items.Add(gCFNum(i))
            Next
            Me.cb_TransposeColumn.SelectedIndex = 0
        End If
    End Sub

    Private Sub rb_SparkLine_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rb_SparkLine.CheckedChanged
        If Me.rb_SparkLine.Checked = True Then
            Me.Grp_Sparklines.Visible = True
            Me.Grp_ChartOptions.Visible = False
            Me.grp_Selworksheet.Visible = False
            Me.Grp_SelPos.Visible = False
        End If
    End Sub

    Private Sub Chk_Variances_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_Variances.CheckedChanged
        If Me.Chk_Variances.Checked = True Then
            Me.Chk_Count_Occurrence.Checked = True
        End If
    End Sub

    Private Sub Combine_Columns()
        If DB_Trendline2 = DB_Trendline3 Then
            EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Me.ErrorProvider1.SetError(Me.cmb_DebitColumn, "Both the Selected Debit and Credit column is Same")
        Else
            If DB_Trendline4 = "Debit" Then
                MinusCol = column - 1
            ElseIf DB_Trendline4 = "Credit" Then
                MinusCol = column
            End If
            If MinusCol = column Then
                OtherCol = column - 1
            Else
                OtherCol = column
            End If
            row = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            column = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
            Try
                FldName = CheckListOfFieldName("DR_CR")
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, column + 1).value = FldName

                totalCol = Globals.ThisAddIn.Application.ActiveSheet.usedrange.columns.count
                debitCol = DB_Trendline2
                creditCol = DB_Trendline3
                For i = 1 To column
                    If LCase(Convert.ToString(Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).value)) = LCase(debitCol) Then
                        d_n = i
                        Exit For
                    End If
                Next
                For i = 1 To column
                    If LCase(Convert.ToString(Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).value)) = LCase(creditCol) Then
                        c_n = i
                        Exit For
                    End If
                Next
                For i As Long = 2 To row
                    Dim debitValue As Double = Globals.ThisAddIn.Application.Cells(i, d_n).value
                    Dim creditValue As Double = Globals.ThisAddIn.Application.Cells(i, c_n).value
                    Try
                        If DB_Trendline4 = "Debit" Then
                            If debitValue <> 0 And creditValue <> 0 Then

                                Dim total As Double = creditValue - debitValue
                                Globals.ThisAddIn.Application.Cells(i, totalCol).value = total
                            ElseIf debitValue = 0 Then
                                Globals.ThisAddIn.Application.Cells(i, totalCol).value = creditValue
                            Else
                                If debitValue < 0 Then
                                    Globals.ThisAddIn.Application.Cells(i, totalCol).value = debitValue
                                Else
                                    Globals.ThisAddIn.Application.Cells(i, totalCol).value = "-" & debitValue
                                End If
                            End If
                        ElseIf DB_Trendline4 = "Credit" Then
                            If creditValue <> 0 And debitValue <> 0 Then
                                Dim total As Double = debitValue - creditValue
                                Globals.ThisAddIn.Application.Cells(i, totalCol).value = total
                            ElseIf creditValue = 0 Then
                                Globals.ThisAddIn.Application.Cells(i, totalCol).value = debitValue
                            Else
                                If creditValue < 0 Then
                                    Globals.ThisAddIn.Application.Cells(i, totalCol).value = creditValue
                                Else
                                    Globals.ThisAddIn.Application.Cells(i, totalCol).value = "-" & creditValue
                                End If
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                Next
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Me.Close()
            Catch ex As Exception
                MessageBox.Show("Unable to combine the columns: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
            Me.Close()
        End If
    End Sub
    Protected Sub PerformGroupBy()

        Try
            EmptyGlobalVariables()
            gReActualcond = Nothing
            gReGroupBy = Nothing
            gReGroupByQry = Nothing
            gReFirstFld = "[" & DB_Trendline5 & "]"
            gReSecFld = "[" & DB_Trendline7 & "]"


            If Me.OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Nothing
                gReActualcond = Nothing
            ElseIf Me.OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & Trim(txtCondition.Text)
            ElseIf Me.OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
            ElseIf Me.OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
            End If

            For i As Integer = 0 To DB_Trendline9.Count - 1
                If DB_Trendline5 = DB_Trendline9(i) Then
                    tabCtrlNumericStrat.SelectedIndex = 0
                    MessageBox.Show("Cannot Group By Field " & gReFirstFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = System.Windows.Forms.DialogResult.None
                    Exit Sub
                End If
            Next
            AddGroupByFieldsPost(lstGrpSelFlds)

            gReRngFrom = txtFrom.Text
            gReRngTo = txtTo.Text

            Try
                gRESelFld_ToDis = New ArrayList
                For fldIdx As Integer = 0 To DB_Trendline19.Count - 1
                    gRESelFld_ToDis.Add(DB_Trendline19(fldIdx).ToString)
                Next
            Catch ex As Exception

            End Try

            If gReGroupBy <> Nothing Then
                gREQryStr = "Select " & gReFirstFld & "," & gReGroupByQry & " from [" + tabname + "] " & gReActualcond & " group by " & gReGroupBy & gReFirstFld & " "
            End If


            GFName = "TrendLine"
            If eCTemp = "Yes" Then
                temp_GFunName = "TrendLine"
                AddTo_TemplateLog(1)
            Else

                Dim frmResult As New FrmNavigate
                With frmResult
                    If FrmResultsEarlyBinding() = True Then
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndPrb()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndPrb()
                        Exit Sub
                    End If
                    '-------------------------Extract select field only for display----------
                    Dim dtResult As DataTable = cDs.Tables(0).Copy
                    cDs = New DataSet
                    Dim occFld As String = Nothing
                    Try
                        Dim splitGrp As String() = gReGroupBy.Split(",")
                        occFld = "cnt_" & splitGrp(0).Replace("[", "").Replace("]", "")
                    Catch ex As Exception
                    End Try
                    WINCER_PF.processThread.Show("Extracting data...Please wait.")
                    Dim occ As Integer = CInt(DB_Trendline11)
                    Dim dtDiplayed As DataTable
                    Try
                        If DB_Trendline10 = "Occurence" Then
                            Dim occRows As DataRow() = dtResult.Select("[" & occFld & "]  > " & occ & "")
                            If occRows.Length = 0 Then
                                EndPrb()
                                MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Exit Sub
                            End If
                            dtDiplayed = occRows.CopyToDataTable
                        Else
                            dtDiplayed = dtResult
                        End If
                    Catch ex As Exception
                        EndPrb()
                        MessageBox.Show("Please select a valid condition for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Exit Sub
                    End Try
                    'For Addtrendline logic
                    cDs.Tables.Add(dtDiplayed)
                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                    .DataGridView1.DoubleBuffered(True)
                    .DataGridView1.DataSource = cDs.Tables(0)
                    Dim newds As DataSet = Extract_Result_from_CDs(.DataGridView1)
                    cDs = New DataSet
                    cDs = newds.Copy
                    .DataGridView1.DataSource = Nothing
                    '------------------------Extract Sel Field only for Display ending---------------------
                    .ExportToExcel()
                    EndPrb()
                    Try
                        If TL_ExtractValue = "Empty" Then
                            MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Exit Sub
                        End If
                    Catch ex As Exception
                    End Try
                    WINCER_PF.processThread.Show("Adding trendline...Please wait.")
                    Try
                        If DB_Trendline20 = "DisplayForm" Then
                            addTrendlineNewlogic(cDs.Tables(0))
                        Else
                            AddTrendLine()
                        End If

                    Catch ex As Exception

                    End Try
                    AdditionalOptions()
                    EndPrb()
                End With
            End If

        Catch ex As Exception
            EndPrb()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

End Class
