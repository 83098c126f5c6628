Option Compare Text

Partial Public Class Temp_Frm_Classify
    Inherits System.Windows.Forms.Form

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        GlobalVariable1.SavedTemplate_ModifiedStatus = "False"
        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Close()
        GC.Collect()
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptAll.CheckedChanged
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub

    Private Sub optRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptRange.CheckedChanged
        txtFrom.Enabled = True
        txtTo.Enabled = True
        txtFrom.Maximum = gCFTotalRows
        txtFrom.Text = 1
        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows
    End Sub

    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        Try
            If Rb_DefaultCondition.Checked = True Then
                Display_Condition = "Default"
            ElseIf Rb_ResultCondition.Checked = True Then
                Display_Condition = "ResultForm"
                FunName = "Classify"
                FirstFld = Nothing
                SecondaryFld = Nothing
                GroupFld = Nothing
                For i As Integer = 0 To cboAnalysisClassifyClassification.CheckedItems.Count - 1
                    FirstFld &= cboAnalysisClassifyClassification.CheckedItems(i).ToString() & ","
                Next
                If FirstFld IsNot Nothing Then FirstFld = FirstFld.TrimEnd(",")
                For j As Integer = 0 To lvSelFlds.CheckedItems.Count - 1
                    SecondaryFld &= lvSelFlds.CheckedItems(j).ToString() & ","
                Next
                If SecondaryFld IsNot Nothing Then SecondaryFld = SecondaryFld.TrimEnd(",")
                For GrpNum As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                    GroupFld &= lstGrpSelFlds.CheckedItems(GrpNum).ToString() & ","
                Next
                If GroupFld IsNot Nothing Then GroupFld = GroupFld.TrimEnd(",")
                If lstDifferenceFlds.Items.Count = 0 Then
                    ClassifyDiff = Nothing
                Else
                    ClassifyDiff = lstDifferenceFlds.Items.Count
                End If
            End If

        Catch ex As Exception

        End Try

        Dim FrmAnaliticalFilter As New FrmAnaliticalFilter
        FrmAnaliticalFilter.ShowDialog()
        FrmAnaliticalFilter.Dispose()
        txtCondition.Text = gSoAPAnalyticalFilter
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        If eCAAT_BI_SelectState = True Then
            If TrendLineStatus = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ClassifiedTrendline.html")
            Else
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Classify.html")
            End If
        ElseIf eCAAT_Pro_SelectState = True Then
            If Sampling_Status = True Then
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "TotCount.html")
            Else
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "Classify.html")
            End If
        Else
            If TrendLineStatus = True Then
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ClassifiedTrendline.html")
            Else
                If Sampling_Status = True Then
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "TotCount.html")
                Else
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Classify.html")
                End If
            End If
        End If
    End Sub

    Private Sub ChkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkSelectAll.CheckedChanged
        If ChkSelectAll.Checked = True Then
            SelectAll(lvSelFlds)
            ListBox1.Items.Clear()
            ListBox2.Items.Clear()
            lstAuthNumPriFlds.Items.Clear()
            For i As Integer = 0 To lvSelFlds.Items.Count - 1
                If lvSelFlds.GetItemChecked(i) Then
                    ListBox1.Items.Add(lvSelFlds.Items(i).ToString)
                    ListBox2.Items.Add(lvSelFlds.Items(i).ToString)
                    lstAuthNumPriFlds.Items.Add(lvSelFlds.Items(i).ToString)
                End If
            Next
        Else
            UnSelectAll(lvSelFlds)
            ListBox1.Items.Clear()
            ListBox2.Items.Clear()
            lstAuthNumPriFlds.Items.Clear()
        End If
    End Sub

    Private Sub FormAnalysisClassify_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        Try
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Classify.html")
        Catch ex As Exception
        End Try
    End Sub


    Private Sub Chk_SelectAllFld_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAllFld.CheckedChanged
        If Chk_SelectAllFld.Checked = True Then
            If TrendLineStatus = False Then
                SelectAll(cboAnalysisClassifyClassification)

                If cboAnalysisClassifyClassification.CheckedItems.Count > 1 Then
                Else
                End If
            End If
        Else
            If TrendLineStatus = False Then
                UnSelectAll(cboAnalysisClassifyClassification)

                If cboAnalysisClassifyClassification.CheckedItems.Count > 1 Then
                Else
                End If
            End If
        End If
    End Sub


    Private Sub cboAnalysisClassifyClassification_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAnalysisClassifyClassification.SelectedIndexChanged
        If eLambda_Status = "True" Then
        Else
            Try
                If cboAnalysisClassifyClassification.CheckedItems.Count = 1 Then
                    Rb_ResultForm.Checked = True
                    Grp_ResultOption.Enabled = True
                    Chk_IndexSheet.Visible = False
                    Chk_IndexSheet.Checked = False
                ElseIf cboAnalysisClassifyClassification.CheckedItems.Count > 1 Then
                    Rb_ResultForm.Checked = False
                    Grp_ResultOption.Enabled = False
                    Chk_IndexSheet.Visible = True
                    Chk_IndexSheet.Checked = True
                Else
                    Rb_ResultForm.Checked = True
                    Grp_ResultOption.Enabled = True
                End If
            Catch ex As Exception
            End Try
        End If
        Try
            If Sampling_BySelection_ByCharacter = True Then
                Dim tmpCharacterFld As String
                tmpCharacterFld = cboAnalysisClassifyClassification.SelectedItem.ToString
                For i As Integer = 0 To cboAnalysisClassifyClassification.Items.Count - 1
                    If tmpCharacterFld <> cboAnalysisClassifyClassification.Items(i).ToString Then
                        cboAnalysisClassifyClassification.SetItemCheckState(i, CheckState.Unchecked)
                    End If
                Next
            Else
                If TrendLineStatus = False Then
                    If cboAnalysisClassifyClassification.CheckedItems.Count = 1 Then
                        Grp_ResultOption.Visible = True
                    ElseIf cboAnalysisClassifyClassification.CheckedItems.Count > 1 Then
                        Grp_ResultOption.Visible = True
                    Else
                        Grp_ResultOption.Visible = True
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Chk_SelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.Click
        Try
            If Chk_SelectAll.Checked = True Then
                Chk_Count.Checked = True
                Chk_Sum.Checked = True
                Chk_Average.Checked = True
                Chk_Maximum.Checked = True
                Chk_Minimum.Checked = True
                Chk_MVF.Checked = True
            ElseIf Chk_SelectAll.Checked = False Then
                Chk_Count.Checked = False
                Chk_Sum.Checked = False
                Chk_Average.Checked = False
                Chk_Maximum.Checked = False
                Chk_Minimum.Checked = False
                Chk_MVF.Checked = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Function Extract_Result_from_CDs(ByVal DataGridView1 As DataGridView) As DataSet
        Dim ds As New DataSet
        Try
            gDGVcurrentValueGroupBy = ""
            Dim flds As String = Nothing

            Try
                If gRESelFld_ToDis.Count = 0 Then
                    If gCFAllFields.Count = gCFOrderFields.Count Then
                        For i As Integer = 0 To gCFOrderFields.Count - 1
                            flds = flds & "[" & gCFOrderFields(i) & "],"
                        Next
                    Else
                        For i As Integer = 0 To gCFAllFields.Count - 1
                            flds = flds & "[" & gCFAllFields(i) & "],"
                        Next
                    End If
                Else
                    For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                        If gCFDate.Contains(gRESelFld_ToDis(i).ToString) Then
                            flds &= "[" + gRESelFld_ToDis(i).ToString + "],"
                        Else
                            flds &= "[" + gRESelFld_ToDis(i).ToString + "],"
                        End If
                    Next
                End If

                flds = flds.TrimEnd(",")

            Catch ex As Exception
            End Try

            SamplingDataAdapter = New DataTable
            Ary_Cond.Clear()
            Ary_Cond1.Clear()
            Ary_Count.Clear()
            Ary_Sum.Clear()
            Ary_Avg.Clear()
            Ary_Min.Clear()
            Ary_Max.Clear()
            For r As Integer = 0 To DataGridView1.Rows.Count - 1
                CelValue = DataGridView1.Rows(r).Cells(0).Value

                Dim WVar_cond As Object
                WVar_cond = DataGridView1.Rows(r).Cells(0).Value
                'New built query
                AddGroupByClauseForDrillDown(r, DataGridView1)
                gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1)

                Dim sql As String = Nothing
                If Svr_sCAAT_Active = False Then
                    If CelValue.ToString = Nothing Then
                        sql = "Select " + flds + " from [" & tabname & "] WHERE (" & gReFirstFld & " is Null Or " & gReFirstFld & " = '') " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        sql = "Select " + flds + " from [" & tabname & "] WHERE " & gReFirstFld & "='" & CelValue.ToString.Replace("'", "''") & "' " & gDGVcurrentValueGroupBy & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    End If
                End If

                If Svr_sCAAT_Active = False Then
                    Ds1 = FillDataset(sql, CommandType.Text, Nothing)
                End If

                Try
                    Dim cnt, sumvalue, avgvalue, maxvalue, minvalue As Object
                    cnt = Nothing
                    sumvalue = Nothing
                    avgvalue = Nothing
                    maxvalue = Nothing
                    minvalue = Nothing

                    Dim Variances_Cal As String
                    Try
                        cnt = Ds1.Tables(0).Compute("Count(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", gReSecFld & " IS NOT NULL")
                    Catch ex As Exception
                    End Try

                    Try
                        sumvalue = Ds1.Tables(0).Compute("Sum(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", gReSecFld & " IS NOT NULL")
                    Catch ex As Exception
                    End Try

                    Try
                        avgvalue = Ds1.Tables(0).Compute("Avg(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", gReSecFld & " IS NOT NULL")
                    Catch ex As Exception
                    End Try

                    Try
                        maxvalue = Ds1.Tables(0).Compute("Max(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", gReSecFld & " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Try
                        minvalue = Ds1.Tables(0).Compute("Min(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", gReSecFld & " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Variances_Cal = Nothing
                    Try
                        If Chk_Variances.Checked = True Then
                            Variances_Cal = ((maxvalue - minvalue) * 100) / minvalue

                            If CDbl(Variances_Cal) > CDbl(txt_Resultcondition.Text) Or txt_Resultcondition.Text = "0" Then

                                Try
                                    Ary_Cond.Add(WVar_cond)
                                    Ary_Cond1.Add(CntValue)
                                    Ary_Count.Add(cnt)
                                    Ary_Sum.Add(sumvalue)
                                    Ary_Avg.Add(avgvalue)
                                    Ary_Min.Add(minvalue)
                                    Ary_Max.Add(maxvalue)
                                Catch ex As Exception
                                End Try
                                Insert_Into_Table_for_TrendLine(Ds1)
                            End If
                        Else
                            Try
                                Ary_Cond.Add(WVar_cond)
                                Ary_Cond1.Add(CntValue)
                                Ary_Count.Add(cnt)
                                Ary_Sum.Add(sumvalue)
                                Ary_Avg.Add(avgvalue)
                                Ary_Min.Add(minvalue)
                                Ary_Max.Add(maxvalue)
                            Catch ex As Exception
                            End Try
                            Insert_Into_Table_for_TrendLine(Ds1)
                        End If
                    Catch ex As Exception
                    End Try

                Catch ex As Exception
                End Try
            Next
            ds.Tables.Add(SamplingDataAdapter)
        Catch ex As Exception

        End Try
        Return ds
    End Function

    Private Sub AddGroupByClauseForDrillDown(selRowNum As Integer, ByVal DataGridView1 As DataGridView)
        Dim strWhereClause As String = Nothing
        gDGVcurrentValueGroupBy = Nothing
        Try

            gReGroupBy = gReGroupBy.TrimEnd(",")

        Catch ex As Exception
        End Try

        If gReGroupBy <> Nothing Then
            gDGVcurrentValueGroupBy = "WHERE "
            Dim ColName As String
            Dim NewColumnNameGroupFieldDDR As String()
            Dim strgrp As String()
            ColName = gReGroupBy.ToString.Replace("[", "")
            ColName = ColName.Replace("]", "")
            NewColumnNameGroupFieldDDR = ColName.Split(",")
            strgrp = gReGroupBy.Split(",")
            For i As Integer = 0 To (strgrp.Count) - 1
                strWhereClause = Nothing
                Try
                    CntValue = DataGridView1.Rows(selRowNum).Cells(NewColumnNameGroupFieldDDR.GetValue(i).ToString).Value
                Catch ex As Exception
                End Try

                If IsCharacterField(strgrp.GetValue(i).ToString()) Then
                    If Svr_sCAAT_Active = False Then
                        If IsDBNull(CntValue) Then
                            strWhereClause += "LCase(" & strgrp.GetValue(i).ToString() & ")" & " IS NULL"
                        Else
                            strWhereClause += "LCase(" & strgrp.GetValue(i).ToString() & ")" & " ='" & Replace(LCase(CntValue), "'", "''") & "',"
                        End If
                    End If

                ElseIf isDateField(strgrp.GetValue(i).ToString()) Then
                    If IsDBNull(CntValue) Then
                        strWhereClause += LCase(strgrp.GetValue(i).ToString()) & " IS NULL"
                    Else
                        If Svr_sCAAT_Active = False Then
                            strWhereClause += strgrp.GetValue(i).ToString() & " = CDATE('" & Format(CntValue, "dd MMM yyyy") & "'),"
                        End If
                    End If
                ElseIf isNumericField(strgrp.GetValue(i).ToString()) Then
                    If IsDBNull(CntValue) Then
                        strWhereClause += strgrp.GetValue(i).ToString() & " IS NULL"
                    Else
                        strWhereClause += strgrp.GetValue(i).ToString() & "=" & CntValue & ","
                    End If
                End If

                Try
                    strWhereClause = strWhereClause.TrimEnd(",")
                    strWhereClause += " and "
                    gDGVcurrentValueGroupBy += strWhereClause
                Catch ex As Exception
                End Try
            Next
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd(" ")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("d")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("n")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("a")
        End If
    End Sub

End Class
