' Event handlers for a pattern-validation form in an Excel add-in. The user picks an identifier
' type with radio buttons, and each one shows its own group box and hides the others. On load, the
' column combo boxes are filled from the shared column lists. On the Others tab, a default format
' is typed in, then position ranges are added as rows of Dgv_Others, and every add rebuilds
' Txt_FinalFormat from the default and all rows. Option Compare Text makes every string comparison
' here case-insensitive, including the "True" and "Multiple" checks.
Option Compare Text

Imports System.Windows.Forms

Partial Public Class Frm_PANValidation
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Closing resets the shared SavedTemplate_ModifiedStatus flag to the string "False". It then
    ''' switches the host application's alerts and screen updating back on, so they are restored
    ''' whenever the form is dismissed this way.
    ''' </summary>
    Private Sub Btn_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Close.Click
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    ''' <summary>
    ''' Help opens only when Svr_sCAAT_Active is False; otherwise nothing happens. The first true
    ''' flag wins, in this order: BI, TS, TCPro, eCPro, TCAAT, AutoTCAAT, with gReHelpFile as the
    ''' fallback. Only the AutoTCAAT file opens the "Profile.html" topic; all the others open
    ''' "ValidatePatterns.html".
    ''' </summary>
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ValidatePatterns.html")
            Else
                If eCAAT_TS_SelectState = True Then

                    Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "ValidatePatterns.html")
                Else
                    If TCAAT_Pro_SelectState = True Then
                        Help.ShowHelp(Me, gReHelpFile_TCPro, HelpNavigator.Topic, "ValidatePatterns.html")
                    Else
                        If eCAAT_Pro_SelectState = True Then
                            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "ValidatePatterns.html")
                        Else
                            If TCAAT_SelectState = True Then
                                Help.ShowHelp(Me, TCAAT_gReHelpFile, HelpNavigator.Topic, "ValidatePatterns.html")

                            Else
                                If AutoTCAAT_SelectState = True Then
                                    Help.ShowHelp(Me, TCTgReHelpFile, HelpNavigator.Topic, "Profile.html")

                                Else
                                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ValidatePatterns.html")


                                End If
                            End If
                        End If

                    End If

                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Records the active workbook's name in Cp before any controls are filled.
    ''' </summary>
    Private Sub Frm_PANValidation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        ' This is a string comparison, so "true" also matches under Option Compare Text.
        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If

        ' The flags are tested in priority order, and the first true one sets the tip. For
        ' example, with both eCAAT_Pro and TCAAT_Pro set, the tip is "Validate Patterns".
        ' "Patterns" results only when TCAAT_Pro, or TCAAT alone among the earlier flags, is true.
        If (eCAAT_Pro_SelectState = True) Then
            QuickTip = "Validate Patterns"
        Else
            If (TCAAT_Pro_SelectState = True) Then
                QuickTip = "Patterns"
            Else
                If eCAAT_BI_SelectState = True Then
                    QuickTip = "Validate Patterns"

                Else
                    If eCAAT_TS_SelectState = True Then
                        QuickTip = "Validate Patterns"

                    Else
                        If TCAAT_SelectState = True Then
                            QuickTip = "Patterns"
                        Else
                            If AutoTCAAT_SelectState = True Then
                                QuickTip = "Validate Patterns"
                            Else
                                QuickTip = "Validate Patterns"
                            End If
                        End If
                    End If
                End If
            End If
        End If
        Try
            ' The three verification lists are cleared so that results from an earlier use of
            ' these shared lists don't carry over.
            AryVerifyPattern.Clear()
            AryVerifyPattern1.Clear()
            AryVerifyPattern2.Clear()
            ' The placeholder goes in first, at index 0, so that setting SelectedIndex to 0
            ' afterwards shows the placeholder rather than a real column.
            Cbo_PanField.Items.Add("--Please Select Column Name--")
            Cbo_TanFields.Items.Add("--Please Select Column Name--")
            Cbo_OtherField.Items.Add("--Please Select Column Name--")
            Cbo_GSTINField.Items.Add("--Please Select Column Name--")

            For a = 0 To gCFStr.Count - 1
                Cbo_PanField.Items.Add(gCFStr(a).ToString)
            Next
            Cbo_PanField.SelectedIndex = 0
            For b = 0 To gCFStr.Count - 1
                Cbo_TanFields.Items.Add(gCFStr(b).ToString)
            Next
            Cbo_TanFields.SelectedIndex = 0
            For c = 0 To gCFStr.Count - 1
                Cbo_OtherField.Items.Add(gCFStr(c).ToString)
            Next
            Cbo_OtherField.SelectedIndex = 0
            For d = 0 To gCFStr.Count - 1
                Cbo_GSTINField.Items.Add(gCFStr(d).ToString)
            Next
            Cbo_GSTINField.SelectedIndex = 0
            ' Cbo_Aadhaar gets no placeholder. It lists numeric columns, then string columns, then
            ' date columns. Index 0 is therefore the first numeric column, or the first string
            ' column when there are no numeric ones.
            For j = 0 To gCFNum.Count - 1
                Cbo_Aadhaar.Items.Add(gCFNum(j).ToString)
            Next

            For f = 0 To gCFStr.Count - 1
                Cbo_Aadhaar.Items.Add(gCFStr(f).ToString)
            Next

            For k = 0 To gCFDate.Count - 1
                Cbo_Aadhaar.Items.Add(gCFDate(k).ToString)
            Next

            ' If all three column lists are empty, this assignment throws, and the empty Catch
            ' discards the exception. Any combos already filled keep their items.
            Cbo_Aadhaar.SelectedIndex = 0
        Catch ex As Exception
        End Try

        Try
            ' Every ordered field is listed. Checking the select-all box afterwards leaves its own
            ' handler to react.
            For index = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields(index).ToString)
            Next
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception
        End Try


        ' Removes the tab page at index 2, so any later tab pages move down one index for the rest
        ' of the form's life.
        TabControl1.TabPages.RemoveAt(2)

        Cbo_StateCode.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Radio handlers fire both when a button is checked and when it is unchecked. Only the checked
    ''' case acts, so the button being left never hides anything. PAN, GSTIN and TAN show the View
    ''' Pattern button, Others hides it, and Aadhaar leaves it as it was.
    ''' </summary>
    Private Sub RB_PAN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_PAN.CheckedChanged
        If RB_PAN.Checked = True Then
            Btn_ViewPattern.Visible = True
            Grp_PAN.Visible = True
            Grp_TAN.Visible = False
            Grp_Others.Visible = False
            Grp_GSTIN.Visible = False
            Grp_Aadhaar.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' This handles Click, not CheckedChanged. When the per-letter handler sets Checked in code, no
    ''' Click is raised, so the two handlers cannot trigger each other in a loop.
    ''' </summary>
    Private Sub ChkBox1_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkBox1_SelectAll.Click
        If ChkBox1_SelectAll.Checked = True Then
            Chk_C.Checked = True
            Chk_P.Checked = True
            Chk_H.Checked = True
            Chk_F.Checked = True
            Chk_A.Checked = True
            Chk_T.Checked = True
            Chk_B.Checked = True
            Chk_L.Checked = True
            Chk_J.Checked = True
            Chk_G.Checked = True
        Else
            Chk_C.Checked = False
            Chk_P.Checked = False
            Chk_H.Checked = False
            Chk_F.Checked = False
            Chk_A.Checked = False
            Chk_T.Checked = False
            Chk_B.Checked = False
            Chk_L.Checked = False
            Chk_J.Checked = False
            Chk_G.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Keeps the select-all box in step with the ten letter boxes: it is checked only when every
    ''' one of them is checked.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_G.Click, Chk_J.Click, Chk_L.Click, Chk_B.Click, Chk_T.Click, Chk_A.Click, Chk_F.Click, Chk_H.Click, Chk_P.Click, Chk_C.Click
        If Chk_C.Checked = True And Chk_P.Checked = True And Chk_H.Checked = True And Chk_F.Checked = True And Chk_A.Checked = True And Chk_T.Checked = True And Chk_B.Checked = True And Chk_L.Checked = True And Chk_J.Checked = True And Chk_G.Checked = True Then
            ChkBox1_SelectAll.Checked = True
        Else
            ChkBox1_SelectAll.Checked = False
        End If
    End Sub
    Private Sub Rb_GSTIN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_GSTIN.CheckedChanged
        If Rb_GSTIN.Checked = True Then
            Btn_ViewPattern.Visible = True
            Grp_PAN.Visible = False
            Grp_TAN.Visible = False
            Grp_Others.Visible = False
            Grp_GSTIN.Visible = True
            Grp_Aadhaar.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' This method has no Handles clause, so it runs only if it is attached with AddHandler. It
    ''' mirrors the select-all logic for the ten boxes ending in 1.
    ''' </summary>
    Private Sub Chk_Select_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Chk_Select.Checked = True Then
            Chk_C1.Checked = True
            Chk_P1.Checked = True
            Chk_H1.Checked = True
            Chk_F1.Checked = True
            Chk_A1.Checked = True
            Chk_T1.Checked = True
            Chk_B1.Checked = True
            Chk_L1.Checked = True
            Chk_J1.Checked = True
            Chk_G1.Checked = True
        Else
            Chk_C1.Checked = False
            Chk_P1.Checked = False
            Chk_H1.Checked = False
            Chk_F1.Checked = False
            Chk_A1.Checked = False
            Chk_T1.Checked = False
            Chk_B1.Checked = False
            Chk_L1.Checked = False
            Chk_J1.Checked = False
            Chk_G1.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' This is the reverse sync for the boxes ending in 1. It also has no Handles clause.
    ''' </summary>
    Private Sub Chk_Select_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Chk_C1.Checked = True And Chk_P1.Checked = True And Chk_H1.Checked = True And Chk_F1.Checked = True And Chk_A1.Checked = True And Chk_T1.Checked = True And Chk_B1.Checked = True And Chk_L1.Checked = True And Chk_J1.Checked = True And Chk_G1.Checked = True Then
            Chk_Select.Checked = True
        Else
            Chk_Select.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Unlike the other type handlers, this one leaves Btn_ViewPattern visibility unchanged.
    ''' </summary>
    Private Sub Rb_Aadhaar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Aadhaar.CheckedChanged
        If Rb_Aadhaar.Checked = True Then
            Grp_PAN.Visible = False
            Grp_TAN.Visible = False
            Grp_Others.Visible = False
            Grp_GSTIN.Visible = False
            Grp_Aadhaar.Visible = True
        End If
    End Sub
    Private Sub RB_TAN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_TAN.CheckedChanged
        If RB_TAN.Checked = True Then
            Btn_ViewPattern.Visible = True
            Grp_TAN.Visible = True
            Grp_PAN.Visible = False
            Grp_Others.Visible = False
            Grp_GSTIN.Visible = False
            Grp_Aadhaar.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' With "All" chosen, the city/state filter box and its label are hidden. Any text already in
    ''' the box stays there.
    ''' </summary>
    Private Sub RB1_All_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB1_All.CheckedChanged
        If RB1_All.Checked = True Then
            Txt_TanCityState.Visible = False
            Label11.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Focus moves to the newly shown box so the user can type straight away.
    ''' </summary>
    Private Sub RB2_Specified_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB2_Specified.CheckedChanged
        If RB2_Specified.Checked = True Then
            Label11.Visible = True
            Txt_TanCityState.Visible = True
            Txt_TanCityState.Focus()
        End If
    End Sub
    Private Sub RBtn1_All_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBtn1_All.CheckedChanged
        If RBtn1_All.Checked = True Then
            Txt_TanDeductor.Visible = False
            Label12.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' This is the same show-and-focus behaviour as for city/state, applied to the deductor filter.
    ''' </summary>
    Private Sub RBtn2_Specified_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBtn2_Specified.CheckedChanged
        If RBtn2_Specified.Checked = True Then
            Label12.Visible = True
            Txt_TanDeductor.Visible = True
            Txt_TanDeductor.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Lets through only backspace (8), a–z (97–122) and A–Z (65–90). Any other key is swallowed by
    ''' setting Handled. For example, '5' (53) falls outside both letter ranges and is blocked, and
    ''' so is a space (32).
    ''' </summary>
    Private Sub TextBox1_KeyPress_1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_TanCityState.KeyPress
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 97 Or Asc(e.KeyChar) > 122 Then
                If Asc(e.KeyChar) < 65 Or Asc(e.KeyChar) > 90 Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' This is the same letters-and-backspace filter as the city/state box.
    ''' </summary>
    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_TanDeductor.KeyPress
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 97 Or Asc(e.KeyChar) > 122 Then
                If Asc(e.KeyChar) < 65 Or Asc(e.KeyChar) > 90 Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    Private Sub RB_Others_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_Others.CheckedChanged
        If RB_Others.Checked = True Then
            Btn_ViewPattern.Visible = False
            Grp_Others.Visible = True
            Grp_TAN.Visible = False
            Grp_PAN.Visible = False
            Grp_GSTIN.Visible = False
            Grp_Aadhaar.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' MaxLength is reapplied from the character count on every keystroke, as well as in the
    ''' count's ValueChanged handler. The same letter filter follows, so the default format can hold
    ''' only letters.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_OthersDefaultFormat.KeyPress
        Txt_OthersDefaultFormat.MaxLength = CInt(Nud_OtherNoOFChar.Value)
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 97 Or Asc(e.KeyChar) > 122 Then
                If Asc(e.KeyChar) < 65 Or Asc(e.KeyChar) > 90 Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Validates the inputs, stores one range as a new Dgv_Others row, then rebuilds the final
    ''' format from the default text by applying every row. Each failed check shows a message and
    ''' exits before any row is added.
    ''' </summary>
    Private Sub Btn_Add_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Add.Click
        Dim defaultFormat As String
        defaultFormat = Txt_OthersDefaultFormat.Text


        ' The trim is used only for the emptiness test. The untrimmed text is copied to
        ' Txt_FinalFormat, which is then rebuilt from scratch rather than built on top of earlier
        ' substitutions.
        If defaultFormat Is Nothing Or Len(defaultFormat.Trim) = 0 Then
            MessageBox.Show("Please enter the default Format.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Else
            Txt_FinalFormat.Text = defaultFormat
        End If
        If (Txt_OthersValue.Text = Nothing Or Len(Txt_OthersValue.Text.Trim) = 0) Then
            MessageBox.Show("Please enter the pattern value for specified position.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim start_val As Integer
        Dim end_val As Integer
        Dim pat_len As Integer
        start_val = CInt(Nud_OtherStartPos.Value)
        end_val = CInt(Nud_OtherEndPos.Value)

        ' An equal start and end is allowed and gives a one-position range.
        If end_val < start_val Then
            MessageBox.Show("Specified Start and End Position is incorrect.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' The range is inclusive: start 2 and end 4 give 3 positions.
        pat_len = end_val - start_val + 1
        ' Multiple skips the length check. Single requires the value to be exactly the range
        ' length. When neither button is checked, no check is made. A hidden radio button keeps
        ' its Checked state, so a hidden Single still enforces the length.
        If RBtn_Multiple.Checked = True Then
        ElseIf RBtn_Single.Checked = True Then
            If Not (Len(Txt_OthersValue.Text) = pat_len) Then
                MessageBox.Show("Specified pattern does not match the given length.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If

        ' Every stored row is substituted into the default format on each rebuild, so the format
        ' must reach the largest end position of any row, including this new one. For example, a
        ' 5-letter format with an existing row ending at 6 is rejected.
        Dim max_end As Integer = end_val
        For r = 0 To Dgv_Others.RowCount - 1
            If CInt(Dgv_Others.Rows(r).Cells(1).Value) > max_end Then max_end = CInt(Dgv_Others.Rows(r).Cells(1).Value)
        Next
        If Len(defaultFormat) < max_end Then
            MessageBox.Show("Default Format is shorter than the specified End Position.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Each row holds start in cell 0, end in cell 1, value in cell 2 and mode in cell 3. The
        ' rebuild below reads exactly these cells.
        Dgv_Others.Rows.Add()
        Dgv_Others.Rows(Dgv_Others.RowCount - 1).Cells(0).Value = start_val
        Dgv_Others.Rows(Dgv_Others.RowCount - 1).Cells(1).Value = end_val
        Dgv_Others.Rows(Dgv_Others.RowCount - 1).Cells(2).Value = Txt_OthersValue.Text
        ' The mode is "None" when neither radio button is checked.
        If RBtn_Single.Checked = True Then
            Dgv_Others.Rows(Dgv_Others.RowCount - 1).Cells(3).Value = "Single"
        Else
            If RBtn_Multiple.Checked = True Then
                Dgv_Others.Rows(Dgv_Others.RowCount - 1).Cells(3).Value = "Multiple"
            Else
                Dgv_Others.Rows(Dgv_Others.RowCount - 1).Cells(3).Value = "None"
            End If
        End If
        Txt_OthersValue.Text = ""
        ' Moves the range to the next free position. For example, 2..3 becomes 4..4. This only
        ' happens while the end is below the character count.
        If Nud_OtherEndPos.Value < Nud_OtherNoOFChar.Value Then
            Nud_OtherStartPos.Value = Nud_OtherEndPos.Value + 1
            Nud_OtherEndPos.Value = Nud_OtherEndPos.Value + 1
        End If

        ' Rows are applied from the highest start position down, each one replacing its positions in
        ' the running string.
        Dim Fin_format As String = Txt_FinalFormat.Text

        ' Sorting on the key start × RowCount − index gives each start its own band of keys, so no
        ' two keys collide. After the reverse, rows run in descending start order, and rows with
        ' the same start keep the order they were added in. For example, with 3 rows whose starts
        ' are 2, 2 and 1, the keys are 6, 5 and 1, and the rows are applied in the order 0, 1, 2.
        Dim order(Dgv_Others.RowCount - 1) As Integer
        Dim orderKeys(Dgv_Others.RowCount - 1) As Long
        For o = 0 To Dgv_Others.RowCount - 1
            order(o) = o
            orderKeys(o) = CLng(Dgv_Others.Rows(o).Cells(0).Value) * Dgv_Others.RowCount - o
        Next
        Array.Sort(orderKeys, order)
        Array.Reverse(order)

        ' Working from right to left means a replacement whose length differs from its range never
        ' shifts positions still waiting to be replaced. Multiple rows add two bracket characters.
        ' Example: "ABCDEF" with a Multiple row at 5 ("0-9") and a None row at 2..3 ("XY") becomes
        ' "ABCD[0-9]F", then "AXYD[0-9]F".
        For Each index In order
            If (Dgv_Others.Rows(index).Cells(3).Value = "Multiple") Then
                Dim start_pos As String
                Dim end_pos As String
                Dim Repmat_val As String
                ' The one-based cell positions become zero-based indices here. They are stored as
                ' String and converted back to Integer when passed to Remove and Insert.
                start_pos = Dgv_Others.Rows(index).Cells(0).Value - 1
                end_pos = Dgv_Others.Rows(index).Cells(1).Value - 1
                Repmat_val = Dgv_Others.Rows(index).Cells(2).Value
                Fin_format = Fin_format.Remove(start_pos, end_pos - start_pos + 1)
                ' Multiple wraps the value in brackets. Single and None insert it as typed.
                Fin_format = Fin_format.Insert(start_pos, "[" + Repmat_val + "]")
            ElseIf (Dgv_Others.Rows(index).Cells(3).Value = "Single") Then
                Dim start_pos As String
                Dim end_pos As String
                Dim Repmat_val As String
                start_pos = Dgv_Others.Rows(index).Cells(0).Value - 1
                end_pos = Dgv_Others.Rows(index).Cells(1).Value - 1
                Repmat_val = Dgv_Others.Rows(index).Cells(2).Value
                Fin_format = Fin_format.Remove(start_pos, end_pos - start_pos + 1)
                Fin_format = Fin_format.Insert(start_pos, Repmat_val)
            ElseIf (Dgv_Others.Rows(index).Cells(3).Value = "None") Then
                Dim start_pos As String
                Dim end_pos As String
                Dim Repmat_val As String
                start_pos = Dgv_Others.Rows(index).Cells(0).Value - 1
                end_pos = Dgv_Others.Rows(index).Cells(1).Value - 1
                Repmat_val = Dgv_Others.Rows(index).Cells(2).Value
                Fin_format = Fin_format.Remove(start_pos, end_pos - start_pos + 1)
                Fin_format = Fin_format.Insert(start_pos, Repmat_val)
            End If
        Next
        Txt_FinalFormat.Text = Fin_format

    End Sub
    ''' <summary>
    ''' The character count limits the default format's length and the start position's maximum. The
    ''' end position's maximum is taken from the count's own Maximum, not from its current value.
    ''' </summary>
    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Nud_OtherNoOFChar.ValueChanged
        Txt_OthersDefaultFormat.MaxLength = CInt(Nud_OtherNoOFChar.Value)
        Nud_OtherStartPos.Maximum = Nud_OtherNoOFChar.Value()
        Nud_OtherEndPos.Maximum = Nud_OtherNoOFChar.Maximum

    End Sub
    ''' <summary>
    ''' The Single and Multiple options appear only when start equals end. This check runs only when
    ''' the end changes, not when the start changes.
    ''' </summary>
    Private Sub Nud_OtherEndPos_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Nud_OtherEndPos.ValueChanged
        If Nud_OtherStartPos.Value = Nud_OtherEndPos.Value Then
            RBtn_Single.Visible = True
            RBtn_Multiple.Visible = True
        Else
            RBtn_Single.Visible = False
            RBtn_Multiple.Visible = False
        End If
        Try
            Dim max_length As Integer
            ' When the end is before the start, the length can be negative. Setting MaxLength to a
            ' negative value throws, the empty Catch discards it, and the previous limit stays.
            max_length = CInt(Nud_OtherEndPos.Value - Nud_OtherStartPos.Value + 1)
            Txt_OthersValue.MaxLength = max_length
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Single caps the value at one character. Checking Multiple doesn't restore the previous
    ''' limit.
    ''' </summary>
    Private Sub RBtn_Single_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBtn_Single.CheckedChanged
        If RBtn_Single.Checked = True Then
            Txt_OthersValue.MaxLength = 1
        End If
    End Sub
End Class
