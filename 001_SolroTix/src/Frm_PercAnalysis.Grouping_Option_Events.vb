' Event handlers for the percentile analysis form: cancel and help buttons, a select-all for the
' input field list, the analytical filter dialog, radio buttons that switch which grouping panels
' are shown, and checks on what can be typed into numeric boxes. The help topic depends on the
' shared flags Svr_sCAAT_Active, eCAAT_BI_SelectState, Sampling_Status and TrendLineStatus. The
' filter dialog passes its text back through gSoAPAnalyticalFilter. Option Compare Text makes
' string comparisons in this file case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop

Partial Public Class Frm_PercAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        ' The modified flag is stored as the string "False", not a Boolean.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        ' Alerts and screen updating on the add-in's host application are turned back on after the
        ' form closes.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click

        ' When Svr_sCAAT_Active is True no help is shown. The BI branch uses gReHelpFile_BI and
        ' has no sampling topic. Otherwise sampling takes precedence over trendline.
        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                If TrendLineStatus = True Then
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "TrendlineClassifierPercentile.html")
                Else
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "AnalysisPercentile.html")
                End If
            Else
                If Sampling_Status = True Then
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SamplingPercentile.html")
                Else
                    If TrendLineStatus = True Then
                        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "TrendlineClassifierPercentile.html")
                    Else
                        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "AnalysisPercentile.html")
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub

    ''' <summary>
    ''' ShowDialog blocks until the filter form closes. gSoAPAnalyticalFilter is then copied into
    ''' txtCondition however the dialog was closed, and only after that is the form disposed.
    ''' </summary>
    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        Dim NewFrm = New FrmAnaliticalFilter
        NewFrm.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        NewFrm.Dispose()
    End Sub
    ''' <summary>
    ''' The Default and UserSelection handlers each check both buttons, so whichever event fires,
    ''' the four panels end up in the same state. Only the UserSelection handler also toggles
    ''' Label3. Any exception is swallowed.
    ''' </summary>
    Private Sub Rb_Default_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Default.CheckedChanged
        Try
            If Rb_Default.Checked = True Then
                GroupBox6.Visible = False
                GroupBox7.Visible = False
                GroupBox8.Visible = False
                GroupBox9.Visible = False

            ElseIf Rb_UserSelection.Checked = True Then
                GroupBox6.Visible = True
                GroupBox7.Visible = True
                GroupBox8.Visible = True
                GroupBox9.Visible = True

            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Rb_UserSelection_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_UserSelection.CheckedChanged
        Try
            If Rb_UserSelection.Checked = True Then
                GroupBox6.Visible = True
                GroupBox7.Visible = True
                GroupBox8.Visible = True
                GroupBox9.Visible = True
                Label3.Visible = True

            ElseIf Rb_Default.Checked = True Then
                GroupBox6.Visible = False
                GroupBox7.Visible = False
                GroupBox8.Visible = False
                GroupBox9.Visible = False
                Label3.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Each of the three grouping buttons shows exactly one of GroupBox7/8/9 and hides the other
    ''' two. It acts only when its button becomes checked, so the unchecking event of the previous
    ''' button changes nothing.
    ''' </summary>
    Private Sub Rb_NoofGroup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_NoofGroup.CheckedChanged
        Try
            If Rb_NoofGroup.Checked = True Then
                GroupBox7.Visible = True
                GroupBox8.Visible = False
                GroupBox9.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Rb_IncPerc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_IncPerc.CheckedChanged
        Try
            If Rb_IncPerc.Checked = True Then
                GroupBox7.Visible = False
                GroupBox8.Visible = True
                GroupBox9.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Rb_FreeIntervals_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_FreeIntervals.CheckedChanged
        Try
            If Rb_FreeIntervals.Checked = True Then
                GroupBox7.Visible = False
                GroupBox8.Visible = False
                GroupBox9.Visible = True
                ' Rows are cleared every time free intervals is selected, so intervals entered
                ' earlier are lost when the user switches away and back.
                dgIntervals.Rows.Clear()
                dgIntervals.EditMode = DataGridViewEditMode.EditOnKeystroke
                dgIntervals.AllowUserToAddRows = True
                dgIntervals.AllowUserToOrderColumns = True
                dgIntervals.[ReadOnly] = False  '  this false allows you to update the cell 
            End If
        Catch ex As Exception
        End Try
    End Sub


    Private Sub Txt_No_Groups_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_No_Groups.KeyPress
        ' Only backspace (code 8) and the digits 0 to 9 (codes 48 to 57) get through. Any other
        ' typed key is marked handled and dropped. Text set other than by typing is not filtered
        ' here.
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub Txt_No_Groups_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_No_Groups.TextChanged

        ' A lone "0" is wiped, but "00" or "05" stays because the comparison is against the exact
        ' text.
        If Txt_No_Groups.Text = "0" Then
            Txt_No_Groups.Text = ""
        End If
        ' Val returns a Double, so "10" is converted and the comparison is numeric. "12" gives 12
        ' > 10 and is rejected, while "10" is accepted. Setting Text to "" re-enters this handler,
        ' which clears the error. The outer call then sets the message, so the message remains
        ' visible.
        If Val(Txt_No_Groups.Text) > "10" Then
            Txt_No_Groups.Text = ""
            ErrorProvider1.SetError(Txt_No_Groups, "Please enter the value lesser then 10")
        Else
            ErrorProvider1.SetError(Txt_No_Groups, "")
        End If

    End Sub

    Private Sub GrpBoxAnalysisClassifyAccumulateDummy_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GrpBoxAnalysisClassifyAccumulateDummy.Enter

    End Sub

    ''' <summary>
    ''' This uses the same digit and backspace filter as Txt_No_Groups. This file applies no range
    ''' check to this box.
    ''' </summary>
    Private Sub Txt_IncPerc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_IncPerc.KeyPress
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' This handler uses Click rather than CheckedChanged, so it runs on user clicks. Setting the
    ''' six statistic boxes' Checked property from code does not raise their Click events.
    ''' </summary>
    Private Sub Chk_SelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_SelectAll.Click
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

    ''' <summary>
    ''' With no Handles clause, this method runs only if it is attached with AddHandler. Any text
    ''' that IsNumeric rejects is wiped entirely, not trimmed.
    ''' </summary>
    Private Sub txt_TrendCondtion_TextChanged(sender As Object, e As EventArgs)
        If IsNumeric(txt_TrendCondtion.Text) Then


        Else
            txt_TrendCondtion.Text = ""

        End If
    End Sub

End Class
