' A dialog that replaces cells holding exactly 0 or #N/A in chosen columns of the active Excel
' sheet, either with blanks or with text the user types. Load fills the field checklist from
' gCFOrderFields once gCFAllFields is known to be non-empty. OK validates the choices, finds each
' checked field's header in row 1, selects that header's whole column and runs Excel's Replace for
' each enabled option. Excel alerts and screen updating are off only during that run and are
' restored on both close paths. The checkbox and radio handlers only keep the options enabled or
' visible in step with the user's choices.
Option Compare Text

Imports Microsoft.Office.Interop

Public Class Frm_ReplaceZeroWithBlanks
    Inherits System.Windows.Forms.Form
    Private Sub Frm_ReplaceZeroWithBlanks_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Replace 0 Or #N/A"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Replace 0 Or #N/A"
        Else
            QuickTip = "Replace 0 Or #N/A"
        End If
        Try
            Stylize(Me)
            ' With no fields at all the form disposes itself and leaves before the checklist is
            ' built, so the user never sees an empty list.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields are available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()
                Application.DoEvents()
                Exit Sub
            End If
            Chk_SelectFlds.Items.Clear()
            For A = 0 To gCFOrderFields.Count - 1
                Chk_SelectFlds.Items.Add(gCFOrderFields(A))
            Next A
        Catch ex As Exception
        End Try
        ' Both value boxes start empty, so choosing a specific-value option forces the user to
        ' type something before OK accepts it.
        Txt_ZeroValue.Text = ""
        Txt_SpecifiedValue.Text = ""
    End Sub

    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            ' Checking the box checks every field in the list and unchecking it clears every
            ' check, both done through the shared helpers.
            SelectAll(Chk_SelectFlds)
        Else
            UnSelectAll(Chk_SelectFlds)
        End If
    End Sub

    Private Sub Btn_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        If Chk_SelectFlds.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select atleast one field to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' These checks look only at the radio buttons, not at their enabling checkboxes: if zero
        ' replacement is unticked but the specific-value radio is still selected with an empty
        ' box, OK still stops here.
        If Rb_ZeroWithSpecificValue.Checked Then
            If Txt_ZeroValue.Text = "" Then
                MessageBox.Show("Please enter value to replace", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If
        If Rb_NAWithSpecificValue.Checked Then
            If Txt_SpecifiedValue.Text = "" Then
                MessageBox.Show("Please enter value to replace", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If
        ' Turned off so the column-wide Replace calls run without prompts or redraws; the same
        ' flags are restored after the loop whether or not it threw.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' Paired with EndProgressBar below, which runs after the Try, so the bar is ended even
        ' when the loop fails.
        STartProgressBar()
        Try
            For A = 0 To Chk_SelectFlds.CheckedItems.Count - 1
                Dim lvSelectFld As String = Nothing, FAddress As String = Nothing
                lvSelectFld = Chk_SelectFlds.CheckedItems.Item(A).ToString()
                ' Row 1 is selected so that Find searches the header row only. xlWhole matches
                ' only a header equal to the field name.
                Globals.ThisAddIn.Application.Rows("1:1").Select()
                ' If no header matches, Find returns Nothing: the user is told and that field is
                ' skipped, so later checked fields are still processed.
                Dim FoundCell As Excel.Range = Globals.ThisAddIn.Application.Selection.Find(What:=lvSelectFld, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt _
                    :=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, _
                    SearchFormat:=False)
                If FoundCell Is Nothing Then
                    MessageBox.Show("Field " & lvSelectFld & " is not found in row 1 and is skipped", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Continue For
                End If
                FoundCell.Select()
                ' The found cell's address is passed through REMOVEALPHA, and the result is used
                ' as both ends of a Columns reference, so the whole column under the matched
                ' header is selected for the Replace calls.
                FAddress = Globals.ThisAddIn.Application.Selection.Address
                FAddress = REMOVEALPHA(FAddress)
                Globals.ThisAddIn.Application.Columns(FAddress & ":" & FAddress & "").Select
                ' xlWhole means only cells whose entire content is 0 are changed; a cell holding
                ' 10 or 0.5 is left alone.
                If Chk_ReplaceZeroWith.Checked = True Then
                    If Rb_ZeroWithBlank.Checked = True Then
                        Globals.ThisAddIn.Application.Selection.Replace(What:="0", Replacement:="", LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:= _
                            Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                    ElseIf Rb_ZeroWithSpecificValue.Checked = True Then
                        ' The replacement is trimmed, while the check above tested the untrimmed
                        ' text, so a value of only spaces passes validation and then replaces
                        ' zeros with an empty string, just like the blank option.
                        Globals.ThisAddIn.Application.Selection.Replace(What:="0", Replacement:=Trim(Txt_ZeroValue.Text), LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:= _
                        Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                    End If
                End If
                ' The #N/A pass runs after the zero pass on the same selected column, and each
                ' pass runs only when its own checkbox is ticked.
                If Chk_ReplaceNAWith.Checked = True Then
                    If Rb_NAWithBlank.Checked = True Then
                        Globals.ThisAddIn.Application.Selection.Replace(What:="#N/A", Replacement:="", LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:= _
                        Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                    ElseIf Rb_NAWithSpecificValue.Checked = True Then
                        Globals.ThisAddIn.Application.Selection.Replace(What:="#N/A", Replacement:=Trim(Txt_SpecifiedValue.Text), LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:= _
                      Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                    End If
                End If
            Next A
            ' Selecting A1 leaves the sheet without a whole column still highlighted once the
            ' dialog closes.
            Globals.ThisAddIn.Application.Range("A1").Select()
        Catch ex As Exception
        End Try
        ' Closing the form does not end this handler, so the progress bar and Excel flags are
        ' still reset afterwards.
        Me.Close()
        EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        ' Restores the same flags OK turns off, so Excel is left with alerts and screen updating
        ' on.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        ' The help file is chosen by the same mode flags as in Load; the topic page is the same in
        ' all three cases.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Replace0NA.html")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "Replace0NA.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Replace0NA.html")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog is closed.
        Using FrmTip As New Frm_TipOftheDay()
            FrmTip.ShowDialog()
        End Using
    End Sub

    Private Sub Rb_ZeroWithBlank_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_ZeroWithBlank.CheckedChanged
        ' CheckedChanged fires on both the radio being checked and being cleared, so this handler
        ' and its partner below each set the value box's visibility, showing it only for the
        ' specific-value option.
        If Rb_ZeroWithBlank.Checked = True Then
            Txt_ZeroValue.Visible = False
        ElseIf Rb_ZeroWithSpecificValue.Checked = True Then
            Txt_ZeroValue.Visible = True
        End If
    End Sub

    Private Sub Rb_ZeroWithSpecificValue_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_ZeroWithSpecificValue.CheckedChanged
        If Rb_ZeroWithSpecificValue.Checked = True Then
            Txt_ZeroValue.Visible = True
        ElseIf Rb_ZeroWithBlank.Checked = True Then
            Txt_ZeroValue.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Mirrors the zero handlers for the #N/A value box.
    ''' </summary>
    Private Sub Rb_NAWithBlank_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_NAWithBlank.CheckedChanged
        If Rb_NAWithBlank.Checked = True Then
            Txt_SpecifiedValue.Visible = False
        ElseIf Rb_NAWithSpecificValue.Checked = True Then
            Txt_SpecifiedValue.Visible = True
        End If
    End Sub

    Private Sub Rb_NAWithSpecificValue_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_NAWithSpecificValue.CheckedChanged
        If Rb_NAWithSpecificValue.Checked = True Then
            Txt_SpecifiedValue.Visible = True
        ElseIf Rb_NAWithBlank.Checked = True Then
            Txt_SpecifiedValue.Visible = False
        End If
    End Sub

    Private Sub Chk_ReplaceZeroWith_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_ReplaceZeroWith.CheckedChanged
        ' Unticking greys out both zero radios and the value box together; the radio state is
        ' kept, so re-ticking restores the earlier choice.
        If Chk_ReplaceZeroWith.Checked = True Then
            Rb_ZeroWithBlank.Enabled = True
            Rb_ZeroWithSpecificValue.Enabled = True
            Txt_ZeroValue.Enabled = True
        ElseIf Chk_ReplaceZeroWith.Checked = False Then
            Rb_ZeroWithBlank.Enabled = False
            Rb_ZeroWithSpecificValue.Enabled = False
            Txt_ZeroValue.Enabled = False
        End If
    End Sub

    Private Sub Chk_ReplaceNAWith_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_ReplaceNAWith.CheckedChanged
        ' Same enabling rule as the zero options, applied to the #N/A controls.
        If Chk_ReplaceNAWith.Checked = True Then
            Rb_NAWithBlank.Enabled = True
            Rb_NAWithSpecificValue.Enabled = True
            Txt_SpecifiedValue.Enabled = True
        ElseIf Chk_ReplaceNAWith.Checked = False Then
            Rb_NAWithBlank.Enabled = False
            Rb_NAWithSpecificValue.Enabled = False
            Txt_SpecifiedValue.Enabled = False
        End If
    End Sub

End Class
