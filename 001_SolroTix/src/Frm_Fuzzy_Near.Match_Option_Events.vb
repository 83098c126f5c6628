' Compares two strings with a Levenshtein edit distance that treats a set of lookalike characters
' as equal, and runs the form's option controls so that the inputs stay consistent. Option Compare
' Text makes every "=" on strings here case-insensitive, both in the distance function and in the
' column-name checks. In Columns mode, each data-type radio button fills cbo_Value1 from the
' matching column list. Setting its first item then raises cbo_Value1_SelectedIndexChanged, which
' fills cbo_Value2 with every other column of that type. The shared store_val holds the current
' type name so the Catch blocks can name it in their message.
Option Compare Text

Partial Public Class Frm_Fuzzy_Near
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the minimum number of single-character insertions, deletions and substitutions that
    ''' turn s into t, and also stores it in the form-level res. A Nothing argument throws at the
    ''' Length call.
    ''' </summary>
    Function Levenshtein_distance(ByVal s As String, ByVal t As String) As Integer
        Dim n As Integer 'length of s
        Dim m As Integer 'length of t
        Dim row As Integer 'iterates through rows of matrix
        Dim col As Integer 'iterates through columns of matrix
        Dim s_i As String   'ith character of s
        Dim t_j As String   'jth character of t
        Dim cost As Integer 'cost

        ' Step 1
        n = s.Length
        m = t.Length

        ' An empty string needs one insertion per character of the other, so the other length is
        ' the answer and no matrix is built.
        If n = 0 Then
            Return m
        Else
            If m = 0 Then
                Return n
            Else
                ' initialize the matrix
                Dim d As Integer(,) = New Integer(n, m) {}
                ' Step 2
                For row = 0 To n
                    ' Turning the first row characters of s into an empty prefix costs row
                    ' deletions.
                    d(row, 0) = row
                Next row

                For col = 0 To m
                    d(0, col) = col
                Next col

                ' Step 3
                For row = 1 To n

                    ' The string index is zero-based, so matrix row 1 reads character 0.
                    s_i = s.Substring(row - 1, 1)

                    ' Step 4
                    For col = 1 To m

                        t_j = t.Substring(col - 1, 1)

                        ' Step 5

                        If s_i = t_j Then      ' Same
                            cost = 0

                        ElseIf (((s_i = "l") And (t_j = "1")) Or ((s_i = "1") And (t_j = "l"))) Then
                            cost = 0  'l-1 Checks
                        ElseIf (((s_i = "0") And (t_j = "O")) Or ((s_i = "O") And (t_j = "0"))) Then
                            cost = 0 'O-Zero Check
                        ElseIf (((s_i = "C") And (t_j = "(")) Or ((s_i = "(") And (t_j = "C"))) Then
                            cost = 0 '(-C Check
                        ElseIf (((s_i = "l") And (t_j = "I")) Or ((s_i = "I") And (t_j = "l"))) Then
                            cost = 0  'l-I Checks
                        ElseIf (((s_i = "I") And (t_j = "1")) Or ((s_i = "1") And (t_j = "I"))) Then
                            cost = 0  '1-I Checks
                        ElseIf (((s_i = "C") And (t_j = "[")) Or ((s_i = "[") And (t_j = "C"))) Then
                            cost = 0 '[-C Check
                        ElseIf (((s_i = "5") And (t_j = "S")) Or ((s_i = "S") And (t_j = "5"))) Then
                            cost = 0 'S-5 Check
                        Else
                            cost = 1            ' different
                        End If

                        ' Step 6
                        d(row, col) = Math.Min(Math.Min(d(row - 1, col) + 1,
                              d(row, col - 1) + 1),
                              d(row - 1, col - 1) + cost)
                    Next col

                Next row

                ' The bottom-right cell covers both whole strings.
                res = d(n, m)
                Return d(n, m)   ' Levenshtein distance
            End If
        End If
    End Function

    ''' <summary>
    ''' Handles Click on all four type buttons and CheckedChanged on rbtn_Character, so switching
    ''' modes that checks Character in code also reaches here.
    ''' </summary>
    Private Sub rbtn_Character_Click(sender As Object, e As EventArgs) Handles rbtn_Time.Click, rbtn_Number.Click, rbtn_Date.Click, rbtn_Character.Click, rbtn_Character.CheckedChanged
        Try
            ' Reset first, so a failure before a type is chosen does not show a stale type name.
            store_val = Nothing
            If rbtn_Columns.Checked = True Then
                ' Both lists are cleared, because cbo_Value2 depends on the selection in
                ' cbo_Value1 and is refilled from there.
                cbo_Value1.Items.Clear()
                cbo_Value2.Items.Clear()
                If rbtn_Character.Checked = True Then
                    rbtn_Character.Checked = True
                    rbtn_Number.Checked = False
                    rbtn_Date.Checked = False
                    rbtn_Time.Checked = False
                    grp_TimeOptions.Visible = False

                    For j As Integer = 0 To gCFStr.Count - 1
                        cbo_Value1.Items.Add(gCFStr(j).ToString)
                    Next
                    ' store_val is set before SelectedIndex because setting index 0 on an empty
                    ' list throws ArgumentOutOfRangeException, and the Catch message then names
                    ' this type. Setting it on a non-empty list raises
                    ' cbo_Value1_SelectedIndexChanged.
                    store_val = "Character"
                    cbo_Value1.SelectedIndex = 0
                ElseIf rbtn_Number.Checked = True Then
                    rbtn_Character.Checked = False
                    rbtn_Number.Checked = True
                    rbtn_Date.Checked = False
                    rbtn_Time.Checked = False
                    grp_TimeOptions.Visible = False
                    ' Number lists money columns first and then numeric columns in one list.
                    For k As Integer = 0 To gCFMoney.Count - 1
                        cbo_Value1.Items.Add(gCFMoney(k).ToString)
                    Next
                    For m As Integer = 0 To gCFNum.Count - 1
                        cbo_Value1.Items.Add(gCFNum(m).ToString)
                    Next
                    store_val = "Number"
                    cbo_Value1.SelectedIndex = 0
                ElseIf rbtn_Date.Checked = True Then
                    rbtn_Character.Checked = False
                    rbtn_Number.Checked = False
                    rbtn_Date.Checked = True
                    rbtn_Time.Checked = False
                    grp_TimeOptions.Visible = False
                    For o As Integer = 0 To gCFDate.Count - 1
                        cbo_Value1.Items.Add(gCFDate(o).ToString)
                    Next
                    store_val = "Date"
                    cbo_Value1.SelectedIndex = 0
                ElseIf rbtn_Time.Checked = True Then
                    rbtn_Character.Checked = False
                    rbtn_Number.Checked = False
                    rbtn_Date.Checked = False
                    rbtn_Time.Checked = True
                    grp_TimeOptions.Visible = True
                    ' Time draws on the same date column list as Date and differs only in showing
                    ' the time-unit options.
                    For r As Integer = 0 To gCFDate.Count - 1
                        cbo_Value1.Items.Add(gCFDate(r).ToString)
                    Next
                    store_val = "Time"
                    cbo_Value1.SelectedIndex = 0
                End If
            Else
                ' In Values mode the lists stay untouched and only the time options follow the
                ' Time button.
                If rbtn_Time.Checked = True Then
                    grp_TimeOptions.Visible = True
                Else
                    grp_TimeOptions.Visible = False
                End If
            End If
            If rbtn_Number.Checked = True Then
                GroupBox5.Visible = True
                GroupBox4.Visible = True
                ' In Values mode the percentage option and its numeric box are hidden for numbers.
                If rbtn_Values.Checked = True Then
                    Rb_Percentage.Visible = False
                    Nud_IntervalPerc.Visible = False
                End If
            ElseIf rbtn_Date.Checked = True Then
                GroupBox5.Visible = False
                GroupBox4.Visible = True
            ElseIf rbtn_Time.Checked = True Then
                GroupBox5.Visible = False
                GroupBox4.Visible = True
            Else
                GroupBox5.Visible = False
                GroupBox4.Visible = False
            End If
        Catch ex As Exception
            MessageBox.Show("Cannot perform this operation as there are no " & store_val & " column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cbo_Value1.Text = ""
            cbo_Value2.Text = ""
            cbo_Value1.Items.Clear()
            cbo_Value2.Items.Clear()
            lb_Result.Visible = False

        End Try
    End Sub

    ''' <summary>
    ''' Forces the hour, minute and second buttons to be mutually exclusive, keeping whichever one
    ''' is checked.
    ''' </summary>
    Private Sub rbtn_hour_Click(sender As Object, e As EventArgs) Handles rbtn_Second.Click, rbtn_Minute.Click, rbtn_hour.Click
        If rbtn_hour.Checked = True Then
            rbtn_hour.Checked = True
            rbtn_Minute.Checked = False
            rbtn_Second.Checked = False
        ElseIf rbtn_Minute.Checked = True Then
            rbtn_hour.Checked = False
            rbtn_Minute.Checked = True
            rbtn_Second.Checked = False
        ElseIf rbtn_Second.Checked = True Then
            rbtn_hour.Checked = False
            rbtn_Minute.Checked = False
            rbtn_Second.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Fills cbo_Value2 with every column of the checked type except the one chosen in cbo_Value1,
    ''' so the two can never name the same column. Names are compared case-insensitively.
    ''' </summary>
    Private Sub cbo_Value1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_Value1.SelectedIndexChanged
        store_val = Nothing
        Try
            cbo_Value2.Items.Clear()
            If rbtn_Character.Checked = True Then
                For Y As Integer = 0 To gCFStr.Count - 1
                    If cbo_Value1.SelectedItem.ToString = gCFStr(Y).ToString Then
                        Continue For
                    Else
                        cbo_Value2.Items.Add((gCFStr(Y).ToString))
                    End If
                Next
                store_val = "Character"
                ' If the type has only one column, cbo_Value2 is left empty and this line throws,
                ' which leads to the "only one column" message.
                cbo_Value2.SelectedIndex = 0
            ElseIf rbtn_Number.Checked = True Then
                For g As Integer = 0 To gCFMoney.Count - 1
                    If cbo_Value1.SelectedItem.ToString = gCFMoney(g).ToString Then
                        Continue For
                    Else
                        cbo_Value2.Items.Add((gCFMoney(g).ToString))
                    End If
                Next
                For l As Integer = 0 To gCFNum.Count - 1
                    If cbo_Value1.SelectedItem.ToString = gCFNum(l).ToString Then
                        Continue For
                    Else
                        cbo_Value2.Items.Add((gCFNum(l).ToString))
                    End If
                Next
                store_val = "Number"
                cbo_Value2.SelectedIndex = 0
            ElseIf rbtn_Date.Checked = True Then
                For t As Integer = 0 To gCFDate.Count - 1
                    If cbo_Value1.SelectedItem.ToString = gCFDate(t).ToString Then
                        Continue For
                    Else
                        cbo_Value2.Items.Add((gCFDate(t).ToString))
                    End If
                Next
                store_val = "Date"
                cbo_Value2.SelectedIndex = 0
            ElseIf rbtn_Time.Checked = True Then
                For n As Integer = 0 To gCFDate.Count - 1
                    If cbo_Value1.SelectedItem.ToString = gCFDate(n).ToString Then
                        Continue For
                    Else
                        cbo_Value2.Items.Add((gCFDate(n).ToString))
                    End If
                Next
                store_val = "Time"
                cbo_Value2.SelectedIndex = 0
            End If

        Catch ex As Exception
            ' On failure both boxes are emptied and the result label hidden, so no half-filled
            ' pair remains.
            MessageBox.Show("Cannot perform this operation as there is only one " & store_val & " column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cbo_Value1.Text = ""
            cbo_Value2.Text = ""
            cbo_Value1.Items.Clear()
            cbo_Value2.Items.Clear()
            lb_Result.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Switches between comparing two columns and comparing two typed values.
    ''' </summary>
    Private Sub rbtn_Columns_Click(sender As Object, e As EventArgs) Handles rbtn_Values.Click, rbtn_Columns.Click
        Try
            If rbtn_Columns.Checked = True Then
                cbo_Value1.Items.Clear()
                rbtn_Values.Checked = False

                For j As Integer = 0 To gCFStr.Count - 1
                    cbo_Value1.Items.Add(gCFStr(j).ToString)
                Next
                store_val = "Character"
                ' As in the type handler, this throws when there are no character columns, and the
                ' Catch reports it.
                cbo_Value1.SelectedIndex = 0
                ' If Character was not already checked, this raises its CheckedChanged, which
                ' rbtn_Character_Click handles, so the lists are rebuilt there as well.
                rbtn_Character.Checked = True
                ' DropDownList limits Columns mode to the listed column names.
                cbo_Value1.DropDownStyle = ComboBoxStyle.DropDownList
                cbo_Value2.DropDownStyle = ComboBoxStyle.DropDownList
                lb_Result.Visible = False
                Chk_Duplicates.Enabled = True
                Chk_Duplicates_False.Enabled = True
                Grp_Ignore.Enabled = True
            ElseIf rbtn_Values.Checked = True Then
                rbtn_Columns.Checked = False
                ' Simple style lets the user type free values into both boxes. The duplicate and
                ' ignore options are turned off because they only apply to columns.
                cbo_Value1.DropDownStyle = ComboBoxStyle.Simple
                cbo_Value2.DropDownStyle = ComboBoxStyle.Simple
                cbo_Value1.Text = ""
                cbo_Value2.Text = ""
                cbo_Value1.Items.Clear()
                cbo_Value2.Items.Clear()
                lb_Result.Visible = False
                Chk_Duplicates.Enabled = False
                Chk_Duplicates_False.Enabled = False
                Grp_Ignore.Enabled = False
            End If

        Catch ex As Exception
            MessageBox.Show("Cannot perform this operation as there are no " & store_val & " column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cbo_Value1.Text = ""
            cbo_Value2.Text = ""
            cbo_Value1.Items.Clear()
            cbo_Value2.Items.Clear()
            lb_Result.Visible = False

        End Try
    End Sub

    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        ' Help is shown only when Svr_sCAAT_Active is False. The help file is chosen by the state
        ' flags, and the topic stays the same.
        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Near.html")
            ElseIf eCAAT_Pro_SelectState Then
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "Near.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Near.html")
            End If
        End If
    End Sub

    Private Sub tb_Interval_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tb_Interval.KeyPress
        ' Backspace always passes. Any other key is blocked unless it is a digit or a period.
        If Not e.KeyChar = ChrW(Keys.Back) Then
            e.Handled = Not (Char.IsDigit(e.KeyChar) Or e.KeyChar = ".")

        End If
    End Sub

    ''' <summary>
    ''' This handler and the next keep the two duplicate options mutually exclusive, yet both may
    ''' still be unchecked.
    ''' </summary>
    Private Sub Chk_Duplicates_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Duplicates.CheckedChanged
        If Chk_Duplicates.Checked = True Then
            Chk_Duplicates_False.Checked = False
        End If
    End Sub

    Private Sub Chk_Duplicates_False_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Duplicates_False.CheckedChanged
        If Chk_Duplicates_False.Checked = True Then
            Chk_Duplicates.Checked = False
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using objTip As New Frm_TipOftheDay
            objTip.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Handles both Click and CheckedChanged, so the numeric box also follows changes made in code.
    ''' </summary>
    Private Sub Rb_Percentage_Click(sender As Object, e As EventArgs) Handles Rb_Percentage.Click, Rb_Percentage.CheckedChanged
        If Rb_Percentage.Checked Then
            Nud_IntervalPerc.Visible = True
        ElseIf Not Rb_Percentage.Checked Then
            Nud_IntervalPerc.Visible = False
        End If
    End Sub

End Class
