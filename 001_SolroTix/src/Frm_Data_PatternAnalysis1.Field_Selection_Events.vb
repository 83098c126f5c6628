' Handles the field-selection controls of the pattern analysis form. Cancelling restores the host
' application's screen updating and alerts. Help picks a topic from the active mode flags.
' Choosing the primary or secondary field queries that field's minimum and maximum from the
' current table to fill the range boxes and a midpoint. The remaining handlers keep one analysis
' field checked, toggle all summary checkboxes, import a filter condition from a dialog and clear
' non-numeric trend input. Option Compare Text makes string comparisons, including the
' QuadrantsAnalysis_Status checks, case-insensitive.
Option Compare Text

Partial Public Class Frm_Data_PatternAnalysis1
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        ' The unmodified flag is stored as the string "False", not as a Boolean.
        SavedTemplate_ModifiedStatus = "False"
        ' Screen updating and alerts are turned back on so the host application is not left frozen
        ' or silent after the form closes.
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Me.Close()
        GC.Collect()
    End Sub

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        ' No help is shown while Svr_sCAAT_Active is True. The BI flag is tested before the Pro
        ' flag. The Pro branch checks the trend line before sampling, while the default branch
        ' checks sampling first.
        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                If TrendLineStatus = True Then
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "TLQuadrants.html")
                Else
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "QuadrantsData.html")
                End If
            ElseIf eCAAT_Pro_SelectState = True Then
                If TrendLineStatus = True Then
                    Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "ForQuadrants.html")
                Else
                    If Sampling_Status = True Then
                        Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "SamplingQuadrants.html")
                    Else
                        Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "Quadrants.html")
                    End If
                End If
            Else
                If Sampling_Status = True Then
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "QuadrantsSampling.html")
                Else
                    If TrendLineStatus = True Then
                        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "TLQuadrants.html")
                    Else
                        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Quadrants.html")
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

    Private Sub cboAnalysisField_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAnalysisField.SelectedIndexChanged
        Dim mean As String = Nothing
        ' When Svr_sCAAT_Active is True no query runs, and PriMin and PriMax keep whatever values
        ' they already held.
        If Svr_sCAAT_Active = False Then
            DataConn()
            ' Closing brackets in the field and table names are doubled so the bracketed
            ' identifiers stay valid. DataExecution leaves its result in resultqry, which must be
            ' read before the next query overwrites it.
            DataExecution(s, "select min([" & Replace(sender.Text, "]", "]]") & "]) from [" & Replace(tabname, "]", "]]") & "]")
            PriMin = resultqry
            DataExecution(s, "select max([" & Replace(sender.Text, "]", "]]") & "]) from [" & Replace(tabname, "]", "]]") & "]")
            PriMax = resultqry
        End If
        ' Both formulas give the midpoint. For example, min 10 and max 30 give (30-10)/2+10 = 20
        ' and (10+30)/2 = 20. Val turns non-numeric text into 0.
        If QuadrantsAnalysis_Status = "BasedOnXAndYAxis" Then
            ' mean is a String, so the Double result is converted to text here and back to a
            ' number on the next line.
            mean = (Val(PriMax) - Val(PriMin)) / 2
            mean = mean + Val(PriMin)
        ElseIf QuadrantsAnalysis_Status = "BasedOnValues" Then
            mean = (Val(PriMin) + Val(PriMax)) / 2
        End If
        TextBox1.Text = PriMin
        TextBox2.Text = PriMax
        TextBox3.Text = mean
        PriAvgVal = CDbl(mean)
    End Sub

    ''' <summary>
    ''' Mirrors the primary-field handler for the secondary field, filling SecMin, SecMax, TextBox4
    ''' to TextBox6 and SecAvgVal.
    ''' </summary>
    Private Sub Cbo_SummaryField_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_SummaryField.SelectedIndexChanged
        Dim mean As String = Nothing
        If Svr_sCAAT_Active = False Then
            DataConn()
            DataExecution(s, "select min([" & Replace(sender.Text, "]", "]]") & "]) from [" & Replace(tabname, "]", "]]") & "]")
            SecMin = resultqry
            DataExecution(s, "select max([" & Replace(sender.Text, "]", "]]") & "]) from [" & Replace(tabname, "]", "]]") & "]")
            SecMax = resultqry
        End If
        If QuadrantsAnalysis_Status = "BasedOnXAndYAxis" Then
            mean = (Val(SecMax) - Val(SecMin)) / 2
            mean = mean + Val(SecMin)
        ElseIf QuadrantsAnalysis_Status = "BasedOnValues" Then
            mean = (Val(SecMin) + Val(SecMax)) / 2
        End If
        TextBox4.Text = SecMin
        TextBox5.Text = SecMax
        TextBox6.Text = mean
        SecAvgVal = CDbl(mean)
    End Sub

    Private Sub CmdFX_Click(sender As Object, e As EventArgs) Handles CmdFX.Click
        ' The dialog's result reaches this form only through gSoAPAnalyticalFilter, which is read
        ' after ShowDialog returns and before the dialog is disposed.
        Dim Filter As New FrmAnaliticalFilter
        Filter.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        Filter.Dispose()
    End Sub


    ''' <summary>
    ''' ItemCheck fires before the new state applies. Unchecking every other item keeps at most one
    ''' field checked. The nested ItemCheck events carry Unchecked and so change nothing.
    ''' </summary>
    Private Sub Cbo_AnalysisFld_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles Cbo_AnalysisFld.ItemCheck
        If e.NewValue = CheckState.Checked Then
            For i As Integer = 0 To Cbo_AnalysisFld.Items.Count - 1
                If i <> e.Index Then
                    Cbo_AnalysisFld.SetItemChecked(i, False)
                End If
            Next
        End If
    End Sub

    Private Sub Chk_SelectAll_Click(sender As Object, e As EventArgs) Handles Chk_SelectAll.Click
        Try
            ' This runs on Click, so Checked already holds the new state. Any exception while
            ' setting the boxes is swallowed.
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
        ' Any text IsNumeric rejects empties the box, including partial entries that are not yet a
        ' number.
        If IsNumeric(txt_TrendCondtion.Text) = False Then
            txt_TrendCondtion.Text = ""
        End If
    End Sub

End Class
