Option Compare Text
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Excel_con = Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports SolroTix.GlobalVariable1
Imports WINCER_GRD
Imports WinCER_PF_Ctrl
Imports System.Data.SqlClient
Partial Public Class Frm_ClassifyTestNewLogic
    Inherits System.Windows.Forms.Form


    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        SavedTemplate_ModifiedStatus = "False"
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Me.Close()
        System.GC.Collect()
    End Sub


    Private Sub optAll_CheckedChanged(sender As Object, e As EventArgs) Handles OptAll.CheckedChanged
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub


    Private Sub optRange_CheckedChanged(sender As Object, e As EventArgs) Handles OptRange.CheckedChanged
        txtFrom.Enabled = True
        txtTo.Enabled = True

        txtFrom.Maximum = gCFTotalRows
        txtFrom.Text = 1
        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows

    End Sub


    Private Sub CmdFX_Click(sender As Object, e As EventArgs) Handles CmdFX.Click
        Try

            If Rb_DefaultCondition.Checked = True Then
                Display_Condition = "Default"

            Else

                If Rb_ResultCondition.Checked = True Then
                    Display_Condition = "ResultForm"
                    FunName = "Classify"
                    FirstFld = Nothing
                    SecondaryFld = Nothing
                    GroupFld = Nothing
                    For h = 0 To cboAnalysisClassifyClassification.CheckedItems.Count - 1
                        FirstFld = FirstFld + cboAnalysisClassifyClassification.CheckedItems.Item(h).ToString + ","
                    Next
                    If FirstFld IsNot Nothing Then FirstFld = FirstFld.TrimEnd(",")

                    For h = 0 To lvSelFlds.CheckedItems.Count - 1
                        SecondaryFld = SecondaryFld + lvSelFlds.CheckedItems.Item(h).ToString + ","
                    Next
                    If SecondaryFld IsNot Nothing Then SecondaryFld = SecondaryFld.TrimEnd(",")

                    For h = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                        GroupFld = GroupFld + lstGrpSelFlds.CheckedItems.Item(h).ToString + ","
                    Next
                    If GroupFld IsNot Nothing Then GroupFld = GroupFld.TrimEnd(",")

                    If lstDifferenceFlds.Items.Count = 0 Then
                        ClassifyDiff = Nothing
                    Else
                        ClassifyDiff = CStr(lstDifferenceFlds.Items.Count)
                    End If
                End If

            End If
        Catch ex As Exception
        End Try
        Dim FrmanaFilter As New FrmAnaliticalFilter
        FrmanaFilter.ShowDialog()
        FrmanaFilter.Dispose()
        txtCondition.Text = gSoAPAnalyticalFilter
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        If Svr_sCAAT_Active = True Then
            If Sampling_Status = True Then
                Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "Classified_Sampling.html")
            ElseIf TrendLineStatus = True Then
                Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "Classified_Trendline.html")
            Else
                Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "GroupBy.html")
            End If
        ElseIf Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "GroupBy.html")
            ElseIf eCAAT_Pro_SelectState = True Then
                If Sampling_Status = True Then
                    Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "TotCount.html")
                Else
                    Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "GroupBy.html")
                End If
            Else
                If TrendLineStatus = True Then
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "GroupBy_Fun.html")
                Else
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "GroupBy.html")
                End If
            End If

        End If
    End Sub

    Private Sub ChkSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles ChkSelectAll.CheckedChanged
        If ChkSelectAll.Checked = True Then
            SelectAll(lvSelFlds)
            ListBox1.Items.Clear()
            ListBox2.Items.Clear()
            lstAuthNumPriFlds.Items.Clear()
            For i = 0 To lvSelFlds.Items.Count - 1
                If lvSelFlds.GetItemChecked(i) = True Then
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

    Private Sub FormAnalysisClassify_HelpButtonClicked(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        Try
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Classify.html")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Chk_SelectAllFld_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAllFld.CheckedChanged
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
        Try

            If eLambda_Status = "True" Then

            Else

                If cboAnalysisClassifyClassification.CheckedItems.Count = 1 Then
                    Rb_ResultForm.Checked = True
                    Grp_ResultOption.Enabled = True
                ElseIf cboAnalysisClassifyClassification.CheckedItems.Count > 1 Then
                    Rb_ResultForm.Checked = False
                    Grp_ResultOption.Enabled = False
                Else
                    Rb_ResultForm.Checked = True
                    Grp_ResultOption.Enabled = True
                End If
            End If
        Catch ex As Exception
        End Try

        Try
            If Me.Sampling_BySelection_ByCharacter = True Then
                Dim firstItem = cboAnalysisClassifyClassification.SelectedItem.ToString

                For index As Integer = 0 To cboAnalysisClassifyClassification.Items.Count - 1
                    If firstItem <> cboAnalysisClassifyClassification.Items.Item(index).ToString Then
                        cboAnalysisClassifyClassification.SetItemCheckState(index, CheckState.Unchecked)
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

    Private Sub Chk_SelectAll_Click(sender As Object, e As EventArgs) Handles Chk_SelectAll.Click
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



    Private Function Extract_Result_from_CDs(DataGridView1 As DataGridView) As DataSet
        Dim Ds_New As New DataSet
        Try
            gDGVcurrentValueGroupBy = ""
            Dim CriFlitersFlds As String = Nothing

            'Extract Criteria Fields
            Try


                If gRESelFld_ToDis.Count = Nothing Then
                    If gCFAllFields.Count = gCFOrderFields.Count Then
                        For k = 0 To gCFOrderFields.Count - 1
                            CriFlitersFlds = CriFlitersFlds & "[" & gCFOrderFields(k) & "],"
                        Next
                    Else
                        For k = 0 To gCFAllFields.Count - 1
                            CriFlitersFlds = CriFlitersFlds & "[" & gCFAllFields(k) & "],"
                        Next
                    End If
                Else

                    For l = 0 To gRESelFld_ToDis.Count - 1
                        If gCFDate.Contains(gRESelFld_ToDis.Item(l).ToString) = True Then
                            CriFlitersFlds = CriFlitersFlds + "[" + gRESelFld_ToDis.Item(l).ToString + "]" + ","
                        Else
                            CriFlitersFlds = CriFlitersFlds + "[" + gRESelFld_ToDis.Item(l).ToString + "]" + ","
                        End If
                    Next
                End If

                CriFlitersFlds = CriFlitersFlds.TrimEnd(",".ToCharArray)
            Catch ex As Exception
            End Try
            SamplingDataAdapter = New System.Data.DataTable
            Ary_Cond.Clear()
            Ary_Cond1.Clear()
            Ary_Count.Clear()
            Ary_Sum.Clear()
            Ary_Avg.Clear()
            Ary_Min.Clear()
            Ary_Max.Clear()
            For i = 0 To DataGridView1.Rows.Count - 1

                CelValue = DataGridView1.Rows(i).Cells(0).Value
                Dim celValueChk As Object = DataGridView1.Rows(i).Cells(0).Value

                AddGroupByClauseForDrillDown(i, DataGridView1)
                gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1)
                Dim fstrQuery As String = Nothing
                If Svr_sCAAT_Active = True Then
                    If CelValue.ToString = Nothing Then
                        fstrQuery = "Select " + CriFlitersFlds + " from [" + Svr_gReTblNo + "] WHERE (" + gReFirstFld + " is Null Or " + gReFirstFld + " = '') " & gDGVcurrentValueGroupBy & " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                    Else
                        fstrQuery = "Select " + CriFlitersFlds + " from [" + Svr_gReTblNo + "] WHERE " + gReFirstFld + "='" & Replace(CStr(CelValue), "'", "''") & "' " & gDGVcurrentValueGroupBy & " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                    End If
                ElseIf Svr_sCAAT_Active = False Then
                    If CelValue.ToString = Nothing Then
                        fstrQuery = "Select " + CriFlitersFlds + " from [" + tabname + "] WHERE (" + gReFirstFld + " is Null Or " + gReFirstFld + " = '') " & gDGVcurrentValueGroupBy & " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                    Else
                        fstrQuery = "Select " + CriFlitersFlds + " from [" + tabname + "] WHERE " + gReFirstFld + "='" & Replace(CStr(CelValue), "'", "''") & "' " & gDGVcurrentValueGroupBy & " " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + " "
                    End If
                End If
                If Svr_sCAAT_Active = True Then
                    Ds1 = Svr_FillDataset(fstrQuery, CommandType.Text, Nothing)
                ElseIf Svr_sCAAT_Active = False Then
                    Ds1 = FillDataset(fstrQuery, CommandType.Text, Nothing)
                End If

                Try

                    Dim arrValue As Object = Nothing
                    Dim arrValue1 As Object = Nothing
                    Dim arrValue2 As Object = Nothing

                    Dim arrValue3 As Object = Nothing
                    Dim arrValue4 As Object = Nothing

                    Try
                        arrValue = Ds1.Tables(0).Compute("Count(" + gReSecFld.Replace("[", "").Replace("]", "") + ")", gReSecFld + " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Try
                        arrValue1 = Ds1.Tables(0).Compute("Sum(" + gReSecFld.Replace("[", "").Replace("]", "") + ")", gReSecFld + " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Try
                        arrValue2 = Ds1.Tables(0).Compute("Avg(" + gReSecFld.Replace("[", "").Replace("]", "") + ")", gReSecFld + " IS NOT NULL")
                    Catch ex As Exception
                    End Try


                    Try
                        arrValue3 = Ds1.Tables(0).Compute("Max(" + gReSecFld.Replace("[", "").Replace("]", "") + ")", gReSecFld + " IS NOT NULL")
                    Catch ex As Exception
                    End Try
                    Try
                        arrValue4 = Ds1.Tables(0).Compute("Min(" + gReSecFld.Replace("[", "").Replace("]", "") + ")", gReSecFld + " IS NOT NULL")
                    Catch ex As Exception
                    End Try


                    Dim c As String = Nothing

                    Try
                        If Chk_Variances.Checked = True Then
                            c = ((arrValue3 - arrValue4) * 100) / arrValue4
                            If CDbl(c) > CDbl(txt_Resultcondition.Text) Or txt_Resultcondition.Text = "0" Then
                                Try
                                    Ary_Cond.Add(celValueChk)
                                    Ary_Cond1.Add(CntValue)
                                    Ary_Count.Add(arrValue)
                                    Ary_Sum.Add(arrValue1)
                                    Ary_Avg.Add(arrValue2)
                                    Ary_Min.Add(arrValue4)
                                    Ary_Max.Add(arrValue3)
                                Catch ex As Exception
                                End Try


                                Insert_Into_Table_for_TrendLine(Ds1)
                            End If
                        Else

                            Try
                                Ary_Cond.Add(celValueChk)
                                Ary_Cond1.Add(CntValue)
                                Ary_Count.Add(arrValue)
                                Ary_Sum.Add(arrValue1)
                                Ary_Avg.Add(arrValue2)
                                Ary_Min.Add(arrValue4)
                                Ary_Max.Add(arrValue3)
                            Catch ex As Exception
                            End Try

                            Insert_Into_Table_for_TrendLine(Ds1)
                        End If
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try

            Next
            Ds_New.Tables.Add(SamplingDataAdapter)

        Catch ex As Exception
        End Try
        Return Ds_New
    End Function

End Class
