' Handles the control events of the quadrant pattern-analysis form: closing, help, list selection,
' the filter dialog and the choice of analysis and summary fields. Picking either field removes it
' from the display-field list and restores the previously picked one, unless the other combo still
' holds it. When the server connection is not active, the handler then queries the table for that
' field's minimum and maximum and stores a midpoint in PriAvgVal or SecAvgVal. Option Compare Text
' makes every string comparison here case-insensitive, including the field-name checks.
Option Compare Text

Imports System.Data.OleDb
Imports WINCER_GRD
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic
Imports System.Management
Imports System.Drawing.Drawing2D
Imports System.Windows
Imports Microsoft.Office.Interop.Excel
Partial Public Class Frm_PatternAnalysis1
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        ' The modified flag is stored as the string "False". Alerts and screen updating are turned
        ' back on after the form closes, so Excel resumes normal display.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click

        ' Help is shown only when the server connection is not active. In BI mode the BI help file
        ' is used and the trendline topic takes priority. Otherwise the sampling topic comes
        ' first, then trendline, then the general analysis topic.
        If Server_Connection.Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                If TrendLineStatus = True Then
                    System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_BI, System.Windows.Forms.HelpNavigator.Topic, "TrendlineClassifierQuadrant.html")
                Else
                    System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_BI, System.Windows.Forms.HelpNavigator.Topic, "Quadrants.html")
                End If
            Else
                If Sampling_Status = True Then
                    System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, System.Windows.Forms.HelpNavigator.Topic, "SamplingQuadrant.html")
                Else
                    If TrendLineStatus = True Then
                        System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, System.Windows.Forms.HelpNavigator.Topic, "TrendlineClassifierQuadrant.html")
                    Else
                        System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, System.Windows.Forms.HelpNavigator.Topic, "AnalysisQuadrant.html")
                    End If
                End If
            End If
        End If
    End Sub


    Private Sub Chk_LstSelFldSelAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub
    ''' <summary>
    ''' These hold the last field chosen in each combo, so that field can be returned to the display
    ''' list on the next choice.
    ''' </summary>
    Private m_PrevAnalysisField As String
    Private m_PrevSummaryField As String

    Private Sub cboAnalysisField_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAnalysisField.SelectedIndexChanged
        Dim strVal As String
        strVal = Nothing
        strVal = cboAnalysisField.SelectedItem.ToString()

        ' This keeps the analysed field out of the display list. A field removed by an earlier
        ' choice is put back unless it is the current summary field. "None" is no field and is
        ' never put in.
        If gCFOrderFields.Contains(m_PrevAnalysisField) AndAlso m_PrevAnalysisField <> strVal AndAlso Not Chk_AddFieldsToDisplay.Items.Contains(m_PrevAnalysisField) Then
            ' The previous field comes back only if the summary combo does not hold it. For
            ' example, with analysis A and summary B, switching analysis to C re-adds A. With
            ' analysis A and summary A, switching analysis leaves A hidden.
            If Cbo_SummaryField.SelectedItem Is Nothing OrElse Cbo_SummaryField.SelectedItem.ToString() <> m_PrevAnalysisField Then
                Chk_AddFieldsToDisplay.Items.Add(m_PrevAnalysisField)
            End If
        End If
        m_PrevAnalysisField = strVal
        Chk_AddFieldsToDisplay.Items.Remove(strVal)

        Dim OutputStr As String
        OutputStr = Nothing
        If Server_Connection.Svr_sCAAT_Active = False Then
            ' Each DataExecution call leaves its answer in resultqry, so the minimum must be
            ' copied out before the maximum query overwrites it. When the server connection is
            ' active, PriMin and PriMax keep their earlier values.
            DataConn()
            DataExecution(s, "select min([" & sender.Text & "]) from [" & tabname & "]")
            PriMin = resultqry

            DataExecution(s, "select max([" & sender.Text & "]) from [" & tabname & "]")
            PriMax = resultqry
        End If

        ' Both modes give the same midpoint. With min 10 and max 50, (50-10)/2+10 = 30 and
        ' (10+50)/2 = 30. Val turns non-numeric text into 0.
        If QuadrantAnalysis_Status = "BasedOnXAndYAxis" Then
            ' OutputStr is a String, so the number is stored as text and converted back with CDbl
            ' on the next line.
            OutputStr = ((Val(PriMax)) - (Val(PriMin))) / 2

            OutputStr = CDbl(OutputStr) + Val(PriMin)
        ElseIf QuadrantAnalysis_Status = "BasedOnValues" Then
            OutputStr = (Val(PriMin) + Val(PriMax)) / 2
        End If


        TextBox1.Text = PriMin
        TextBox2.Text = PriMax
        TextBox3.Text = OutputStr
        PriAvgVal = CDbl(OutputStr)
    End Sub

    Private Sub Cbo_SummaryField_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_SummaryField.SelectedIndexChanged
        Dim strVal As String
        strVal = Nothing
        strVal = Cbo_SummaryField.SelectedItem.ToString()

        ' This mirrors the analysis-field logic, with the two combos swapping roles.
        If gCFOrderFields.Contains(m_PrevSummaryField) AndAlso m_PrevSummaryField <> strVal AndAlso Not Chk_AddFieldsToDisplay.Items.Contains(m_PrevSummaryField) Then
            If cboAnalysisField.SelectedItem Is Nothing OrElse cboAnalysisField.SelectedItem.ToString() <> m_PrevSummaryField Then
                Chk_AddFieldsToDisplay.Items.Add(m_PrevSummaryField)
            End If
        End If
        m_PrevSummaryField = strVal
        Chk_AddFieldsToDisplay.Items.Remove(strVal)

        Dim OutputStr As String
        OutputStr = Nothing
        ' When the server connection is active, SecMin and SecMax keep whatever values they held
        ' before.
        If Server_Connection.Svr_sCAAT_Active = False Then
            DataConn()
            DataExecution(s, "select min([" & sender.Text & "]) from [" & tabname & "]")
            SecMin = resultqry

            DataExecution(s, "select max([" & sender.Text & "]) from [" & tabname & "]")
            SecMax = resultqry
        End If

        If QuadrantAnalysis_Status = "BasedOnXAndYAxis" Then
            OutputStr = ((Val(SecMax)) - (Val(SecMin))) / 2
            OutputStr = CDbl(OutputStr) + Val(SecMin)
        ElseIf QuadrantAnalysis_Status = "BasedOnValues" Then
            OutputStr = (Val(SecMin) + Val(SecMax)) / 2
        End If

        TextBox4.Text = SecMin
        TextBox5.Text = SecMax
        TextBox6.Text = OutputStr
        SecAvgVal = CDbl(OutputStr)
    End Sub


    Private Sub CmdFX_Click(sender As Object, e As EventArgs) Handles CmdFX.Click
        ' The dialog sets gSoAPAnalyticalFilter, which is read after ShowDialog returns and before
        ' the form is disposed.
        Dim frm As New FrmAnaliticalFilter
        frm.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        frm.Dispose()
    End Sub


    ''' <summary>
    ''' The six statistic boxes all take the select-all box's new state.
    ''' </summary>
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


    Private Sub txt_TrendCondtion_TextChanged(sender As Object, e As EventArgs)
        ' Any text that is not numeric is cleared entirely rather than trimmed.
        If IsNumeric(txt_TrendCondtion.Text) <> True Then
            txt_TrendCondtion.Text = ""
        Else

            Return
        End If
    End Sub
End Class
