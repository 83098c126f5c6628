Option Compare Text

Partial Public Class Frm_JoinAndCompute2Files
    Inherits System.Windows.Forms.Form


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
                ' Option Compare Text makes this comparison case-insensitive, so conditions
                ' differing only in letter case count as duplicates.
                If lstDifferenceFlds.Items(i).ToString = Txt_SelectedComputeCond.Text Then
                    MessageBox.Show("The field selected for difference have already been selected!", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                    ' Setting DialogResult to None keeps the form open after this button click.
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                End If
            Next
            strComputeCond = Txt_SelectedComputeCond.Text
            ' Only spaces are trimmed from the ends; tabs and other whitespace stay.
            strComputeCond = strComputeCond.TrimStart(" ")
            strComputeCond = strComputeCond.TrimEnd(" ")

            ' The list keeps the trimmed text as typed, while the result array below stores a
            ' bracketed form with every space removed, e.g. "Pri_A - Sec_B" becomes
            ' "[Pri_A-Sec_B]".
            lstDifferenceFlds.Items.Add(strComputeCond)
            compstr = strComputeCond
            Try
                compstr = compstr.Replace(" ", "")
            Catch ex As Exception

            End Try


            Ary_Compute_Result.Add("[" & compstr & "]")
        Catch ex As Exception

        End Try

        ' This reset is outside the Try, so it runs after a completed or failed add but not after
        ' either Exit Sub above.
        Txt_SelectedComputeCond.Text = ""
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
        ' The combo box must hold at least one item, or setting index 0 throws here outside any
        ' handler.
        Cbo_ComputeCond.SelectedIndex = 0
        For i = 0 To CheckedListBox1.CheckedItems.Count - 1
            ListBox1.Items.Add(CheckedListBox1.CheckedItems(i).ToString)
        Next
        For i = 0 To CheckedListBox2.CheckedItems.Count - 1
            ListBox2.Items.Add(CheckedListBox2.CheckedItems(i).ToString)
        Next
    End Sub
    ''' <summary>
    ''' Default mode lists each checked field with a "Total_" prefix and leaves out stored compute
    ''' results.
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
        ' Ary_Compute_Result must be created before this runs. Each stored condition goes into
        ' both lists, after the prefixed fields.
        For i = 0 To Ary_Compute_Result.Count - 1
            lstAuthNumPriFlds.Items.Add(Ary_Compute_Result(i).ToString)
            lstAuthSecNumFlds.Items.Add(Ary_Compute_Result(i).ToString)
        Next
    End Sub
    Private Sub Rb_Select_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_Select.CheckedChanged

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
            ' When Between is checked, both labels and the second text box are shown for a range.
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

End Class
