' Collects up to six ledger names, each with a display column heading, and on OK publishes them as
' the TransposeTextBox1-6 and TransposeColumnName1-6 values. Loading the form blanks every box and
' resets those twelve values to Nothing, so closing with Cancel or the window leaves them Nothing.
' Typing a ledger name fills the heading in the same slot with its upper-case form, which the user
' may then edit. OK checks each list for repeats and then checks that each list has at least one
' entry. Only when every check passes does it write the values and close; a failed check shows a
' message and keeps the form open.
Option Compare Text

Public Class Frm_TransposeColumnsToDisplay

    ''' <summary>
    ''' Working lists used only inside OK validation, cleared on entry and after any repeat is
    ''' found, so no names carry over between clicks. Ledger names are stored exactly as typed,
    ''' headings trimmed.
    ''' </summary>
    Dim Ary_ListOfLedgerNames As New ArrayList
    Dim Ary_ListOfColumnNames As New ArrayList

    Private Sub Frm_TransposeColumnsToDisplay_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Txt_LedgerName1.Text = ""
        Txt_LedgerName2.Text = ""
        Txt_LedgerName3.Text = ""
        Txt_LedgerName4.Text = ""
        Txt_LedgerName5.Text = ""
        Txt_LedgerName6.Text = ""
        Txt_ColumnName1.Text = ""
        Txt_ColumnName2.Text = ""
        Txt_ColumnName3.Text = ""
        Txt_ColumnName4.Text = ""
        Txt_ColumnName5.Text = ""
        Txt_ColumnName6.Text = ""
        ' These stay Nothing unless OK passes every check, so after a cancel they are Nothing,
        ' while after a confirmed OK an unused slot holds an empty string.
        TransposeTextBox1 = Nothing
        TransposeTextBox2 = Nothing
        TransposeTextBox3 = Nothing
        TransposeTextBox4 = Nothing
        TransposeTextBox5 = Nothing
        TransposeTextBox6 = Nothing
        TransposeColumnName1 = Nothing
        TransposeColumnName2 = Nothing
        TransposeColumnName3 = Nothing
        TransposeColumnName4 = Nothing
        TransposeColumnName5 = Nothing
        TransposeColumnName6 = Nothing

    End Sub

    ''' <summary>
    ''' Only the prompt text changes, in this handler and the one below; Btn_OK_Click does not read
    ''' which radio button is checked.
    ''' </summary>
    Private Sub Rb_Contains_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_Contains.CheckedChanged
        If Rb_Contains.Checked = True Then
            Label1.Text = "Enter Ledger Name (Contains) :"
        End If
    End Sub

    Private Sub Rb_ExactMatch_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExactMatch.CheckedChanged
        If Rb_ExactMatch.Checked = True Then
            Label1.Text = "Enter Ledger Name (Exact) :"
        End If
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order: ledger repeats, heading repeats, no ledger at all, no heading
    ''' at all. Each failure exits before any Transpose value is written, so a partly filled set is
    ''' never published.
    ''' </summary>
    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        Ary_ListOfLedgerNames.Clear()
        Ary_ListOfColumnNames.Clear()

        'Check Ledger Name Dimensions Have ledger names Assigned Individually 1 by 1
        Try
            ' An empty box is skipped, but a box holding only spaces is not, because ledger names
            ' are compared untrimmed; "Cash" and "Cash " count as different names.
            If Txt_LedgerName1.Text <> "" Then
                ' ArrayList.Contains compares with String.Equals, which is case-sensitive whatever
                ' Option Compare says, so "Cash" in box 1 and "CASH" in box 2 are both accepted.
                If Ary_ListOfLedgerNames.Contains((Txt_LedgerName1.Text)) Then
                    MessageBox.Show("Please remove duplicate ledger names as you entered.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Both lists are cleared on failure as well as on entry, so none of this
                    ' click's names remain in them while the form stays open.
                    Ary_ListOfLedgerNames.Clear()
                    Ary_ListOfColumnNames.Clear()
                    Exit Sub
                Else
                    Ary_ListOfLedgerNames.Add(Txt_LedgerName1.Text)
                End If
            End If

            If Txt_LedgerName2.Text <> "" Then
                If Ary_ListOfLedgerNames.Contains((Txt_LedgerName2.Text)) Then
                    MessageBox.Show("Please remove duplicate ledger names as you entered.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Ary_ListOfLedgerNames.Clear()
                    Ary_ListOfColumnNames.Clear()
                    Exit Sub
                Else
                    Ary_ListOfLedgerNames.Add(Txt_LedgerName2.Text)
                End If
            End If

            If Txt_LedgerName3.Text <> "" Then
                If Ary_ListOfLedgerNames.Contains((Txt_LedgerName3.Text)) Then
                    MessageBox.Show("Please remove duplicate ledger names as you entered.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Ary_ListOfLedgerNames.Clear()
                    Ary_ListOfColumnNames.Clear()
                    Exit Sub
                Else
                    Ary_ListOfLedgerNames.Add(Txt_LedgerName3.Text)
                End If
            End If

            If Txt_LedgerName4.Text <> "" Then
                If Ary_ListOfLedgerNames.Contains((Txt_LedgerName4.Text)) Then
                    MessageBox.Show("Please remove duplicate ledger names as you entered.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Ary_ListOfLedgerNames.Clear()
                    Ary_ListOfColumnNames.Clear()
                    Exit Sub
                Else
                    Ary_ListOfLedgerNames.Add(Txt_LedgerName4.Text)
                End If
            End If

            If Txt_LedgerName5.Text <> "" Then
                If Ary_ListOfLedgerNames.Contains((Txt_LedgerName5.Text)) Then
                    MessageBox.Show("Please remove duplicate ledger names as you entered.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Ary_ListOfLedgerNames.Clear()
                    Ary_ListOfColumnNames.Clear()
                    Exit Sub
                Else
                    Ary_ListOfLedgerNames.Add(Txt_LedgerName5.Text)
                End If
            End If

            If Txt_LedgerName6.Text <> "" Then
                If Ary_ListOfLedgerNames.Contains((Txt_LedgerName6.Text)) Then
                    MessageBox.Show("Please remove duplicate ledger names as you entered.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Ary_ListOfLedgerNames.Clear()
                    Ary_ListOfColumnNames.Clear()
                    Exit Sub
                Else
                    Ary_ListOfLedgerNames.Add(Txt_LedgerName6.Text)
                End If
            End If

        Catch ex As Exception

        End Try

        'Check Column Name Dimensions Have Column names Assigned Individually 1 by 1
        Try
            ' Headings are checked for duplicates on their trimmed text, as they are stored
            ' trimmed.
            If Trim(Txt_ColumnName1.Text) <> "" Then
                ' A heading of only spaces trims to empty and is skipped by the test above, so it
                ' never counts as a repeat.
                If Ary_ListOfColumnNames.Contains(Trim(Txt_ColumnName1.Text)) Then
                    MessageBox.Show("Please remove duplicate column names as you entered.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Ary_ListOfLedgerNames.Clear()
                    Ary_ListOfColumnNames.Clear()
                    Exit Sub
                Else
                    Ary_ListOfColumnNames.Add(Trim(Txt_ColumnName1.Text))
                End If
            End If

            If Trim(Txt_ColumnName2.Text) <> "" Then
                If Ary_ListOfColumnNames.Contains(Trim(Txt_ColumnName2.Text)) Then
                    MessageBox.Show("Please remove duplicate column names as you entered.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Ary_ListOfLedgerNames.Clear()
                    Ary_ListOfColumnNames.Clear()
                    Exit Sub
                Else
                    Ary_ListOfColumnNames.Add(Trim(Txt_ColumnName2.Text))
                End If
            End If

            If Trim(Txt_ColumnName3.Text) <> "" Then
                If Ary_ListOfColumnNames.Contains(Trim(Txt_ColumnName3.Text)) Then
                    MessageBox.Show("Please remove duplicate column names as you entered.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Ary_ListOfLedgerNames.Clear()
                    Ary_ListOfColumnNames.Clear()
                    Exit Sub
                Else
                    Ary_ListOfColumnNames.Add(Trim(Txt_ColumnName3.Text))
                End If
            End If

            If Trim(Txt_ColumnName4.Text) <> "" Then
                If Ary_ListOfColumnNames.Contains(Trim(Txt_ColumnName4.Text)) Then
                    MessageBox.Show("Please remove duplicate column names as you entered.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Ary_ListOfLedgerNames.Clear()
                    Ary_ListOfColumnNames.Clear()
                    Exit Sub
                Else
                    Ary_ListOfColumnNames.Add(Trim(Txt_ColumnName4.Text))
                End If
            End If

            If Trim(Txt_ColumnName5.Text) <> "" Then
                If Ary_ListOfColumnNames.Contains(Trim(Txt_ColumnName5.Text)) Then
                    MessageBox.Show("Please remove duplicate column names as you entered.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Ary_ListOfLedgerNames.Clear()
                    Ary_ListOfColumnNames.Clear()
                    Exit Sub
                Else
                    Ary_ListOfColumnNames.Add(Trim(Txt_ColumnName5.Text))
                End If
            End If

            If Trim(Txt_ColumnName6.Text) <> "" Then
                If Ary_ListOfColumnNames.Contains(Trim(Txt_ColumnName6.Text)) Then
                    MessageBox.Show("Please remove duplicate column names as you entered.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Ary_ListOfLedgerNames.Clear()
                    Ary_ListOfColumnNames.Clear()
                    Exit Sub
                Else
                    Ary_ListOfColumnNames.Add(Trim(Txt_ColumnName6.Text))
                End If
            End If

        Catch ex As Exception

        End Try

        'Ledger Names Blank Validation
        Try
            ' Runs after the repeat checks, which an all-empty form passes trivially, so that case
            ' is stopped here. A ledger box holding only spaces counts as filled.
            If Txt_LedgerName1.Text = "" And Txt_LedgerName2.Text = "" And Txt_LedgerName3.Text = "" And Txt_LedgerName4.Text = "" And Txt_LedgerName5.Text = "" And Txt_LedgerName6.Text = "" Then
                MessageBox.Show("Please enter atleast one ledger name to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        'ColumnNames Blank Validation
        Try
            ' Compares untrimmed text, so a heading of only spaces passes this check yet is
            ' published below as an empty string. Slots are not checked against each other: ledger
            ' 2 may be filled while heading 2 is empty, or the reverse.
            If Txt_ColumnName1.Text = "" And Txt_ColumnName2.Text = "" And Txt_ColumnName3.Text = "" And Txt_ColumnName4.Text = "" And Txt_ColumnName5.Text = "" And Txt_ColumnName6.Text = "" Then
                MessageBox.Show("Please enter atleast one column name to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        ' All six slots are written, unused ones as empty strings, so positions are kept. Example:
        ' ledger boxes 1 and 3 holding "Cash" and "Bank" give TransposeTextBox1 = "cash",
        ' TransposeTextBox2 = "", TransposeTextBox3 = "bank". Names are lower-cased but not
        ' trimmed.
        TransposeTextBox1 = LCase(Txt_LedgerName1.Text)
        TransposeTextBox2 = LCase(Txt_LedgerName2.Text)
        TransposeTextBox3 = LCase(Txt_LedgerName3.Text)
        TransposeTextBox4 = LCase(Txt_LedgerName4.Text)
        TransposeTextBox5 = LCase(Txt_LedgerName5.Text)
        TransposeTextBox6 = LCase(Txt_LedgerName6.Text)

        ' Headings keep their case, upper by default from the TextChanged handlers, and are
        ' trimmed, the same form in which they were checked for repeats.
        TransposeColumnName1 = Trim(Txt_ColumnName1.Text)
        TransposeColumnName2 = Trim(Txt_ColumnName2.Text)
        TransposeColumnName3 = Trim(Txt_ColumnName3.Text)
        TransposeColumnName4 = Trim(Txt_ColumnName4.Text)
        TransposeColumnName5 = Trim(Txt_ColumnName5.Text)
        TransposeColumnName6 = Trim(Txt_ColumnName6.Text)

        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without writing anything, leaving the Transpose values as Load set them, Nothing.
    ''' </summary>
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each ledger box overwrites its heading box on every change, so a heading edited by hand is
    ''' replaced if its ledger name is changed afterwards. Example: typing "cash a/c" sets heading 1
    ''' to "CASH A/C"; clearing a filled ledger box in Load also clears its heading this way.
    ''' </summary>
    Private Sub Txt_LedgerName1_TextChanged(sender As Object, e As EventArgs) Handles Txt_LedgerName1.TextChanged
        Txt_ColumnName1.Text = UCase(Txt_LedgerName1.Text)
    End Sub

    Private Sub Txt_LedgerName2_TextChanged(sender As Object, e As EventArgs) Handles Txt_LedgerName2.TextChanged
        Txt_ColumnName2.Text = UCase(Txt_LedgerName2.Text)
    End Sub

    Private Sub Txt_LedgerName3_TextChanged(sender As Object, e As EventArgs) Handles Txt_LedgerName3.TextChanged
        Txt_ColumnName3.Text = UCase(Txt_LedgerName3.Text)
    End Sub

    Private Sub Txt_LedgerName4_TextChanged(sender As Object, e As EventArgs) Handles Txt_LedgerName4.TextChanged
        Txt_ColumnName4.Text = UCase(Txt_LedgerName4.Text)
    End Sub

    Private Sub Txt_LedgerName5_TextChanged(sender As Object, e As EventArgs) Handles Txt_LedgerName5.TextChanged
        Txt_ColumnName5.Text = UCase(Txt_LedgerName5.Text)
    End Sub

    Private Sub Txt_LedgerName6_TextChanged(sender As Object, e As EventArgs) Handles Txt_LedgerName6.TextChanged
        Txt_ColumnName6.Text = UCase(Txt_LedgerName6.Text)
    End Sub

End Class
