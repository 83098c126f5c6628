' Lets the user build arithmetic compute conditions and keeps the classification form's option
' controls consistent with each other. The fields checked in lvSelFlds fill ListBox1 and ListBox2,
' as plain names or with a "SumOf" prefix depending on the compute-source radio button. Picking
' from ListBox1 starts a condition, the combo appends an operator, and ListBox2 appends a second
' operand only once an operator is present. Btn_Add stores the finished condition and resets the
' builder. Option Compare Text makes the "=" string comparisons below case-insensitive.
Option Compare Text
Imports System.Math
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class Frm_ClassifyTestNewLogic
    Inherits System.Windows.Forms.Form

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using afrmTip As New Frm_TipOftheDay()
            afrmTip.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Checking or unchecking the select-all box selects or clears every entry in Lst_SelInputFld.
    ''' </summary>
    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked = True Then
            Call SelectAll(Me.Lst_SelInputFld)
        Else
            Call UnSelectAll(Me.Lst_SelInputFld)
        End If

    End Sub


    ''' <summary>
    ''' Percentage is only allowed alongside count, so unchecking count also clears and disables
    ''' percentage.
    ''' </summary>
    Private Sub Chk_ClassifyCount_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_ClassifyCount.CheckedChanged
        If Chk_ClassifyCount.Checked = True Then
            Chk_ClassifyPercentange.Enabled = True
        Else
            Chk_ClassifyPercentange.Checked = False
            Chk_ClassifyPercentange.Enabled = False
        End If
    End Sub

    Private Sub Chk_ClassifyPercentange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_ClassifyPercentange.CheckedChanged
        ' Forcing count on here re-runs the count handler, which keeps percentage enabled.
        If Chk_ClassifyPercentange.Checked = True Then
            Chk_ClassifyCount.Checked = True
        End If
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        Try
            ' Replacing the text rather than appending means each pick from ListBox1 starts a new
            ' condition. When nothing is selected, ToString on the null item throws and the empty
            ' Catch absorbs it.
            Txt_SelectedComputeCond.Text = ListBox1.SelectedItem.ToString
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Cbo_ComputeCond_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_ComputeCond.SelectedIndexChanged
        Try

            ' A blank combo entry adds nothing to the condition.
            If Cbo_ComputeCond.SelectedItem = "" Then Exit Sub
            Txt_SelectedComputeCond.Text = Txt_SelectedComputeCond.Text & " " & Cbo_ComputeCond.SelectedItem
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ListBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox2.SelectedIndexChanged
        Try
            If ListBox2.SelectedIndex = -1 Then Exit Sub
            ' The whole text is scanned, so an operator anywhere passes. For example, "Amount" is
            ' rejected with a message, while "Amount +" is accepted.
            If Txt_SelectedComputeCond.Text.Contains("+") = True Or Txt_SelectedComputeCond.Text.Contains("-") = True Or Txt_SelectedComputeCond.Text.Contains("*") = True Or Txt_SelectedComputeCond.Text.Contains("/") = True Then

            Else
                Dim strMsg As String
                strMsg = "Please select atleast one arithmetic operator."
                MessageBox.Show(strMsg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' For example, "Amount +" plus the pick "Tax" gives "Amount + Tax".
            Txt_SelectedComputeCond.Text = Txt_SelectedComputeCond.Text & " " & ListBox2.SelectedItem.ToString
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Add.Click
        Try
            Dim lsttext As String
            Dim lsttextValue As String
            If Txt_SelectedComputeCond.Text = "" Then
                Dim strMsg As String
                strMsg = "Please enter/select compute condition."
                MessageBox.Show(strMsg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Under Option Compare Text this match ignores case, so "amount + tax" counts as a
            ' duplicate of "Amount + Tax".
            For i = 0 To lstDifferenceFlds.Items.Count - 1
                If lstDifferenceFlds.Items.Item(i).ToString = Txt_SelectedComputeCond.Text Then
                    Dim strMsg As String
                    strMsg = "The field selected for difference have already been selected!"
                    MessageBox.Show(strMsg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                    ' Setting DialogResult to None keeps the form open even if the button would
                    ' otherwise close it.
                    Me.DialogResult = DialogResult.None
                    Exit Sub
                End If
            Next
            ' Only literal spaces are trimmed from the ends before the condition is listed.
            lsttext = Txt_SelectedComputeCond.Text
            lsttext = lsttext.TrimStart(" ")
            lsttext = lsttext.TrimEnd(" ")
            lstDifferenceFlds.Items.Add(lsttext)

            ' The stored value has every space removed and is wrapped in brackets, so "Amount +
            ' Tax" becomes "[Amount+Tax]". It is added right after the list entry, keeping both
            ' collections in step.
            lsttextValue = lsttext
            Try
                lsttextValue = lsttextValue.Replace(" ", "")
            Catch ex As Exception

            End Try
            Ary_Compute_Result.Add("[" & lsttextValue & "]")
        Catch ex As Exception
        End Try
        ' Reached only after a successful add or a caught exception, because the validation
        ' branches exit inside the Try.
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
        ' The text is cleared before SelectedIndex is set, so anything the combo handler appends
        ' for item 0 lands on an empty condition.
        Txt_SelectedComputeCond.Text = ""
        Cbo_ComputeCond.SelectedIndex = 0
        ' The operand lists are refilled with the plain names of the currently checked fields.
        For j = 0 To lvSelFlds.CheckedItems.Count - 1
            ListBox1.Items.Add(lvSelFlds.CheckedItems.Item(j).ToString)
            ListBox2.Items.Add(lvSelFlds.CheckedItems.Item(j).ToString)
        Next
    End Sub

    Private Sub Rb_Select_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Select.CheckedChanged
        ' Choosing "select" shows the default group and hides the entered-value group.
        If Rb_Select.Checked = True Then
            Grp_Default.Visible = True
            Grp_FrmEntered.Visible = False
        Else
            Grp_FrmEntered.Visible = True
            Grp_Default.Visible = False
        End If
    End Sub

    Private Sub Rb_Enter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Enter.CheckedChanged
        If Rb_Enter.Checked = True Then
            Grp_FrmEntered.Visible = True
            Grp_Default.Visible = False
            ' The From/To labels and the second text box appear only when a Between range is being
            ' entered.
            If Chk_Between.Checked = True Then
                Lbl_From.Visible = True
                Lbl_To.Visible = True
                Txt_EnteredTo.Visible = True
            Else
                Lbl_From.Visible = False
                Lbl_To.Visible = False
                Txt_EnteredTo.Visible = False
            End If
        Else
            Grp_Default.Visible = True
            Grp_FrmEntered.Visible = False
        End If
    End Sub

    Private Sub Rb_ComputeDefault_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_ComputeDefault.CheckedChanged
        ' CheckedChanged fires on both check and uncheck, so the operand lists are rebuilt with
        ' plain field names either way.
        Try
            ListBox1.Items.Clear()
            ListBox2.Items.Clear()
            Cbo_ComputeCond.SelectedIndex = 0
            For j = 0 To lvSelFlds.CheckedItems.Count - 1
                ListBox1.Items.Add(lvSelFlds.CheckedItems.Item(j).ToString)
                ListBox2.Items.Add(lvSelFlds.CheckedItems.Item(j).ToString)
            Next

        Catch ex As Exception

        End Try
        ' The related radio buttons are switched only when this option becomes checked.
        If Rb_ComputeDefault.Checked = True Then
            Rb_Comp_Default.Checked = True
            Rb_DefaultCondition.Checked = True
        End If
    End Sub

    Private Sub Rb_ComputeFromResult_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_ComputeFromResult.CheckedChanged
        Try
            ListBox1.Items.Clear()
            ListBox2.Items.Clear()
            Cbo_ComputeCond.SelectedIndex = 0
            For j = 0 To lvSelFlds.CheckedItems.Count - 1
                ' Result-based operands carry a "SumOf" prefix, so "Amount" is listed as
                ' "SumOfAmount".
                ListBox1.Items.Add("SumOf" & lvSelFlds.CheckedItems.Item(j).ToString)
                ListBox2.Items.Add("SumOf" & lvSelFlds.CheckedItems.Item(j).ToString)
            Next

        Catch ex As Exception

        End Try
        If Rb_ComputeFromResult.Checked = True Then
            Rb_Comp_FromResults.Checked = True
            Rb_ResultCondition.Checked = True
        End If
    End Sub

End Class
