' Keeps the statistics option checkboxes of the validation form in step with their category
' "select all" boxes and group toggles, writes a fixed set of default option flags to the current
' user's registry, and fills the field list for each tab. A toggle's Click handler pushes its
' state down to every CheckBox in the containers it covers. Each option box, on both Click and
' CheckedChanged, then reruns a status check that sets its category's select-all box to true only
' when every box in that check is ticked. Setting Checked in code raises CheckedChanged but not
' Click, so this flow never loops back into the toggle handlers. Option Compare Text makes the
' tab-name comparisons below case-insensitive.
Option Compare Text

Imports Microsoft.Win32

Partial Public Class Frm_AnalysisStatistics_Validate
    Inherits System.Windows.Forms.Form

#Region " Validate :: DDay Buttons " 


    ''Check All Buuton 
    Private Sub cb_DDays_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_DDays.Click
        ' One reusable cast target for the loop below; it holds the last CheckBox touched and is
        ' not used after the loop.
        Dim newControl As System.Windows.Forms.CheckBox = Nothing
        ' The toggle's own state, already flipped by the click, decides whether every CheckBox in
        ' GroupBox2 is ticked or cleared.
        If cb_DDays.Checked = True Then

            ' Only direct children of GroupBox2 are visited, so a CheckBox nested inside another
            ' container within the group is left alone, and controls that are not CheckBoxes are
            ' skipped by the TypeOf test.
            For Each c As Object In GroupBox2.Controls

                If TypeOf c Is System.Windows.Forms.CheckBox Then
                    newControl = CType(c, System.Windows.Forms.CheckBox)
                    newControl.Checked = True
                End If
            Next
        Else
            For Each c As Object In GroupBox2.Controls

                If TypeOf c Is System.Windows.Forms.CheckBox Then
                    newControl = CType(c, System.Windows.Forms.CheckBox)
                    newControl.Checked = False
                End If
            Next
        End If
    End Sub

    ''Select All Button Validate Date Fields
    Private Sub cb_DSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_DSelectAll.Click
        ' Each changed child raises CheckedChanged, which reruns CheckDateStatus_SelectAll. While
        ' only some boxes are ticked, that check sets cb_DSelectAll back to false, and it becomes
        ' true again once the last listed box is ticked.
        Dim newControl As System.Windows.Forms.CheckBox = Nothing
        ' Covers four containers, DateField itself plus GroupBox1, GroupBox2 and GroupBox3, so it
        ' reaches the date options grouped in sub-boxes as well as those placed directly on the
        ' tab.
        If cb_DSelectAll.Checked = True Then
            For Each c As Object In DateField.Controls
                If TypeOf c Is System.Windows.Forms.CheckBox Then
                    newControl = CType(c, System.Windows.Forms.CheckBox)
                    newControl.Checked = True
                End If
            Next
            For Each c As Object In GroupBox1.Controls
                If TypeOf c Is System.Windows.Forms.CheckBox Then
                    newControl = CType(c, System.Windows.Forms.CheckBox)
                    newControl.Checked = True
                End If
            Next
            For Each c As Object In GroupBox2.Controls
                If TypeOf c Is System.Windows.Forms.CheckBox Then
                    newControl = CType(c, System.Windows.Forms.CheckBox)
                    newControl.Checked = True
                End If
            Next
            For Each c As Object In GroupBox3.Controls
                If TypeOf c Is System.Windows.Forms.CheckBox Then
                    newControl = CType(c, System.Windows.Forms.CheckBox)
                    newControl.Checked = True
                End If
            Next
        Else
            ' The clear branch walks the same four containers in the same order, so after it runs
            ' no CheckBox among their direct children stays ticked.
            For Each c As Object In DateField.Controls
                If TypeOf c Is System.Windows.Forms.CheckBox Then
                    newControl = CType(c, System.Windows.Forms.CheckBox)
                    newControl.Checked = False
                End If
            Next
            For Each c As Object In GroupBox1.Controls
                If TypeOf c Is System.Windows.Forms.CheckBox Then
                    newControl = CType(c, System.Windows.Forms.CheckBox)
                    newControl.Checked = False
                End If
            Next
            For Each c As Object In GroupBox2.Controls
                If TypeOf c Is System.Windows.Forms.CheckBox Then
                    newControl = CType(c, System.Windows.Forms.CheckBox)
                    newControl.Checked = False
                End If
            Next
            For Each c As Object In GroupBox3.Controls
                If TypeOf c Is System.Windows.Forms.CheckBox Then
                    newControl = CType(c, System.Windows.Forms.CheckBox)
                    newControl.Checked = False
                End If
            Next
        End If
    End Sub
#End Region

#Region " Validate :: Character Fields Buttons "

    ''' <summary>
    ''' Same pattern as cb_DDays_Click, applied to GroupBox4: its direct CheckBox children follow
    ''' the toggle's new state and other controls are ignored.
    ''' </summary>
    Private Sub cb_CStartingWith_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_CStartingWith.Click
        Dim newControl As System.Windows.Forms.CheckBox = Nothing
        If cb_CStartingWith.Checked = True Then

            For Each c As Object In GroupBox4.Controls

                If TypeOf c Is System.Windows.Forms.CheckBox Then
                    newControl = CType(c, System.Windows.Forms.CheckBox)
                    newControl.Checked = True
                End If
            Next
        Else
            For Each c As Object In GroupBox4.Controls

                If TypeOf c Is System.Windows.Forms.CheckBox Then
                    newControl = CType(c, System.Windows.Forms.CheckBox)
                    newControl.Checked = False
                End If
            Next
        End If
    End Sub

    ''Select All for Character Fields Validate Category
    Private Sub cb_CSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_CSelectAll.Click
        ' Ticks or clears the CheckBoxes placed directly on the CharacterField tab and those in
        ' GroupBox4, which CheckCharStatus_SelectAll then sees through CheckedChanged.
        Dim newControl As System.Windows.Forms.CheckBox = Nothing
        ' Both branches visit CharacterField first and then GroupBox4. Only the final state of
        ' each box matters, so swapping that order would not change the result.
        If cb_CSelectAll.Checked = True Then
            For Each c As Object In CharacterField.Controls
                If TypeOf c Is System.Windows.Forms.CheckBox Then
                    newControl = CType(c, System.Windows.Forms.CheckBox)
                    newControl.Checked = True
                End If
            Next
            For Each c As Object In GroupBox4.Controls
                If TypeOf c Is System.Windows.Forms.CheckBox Then
                    newControl = CType(c, System.Windows.Forms.CheckBox)
                    newControl.Checked = True
                End If
            Next
        Else
            For Each c As Object In CharacterField.Controls
                If TypeOf c Is System.Windows.Forms.CheckBox Then
                    newControl = CType(c, System.Windows.Forms.CheckBox)
                    newControl.Checked = False
                End If
            Next
            For Each c As Object In GroupBox4.Controls
                If TypeOf c Is System.Windows.Forms.CheckBox Then
                    newControl = CType(c, System.Windows.Forms.CheckBox)
                    newControl.Checked = False
                End If
            Next
        End If
    End Sub

#End Region


#Region "Validate :: Numeric Fields "
    ''' <summary>
    ''' A user click on any of the 15 numeric option boxes lands here. CheckedChanged is handled as
    ''' well further down, so one click runs the status check twice with the same outcome.
    ''' </summary>
    Private Sub cb_NVariance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_NTotalRows.Click,
                                                                        cb_NAveragePositive.Click,
                                                                        cb_NNumberNegetive.Click,
                                                                        cb_NSumNegetive.Click,
                                                                        cb_NAverageNegetive.Click,
                                                                        cb_NNetvalue.Click,
                                                                        cb_NAbsolute.Click,
                                                                        cb_NMaxValue.Click,
                                                                        cb_NMinValue.Click,
                                                                        cb_NNumberPositive.Click,
                                                                        cb_NNumberZeroValue.Click,
                                                                        cb_NRange.Click,
                                                                        cb_NVariance.Click,
                                                                        cb_NNullValues.Click,
                                                                        cb_NSum.Click
        CheckNumStatus_SelectAll()
    End Sub
    ''' <summary>
    ''' The select-all box reflects the whole set: it is true only when all 15 listed boxes are
    ''' ticked, and any single cleared box makes it false.
    ''' </summary>
    Private Sub CheckNumStatus_SelectAll()
        ' And, unlike AndAlso, evaluates every operand, which has no effect here because reading
        ' Checked has no side effects. A new numeric option must be added both to this condition
        ' and to both Handles lists, or it will not affect cb_NSelectAll.
        If cb_NAbsolute.Checked = True And cb_NAverageNegetive.Checked = True And
                cb_NAveragePositive.Checked = True And cb_NMaxValue.Checked = True And
                cb_NMinValue.Checked = True And cb_NNetvalue.Checked = True And
                cb_NNullValues.Checked = True And cb_NNumberNegetive.Checked = True And
                cb_NNumberPositive.Checked = True And cb_NNumberZeroValue.Checked = True And
                cb_NRange.Checked = True And cb_NSum.Checked = True And
                cb_NSumNegetive.Checked = True And cb_NTotalRows.Checked = True And
                cb_NVariance.Checked = True Then

            cb_NSelectAll.Checked = True
        Else
            cb_NSelectAll.Checked = False
        End If
    End Sub
#End Region

#Region " Validate :: Date Fields Category "
    ''' <summary>
    ''' Gathers clicks from the 23 date option boxes: seven weekday boxes, twelve month boxes and
    ''' four others. cb_DDays and cb_DSelectAll are not in this list.
    ''' </summary>
    Private Sub cb_DNoRecords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_DMonday.Click,
        cb_DEarliestDate.Click,
        cb_DLatestDate.Click, cb_DNoRecords.Click, cb_DNullValues.Click, cb_DSunday.Click,
        cb_dSaturday.Click, cb_DWednesday.Click, cb_DTuesday.Click, cb_DThursday.Click,
        cb_DPMar.Click, cb_DPMay.Click, cb_DPJune.Click, cb_DPJuly.Click, cb_DPJan.Click,
        cb_DPNov.Click, cb_DPOct.Click, cb_DPSep.Click, cb_DPAug.Click, cb_DPApr.Click,
        cb_DPFeb.Click, cb_DPDec.Click, cb_DFriday.Click
        CheckDateStatus_SelectAll()
    End Sub
    ''' <summary>
    ''' For example, with 22 of the 23 boxes ticked and cb_DFriday cleared, the condition fails and
    ''' cb_DSelectAll is set to false. Ticking cb_DFriday raises CheckedChanged, the condition
    ''' holds, and cb_DSelectAll becomes true.
    ''' </summary>
    Private Sub CheckDateStatus_SelectAll()
        If cb_DWednesday.Checked = True And cb_DTuesday.Checked = True And
                    cb_DThursday.Checked = True And cb_DSunday.Checked = True And
                    cb_dSaturday.Checked = True And cb_DPSep.Checked = True And
                    cb_DPOct.Checked = True And
                    cb_DPNov.Checked = True And cb_DPMay.Checked = True And
                    cb_DPMar.Checked = True And cb_DPJune.Checked = True And
                    cb_DPJuly.Checked = True And cb_DPJan.Checked = True And
                    cb_DPFeb.Checked = True And cb_DPDec.Checked = True And
                    cb_DPAug.Checked = True And cb_DPApr.Checked = True And
                    cb_DNullValues.Checked = True And cb_DNoRecords.Checked = True And
                    cb_DMonday.Checked = True And cb_DLatestDate.Checked = True And
                    cb_DFriday.Checked = True And cb_DEarliestDate.Checked = True Then

            cb_DSelectAll.Checked = True
        Else
            cb_DSelectAll.Checked = False
        End If
    End Sub
#End Region

#Region " Validate :: Character Fields Category "

    ''' <summary>
    ''' Gathers clicks from the 30 character option boxes: the 26 A to Z boxes plus the
    ''' starting-value, ending-value, null-value and row-count boxes. cb_CStartingWith is not among
    ''' them.
    ''' </summary>
    Private Sub cb_CNoOfRows_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_CStartI.Click,
                                                                                                            cb_CStatingValue.Click,
                                                                                                            cb_CStartZ.Click,
                                                                                                            cb_CStartY.Click,
                                                                                                            cb_CStartX.Click,
                                                                                                            cb_CStartW.Click,
                                                                                                            cb_CStartV.Click,
                                                                                                            cb_CStartU.Click,
                                                                                                            cb_CStartT.Click,
                                                                                                            cb_CStartS.Click,
                                                                                                            cb_CStartR.Click,
                                                                                                            cb_CStartQ.Click,
                                                                                                            cb_CStartP.Click,
                                                                                                            cb_CStartO.Click,
                                                                                                            cb_CStartN.Click,
                                                                                                            cb_CStartM.Click,
                                                                                                            cb_CStartL.Click,
                                                                                                            cb_CStartK.Click,
                                                                                                            cb_CStartJ.Click,
                                                                                                            cb_CStartH.Click,
                                                                                                            cb_CStartG.Click,
                                                                                                            cb_CStartF.Click,
                                                                                                            cb_CStartE.Click,
                                                                                                            cb_CStartD.Click,
                                                                                                            cb_CStartC.Click,
                                                                                                            cb_CStartB.Click,
                                                                                                            cb_CStartA.Click,
                                                                                                            cb_CNullValues.Click,
                                                                                                            cb_CNoOfRows.Click,
                                                                                                            cb_CEndingValue.Click
        CheckCharStatus_SelectAll()
    End Sub
    ''' <summary>
    ''' cb_CSelectAll is ticked only when all 30 listed boxes are ticked. The condition and the two
    ''' Handles lists must name the same boxes, or some changes will go unseen.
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

            cb_CSelectAll.Checked = True
        Else
            cb_CSelectAll.Checked = False
        End If
    End Sub
#End Region


#Region " Numeric Fields "
    ''' <summary>
    ''' Catches changes made in code, such as the ones cb_NSelectAll or LoadDefaultOptions might
    ''' make, as well as user clicks, so cb_NSelectAll stays correct however a numeric box changes.
    ''' </summary>
    Private Sub cb_NAveragePositive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_NAveragePositive.CheckedChanged,
                                                                        cb_NAbsolute.CheckedChanged,
                                                                        cb_NNumberNegetive.CheckedChanged,
                                                                        cb_NSumNegetive.CheckedChanged,
                                                                        cb_NAverageNegetive.CheckedChanged,
                                                                        cb_NNetvalue.CheckedChanged,
                                                                        cb_NMaxValue.CheckedChanged,
                                                                        cb_NMinValue.CheckedChanged,
                                                                        cb_NNumberPositive.CheckedChanged,
                                                                        cb_NNumberZeroValue.CheckedChanged,
                                                                        cb_NRange.CheckedChanged,
                                                                        cb_NVariance.CheckedChanged,
                                                                        cb_NNullValues.CheckedChanged,
                                                                        cb_NTotalRows.CheckedChanged,
                                                                        cb_NSum.CheckedChanged
        CheckNumStatus_SelectAll()
    End Sub

#End Region

#Region " Date Fields "
    ''' <summary>
    ''' CheckedChanged counterpart of the date Click handler. It is what updates cb_DSelectAll while
    ''' cb_DSelectAll_Click and cb_DDays_Click change boxes in code.
    ''' </summary>
    Private Sub cb_DNoRecords_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_DMonday.CheckedChanged,
            cb_DEarliestDate.CheckedChanged,
            cb_DLatestDate.CheckedChanged, cb_DNoRecords.CheckedChanged, cb_DNullValues.CheckedChanged, cb_DSunday.CheckedChanged,
            cb_dSaturday.CheckedChanged, cb_DWednesday.CheckedChanged, cb_DTuesday.CheckedChanged, cb_DThursday.CheckedChanged,
            cb_DPMar.CheckedChanged, cb_DPMay.CheckedChanged, cb_DPJune.CheckedChanged, cb_DPJuly.CheckedChanged, cb_DPJan.CheckedChanged,
            cb_DPNov.CheckedChanged, cb_DPOct.CheckedChanged, cb_DPSep.CheckedChanged, cb_DPAug.CheckedChanged, cb_DPApr.CheckedChanged,
            cb_DPFeb.CheckedChanged, cb_DPDec.CheckedChanged, cb_DFriday.CheckedChanged
        CheckDateStatus_SelectAll()
    End Sub
#End Region

#Region " Character Fields "
    ''' <summary>
    ''' CheckedChanged counterpart of the character Click handler. It keeps cb_CSelectAll current
    ''' while cb_CSelectAll_Click and cb_CStartingWith_Click tick or clear boxes in code.
    ''' </summary>
    Private Sub cb_CNoOfRows_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_CStartI.CheckedChanged,
                                                                                                            cb_CStatingValue.CheckedChanged,
                                                                                                            cb_CStartZ.CheckedChanged,
                                                                                                            cb_CStartY.CheckedChanged,
                                                                                                            cb_CStartX.CheckedChanged,
                                                                                                            cb_CStartW.CheckedChanged,
                                                                                                            cb_CStartV.CheckedChanged,
                                                                                                            cb_CStartU.CheckedChanged,
                                                                                                            cb_CStartT.CheckedChanged,
                                                                                                            cb_CStartS.CheckedChanged,
                                                                                                            cb_CStartR.CheckedChanged,
                                                                                                            cb_CStartQ.CheckedChanged,
                                                                                                            cb_CStartP.CheckedChanged,
                                                                                                            cb_CStartO.CheckedChanged,
                                                                                                            cb_CStartN.CheckedChanged,
                                                                                                            cb_CStartM.CheckedChanged,
                                                                                                            cb_CStartL.CheckedChanged,
                                                                                                            cb_CStartK.CheckedChanged,
                                                                                                            cb_CStartJ.CheckedChanged,
                                                                                                            cb_CStartH.CheckedChanged,
                                                                                                            cb_CStartG.CheckedChanged,
                                                                                                            cb_CStartF.CheckedChanged,
                                                                                                            cb_CStartE.CheckedChanged,
                                                                                                            cb_CStartD.CheckedChanged,
                                                                                                            cb_CStartC.CheckedChanged,
                                                                                                            cb_CStartB.CheckedChanged,
                                                                                                            cb_CStartA.CheckedChanged,
                                                                                                            cb_CNullValues.CheckedChanged,
                                                                                                            cb_CNoOfRows.CheckedChanged,
                                                                                                            cb_CEndingValue.CheckedChanged
        CheckCharStatus_SelectAll()
    End Sub
#End Region

    ''This Button Does load a default list of options for the user
    Private Sub Btn_LoadDefaultSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_LoadDefaultSettings.Click
        ' Every failure inside this block is swallowed. If the subkey cannot be opened, OpenSubKey
        ' returns Nothing and the first SetValue throws, so nothing is written, yet
        ' LoadDefaultOptions still runs afterwards.
        Try
            ' VB string literals do not treat a backslash as an escape, so the "\\" here stays as
            ' two characters in the path that is passed on.
            Const RegistryKeyName As String = "MicrosoftWave3XL\\JavaVM"
            Dim rkADF As RegistryKey

            ' Opens the existing subkey under HKEY_CURRENT_USER\Software with write access (True).
            ' OpenSubKey does not create a missing key.
            rkADF = Registry.CurrentUser.OpenSubKey("Software\\" & RegistryKeyName, True)

            ' Each option flag is stored as the string "1" or "0", not as a number, so whatever
            ' reads these values must compare strings. There are fifteen numeric flags, matching
            ' the fifteen numeric option boxes.
            rkADF.SetValue("gReNAvgPos", "1")
            rkADF.SetValue("gReNAvgNeg", "1")
            rkADF.SetValue("gReNSumNeg", "1")
            rkADF.SetValue("gReNNegNo", "0")
            rkADF.SetValue("gReNPosNo", "0")
            rkADF.SetValue("gReNZeroNo", "0")
            rkADF.SetValue("gReNNUllNo", "1")
            rkADF.SetValue("gReNSumAll", "1")
            rkADF.SetValue("gReNTot", "0")
            rkADF.SetValue("gReNMinVal", "1")
            rkADF.SetValue("gReNMaxVal", "1")
            rkADF.SetValue("gReNAbs", "0")
            rkADF.SetValue("gReNNetVal", "0")
            rkADF.SetValue("gReNRange", "0")
            rkADF.SetValue("gReNVari", "0")

            ' Twelve numbered gReDPM flags followed by seven numbered gReDPW flags. Here only the
            ' fourth and tenth gReDPM flags and the first five gReDPW flags are set to "1".
            rkADF.SetValue("gReDPM1", "0")
            rkADF.SetValue("gReDPM2", "0")
            rkADF.SetValue("gReDPM3", "0")
            rkADF.SetValue("gReDPM4", "1")
            rkADF.SetValue("gReDPM5", "0")
            rkADF.SetValue("gReDPM6", "0")
            rkADF.SetValue("gReDPM7", "0")
            rkADF.SetValue("gReDPM8", "0")
            rkADF.SetValue("gReDPM9", "0")
            rkADF.SetValue("gReDPM10", "1")
            rkADF.SetValue("gReDPM11", "0")
            rkADF.SetValue("gReDPM12", "0")

            ' Four more date flags, all set to "1".
            rkADF.SetValue("gReDTot", "1")
            rkADF.SetValue("gReDNlNo", "1")
            rkADF.SetValue("gReDLatD", "1")
            rkADF.SetValue("gReDEarD", "1")
            rkADF.SetValue("gReDPW1", "1")
            rkADF.SetValue("gReDPW2", "1")
            rkADF.SetValue("gReDPW3", "1")
            rkADF.SetValue("gReDPW4", "1")
            rkADF.SetValue("gReDPW5", "1")
            rkADF.SetValue("gReDPW6", "0")
            rkADF.SetValue("gReDPW7", "0")

            ' Four character flags set to "1", then the 26 gReCStart flags, A to Z, all set to
            ' "0".
            rkADF.SetValue("gReCTot", "1")
            rkADF.SetValue("gReCSVal", "1")
            rkADF.SetValue("gReCEVal", "1")
            rkADF.SetValue("gReCNUllNo", "1")
            rkADF.SetValue("gReCStartA", "0")
            rkADF.SetValue("gReCStartB", "0")
            rkADF.SetValue("gReCStartC", "0")
            rkADF.SetValue("gReCStartD", "0")
            rkADF.SetValue("gReCStartE", "0")
            rkADF.SetValue("gReCStartF", "0")
            rkADF.SetValue("gReCStartG", "0")
            rkADF.SetValue("gReCStartH", "0")
            rkADF.SetValue("gReCStartI", "0")
            rkADF.SetValue("gReCStartJ", "0")
            rkADF.SetValue("gReCStartK", "0")
            rkADF.SetValue("gReCStartL", "0")

            rkADF.SetValue("gReCStartM", "0")
            rkADF.SetValue("gReCStartN", "0")
            rkADF.SetValue("gReCStartO", "0")
            rkADF.SetValue("gReCStartP", "0")
            rkADF.SetValue("gReCStartQ", "0")
            rkADF.SetValue("gReCStartR", "0")
            rkADF.SetValue("gReCStartS", "0")
            rkADF.SetValue("gReCStartT", "0")
            rkADF.SetValue("gReCStartU", "0")
            rkADF.SetValue("gReCStartV", "0")
            rkADF.SetValue("gReCStartW", "0")
            rkADF.SetValue("gReCStartX", "0")
            rkADF.SetValue("gReCStartY", "0")
            rkADF.SetValue("gReCStartZ", "0")
            ' The key is closed only on the success path. An exception partway through skips this
            ' line, and the values already written are kept.
            rkADF.Close()

        Catch ex As Exception

        End Try
        ' Placed after the Try block so it runs whether or not the registry writes succeeded.
        LoadDefaultOptions()
    End Sub

    ''' <summary>
    ''' Help is shown only when Server_Connection.Svr_sCAAT_Active is False. Otherwise a click does
    ''' nothing.
    ''' </summary>
    Private Sub HelpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        If Server_Connection.Svr_sCAAT_Active = False Then
            ' The BI state is tested first, so if both it and the TS state are true, the BI help
            ' file wins. Only the TS file uses a different topic page.
            If GlobalVariable1.eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_BI, HelpNavigator.Topic, "FieldStatistics.html")
            ElseIf GlobalVariable1.eCAAT_TS_SelectState = True Then
                Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_TS, HelpNavigator.Topic, "ColumnStatistics.html")
            Else
                Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "FieldStatistics.html")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to Click, so only a user click on Chk_SelectAll
    ''' pushes its state to every item in Clb_Fields. With an empty list the loops do not run.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll.Click
        Dim i As Integer
        If Chk_SelectAll.Checked = True Then
            For i = 0 To Clb_Fields.Items.Count - 1
                Clb_Fields.SetItemChecked(i, True)
            Next
        Else
            For i = 0 To Clb_Fields.Items.Count - 1
                Clb_Fields.SetItemChecked(i, False)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Recomputes Chk_SelectAll after a mouse click on the list by checking whether every item is
    ''' ticked. Any exception is swallowed and leaves Chk_SelectAll unchanged.
    ''' </summary>
    Private Sub Clb_Fields_MouseClick(sender As Object, e As MouseEventArgs) Handles Clb_Fields.MouseClick
        Try
            Dim i As Integer
            ' j starts at 1 and rises by one per ticked item. At the first unticked item it drops
            ' by 2 and the loop stops, so it can equal Count + 1 only when every item is ticked.
            Dim j As Integer = 1
            For i = 0 To Clb_Fields.Items.Count - 1
                If Clb_Fields.GetItemChecked(i) Then
                    j = j + 1
                Else
                    ' For example, with 4 items and the third unticked: j goes 1 to 2 to 3, then 3
                    ' - 2 = 1, which is not 5, so Chk_SelectAll is cleared. With all 4 ticked, j
                    ' ends at 5 and Chk_SelectAll is ticked.
                    j = j - 2
                    Exit For
                End If
            Next
            ' With an empty list the loop never runs, j stays 1, which equals 0 + 1, so
            ' Chk_SelectAll is ticked.
            If j = Clb_Fields.Items.Count + 1 Then Chk_SelectAll.Checked = True Else Chk_SelectAll.Checked = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the shared field list for whichever tab is now shown, drawing the field names from
    ''' the matching global collection.
    ''' </summary>
    Private Sub TabStatistics_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabStatistics.SelectedIndexChanged
        ' Tab names are compared as text. Under Option Compare Text this ignores case, and a tab
        ' whose name matches none of the three leaves Clb_Fields as it was.
        If TabStatistics.SelectedTab.Name = "NumericField" Then
            ' Clearing first drops any ticks the user made on another tab. Every field is then
            ' inserted ticked, so switching tabs always resets the list to fully selected.
            Clb_Fields.Items.Clear()
            ' Insert at index j followed by SetItemChecked(j) keeps the list in the same order as
            ' gCFNum. An empty collection leaves the list empty.
            For j As Integer = 0 To GlobalVariable1.gCFNum.Count - 1
                Clb_Fields.Items.Insert(j, GlobalVariable1.gCFNum(j))
                Clb_Fields.SetItemChecked(j, True)
            Next
        ElseIf TabStatistics.SelectedTab.Name = "DateField" Then
            Clb_Fields.Items.Clear()
            For j As Integer = 0 To GlobalVariable1.gCFDate.Count - 1
                Clb_Fields.Items.Insert(j, GlobalVariable1.gCFDate(j))
                Clb_Fields.SetItemChecked(j, True)
            Next
        ElseIf TabStatistics.SelectedTab.Name = "CharacterField" Then
            Clb_Fields.Items.Clear()
            For j As Integer = 0 To GlobalVariable1.gCFStr.Count - 1
                Clb_Fields.Items.Insert(j, GlobalVariable1.gCFStr(j))
                Clb_Fields.SetItemChecked(j, True)
            Next

        End If
    End Sub

    ''' <summary>
    ''' Opens the tip form modally. The Using block disposes it once the dialog closes, so each
    ''' click creates a new instance.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using objfrm As New Frm_TipOftheDay
            objfrm.ShowDialog()
        End Using
    End Sub

End Class
