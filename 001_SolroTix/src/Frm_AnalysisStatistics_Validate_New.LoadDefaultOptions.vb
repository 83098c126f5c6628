' Restores the ticked state of the form's statistic checkboxes from values stored under a subkey
' of the current user's registry hive. The single method opens the key once, then works through
' three groups in order: numeric statistics, date statistics (months, weekdays, counts and extreme
' dates) and character statistics (counts, starting and ending values, and one box per letter A
' through Z). Every block follows the same pattern. It reads a named value with a fallback of "0",
' then ticks the box only when that value equals 1. Any failure ends the run silently inside one
' Try block, so boxes after the failing read keep their prior state.
Imports Microsoft.Win32

Partial Public Class Frm_AnalysisStatistics_Validate_New
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no input and returns nothing; its only effect is on the Checked properties of the
    ''' checkboxes below. Each box is set both ways, so calling it again makes the form match the
    ''' stored values. The pairing of value name and checkbox in each block is the only link between
    ''' a stored setting and its box.
    ''' </summary>
    Public Sub LoadDefaultOptions()
        ' Everything, including opening the key, sits in one Try. If the subkey does not exist,
        ' OpenSubKey returns Nothing and the first GetValue throws, so no box changes at all. A
        ' later failure leaves the earlier boxes updated and the later ones untouched. One example
        ' is stored text such as "abc", which cannot be converted to a number for the comparison
        ' with 1. The empty Catch gives the caller no sign of either outcome.
        Try

            Dim objKey As RegistryKey
            ' Reads come from the current user's hive, so each Windows account keeps its own
            ' selections. The True argument requests write access to the key, although this method
            ' only reads from it.
            objKey = Registry.CurrentUser.OpenSubKey("Software\\MicrosoftWave3XL\\JavaVM", True)
            ' One variable holds each setting in turn. Every GetValue overwrites it before the
            ' comparison, so no result carries over from one box to the next.
            Dim objVal As String = Nothing
            'Numeric
            objVal = objKey.GetValue("gReNAvgPos", "0")
            ' The String is compared with the Integer 1 numerically, so both a string "1" and a
            ' DWORD 1 tick the box. Any other number, such as 0 or 2, or the default "0" of a value
            ' never saved, clears it. The Else branch is explicit so a repeat call unticks a box
            ' whose setting is no longer 1.
            If objVal = 1 Then
                cb_NAveragePositive.Checked = True
            Else
                cb_NAveragePositive.Checked = False
            End If

            ' Same read-then-tick pattern as the first numeric option. Stored text such as "01"
            ' also ticks the box, because it converts to the number 1 before the comparison.
            objVal = objKey.GetValue("gReNAvgNeg", "0")
            If objVal = 1 Then
                cb_NAverageNegetive.Checked = True
            Else
                cb_NAverageNegetive.Checked = False
            End If

            objVal = objKey.GetValue("gReNSumNeg", "0")
            If objVal = 1 Then
                cb_NSumNegetive.Checked = True
            Else
                cb_NSumNegetive.Checked = False
            End If

            objVal = objKey.GetValue("gReNNegNo", "0")
            If objVal = 1 Then
                cb_NNumberNegetive.Checked = True
            Else
                cb_NNumberNegetive.Checked = False
            End If

            objVal = objKey.GetValue("gReNPosNo", "0")
            If objVal = 1 Then
                cb_NNumberPositive.Checked = True
            Else
                cb_NNumberPositive.Checked = False
            End If

            objVal = objKey.GetValue("gReNZeroNo", "0")
            If objVal = 1 Then
                cb_NNumberZeroValue.Checked = True
            Else
                cb_NNumberZeroValue.Checked = False
            End If

            ' Registry value names are matched without regard to case, so the mixed capitals in
            ' this name need not match the stored name letter for letter.
            objVal = objKey.GetValue("gReNNUllNo", "0")
            If objVal = 1 Then
                cb_NNullValues.Checked = True
            Else
                cb_NNullValues.Checked = False
            End If

            objVal = objKey.GetValue("gReNSumAll", "0")
            If objVal = 1 Then
                cb_NSum.Checked = True
            Else
                cb_NSum.Checked = False
            End If

            ' The numeric total value drives the total-rows box. The date and character groups
            ' each have their own Tot value tied to their own row-count box, so the three groups
            ' never share this setting.
            objVal = objKey.GetValue("gReNTot", "0")
            If objVal = 1 Then
                cb_NTotalRows.Checked = True
            Else
                cb_NTotalRows.Checked = False
            End If

            objVal = objKey.GetValue("gReNMinVal", "0")
            If objVal = 1 Then
                cb_NMinValue.Checked = True
            Else
                cb_NMinValue.Checked = False
            End If

            objVal = objKey.GetValue("gReNMaxVal", "0")
            If objVal = 1 Then
                cb_NMaxValue.Checked = True
            Else
                cb_NMaxValue.Checked = False
            End If

            objVal = objKey.GetValue("gReNAbs", "0")
            If objVal = 1 Then
                cb_NAbsolute.Checked = True
            Else
                cb_NAbsolute.Checked = False
            End If

            objVal = objKey.GetValue("gReNNetVal", "0")
            If objVal = 1 Then
                cb_NNetvalue.Checked = True
            Else
                cb_NNetvalue.Checked = False
            End If

            ' Range and variance come last in the numeric group. Order does not affect the result,
            ' because each read touches only its own box.
            objVal = objKey.GetValue("gReNRange", "0")
            If objVal = 1 Then
                cb_NRange.Checked = True
            Else
                cb_NRange.Checked = False
            End If

            objVal = objKey.GetValue("gReNVari", "0")
            If objVal = 1 Then
                cb_NVariance.Checked = True
            Else
                cb_NVariance.Checked = False
            End If


            '-------------Date
            objVal = objKey.GetValue("gReDPM1", "0")
            ' The month boxes read gReDPM1 to gReDPM12, where the number is the month in calendar
            ' order: 1 sets the January box and 12 sets the December box.
            If objVal = 1 Then
                cb_DPJan.Checked = True
            Else
                cb_DPJan.Checked = False
            End If

            objVal = objKey.GetValue("gReDPM2", "0")
            If objVal = 1 Then
                cb_DPFeb.Checked = True
            Else
                cb_DPFeb.Checked = False
            End If

            objVal = objKey.GetValue("gReDPM3", "0")
            If objVal = 1 Then
                cb_DPMar.Checked = True
            Else
                cb_DPMar.Checked = False
            End If

            objVal = objKey.GetValue("gReDPM4", "0")
            If objVal = 1 Then
                cb_DPApr.Checked = True
            Else
                cb_DPApr.Checked = False
            End If

            objVal = objKey.GetValue("gReDPM5", "0")
            If objVal = 1 Then
                cb_DPMay.Checked = True
            Else
                cb_DPMay.Checked = False
            End If

            objVal = objKey.GetValue("gReDPM6", "0")
            If objVal = 1 Then
                cb_DPJune.Checked = True
            Else
                cb_DPJune.Checked = False
            End If

            objVal = objKey.GetValue("gReDPM7", "0")
            If objVal = 1 Then
                cb_DPJuly.Checked = True
            Else
                cb_DPJuly.Checked = False
            End If

            objVal = objKey.GetValue("gReDPM8", "0")
            If objVal = 1 Then
                cb_DPAug.Checked = True
            Else
                cb_DPAug.Checked = False
            End If

            objVal = objKey.GetValue("gReDPM9", "0")
            If objVal = 1 Then
                cb_DPSep.Checked = True
            Else
                cb_DPSep.Checked = False
            End If

            objVal = objKey.GetValue("gReDPM10", "0")
            If objVal = 1 Then
                cb_DPOct.Checked = True
            Else
                cb_DPOct.Checked = False
            End If

            objVal = objKey.GetValue("gReDPM11", "0")
            If objVal = 1 Then
                cb_DPNov.Checked = True
            Else
                cb_DPNov.Checked = False
            End If


            ' gReDPM12 ends the month run. A month whose value was never stored falls back to "0",
            ' so its box comes up unticked rather than keeping an earlier state.
            objVal = objKey.GetValue("gReDPM12", "0")
            If objVal = 1 Then
                cb_DPDec.Checked = True
            Else
                cb_DPDec.Checked = False
            End If

            ' Row count for the date group. The value name does not resemble the box name, so
            ' trace the setting by its value name.
            objVal = objKey.GetValue("gReDTot", "0")
            If objVal = 1 Then
                cb_DNoRecords.Checked = True
            Else
                cb_DNoRecords.Checked = False
            End If


            objVal = objKey.GetValue("gReDNlNo", "0")
            If objVal = 1 Then
                cb_DNullValues.Checked = True
            Else
                cb_DNullValues.Checked = False
            End If


            ' Latest date and earliest date are separate settings; ticking one says nothing about
            ' the other.
            objVal = objKey.GetValue("gReDLatD", "0")
            If objVal = 1 Then
                cb_DLatestDate.Checked = True
            Else
                cb_DLatestDate.Checked = False
            End If

            objVal = objKey.GetValue("gReDEarD", "0")
            If objVal = 1 Then
                cb_DEarliestDate.Checked = True
            Else
                cb_DEarliestDate.Checked = False
            End If


            ' Weekday boxes follow gReDPW1 to gReDPW7, running from Monday as 1 to Sunday as 7.
            ' This differs from the .NET DayOfWeek enumeration, where Sunday is 0 and Monday is 1,
            ' so any mapping between the two needs a shift.
            objVal = objKey.GetValue("gReDPW1", "0")
            If objVal = 1 Then
                cb_DMonday.Checked = True
            Else
                cb_DMonday.Checked = False
            End If

            objVal = objKey.GetValue("gReDPW2", "0")
            If objVal = 1 Then
                cb_DTuesday.Checked = True
            Else
                cb_DTuesday.Checked = False
            End If

            objVal = objKey.GetValue("gReDPW3", "0")
            If objVal = 1 Then
                cb_DWednesday.Checked = True
            Else
                cb_DWednesday.Checked = False
            End If

            objVal = objKey.GetValue("gReDPW4", "0")
            If objVal = 1 Then
                cb_DThursday.Checked = True
            Else
                cb_DThursday.Checked = False
            End If


            objVal = objKey.GetValue("gReDPW5", "0")
            If objVal = 1 Then
                cb_DFriday.Checked = True
            Else
                cb_DFriday.Checked = False
            End If

            objVal = objKey.GetValue("gReDPW6", "0")
            If objVal = 1 Then
                cb_dSaturday.Checked = True
            Else
                cb_dSaturday.Checked = False
            End If

            objVal = objKey.GetValue("gReDPW7", "0")
            If objVal = 1 Then
                cb_DSunday.Checked = True
            Else
                cb_DSunday.Checked = False
            End If

            'Character 
            objVal = objKey.GetValue("gReCTot", "0")
            ' Start of the character group. gReCTot ties to the row-count box, in the same way as
            ' gReNTot and gReDTot in the other two groups.
            If objVal = 1 Then
                cb_CNoOfRows.Checked = True
            Else
                cb_CNoOfRows.Checked = False
            End If


            ' gReCSVal and gReCEVal pair with the starting-value and ending-value boxes. Like
            ' every other setting, each one ticks its box only when the stored value is 1.
            objVal = objKey.GetValue("gReCSVal", "0")
            If objVal = 1 Then
                cb_CStatingValue.Checked = True
            Else
                cb_CStatingValue.Checked = False
            End If

            objVal = objKey.GetValue("gReCEVal", "0")
            If objVal = 1 Then
                cb_CEndingValue.Checked = True
            Else
                cb_CEndingValue.Checked = False
            End If

            objVal = objKey.GetValue("gReCNUllNo", "0")
            If objVal = 1 Then
                cb_CNullValues.Checked = True
            Else
                cb_CNullValues.Checked = False
            End If


            ' From here there is one value per letter, gReCStartA through gReCStartZ, in
            ' alphabetical order. Each one feeds the checkbox with the same letter suffix, so
            ' adding or renaming a letter box means changing both names together.
            objVal = objKey.GetValue("gReCStartA", "0")
            If objVal = 1 Then
                cb_CStartA.Checked = True
            Else
                cb_CStartA.Checked = False
            End If

            objVal = objKey.GetValue("gReCStartB", "0")
            If objVal = 1 Then
                cb_CStartB.Checked = True
            Else
                cb_CStartB.Checked = False
            End If

            objVal = objKey.GetValue("gReCStartC", "0")
            If objVal = 1 Then
                cb_CStartC.Checked = True
            Else
                cb_CStartC.Checked = False
            End If

            objVal = objKey.GetValue("gReCStartD", "0")
            If objVal = 1 Then
                cb_CStartD.Checked = True
            Else
                cb_CStartD.Checked = False
            End If

            objVal = objKey.GetValue("gReCStartE", "0")
            If objVal = 1 Then
                cb_CStartE.Checked = True
            Else
                cb_CStartE.Checked = False
            End If

            objVal = objKey.GetValue("gReCStartF", "0")
            If objVal = 1 Then
                cb_CStartF.Checked = True
            Else
                cb_CStartF.Checked = False
            End If

            objVal = objKey.GetValue("gReCStartG", "0")
            If objVal = 1 Then
                cb_CStartG.Checked = True
            Else
                cb_CStartG.Checked = False
            End If

            objVal = objKey.GetValue("gReCStartH", "0")
            If objVal = 1 Then
                cb_CStartH.Checked = True
            Else
                cb_CStartH.Checked = False
            End If

            objVal = objKey.GetValue("gReCStartI", "0")
            If objVal = 1 Then
                cb_CStartI.Checked = True
            Else
                cb_CStartI.Checked = False
            End If

            objVal = objKey.GetValue("gReCStartJ", "0")
            If objVal = 1 Then
                cb_CStartJ.Checked = True
            Else
                cb_CStartJ.Checked = False
            End If

            objVal = objKey.GetValue("gReCStartK", "0")
            If objVal = 1 Then
                cb_CStartK.Checked = True
            Else
                cb_CStartK.Checked = False
            End If

            objVal = objKey.GetValue("gReCStartL", "0")
            If objVal = 1 Then
                cb_CStartL.Checked = True
            Else
                cb_CStartL.Checked = False
            End If

            objVal = objKey.GetValue("gReCStartM", "0")
            If objVal = 1 Then
                cb_CStartM.Checked = True
            Else
                cb_CStartM.Checked = False
            End If

            objVal = objKey.GetValue("gReCStartN", "0")
            If objVal = 1 Then
                cb_CStartN.Checked = True
            Else
                cb_CStartN.Checked = False
            End If

            objVal = objKey.GetValue("gReCStartO", "0")
            If objVal = 1 Then
                cb_CStartO.Checked = True
            Else
                cb_CStartO.Checked = False
            End If

            objVal = objKey.GetValue("gReCStartP", "0")
            If objVal = 1 Then
                cb_CStartP.Checked = True
            Else
                cb_CStartP.Checked = False
            End If

            objVal = objKey.GetValue("gReCStartQ", "0")
            If objVal = 1 Then
                cb_CStartQ.Checked = True
            Else
                cb_CStartQ.Checked = False
            End If

            objVal = objKey.GetValue("gReCStartR", "0")
            If objVal = 1 Then
                cb_CStartR.Checked = True
            Else
                cb_CStartR.Checked = False
            End If

            objVal = objKey.GetValue("gReCStartS", "0")
            If objVal = 1 Then
                cb_CStartS.Checked = True
            Else
                cb_CStartS.Checked = False
            End If

            objVal = objKey.GetValue("gReCStartT", "0")
            If objVal = 1 Then
                cb_CStartT.Checked = True
            Else
                cb_CStartT.Checked = False
            End If

            objVal = objKey.GetValue("gReCStartU", "0")
            If objVal = 1 Then
                cb_CStartU.Checked = True
            Else
                cb_CStartU.Checked = False
            End If

            objVal = objKey.GetValue("gReCStartV", "0")
            If objVal = 1 Then
                cb_CStartV.Checked = True
            Else
                cb_CStartV.Checked = False
            End If

            objVal = objKey.GetValue("gReCStartW", "0")
            If objVal = 1 Then
                cb_CStartW.Checked = True
            Else
                cb_CStartW.Checked = False
            End If

            objVal = objKey.GetValue("gReCStartX", "0")
            If objVal = 1 Then
                cb_CStartX.Checked = True
            Else
                cb_CStartX.Checked = False
            End If

            objVal = objKey.GetValue("gReCStartY", "0")
            If objVal = 1 Then
                cb_CStartY.Checked = True
            Else
                cb_CStartY.Checked = False
            End If

            ' Z is the last read. If any earlier read threw, this block and the Close below are
            ' skipped.
            objVal = objKey.GetValue("gReCStartZ", "0")
            If objVal = 1 Then
                cb_CStartZ.Checked = True
            Else
                cb_CStartZ.Checked = False
            End If

            ' Close is reached only when every read before it succeeded. On an exception, control
            ' jumps straight to the Catch.
            objKey.Close()
        Catch ex As Exception

        End Try
    End Sub
End Class
