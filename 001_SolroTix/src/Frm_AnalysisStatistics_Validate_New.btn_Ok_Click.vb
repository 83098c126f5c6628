' Turns the check boxes of a column-statistics selection form into shared lists and flags, then
' opens FrmAnalysisStatistics modally and closes this form once that dialog returns. btn_Ok_Click
' either hands off to eLambda_ColumnStatistics_Function, or fills ColStatistics_Status,
' Ary_SelectedFldName, EC_ColumnStatisticsTab and the gCFSelStats lists from the boxes before
' showing the dialog. The cb_CStartingWith box ticks or clears all 26 starting-letter boxes, which
' btn_Ok_Click then reads one by one. The two Set buttons save each numeric or date option as a
' "1" or "0" string under one shared subkey of HKEY_CURRENT_USER\Software. Option Compare Text
' makes both string equality tests here, eLambda_Status = "True" and SavedTemplate_UpdateStatus =
' "True", ignore case.
Option Compare Text

Imports System
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.Win32
Imports Microsoft.Office.Interop
Imports WINCER_ADODB_FMB3

Partial Public Class Frm_AnalysisStatistics_Validate_New
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each stage below sits in its own Try with an empty Catch, so a failure in one stage is
    ''' dropped silently and the next stage still runs. The empty-field check is the only Exit Sub.
    ''' An exception in the outer Try skips everything after it, including the dialog and the Close.
    ''' </summary>
    Private Sub btn_Ok_Click(sender As Object, e As EventArgs) Handles btn_Ok.Click
        ' With Option Compare Text this also matches "TRUE" or "true". When it matches, none of
        ' the lists below are rebuilt and this form is not closed by this handler.
        If eLambda_Status = "True" Then
            eLambda_ColumnStatistics_Function()
        Else
            ''Call the global variable empty the values
            EmptyGlobalVariables()

            ' The three type boxes feed two forms of the same choice: a comma-joined string in
            ' ColStatistics_Status and an ordered list in Ary_SelectedFldName.
            Try
                ''Chk_Numeric
                If Chk_Numeric.Checked = True Then
                    ' Text is appended to whatever ColStatistics_Status holds after
                    ' EmptyGlobalVariables. For example, with Numeric and Character ticked the
                    ' string grows to "Numeric,Character," and the TrimEnd below leaves
                    ' "Numeric,Character".
                    ColStatistics_Status = ColStatistics_Status + "Numeric" + ","
                End If
                If Chk_DateFld.Checked = True Then
                    ColStatistics_Status = ColStatistics_Status + "Date" + ","
                End If
                If Chk_CharacterFld.Checked = True Then
                    ColStatistics_Status = ColStatistics_Status + "Character" + ","
                End If
                ' TrimEnd removes every trailing comma, not just one. With no type box ticked
                ' nothing is appended, and the value keeps whatever it held apart from trailing
                ' commas.
                ColStatistics_Status = ColStatistics_Status.TrimEnd(",")
            Catch ex As Exception
            End Try

            Try
                ' The list is cleared first and then filled by the same three checks in the same
                ' order as the string above, so both hold Numeric, then Date, then Character.
                Ary_SelectedFldName.Clear()
                If Chk_Numeric.Checked = True Then
                    Ary_SelectedFldName.Add("Numeric")
                End If
                If Chk_DateFld.Checked = True Then
                    Ary_SelectedFldName.Add("Date")
                End If
                If Chk_CharacterFld.Checked = True Then
                    Ary_SelectedFldName.Add("Character")
                End If
            Catch ex As Exception

            End Try

            Try
                ' Only the first selected type is kept; for example, Date when Date and Character
                ' are ticked. With no type ticked the list is empty, reading index 0 fails, and
                ' the empty Catch leaves EC_ColumnStatisticsTab unchanged.
                EC_ColumnStatisticsTab = Ary_SelectedFldName.Item(0).ToString
            Catch ex As Exception

            End Try

            ''Clear the array
            Try
                ''gCFSelStatsFlds
                gCFSelStatsFlds.Clear()
                ' The three option lists are emptied here along with the field list, so a repeated
                ' click starts from nothing rather than adding to an earlier selection.
                gCFSelStatsOptionCharacter.Clear()
                gCFSelStatsOptionDate.Clear()
                gCFSelStatsOptionNumeric.Clear()

                ''Check numeric field based
                Dim R As Integer
                ' Checked fields from all three list boxes go into the single gCFSelStatsFlds
                ' list: numeric first, then date, then character, each box in item order. All
                ' three boxes are read whether or not the matching type box, such as Chk_Numeric,
                ' is ticked. A field checked under an unticked type therefore still ends up in the
                ' list.
                For R = 0 To Clb_Fields.Items.Count - 1

                    'selected items
                    If Clb_Fields.GetItemChecked(R) = True Then ' item checked?
                        ' Items(R) adds the list-box item object itself, as it is held in the box,
                        ' to the shared list.
                        gCFSelStatsFlds.Add(Clb_Fields.Items(R))
                    End If

                Next
                ''Check date field based
                For R = 0 To Clb_DateFields.Items.Count - 1

                    'selected items
                    If Clb_DateFields.GetItemChecked(R) = True Then ' item checked?
                        gCFSelStatsFlds.Add(Clb_DateFields.Items(R))
                    End If

                Next
                ''Check character field based
                For R = 0 To Clb_CharFields.Items.Count - 1

                    'selected items
                    If Clb_CharFields.GetItemChecked(R) = True Then ' item checked?
                        gCFSelStatsFlds.Add(Clb_CharFields.Items(R))
                    End If

                Next
                ''check the array if its empty
                If gCFSelStatsFlds.Count = 0 Then
                    ' This return comes after ColStatistics_Status, Ary_SelectedFldName,
                    ' EC_ColumnStatisticsTab and the cleared lists have already been changed. It
                    ' comes before the saved template is touched, the progress bar starts or the
                    ' dialog opens.
                    MessageBox.Show("Select the fields to find statistics", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Try
                    ' When a saved template is being updated, it is flagged as modified and its
                    ' selected row is deleted once at least one field is selected. Any failure here
                    ' is ignored and the handler carries on.
                    If SavedTemplate_UpdateStatus = "True" Then
                        ' The modified flag is set before the delete call, so it stays "True" even
                        ' if Delete_SavedTemplate_SelectedRow throws.
                        SavedTemplate_ModifiedStatus = "True"
                        Delete_SavedTemplate_SelectedRow()
                    End If
                Catch ex As Exception

                End Try
                ' The progress bar starts only after the field check passes, so an empty field
                ' selection never starts it.
                STartProgressBar()

                ''Add the option to the array - Numeric 
                Try
                    ' Each option list stores the check box's Text caption, not its control name,
                    ' so whatever reads these lists sees the on-screen label; changing a caption
                    ' changes the stored value. Numeric options are collected whether or not
                    ' Chk_Numeric is ticked.
                    If cb_NAbsolute.Checked = True Then
                        gCFSelStatsOptionNumeric.Add(cb_NAbsolute.Text.ToString)
                    End If
                    If cb_NAverageNegetive.Checked = True Then
                        gCFSelStatsOptionNumeric.Add(cb_NAverageNegetive.Text.ToString)
                    End If
                    If cb_NAveragePositive.Checked = True Then
                        gCFSelStatsOptionNumeric.Add(cb_NAveragePositive.Text.ToString)
                    End If
                    If cb_NMaxValue.Checked = True Then
                        gCFSelStatsOptionNumeric.Add(cb_NMaxValue.Text.ToString)
                    End If
                    If cb_NMinValue.Checked = True Then
                        gCFSelStatsOptionNumeric.Add(cb_NMinValue.Text.ToString)
                    End If
                    If cb_NNetvalue.Checked = True Then
                        gCFSelStatsOptionNumeric.Add(cb_NNetvalue.Text.ToString)
                    End If
                    If cb_NNullValues.Checked = True Then
                        gCFSelStatsOptionNumeric.Add(cb_NNullValues.Text.ToString)
                    End If
                    If cb_NNumberNegetive.Checked = True Then
                        gCFSelStatsOptionNumeric.Add(cb_NNumberNegetive.Text.ToString)
                    End If
                    If cb_NNumberPositive.Checked = True Then
                        gCFSelStatsOptionNumeric.Add(cb_NNumberPositive.Text.ToString)
                    End If
                    If cb_NNumberZeroValue.Checked = True Then
                        gCFSelStatsOptionNumeric.Add(cb_NNumberZeroValue.Text.ToString)
                    End If
                    If cb_NRange.Checked = True Then
                        gCFSelStatsOptionNumeric.Add(cb_NRange.Text.ToString)
                    End If
                    If cb_NSum.Checked = True Then
                        gCFSelStatsOptionNumeric.Add(cb_NSum.Text.ToString)
                    End If
                    If cb_NSumNegetive.Checked = True Then
                        gCFSelStatsOptionNumeric.Add(cb_NSumNegetive.Text.ToString)
                    End If
                    If cb_NTotalRows.Checked = True Then
                        gCFSelStatsOptionNumeric.Add(cb_NTotalRows.Text.ToString)
                    End If
                    If cb_NVariance.Checked = True Then
                        gCFSelStatsOptionNumeric.Add(cb_NVariance.Text.ToString)
                    End If
                    ' These four Chk_ boxes join the same list as the cb_N options, but
                    ' btn_SetNumeric_Click does not write them to the registry; it saves only the
                    ' 15 cb_N boxes.
                    If Chk_Sum_PositiveRecords.Checked = True Then
                        gCFSelStatsOptionNumeric.Add(Chk_Sum_PositiveRecords.Text.ToString)
                    End If
                    If Chk_AvgAllRecords.Checked = True Then
                        gCFSelStatsOptionNumeric.Add(Chk_AvgAllRecords.Text.ToString)
                    End If
                    If Chk_DistinctRecords.Checked = True Then
                        gCFSelStatsOptionNumeric.Add(Chk_DistinctRecords.Text.ToString)
                    End If
                    If Chk_InconsistentFormaula.Checked = True Then
                        gCFSelStatsOptionNumeric.Add(Chk_InconsistentFormaula.Text.ToString)
                    End If

                Catch ex As Exception

                End Try

                ''Add the option to the array - Date
                Try
                    gCFSelStatsOptionDate.Clear()
                    ' List order follows these If blocks, not the calendar. March, February and
                    ' January come before December, April and May follow September, and the
                    ' weekdays run Tuesday, Thursday, Wednesday, Monday, Sunday, Saturday, Friday.
                    If cb_DNoRecords.Checked = True Then
                        gCFSelStatsOptionDate.Add(cb_DNoRecords.Text.ToString)
                    End If
                    If cb_DPMar.Checked = True Then
                        gCFSelStatsOptionDate.Add(cb_DPMar.Text.ToString)
                    End If
                    If cb_DPFeb.Checked = True Then
                        gCFSelStatsOptionDate.Add(cb_DPFeb.Text.ToString)
                    End If
                    If cb_DPJan.Checked = True Then
                        gCFSelStatsOptionDate.Add(cb_DPJan.Text.ToString)
                    End If
                    If cb_DPDec.Checked = True Then
                        gCFSelStatsOptionDate.Add(cb_DPDec.Text.ToString)
                    End If
                    If cb_DPNov.Checked = True Then
                        gCFSelStatsOptionDate.Add(cb_DPNov.Text.ToString)
                    End If
                    If cb_DPOct.Checked = True Then
                        gCFSelStatsOptionDate.Add(cb_DPOct.Text.ToString)
                    End If
                    If cb_DPSep.Checked = True Then
                        gCFSelStatsOptionDate.Add(cb_DPSep.Text.ToString)
                    End If
                    If cb_DPApr.Checked = True Then
                        gCFSelStatsOptionDate.Add(cb_DPApr.Text.ToString)
                    End If
                    If cb_DPMay.Checked = True Then
                        gCFSelStatsOptionDate.Add(cb_DPMay.Text.ToString)
                    End If
                    If cb_DLatestDate.Checked = True Then
                        gCFSelStatsOptionDate.Add(cb_DLatestDate.Text.ToString)
                    End If
                    If cb_DNullValues.Checked = True Then
                        gCFSelStatsOptionDate.Add(cb_DNullValues.Text.ToString)
                    End If
                    If cb_DPJune.Checked = True Then
                        gCFSelStatsOptionDate.Add(cb_DPJune.Text.ToString)
                    End If
                    If cb_DPJuly.Checked = True Then
                        gCFSelStatsOptionDate.Add(cb_DPJuly.Text.ToString)
                    End If
                    If cb_DPAug.Checked = True Then
                        gCFSelStatsOptionDate.Add(cb_DPAug.Text.ToString)
                    End If
                    If cb_DTuesday.Checked = True Then
                        gCFSelStatsOptionDate.Add(cb_DTuesday.Text.ToString)
                    End If
                    If cb_DThursday.Checked = True Then
                        gCFSelStatsOptionDate.Add(cb_DThursday.Text.ToString)
                    End If
                    If cb_DWednesday.Checked = True Then
                        gCFSelStatsOptionDate.Add(cb_DWednesday.Text.ToString)
                    End If
                    If cb_DMonday.Checked = True Then
                        gCFSelStatsOptionDate.Add(cb_DMonday.Text.ToString)
                    End If
                    If cb_DSunday.Checked = True Then
                        gCFSelStatsOptionDate.Add(cb_DSunday.Text.ToString)
                    End If
                    If cb_dSaturday.Checked = True Then
                        gCFSelStatsOptionDate.Add(cb_dSaturday.Text.ToString)
                    End If
                    If cb_DFriday.Checked = True Then
                        gCFSelStatsOptionDate.Add(cb_DFriday.Text.ToString)
                    End If
                    If cb_DEarliestDate.Checked = True Then
                        gCFSelStatsOptionDate.Add(cb_DEarliestDate.Text.ToString)
                    End If
                    ' Chk_InconsistentDate is collected here but is not one of the 23 values
                    ' btn_SetDate_Click saves.
                    If Chk_InconsistentDate.Checked = True Then
                        gCFSelStatsOptionDate.Add(Chk_InconsistentDate.Text.ToString)
                    End If
                Catch ex As Exception
                End Try

                ''Add the option to the array - Character
                Try
                    gCFSelStatsOptionCharacter.Clear()
                    ' Character options are added in the order of these blocks, not
                    ' alphabetically. The order is L, Q, R, S, M, O, P, N, I; then null values,
                    ' starting value and row count; then H, G, F, E; then ending value; then A, K,
                    ' J, B, C, D, U, W, X, V, Y, Z, T; and inconsistent data last.
                    If cb_CStartL.Checked = True Then
                        gCFSelStatsOptionCharacter.Add(cb_CStartL.Text.ToString)
                    End If
                    If cb_CStartQ.Checked = True Then
                        gCFSelStatsOptionCharacter.Add(cb_CStartQ.Text.ToString)
                    End If
                    If cb_CStartR.Checked = True Then
                        gCFSelStatsOptionCharacter.Add(cb_CStartR.Text.ToString)
                    End If
                    If cb_CStartS.Checked = True Then
                        gCFSelStatsOptionCharacter.Add(cb_CStartS.Text.ToString)
                    End If

                    If cb_CStartM.Checked = True Then
                        gCFSelStatsOptionCharacter.Add(cb_CStartM.Text.ToString)
                    End If
                    If cb_CStartO.Checked = True Then
                        gCFSelStatsOptionCharacter.Add(cb_CStartO.Text.ToString)
                    End If
                    If cb_CStartP.Checked = True Then
                        gCFSelStatsOptionCharacter.Add(cb_CStartP.Text.ToString)
                    End If
                    If cb_CStartN.Checked = True Then
                        gCFSelStatsOptionCharacter.Add(cb_CStartN.Text.ToString)
                    End If
                    If cb_CStartI.Checked = True Then
                        gCFSelStatsOptionCharacter.Add(cb_CStartI.Text.ToString)
                    End If
                    ' cb_CNullValues, cb_CStatingValue, cb_CNoOfRows and cb_CEndingValue are not
                    ' letter boxes, so cb_CStartingWith never changes them; the user must tick
                    ' them directly.
                    If cb_CNullValues.Checked = True Then
                        gCFSelStatsOptionCharacter.Add(cb_CNullValues.Text.ToString)
                    End If
                    If cb_CStatingValue.Checked = True Then
                        gCFSelStatsOptionCharacter.Add(cb_CStatingValue.Text.ToString)
                    End If
                    If cb_CNoOfRows.Checked = True Then
                        gCFSelStatsOptionCharacter.Add(cb_CNoOfRows.Text.ToString)
                    End If


                    If cb_CStartH.Checked = True Then
                        gCFSelStatsOptionCharacter.Add(cb_CStartH.Text.ToString)
                    End If
                    If cb_CStartG.Checked = True Then
                        gCFSelStatsOptionCharacter.Add(cb_CStartG.Text.ToString)
                    End If
                    If cb_CStartF.Checked = True Then
                        gCFSelStatsOptionCharacter.Add(cb_CStartF.Text.ToString)
                    End If
                    If cb_CStartE.Checked = True Then
                        gCFSelStatsOptionCharacter.Add(cb_CStartE.Text.ToString)
                    End If
                    If cb_CEndingValue.Checked = True Then
                        gCFSelStatsOptionCharacter.Add(cb_CEndingValue.Text.ToString)
                    End If


                    If cb_CStartA.Checked = True Then
                        gCFSelStatsOptionCharacter.Add(cb_CStartA.Text.ToString)
                    End If
                    If cb_CStartK.Checked = True Then
                        gCFSelStatsOptionCharacter.Add(cb_CStartK.Text.ToString)
                    End If
                    If cb_CStartJ.Checked = True Then
                        gCFSelStatsOptionCharacter.Add(cb_CStartJ.Text.ToString)
                    End If
                    If cb_CStartB.Checked = True Then
                        gCFSelStatsOptionCharacter.Add(cb_CStartB.Text.ToString)
                    End If
                    If cb_CStartC.Checked = True Then
                        gCFSelStatsOptionCharacter.Add(cb_CStartC.Text.ToString)
                    End If
                    If cb_CStartD.Checked = True Then
                        gCFSelStatsOptionCharacter.Add(cb_CStartD.Text.ToString)
                    End If
                    If cb_CStartU.Checked = True Then
                        gCFSelStatsOptionCharacter.Add(cb_CStartU.Text.ToString)
                    End If
                    If cb_CStartW.Checked = True Then
                        gCFSelStatsOptionCharacter.Add(cb_CStartW.Text.ToString)
                    End If
                    If cb_CStartX.Checked = True Then
                        gCFSelStatsOptionCharacter.Add(cb_CStartX.Text.ToString)
                    End If
                    If cb_CStartV.Checked = True Then
                        gCFSelStatsOptionCharacter.Add(cb_CStartV.Text.ToString)
                    End If
                    If cb_CStartY.Checked = True Then
                        gCFSelStatsOptionCharacter.Add(cb_CStartY.Text.ToString)
                    End If
                    If cb_CStartZ.Checked = True Then
                        gCFSelStatsOptionCharacter.Add(cb_CStartZ.Text.ToString)
                    End If
                    If cb_CStartT.Checked = True Then
                        gCFSelStatsOptionCharacter.Add(cb_CStartT.Text.ToString)
                    End If

                    ' Ticking cb_CStartingWith adds no entry of its own here; only the 26 letter
                    ' boxes it sets reach this list.
                    If Chk_InconsistentData.Checked = True Then
                        gCFSelStatsOptionCharacter.Add(Chk_InconsistentData.Text.ToString)
                    End If
                Catch ex As Exception
                End Try


                ' ShowDialog blocks until FrmAnalysisStatistics closes. The shared lists and flags
                ' filled above are set before it is created, and this handler does not change them
                ' while it is open.
                Dim dlg As New FrmAnalysisStatistics

                dlg.ShowDialog()

                ' Close runs only after the dialog returns. If creating or showing the dialog
                ' throws, the outer Catch skips this line and this form stays open.
                Me.Close()

            Catch ex As Exception

            End Try

        End If


    End Sub

    ''' <summary>
    ''' Setting a letter box's Checked raises that box's own CheckedChanged event whenever the value
    ''' actually changes. Unticking the master clears all 26 letters, including any the user had
    ''' ticked one at a time before.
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
    ''' Opens HKEY_CURRENT_USER\Software for writing and opens or creates the subkey beneath it. It
    ''' then writes one string value per cb_N box: "1" when ticked and "0" otherwise. All 15 names
    ''' are written on each click, so a successful click leaves the stored set matching every box at
    ''' that moment.
    ''' </summary>
    Private Sub btn_SetNumeric_Click(sender As Object, e As EventArgs) Handles btn_SetNumeric.Click
        Try
            ' btn_SetDate_Click builds the identical path, so both buttons write into one subkey.
            ' Each button overwrites only its own value names and leaves the other's values as
            ' they were.
            Dim subKey As String = "MicrosoftWave3XL\\" & "JavaVM"
            ' Passing True asks for write access; CreateSubKey below cannot create or write under
            ' a key opened read-only.
            Using parentKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software", True)
                ' CreateSubKey opens the subkey if it exists and creates it otherwise, so the
                ' first click on either Set button also sets the subkey up.
                Using rkey As RegistryKey = parentKey.CreateSubKey(subKey)

                    ''Column Statistics - Numeric field
                    If cb_NAbsolute.Checked = True Then
                        ' SetValue with a String argument stores a string value, so each flag is
                        ' the text "1" or "0", not a number.
                        rkey.SetValue("gReNAbs", "1")
                    Else
                        rkey.SetValue("gReNAbs", "0")
                    End If

                    If cb_NAverageNegetive.Checked = True Then
                        rkey.SetValue("gReNAvgNeg", "1")
                    Else
                        rkey.SetValue("gReNAvgNeg", "0")
                    End If

                    If cb_NAveragePositive.Checked = True Then
                        rkey.SetValue("gReNAvgPos", "1")
                    Else
                        rkey.SetValue("gReNAvgPos", "0")
                    End If

                    If cb_NMaxValue.Checked = True Then
                        rkey.SetValue("gReNMaxVal", "1")
                    Else
                        rkey.SetValue("gReNMaxVal", "0")
                    End If

                    If cb_NMinValue.Checked = True Then
                        rkey.SetValue("gReNMinVal", "1")
                    Else
                        rkey.SetValue("gReNMinVal", "0")
                    End If

                    If cb_NNetvalue.Checked = True Then
                        rkey.SetValue("gReNNetVal", "1")
                    Else
                        rkey.SetValue("gReNNetVal", "0")
                    End If

                    ' This name is written with this exact mixed case. Registry value names are
                    ' not case-sensitive, so a reader asking for a differently cased spelling
                    ' finds the same value.
                    If cb_NNullValues.Checked = True Then
                        rkey.SetValue("gReNNUllNo", "1")
                    Else
                        rkey.SetValue("gReNNUllNo", "0")
                    End If

                    If cb_NNumberNegetive.Checked = True Then
                        rkey.SetValue("gReNNegNo", "1")
                    Else
                        rkey.SetValue("gReNNegNo", "0")
                    End If

                    If cb_NNumberPositive.Checked = True Then
                        rkey.SetValue("gReNPosNo", "1")
                    Else
                        rkey.SetValue("gReNPosNo", "0")
                    End If

                    If cb_NNumberZeroValue.Checked = True Then
                        rkey.SetValue("gReNZeroNo", "1")
                    Else
                        rkey.SetValue("gReNZeroNo", "0")
                    End If

                    If cb_NRange.Checked = True Then
                        rkey.SetValue("gReNRange", "1")
                    Else
                        rkey.SetValue("gReNRange", "0")
                    End If

                    If cb_NSum.Checked = True Then
                        rkey.SetValue("gReNSumAll", "1")
                    Else
                        rkey.SetValue("gReNSumAll", "0")
                    End If

                    If cb_NSumNegetive.Checked = True Then
                        rkey.SetValue("gReNSumNeg", "1")
                    Else
                        rkey.SetValue("gReNSumNeg", "0")
                    End If

                    If cb_NTotalRows.Checked = True Then
                        rkey.SetValue("gReNTot", "1")
                    Else
                        rkey.SetValue("gReNTot", "0")
                    End If

                    If cb_NVariance.Checked = True Then
                        rkey.SetValue("gReNVari", "1")
                    Else
                        rkey.SetValue("gReNVari", "0")
                    End If

                    ' If any SetValue above throws, the Using blocks close both keys and the empty Catch
                    ' skips the confirmation message, so the user gets no notice. Values written before the
                    ' failure stay written.
                    rkey.Close()
                End Using
            End Using
            ' The confirmation appears only after both Using blocks have closed their keys without
            ' an error.
            MessageBox.Show("Selected settings will be retained during next execution", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Does the same registry write as btn_SetNumeric_Click, into the same subkey, for 23 date
    ''' options: the twelve months, record count, null count, latest and earliest date, and the
    ''' seven weekdays.
    ''' </summary>
    Private Sub btn_SetDate_Click(sender As Object, e As EventArgs) Handles btn_SetDate.Click
        Try
            Dim subKey As String = "MicrosoftWave3XL\\" & "JavaVM"
            Using parentKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software", True)
                Using rkey As RegistryKey = parentKey.CreateSubKey(subKey)

                    ''Date field

                    If cb_DPJan.Checked = True Then
                        ' Month value names are numbered by calendar month, from January as
                        ' gReDPM1 to December as gReDPM12, even though btn_Ok_Click collects these
                        ' boxes in a different order.
                        rkey.SetValue("gReDPM1", "1")
                    Else
                        rkey.SetValue("gReDPM1", "0")
                    End If

                    If cb_DPFeb.Checked = True Then
                        rkey.SetValue("gReDPM2", "1")
                    Else
                        rkey.SetValue("gReDPM2", "0")
                    End If

                    If cb_DPMar.Checked = True Then
                        rkey.SetValue("gReDPM3", "1")
                    Else
                        rkey.SetValue("gReDPM3", "0")
                    End If


                    If cb_DPApr.Checked = True Then
                        rkey.SetValue("gReDPM4", "1")
                    Else
                        rkey.SetValue("gReDPM4", "0")
                    End If

                    If cb_DPMay.Checked = True Then
                        rkey.SetValue("gReDPM5", "1")
                    Else
                        rkey.SetValue("gReDPM5", "0")
                    End If

                    If cb_DPJune.Checked = True Then
                        rkey.SetValue("gReDPM6", "1")
                    Else
                        rkey.SetValue("gReDPM6", "0")
                    End If

                    If cb_DPJuly.Checked = True Then
                        rkey.SetValue("gReDPM7", "1")
                    Else
                        rkey.SetValue("gReDPM7", "0")
                    End If

                    If cb_DPAug.Checked = True Then
                        rkey.SetValue("gReDPM8", "1")
                    Else
                        rkey.SetValue("gReDPM8", "0")
                    End If

                    If cb_DPSep.Checked = True Then
                        rkey.SetValue("gReDPM9", "1")
                    Else
                        rkey.SetValue("gReDPM9", "0")
                    End If

                    If cb_DPOct.Checked = True Then
                        rkey.SetValue("gReDPM10", "1")
                    Else
                        rkey.SetValue("gReDPM10", "0")
                    End If

                    If cb_DPNov.Checked = True Then
                        rkey.SetValue("gReDPM11", "1")
                    Else
                        rkey.SetValue("gReDPM11", "0")
                    End If

                    If cb_DPDec.Checked = True Then
                        rkey.SetValue("gReDPM12", "1")
                    Else
                        rkey.SetValue("gReDPM12", "0")
                    End If

                    If cb_DNoRecords.Checked = True Then
                        rkey.SetValue("gReDTot", "1")
                    Else
                        rkey.SetValue("gReDTot", "0")
                    End If

                    If cb_DNullValues.Checked = True Then
                        rkey.SetValue("gReDNlNo", "1")
                    Else
                        rkey.SetValue("gReDNlNo", "0")
                    End If

                    If cb_DLatestDate.Checked = True Then
                        rkey.SetValue("gReDLatD", "1")
                    Else
                        rkey.SetValue("gReDLatD", "0")
                    End If

                    If cb_DEarliestDate.Checked = True Then
                        rkey.SetValue("gReDEarD", "1")
                    Else
                        rkey.SetValue("gReDEarD", "0")
                    End If

                    ' Weekday names start at Monday: Monday is gReDPW1 and Sunday is gReDPW7.
                    If cb_DMonday.Checked = True Then
                        rkey.SetValue("gReDPW1", "1")
                    Else
                        rkey.SetValue("gReDPW1", "0")
                    End If

                    If cb_DTuesday.Checked = True Then
                        rkey.SetValue("gReDPW2", "1")
                    Else
                        rkey.SetValue("gReDPW2", "0")

                    End If

                    If cb_DWednesday.Checked = True Then
                        rkey.SetValue("gReDPW3", "1")
                    Else
                        rkey.SetValue("gReDPW3", "0")
                    End If

                    If cb_DThursday.Checked = True Then
                        rkey.SetValue("gReDPW4", "1")
                    Else
                        rkey.SetValue("gReDPW4", "0")
                    End If


                    If cb_DFriday.Checked = True Then
                        rkey.SetValue("gReDPW5", "1")
                    Else
                        rkey.SetValue("gReDPW5", "0")
                    End If

                    If cb_dSaturday.Checked = True Then
                        rkey.SetValue("gReDPW6", "1")
                    Else
                        rkey.SetValue("gReDPW6", "0")
                    End If

                    If cb_DSunday.Checked = True Then
                        rkey.SetValue("gReDPW7", "1")
                    Else
                        rkey.SetValue("gReDPW7", "0")
                    End If

                    ' Close only releases the key early; the Using block still disposes it
                    ' afterwards, and disposing a closed RegistryKey raises no error.
                    rkey.Close()
                End Using
            End Using

            ' Shown only if every SetValue above succeeded. A failure leaves the values written
            ' before it in place, shows no message, and is swallowed by the empty Catch.
            MessageBox.Show("Selected settings will be retained during next execution", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception

        End Try
    End Sub

End Class
