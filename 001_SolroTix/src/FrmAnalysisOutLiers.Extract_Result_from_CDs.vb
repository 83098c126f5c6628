' Drives an outlier-analysis form: handlers keep the filter text, row-range boxes, aggregate check
' boxes and report-mode controls consistent, and Extract_Result_from_CDs does the analysis. For
' each grid row it queries the rows matching that group, computes count, sum, average, maximum and
' minimum, and keeps the group if it passes the optional spread test. Kept groups are appended to
' seven shared lists that are cleared at the start of each run, and their rows go to
' Insert_Into_Table_for_TrendLine. Option Compare Text makes string `=` comparisons in this file
' case-insensitive.
Option Compare Text

Imports System.Data.OleDb


Partial Public Class FrmAnalysisOutLiers
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' A Nothing array adds no parameters; otherwise the parameters are added in array order, which
    ''' matters because OleDb binds "?" placeholders by position.
    ''' </summary>
    Private Shared Sub AssignParameters(ByVal cmd As OleDbCommand, ByVal cmdParameters() As OleDbParameter)
        If (cmdParameters Is Nothing) Then
            Exit Sub
        End If

        For Each _parameter As OleDbParameter In cmdParameters
            cmd.Parameters.Add(_parameter)
        Next
    End Sub

    ''' <summary>
    ''' The dialog is modal, so gSoAPAnalyticalFilter is read only after it closes; the form is
    ''' disposed afterwards because ShowDialog does not dispose it.
    ''' </summary>
    Private Sub CmdFX_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdFX.Click
        Dim Frm As New FrmAnaliticalFilter
        Frm.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        Frm.Dispose()
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OptAll.CheckedChanged
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub

    Private Sub optRange_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OptRange.CheckedChanged
        txtFrom.Enabled = True
        txtTo.Enabled = True

        ' Each maximum is set before its value so the default range of 1 to gCFTotalRows fits
        ' inside the limit.
        txtFrom.Maximum = gCFTotalRows
        txtFrom.Text = 1
        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows
    End Sub

    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub

    ''' <summary>
    ''' Handles both radio buttons. When TrendLineStatus is set the button always reads "Ok";
    ''' otherwise Details allows 3D reports and Summary clears and locks that option.
    ''' </summary>
    Private Sub Rb_Details_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_Summary.CheckedChanged, Rb_Details.CheckedChanged
        Try
            If TrendLineStatus = True Then
                cmdOK.Text = "Ok"
            Else
                If Rb_Details.Checked = True Then
                    cmdOK.Text = "Sample"
                    Chk_3DReports.Enabled = True
                ElseIf Rb_Summary.Checked = True Then
                    cmdOK.Text = "Ok"
                    Chk_3DReports.Checked = False
                    Chk_3DReports.Enabled = False
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Sets the six aggregate boxes to match the master box; Chk_Variances is not among them.
    ''' </summary>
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
        Extract_Result_from_CDs = New DataSet
        Try
            Dim strFields As String = Nothing
            Dim iRowNo As Integer
            Dim iCntField As Integer

            Try
                ' With no fields chosen, gCFOrderFields is used when it has as many entries as
                ' gCFAllFields; otherwise gCFAllFields is used in its stored order.
                If gRESelFld_ToDis.Count = 0 Then
                    If gCFAllFields.Count = gCFOrderFields.Count Then
                        For iRowNo = 0 To gCFOrderFields.Count - 1
                            strFields = strFields & "[" & gCFOrderFields(iRowNo) & "],"
                        Next
                    Else
                        For iCntField = 0 To gCFAllFields.Count - 1
                            strFields = strFields & "[" & gCFAllFields(iCntField) & "],"
                        Next

                    End If
                Else
                    For RowNo = 0 To gRESelFld_ToDis.Count - 1

                        ' Date fields are wrapped in CDate only for the local query; when
                        ' Svr_sCAAT_Active is set they are left out of the list entirely.
                        If gCFDate.Contains(gRESelFld_ToDis(RowNo).ToString) Then
                            If Svr_sCAAT_Active = False Then
                                strFields = strFields & "CDate([" & gRESelFld_ToDis(RowNo).ToString & "])" & ","
                            End If
                        Else
                            strFields = strFields & "[" & gRESelFld_ToDis(RowNo).ToString & "]" & ","
                        End If
                    Next
                End If

                ' Every field was written with a trailing comma, e.g. "[A],[B]," becomes
                ' "[A],[B]".
                strFields = strFields.TrimEnd(","c)

            Catch ex As Exception
            End Try

            SamplingDataAdapter = New DataTable

            ' The seven lists stay parallel by index, so they are cleared together and, below,
            ' always appended together for each kept group.
            Ary_Cond.Clear()
            Ary_Cond1.Clear()
            Ary_Count.Clear()
            Ary_Sum.Clear()
            Ary_Avg.Clear()
            Ary_Min.Clear()
            Ary_Max.Clear()

            ' Variances needs a numeric threshold; without one no group can be compared.
            If Chk_Variances.Checked = True AndAlso Not IsNumeric(txt_Resultcondition.Text) Then
                MessageBox.Show("Enter a numeric threshold for Variances.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Extract_Result_from_CDs.Tables.Add(SamplingDataAdapter)
                Return Extract_Result_from_CDs
            End If

            For Count = 0 To DataGridView1.Rows.Count - 1
                ' Cell 0 is the group value matched against gReSecFld; cell 1 is the value bound
                ' to gReFirstFld.
                CelValue = DataGridView1.Rows(Count).Cells(0).Value
                CelValue1 = DataGridView1.Rows(Count).Cells(1).Value

                Dim CelValue2 As Object

                CelValue2 = DataGridView1.Rows(Count).Cells(0).Value

                Dim qryvarlue0 As String = Nothing
                Dim qryParams As OleDbParameter() = Nothing
                If Svr_sCAAT_Active = False Then
                    ' Convert.ToString gives "" for Nothing and DBNull, and "" equals Nothing
                    ' here, so empty, null and DBNull cells all query gReSecFld = ''.
                    If Convert.ToString(CelValue) = Nothing Then
                        qryvarlue0 = "Select " & strFields & " from [" & tabname & "] WHERE " & gReSecFld & " = '' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " " & gDGVcurrentValueGroupBy & " "
                    Else
                        ' The group value is inlined with its quotes doubled, while cell 1 goes
                        ' through the "?" parameter. Only the first WHERE in gReActualcond becomes
                        ' " and ", so "WHERE x>1" appends as " and  x>1" to this query's own
                        ' WHERE.
                        qryvarlue0 = "Select " & strFields & " from [" & tabname & "] WHERE " & gReSecFld & "= '" & Replace(CelValue.ToString, "'", "''") & "' And " & gReFirstFld & "= ?" & Replace(gReActualcond, "WHERE", " and ", 1, 1, vbTextCompare) & " " & gDGVcurrentValueGroupBy & " "
                        qryParams = New OleDbParameter() {New OleDbParameter("?", If(CelValue1 Is Nothing, DBNull.Value, CelValue1))}
                    End If
                End If

                ' When Svr_sCAAT_Active is set no query runs, and Ds1 keeps its previous contents.
                If Svr_sCAAT_Active = False Then Ds1 = FillDataset(qryvarlue0, CommandType.Text, qryParams)

                Try
                    ' Compute takes the column name without brackets in the aggregate but keeps
                    ' them in the filter. Any failure here or below silently skips this group.
                    Dim cnt = Ds1.Tables(0).Compute("Count(" & gReSecFld.Replace("[", "").Replace("]", "") & ")", gReSecFld & " IS NOT NULL")
                    Dim sm = Ds1.Tables(0).Compute("Sum(" & gReFirstFld.Replace("[", "").Replace("]", "") & ")", gReFirstFld & " IS NOT NULL")
                    Dim ag = Ds1.Tables(0).Compute("Avg(" & gReFirstFld.Replace("[", "").Replace("]", "") & ")", gReFirstFld & " IS NOT NULL")
                    Dim ax = Ds1.Tables(0).Compute("Max(" & gReFirstFld.Replace("[", "").Replace("]", "") & ")", gReFirstFld & " IS NOT NULL")
                    Dim mi = Ds1.Tables(0).Compute("Min(" & gReFirstFld.Replace("[", "").Replace("]", "") & ")", gReFirstFld & " IS NOT NULL")
                    Dim Variences As String = Nothing
                    If Chk_Variances.Checked = True Then
                        ' Spread as a percentage of the minimum: max 150 and min 100 give
                        ' (150-100)*100/100 = 50, which passes a threshold of 40. A threshold of
                        ' "0" keeps every group.
                        Variences = (((ax - mi) * 100) / mi)
                        If Variences > CDbl(txt_Resultcondition.Text) Or txt_Resultcondition.Text = "0" Then
                            Try

                                Ary_Cond.Add(CelValue2)
                                Ary_Cond1.Add(CntValue)
                                Ary_Count.Add(cnt)
                                Ary_Sum.Add(sm)
                                Ary_Avg.Add(ag)
                                Ary_Min.Add(mi)
                                Ary_Max.Add(ax)
                            Catch ex As Exception
                            End Try

                            ' Receives every row fetched for the kept group, not just its
                            ' aggregates.
                            Call Insert_Into_Table_for_TrendLine(Ds1)

                        End If
                    Else
                        Try

                            Ary_Cond.Add(CelValue2)
                            Ary_Cond1.Add(CntValue)
                            Ary_Count.Add(cnt)
                            Ary_Sum.Add(sm)
                            Ary_Avg.Add(ag)
                            Ary_Min.Add(mi)
                            Ary_Max.Add(ax)
                        Catch ex As Exception
                        End Try

                        Call Insert_Into_Table_for_TrendLine(Ds1)

                    End If
                Catch ex As Exception
                End Try

            Next
            Extract_Result_from_CDs.Tables.Add(SamplingDataAdapter)

        Catch ex As Exception
            ' Adds the table only if it was not added yet, since a DataTable can belong to only
            ' one DataSet at a time.
            If SamplingDataAdapter IsNot Nothing AndAlso Extract_Result_from_CDs.Tables.Count = 0 Then
                Extract_Result_from_CDs.Tables.Add(SamplingDataAdapter)
            End If
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Extract_Result_from_CDs
    End Function

End Class
