' Handles the form's option events: closing it, opening help and tips, and keeping its panels in
' step with two independent radio-button choices. The column-mode pair (single or multiple column)
' and the value pair (uniform or multiple) together decide which of four group boxes is shown. For
' that reason each handler for either pair re-checks both pairs before it changes visibility.
' Choosing multiple columns also disables the second tab page and refills two checked lists from
' gCFAllFields. Select-all boxes drive SelectAll and UnSelectAll on their lists.
Imports WINCER_GRD.ExpandableGrid
Imports WINCER_GRD.ExpandableGridColumn
Partial Public Class Frm_LuhnAlgorithm
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Cancel.Click
        ' Marks the template as unmodified; the flag is held as text, so it is set to the string
        ' "False".
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        ' Turns the host application's alerts and screen updating back on after the form closes,
        ' whatever state earlier steps left them in.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    'Help Button Click 
    Private Sub Btn_Help_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Help.Click
        ' Help opens only while Svr_sCAAT_Active is False; otherwise the click does nothing.
        If Server_Connection.Svr_sCAAT_Active = False Then
            Try
                ' Any exception is swallowed, so a help file that cannot be opened gives no
                ' message.
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "LuhnAlgorithm.html")
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Fires both when this button becomes checked and when it is unchecked, so the branches cover
    ''' each pairing with the column-mode buttons. For example, single column with uniform shows
    ''' only Grp_Uniform and sets the label to "STEP 5:", while single column without uniform shows
    ''' Grp_Multiple.
    ''' </summary>
    Private Sub Rb_Uniform_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_Uniform.CheckedChanged
        If Rb_SingleCol.Checked = True And Rb_Uniform.Checked = True Then
            Grp_Uniform.Visible = True
            Grp_Multiple.Visible = False
            GroupBox1.Visible = False
            GroupBox2.Visible = False
            Label10.Text = "STEP 5:"
        ElseIf Rb_SingleCol.Checked = True And Rb_Uniform.Checked = False Then
            Grp_Uniform.Visible = False
            Grp_Multiple.Visible = True
            GroupBox1.Visible = False
            GroupBox2.Visible = False
        ElseIf Rb_MultipleCol.Checked = True And Rb_Uniform.Checked = True Then
            GroupBox1.Visible = True
            GroupBox2.Visible = False
            Grp_Uniform.Visible = False
            Grp_Multiple.Visible = False
            Label10.Text = "STEP 5:"
        ElseIf Rb_MultipleCol.Checked = True And Rb_Uniform.Checked = False Then
            GroupBox1.Visible = False
            GroupBox2.Visible = True
            Grp_Uniform.Visible = False
            Grp_Multiple.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the uniform handler for the other value button: with multiple selected, the step
    ''' label reads "STEP 4:" and the multiple-value panel for the current column mode is shown.
    ''' </summary>
    Private Sub Rb_Multiple_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_Multiple.CheckedChanged
        If Rb_SingleCol.Checked = True And Rb_Multiple.Checked = True Then
            Grp_Multiple.Visible = True
            Grp_Uniform.Visible = False
            GroupBox1.Visible = False
            GroupBox2.Visible = False
            Label10.Text = "STEP 4:"
        ElseIf Rb_SingleCol.Checked = True And Rb_Multiple.Checked = False Then
            Grp_Multiple.Visible = False
            Grp_Uniform.Visible = True
            GroupBox1.Visible = False
            GroupBox2.Visible = False
        ElseIf Rb_MultipleCol.Checked = True And Rb_Multiple.Checked = True Then
            GroupBox1.Visible = False
            GroupBox2.Visible = True
            Grp_Uniform.Visible = False
            Grp_Multiple.Visible = False
            Label10.Text = "STEP 4:"
        ElseIf Rb_MultipleCol.Checked = True And Rb_Multiple.Checked = False Then
            GroupBox1.Visible = True
            GroupBox2.Visible = False
            Grp_Uniform.Visible = False
            Grp_Multiple.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Checking the box selects every item in Lst_SelInputFld and unchecking clears them all, so
    ''' manual selections are replaced either way.
    ''' </summary>
    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub

    Private Sub Chk_Mul_Uniform_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Mul_Uniform_SelectAll.CheckedChanged
        If Chk_Mul_Uniform_SelectAll.Checked = True Then
            SelectAll(Chlb_Mul_UniCol)
        ElseIf Chk_Mul_Uniform_SelectAll.Checked = False Then
            UnSelectAll(Chlb_Mul_UniCol)
        End If
    End Sub

    Private Sub Chk_Mul_MulSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Mul_MulSelectAll.CheckedChanged
        If Chk_Mul_MulSelectAll.Checked = True Then
            SelectAll(Chlb_Mul_MulColname)
        ElseIf Chk_Mul_MulSelectAll.Checked = False Then
            UnSelectAll(Chlb_Mul_MulColname)
        End If
    End Sub

    ''' <summary>
    ''' Disables the second tab page, resets the digit-count choice to its first entry and reloads
    ''' both column lists from gCFAllFields. An exception stops the reload silently and can leave
    ''' the lists part-filled.
    ''' </summary>
    Private Sub Rb_MultipleCol_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_MultipleCol.CheckedChanged
        If Rb_MultipleCol.Checked = True Then
            tabDataTopLast.TabPages(1).Enabled = False
            Try
                Cbo_Mul_NoofDigits.SelectedIndex = 0
                ' Both lists are cleared first, so switching back and forth does not add the same
                ' field names twice.
                Chlb_Mul_UniCol.Items.Clear()
                Chlb_Mul_MulColname.Items.Clear()
                For idx = 0 To gCFAllFields.Count - 1
                    Chlb_Mul_UniCol.Items.Add(gCFAllFields.Item(idx).ToString())
                    Chlb_Mul_MulColname.Items.Add(gCFAllFields.Item(idx).ToString())
                Next
            Catch ex As Exception
            End Try
            ' GroupBox5 is hidden in multi-column mode; Rb_SingleCol_CheckedChanged shows it
            ' again.
            GroupBox5.Visible = False
        End If
        ' Picks the multi-column panel from the current value choice: GroupBox1 for uniform and
        ' GroupBox2 for multiple.
        If Rb_MultipleCol.Checked = True And Rb_Uniform.Checked = True Then
            GroupBox1.Visible = True
            GroupBox2.Visible = False
            Grp_Uniform.Visible = False
            Grp_Multiple.Visible = False
        ElseIf Rb_MultipleCol.Checked = True And Rb_Multiple.Checked = True Then
            GroupBox2.Visible = True
            GroupBox1.Visible = False
            Grp_Uniform.Visible = False
            Grp_Multiple.Visible = False
        End If
    End Sub

    Private Sub Rb_SingleCol_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_SingleCol.CheckedChanged
        If Rb_SingleCol.Checked = True Then
            ' Re-enables the second tab and GroupBox5; the column lists filled for multi-column
            ' mode are left as they are.
            tabDataTopLast.TabPages(1).Enabled = True
            GroupBox5.Visible = True
        End If
        If Rb_SingleCol.Checked = True And Rb_Uniform.Checked = True Then
            Grp_Uniform.Visible = True
            GroupBox2.Visible = False
            GroupBox1.Visible = False
            Grp_Multiple.Visible = False
        ElseIf Rb_SingleCol.Checked = True And Rb_Multiple.Checked = True Then
            Grp_Multiple.Visible = True
            Grp_Uniform.Visible = False
            GroupBox2.Visible = False
            GroupBox1.Visible = False
        End If
    End Sub

    '**************** Quick Tip Button Click ******************
    Private Sub Btn_QuickTip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Shows the tip dialog modally and disposes it after it closes, because a form shown with
        ' ShowDialog is not disposed when it closes.
        Dim frm = New Frm_TipOftheDay()
        frm.ShowDialog()
        frm.Dispose()
    End Sub
End Class
