' Event handlers for a statistics-options dialog where the user checks fields in a list and ticks
' numeric, date and character statistic options, then either runs the analysis or saves the ticks
' for later runs. The OK handler copies the checked field items into a shared global collection
' and the captions of ticked option boxes into three more, stores the active tab index in
' Field_statistics_SelIndex, then opens FrmAnalysisStatistics modally and closes this form once
' that returns. The three Set handlers write a "1" or "0" string per option box into one per-user
' registry key under HKEY_CURRENT_USER\Software, one handler per option group; they only write.
' The remaining handlers are bulk toggles that tick or clear a group of option boxes together.
Imports Microsoft.Win32
Imports SolroTix.AccessMDBWrapper_Eng
Imports WINCER_PF
Imports System.Runtime.InteropServices
Imports System.Net.Mail
Imports WINCER_Tab.CustomTabControl
Imports System.Data.OleDb
Partial Public Class Frm_AnalysisStatistics_Validate
    Inherits Form
#Region "DataTables,Variables &Declaration"
    ''' <summary>
    ''' Builds all selections first, then hands off to FrmAnalysisStatistics. Everything sits inside
    ''' one outer Try with an empty Catch, so an exception from any statement here ends the handler
    ''' with no message, and Me.Close is skipped, leaving this form open.
    ''' </summary>
    Private Sub btn_Ok_Click(sender As Object, e As EventArgs) Handles btn_Ok.Click
        Call EmptyGlobalVariables()
        Dim i As Integer
        Try
            ' All four collections are emptied before refilling so that a second click on OK does
            ' not append to the first click's selections; if the empty-field check below exits,
            ' they stay empty rather than holding the previous run's choices.
            gCFSelStatsFlds.Clear()
            gCFSelStatsOptionCharacter.Clear()
            gCFSelStatsOptionDate.Clear()
            gCFSelStatsOptionNumeric.Clear()
            ' Checked items are added in list index order, whatever order they were ticked in:
            ' with items 0, 2 and 5 checked, the collection holds item 0, then 2, then 5. The item
            ' object from Items is stored as it is.
            For i = 0 To Clb_Fields.Items.Count - 1 'adding selected fields to collection
                If Clb_Fields.GetItemChecked(i) = True Then
                    gCFSelStatsFlds.Add(Clb_Fields.Items(i))
                End If

            Next

            ' Only the field selection is required. With no field checked the handler returns here
            ' with the option collections already empty, and this form stays open for another try.
            ' Having no option ticked on any tab is not rejected.
            If gCFSelStatsFlds.Count = 0 Then
                MessageBox.Show("Select the fields to find statistics", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            'adding selected numeric options to collection
            Try
                ' Each ticked box contributes its Text, so the caption set in the designer is the
                ' value that lands in the collection, and changing a caption changes what is
                ' stored. Order follows these lines, not the tab layout. These 15 boxes are the
                ' same 15 saved by btn_SetNumeric_Click. Each of the three option blocks has its
                ' own empty Catch, so a failure partway leaves that collection partly filled and
                ' execution moves on to the next block.
                If cb_NAbsolute.Checked = True Then gCFSelStatsOptionNumeric.Add(cb_NAbsolute.Text.ToString)
                If cb_NAverageNegetive.Checked = True Then gCFSelStatsOptionNumeric.Add(cb_NAverageNegetive.Text.ToString)
                If cb_NAveragePositive.Checked = True Then gCFSelStatsOptionNumeric.Add(cb_NAveragePositive.Text.ToString)
                If cb_NMaxValue.Checked = True Then gCFSelStatsOptionNumeric.Add(cb_NMaxValue.Text.ToString)
                If cb_NMinValue.Checked = True Then gCFSelStatsOptionNumeric.Add(cb_NMinValue.Text.ToString)
                If cb_NNetvalue.Checked = True Then gCFSelStatsOptionNumeric.Add(cb_NNetvalue.Text.ToString)
                If cb_NNullValues.Checked = True Then gCFSelStatsOptionNumeric.Add(cb_NNullValues.Text.ToString)
                If cb_NNumberNegetive.Checked = True Then gCFSelStatsOptionNumeric.Add(cb_NNumberNegetive.Text.ToString)
                If cb_NNumberPositive.Checked = True Then gCFSelStatsOptionNumeric.Add(cb_NNumberPositive.Text.ToString)
                If cb_NNumberZeroValue.Checked = True Then gCFSelStatsOptionNumeric.Add(cb_NNumberZeroValue.Text.ToString)
                If cb_NRange.Checked = True Then gCFSelStatsOptionNumeric.Add(cb_NRange.Text.ToString)
                If cb_NSum.Checked = True Then gCFSelStatsOptionNumeric.Add(cb_NSum.Text.ToString)
                If cb_NSumNegetive.Checked = True Then gCFSelStatsOptionNumeric.Add(cb_NSumNegetive.Text.ToString)
                If cb_NTotalRows.Checked = True Then gCFSelStatsOptionNumeric.Add(cb_NTotalRows.Text.ToString)
                If cb_NVariance.Checked = True Then gCFSelStatsOptionNumeric.Add(cb_NVariance.Text.ToString)
            Catch ex As Exception

            End Try
            'adding selected Date options to collection
            Try
                ' Repeats the clear done at the top of the handler, so the date collection holds
                ' only what this block adds.
                gCFSelStatsOptionDate.Clear()
                ' Additions follow the order of these lines, not calendar order. With January and
                ' March ticked, the list holds March's caption before January's, because cb_DPMar
                ' is tested before cb_DPJan. These 23 boxes are the same 23 written by
                ' btn_SetDate_Click.
                If cb_DNoRecords.Checked = True Then gCFSelStatsOptionDate.Add(cb_DNoRecords.Text.ToString)
                If cb_DPMar.Checked = True Then gCFSelStatsOptionDate.Add(cb_DPMar.Text.ToString)
                If cb_DPFeb.Checked = True Then gCFSelStatsOptionDate.Add(cb_DPFeb.Text.ToString)
                If cb_DPJan.Checked = True Then gCFSelStatsOptionDate.Add(cb_DPJan.Text.ToString)
                If cb_DPDec.Checked = True Then gCFSelStatsOptionDate.Add(cb_DPDec.Text.ToString)
                If cb_DPNov.Checked = True Then gCFSelStatsOptionDate.Add(cb_DPNov.Text.ToString)
                If cb_DPOct.Checked = True Then gCFSelStatsOptionDate.Add(cb_DPOct.Text.ToString)
                If cb_DPSep.Checked = True Then gCFSelStatsOptionDate.Add(cb_DPSep.Text.ToString)
                If cb_DPApr.Checked = True Then gCFSelStatsOptionDate.Add(cb_DPApr.Text.ToString)
                If cb_DPMay.Checked = True Then gCFSelStatsOptionDate.Add(cb_DPMay.Text.ToString)
                If cb_DLatestDate.Checked = True Then gCFSelStatsOptionDate.Add(cb_DLatestDate.Text.ToString)
                If cb_DNullValues.Checked = True Then gCFSelStatsOptionDate.Add(cb_DNullValues.Text.ToString)
                If cb_DPJune.Checked = True Then gCFSelStatsOptionDate.Add(cb_DPJune.Text.ToString)
                If cb_DPJuly.Checked = True Then gCFSelStatsOptionDate.Add(cb_DPJuly.Text.ToString)
                If cb_DPAug.Checked = True Then gCFSelStatsOptionDate.Add(cb_DPAug.Text.ToString)
                If cb_DTuesday.Checked = True Then gCFSelStatsOptionDate.Add(cb_DTuesday.Text.ToString)
                If cb_DThursday.Checked = True Then gCFSelStatsOptionDate.Add(cb_DThursday.Text.ToString)
                If cb_DWednesday.Checked = True Then gCFSelStatsOptionDate.Add(cb_DWednesday.Text.ToString)
                If cb_DMonday.Checked = True Then gCFSelStatsOptionDate.Add(cb_DMonday.Text.ToString)
                If cb_DSunday.Checked = True Then gCFSelStatsOptionDate.Add(cb_DSunday.Text.ToString)
                If cb_dSaturday.Checked = True Then gCFSelStatsOptionDate.Add(cb_dSaturday.Text.ToString)
                If cb_DFriday.Checked = True Then gCFSelStatsOptionDate.Add(cb_DFriday.Text.ToString)
                If cb_DEarliestDate.Checked = True Then gCFSelStatsOptionDate.Add(cb_DEarliestDate.Text.ToString)
            Catch ex As Exception

            End Try

            'adding selected character options to collection
            Try
                gCFSelStatsOptionCharacter.Clear()
                ' Same pattern for the 30 character options: 26 starting-letter boxes plus row
                ' count, null values, starting value and ending value. Letters are added in the
                ' order of these lines, so ticking A and L yields L's caption before A's. These 30
                ' boxes match the 30 values written by btn_SetCharacter_Click.
                If cb_CStartL.Checked = True Then gCFSelStatsOptionCharacter.Add(cb_CStartL.Text.ToString)
                If cb_CStartQ.Checked = True Then gCFSelStatsOptionCharacter.Add(cb_CStartQ.Text.ToString)
                If cb_CStartR.Checked = True Then gCFSelStatsOptionCharacter.Add(cb_CStartR.Text.ToString)
                If cb_CStartS.Checked = True Then gCFSelStatsOptionCharacter.Add(cb_CStartS.Text.ToString)
                If cb_CStartM.Checked = True Then gCFSelStatsOptionCharacter.Add(cb_CStartM.Text.ToString)
                If cb_CStartO.Checked = True Then gCFSelStatsOptionCharacter.Add(cb_CStartO.Text.ToString)
                If cb_CStartP.Checked = True Then gCFSelStatsOptionCharacter.Add(cb_CStartP.Text.ToString)
                If cb_CStartN.Checked = True Then gCFSelStatsOptionCharacter.Add(cb_CStartN.Text.ToString)
                If cb_CStartI.Checked = True Then gCFSelStatsOptionCharacter.Add(cb_CStartI.Text.ToString)
                If cb_CNullValues.Checked = True Then gCFSelStatsOptionCharacter.Add(cb_CNullValues.Text.ToString)
                If cb_CStatingValue.Checked = True Then gCFSelStatsOptionCharacter.Add(cb_CStatingValue.Text.ToString)
                If cb_CNoOfRows.Checked = True Then gCFSelStatsOptionCharacter.Add(cb_CNoOfRows.Text.ToString)
                If cb_CStartH.Checked = True Then gCFSelStatsOptionCharacter.Add(cb_CStartH.Text.ToString)
                If cb_CStartG.Checked = True Then gCFSelStatsOptionCharacter.Add(cb_CStartG.Text.ToString)
                If cb_CStartF.Checked = True Then gCFSelStatsOptionCharacter.Add(cb_CStartF.Text.ToString)
                If cb_CStartE.Checked = True Then gCFSelStatsOptionCharacter.Add(cb_CStartE.Text.ToString)
                If cb_CEndingValue.Checked = True Then gCFSelStatsOptionCharacter.Add(cb_CEndingValue.Text.ToString)
                If cb_CStartA.Checked = True Then gCFSelStatsOptionCharacter.Add(cb_CStartA.Text.ToString)
                If cb_CStartK.Checked = True Then gCFSelStatsOptionCharacter.Add(cb_CStartK.Text.ToString)
                If cb_CStartJ.Checked = True Then gCFSelStatsOptionCharacter.Add(cb_CStartJ.Text.ToString)
                If cb_CStartB.Checked = True Then gCFSelStatsOptionCharacter.Add(cb_CStartB.Text.ToString)
                If cb_CStartC.Checked = True Then gCFSelStatsOptionCharacter.Add(cb_CStartC.Text.ToString)
                If cb_CStartD.Checked = True Then gCFSelStatsOptionCharacter.Add(cb_CStartD.Text.ToString)
                If cb_CStartU.Checked = True Then gCFSelStatsOptionCharacter.Add(cb_CStartU.Text.ToString)
                If cb_CStartW.Checked = True Then gCFSelStatsOptionCharacter.Add(cb_CStartW.Text.ToString)
                If cb_CStartX.Checked = True Then gCFSelStatsOptionCharacter.Add(cb_CStartX.Text.ToString)
                If cb_CStartV.Checked = True Then gCFSelStatsOptionCharacter.Add(cb_CStartV.Text.ToString)
                If cb_CStartY.Checked = True Then gCFSelStatsOptionCharacter.Add(cb_CStartY.Text.ToString)
                If cb_CStartZ.Checked = True Then gCFSelStatsOptionCharacter.Add(cb_CStartZ.Text.ToString)
                If cb_CStartT.Checked = True Then gCFSelStatsOptionCharacter.Add(cb_CStartT.Text.ToString)
            Catch ex As Exception

            End Try
            ' Records which tab of TabStatistics is active as a plain index in a shared variable.
            ' The number depends on tab page order, so reordering the pages changes which index
            ' each tab produces.
            Field_statistics_SelIndex = TabStatistics.SelectedIndex

            ' Opened modally only after every collection and the tab index are set, so the
            ' analysis form sees this run's choices from the moment it loads. Using disposes it as
            ' soon as ShowDialog returns, whatever its DialogResult.
            Using FrmAnalysisStatistics As New FrmAnalysisStatistics
                FrmAnalysisStatistics.ShowDialog()
            End Using
            ' Reached only after the analysis dialog has closed, and runs however that dialog
            ' ended.
            Me.Close()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Master box for the 26 starting-letter boxes. Ticking it ticks all 26, and unticking it
    ''' clears all 26, including letters the user ticked one by one. The four general character
    ''' boxes (row count, null values, starting value, ending value) are left as they are. Because
    ''' this handles CheckedChanged rather than Click, it also runs when code changes
    ''' cb_CStartingWith.Checked.
    ''' </summary>
    Private Sub cb_CStartingWith_CheckedChanged(sender As Object, e As EventArgs) Handles cb_CStartingWith.CheckedChanged
        If cb_CStartingWith.Checked = True Then
            cb_CStartL.Checked = True
            cb_CStartQ.Checked = True
            cb_CStartR.Checked = True
            cb_CStartS.Checked = True
            cb_CStartM.Checked = True
            cb_CStartO.Checked = True
            cb_CStartP.Checked = True
            cb_CStartN.Checked = True
            cb_CStartI.Checked = True
            cb_CStartH.Checked = True
            cb_CStartG.Checked = True
            cb_CStartF.Checked = True
            cb_CStartE.Checked = True
            cb_CStartA.Checked = True
            cb_CStartK.Checked = True
            cb_CStartJ.Checked = True
            cb_CStartB.Checked = True
            cb_CStartC.Checked = True
            cb_CStartD.Checked = True
            cb_CStartU.Checked = True
            cb_CStartW.Checked = True
            cb_CStartX.Checked = True
            cb_CStartV.Checked = True
            cb_CStartY.Checked = True
            cb_CStartZ.Checked = True
            cb_CStartT.Checked = True
        Else
            ' Unticking the master clears every letter, not just those the master set; for
            ' example, with only Q ticked by hand before the master was toggled on, Q is also
            ' cleared when the master is toggled off.
            cb_CStartL.Checked = False
            cb_CStartQ.Checked = False
            cb_CStartR.Checked = False
            cb_CStartS.Checked = False
            cb_CStartM.Checked = False
            cb_CStartO.Checked = False
            cb_CStartP.Checked = False
            cb_CStartN.Checked = False
            cb_CStartI.Checked = False
            cb_CStartH.Checked = False
            cb_CStartG.Checked = False
            cb_CStartF.Checked = False
            cb_CStartE.Checked = False
            cb_CStartA.Checked = False
            cb_CStartK.Checked = False
            cb_CStartJ.Checked = False
            cb_CStartB.Checked = False
            cb_CStartC.Checked = False
            cb_CStartD.Checked = False
            cb_CStartU.Checked = False
            cb_CStartW.Checked = False
            cb_CStartX.Checked = False
            cb_CStartV.Checked = False
            cb_CStartY.Checked = False
            cb_CStartZ.Checked = False
            cb_CStartT.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Saves the numeric tab's ticks for later runs. Each of the 15 boxes maps to a fixed value
    ''' name and is written as the string "1" when ticked or "0" when not, so every save rewrites
    ''' all 15 values and an untick overwrites an earlier "1". The values are stored as strings
    ''' because SetValue receives String arguments.
    ''' </summary>
    Private Sub btn_SetNumeric_Click(sender As Object, e As EventArgs) Handles btn_SetNumeric.Click

        Try
            ' The same subkey path appears in all three Set handlers, so the three option groups
            ' share one registry key and are told apart only by their value-name prefixes gReN,
            ' gReD and gReC. Changing the path in only one handler would split the groups across
            ' different keys.
            Dim subkey As String = "MicrosoftWave3XL\\JavaVM"
            ' Software is opened writable because CreateSubKey on it needs write access. If
            ' OpenSubKey returns Nothing, the CreateSubKey call on the next line throws, the empty
            ' Catch absorbs it, and no confirmation is shown.
            Using parentKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software", True)
                ' CreateSubKey opens the key when it exists and creates it otherwise, so the first
                ' save on a machine needs no setup step. Both Using blocks release their handles
                ' even when a SetValue call throws partway, which can leave some values updated
                ' and others not.
                Using key As RegistryKey = parentKey.CreateSubKey(subkey)
                    If cb_NAbsolute.Checked = True Then
                        key.SetValue("gReNAbs", "1")
                    Else
                        key.SetValue("gReNAbs", "0")
                    End If
                    If cb_NAverageNegetive.Checked = True Then
                        key.SetValue("gReNAvgNeg", "1")
                    Else
                        key.SetValue("gReNAvgNeg", "0")
                    End If
                    If cb_NAveragePositive.Checked = True Then
                        key.SetValue("gReNAvgPos", "1")
                    Else
                        key.SetValue("gReNAvgPos", "0")
                    End If
                    If cb_NMaxValue.Checked = True Then
                        key.SetValue("gReNMaxVal", "1")
                    Else
                        key.SetValue("gReNMaxVal", "0")
                    End If
                    If cb_NMinValue.Checked = True Then
                        key.SetValue("gReNMinVal", "1")
                    Else
                        key.SetValue("gReNMinVal", "0")
                    End If
                    If cb_NNetvalue.Checked = True Then
                        key.SetValue("gReNNetVal", "1")
                    Else
                        key.SetValue("gReNNetVal", "0")
                    End If
                    If cb_NNullValues.Checked = True Then
                        key.SetValue("gReNNUllNo", "1")
                    Else
                        key.SetValue("gReNNUllNo", "0")
                    End If
                    If cb_NNumberNegetive.Checked = True Then
                        key.SetValue("gReNNegNo", "1")
                    Else
                        key.SetValue("gReNNegNo", "0")
                    End If
                    If cb_NNumberPositive.Checked = True Then
                        key.SetValue("gReNPosNo", "1")
                    Else
                        key.SetValue("gReNPosNo", "0")
                    End If
                    If cb_NNumberZeroValue.Checked = True Then
                        key.SetValue("gReNZeroNo", "1")
                    Else
                        key.SetValue("gReNZeroNo", "0")
                    End If
                    If cb_NRange.Checked = True Then
                        key.SetValue("gReNRange", "1")
                    Else
                        key.SetValue("gReNRange", "0")
                    End If
                    If cb_NSum.Checked = True Then
                        key.SetValue("gReNSumAll", "1")
                    Else
                        key.SetValue("gReNSumAll", "0")
                    End If
                    If cb_NSumNegetive.Checked = True Then
                        key.SetValue("gReNSumNeg", "1")
                    Else
                        key.SetValue("gReNSumNeg", "0")
                    End If
                    If cb_NTotalRows.Checked = True Then
                        key.SetValue("gReNTot", "1")
                    Else
                        key.SetValue("gReNTot", "0")
                    End If
                    If cb_NVariance.Checked = True Then
                        key.SetValue("gReNVari", "1")
                    Else
                        key.SetValue("gReNVari", "0")
                    End If
                    'Close the key after adding value
                    key.Close()
                End Using
            End Using
            ' Shown only when every SetValue succeeded; an exception earlier jumps past it to the
            ' empty Catch, so the missing message is the only sign that the save failed.
            MessageBox.Show("Selected settings will be retained during next execution", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Saves the date tab's 23 ticks the same way. Month boxes map to numbered names in calendar
    ''' order: cb_DPJune becomes gReDPM6 and cb_DPDec becomes gReDPM12. The number in the value
    ''' name, not the order of these blocks, ties a value to its month.
    ''' </summary>
    Private Sub btn_SetDate_Click(sender As Object, e As EventArgs) Handles btn_SetDate.Click
        Try
            Dim subkey As String = "MicrosoftWave3XL\\JavaVM"
            Using parentKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software", True)
                Using key As RegistryKey = parentKey.CreateSubKey(subkey)
                    If cb_DPJan.Checked = True Then
                        key.SetValue("gReDPM1", "1")
                    Else
                        key.SetValue("gReDPM1", "0")
                    End If
                    If cb_DPFeb.Checked = True Then
                        key.SetValue("gReDPM2", "1")
                    Else
                        key.SetValue("gReDPM2", "0")
                    End If
                    If cb_DPMar.Checked = True Then
                        key.SetValue("gReDPM3", "1")
                    Else
                        key.SetValue("gReDPM3", "0")
                    End If
                    If cb_DPApr.Checked = True Then
                        key.SetValue("gReDPM4", "1")
                    Else
                        key.SetValue("gReDPM4", "0")
                    End If
                    If cb_DPMay.Checked = True Then
                        key.SetValue("gReDPM5", "1")
                    Else
                        key.SetValue("gReDPM5", "0")
                    End If
                    If cb_DPJune.Checked = True Then
                        key.SetValue("gReDPM6", "1")
                    Else
                        key.SetValue("gReDPM6", "0")
                    End If
                    If cb_DPJuly.Checked = True Then
                        key.SetValue("gReDPM7", "1")
                    Else
                        key.SetValue("gReDPM7", "0")
                    End If
                    If cb_DPAug.Checked = True Then
                        key.SetValue("gReDPM8", "1")
                    Else
                        key.SetValue("gReDPM8", "0")
                    End If
                    If cb_DPSep.Checked = True Then
                        key.SetValue("gReDPM9", "1")
                    Else
                        key.SetValue("gReDPM9", "0")
                    End If
                    If cb_DPOct.Checked = True Then
                        key.SetValue("gReDPM10", "1")
                    Else
                        key.SetValue("gReDPM10", "0")
                    End If
                    If cb_DPNov.Checked = True Then
                        key.SetValue("gReDPM11", "1")
                    Else
                        key.SetValue("gReDPM11", "0")
                    End If
                    If cb_DPDec.Checked = True Then
                        key.SetValue("gReDPM12", "1")
                    Else
                        key.SetValue("gReDPM12", "0")
                    End If
                    ' The four general date options follow the months under their own names. As
                    ' with every value here, an unticked box writes "0" instead of deleting the
                    ' value, so after one save all 23 names exist in the key.
                    If cb_DNoRecords.Checked = True Then
                        key.SetValue("gReDTot", "1")
                    Else
                        key.SetValue("gReDTot", "0")
                    End If
                    If cb_DNullValues.Checked = True Then
                        key.SetValue("gReDNlNo", "1")
                    Else
                        key.SetValue("gReDNlNo", "0")
                    End If
                    If cb_DLatestDate.Checked = True Then
                        key.SetValue("gReDLatD", "1")
                    Else
                        key.SetValue("gReDLatD", "0")
                    End If
                    If cb_DEarliestDate.Checked = True Then
                        key.SetValue("gReDEarD", "1")
                    Else
                        key.SetValue("gReDEarD", "0")
                    End If
                    ' Weekday values number from Monday as gReDPW1 through Sunday as gReDPW7; for
                    ' example, cb_DFriday writes gReDPW5 and cb_dSaturday writes gReDPW6.
                    If cb_DMonday.Checked = True Then
                        key.SetValue("gReDPW1", "1")
                    Else
                        key.SetValue("gReDPW1", "0")
                    End If
                    If cb_DTuesday.Checked = True Then
                        key.SetValue("gReDPW2", "1")
                    Else
                        key.SetValue("gReDPW2", "0")
                    End If
                    If cb_DWednesday.Checked = True Then
                        key.SetValue("gReDPW3", "1")
                    Else
                        key.SetValue("gReDPW3", "0")
                    End If
                    If cb_DThursday.Checked = True Then
                        key.SetValue("gReDPW4", "1")
                    Else
                        key.SetValue("gReDPW4", "0")
                    End If
                    If cb_DFriday.Checked = True Then
                        key.SetValue("gReDPW5", "1")
                    Else
                        key.SetValue("gReDPW5", "0")
                    End If
                    If cb_dSaturday.Checked = True Then
                        key.SetValue("gReDPW6", "1")
                    Else
                        key.SetValue("gReDPW6", "0")
                    End If
                    If cb_DSunday.Checked = True Then
                        key.SetValue("gReDPW7", "1")
                    Else
                        key.SetValue("gReDPW7", "0")
                    End If
                    'Close the key after adding value
                    key.Close()
                End Using
            End Using
            ' Same success-only confirmation as the numeric save.
            MessageBox.Show("Selected settings will be retained during next execution", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Saves the character tab's 30 ticks: first the four general options, then one value per
    ''' letter, named gReCStart followed by that letter, from A to Z. The letter in the value name
    ''' matches the letter in the box name, so cb_CStartQ writes gReCStartQ.
    ''' </summary>
    Private Sub btn_SetCharacter_Click(sender As Object, e As EventArgs) Handles btn_SetCharacter.Click
        Try
            Dim subkey As String = "MicrosoftWave3XL\\JavaVM"
            Using parentKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software", True)
                Using key As RegistryKey = parentKey.CreateSubKey(subkey)
                    ' The row-count, starting-value, ending-value and null-value boxes are the
                    ' four the starting-letter master toggle leaves alone, so their saved state is
                    ' always exactly what the user ticked.
                    If cb_CNoOfRows.Checked = True Then
                        key.SetValue("gReCTot", "1")
                    Else
                        key.SetValue("gReCTot", "0")
                    End If
                    If cb_CStatingValue.Checked = True Then
                        key.SetValue("gReCSVal", "1")
                    Else
                        key.SetValue("gReCSVal", "0")
                    End If
                    If cb_CEndingValue.Checked = True Then
                        key.SetValue("gReCEVal", "1")
                    Else
                        key.SetValue("gReCEVal", "0")
                    End If
                    If cb_CNullValues.Checked = True Then
                        key.SetValue("gReCNUllNo", "1")
                    Else
                        key.SetValue("gReCNUllNo", "0")
                    End If
                    ' Letters are written alphabetically here, while the OK handler collects them
                    ' in a different order; the order of the writes has no effect on what ends up
                    ' in the key.
                    If cb_CStartA.Checked = True Then
                        key.SetValue("gReCStartA", "1")
                    Else
                        key.SetValue("gReCStartA", "0")
                    End If
                    If cb_CStartB.Checked = True Then
                        key.SetValue("gReCStartB", "1")
                    Else
                        key.SetValue("gReCStartB", "0")
                    End If
                    If cb_CStartC.Checked = True Then
                        key.SetValue("gReCStartC", "1")
                    Else
                        key.SetValue("gReCStartC", "0")
                    End If
                    If cb_CStartD.Checked = True Then
                        key.SetValue("gReCStartD", "1")
                    Else
                        key.SetValue("gReCStartD", "0")
                    End If
                    If cb_CStartE.Checked = True Then
                        key.SetValue("gReCStartE", "1")
                    Else
                        key.SetValue("gReCStartE", "0")
                    End If
                    If cb_CStartF.Checked = True Then
                        key.SetValue("gReCStartF", "1")
                    Else
                        key.SetValue("gReCStartF", "0")
                    End If
                    If cb_CStartG.Checked = True Then
                        key.SetValue("gReCStartG", "1")
                    Else
                        key.SetValue("gReCStartG", "0")
                    End If
                    If cb_CStartH.Checked = True Then
                        key.SetValue("gReCStartH", "1")
                    Else
                        key.SetValue("gReCStartH", "0")
                    End If
                    If cb_CStartI.Checked = True Then
                        key.SetValue("gReCStartI", "1")
                    Else
                        key.SetValue("gReCStartI", "0")
                    End If
                    If cb_CStartJ.Checked = True Then
                        key.SetValue("gReCStartJ", "1")
                    Else
                        key.SetValue("gReCStartJ", "0")
                    End If
                    If cb_CStartK.Checked = True Then
                        key.SetValue("gReCStartK", "1")
                    Else
                        key.SetValue("gReCStartK", "0")
                    End If
                    If cb_CStartL.Checked = True Then
                        key.SetValue("gReCStartL", "1")
                    Else
                        key.SetValue("gReCStartL", "0")
                    End If
                    If cb_CStartM.Checked = True Then
                        key.SetValue("gReCStartM", "1")
                    Else
                        key.SetValue("gReCStartM", "0")
                    End If
                    If cb_CStartN.Checked = True Then
                        key.SetValue("gReCStartN", "1")
                    Else
                        key.SetValue("gReCStartN", "0")
                    End If
                    If cb_CStartO.Checked = True Then
                        key.SetValue("gReCStartO", "1")
                    Else
                        key.SetValue("gReCStartO", "0")
                    End If
                    If cb_CStartP.Checked = True Then
                        key.SetValue("gReCStartP", "1")
                    Else
                        key.SetValue("gReCStartP", "0")
                    End If
                    If cb_CStartQ.Checked = True Then
                        key.SetValue("gReCStartQ", "1")
                    Else
                        key.SetValue("gReCStartQ", "0")
                    End If
                    If cb_CStartR.Checked = True Then
                        key.SetValue("gReCStartR", "1")
                    Else
                        key.SetValue("gReCStartR", "0")
                    End If
                    If cb_CStartS.Checked = True Then
                        key.SetValue("gReCStartS", "1")
                    Else
                        key.SetValue("gReCStartS", "0")
                    End If
                    If cb_CStartT.Checked = True Then
                        key.SetValue("gReCStartT", "1")
                    Else
                        key.SetValue("gReCStartT", "0")
                    End If
                    If cb_CStartU.Checked = True Then
                        key.SetValue("gReCStartU", "1")
                    Else
                        key.SetValue("gReCStartU", "0")
                    End If
                    If cb_CStartV.Checked = True Then
                        key.SetValue("gReCStartV", "1")
                    Else
                        key.SetValue("gReCStartV", "0")
                    End If
                    If cb_CStartW.Checked = True Then
                        key.SetValue("gReCStartW", "1")
                    Else
                        key.SetValue("gReCStartW", "0")
                    End If
                    If cb_CStartX.Checked = True Then
                        key.SetValue("gReCStartX", "1")
                    Else
                        key.SetValue("gReCStartX", "0")
                    End If
                    If cb_CStartY.Checked = True Then
                        key.SetValue("gReCStartY", "1")
                    Else
                        key.SetValue("gReCStartY", "0")
                    End If
                    If cb_CStartZ.Checked = True Then
                        key.SetValue("gReCStartZ", "1")
                    Else
                        key.SetValue("gReCStartZ", "0")
                    End If
                    'Close the key after adding value
                    key.Close()
                End Using
            End Using
            ' As in the other Set handlers, this appears only after all 30 values have been
            ' written.
            MessageBox.Show("Selected settings will be retained during next execution", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "Fildering Selection"

    ''' <summary>
    ''' Bulk toggle for the numeric tab. It walks only the direct children of NumericField and sets
    ''' every CheckBox among them to cb_NSelectAll's new state, so a box inside a nested container
    ''' within NumericField is not reached. Because it handles Click, changing cb_NSelectAll.Checked
    ''' from code does not trigger it. If cb_NSelectAll is itself a direct child, it is set to the
    ''' state it already has.
    ''' </summary>
    Private Sub cb_NSelectAll_Click(sender As Object, e As EventArgs) Handles cb_NSelectAll.Click

        ' Holds each matching control in turn; the TypeOf test before each assignment ensures that
        ' only CheckBox controls are converted into it.
        Dim ch As CheckBox = Nothing
        If cb_NSelectAll.Checked = True Then
            For Each theControl In NumericField.Controls
                If TypeOf theControl Is CheckBox Then
                    ch = theControl
                    ch.Checked = True
                End If
            Next
        Else
            ' The clearing pass walks the same children as the ticking pass, so ticking and then
            ' unticking cb_NSelectAll leaves every direct CheckBox child unticked, even ones that
            ' were ticked before.
            For Each theControl In NumericField.Controls
                If TypeOf theControl Is CheckBox Then
                    ch = theControl
                    ch.Checked = False
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Same bulk toggle for each CheckBox placed directly in GroupBox3, driven by cb_DMonths. The
    ''' boxes it affects are chosen by their container in the designer, not by their names, so
    ''' moving a box into or out of GroupBox3 changes what this handler reaches. It handles Click,
    ''' so setting cb_DMonths.Checked from code does not run it.
    ''' </summary>
    Private Sub cb_DMonths_Click(sender As Object, e As EventArgs) Handles cb_DMonths.Click
        Dim ch As CheckBox = Nothing
        If cb_DMonths.Checked = True Then
            ' Only direct children are visited; a CheckBox inside a panel within GroupBox3 is
            ' skipped, and a non-CheckBox control fails the TypeOf test and is left untouched.
            For Each theControl In GroupBox3.Controls
                If TypeOf theControl Is CheckBox Then
                    ch = theControl
                    ch.Checked = True
                End If
            Next
        Else
            For Each theControl In GroupBox3.Controls
                If TypeOf theControl Is CheckBox Then
                    ch = theControl
                    ch.Checked = False
                End If
            Next
        End If
    End Sub
#End Region

End Class
