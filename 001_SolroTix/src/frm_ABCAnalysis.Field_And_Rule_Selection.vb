' Event handlers on the ABC analysis form that keep its field pickers, aggregate checkboxes, rule
' combos and trend list consistent with each other. The analysis and summary combos share one
' validation routine: if either is None, the Details and Summary options are switched off. If both
' name a real field, Summary becomes the default, and a sampling run then forces Summary and hides
' the other choices. Each combo also passes its own remembered field to SwapDisplayField, so the
' extra display list never shows a field already chosen there. Because of Option Compare Text,
' every string comparison below ignores case, so "none" and "None" are treated the same.
Option Compare Text
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Frm_ABCAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passed only by the summary combo, separate from str_RemovedPrimaryFld, so each combo
    ''' restores just the field that it swapped out itself.
    ''' </summary>
    Private str_RemovedSummaryFld As String
    ''' <summary>
    ''' The order of steps matters: validation first, then the sampling override, then the display
    ''' swap. The both-None exit skips the override.
    ''' </summary>
    Private Sub Cbo_SummaryField_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_SummaryField.SelectedIndexChanged

        ErrorProvider1.Clear()

        Try


            ' If either combo has no selection, ToString throws and the Catch below turns both
            ' options off. Execution then still reaches the sampling and swap steps. Both sides of
            ' And are evaluated either way.
            If Cbo_SummaryField.SelectedItem.ToString = "None" And cboAnalysisField.SelectedItem.ToString = "None" Then
                Rb_Details.Enabled = False
                Rb_Summary.Enabled = False
                Rb_Details.Checked = False
                Rb_Summary.Checked = False
                ' Leaving here skips the sampling override and the swap below, so the field this
                ' combo took out of Chk_AddFieldsToDisplay is put back here.
                SwapDisplayField(Chk_AddFieldsToDisplay, str_RemovedSummaryFld, Cbo_SummaryField.SelectedItem.ToString)
                Exit Sub
            End If

            ' Equal fields, for example "Amount" and "AMOUNT", only raise the error icon and leave
            ' the option buttons as they were.
            If cboAnalysisField.SelectedItem.ToString = Cbo_SummaryField.SelectedItem.ToString Then
                ErrorProvider1.SetError(Cbo_SummaryField, "Both Analysis and Summary field should not be same")
            ElseIf cboAnalysisField.SelectedItem.ToString = "None" Or Cbo_SummaryField.SelectedItem.ToString = "None" Then
                Rb_Details.Enabled = False
                Rb_Summary.Enabled = False
                Rb_Details.Checked = False
                Rb_Summary.Checked = False
            Else
                Rb_Details.Enabled = True
                Rb_Summary.Enabled = True
                Rb_Summary.Checked = True
            End If
        Catch ex As Exception
            Rb_Details.Enabled = False
            Rb_Summary.Enabled = False
            Rb_Details.Checked = False
            Rb_Summary.Checked = False
        End Try

        Try
            ' Runs after validation, so during sampling it overrides the Else branch that would
            ' have left Details available.
            If Sampling_Status = True Then
                Rb_Details.Checked = False
                Rb_Details.Visible = False
                Rb_Summary.Checked = True
                GroupBox1.Visible = False
            End If
        Catch ex As Exception

        End Try
        Dim CBO_Str As String

        CBO_Str = Nothing
        ' SelectedItem can be Nothing here, for example after the first Try failed. In that case
        ' no swap happens and the remembered field stays unchanged.
        If Cbo_SummaryField.SelectedItem IsNot Nothing Then CBO_Str = Cbo_SummaryField.SelectedItem.ToString

        ' Keeps the chosen field out of the extra display list and puts back the one this combo's
        ' earlier choice took out. Nothing is removed if the item is absent.
        If CBO_Str IsNot Nothing Then SwapDisplayField(Chk_AddFieldsToDisplay, str_RemovedSummaryFld, CBO_Str)

    End Sub
    Private str_RemovedPrimaryFld As String
    ''' <summary>
    ''' Same validation as the summary handler, but the error icon goes on this combo and the swap
    ''' uses str_RemovedPrimaryFld.
    ''' </summary>
    Private Sub cboAnalysisField_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAnalysisField.SelectedIndexChanged
        ErrorProvider1.Clear()

        Try


            If Cbo_SummaryField.SelectedItem.ToString = "None" And cboAnalysisField.SelectedItem.ToString = "None" Then
                Rb_Details.Enabled = False
                Rb_Summary.Enabled = False
                Rb_Details.Checked = False
                Rb_Summary.Checked = False
                ' This early exit bypasses the swap at the end, so the display list is updated
                ' here instead.
                SwapDisplayField(Chk_AddFieldsToDisplay, str_RemovedPrimaryFld, cboAnalysisField.SelectedItem.ToString)
                Exit Sub
            End If

            If cboAnalysisField.SelectedItem.ToString = Cbo_SummaryField.SelectedItem.ToString Then
                ErrorProvider1.SetError(cboAnalysisField, "Both Analysis and Summary field should not be same")
            ElseIf cboAnalysisField.SelectedItem.ToString = "None" Or Cbo_SummaryField.SelectedItem.ToString = "None" Then
                Rb_Details.Enabled = False
                Rb_Summary.Enabled = False
                Rb_Details.Checked = False
                Rb_Summary.Checked = False
            Else
                Rb_Details.Enabled = True
                Rb_Summary.Enabled = True
                Rb_Summary.Checked = True
            End If
        Catch ex As Exception
            Rb_Details.Enabled = False
            Rb_Summary.Enabled = False
            Rb_Details.Checked = False
            Rb_Summary.Checked = False
        End Try

        Try
            If Sampling_Status = True Then
                Rb_Details.Checked = False
                Rb_Details.Visible = False
                Rb_Summary.Checked = True
                GroupBox1.Visible = False
            End If
        Catch ex As Exception

        End Try
        Dim Dev_Str As String

        Dev_Str = Nothing
        If cboAnalysisField.SelectedItem IsNot Nothing Then Dev_Str = cboAnalysisField.SelectedItem.ToString

        If Dev_Str IsNot Nothing Then SwapDisplayField(Chk_AddFieldsToDisplay, str_RemovedPrimaryFld, Dev_Str)
    End Sub
    ''' <summary>
    ''' ShowDialog blocks until the filter form closes, and only then is gSoAPAnalyticalFilter
    ''' copied into txtCondition. A modal form is not disposed automatically on close, hence the
    ''' explicit Dispose.
    ''' </summary>
    Private Sub CmdFX_Click_1(sender As Object, e As EventArgs) Handles CmdFX.Click
        Dim frmAnaliticalFilter As New FrmAnaliticalFilter
        frmAnaliticalFilter.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        frmAnaliticalFilter.Dispose()
    End Sub
    ''' <summary>
    ''' Checking or unchecking the box applies to every entry of Lst_SelInputFld at once.
    ''' </summary>
    Private Sub Chk_LstSelFldSelAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub
    ''' <summary>
    ''' Showing the secondary field adds a step, so the step label reads "STEP 5:" with two fields
    ''' and "STEP 4:" without.
    ''' </summary>
    Private Sub Rb_Sum2Flds_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_Sum2Flds.CheckedChanged
        Try
            If Rb_Sum2Flds.Checked = True Then
                Label4.Visible = True
                Cbo_SecondaryField.Visible = True
                Label13.Text = "STEP 5:"
                Label13.ForeColor = Color.Blue
                Label12.Visible = True
                Label15.Visible = True
            Else
                Label4.Visible = False
                Cbo_SecondaryField.Visible = False
                Label13.Text = "STEP 4:"
                Label13.ForeColor = Color.Blue
                Label12.Visible = False
                Label15.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' This handles Click rather than CheckedChanged, so it reacts only to the user. Setting the
    ''' six aggregate boxes from code does not re-enter it.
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
    ''' <summary>
    ''' Rebuilds the trend choices from all three rule combos. If rule 1 is "A", rule 2 "B" and rule
    ''' 3 "C", the list becomes "ABC - A", "ABC - B", "ABC - C", "All", with the first one selected.
    ''' If a rule combo has no selection, the exception stops the rebuild, leaving the items added
    ''' so far and no selection.
    ''' </summary>
    Private Sub Cbo_ABCRule1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_ABCRule1.SelectedIndexChanged

        Try

            cbo_TrendLineValue.Items.Clear()
            cbo_TrendLineValue.Items.Add("ABC - " + Cbo_ABCRule1.SelectedItem.ToString)
            cbo_TrendLineValue.Items.Add("ABC - " + Cbo_ABCRule2.SelectedItem.ToString)
            cbo_TrendLineValue.Items.Add("ABC - " + Cbo_ABCRule3.SelectedItem.ToString)

            cbo_TrendLineValue.Items.Add("All")
            cbo_TrendLineValue.SelectedIndex = 0

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Uses the same rebuild as the rule 1 handler, so the trend list matches all three rules
    ''' whichever one changed.
    ''' </summary>
    Private Sub Cbo_ABCRule2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_ABCRule2.SelectedIndexChanged
        Try

            cbo_TrendLineValue.Items.Clear()
            cbo_TrendLineValue.Items.Add("ABC - " + Cbo_ABCRule1.SelectedItem.ToString)
            cbo_TrendLineValue.Items.Add("ABC - " + Cbo_ABCRule2.SelectedItem.ToString)
            cbo_TrendLineValue.Items.Add("ABC - " + Cbo_ABCRule3.SelectedItem.ToString)

            cbo_TrendLineValue.Items.Add("All")
            cbo_TrendLineValue.SelectedIndex = 0

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Third copy of the rebuild; any change to how the list is built has to be made in all three
    ''' rule handlers.
    ''' </summary>
    Private Sub Cbo_ABCRule3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_ABCRule3.SelectedIndexChanged
        Try

            cbo_TrendLineValue.Items.Clear()
            cbo_TrendLineValue.Items.Add("ABC - " + Cbo_ABCRule1.SelectedItem.ToString)
            cbo_TrendLineValue.Items.Add("ABC - " + Cbo_ABCRule2.SelectedItem.ToString)
            cbo_TrendLineValue.Items.Add("ABC - " + Cbo_ABCRule3.SelectedItem.ToString)
            cbo_TrendLineValue.Items.Add("All")
            cbo_TrendLineValue.SelectedIndex = 0

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Keeps the text only when IsNumeric accepts it, so "12" stays and "12a" is cleared. An empty
    ''' string is not numeric and is simply set to empty again.
    ''' </summary>
    Private Sub txt_TrendCondtion_TextChanged(sender As Object, e As EventArgs)
        If IsNumeric(txt_TrendCondtion.Text) Then


        Else
            txt_TrendCondtion.Text = ""
        End If
    End Sub

End Class
