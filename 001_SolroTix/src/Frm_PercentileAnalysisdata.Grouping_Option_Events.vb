' Handles the event wiring for the percentile-analysis form: closing it, opening context help, and
' keeping the grouping, interval and statistic controls consistent with the options the user
' picks. The grouping radio buttons decide which of GroupBox6 to GroupBox9 are visible, so only
' the input panel for the chosen method is shown. The number-of-groups box both validates its
' input and trims the Percentiles-N entries in cbo_TrendLineValue to match. Most handlers swallow
' exceptions in empty Catch blocks, so a failure leaves the controls as they were. Option Compare
' Text makes the string "=" tests below case-insensitive.
Option Compare Text
Imports Microsoft.Office.Interop

Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Office.Core
Partial Public Class Frm_PercentileAnalysisData
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click

        ' Marks the template as unmodified and turns the host application's screen updating and
        ' alerts back on before closing. The collection runs after Close so the form's resources
        ' can be reclaimed.
        SavedTemplate_ModifiedStatus = "False"
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Me.Close()
        GC.Collect()

    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click

        ' When Svr_sCAAT_Active is True, no help is shown. Otherwise the BI flag picks the help
        ' file, then sampling and trend-line state pick the topic; the sampling topic is only
        ' reachable outside BI.
        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                If TrendLineStatus = True Then
                    System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_BI, System.Windows.Forms.HelpNavigator.Topic, "TLPercentiles.html")
                Else
                    System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_BI, System.Windows.Forms.HelpNavigator.Topic, "Percentiles.html")
                End If
            Else
                If Sampling_Status = True Then
                    System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, System.Windows.Forms.HelpNavigator.Topic, "PercentilesSampling.html")
                Else
                    If TrendLineStatus = True Then
                        System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, System.Windows.Forms.HelpNavigator.Topic, "TLPercentiles.html")
                    Else
                        System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, System.Windows.Forms.HelpNavigator.Topic, "Percentiles.html")
                    End If
                End If
            End If
        End If


    End Sub

    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        ' SelectAll and UnSelectAll act on Lst_SelInputFld as a whole, following the checkbox
        ' state.
        If Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub


    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        Dim FrmGetAnalysisFields As New FrmAnaliticalFilter

        ' The dialog is modal, so gSoAPAnalyticalFilter is read only after it closes. The dialog
        ' is disposed only after that read.
        FrmGetAnalysisFields.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        FrmGetAnalysisFields.Dispose()

    End Sub

    Private Sub Rb_Default_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_Default.CheckedChanged
        Try
            ' Both this handler and the user-selection handler fire when the pair toggles. Each
            ' one re-checks both buttons, so the panels end up in the same state whichever handler
            ' runs last.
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

    Private Sub Rb_UserSelection_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_UserSelection.CheckedChanged
        Try
            If Rb_UserSelection.Checked = True Then
                GroupBox6.Visible = True
                GroupBox7.Visible = True
                GroupBox8.Visible = True
                GroupBox9.Visible = True
            ElseIf Rb_Default.Checked = True Then
                GroupBox6.Visible = False
                GroupBox7.Visible = False
                GroupBox8.Visible = False
                GroupBox9.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Rb_NoofGroup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_NoofGroup.CheckedChanged
        Try
            ' The event also fires when this button is unchecked, so the handler acts only on the
            ' checked one. It shows just the panel for the number of groups.
            If Rb_NoofGroup.Checked = True Then
                GroupBox7.Visible = True
                GroupBox8.Visible = False
                GroupBox9.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Rb_IncPerc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_IncPerc.CheckedChanged
        Try
            If Rb_IncPerc.Checked = True Then
                GroupBox7.Visible = False
                GroupBox8.Visible = True
                GroupBox9.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Rb_FreeIntervals_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_FreeIntervals.CheckedChanged
        Try
            If Rb_FreeIntervals.Checked = True Then
                GroupBox7.Visible = False
                GroupBox8.Visible = False
                GroupBox9.Visible = True
                ' Each time free intervals are chosen, any rows already entered are discarded. The
                ' grid is then made editable so users can type new rows and append them.
                dgIntervals.Rows.Clear()
                dgIntervals.EditMode = DataGridViewEditMode.EditOnKeystroke
                dgIntervals.AllowUserToAddRows = True
                dgIntervals.AllowUserToOrderColumns = True
                dgIntervals.ReadOnly = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Txt_No_Groups_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_No_Groups.KeyPress
        ' Lets through backspace (code 8) and digits "0" to "9" (codes 48 to 57). Any other typed
        ' key is marked handled, which drops it.
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub Txt_No_Groups_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_No_Groups.TextChanged

        ' A zero is cleared. Assigning the text raises TextChanged again, and the resulting empty
        ' text gives Val 0, so that nested call removes nothing.
        If Txt_No_Groups.Text = "0" Then
            Txt_No_Groups.Text = ""
        End If
        ' The comparison is numeric: "10" is converted to a number and compared with Val of the
        ' text. For example, "15" gives 15 > 10, so the text is cleared and the error is shown.
        ' "10" passes and matches no branch below.
        If Val(Txt_No_Groups.Text) > "10" Then
            Txt_No_Groups.Text = ""
            ErrorProvider1.SetError(Txt_No_Groups, "Please enter the value lesser then 10")

        Else

            Try
                ' For N groups, entries Percentiles-(N+1) through Percentiles-9 are removed. For
                ' example, "6" removes 9, 8 and 7, and "9" removes none. This handler never adds
                ' entries back.
                If Txt_No_Groups.Text = "9" Then

                ElseIf Txt_No_Groups.Text = "8" Then
                    cbo_TrendLineValue.Items.Remove("Percentiles-9")
                ElseIf Txt_No_Groups.Text = "7" Then
                    cbo_TrendLineValue.Items.Remove("Percentiles-9")
                    cbo_TrendLineValue.Items.Remove("Percentiles-8")

                ElseIf Txt_No_Groups.Text = "6" Then
                    cbo_TrendLineValue.Items.Remove("Percentiles-9")
                    cbo_TrendLineValue.Items.Remove("Percentiles-8")
                    cbo_TrendLineValue.Items.Remove("Percentiles-7")
                ElseIf Txt_No_Groups.Text = "5" Then
                    cbo_TrendLineValue.Items.Remove("Percentiles-9")
                    cbo_TrendLineValue.Items.Remove("Percentiles-8")
                    cbo_TrendLineValue.Items.Remove("Percentiles-7")
                    cbo_TrendLineValue.Items.Remove("Percentiles-6")
                ElseIf Txt_No_Groups.Text = "4" Then
                    cbo_TrendLineValue.Items.Remove("Percentiles-9")
                    cbo_TrendLineValue.Items.Remove("Percentiles-8")
                    cbo_TrendLineValue.Items.Remove("Percentiles-7")
                    cbo_TrendLineValue.Items.Remove("Percentiles-6")
                    cbo_TrendLineValue.Items.Remove("Percentiles-5")
                ElseIf Txt_No_Groups.Text = "3" Then
                    cbo_TrendLineValue.Items.Remove("Percentiles-9")
                    cbo_TrendLineValue.Items.Remove("Percentiles-8")
                    cbo_TrendLineValue.Items.Remove("Percentiles-7")
                    cbo_TrendLineValue.Items.Remove("Percentiles-6")
                    cbo_TrendLineValue.Items.Remove("Percentiles-5")
                    cbo_TrendLineValue.Items.Remove("Percentiles-4")
                ElseIf Txt_No_Groups.Text = "2" Then
                    cbo_TrendLineValue.Items.Remove("Percentiles-9")
                    cbo_TrendLineValue.Items.Remove("Percentiles-8")
                    cbo_TrendLineValue.Items.Remove("Percentiles-7")
                    cbo_TrendLineValue.Items.Remove("Percentiles-6")
                    cbo_TrendLineValue.Items.Remove("Percentiles-5")
                    cbo_TrendLineValue.Items.Remove("Percentiles-4")
                    cbo_TrendLineValue.Items.Remove("Percentiles-3")
                ElseIf Txt_No_Groups.Text = "1" Then
                    cbo_TrendLineValue.Items.Remove("Percentiles-9")
                    cbo_TrendLineValue.Items.Remove("Percentiles-8")
                    cbo_TrendLineValue.Items.Remove("Percentiles-7")
                    cbo_TrendLineValue.Items.Remove("Percentiles-6")
                    cbo_TrendLineValue.Items.Remove("Percentiles-5")
                    cbo_TrendLineValue.Items.Remove("Percentiles-4")
                    cbo_TrendLineValue.Items.Remove("Percentiles-3")
                    cbo_TrendLineValue.Items.Remove("Percentiles-2")
                End If

            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Empty handler; entering the group box has no effect.
    ''' </summary>
    Private Sub GrpBoxAnalysisClassifyAccumulateDummy_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GrpBoxAnalysisClassifyAccumulateDummy.Enter

    End Sub

    Private Sub Txt_IncPerc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_IncPerc.KeyPress
        ' Uses the same digit-and-backspace filter as the number-of-groups box.
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        Try
            ' Sets all six statistic checkboxes to match the select-all box, in both directions.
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
    ''' Has no Handles clause, so it runs only when attached to an event. Any text that IsNumeric
    ''' rejects, such as "12a", is replaced with an empty string.
    ''' </summary>
    Private Sub txt_TrendCondtion_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If IsNumeric(txt_TrendCondtion.Text) Then
        Else : txt_TrendCondtion.Text = ""
        End If
    End Sub
End Class
