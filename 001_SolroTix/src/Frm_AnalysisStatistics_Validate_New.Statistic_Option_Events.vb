' Drives the option checkboxes of a statistics dialog. It saves the character-statistic choices as
' "1"/"0" text values under a per-user registry subkey, and it writes a fixed default set for the
' numeric, date and character options. It also keeps each group's select-all box in step with that
' group's member boxes. A select-all click copies its state to the member boxes and then calls a
' status routine that recomputes the select-all box from them; that final call matters because
' setting a member's Checked in code raises CheckedChanged, and a handler reruns the routine
' partway through. Radio-button clicks switch the visible option group and refill Clb_Fields from
' the matching field list, and the help button picks a file and topic from shared state flags.
Imports Microsoft.Win32

Partial Public Class Frm_AnalysisStatistics_Validate_New
    Inherits System.Windows.Forms.Form

#Region "CheckBox Settings"

    ''' <summary>
    ''' Each character option maps to one named value under HKCU\Software plus the subkey in
    ''' path_EnableVBMacros. A checked box stores "1" and a clear one "0", so with cb_CStartA
    ''' checked and cb_CStartB clear the key ends up with gReCStartA = "1" and gReCStartB = "0".
    ''' This handler writes no numeric or date values.
    ''' </summary>
    Private Sub btn_SetCharacter_Click(sender As Object, e As EventArgs) Handles btn_SetCharacter.Click
        ' An exception from opening or writing the key is caught by the empty Catch below, so on
        ' failure nothing appears at all and some values may already have been written.
        Try
            Dim path_EnableVBMacros As String = "MicrosoftWave3XL\\JavaVM"
            ' Software is opened with write access, and CreateSubKey opens the subkey when it
            ' exists or creates it when it does not, so the first save does not depend on the key
            ' having been made before.
            Using parentKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software", True)
                Using reg3 As RegistryKey = parentKey.CreateSubKey(path_EnableVBMacros)
                    ' SetValue with a String stores a REG_SZ value, so each flag is the text "1"
                    ' or "0" rather than a number.
                    If cb_CNoOfRows.Checked = True Then
                        reg3.SetValue("gReCTot", "1")
                    Else
                        reg3.SetValue("gReCTot", "0")
                    End If
                    ' Each remaining block repeats the same pattern: one checkbox, one value name,
                    ' and "1" or "0" by its state.
                    If cb_CStatingValue.Checked = True Then
                        reg3.SetValue("gReCSVal", "1")
                    Else
                        reg3.SetValue("gReCSVal", "0")
                    End If
                    If cb_CEndingValue.Checked = True Then
                        reg3.SetValue("gReCEVal", "1")
                    Else
                        reg3.SetValue("gReCEVal", "0")
                    End If
                    If cb_CNullValues.Checked = True Then
                        reg3.SetValue("gReCNUllNo", "1")
                    Else
                        reg3.SetValue("gReCNUllNo", "0")
                    End If
                    If cb_CStartA.Checked = True Then
                        reg3.SetValue("gReCStartA", "1")
                    Else
                        reg3.SetValue("gReCStartA", "0")
                    End If
                    If cb_CStartB.Checked = True Then
                        reg3.SetValue("gReCStartB", "1")
                    Else
                        reg3.SetValue("gReCStartB", "0")
                    End If
                    If cb_CStartC.Checked = True Then
                        reg3.SetValue("gReCStartC", "1")
                    Else
                        reg3.SetValue("gReCStartC", "0")
                    End If
                    If cb_CStartD.Checked = True Then
                        reg3.SetValue("gReCStartD", "1")
                    Else
                        reg3.SetValue("gReCStartD", "0")
                    End If
                    If cb_CStartE.Checked = True Then
                        reg3.SetValue("gReCStartE", "1")
                    Else
                        reg3.SetValue("gReCStartE", "0")
                    End If
                    If cb_CStartF.Checked = True Then
                        reg3.SetValue("gReCStartF", "1")
                    Else
                        reg3.SetValue("gReCStartF", "0")
                    End If
                    If cb_CStartG.Checked = True Then
                        reg3.SetValue("gReCStartG", "1")
                    Else
                        reg3.SetValue("gReCStartG", "0")
                    End If
                    If cb_CStartH.Checked = True Then
                        reg3.SetValue("gReCStartH", "1")
                    Else
                        reg3.SetValue("gReCStartH", "0")
                    End If
                    If cb_CStartI.Checked = True Then
                        reg3.SetValue("gReCStartI", "1")
                    Else
                        reg3.SetValue("gReCStartI", "0")
                    End If
                    If cb_CStartJ.Checked = True Then
                        reg3.SetValue("gReCStartJ", "1")
                    Else
                        reg3.SetValue("gReCStartJ", "0")
                    End If
                    If cb_CStartK.Checked = True Then
                        reg3.SetValue("gReCStartK", "1")
                    Else
                        reg3.SetValue("gReCStartK", "0")
                    End If
                    If cb_CStartL.Checked = True Then
                        reg3.SetValue("gReCStartL", "1")
                    Else
                        reg3.SetValue("gReCStartL", "0")
                    End If
                    If cb_CStartM.Checked = True Then
                        reg3.SetValue("gReCStartM", "1")
                    Else
                        reg3.SetValue("gReCStartM", "0")
                    End If
                    If cb_CStartN.Checked = True Then
                        reg3.SetValue("gReCStartN", "1")
                    Else
                        reg3.SetValue("gReCStartN", "0")
                    End If
                    If cb_CStartO.Checked = True Then
                        reg3.SetValue("gReCStartO", "1")
                    Else
                        reg3.SetValue("gReCStartO", "0")
                    End If
                    If cb_CStartP.Checked = True Then
                        reg3.SetValue("gReCStartP", "1")
                    Else
                        reg3.SetValue("gReCStartP", "0")
                    End If
                    If cb_CStartQ.Checked = True Then
                        reg3.SetValue("gReCStartQ", "1")
                    Else
                        reg3.SetValue("gReCStartQ", "0")
                    End If
                    If cb_CStartR.Checked = True Then
                        reg3.SetValue("gReCStartR", "1")
                    Else
                        reg3.SetValue("gReCStartR", "0")
                    End If
                    If cb_CStartS.Checked = True Then
                        reg3.SetValue("gReCStartS", "1")
                    Else
                        reg3.SetValue("gReCStartS", "0")
                    End If
                    If cb_CStartT.Checked = True Then
                        reg3.SetValue("gReCStartT", "1")
                    Else
                        reg3.SetValue("gReCStartT", "0")
                    End If
                    If cb_CStartU.Checked = True Then
                        reg3.SetValue("gReCStartU", "1")
                    Else
                        reg3.SetValue("gReCStartU", "0")
                    End If
                    If cb_CStartV.Checked = True Then
                        reg3.SetValue("gReCStartV", "1")
                    Else
                        reg3.SetValue("gReCStartV", "0")
                    End If
                    If cb_CStartW.Checked = True Then
                        reg3.SetValue("gReCStartW", "1")
                    Else
                        reg3.SetValue("gReCStartW", "0")
                    End If
                    If cb_CStartX.Checked = True Then
                        reg3.SetValue("gReCStartX", "1")
                    Else
                        reg3.SetValue("gReCStartX", "0")
                    End If
                    If cb_CStartY.Checked = True Then
                        reg3.SetValue("gReCStartY", "1")
                    Else
                        reg3.SetValue("gReCStartY", "0")
                    End If
                    If cb_CStartZ.Checked = True Then
                        reg3.SetValue("gReCStartZ", "1")
                    Else
                        reg3.SetValue("gReCStartZ", "0")
                    End If
                    ' The key is closed here after all 30 values are set, or by the Using blocks when a write
                    ' throws. The confirmation is shown only when every write succeeded.
                    reg3.Close()
                End Using
            End Using
            ' Shown after both Using blocks have disposed their keys, so the values are already
            ' closed when the user is told they will be kept.
            MessageBox.Show("Selected settings will be retained during next execution", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "SelectAll CheckBoxes"
    ''' <summary>
    ''' The state applied comes from cb_NSelectAll, not from the clicked box. Each CheckBox held
    ''' directly in Rb_NumericFld.Controls receives it, and nested children are not visited.
    ''' </summary>
    Private Sub cb_NAveragePositive_Click(sender As Object, e As EventArgs) Handles cb_NAveragePositive.Click
        Dim check_box As CheckBox = Nothing
        Dim chk_CB As Control
        If cb_NSelectAll.Checked Then
            For Each chk_CB In Rb_NumericFld.Controls
                ' Children that are not CheckBoxes are skipped, so the CType cast below never sees
                ' another control type.
                If TypeOf chk_CB Is CheckBox Then
                    check_box = CType(chk_CB, CheckBox)
                    check_box.Checked = True
                End If
            Next
        Else
            For Each chk_CB In Rb_NumericFld.Controls
                If TypeOf chk_CB Is CheckBox Then
                    check_box = CType(chk_CB, CheckBox)
                    check_box.Checked = False
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' The target boxes are the CheckBox children of GroupBox3, and their state follows
    ''' cb_DMonths.
    ''' </summary>
    Private Sub cb_DMonths_Click(sender As Object, e As EventArgs) Handles cb_DMonths.Click
        Dim check_box As CheckBox = Nothing
        Dim chk_CB As Control
        ' Only direct children of GroupBox3 change; the loop does not descend into nested
        ' containers.
        If cb_DMonths.Checked Then
            For Each chk_CB In GroupBox3.Controls
                If TypeOf chk_CB Is CheckBox Then
                    check_box = CType(chk_CB, CheckBox)
                    check_box.Checked = True
                End If
            Next
        Else
            For Each chk_CB In GroupBox3.Controls
                If TypeOf chk_CB Is CheckBox Then
                    check_box = CType(chk_CB, CheckBox)
                    check_box.Checked = False
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Each CheckBox directly inside GroupBox2 takes cb_NSelectAll's current state. With
    ''' cb_NSelectAll checked, a click here checks them all; otherwise it clears them all.
    ''' </summary>
    Private Sub cb_DDays_Click(sender As Object, e As EventArgs) Handles cb_DDays.Click
        Dim check_box As CheckBox = Nothing
        Dim chk_CB As Control
        If cb_NSelectAll.Checked Then
            For Each chk_CB In GroupBox2.Controls
                If TypeOf chk_CB Is CheckBox Then
                    check_box = CType(chk_CB, CheckBox)
                    check_box.Checked = True
                End If
            Next
        Else
            For Each chk_CB In GroupBox2.Controls
                If TypeOf chk_CB Is CheckBox Then
                    check_box = CType(chk_CB, CheckBox)
                    check_box.Checked = False
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' This cascade is wired to Click, not CheckedChanged, so the writes to cb_NSelectAll.Checked
    ''' made in CheckNumStatus_SelectAll do not re-enter it.
    ''' </summary>
    Private Sub cb_NSelectAll_Click(sender As Object, e As EventArgs) Handles cb_NSelectAll.Click
        If cb_NSelectAll.Checked Then
            ' This write raises cb_NAveragePositive_CheckedChanged. That handler runs
            ' CheckNumStatus_SelectAll while the later boxes are still clear, so it unchecks
            ' cb_NSelectAll; the branch already taken still goes on to check the rest.
            cb_NAveragePositive.Checked = True
            cb_NAverageNegetive.Checked = True
            ' The four Chk_ boxes in this list are not part of CheckNumStatus_SelectAll's test, so
            ' their state does not decide whether cb_NSelectAll ends up checked.
            Chk_AvgAllRecords.Checked = True
            cb_NNumberNegetive.Checked = True
            cb_NNumberPositive.Checked = True
            cb_NTotalRows.Checked = True
            cb_NNullValues.Checked = True
            cb_NNumberZeroValue.Checked = True
            Chk_DistinctRecords.Checked = True
            cb_NSumNegetive.Checked = True
            Chk_Sum_PositiveRecords.Checked = True
            cb_NSum.Checked = True
            cb_NMinValue.Checked = True
            cb_NMaxValue.Checked = True
            cb_NAbsolute.Checked = True
            cb_NNetvalue.Checked = True
            cb_NRange.Checked = True
            cb_NVariance.Checked = True
            Chk_InconsistentFormaula.Checked = True
            ' Needed to restore cb_NSelectAll. All 15 tested boxes are now checked, so the
            ' recomputation sets it back to True after the reset caused by the first write.
            CheckNumStatus_SelectAll()
        Else
            ' No recomputation is needed here. The first write again triggers the status routine,
            ' which sets cb_NSelectAll to False, and that matches the click.
            cb_NAveragePositive.Checked = False
            cb_NAverageNegetive.Checked = False
            Chk_AvgAllRecords.Checked = False
            cb_NNumberNegetive.Checked = False
            cb_NNumberPositive.Checked = False
            cb_NTotalRows.Checked = False
            cb_NNullValues.Checked = False
            cb_NNumberZeroValue.Checked = False
            Chk_DistinctRecords.Checked = False
            cb_NSumNegetive.Checked = False
            Chk_Sum_PositiveRecords.Checked = False
            cb_NSum.Checked = False
            cb_NMinValue.Checked = False
            cb_NMaxValue.Checked = False
            cb_NAbsolute.Checked = False
            cb_NNetvalue.Checked = False
            cb_NRange.Checked = False
            cb_NVariance.Checked = False
            Chk_InconsistentFormaula.Checked = False
        End If
    End Sub

    Private Sub cb_DSelectAll_Click(sender As Object, e As EventArgs) Handles cb_DSelectAll.Click
        If cb_DSelectAll.Checked Then
            ' Raises cb_DNoRecords_CheckedChanged, whose status check sees the remaining date
            ' boxes still clear and unchecks cb_DSelectAll until this branch recomputes it at the
            ' end.
            cb_DNoRecords.Checked = True
            cb_DNullValues.Checked = True
            cb_DEarliestDate.Checked = True
            cb_DLatestDate.Checked = True
            cb_DPJan.Checked = True
            cb_DPFeb.Checked = True
            cb_DPMar.Checked = True
            cb_DPApr.Checked = True
            cb_DPMay.Checked = True
            cb_DPJune.Checked = True
            cb_DPJuly.Checked = True
            cb_DPAug.Checked = True
            cb_DPSep.Checked = True
            cb_DPOct.Checked = True
            cb_DPNov.Checked = True
            cb_DPDec.Checked = True
            cb_DMonday.Checked = True
            cb_DTuesday.Checked = True
            cb_DWednesday.Checked = True
            cb_DThursday.Checked = True
            cb_DFriday.Checked = True
            cb_dSaturday.Checked = True
            cb_DSunday.Checked = True
            ' Chk_InconsistentDate is set with the others but is not among the boxes
            ' CheckDateStatus_SelectAll tests.
            Chk_InconsistentDate.Checked = True
            ' Restores cb_DSelectAll to checked now that every tested date box is set.
            CheckDateStatus_SelectAll()
        Else
            cb_DNoRecords.Checked = False
            cb_DNullValues.Checked = False
            cb_DEarliestDate.Checked = False
            cb_DLatestDate.Checked = False
            cb_DPJan.Checked = False
            cb_DPFeb.Checked = False
            cb_DPMar.Checked = False
            cb_DPApr.Checked = False
            cb_DPMay.Checked = False
            cb_DPJune.Checked = False
            cb_DPJuly.Checked = False
            cb_DPAug.Checked = False
            cb_DPSep.Checked = False
            cb_DPOct.Checked = False
            cb_DPNov.Checked = False
            cb_DPDec.Checked = False
            cb_DMonday.Checked = False
            cb_DTuesday.Checked = False
            cb_DWednesday.Checked = False
            cb_DThursday.Checked = False
            cb_DFriday.Checked = False
            cb_dSaturday.Checked = False
            cb_DSunday.Checked = False
            Chk_InconsistentDate.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' The state comes from cb_NSelectAll, and the targets are the CheckBox controls directly
    ''' inside Grp_CharacterFld.
    ''' </summary>
    Private Sub cb_CStartingWith_Click(sender As Object, e As EventArgs) Handles cb_CStartingWith.Click
        Dim check_box As CheckBox = Nothing
        Dim chk_CB As Control
        If cb_NSelectAll.Checked Then
            For Each chk_CB In Grp_CharacterFld.Controls
                If TypeOf chk_CB Is CheckBox Then
                    check_box = CType(chk_CB, CheckBox)
                    check_box.Checked = True
                End If
            Next
        Else
            For Each chk_CB In Grp_CharacterFld.Controls
                If TypeOf chk_CB Is CheckBox Then
                    check_box = CType(chk_CB, CheckBox)
                    check_box.Checked = False
                End If
            Next
        End If
    End Sub

    Private Sub cb_CSelectAll_Click(sender As Object, e As EventArgs) Handles cb_CSelectAll.Click
        If cb_CSelectAll.Checked Then
            ' Raises cb_CNoOfRows_CheckedChanged, so cb_CSelectAll is cleared partway through and
            ' set again by the call at the end of this branch.
            cb_CNoOfRows.Checked = True
            cb_CNullValues.Checked = True
            cb_CStatingValue.Checked = True
            cb_CEndingValue.Checked = True
            cb_CStartA.Checked = True
            cb_CStartB.Checked = True
            cb_CStartC.Checked = True
            cb_CStartD.Checked = True
            cb_CStartE.Checked = True
            cb_CStartF.Checked = True
            cb_CStartG.Checked = True
            cb_CStartH.Checked = True
            cb_CStartI.Checked = True
            cb_CStartJ.Checked = True
            cb_CStartK.Checked = True
            cb_CStartL.Checked = True
            cb_CStartM.Checked = True
            cb_CStartN.Checked = True
            cb_CStartO.Checked = True
            cb_CStartP.Checked = True
            cb_CStartQ.Checked = True
            cb_CStartR.Checked = True
            cb_CStartS.Checked = True
            cb_CStartT.Checked = True
            cb_CStartU.Checked = True
            cb_CStartV.Checked = True
            cb_CStartW.Checked = True
            cb_CStartX.Checked = True
            cb_CStartY.Checked = True
            cb_CStartZ.Checked = True
            ' Recomputes from all 30 character boxes, each of which this branch has just checked,
            ' so cb_CSelectAll ends checked.
            CheckCharStatus_SelectAll()
        Else
            ' This write triggers cb_CNoOfRows_CheckedChanged, which sets cb_CSelectAll to False;
            ' that matches the click, so no final recomputation follows.
            cb_CNoOfRows.Checked = False
            cb_CNullValues.Checked = False
            cb_CStatingValue.Checked = False
            cb_CEndingValue.Checked = False
            cb_CStartA.Checked = False
            cb_CStartB.Checked = False
            cb_CStartC.Checked = False
            cb_CStartD.Checked = False
            cb_CStartE.Checked = False
            cb_CStartF.Checked = False
            cb_CStartG.Checked = False
            cb_CStartH.Checked = False
            cb_CStartI.Checked = False
            cb_CStartJ.Checked = False
            cb_CStartK.Checked = False
            cb_CStartL.Checked = False
            cb_CStartM.Checked = False
            cb_CStartN.Checked = False
            cb_CStartO.Checked = False
            cb_CStartP.Checked = False
            cb_CStartQ.Checked = False
            cb_CStartR.Checked = False
            cb_CStartS.Checked = False
            cb_CStartT.Checked = False
            cb_CStartU.Checked = False
            cb_CStartV.Checked = False
            cb_CStartW.Checked = False
            cb_CStartX.Checked = False
            cb_CStartY.Checked = False
            cb_CStartZ.Checked = False
            Chk_InconsistentData.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' With AutoCheck, a CheckBox toggles Checked before raising Click, so the routine sees
    ''' cb_NVariance's new state.
    ''' </summary>
    Private Sub cb_NVariance_Click(sender As Object, e As EventArgs) Handles cb_NVariance.Click
        CheckNumStatus_SelectAll()
    End Sub

    ''' <summary>
    ''' The And operator is not short-circuiting, so every Checked property is read even after one
    ''' is False. A single clear box, for example cb_NRange, leaves cb_NSelectAll unchecked.
    ''' </summary>
    Private Sub CheckNumStatus_SelectAll()
        If cb_NAbsolute.Checked = True And
            cb_NAverageNegetive.Checked = True And
            cb_NAveragePositive.Checked = True And
            cb_NMaxValue.Checked = True And
            cb_NMinValue.Checked = True And
            cb_NNetvalue.Checked = True And
            cb_NNullValues.Checked = True And
            cb_NNumberNegetive.Checked = True And
            cb_NNumberPositive.Checked = True And
            cb_NNumberZeroValue.Checked = True And
            cb_NRange.Checked = True And
            cb_NSum.Checked = True And
            cb_NSumNegetive.Checked = True And
            cb_NTotalRows.Checked = True And
            cb_NVariance.Checked = True Then
            ' Setting Checked in code raises no Click, so cb_NSelectAll_Click does not run and the
            ' member boxes are left as they are.
            cb_NSelectAll.Checked = True
        Else
            cb_NSelectAll.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Runs the same check as cb_DNoRecords_CheckedChanged, so one user click evaluates the date
    ''' state twice with the same result.
    ''' </summary>
    Private Sub cb_DNoRecords_Click(sender As Object, e As EventArgs) Handles cb_DNoRecords.Click
        CheckDateStatus_SelectAll()
    End Sub

    ''' <summary>
    ''' cb_DSelectAll is checked only when all 23 listed boxes are checked: the twelve month boxes,
    ''' the seven weekday boxes, record count, nulls, earliest date and latest date.
    ''' </summary>
    Private Sub CheckDateStatus_SelectAll()
        If cb_DWednesday.Checked = True And
            cb_DTuesday.Checked = True And
            cb_DThursday.Checked = True And
            cb_DSunday.Checked = True And
            cb_dSaturday.Checked = True And
            cb_DPSep.Checked = True And
            cb_DPOct.Checked = True And
            cb_DPNov.Checked = True And
            cb_DPMay.Checked = True And
            cb_DPMar.Checked = True And
            cb_DPJune.Checked = True And
            cb_DPJuly.Checked = True And
            cb_DPJan.Checked = True And
            cb_DPFeb.Checked = True And
            cb_DPDec.Checked = True And
            cb_DPAug.Checked = True And
            cb_DPApr.Checked = True And
            cb_DNullValues.Checked = True And
            cb_DNoRecords.Checked = True And
            cb_DMonday.Checked = True And cb_DLatestDate.Checked = True And cb_DFriday.Checked = True And cb_DEarliestDate.Checked = True Then
            ' As with the numeric routine, this write raises no Click, so cb_DSelectAll_Click does
            ' not cascade back into the members.
            cb_DSelectAll.Checked = True
        Else
            cb_DSelectAll.Checked = False
        End If
    End Sub

    Private Sub cb_CNoOfRows_Click(sender As Object, e As EventArgs) Handles cb_CNoOfRows.Click
        CheckCharStatus_SelectAll()
    End Sub

    ''' <summary>
    ''' Tests 30 boxes, made up of the four summary boxes and the 26 starting-letter boxes A to Z;
    ''' any single clear one unchecks cb_CSelectAll.
    ''' </summary>
    Private Sub CheckCharStatus_SelectAll()
        If cb_CStatingValue.Checked = True And
            cb_CStartZ.Checked = True And
            cb_CStartY.Checked = True And
            cb_CStartX.Checked = True And
            cb_CStartW.Checked = True And
            cb_CStartV.Checked = True And
            cb_CStartU.Checked = True And
            cb_CStartT.Checked = True And
            cb_CStartS.Checked = True And
            cb_CStartR.Checked = True And
            cb_CStartQ.Checked = True And
            cb_CStartP.Checked = True And
            cb_CStartO.Checked = True And
            cb_CStartN.Checked = True And
            cb_CStartM.Checked = True And
            cb_CStartL.Checked = True And
            cb_CStartK.Checked = True And
            cb_CStartJ.Checked = True And
            cb_CStartI.Checked = True And
            cb_CStartH.Checked = True And
            cb_CStartG.Checked = True And
            cb_CStartF.Checked = True And
            cb_CStartE.Checked = True And
            cb_CStartD.Checked = True And
            cb_CStartC.Checked = True And
            cb_CStartB.Checked = True And
            cb_CStartA.Checked = True And
            cb_CNullValues.Checked = True And
            cb_CNoOfRows.Checked = True And
            cb_CEndingValue.Checked = True Then
            ' No Click is raised by this assignment, so cb_CSelectAll_Click's cascade is not
            ' triggered from here.
            cb_CSelectAll.Checked = True
        Else
            cb_CSelectAll.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Runs for changes made in code as well as by the user, unlike the Click handlers. That is why
    ''' it fires during the select-all cascades.
    ''' </summary>
    Private Sub cb_NAveragePositive_CheckedChanged(sender As Object, e As EventArgs) Handles cb_NAveragePositive.CheckedChanged
        CheckNumStatus_SelectAll()
    End Sub

    ''' <summary>
    ''' Fires for code-driven changes too, which is how cb_DSelectAll_Click's first write reaches
    ''' CheckDateStatus_SelectAll.
    ''' </summary>
    Private Sub cb_DNoRecords_CheckedChanged(sender As Object, e As EventArgs) Handles cb_DNoRecords.CheckedChanged
        CheckDateStatus_SelectAll()
    End Sub

    ''' <summary>
    ''' Fires for code-driven changes too, which is how cb_CSelectAll_Click's first write reaches
    ''' CheckCharStatus_SelectAll.
    ''' </summary>
    Private Sub cb_CNoOfRows_CheckedChanged(sender As Object, e As EventArgs) Handles cb_CNoOfRows.CheckedChanged
        CheckCharStatus_SelectAll()
    End Sub
    'End of SelectAll

#End Region

#Region "LOAD_DEFAULTSETTINGS"
    ''' <summary>
    ''' Writes a fixed default for every numeric, date and character option into the same subkey
    ''' btn_SetCharacter_Click uses, then calls LoadDefaultOptions.
    ''' </summary>
    Private Sub Btn_LoadDefaultSettings_Click(sender As Object, e As EventArgs) Handles Btn_LoadDefaultSettings.Click

        Dim subkey As String
        Try
            subkey = "MicrosoftWave3XL\\JavaVM"
            Dim reg3 As RegistryKey
            ' OpenSubKey returns Nothing when the subkey does not exist, and this path does not
            ' create it. The first SetValue then throws, the Catch takes it, and no default is
            ' written.
            reg3 = Registry.CurrentUser.OpenSubKey("Software\\" & subkey, True)
            '==================================Numeric========================================
            reg3.SetValue("gReNAvgPos", "1")
            ' In the numeric block, seven flags default to "1" (gReNAvgPos, gReNAvgNeg,
            ' gReNSumNeg, gReNNUllNo, gReNSumAll, gReNMinVal, gReNMaxVal) and the other eight to
            ' "0".
            reg3.SetValue("gReNAvgNeg", "1")
            reg3.SetValue("gReNSumNeg", "1")
            reg3.SetValue("gReNNegNo", "0")
            reg3.SetValue("gReNPosNo", "0")
            reg3.SetValue("gReNZeroNo", "0")
            reg3.SetValue("gReNNUllNo", "1")
            reg3.SetValue("gReNSumAll", "1")
            reg3.SetValue("gReNTot", "0")
            reg3.SetValue("gReNMinVal", "1")
            reg3.SetValue("gReNMaxVal", "1")
            reg3.SetValue("gReNAbs", "0")
            reg3.SetValue("gReNNetVal", "0")
            reg3.SetValue("gReNRange", "0")
            reg3.SetValue("gReNVari", "0")
            '==================================Date=========================================
            reg3.SetValue("gReDPM1", "0")
            ' Of the twelve gReDPM flags, only gReDPM4 and gReDPM10 default to "1". Of the seven
            ' gReDPW flags, the first five are "1" and gReDPW6 and gReDPW7 are "0".
            reg3.SetValue("gReDPM2", "0")
            reg3.SetValue("gReDPM3", "0")
            reg3.SetValue("gReDPM4", "1")
            reg3.SetValue("gReDPM5", "0")
            reg3.SetValue("gReDPM6", "0")
            reg3.SetValue("gReDPM7", "0")
            reg3.SetValue("gReDPM8", "0")
            reg3.SetValue("gReDPM9", "0")
            reg3.SetValue("gReDPM10", "1")
            reg3.SetValue("gReDPM11", "0")
            reg3.SetValue("gReDPM12", "0")
            reg3.SetValue("gReDTot", "1")
            reg3.SetValue("gReDNlNo", "1")
            reg3.SetValue("gReDLatD", "1")
            reg3.SetValue("gReDEarD", "1")
            reg3.SetValue("gReDPW1", "1")
            reg3.SetValue("gReDPW2", "1")
            reg3.SetValue("gReDPW3", "1")
            reg3.SetValue("gReDPW4", "1")
            reg3.SetValue("gReDPW5", "1")
            reg3.SetValue("gReDPW6", "0")
            reg3.SetValue("gReDPW7", "0")
            '==================================Character=========================================
            reg3.SetValue("gReCTot", "1")
            ' Character defaults set the four summary flags to "1" and all 26 starting-letter
            ' flags to "0"; these are the same names btn_SetCharacter_Click writes.
            reg3.SetValue("gReCSVal", "1")
            reg3.SetValue("gReCEVal", "1")
            reg3.SetValue("gReCNUllNo", "1")
            reg3.SetValue("gReCStartA", "0")
            reg3.SetValue("gReCStartB", "0")
            reg3.SetValue("gReCStartC", "0")
            reg3.SetValue("gReCStartD", "0")
            reg3.SetValue("gReCStartE", "0")
            reg3.SetValue("gReCStartF", "0")
            reg3.SetValue("gReCStartG", "0")
            reg3.SetValue("gReCStartH", "0")
            reg3.SetValue("gReCStartI", "0")
            reg3.SetValue("gReCStartJ", "0")
            reg3.SetValue("gReCStartK", "0")
            reg3.SetValue("gReCStartL", "0")
            reg3.SetValue("gReCStartM", "0")
            reg3.SetValue("gReCStartN", "0")
            reg3.SetValue("gReCStartO", "0")
            reg3.SetValue("gReCStartP", "0")
            reg3.SetValue("gReCStartQ", "0")
            reg3.SetValue("gReCStartR", "0")
            reg3.SetValue("gReCStartS", "0")
            reg3.SetValue("gReCStartT", "0")
            reg3.SetValue("gReCStartU", "0")
            reg3.SetValue("gReCStartV", "0")
            reg3.SetValue("gReCStartW", "0")
            reg3.SetValue("gReCStartX", "0")
            reg3.SetValue("gReCStartY", "0")
            reg3.SetValue("gReCStartZ", "0")
            ' Reached after all 68 values are written, counting 15 numeric, 23 date and 30
            ' character.
            reg3.Close()
        Catch ex As Exception

        End Try
        ' Sits outside the Try, so it is called even when the key was missing or a write failed.
        LoadDefaultOptions()
    End Sub


#End Region

#Region "HelpButton"
    ''' <summary>
    ''' The flags are tested in a fixed order, so the first True one wins. For example, with
    ''' eCAAT_BI_SelectState and eCAAT_Pro_SelectState both True, FieldStatistics.html opens from
    ''' gReHelpFile_BI.
    ''' </summary>
    Private Sub HelpButton_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "FieldStatistics.html")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "ColumnStatistics.html")
        ElseIf eCAAT_Pro_SelectState = True Then
            ' Sampling_Status chooses the topic only for the Pro file and the fallback file; the
            ' BI and TS branches each open one fixed topic.
            If Sampling_Status = True Then
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "SamplingStatistics.html")
            Else
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "ColumnStatistics.html")
            End If
        Else
            If Sampling_Status = True Then
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SamplingStatistics.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ColumnStatistics.html")
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Each item of Clb_Fields is set to match the box. On an empty list the loop upper bound is
    ''' -1, so it runs zero times.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll.CheckedChanged
        Dim checkall As Integer

        If Chk_SelectAll.Checked = True Then
            For checkall = 0 To Clb_Fields.Items.Count - 1
                Clb_Fields.SetItemChecked(checkall, True)
            Next
        Else
            For checkall = 0 To Clb_Fields.Items.Count - 1
                Clb_Fields.SetItemChecked(checkall, False)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as Chk_SelectAll_CheckedChanged, applied to Clb_DateFields.
    ''' </summary>
    Private Sub Chk_SelectAll_Dates_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll_Dates.CheckedChanged
        Dim checkall As Integer

        'For date field
        If Chk_SelectAll_Dates.Checked = True Then
            For checkall = 0 To Clb_DateFields.Items.Count - 1
                Clb_DateFields.SetItemChecked(checkall, True)
            Next
        Else
            For checkall = 0 To Clb_DateFields.Items.Count - 1
                Clb_DateFields.SetItemChecked(checkall, False)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same pattern again, applied to Clb_CharFields.
    ''' </summary>
    Private Sub Chk_SelectAll_Char_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll_Char.CheckedChanged
        Dim checkall As Integer
        If Chk_SelectAll_Char.Checked = True Then
            For checkall = 0 To Clb_CharFields.Items.Count - 1
                Clb_CharFields.SetItemChecked(checkall, True)
            Next
        Else
            For checkall = 0 To Clb_CharFields.Items.Count - 1
                Clb_CharFields.SetItemChecked(checkall, False)
            Next
        End If
    End Sub

    Private Sub Clb_Fields_MouseClick(sender As Object, e As MouseEventArgs) Handles Clb_Fields.MouseClick
        Try
            Dim selcount As Integer = 1
            Dim i As Integer
            For i = 0 To Clb_Fields.Items.Count - 1
                If Clb_Fields.GetItemChecked(i) = True Then
                    selcount = selcount + 1
                Else
                    selcount = selcount - 2
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Switching to numeric fields shows only Grp_NumericFld and rebuilds Clb_Fields from gCFNum.
    ''' Order is kept because each item is inserted at index i into a list that already holds i
    ''' items.
    ''' </summary>
    Private Sub Rb_NumericFld_Click(sender As Object, e As EventArgs) Handles Rb_NumericFld.Click
        Try
            Dim i As Integer

            If Rb_NumericFld.Checked = True Then
                Grp_NumericFld.Visible = True
                Grp_DateFld.Visible = False
                Grp_CharacterFld.Visible = False

                Clb_Fields.Items.Clear()

                For i = 0 To gCFNum.Count - 1
                    Clb_Fields.Items.Insert(i, gCFNum(i))
                Next
                ' Preselects the first field. If gCFNum is empty this throws
                ' ArgumentOutOfRangeException, which the Catch swallows, leaving the groups
                ' switched and the list empty.
                Clb_Fields.SetItemChecked(0, True)
            End If
        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Same flow as Rb_NumericFld_Click, using gCFDate and leaving only Grp_DateFld visible.
    ''' </summary>
    Private Sub Rb_DateFld_Click(sender As Object, e As EventArgs) Handles Rb_DateFld.Click
        Try
            Dim i As Integer
            If Rb_DateFld.Checked = True Then
                Grp_NumericFld.Visible = False
                Grp_DateFld.Visible = True
                Grp_CharacterFld.Visible = False

                Clb_Fields.Items.Clear()
                For i = 0 To gCFDate.Count - 1
                    Clb_Fields.Items.Insert(i, gCFDate(i))
                Next
                ' As in the numeric case, an empty gCFDate makes this throw after the list has
                ' already been cleared.
                Clb_Fields.SetItemChecked(0, True)
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Same flow again, using gCFStr and leaving only Grp_CharacterFld visible.
    ''' </summary>
    Private Sub Rb_CharFld_Click(sender As Object, e As EventArgs) Handles Rb_CharFld.Click
        Try
            Dim i As Integer
            If Rb_CharFld.Checked = True Then
                Grp_NumericFld.Visible = False
                Grp_DateFld.Visible = False
                Grp_CharacterFld.Visible = True

                Clb_Fields.Items.Clear()
                For i = 0 To gCFStr.Count - 1
                    Clb_Fields.Items.Insert(i, gCFStr(i))
                Next
                ' An empty gCFStr makes this throw after the list has already been cleared, and
                ' the Catch hides it.
                Clb_Fields.SetItemChecked(0, True)
            End If
        Catch ex As Exception
        End Try

    End Sub

End Class
