' Drives the column-statistics dialog. Master checkboxes toggle the month and weekday options. The
' three type checkboxes switch which option groups are visible and fill the field lists from
' gCFNum, gCFDate and gCFStr. eLambda_ColumnStatistics_Function turns the dialog's state into
' shared values: GlobalVariable1.ColStatistics_Status, the selected-field list and the three
' option lists. Only then does it create a FrmAnalysisStatistics and call
' ColumnStatistics_ExcelView for each requested sheet of each listed workbook. The field-list and
' type-checkbox handlers swallow exceptions in empty Catch blocks, so a failure there leaves the
' dialog partly updated and raises no error.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Excel

Partial Public Class Frm_AnalysisStatistics_Validate_New
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Master switch for the twelve month options. Checked sets each month checkbox and unchecked
    ''' clears each one. Nothing here copies a single month's change back to the master box, so
    ''' individual months can still be changed afterwards.
    ''' </summary>
    Private Sub cb_DMonths_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_DMonths.CheckedChanged
        If cb_DMonths.Checked = True Then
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
        Else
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
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the seven weekday options. Saturday's control is named cb_dSaturday with a
    ''' lower-case d, which matters when renaming or searching these controls.
    ''' </summary>
    Private Sub cb_DDays_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_DDays.CheckedChanged
        If cb_DDays.Checked = True Then
            cb_DMonday.Checked = True
            cb_DTuesday.Checked = True
            cb_DWednesday.Checked = True
            cb_DThursday.Checked = True
            cb_DFriday.Checked = True
            cb_dSaturday.Checked = True
            cb_DSunday.Checked = True
        Else
            cb_DMonday.Checked = False
            cb_DTuesday.Checked = False
            cb_DWednesday.Checked = False
            cb_DThursday.Checked = False
            cb_DFriday.Checked = False
            cb_dSaturday.Checked = False
            cb_DSunday.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Runs when the selection in Clb_Fields changes and reads the checked count at that moment.
    ''' With Rb_CharFld on and more than one field checked, the inconsistent-data option is hidden
    ''' and unchecked, so it cannot reach gCFSelStatsOptionCharacter during the run. With zero or
    ''' one checked field nothing here makes it visible again.
    ''' </summary>
    Private Sub Clb_Fields_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Clb_Fields.SelectedIndexChanged

        Try
            If Me.Rb_CharFld.Checked = True Then
                If Me.Clb_Fields.CheckedItems.Count > 1 Then
                    Me.Chk_InconsistentData.Visible = False
                    Me.Chk_InconsistentData.Checked = False
                Else
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Shows the tip form modally. Using disposes it once the dialog is closed.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using tipfrm As New Frm_TipOftheDay
            tipfrm.ShowDialog()
        End Using
    End Sub


    ''' <summary>
    ''' Checking picks the numeric layout: the numeric option group and GroupBox2 are shown, and the
    ''' date and character groups are hidden. None of the type handlers unchecks the other type
    ''' boxes, so several types can be checked at once while only the most recently checked type's
    ''' groups stay visible.
    ''' </summary>
    Private Sub Chk_Numeric_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Numeric.CheckedChanged
        If Chk_Numeric.Checked = True Then
            Try
                If Me.Chk_Numeric.Checked = True Then
                    Me.Grp_NumericFld.Visible = True
                    Me.Grp_DateFld.Visible = False
                    Me.Grp_CharacterFld.Visible = False
                    Me.GroupBox2.Visible = True
                    Me.Grp_DateFlds.Visible = False
                    Me.Grp_CharFlds.Visible = False

                    'CHECK NUMERIC FIELDS
                    Clb_Fields.Items.Clear()
                    ' Inserting at i for i = 0, 1, 2 and so on appends, so the list keeps gCFNum's
                    ' order. Clearing the list first keeps a second check of the box from adding
                    ' duplicates.
                    For i As Integer = 0 To gCFNum.Count - 1
                        Clb_Fields.Items.Insert(i, gCFNum(i))
                    Next
                    ' The first numeric field starts out checked. If gCFNum is empty there is no
                    ' index 0, so SetItemChecked throws and the empty Catch leaves the groups
                    ' shown with an empty list.
                    Clb_Fields.SetItemChecked(0, True)
                End If
            Catch ex As Exception
            End Try
        ElseIf Chk_Numeric.Checked = False Then
            Try
                ' Unchecking the type clears every checked field, so none is collected when the
                ' statistics are built.
                For i As Integer = 0 To Clb_Fields.Items.Count - 1
                    ' Only the check marks are removed; group visibility is left as it was.
                    Clb_Fields.SetItemChecked(i, False)
                Next
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Date counterpart of the numeric handler. It shows Grp_DateFld and Grp_DateFlds and hides the
    ''' character groups and the numeric groups, including GroupBox2.
    ''' </summary>
    Private Sub Chk_DateFld_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_DateFld.CheckedChanged
        If Chk_DateFld.Checked = True Then
            Try
                If Me.Chk_DateFld.Checked = True Then
                    Me.Grp_NumericFld.Visible = False
                    Me.Grp_DateFld.Visible = True
                    Me.Grp_CharacterFld.Visible = False
                    Me.GroupBox2.Visible = False
                    Me.Grp_DateFlds.Visible = True
                    Me.Grp_CharFlds.Visible = False

                    ' loading the date field fields to combo list box
                    Clb_DateFields.Items.Clear()
                    ' Appends gCFDate's entries in their own order after the list has been
                    ' cleared.
                    For i As Integer = 0 To gCFDate.Count - 1
                        Clb_DateFields.Items.Insert(i, gCFDate(i))
                    Next i
                    ' The first date field starts out checked. An empty gCFDate throws here, and
                    ' the exception is absorbed, leaving an empty list.
                    Clb_DateFields.SetItemChecked(0, True)

                End If

            Catch ex As Exception

            End Try
        ElseIf Chk_DateFld.Checked = False Then
            ' Every checked date field is unchecked, so none is collected.
            Try
                For i As Integer = 0 To Clb_DateFields.Items.Count - 1
                    Clb_DateFields.SetItemChecked(i, False)
                Next
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Character counterpart of the numeric handler. It shows Grp_CharacterFld and Grp_CharFlds and
    ''' hides the numeric groups, including GroupBox2, and the date groups.
    ''' </summary>
    Private Sub Chk_CharacterFld_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_CharacterFld.CheckedChanged
        If Chk_CharacterFld.Checked = True Then

            Try

                If Me.Chk_CharacterFld.Checked = True Then
                    Me.Grp_NumericFld.Visible = False
                    Me.Grp_DateFld.Visible = False
                    Me.Grp_CharacterFld.Visible = True
                    Me.GroupBox2.Visible = False
                    Me.Grp_DateFlds.Visible = False
                    Me.Grp_CharFlds.Visible = True

                    ' loading the character fields to combo list box
                    Clb_CharFields.Items.Clear()
                    ' Appends gCFStr's entries in their own order after the list has been cleared.
                    For i As Integer = 0 To gCFStr.Count - 1
                        Clb_CharFields.Items.Insert(i, gCFStr(i))
                    Next i
                    ' The first character field starts out checked. An empty gCFStr throws here,
                    ' and the exception is absorbed, leaving an empty list.
                    Clb_CharFields.SetItemChecked(0, True)
                End If

            Catch ex As Exception

            End Try
        ElseIf Chk_CharacterFld.Checked = False Then
            ' Every checked character field is unchecked, so none is collected.
            Try
                For i As Integer = 0 To Clb_CharFields.Items.Count - 1
                    Clb_CharFields.SetItemChecked(i, False)
                Next
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds the column-statistics run from the dialog. It records the chosen column types,
    ''' collects the checked fields and the checked option captions into the shared lists, then
    ''' produces results for each requested sheet of each listed workbook. Any exception inside the
    ''' main Try ends the run with a message and then closes the form.
    ''' </summary>
    Private Sub eLambda_ColumnStatistics_Function()

        ' Called before anything for this run is built, so the status string and shared values are
        ' filled after the reset, not before it.
        Call GlobalVariable1.EmptyGlobalVariables()
        Try
            If Me.Chk_Numeric.Checked = True Then
                ' Each checked type name is appended with a trailing comma.
                GlobalVariable1.ColStatistics_Status += "Numeric" & ","
            End If

            If Me.Chk_DateFld.Checked = True Then
                GlobalVariable1.ColStatistics_Status += "Date" & ","
            End If

            If Me.Chk_CharacterFld.Checked = True Then
                GlobalVariable1.ColStatistics_Status += "Character" & ","
            End If
            ' Example: with Numeric and Character checked, "Numeric,Character," becomes
            ' "Numeric,Character". With no type checked nothing is appended. An error in this
            ' block is ignored and the run goes on.
            GlobalVariable1.ColStatistics_Status = GlobalVariable1.ColStatistics_Status.TrimEnd(",")
        Catch ex As Exception
        End Try

        Try
            ' Cleared so that selections from an earlier run do not carry over.
            gCFSelStatsFlds.Clear()
            gCFSelStatsOptionCharacter.Clear()
            gCFSelStatsOptionDate.Clear()
            gCFSelStatsOptionNumeric.Clear()

            ' Fields are gathered from all three lists whatever the type boxes show. The
            ' unchecking handlers are what keep a deselected type's fields out. The combined list
            ' holds numeric fields first, then date fields, then character fields.
            For i As Integer = 0 To Me.Clb_Fields.Items.Count - 1
                If Me.Clb_Fields.GetItemChecked(i) = True Then
                    gCFSelStatsFlds.Add(Me.Clb_Fields.Items.Item(i))
                End If
            Next

            For i As Integer = 0 To Me.Clb_DateFields.Items.Count - 1
                If Me.Clb_DateFields.GetItemChecked(i) = True Then
                    gCFSelStatsFlds.Add(Me.Clb_DateFields.Items.Item(i))
                End If
            Next

            For i As Integer = 0 To Me.Clb_CharFields.Items.Count - 1
                If Me.Clb_CharFields.GetItemChecked(i) = True Then
                    gCFSelStatsFlds.Add(Me.Clb_CharFields.Items.Item(i))
                End If
            Next

            ' This exit comes before the progress bar starts and before Me.Close, so the dialog
            ' stays open for the user to pick fields. The DisplayAlerts and ScreenUpdating lines
            ' at the end are not reached on this path.
            If gCFSelStatsFlds.Count = 0 Then
                MessageBox.Show("Select the fields to find statistics", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Started only once at least one field has been selected.
            Call STartProgressBar()

            Try
                ' Each option list stores checkbox captions, not control names, so editing a
                ' checkbox's Text changes the value recorded. An exception stops only the rest of
                ' the current option block; the next block still runs.
                If Me.cb_NAbsolute.Checked = True Then
                    gCFSelStatsOptionNumeric.Add(cb_NAbsolute.Text.ToString)
                End If
                If Me.cb_NAverageNegetive.Checked = True Then
                    gCFSelStatsOptionNumeric.Add(cb_NAverageNegetive.Text.ToString)
                End If
                If Me.cb_NAveragePositive.Checked = True Then
                    gCFSelStatsOptionNumeric.Add(cb_NAveragePositive.Text.ToString)
                End If
                If Me.cb_NMaxValue.Checked = True Then
                    gCFSelStatsOptionNumeric.Add(cb_NMaxValue.Text.ToString)
                End If
                If Me.cb_NMinValue.Checked = True Then
                    gCFSelStatsOptionNumeric.Add(cb_NMinValue.Text.ToString)
                End If
                If Me.cb_NNetvalue.Checked = True Then
                    gCFSelStatsOptionNumeric.Add(cb_NNetvalue.Text.ToString)
                End If
                If Me.cb_NNullValues.Checked = True Then
                    gCFSelStatsOptionNumeric.Add(cb_NNullValues.Text.ToString)
                End If
                If Me.cb_NNumberNegetive.Checked = True Then
                    gCFSelStatsOptionNumeric.Add(cb_NNumberNegetive.Text.ToString)
                End If
                If Me.cb_NNumberPositive.Checked = True Then
                    gCFSelStatsOptionNumeric.Add(cb_NNumberPositive.Text.ToString)
                End If
                If Me.cb_NNumberZeroValue.Checked = True Then
                    gCFSelStatsOptionNumeric.Add(cb_NNumberZeroValue.Text.ToString)
                End If
                If Me.cb_NRange.Checked = True Then
                    gCFSelStatsOptionNumeric.Add(cb_NRange.Text.ToString)
                End If
                If Me.cb_NSum.Checked = True Then
                    gCFSelStatsOptionNumeric.Add(cb_NSum.Text.ToString)
                End If
                If Me.cb_NSumNegetive.Checked = True Then
                    gCFSelStatsOptionNumeric.Add(cb_NSumNegetive.Text.ToString)
                End If
                If Me.cb_NTotalRows.Checked = True Then
                    gCFSelStatsOptionNumeric.Add(cb_NTotalRows.Text.ToString)
                End If
                If Me.cb_NVariance.Checked = True Then
                    gCFSelStatsOptionNumeric.Add(cb_NVariance.Text.ToString)
                End If
                If Me.Chk_Sum_PositiveRecords.Checked = True Then
                    gCFSelStatsOptionNumeric.Add(Chk_Sum_PositiveRecords.Text.ToString)
                End If

                If Me.Chk_AvgAllRecords.Checked = True Then
                    gCFSelStatsOptionNumeric.Add(Chk_AvgAllRecords.Text.ToString)
                End If
                If Me.Chk_DistinctRecords.Checked = True Then
                    gCFSelStatsOptionNumeric.Add(Chk_DistinctRecords.Text.ToString)
                End If
                If Me.Chk_InconsistentFormaula.Checked = True Then
                    gCFSelStatsOptionNumeric.Add(Chk_InconsistentFormaula.Text.ToString)
                End If

            Catch ex As Exception
            End Try

            Try
                gCFSelStatsOptionDate.Clear()
                ' Items go in following the order of these tests, not calendar order: March, then
                ' February, then January, then December. Anything reading gCFSelStatsOptionDate by
                ' position sees this order.
                If Me.cb_DNoRecords.Checked = True Then
                    gCFSelStatsOptionDate.Add(cb_DNoRecords.Text.ToString)
                End If
                If Me.cb_DPMar.Checked = True Then
                    gCFSelStatsOptionDate.Add(cb_DPMar.Text.ToString)
                End If
                If Me.cb_DPFeb.Checked = True Then
                    gCFSelStatsOptionDate.Add(cb_DPFeb.Text.ToString)
                End If
                If Me.cb_DPJan.Checked = True Then
                    gCFSelStatsOptionDate.Add(cb_DPJan.Text.ToString)
                End If
                If Me.cb_DPDec.Checked = True Then
                    gCFSelStatsOptionDate.Add(cb_DPDec.Text.ToString)
                End If
                If Me.cb_DPNov.Checked = True Then
                    gCFSelStatsOptionDate.Add(cb_DPNov.Text.ToString)
                End If
                If Me.cb_DPOct.Checked = True Then
                    gCFSelStatsOptionDate.Add(cb_DPOct.Text.ToString)
                End If
                If Me.cb_DPSep.Checked = True Then
                    gCFSelStatsOptionDate.Add(cb_DPSep.Text.ToString)
                End If
                If Me.cb_DPApr.Checked = True Then
                    gCFSelStatsOptionDate.Add(cb_DPApr.Text.ToString)
                End If
                If Me.cb_DPMay.Checked = True Then
                    gCFSelStatsOptionDate.Add(cb_DPMay.Text.ToString)
                End If
                If Me.cb_DLatestDate.Checked = True Then
                    gCFSelStatsOptionDate.Add(cb_DLatestDate.Text.ToString)
                End If
                If Me.cb_DNullValues.Checked = True Then
                    gCFSelStatsOptionDate.Add(cb_DNullValues.Text.ToString)
                End If
                If Me.cb_DPJune.Checked = True Then
                    gCFSelStatsOptionDate.Add(cb_DPJune.Text.ToString)
                End If
                If Me.cb_DPJuly.Checked = True Then
                    gCFSelStatsOptionDate.Add(cb_DPJuly.Text.ToString)
                End If
                If Me.cb_DPAug.Checked = True Then
                    gCFSelStatsOptionDate.Add(cb_DPAug.Text.ToString)
                End If
                If Me.cb_DTuesday.Checked = True Then
                    gCFSelStatsOptionDate.Add(cb_DTuesday.Text.ToString)
                End If
                If Me.cb_DThursday.Checked = True Then
                    gCFSelStatsOptionDate.Add(cb_DThursday.Text.ToString)
                End If
                If Me.cb_DWednesday.Checked = True Then
                    gCFSelStatsOptionDate.Add(cb_DWednesday.Text.ToString)
                End If
                If Me.cb_DMonday.Checked = True Then
                    gCFSelStatsOptionDate.Add(cb_DMonday.Text.ToString)
                End If
                If Me.cb_DSunday.Checked = True Then
                    gCFSelStatsOptionDate.Add(cb_DSunday.Text.ToString)
                End If
                If Me.cb_dSaturday.Checked = True Then
                    gCFSelStatsOptionDate.Add(cb_dSaturday.Text.ToString)
                End If
                If Me.cb_DFriday.Checked = True Then
                    gCFSelStatsOptionDate.Add(cb_DFriday.Text.ToString)
                End If
                If Me.cb_DEarliestDate.Checked = True Then
                    gCFSelStatsOptionDate.Add(cb_DEarliestDate.Text.ToString)
                End If

                If Me.Chk_InconsistentDate.Checked = True Then
                    gCFSelStatsOptionDate.Add(Chk_InconsistentDate.Text.ToString)
                End If

            Catch ex As Exception

            End Try

            Try
                gCFSelStatsOptionCharacter.Clear()
                ' The letter options likewise follow the order of these tests, not alphabetical
                ' order.
                If Me.cb_CStartL.Checked = True Then
                    gCFSelStatsOptionCharacter.Add(cb_CStartL.Text.ToString)
                End If
                If Me.cb_CStartQ.Checked = True Then
                    gCFSelStatsOptionCharacter.Add(cb_CStartQ.Text.ToString)
                End If
                If Me.cb_CStartR.Checked = True Then
                    gCFSelStatsOptionCharacter.Add(cb_CStartR.Text.ToString)
                End If
                If Me.cb_CStartS.Checked = True Then
                    gCFSelStatsOptionCharacter.Add(cb_CStartS.Text.ToString)
                End If
                If Me.cb_CStartM.Checked = True Then
                    gCFSelStatsOptionCharacter.Add(cb_CStartM.Text.ToString)
                End If
                If Me.cb_CStartO.Checked = True Then
                    gCFSelStatsOptionCharacter.Add(cb_CStartO.Text.ToString)
                End If
                If Me.cb_CStartP.Checked = True Then
                    gCFSelStatsOptionCharacter.Add(cb_CStartP.Text.ToString)
                End If
                If Me.cb_CStartN.Checked = True Then
                    gCFSelStatsOptionCharacter.Add(cb_CStartN.Text.ToString)
                End If
                If Me.cb_CStartI.Checked = True Then
                    gCFSelStatsOptionCharacter.Add(cb_CStartI.Text.ToString)
                End If
                If Me.cb_CNullValues.Checked = True Then
                    gCFSelStatsOptionCharacter.Add(cb_CNullValues.Text.ToString)
                End If

                If Me.cb_CStatingValue.Checked = True Then
                    gCFSelStatsOptionCharacter.Add(cb_CStatingValue.Text.ToString)
                End If
                If Me.cb_CNoOfRows.Checked = True Then
                    gCFSelStatsOptionCharacter.Add(cb_CNoOfRows.Text.ToString)
                End If
                If Me.cb_CStartH.Checked = True Then
                    gCFSelStatsOptionCharacter.Add(cb_CStartH.Text.ToString)
                End If
                If Me.cb_CStartG.Checked = True Then
                    gCFSelStatsOptionCharacter.Add(cb_CStartG.Text.ToString)
                End If
                If Me.cb_CStartF.Checked = True Then
                    gCFSelStatsOptionCharacter.Add(cb_CStartF.Text.ToString)
                End If
                If Me.cb_CStartE.Checked = True Then
                    gCFSelStatsOptionCharacter.Add(cb_CStartE.Text.ToString)
                End If
                If Me.cb_CEndingValue.Checked = True Then
                    gCFSelStatsOptionCharacter.Add(cb_CEndingValue.Text.ToString)
                End If
                If Me.cb_CStartA.Checked = True Then
                    gCFSelStatsOptionCharacter.Add(cb_CStartA.Text.ToString)
                End If
                If Me.cb_CStartK.Checked = True Then
                    gCFSelStatsOptionCharacter.Add(cb_CStartK.Text.ToString)
                End If
                If Me.cb_CStartJ.Checked = True Then
                    gCFSelStatsOptionCharacter.Add(cb_CStartJ.Text.ToString)
                End If
                If Me.cb_CStartB.Checked = True Then
                    gCFSelStatsOptionCharacter.Add(cb_CStartB.Text.ToString)
                End If
                If Me.cb_CStartC.Checked = True Then
                    gCFSelStatsOptionCharacter.Add(cb_CStartC.Text.ToString)
                End If
                If Me.cb_CStartD.Checked = True Then
                    gCFSelStatsOptionCharacter.Add(cb_CStartD.Text.ToString)
                End If
                If Me.cb_CStartU.Checked = True Then
                    gCFSelStatsOptionCharacter.Add(cb_CStartU.Text.ToString)
                End If
                If Me.cb_CStartW.Checked = True Then
                    gCFSelStatsOptionCharacter.Add(cb_CStartW.Text.ToString)
                End If
                If Me.cb_CStartX.Checked = True Then
                    gCFSelStatsOptionCharacter.Add(cb_CStartX.Text.ToString)
                End If
                If Me.cb_CStartV.Checked = True Then
                    gCFSelStatsOptionCharacter.Add(cb_CStartV.Text.ToString)
                End If
                If Me.cb_CStartY.Checked = True Then
                    gCFSelStatsOptionCharacter.Add(cb_CStartY.Text.ToString)
                End If
                If Me.cb_CStartZ.Checked = True Then
                    gCFSelStatsOptionCharacter.Add(cb_CStartZ.Text.ToString)
                End If
                If Me.cb_CStartT.Checked = True Then
                    gCFSelStatsOptionCharacter.Add(cb_CStartT.Text.ToString)
                End If

                ' Chk_InconsistentData may already have been unchecked by
                ' Clb_Fields_SelectedIndexChanged when several character-mode fields were checked.
                If Me.Chk_InconsistentData.Checked = True Then
                    gCFSelStatsOptionCharacter.Add(Chk_InconsistentData.Text.ToString)
                End If

            Catch ex As Exception
            End Try

            ' Every name in eLambda_WorksheetNames is tried in every workbook from
            ' eLambda_WorkbookNames.
            For i As Integer = 0 To GlobalVariable1.eLambda_WorkbookNames.Count - 1

                ' The workbook name is used to look up the window to activate in
                ' Application.Windows, and everything after that works on the active workbook.
                Dim wbname As String = GlobalVariable1.eLambda_WorkbookNames.Item(i).ToString
                Try
                    ' A failed activation skips this workbook.
                    Globals.ThisAddIn.Application.Windows(wbname & "").Activate()
                Catch ex As Exception
                    Continue For
                End Try

                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                ' The active workbook's sheet names are gathered so that requested names can be
                ' tested with Contains. That test is case-sensitive, so "sales" does not match a
                ' sheet named "Sales". If enumeration fails partway, the list is partial and later
                ' sheets count as absent.
                Dim sheetnamesList As New ArrayList
                Try
                    For Each sht In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        sheetnamesList.Add(sht.Name)
                    Next
                Catch ex As Exception
                End Try


                For j = 0 To GlobalVariable1.eLambda_WorksheetNames.Count - 1

                    Dim wbtab As String = GlobalVariable1.eLambda_WorksheetNames.Item(j).ToString

                    ' A name the workbook lacks jumps to the label and skips the message, tabname
                    ' and output form.
                    If sheetnamesList.Contains(wbtab) = True Then
                        ' do nothing

                    Else
                        GoTo LopOPbigen
                    End If

                    ' Example: wbtab "Sales" shows Loading "Sales" Results...Please Wait, since
                    ' Chr(34) is the double quote.
                    WINCER_PF.processThread.Show("Loading " & Chr(34) & wbtab & Chr(34) & " Results...Please Wait")

                    ' Example: "Sales" becomes "Sales$". It is assigned before a fresh
                    ' FrmAnalysisStatistics is created, so it holds the current sheet when
                    ' ColumnStatistics_ExcelView runs.
                    tabname = wbtab & "$"
                    ' A new output form is created for each sheet that is found.
                    Dim ColStatOPFrm As New FrmAnalysisStatistics
                    Call ColStatOPFrm.ColumnStatistics_ExcelView()
LopOPbigen:

                    ' Found and skipped sheets both reach this point, so the progress bar is ended
                    ' and the workbook saved once for each requested sheet name.
                    Call EndProgressBar()
                    Call Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
                ' One more save of the workbook after all its requested sheets have been handled.
                Call Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next

        Catch ex As Exception
            ' Any exception from field collection or output lands here, and the remaining
            ' workbooks and sheets are not processed.
            Call EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' The form closes on success and after an error, but not after the early exit for no
        ' selected fields.
        Me.Close()
        ' EndProgressBar runs again here even when the loop has already called it.
        Call EndProgressBar()

        ' Set back to True on both the success path and the error path, whether or not anything in
        ' this method changed them.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

End Class
