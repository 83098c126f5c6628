' Manages field selection on the multi-sheet comparison form. Ticking fields in the two checked
' lists rebuilds the primary and secondary match lists. A chosen pair from those lists is stored
' in the difference list as "primary--->secondary". Option buttons enable, reload or clear parts
' of the form. Option Compare Text makes the string equality tests here case-insensitive.
Option Compare Text

Partial Public Class Frm_CompareMultipleSheets
    Inherits System.Windows.Forms.Form

    Private Sub CheckedListBox1_Click(sender As Object, e As EventArgs) Handles CheckedListBox1.SelectedIndexChanged
        ' In auto mode each checked list feeds only its own match list, so ListBox1 gets just the
        ' fields ticked in CheckedListBox1.
        If Rb_Auto.Checked = True Then
            ListBox1.Items.Clear()
            ' Clearing the difference list here removes pairs built from an earlier selection.
            lstDifferenceFlds.Items.Clear()
            For I = 0 To CheckedListBox1.Items.Count - 1
                If CheckedListBox1.GetItemChecked(I) Then
                    ListBox1.Items.Add(CheckedListBox1.Items(I).ToString())
                End If
            Next
        ElseIf Rb_Manual.Checked = True Then
            ' The selected field is recorded once, and only while it is ticked. Unticking it later
            ' does not remove it from Ary_TotCond.
            If CheckedListBox1.SelectedIndex >= 0 AndAlso CheckedListBox1.GetItemChecked(CheckedListBox1.SelectedIndex) AndAlso Not Ary_TotCond.Contains(CheckedListBox1.SelectedItem.ToString()) Then
                Ary_TotCond.Add(CheckedListBox1.SelectedItem.ToString())
            End If
            lstDifferenceFlds.Items.Clear()
            ListBox1.Items.Clear()
            ListBox2.Items.Clear()
            ' Both match lists get the same union, primary fields first. For example, A and B
            ' ticked here plus C ticked in CheckedListBox2 gives A, B, C in both ListBox1 and
            ' ListBox2.
            For I = 0 To CheckedListBox1.Items.Count - 1
                If CheckedListBox1.GetItemChecked(I) Then
                    ListBox1.Items.Add(CheckedListBox1.Items(I).ToString())
                    ListBox2.Items.Add(CheckedListBox1.Items(I).ToString())
                End If
            Next
            For I = 0 To CheckedListBox2.Items.Count - 1
                If CheckedListBox2.GetItemChecked(I) Then
                    ListBox1.Items.Add(CheckedListBox2.Items(I).ToString())
                    ListBox2.Items.Add(CheckedListBox2.Items(I).ToString())
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' This mirrors the primary handler, but it never touches Ary_TotCond. In auto mode it also
    ''' leaves the difference list intact.
    ''' </summary>
    Private Sub CheckedListBox2_Click(sender As Object, e As EventArgs) Handles CheckedListBox2.SelectedIndexChanged
        If Rb_Auto.Checked = True Then
            ListBox2.Items.Clear()
            For I = 0 To CheckedListBox2.Items.Count - 1
                If CheckedListBox2.GetItemChecked(I) Then
                    ListBox2.Items.Add(CheckedListBox2.Items(I).ToString())
                End If
            Next
        ElseIf Rb_Manual.Checked = True Then
            ' Both lists are rebuilt from both sources so that they stay identical to the result
            ' of the primary handler.
            ListBox1.Items.Clear()
            ListBox2.Items.Clear()
            For I = 0 To CheckedListBox1.Items.Count - 1
                If CheckedListBox1.GetItemChecked(I) Then
                    ListBox1.Items.Add(CheckedListBox1.Items(I).ToString())
                    ListBox2.Items.Add(CheckedListBox1.Items(I).ToString())
                End If
            Next
            For I = 0 To CheckedListBox2.Items.Count - 1
                If CheckedListBox2.GetItemChecked(I) Then
                    ListBox1.Items.Add(CheckedListBox2.Items(I).ToString())
                    ListBox2.Items.Add(CheckedListBox2.Items(I).ToString())
                End If
            Next
        End If

    End Sub
    Private Sub Btn_Difference_Click(sender As Object, e As EventArgs) Handles Btn_Difference.Click
        ' With no selection, SelectedItem is Nothing, which compares equal to "" here, so this
        ' branch also catches "nothing picked".
        If ListBox1.SelectedItem = "" Then
            MessageBox.Show("Please Select a Primary Field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            ' Resetting DialogResult keeps the dialog open after a rejected click.
            Me.DialogResult = Windows.Forms.DialogResult.None
        ElseIf ListBox2.SelectedItem = "" Then
            MessageBox.Show("Please Select a Secondary Field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            Me.DialogResult = Windows.Forms.DialogResult.None
        Else
            ' Duplicate pairs are rejected before adding. Because comparison is textual,
            ' "Amt--->Total" matches an existing "AMT--->total".
            For I = 0 To lstDifferenceFlds.Items.Count - 1 Step 1
                If lstDifferenceFlds.Items(I).ToString() = ListBox1.SelectedItem.ToString() & "--->" & ListBox2.SelectedItem.ToString() Then
                    MessageBox.Show("The field selected for difference have already been selected!", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                End If
            Next

            ' The stored text joins both names with "--->", e.g. "Amount--->Value".
            lstDifferenceFlds.Items.Add(ListBox1.SelectedItem.ToString() & "--->" & ListBox2.SelectedItem.ToString())
        End If

    End Sub


    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        Try
            ' When nothing is selected the method stops early. Any error during removal is
            ' silently ignored by the empty Catch.
            If lstDifferenceFlds.SelectedItem = Nothing Then
                MessageBox.Show("Please Select item", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim intIndex As Integer = lstDifferenceFlds.SelectedIndex
            lstDifferenceFlds.Items.RemoveAt(intIndex)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Opt_Both_CheckedChanged(sender As Object, e As EventArgs) Handles Opt_Both.CheckedChanged
        ' The total-field groups are only usable in this mode, and both sheets' field lists are
        ' reloaded each time it is switched on.
        If Opt_Both.Checked = True Then
            Grp_PriShTotFld.Enabled = True
            Grp_SecShTotFld.Enabled = True
            PrimaryFile_Reload()
            SecondaryFile_Reload()

        Else
            Grp_PriShTotFld.Enabled = False
            Grp_SecShTotFld.Enabled = False
        End If

    End Sub

    Private Sub lstGrpSelFlds_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstGrpSelFlds.SelectedIndexChanged
        Try
            ' Makes lstGrpSelFlds act as a single choice. Picking the same index that was last
            ' checked clears every tick, while picking another item unchecks all and ticks only
            ' that one. LastCheckedItem remembers the last ticked index for the next event.
            If LastCheckedItem = lstGrpSelFlds.SelectedIndex Then
                For I = 0 To lstGrpSelFlds.Items.Count - 1
                    lstGrpSelFlds.SetItemChecked(I, False)
                Next
            Else
                For I = 0 To lstGrpSelFlds.Items.Count - 1
                    lstGrpSelFlds.SetItemChecked(I, False)
                Next
                ' If SelectedIndex is -1 this call throws, and the empty Catch leaves all items
                ' unchecked.
                lstGrpSelFlds.SetItemChecked(lstGrpSelFlds.SelectedIndex, True)
                LastCheckedItem = lstGrpSelFlds.SelectedIndex
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub CmdFX_Click(sender As Object, e As EventArgs) Handles CmdFX.Click
        Dim FrmAnalFilter As FrmAnaliticalFilter = New FrmAnaliticalFilter
        ' The order matters: the condition is read from the shared global only after the modal
        ' filter dialog closes, and before it is disposed.
        FrmAnalFilter.ShowDialog()
        txtCondition.Text = GlobalVariable1.gSoAPAnalyticalFilter
        FrmAnalFilter.Dispose()
    End Sub

    Private Sub Opt_Count_CheckedChanged(sender As Object, e As EventArgs) Handles Opt_Count.CheckedChanged
        If Opt_Count.Checked = True Then
            ' Count mode disables the second tab and empties every field list. Leaving Count mode
            ' re-enables the tab but does not repopulate the lists.
            Me.Tab_Main.TabPages(1).Enabled = False
            CheckedListBox1.Items.Clear()
            CheckedListBox2.Items.Clear()
            ListBox1.Items.Clear()
            lstDifferenceFlds.Items.Clear()
            ListBox2.Items.Clear()
            lstDifferenceFlds.Items.Clear()
        ElseIf Opt_Count.Checked = False Then
            Me.Tab_Main.TabPages(1).Enabled = True
        End If
    End Sub

End Class
