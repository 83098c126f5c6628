' Lets the user type or pick compute expressions for the two joined files, and build comparison
' conditions between their fields. Btn_Add stores each expression twice: trimmed in
' lstDifferenceFlds, and bracketed without spaces in Ary_Compute_Result. The Rb_Comp_* handlers
' rebuild the primary and secondary field lists from the checked items of CheckedListBox1 and
' CheckedListBox2. CboInteger then turns the selected fields, the operator and any typed values
' into a condition string in lstAuthMatchingNumFlds. A result from Btn_Add appears in the field
' lists only after Rb_Comp_FromResults_CheckedChanged runs again. Option Compare Text makes every
' string comparison with = ignore case.
Option Compare Text

Partial Public Class Frm_JoinAndCompute2Files
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Adds the entered expression unless it is blank or already listed, then resets the entry
    ''' controls. With input "  Amt - Tax ", lstDifferenceFlds gets "Amt - Tax" and
    ''' Ary_Compute_Result gets "[Amt-Tax]".
    ''' </summary>
    Private Sub Btn_Add_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Add.Click
        Dim i As Integer
        Try
            Dim strComputeCond As String
            Dim compstr As String
            If Txt_SelectedComputeCond.Text = "" Then
                MessageBox.Show("Please enter/select compute condition.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            For i = 0 To lstDifferenceFlds.Items.Count - 1
                ' Only the entered text is trimmed here, because list items are stored already
                ' trimmed. Under Option Compare Text, "AMT" and "amt" count as the same entry.
                If lstDifferenceFlds.Items(i).ToString = Txt_SelectedComputeCond.Text.Trim(" "c) Then
                    MessageBox.Show("The field selected for difference have already been selected!", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                End If
            Next
            strComputeCond = Txt_SelectedComputeCond.Text
            strComputeCond = strComputeCond.TrimStart(" ")
            strComputeCond = strComputeCond.TrimEnd(" ")

            lstDifferenceFlds.Items.Add(strComputeCond)
            compstr = strComputeCond
            Try
                ' All inner spaces go, not just the edges, so the bracketed name has none.
                compstr = compstr.Replace(" ", "")
            Catch ex As Exception

            End Try


            Ary_Compute_Result.Add("[" & compstr & "]")
        Catch ex As Exception

        End Try

        ' This reset sits outside the Try, so it runs even when adding fails. Setting
        ' SelectedIndex to 0 needs Cbo_ComputeCond to hold at least one item.
        Txt_SelectedComputeCond.Text = ""
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
        Cbo_ComputeCond.SelectedIndex = 0
        For i = 0 To CheckedListBox1.CheckedItems.Count - 1
            ListBox1.Items.Add(CheckedListBox1.CheckedItems(i).ToString)
        Next
        For i = 0 To CheckedListBox2.CheckedItems.Count - 1
            ListBox2.Items.Add(CheckedListBox2.CheckedItems(i).ToString)
        Next
    End Sub
    ''' <summary>
    ''' Neither radio handler tests Checked, so each one runs on both check and uncheck. The list
    ''' contents come from whichever handler runs last. Both lists are cleared first so that
    ''' repeated toggling does not duplicate names. With Amount checked in the primary list, this
    ''' yields "Total_Amount".
    ''' </summary>
    Private Sub Rb_Comp_Default_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_Comp_Default.CheckedChanged
        Dim i As Integer

        lstAuthNumPriFlds.Items.Clear()
        lstAuthSecNumFlds.Items.Clear()

        For i = 0 To CheckedListBox1.CheckedItems.Count - 1
            lstAuthNumPriFlds.Items.Add("Total_" & CheckedListBox1.CheckedItems(i).ToString)
        Next
        For i = 0 To CheckedListBox2.CheckedItems.Count - 1
            lstAuthSecNumFlds.Items.Add("Total_" & CheckedListBox2.CheckedItems(i).ToString)
        Next
    End Sub
    ''' <summary>
    ''' Primary names get "Pri_" and secondary names "Sec_", then every stored compute result is
    ''' appended to both lists. Amount in each file plus "[Amt-Tax]" gives "Pri_Amount" and
    ''' "[Amt-Tax]" on the primary side.
    ''' </summary>
    Private Sub Rb_Comp_FromResults_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_Comp_FromResults.CheckedChanged
        Dim i As Integer
        lstAuthNumPriFlds.Items.Clear()
        lstAuthSecNumFlds.Items.Clear()
        For i = 0 To CheckedListBox1.CheckedItems.Count - 1
            lstAuthNumPriFlds.Items.Add("Pri_" & CheckedListBox1.CheckedItems(i).ToString)
        Next
        For i = 0 To CheckedListBox2.CheckedItems.Count - 1
            lstAuthSecNumFlds.Items.Add("Sec_" & CheckedListBox2.CheckedItems(i).ToString)
        Next
        For i = 0 To Ary_Compute_Result.Count - 1
            lstAuthNumPriFlds.Items.Add(Ary_Compute_Result(i).ToString)
            lstAuthSecNumFlds.Items.Add(Ary_Compute_Result(i).ToString)
        Next
    End Sub
    Private Sub Rb_Select_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_Select.CheckedChanged

        ' Select mode compares against a secondary field, so only the field-choice group is shown.
        If Rb_Select.Checked = True Then
            Grp_Default.Visible = True
            Grp_FrmEntered.Visible = False
        Else
            Grp_FrmEntered.Visible = True
            Grp_Default.Visible = False
        End If
    End Sub
    Private Sub Rb_Enter_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_Enter.CheckedChanged

        If Rb_Enter.Checked = True Then
            Grp_FrmEntered.Visible = True
            Grp_Default.Visible = False
            ' The From/To labels and the second value box show only for a Between range.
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


    ' The compare-condition handlers, as Frm_Compute_Compare has them.
    Private Sub CboInteger_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboInteger.SelectedIndexChanged
        ' Builds one condition when an operator is picked. Names that already contain "[" are used
        ' as they are, and all others are wrapped in brackets. "Pri_Amount", ">" and "Sec_Amount"
        ' give "[Pri_Amount] > [Sec_Amount]".
        Dim Fld_Str = Nothing
        If lstAuthNumPriFlds.SelectedItem = lstAuthSecNumFlds.SelectedItem Then
            MessageBox.Show("Selected fields are same. Please compare different fields", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
        ' Clearing first means each operator choice replaces the previous condition, rather than
        ' adding to it.
        lstAuthMatchingNumFlds.Items.Clear()
        If Me.Rb_Select.Checked = True Then
            If lstAuthSecNumFlds.SelectedItem Is Nothing Then
                MessageBox.Show("Select matching secondary field first", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            Dim PrCName As String = lstAuthNumPriFlds.SelectedItem.ToString
            If PrCName.Contains("[") Then
                Fld_Str = "" & lstAuthNumPriFlds.SelectedItem & " " & CboInteger.Text & " [" & lstAuthSecNumFlds.SelectedItem & "]"
                For i = 0 To lstAuthMatchingNumFlds.Items.Count - 1
                    If Fld_Str = lstAuthMatchingNumFlds.Items(i).ToString Then
                        Exit Sub
                    End If
                Next
            Else
                Fld_Str = "[" & lstAuthNumPriFlds.SelectedItem & "] " & CboInteger.Text & " [" & lstAuthSecNumFlds.SelectedItem & "]"

                For i = 0 To lstAuthMatchingNumFlds.Items.Count - 1
                    If Fld_Str = lstAuthMatchingNumFlds.Items(i).ToString Then
                        Exit Sub
                    End If
                Next
            End If
            lstAuthMatchingNumFlds.Items.Add(Fld_Str)
        ElseIf Me.Rb_Enter.Checked = True Then
            ' Enter mode compares the primary field with typed values, so no secondary selection
            ' is read.
            Dim PrCName As String = lstAuthNumPriFlds.SelectedItem.ToString
            If PrCName.Contains("[") Then
                ' "Between" is in the operator list only while Chk_Between is checked. It needs
                ' both boxes: "[Pri_Amount] Between 10 And 20".
                If Me.CboInteger.SelectedItem.ToString = "Between" Then

                    Fld_Str = "" & lstAuthNumPriFlds.SelectedItem & " " & CboInteger.Text & " " & Txt_Entered.Text & " And " & Txt_EnteredTo.Text & ""
                Else
                    Fld_Str = "" & lstAuthNumPriFlds.SelectedItem & " " & CboInteger.Text & " " & Txt_Entered.Text & ""

                End If
                For i = 0 To lstAuthMatchingNumFlds.Items.Count - 1
                    If Fld_Str = lstAuthMatchingNumFlds.Items(i).ToString Then
                        Exit Sub
                    End If
                Next
            Else
                If Me.CboInteger.SelectedItem.ToString = "Between" Then
                    Fld_Str = "[" & lstAuthNumPriFlds.SelectedItem & "] " & CboInteger.Text & " " & Txt_Entered.Text & " And " & Txt_EnteredTo.Text & ""
                Else

                    Fld_Str = "[" & lstAuthNumPriFlds.SelectedItem & "] " & CboInteger.Text & " " & Txt_Entered.Text & ""
                End If
                For i = 0 To lstAuthMatchingNumFlds.Items.Count - 1
                    If Fld_Str = lstAuthMatchingNumFlds.Items(i).ToString Then
                        Exit Sub
                    End If
                Next
            End If
            lstAuthMatchingNumFlds.Items.Add(Fld_Str)
        End If
    End Sub
    ''' <summary>
    ''' Removes only the highlighted condition, found by its index.
    ''' </summary>
    Private Sub btnNumRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNumRemove.Click
        If lstAuthMatchingNumFlds.SelectedItem = Nothing Then
            MessageBox.Show("Please Select the condition to remove", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim IND_SEL As Integer = lstAuthMatchingNumFlds.SelectedIndex
        lstAuthMatchingNumFlds.Items.RemoveAt(IND_SEL)
    End Sub
    ''' <summary>
    ''' Checking the box forces Enter mode, because a range needs typed bounds. Setting
    ''' Rb_Enter.Checked also fires its handler, which reveals the To box. Unchecking removes one
    ''' "Between" entry from the operators.
    ''' </summary>
    Private Sub Chk_Between_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Between.CheckedChanged
        If Chk_Between.Checked = True Then
            Rb_Enter.Checked = True
            CboInteger.Items.Add("Between")
        ElseIf Chk_Between.Checked = False Then
            CboInteger.Items.Remove("Between")
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the check box state onto every primary field.
    ''' </summary>
    Private Sub Chk_SelectAllPriFld_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAllPriFld.CheckedChanged
        If Chk_SelectAllPriFld.Checked = True Then
            SelectAll(CheckedListBox1)
        ElseIf Chk_SelectAllPriFld.Checked = False Then
            UnSelectAll(CheckedListBox1)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the check box state onto every secondary field.
    ''' </summary>
    Private Sub Chk_SelectAllSecFld_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAllSecFld.CheckedChanged
        If Chk_SelectAllSecFld.Checked = True Then
            SelectAll(CheckedListBox2)
        ElseIf Chk_SelectAllSecFld.Checked = False Then
            UnSelectAll(CheckedListBox2)
        End If
    End Sub
End Class
