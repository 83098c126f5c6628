' Handles this classify form's control events, mostly for a builder that assembles a compute
' expression as text. Picking from ListBox1 starts the expression in Txt_SelectedComputeCond, and
' Cbo_ComputeCond appends an operator. ListBox2 appends a second field only once an arithmetic
' operator is present. Btn_Add then stores the expression in lstDifferenceFlds and a bracketed,
' space-free copy in Ary_Compute_Result. Both field lists are refilled from the checked lvSelFlds
' items, either as plain names or with a SumOf prefix, depending on the compute-source radio
' buttons. Option Compare Text makes every string comparison here case-insensitive.
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Temp_Frm_Classify
    Inherits System.Windows.Forms.Form

    Private Sub Btn_QuickTip_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the dialog once ShowDialog returns.
        Using ObjFrm_TipOftheDay As New Frm_TipOftheDay
            ObjFrm_TipOftheDay.ShowDialog()
        End Using

    End Sub

    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub

    ''' <summary>
    ''' Percentage depends on count, so unchecking count also clears and disables percentage.
    ''' </summary>
    Private Sub Chk_ClassifyCount_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_ClassifyCount.CheckedChanged
        If Chk_ClassifyCount.Checked Then
            Chk_ClassifyPercentange.Enabled = True
        Else
            Chk_ClassifyPercentange.Checked = False
            Chk_ClassifyPercentange.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Checking percentage forces count on, and count's handler then keeps percentage enabled.
    ''' </summary>
    Private Sub Chk_ClassifyPercentange_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chk_ClassifyPercentange.CheckedChanged
        If Chk_ClassifyPercentange.Checked Then
            Chk_ClassifyCount.Checked = True
        End If
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ListBox1.SelectedIndexChanged
        Try
            ' A field pick replaces the whole text, so it starts a new expression; a null
            ' SelectedItem, as after Items.Clear, throws and the exception is swallowed.
            Txt_SelectedComputeCond.Text = ListBox1.SelectedItem.ToString
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Cbo_ComputeCond_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Cbo_ComputeCond.SelectedIndexChanged
        Try
            ' An empty item appends nothing; otherwise the operator follows a space, so "Amount"
            ' becomes "Amount +".
            If Cbo_ComputeCond.SelectedItem = "" Then Exit Sub
            Txt_SelectedComputeCond.Text = Txt_SelectedComputeCond.Text + " " & Cbo_ComputeCond.SelectedItem
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ListBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ListBox2.SelectedIndexChanged
        Try
            If ListBox2.SelectedIndex = -1 Then Exit Sub
            ' The whole text is searched for an operator, so a second field can follow only after
            ' one has been appended; for example, "Amount +" plus Tax gives "Amount + Tax".
            If (Txt_SelectedComputeCond.Text.Contains("+") Or Txt_SelectedComputeCond.Text.Contains("-") Or Txt_SelectedComputeCond.Text.Contains("*") Or Txt_SelectedComputeCond.Text.Contains("/")) = False Then
                MessageBox.Show("Please select atleast one arithmetic operator.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Txt_SelectedComputeCond.Text = Txt_SelectedComputeCond.Text + " " + ListBox2.SelectedItem.ToString
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Btn_Add_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Add.Click

        Try

            If Txt_SelectedComputeCond.Text = "" Then
                MessageBox.Show("Please enter/select compute condition.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Rejects an expression already listed, compared case-insensitively. DialogResult None
            ' keeps the form open.
            For i As Integer = 0 To lstDifferenceFlds.Items.Count - 1
                If lstDifferenceFlds.Items.Item(i).ToString = Txt_SelectedComputeCond.Text Then
                    MessageBox.Show("The field selected for difference have already been selected!", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                End If
            Next

            Dim sCompute As String = Txt_SelectedComputeCond.Text
            ' Trimmed text is what lstDifferenceFlds shows and what later duplicate checks compare
            ' against.
            sCompute = sCompute.TrimStart(" ")
            sCompute = sCompute.TrimEnd(" ")

            lstDifferenceFlds.Items.Add(sCompute)

            Dim sTempCompute As String = sCompute

            Try
                ' Every space is removed and the result is bracketed, so "Amount + Tax" is stored
                ' as "[Amount+Tax]".
                sTempCompute = sTempCompute.Replace(" ", "")
            Catch ex As Exception
            End Try

            Ary_Compute_Result.Add("[" & sTempCompute & "]")

        Catch ex As Exception
        End Try
        ' Runs after a successful add or a swallowed exception, but not after the early Exit Sub
        ' paths. It clears the builder and refills both lists from the currently checked lvSelFlds
        ' items.
        Txt_SelectedComputeCond.Text = ""
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
        Cbo_ComputeCond.SelectedIndex = 0

        For iCount As Integer = 0 To lvSelFlds.CheckedItems.Count - 1
            ListBox1.Items.Add(lvSelFlds.CheckedItems(iCount).ToString)
            ListBox2.Items.Add(lvSelFlds.CheckedItems(iCount).ToString)
        Next
    End Sub

    ''' <summary>
    ''' Rb_Select and Rb_Enter toggle the same two groups in opposite directions, so either handler
    ''' leaves exactly one group visible.
    ''' </summary>
    Private Sub Rb_Select_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_Select.CheckedChanged
        If Rb_Select.Checked = True Then
            Grp_Default.Visible = True
            Grp_FrmEntered.Visible = False

            Exit Sub
        End If
        Grp_FrmEntered.Visible = True
        Grp_Default.Visible = False
    End Sub

    Private Sub Rb_Enter_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_Enter.CheckedChanged
        If Rb_Enter.Checked = True Then
            Grp_FrmEntered.Visible = True
            Grp_Default.Visible = False
            ' The second-bound controls appear only when Chk_Between is checked.
            If Chk_Between.Checked Then
                Lbl_From.Visible = True
                Lbl_To.Visible = True
                Txt_EnteredTo.Visible = True
            Else
                Lbl_From.Visible = False
                Lbl_To.Visible = False
                Txt_EnteredTo.Visible = False
            End If
            Exit Sub
        End If

        Grp_Default.Visible = True
        Grp_FrmEntered.Visible = False
    End Sub

    ''' <summary>
    ''' Runs on both check and uncheck, so the lists are rebuilt whenever the source option changes,
    ''' discarding items picked earlier.
    ''' </summary>
    Private Sub Rb_ComputeDefault_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_ComputeDefault.CheckedChanged

        Try
            ListBox1.Items.Clear()
            ListBox2.Items.Clear()
            Cbo_ComputeCond.SelectedIndex = 0

            For iCount As Integer = 0 To lvSelFlds.CheckedItems.Count - 1
                ListBox1.Items.Add(lvSelFlds.CheckedItems(iCount).ToString)
                ListBox2.Items.Add(lvSelFlds.CheckedItems(iCount).ToString)
            Next
        Catch ex As Exception
        End Try


        ' Only the newly checked button syncs the matching radio buttons in the other groups.
        If Rb_ComputeDefault.Checked Then
            Rb_Comp_Default.Checked = True
            Rb_DefaultCondition.Checked = True
        End If
    End Sub

    Private Sub Rb_ComputeFromResult_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rb_ComputeFromResult.CheckedChanged

        Try
            ListBox1.Items.Clear()
            ListBox2.Items.Clear()
            Cbo_ComputeCond.SelectedIndex = 0
            For iCount As Integer = 0 To lvSelFlds.CheckedItems.Count - 1
                ' Names get a SumOf prefix, so field Amount appears as "SumOfAmount".
                ListBox1.Items.Add("SumOf" + lvSelFlds.CheckedItems(iCount).ToString)
                ListBox2.Items.Add("SumOf" + lvSelFlds.CheckedItems(iCount).ToString)
            Next
        Catch ex As Exception
        End Try


        If Rb_ComputeFromResult.Checked Then
            Rb_Comp_FromResults.Checked = True
            Rb_ResultCondition.Checked = True
        End If
    End Sub

End Class
