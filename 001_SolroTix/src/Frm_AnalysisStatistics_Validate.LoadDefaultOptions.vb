' Restores the checked state of the form's statistics option boxes from named values stored under
' a key in the current user's registry hive. One method reads them in a fixed order: the N group
' of number statistics, then the D group of date statistics (months, record counts, weekdays),
' then the C group of character statistics ending with the letters A to Z. Each stored value that
' compares equal to the number 1 checks its box, and any other number clears it. The method only
' reads from the key. Any exception ends the load silently, so boxes already set keep their new
' state and the rest keep their old one.
Imports Microsoft.Win32
Partial Public Class Frm_AnalysisStatistics_Validate
    Inherits System.Windows.Forms.Form

#Region "Load Default Options"

    ''' <summary>
    ''' Sets the Checked property of each option box from its own registry value and returns
    ''' nothing. Callers never learn of a failure, because the empty Catch at the end swallows every
    ''' exception. Boxes are set one at a time in the order below. A failure partway leaves a mix:
    ''' boxes before the failing read show the stored settings, and boxes after it keep whatever
    ''' state they had before the call.
    ''' </summary>
    Public Sub LoadDefaultOptions()
        Try
            ' The key is opened with write access even though this method only reads from it. If
            ' the key does not exist, OpenSubKey returns Nothing and the first GetValue call
            ' throws. The whole load is then skipped and no box changes state.
            Dim rkApp As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\\MicrosoftWave3XL\\JavaVM", True)
            ' Holds each value as text. GetValue returns an Object, and assigning it to this
            ' String relies on implicit conversion, so a stored number such as 1 arrives here as
            ' the string "1".
            Dim ltext_value As String = Nothing

            ' When a value is missing, GetValue returns the default "0", so its box is cleared and
            ' the reads after it go on.
            ltext_value = rkApp.GetValue("gReNAvgPos", "0")
            ' Comparing this string to the number 1 makes Visual Basic convert the text to a
            ' number first, so the test is numeric. "1" checks the box, while "0" or "2" clear it.
            ' Text that is not a number raises an exception here, which ends the load at this box.
            If ltext_value = 1 Then
                cb_NAveragePositive.Checked = True
            Else
                cb_NAveragePositive.Checked = False
            End If

            ' Every block below follows the same read-then-compare pattern; only the value name
            ' and the target box change. Each value name is tied to exactly one box, so renaming a
            ' value here stops this box from finding what was stored under the old name.
            ltext_value = rkApp.GetValue("gReNAvgNeg", "0")
            If ltext_value = 1 Then
                cb_NAverageNegetive.Checked = True
            Else
                cb_NAverageNegetive.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReNSumNeg", "0")
            If ltext_value = 1 Then
                cb_NSumNegetive.Checked = True
            Else
                cb_NSumNegetive.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReNNegNo", "0")
            If ltext_value = 1 Then
                cb_NNumberNegetive.Checked = True
            Else
                cb_NNumberNegetive.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReNPosNo", "0")
            If ltext_value = 1 Then
                cb_NNumberPositive.Checked = True
            Else
                cb_NNumberPositive.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReNZeroNo", "0")
            If ltext_value = 1 Then
                cb_NNumberZeroValue.Checked = True
            Else
                cb_NNumberZeroValue.Checked = False
            End If

            ' Registry value names are matched without regard to case, so the mixed capitals in
            ' gReNNUllNo find the value whatever case it was written with.
            ltext_value = rkApp.GetValue("gReNNUllNo", "0")
            If ltext_value = 1 Then
                cb_NNullValues.Checked = True
            Else
                cb_NNullValues.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReNSumAll", "0")
            If ltext_value = 1 Then
                cb_NSum.Checked = True
            Else
                cb_NSum.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReNTot", "0")
            If ltext_value = 1 Then
                cb_NTotalRows.Checked = True
            Else
                cb_NTotalRows.Checked = False
            End If


            ' The minimum and maximum settings are read independently. Nothing here checks them
            ' against each other or against other settings, so any combination of checked boxes
            ' can be restored.
            ltext_value = rkApp.GetValue("gReNMinVal", "0")
            If ltext_value = 1 Then
                cb_NMinValue.Checked = True
            Else
                cb_NMinValue.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReNMaxVal", "0")
            If ltext_value = 1 Then
                cb_NMaxValue.Checked = True
            Else
                cb_NMaxValue.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReNAbs", "0")
            If ltext_value = 1 Then
                cb_NAbsolute.Checked = True
            Else
                cb_NAbsolute.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReNNetVal", "0")
            If ltext_value = 1 Then
                cb_NNetvalue.Checked = True
            Else
                cb_NNetvalue.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReNRange", "0")
            If ltext_value = 1 Then
                cb_NRange.Checked = True
            Else
                cb_NRange.Checked = False
            End If

            ' gReNVari is the last value of the N group. Once this read succeeds, every N-prefixed
            ' box shown above has been set from the registry.
            ltext_value = rkApp.GetValue("gReNVari", "0")
            If ltext_value = 1 Then
                cb_NVariance.Checked = True
            Else
                cb_NVariance.Checked = False
            End If


            ' The next twelve reads, gReDPM1 to gReDPM12, map in order onto the month boxes from
            ' cb_DPJan to cb_DPDec, so value number n drives the nth month. For example, gReDPM3
            ' sets cb_DPMar.
            ltext_value = rkApp.GetValue("gReDPM1", "0")
            If ltext_value = 1 Then
                cb_DPJan.Checked = True
            Else
                cb_DPJan.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReDPM2", "0")
            If ltext_value = 1 Then
                cb_DPFeb.Checked = True
            Else
                cb_DPFeb.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReDPM3", "0")
            If ltext_value = 1 Then
                cb_DPMar.Checked = True
            Else
                cb_DPMar.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReDPM4", "0")
            If ltext_value = 1 Then
                cb_DPApr.Checked = True
            Else
                cb_DPApr.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReDPM5", "0")
            If ltext_value = 1 Then
                cb_DPMay.Checked = True
            Else
                cb_DPMay.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReDPM6", "0")
            If ltext_value = 1 Then
                cb_DPJune.Checked = True
            Else
                cb_DPJune.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReDPM7", "0")
            If ltext_value = 1 Then
                cb_DPJuly.Checked = True
            Else
                cb_DPJuly.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReDPM8", "0")
            If ltext_value = 1 Then
                cb_DPAug.Checked = True
            Else
                cb_DPAug.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReDPM9", "0")
            If ltext_value = 1 Then
                cb_DPSep.Checked = True
            Else
                cb_DPSep.Checked = False
            End If

            ' From here the numbers have two digits. gReDPM10 is a separate name from gReDPM1
            ' because a lookup matches the whole name, not a prefix.
            ltext_value = rkApp.GetValue("gReDPM10", "0")
            If ltext_value = 1 Then
                cb_DPOct.Checked = True
            Else
                cb_DPOct.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReDPM11", "0")
            If ltext_value = 1 Then
                cb_DPNov.Checked = True
            Else
                cb_DPNov.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReDPM12", "0")
            If ltext_value = 1 Then
                cb_DPDec.Checked = True
            Else
                cb_DPDec.Checked = False
            End If

            ' gReDTot and gReDNlNo drive the record-count and null-count boxes of the D group.
            ' They are separate from the N group's gReNTot and gReNNUllNo, so the two groups keep
            ' independent settings.
            ltext_value = rkApp.GetValue("gReDTot", "0")
            If ltext_value = 1 Then
                cb_DNoRecords.Checked = True
            Else
                cb_DNoRecords.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReDNlNo", "0")
            If ltext_value = 1 Then
                cb_DNullValues.Checked = True
            Else
                cb_DNullValues.Checked = False
            End If

            ' The latest-date and earliest-date boxes each have their own value. Both may be
            ' checked, or neither, depending only on what is stored.
            ltext_value = rkApp.GetValue("gReDLatD", "0")
            If ltext_value = 1 Then
                cb_DLatestDate.Checked = True
            Else
                cb_DLatestDate.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReDEarD", "0")
            If ltext_value = 1 Then
                cb_DEarliestDate.Checked = True
            Else
                cb_DEarliestDate.Checked = False
            End If

            ' Seven reads, gReDPW1 to gReDPW7, follow. Judged by the boxes they set, they are
            ' numbered from Monday as 1 to Sunday as 7; for example, gReDPW6 sets cb_dSaturday.
            ltext_value = rkApp.GetValue("gReDPW1", "0")
            If ltext_value = 1 Then
                cb_DMonday.Checked = True
            Else
                cb_DMonday.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReDPW2", "0")
            If ltext_value = 1 Then
                cb_DTuesday.Checked = True
            Else
                cb_DTuesday.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReDPW3", "0")
            If ltext_value = 1 Then
                cb_DWednesday.Checked = True
            Else
                cb_DWednesday.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReDPW4", "0")
            If ltext_value = 1 Then
                cb_DThursday.Checked = True
            Else
                cb_DThursday.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReDPW5", "0")
            If ltext_value = 1 Then
                cb_DFriday.Checked = True
            Else
                cb_DFriday.Checked = False
            End If

            ' Visual Basic ignores case in identifiers, so the lower-case d in cb_dSaturday names
            ' the same control however its declaration is capitalized.
            ltext_value = rkApp.GetValue("gReDPW6", "0")
            If ltext_value = 1 Then
                cb_dSaturday.Checked = True
            Else
                cb_dSaturday.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReDPW7", "0")
            If ltext_value = 1 Then
                cb_DSunday.Checked = True
            Else
                cb_DSunday.Checked = False
            End If

            ' The C group starts here. gReCTot sets the row-count box for this group,
            ' independently of gReNTot and gReDTot above.
            ltext_value = rkApp.GetValue("gReCTot", "0")
            If ltext_value = 1 Then
                cb_CNoOfRows.Checked = True
            Else
                cb_CNoOfRows.Checked = False
            End If

            ' The starting-value and ending-value boxes are restored from two separate names,
            ' gReCSVal and gReCEVal. A failure on the first leaves the second unread.
            ltext_value = rkApp.GetValue("gReCSVal", "0")
            If ltext_value = 1 Then
                cb_CStatingValue.Checked = True
            Else
                cb_CStatingValue.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReCEVal", "0")
            If ltext_value = 1 Then
                cb_CEndingValue.Checked = True
            Else
                cb_CEndingValue.Checked = False
            End If

            ' gReCNUllNo is the C group's own null-count setting. Like the other null-count
            ' values, it is looked up by name without regard to case.
            ltext_value = rkApp.GetValue("gReCNUllNo", "0")
            If ltext_value = 1 Then
                cb_CNullValues.Checked = True
            Else
                cb_CNullValues.Checked = False
            End If

            ' Each letter from A to Z has its own value, gReCStartA to gReCStartZ, matching
            ' cb_CStartA to cb_CStartZ: 26 reads in total. Because any failing read stops the
            ' load, a gReCStartM holding text such as "yes" leaves the boxes for M through Z
            ' unchanged.
            ltext_value = rkApp.GetValue("gReCStartA", "0")
            ' The letter blocks use the same numeric rule as all the others: a stored 1 checks the
            ' letter's box, and any other number clears it.
            If ltext_value = 1 Then
                cb_CStartA.Checked = True
            Else
                cb_CStartA.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReCStartB", "0")
            If ltext_value = 1 Then
                cb_CStartB.Checked = True
            Else
                cb_CStartB.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReCStartC", "0")
            If ltext_value = 1 Then
                cb_CStartC.Checked = True
            Else
                cb_CStartC.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReCStartD", "0")
            If ltext_value = 1 Then
                cb_CStartD.Checked = True
            Else
                cb_CStartD.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReCStartE", "0")
            If ltext_value = 1 Then
                cb_CStartE.Checked = True
            Else
                cb_CStartE.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReCStartF", "0")
            If ltext_value = 1 Then
                cb_CStartF.Checked = True
            Else
                cb_CStartF.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReCStartG", "0")
            If ltext_value = 1 Then
                cb_CStartG.Checked = True
            Else
                cb_CStartG.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReCStartH", "0")
            If ltext_value = 1 Then
                cb_CStartH.Checked = True
            Else
                cb_CStartH.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReCStartI", "0")
            If ltext_value = 1 Then
                cb_CStartI.Checked = True
            Else
                cb_CStartI.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReCStartJ", "0")
            If ltext_value = 1 Then
                cb_CStartJ.Checked = True
            Else
                cb_CStartJ.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReCStartK", "0")
            If ltext_value = 1 Then
                cb_CStartK.Checked = True
            Else
                cb_CStartK.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReCStartL", "0")
            If ltext_value = 1 Then
                cb_CStartL.Checked = True
            Else
                cb_CStartL.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReCStartM", "0")
            If ltext_value = 1 Then
                cb_CStartM.Checked = True
            Else
                cb_CStartM.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReCStartN", "0")
            If ltext_value = 1 Then
                cb_CStartN.Checked = True
            Else
                cb_CStartN.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReCStartO", "0")
            If ltext_value = 1 Then
                cb_CStartO.Checked = True
            Else
                cb_CStartO.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReCStartP", "0")
            If ltext_value = 1 Then
                cb_CStartP.Checked = True
            Else
                cb_CStartP.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReCStartQ", "0")
            If ltext_value = 1 Then
                cb_CStartQ.Checked = True
            Else
                cb_CStartQ.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReCStartR", "0")
            If ltext_value = 1 Then
                cb_CStartR.Checked = True
            Else
                cb_CStartR.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReCStartS", "0")
            If ltext_value = 1 Then
                cb_CStartS.Checked = True
            Else
                cb_CStartS.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReCStartT", "0")
            If ltext_value = 1 Then
                cb_CStartT.Checked = True
            Else
                cb_CStartT.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReCStartU", "0")
            If ltext_value = 1 Then
                cb_CStartU.Checked = True
            Else
                cb_CStartU.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReCStartV", "0")
            If ltext_value = 1 Then
                cb_CStartV.Checked = True
            Else
                cb_CStartV.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReCStartW", "0")
            If ltext_value = 1 Then
                cb_CStartW.Checked = True
            Else
                cb_CStartW.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReCStartX", "0")
            If ltext_value = 1 Then
                cb_CStartX.Checked = True
            Else
                cb_CStartX.Checked = False
            End If

            ltext_value = rkApp.GetValue("gReCStartY", "0")
            If ltext_value = 1 Then
                cb_CStartY.Checked = True
            Else
                cb_CStartY.Checked = False
            End If

            ' gReCStartZ is the last value read. Control reaches the Close call below only when
            ' this read and every earlier one complete without an exception.
            ltext_value = rkApp.GetValue("gReCStartZ", "0")
            If ltext_value = 1 Then
                cb_CStartZ.Checked = True
            Else
                cb_CStartZ.Checked = False
            End If

            ' Releases the handle obtained from OpenSubKey once all the reads are done.
            rkApp.Close()

        Catch ex As Exception

        End Try

    End Sub

#End Region


End Class
