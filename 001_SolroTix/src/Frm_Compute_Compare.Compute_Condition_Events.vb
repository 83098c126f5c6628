' Option Compare Text makes every string comparison here case-insensitive. The event handlers
' drive a form that builds arithmetic compute conditions and the list of output columns. A
' condition is typed into Txt_SelectedComputeCond from a field in ListBox1, then an operator from
' Cbo_ComputeCond, then an operand from ListBox2. Btn_Add_Click stores each condition in
' lstDifferenceFlds and also appends a bracketed, space-free copy to the shared
' Ary_Compute_Result. Showing TabPage2 rebuilds Chk_DisplayFlds from the checked fields, the group
' fields, the secondary field and those stored results.
Option Compare Text
#Disable Warning BC42024 ' Unused local variable: 'SelGroupByCriteria'.
#Disable Warning BC42024 ' Unused local variable: 'SelGrpByCriteria'.
#Disable Warning BC42024 ' Unused local variable: 'SelGroupByCriteria'.
#Disable Warning BC42024 ' Unused local variable: 'SelGrpByCriteria'.
#Disable Warning BC42024 ' Unused local variable: 'SortType'.
#Disable Warning BC42024 ' Unused local variable: 'SortType'.
#Disable Warning BC42024 ' Unused local variable: 'Datee'.
#Disable Warning BC42024 ' Unused local variable: 'Datee'.
#Disable Warning BC42024 ' Unused local variable: 'amount'.
#Disable Warning BC42024 ' Unused local variable: 'amount'.
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
Partial Public Class Frm_Compute_Compare

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds Chk_DisplayFlds from scratch each time TabPage2 is shown. Each checked selected
    ''' field is followed by its "%_" column, then each checked group field by its "Cnt_" column,
    ''' then the secondary field, then the compute results. For example, checked fields A and B with
    ''' group field G give A, %_A, B, %_B, G, Cnt_G. An exception is swallowed and can leave the
    ''' list partly built.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged

        Try

            Dim i As Integer
            ' Under Option Compare Text this name test ignores case.
            If Me.TabControl1.SelectedTab.Name = "TabPage2" Then
                Chk_DisplayFlds.Items.Clear()
                Chk_DisFld_SelectAll.Checked = False
                For i = 0 To lvSelFlds.CheckedItems.Count - 1

                    Chk_DisplayFlds.Items.Add(lvSelFlds.CheckedItems(i).ToString())
                    Chk_DisplayFlds.Items.Add("%_" + lvSelFlds.CheckedItems(i).ToString())


                Next
                'For Group By.....................

                If lstGrpSelFlds.CheckedItems.Count = 0 Then

                Else
                    For i = 0 To lstGrpSelFlds.CheckedItems.Count - 1

                        Chk_DisplayFlds.Items.Add(lstGrpSelFlds.CheckedItems(i).ToString())
                        Chk_DisplayFlds.Items.Add("Cnt_" + lstGrpSelFlds.CheckedItems(i).ToString())
                    Next
                End If

                If lstAuthMatchingNumFlds.Items.Count = 0 OrElse lstAuthSecNumFlds.SelectedItem Is Nothing Then
                Else
                    ' If lstAuthSecNumFlds has no selection, no secondary column is added; the
                    ' compute columns and Select All below still run.
                    Chk_DisplayFlds.Items.Add(lstAuthSecNumFlds.SelectedItem.ToString())

                End If

                ' The column names come from Ary_Compute_Result, not from lstDifferenceFlds.
                ' Btn_Add_Click appends to both lists for each condition, so the bracketed,
                ' space-free forms are what get listed.
                If lstDifferenceFlds.Items.Count = 0 Then
                Else

                    For i = 0 To Ary_Compute_Result.Count - 1

                        Chk_DisplayFlds.Items.Add(Ary_Compute_Result.Item(i).ToString())

                    Next

                End If

                ' The box was unchecked above, so CheckedChanged fires and SelectAll ticks the
                ' rebuilt list.
                Chk_DisFld_SelectAll.Checked = True

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' This also fires when the TabControl handler sets the box in code, so rebuilding the list is
    ''' enough to tick or clear every item through SelectAll or UnSelectAll.
    ''' </summary>
    Private Sub Chk_DisFld_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_DisFld_SelectAll.CheckedChanged
        If Chk_DisFld_SelectAll.Checked = True Then
            SelectAll(Chk_DisplayFlds)
        ElseIf Chk_DisFld_SelectAll.Checked = False Then
            UnSelectAll(Chk_DisplayFlds)
        End If
    End Sub

    ''' <summary>
    ''' The tip form is shown modally, and Using disposes it once it closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using m_Frm As New Frm_TipOftheDay
            m_Frm.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Ticks or clears every entry of Lst_SelInputFld in one step.
    ''' </summary>
    Private Sub Chk_LstSelFldSelAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub

    ''' <summary>
    ''' Picking a field replaces the whole condition text, so it starts a new expression. The Try
    ''' covers SelectedItem being Nothing after the list is cleared.
    ''' </summary>
    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
        Try
            Txt_SelectedComputeCond.Text = ListBox1.SelectedItem.ToString()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Appends the chosen operator after a space. When nothing is selected, SelectedItem is
    ''' Nothing, which VB compares as equal to "", so nothing is appended.
    ''' </summary>
    Private Sub Cbo_ComputeCond_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_ComputeCond.SelectedIndexChanged
        Try
            If Cbo_ComputeCond.SelectedItem = "" Then

            Else

                Txt_SelectedComputeCond.Text = Txt_SelectedComputeCond.Text + " " & Cbo_ComputeCond.SelectedItem
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' An operand is appended only once the condition text already contains + - * or /. For
    ''' example, "Sales +" followed by picking Cost gives "Sales + Cost".
    ''' </summary>
    Private Sub ListBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox2.SelectedIndexChanged
        Try
            ' Btn_Add_Click clears this list, which raises the event with index -1. Exiting here
            ' avoids showing the operator prompt at that point.
            If ListBox2.SelectedIndex = -1 Then Exit Sub
            If (Txt_SelectedComputeCond.Text.Contains("+")) Or (Txt_SelectedComputeCond.Text.Contains("-")) Or (Txt_SelectedComputeCond.Text.Contains("*")) Or (Txt_SelectedComputeCond.Text.Contains("/")) Then

            Else
                MessageBox.Show("Please select atleast one arithmetic operator.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Txt_SelectedComputeCond.Text = Txt_SelectedComputeCond.Text + " " + ListBox2.SelectedItem.ToString()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Stores the condition in two forms and then resets the builder lists. The duplicate check
    ''' compares the text as typed, ignoring case, against each stored item.
    ''' </summary>
    Private Sub Btn_Add_Click(sender As Object, e As EventArgs) Handles Btn_Add.Click
        Dim i As Integer
        Dim data As String = Nothing

        Try
            If Txt_SelectedComputeCond.Text = "" Then
                MessageBox.Show("Please enter/select compute condition.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim Dcmd_NumField As String

            For i = 0 To lstDifferenceFlds.Items.Count - 1
                If lstDifferenceFlds.Items(i).ToString() = Txt_SelectedComputeCond.Text Then
                    MessageBox.Show("The field selected for difference have already been selected!", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' DialogResult None keeps the form open after the click. The Excel cursor is
                    ' put back to the default pointer.
                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                End If
            Next
            data = Txt_SelectedComputeCond.Text
            ' Only spaces at the two ends are trimmed. For example, " Sales + Cost " is listed as
            ' "Sales + Cost".
            data = data.TrimStart(New Char() {" "c})
            data = data.TrimEnd(New Char() {" "c})
            lstDifferenceFlds.Items.Add(data)

            ' All inner spaces are removed before bracketing, so that same condition becomes
            ' "[Sales+Cost]" in Ary_Compute_Result.
            Dcmd_NumField = data
            Try
                Dcmd_NumField = Dcmd_NumField.Replace(" ", "")

            Catch ex As Exception

            End Try
            Ary_Compute_Result.Add("[" + Dcmd_NumField + "]")


        Catch ex As Exception

        End Try

        ' This reset runs even if storing failed with an exception, but not on the Exit Sub paths
        ' above. It refills both operand lists from the checked fields in lvSelFlds.
        Try
            Txt_SelectedComputeCond.Text = ""
            ListBox1.Items.Clear()
            ListBox2.Items.Clear()
            Cbo_ComputeCond.SelectedIndex = 0
            For i = 0 To lvSelFlds.CheckedItems.Count - 1

                ListBox1.Items.Add(lvSelFlds.CheckedItems.Item(i).ToString())
                ListBox2.Items.Add(lvSelFlds.CheckedItems.Item(i).ToString())
            Next


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows Grp_Default while Rb_Select is checked and Grp_FrmEntered otherwise.
    ''' </summary>
    Private Sub Rb_Select_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_Select.CheckedChanged
        If Rb_Select.Checked Then
            Grp_Default.Visible = True
            Grp_FrmEntered.Visible = False
        Else

            Grp_FrmEntered.Visible = True
            Grp_Default.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' When manual entry is chosen, the second bound and its labels are shown only if Chk_Between
    ''' is checked.
    ''' </summary>
    Private Sub Rb_Enter_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_Enter.CheckedChanged
        If Rb_Enter.Checked Then
            Grp_FrmEntered.Visible = True
            Grp_Default.Visible = False
            If Chk_Between.Checked Then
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

    ''' <summary>
    ''' Removes the field just picked as a group field from Lst_SelInputFld. Items.Remove does
    ''' nothing if that field is not in the list. With no selection, or with Lst_SelInputFld empty
    ''' so that GetItemCheckState(0) throws, the exception is swallowed and nothing is removed.
    ''' </summary>
    Private Sub lstGrpSelFlds_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstGrpSelFlds.SelectedIndexChanged
        Try
            Dim strSelectedFld As String = Nothing
            strSelectedFld = lstGrpSelFlds.SelectedItem.ToString()

            Dim selval As CheckState
            selval = Lst_SelInputFld.GetItemCheckState(0)
            Lst_SelInputFld.Items.Remove(strSelectedFld)

        Catch ex As Exception

        End Try
    End Sub

End Class
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42024 ' Unused local variable: 'SortType'.
#Enable Warning BC42024 ' Unused local variable: 'Datee'.
#Enable Warning BC42024 ' Unused local variable: 'amount'.
#Enable Warning BC42024 ' Unused local variable: 'SelGroupByCriteria'.
#Enable Warning BC42024 ' Unused local variable: 'SelGrpByCriteria'.
#Enable Warning BC42024 ' Unused local variable: 'SortType'.
#Enable Warning BC42024 ' Unused local variable: 'Datee'.
#Enable Warning BC42024 ' Unused local variable: 'amount'.
#Enable Warning BC42024 ' Unused local variable: 'SelGroupByCriteria'.
#Enable Warning BC42024 ' Unused local variable: 'SelGrpByCriteria'.
