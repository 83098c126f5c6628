' Collects the settings for the same-row duplicate test that FrmResultsEarlyBinding runs. The user
' ticks at least two fields to compare, the fields to display, an optional condition and sc_no
' range, and Details or Summary output. OK turns these into shared gRe* query globals, copies them
' to ALgRe* audit globals, then shows a FrmNavigate grid or exports sheets, optionally into a new
' saved workbook. With eLambda_Status "True", eLambda_InSameRow_Function builds the same globals
' once and reruns the query for each chosen sheet in each chosen workbook. Under Option Compare
' Text, VB string = tests here ignore case.
Option Compare Text
Imports Microsoft.Office.Interop
Imports System.Data
Imports System.Drawing.Color

Public Class FrmDuplicatesInSameRow
    ''' <summary>
    ''' Name of the workbook written by an export; the single-run path reactivates it by this name
    ''' after the temporary sheets are deleted.
    ''' </summary>
    Dim NewFileName As String = Nothing
    Dim SheetFileName As String = Nothing
    ''' <summary>
    ''' Name of the workbook that was active when the dialog was created or OK was pressed. Export
    ''' code reactivates it by name, because copying sheets moves focus to the new workbook.
    ''' </summary>
    Dim Cp As String = Nothing
    'Added to StyLize Form Controls and Events
    Private Sub FrmDuplicatesInSameRow_Load(sender As Object, e As EventArgs) Handles Me.HandleCreated
        ' Set when the handle is created, so Cp has a value even if OK is never pressed; both OK
        ' paths capture it again just before running.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        ' The quick-tip key depends on the product flag; only the Pro flag gets the shorter key,
        ' and every other case uses the same full title.
        If GlobalVariable1.eCAAT_Pro_SelectState = True Then
            GlobalVariable1.QuickTip = "In Same Row"
        ElseIf GlobalVariable1.eCAAT_BI_SelectState = True Then
            GlobalVariable1.QuickTip = "Duplicates In Same Row"
        Else
            GlobalVariable1.QuickTip = "Duplicates In Same Row"
        End If

        Try
            ' Binding Enter and Esc to OK and Cancel and giving both buttons dialog results makes
            ' a click close the modal dialog. The validation branches in the OK paths keep it open
            ' by resetting DialogResult to None.
            Me.AcceptButton = Me.buttonOK
            Me.CancelButton = Me.buttonCancel
            Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.AcceptButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch
        End Try

        Try
            Me.SuspendLayout()
            Stylize(Me)
            GlobalVariable1.EmptyGlobalVariables()

            'Populating FieldCombobox
            cboFieldToDetect.Items.Clear()
            'The below "If and else loop" values are populated during Get Fields Function This was created for Backcard option.So the first if loop is executed only when back button is clicked in Analyse dialogue.
            If gCFAllFields.Count = gCFOrderFields.Count Then
                ' When both field lists have the same count, the ordered list gCFOrderFields is
                ' used so an earlier field order is kept; otherwise the combo falls back to
                ' gCFAllFields.
                For i As Integer = 0 To gCFOrderFields.Count - 1
                    cboFieldToDetect.Items.Add(gCFOrderFields(i))
                Next
            Else
                For i As Integer = 0 To gCFAllFields.Count - 1 'Else Block execute for NON Backcard
                    cboFieldToDetect.Items.Add(gCFAllFields(i))
                Next
            End If
            ' Items(0) throws when no fields were loaded. The catch below then skips everything
            ' after it in this block, including checking OptAll, filling the group-by list and
            ' removing the group-by tab.
            cboFieldToDetect.Text = cboFieldToDetect.Items(0)
            'End Of Field Combobox

            OptAll.Checked = True


            'Added For Group By
            AddGroupByFieldsPre(lstGrpAvlFlds)
            'End of Group By.

            Me.ResumeLayout()
            'Group by.

            TabCtrlDataIdentifyDuplicates.TabPages.RemoveAt(1) ' To make Group By permanent Invisible

        Catch ex As Exception

        End Try

        ' The display-field list is always filled from gCFOrderFields, whichever list fed the
        ' detect combo. Setting the select-all box to True fires
        ' Chk_LstSelFldSelAll_CheckedChanged, which ticks every field.
        Try

            'populating Select Fields
            For i As Integer = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields(i).ToString)
            Next
            'Select All Field
            Chk_LstSelFldSelAll.Checked = True

        Catch ex As Exception
        End Try

        ' Checking Rb_ExcelSheet fires Rb_ExcelSheet_CheckedChanged. In eLambda mode the
        ' save-location dialog therefore opens while the form is created, and Excel export, the
        ' only output of the batch path, is preselected.
        If eLambda_Status = "True" Then 'chk run whether iseLambda function or single function.
            Rb_ExcelSheet.Checked = True
        End If

    End Sub


    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        ' Clearing the modified flag leaves any template being edited as it was. Excel's alerts
        ' and screen updating are switched back on in case an earlier run left them off.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Validates the choices, builds the shared query strings, then runs the query once on the
    ''' current file. Each validation failure shows a message and leaves early; most also set
    ''' DialogResult to None so the OK button's dialog result does not close the form.
    ''' </summary>
    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click

        ' Under Option Compare Text this test ignores case, so "true" also selects the batch path.
        If eLambda_Status = "True" Then 'chk run whether iseLambda function or single function.
            eLambda_InSameRow_Function()

        Else
            'This block for Single Modulw Execution 

            Try


                ' When a saved template is being updated, its selected row is removed first and
                ' the template is marked modified. Failures here are ignored and the run
                ' continues.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If

            Catch ex As Exception

            End Try
            Dim i As Integer = 0
            GlobalVariable1.EmptyGlobalVariables()

            Dim Cnt = 0
            ' Each checked field is appended as a bracketed name plus a comma; with A and B
            ' checked, gReFirstFld becomes "[A],[B],". The count then rejects runs with fewer than
            ' two checked fields.
            For i = 0 To cboFieldToDetect.Items.Count - 1
                If cboFieldToDetect.GetItemChecked(i) Then
                    Cnt += 1
                    gReFirstFld = gReFirstFld + "["
                    gReFirstFld = gReFirstFld + cboFieldToDetect.Items(i).ToString
                    gReFirstFld = gReFirstFld + "]" + ","
                End If
            Next
            If Cnt <= 1 Then
                MessageBox.Show("Please Select at least two Field(s) for detect Duplicates in Same Row.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                DialogResult = DialogResult.None
                Exit Sub
            End If

            ' Saving to a new workbook needs both a folder and a name. An empty string compares
            ' equal to Nothing in VB, so blank values are rejected as well.
            If Rb_ExcelSheet.Checked = True Then

                If ExcelSheetLoc_NewWB = "New_WB" Then

                    If ExcelSheetLoc_WBLocation = Nothing Then
                        MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    If ExcelSheetLoc_WBName = Nothing Then
                        MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If

            End If

            'used to remove the comma from the value
            Try
                ' Drops the trailing comma, so "[A],[B]," becomes "[A],[B]".
                gReFirstFld = gReFirstFld.TrimEnd(CChar(","))
            Catch ex1 As Exception
                MessageBox.Show("Please Select at least two Field(s) for detect Duplicates", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                DialogResult = DialogResult.None
                Exit Sub
            End Try

            'Select All functionality

            Try
                ' gRESelFld_ToDis keeps the checked display fields as a list, while gReIncrVal
                ' joins them as "X,Y," and Substring cuts the last comma to give "X,Y". With
                ' nothing checked, Substring on an empty or Nothing value throws. The exception is
                ' swallowed and the Nothing test below rejects the run.
                gRESelFld_ToDis = New ArrayList
                For i = 0 To Lst_SelInputFld.Items.Count - 1
                    If Lst_SelInputFld.GetItemChecked(i) Then
                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
                        gReIncrVal = gReIncrVal + Lst_SelInputFld.Items(i).ToString + ","
                    End If

                Next

                gReIncrVal = gReIncrVal.Substring(0, gReIncrVal.Length - 1)
            Catch ex As Exception
            End Try

            If gReIncrVal = Nothing Then
                MessageBox.Show("Please Select at least One Field from select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                DialogResult = DialogResult.None
                Exit Sub
            End If

            'Select All functionality ENDS


            Dim retval As String()

            ' Details asks for row-level output; only Summary also builds gReMaxVal and gReSecFld.
            If (RadioDetails.Checked) Then
                gRePeriodType = "Details"

            ElseIf RadioSummary.Checked Then
                gRePeriodType = "Summary"

                'This function is added to Remove Count(isnull()) for Flagging Records and when for NON SQLSvr
                For i = 0 To cboFieldToDetect.Items.Count - 1
                    ' When Svr_sCAAT_Active is False, each checked field adds "
                    ' Count(isnull([F]))>=1 And". For A and B the text ends "...>=1 And
                    ' Count(isnull([B]))>=1 And", and Substring(0, Length-4) strips the final "
                    ' And" to leave " Count(isnull([A]))>=1 And Count(isnull([B]))>=1". When no
                    ' text was built, the Substring throws and is ignored.
                    If cboFieldToDetect.GetItemChecked(i) Then
                        If Svr_sCAAT_Active = False Then
                            gReMaxVal = gReMaxVal + " Count(isnull([" + cboFieldToDetect.Items(i).ToString + "]))" + ">=1 And"
                        End If
                    End If
                Next
                Try
                    gReMaxVal = gReMaxVal.Substring(0, gReMaxVal.Length - 4)
                Catch ex30 As Exception
                End Try
                'End of Flagging

                'for getting One Field Name (Primary)
                retval = gReFirstFld.Split(","c)
                ' The first entry of the bracketed list becomes gReSecFld, for example "[A]" from
                ' "[A],[B]"; in Details mode it is not set here.
                gReSecFld = retval(0)
                'End Of Function
            End If


            'gReMinVal 
            gReMinVal = "Asc"
            'gReMaxVal Contains Aggregate function to run.

            gReCondtoDisp = Trim(txtCondition.Text)
            gReActualcond = Trim(txtCondition.Text)
            ' The range bounds are copied as text and inserted unquoted into the BETWEEN clause
            ' below.
            gReRngFrom = txtFrom.Text
            gReRngTo = txtTo.Text
            gReTblNo = GlobalVariable1.gCurrentFileNo


            ' The four branches cover the two scope options, each with and without a condition.
            ' With condition [Amt]>100 and range 1 to 50: All gives " WHERE [Amt]>100", Range
            ' alone gives " WHERE  sc_no BETWEEN 1 AND 50", and both together give " WHERE
            ' [Amt]>100 AND  sc_no BETWEEN 1 AND 50". A blank condition counts as Nothing, and All
            ' with no condition clears both strings so no WHERE clause is added.
            If OptAll.Checked And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Nothing
                gReActualcond = Nothing
            ElseIf OptAll.Checked And Trim(txtCondition.Text) <> Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " + Trim(txtCondition.Text)
            ElseIf OptRange.Checked And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " + " " + "sc_no BETWEEN " + txtFrom.Text + " " + "AND" + " " + txtTo.Text
            ElseIf OptRange.Checked And Trim(txtCondition.Text) <> Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " + Trim(txtCondition.Text) + " " + "AND" + " " + " " + "sc_no BETWEEN " + txtFrom.Text + " " + "AND" + " " + txtTo.Text
            End If

            ' gReGroupBy is tested only when it is not Nothing. A run is refused when it contains
            ' the whole detect-field list or gReSecFld, and DialogResult None keeps the dialog
            ' open.
            If Not IsNothing(gReGroupBy) Then
                If gReGroupBy.Contains(gReFirstFld) Then
                    MessageBox.Show("Cannot Group By Field " & gReFirstFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                    DialogResult = DialogResult.None
                    Return
                    'validate gReGroupBy should not Contain Seondary Field
                ElseIf gReGroupBy.Contains(gReSecFld) Then
                    MessageBox.Show("Cannot Group By Field " & gReSecFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                    DialogResult = DialogResult.None
                    Return
                End If
            End If

            ' Captured again right before running because the result and export steps switch the
            ' active workbook; export cleanup returns to this workbook by name.
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name 'to track activeworkbook and loading results into it

            GFName = "Duplicates In Same Rows"
            ' The dialog closes before the query runs, so the rest of the work and any messages
            ' happen with this form already closed.
            Me.Close()

            EmptyAuditLogVariables()

            ' The audit copies are taken only after every gRe* value is final, so the log matches
            ' what the query used; gReintFld is copied as earlier code left it.
            ALgRechkFunc = GFName
            ALgRetypofFunc = GFName
            'Variables added to Log
            ALgReFirstFld = gReFirstFld
            ALgReSecFld = gReSecFld
            ALgReMinVal = gReMinVal
            ALgReMaxVal = gReMaxVal
            ALgReIncrVal = gReIncrVal
            ALgRePeriodType = gRePeriodType
            ALgReCondtoDisp = gReCondtoDisp
            ALgReActualcond = gReActualcond
            ALgReRngFrom = gReRngFrom
            ALgReRngTo = gReRngTo
            ALgReintFld = gReintFld

            Dim frm As FrmNavigate = New FrmNavigate
            ' The progress bar started here is ended on each later exit, through EndProgressBar.
            GlobalVariable1.STartProgressBar()

            With frm

                If Svr_sCAAT_Active = False Then
                    ' When Svr_sCAAT_Active is True this block is skipped and the grid opens
                    ' directly. Otherwise FrmResultsEarlyBinding runs the query; a False result
                    ' shows WINCER_Err_Msg and ends the run.
                    If FrmResultsEarlyBinding() Then

                        'Check for Classify Vr Done when No records found while Classifitionwork in Web reports
                        If HarmoniseSheetStatus = "HarmonisedTrue" Then 'Added for Scenario BUG when Data is Harmonised
                            ' With harmonised data the run jumps to L1, which only restores
                            ' Excel's alert and screen-updating flags; no grid or export follows.
                            Me.Close()
                            GoTo L1
                        End If

                        ' An empty first result table ends the run after a message, with no log
                        ' entry and no grid.
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return
                        End If
                        If Rb_ExcelSheet.Checked = True Then
                            ' Both lists are emptied before LoadClassify and ExportToExcel, so the
                            ' names read below come only from this run. AryClassifyFld names the
                            ' sheets to copy out, and AryClassifyDel names the sheets deleted from
                            ' the source workbook.
                            AryClassifyFld.Clear()
                            AryClassifyDel.Clear()

                            ' Alerts and screen updating stay off through the copy, save and
                            ' delete steps, so Excel shows no prompts such as sheet-deletion
                            ' confirmations; both are restored before this branch exits.
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ScreenUpdating = False

                            frm.LoadClassify()
                            frm.ExportToExcel()

                            Try
                                If ExcelSheetLoc_NewWB = "New_WB" Then

                                    Dim SavingLocation As String = ExcelSheetLoc_WBLocation
                                    NewFileName = ExcelSheetLoc_WBName

                                    Dim SefFilter As Integer = 0


                                    ' Sheets(array).Copy with no target puts the copies into a new
                                    ' workbook and activates it, and that workbook is then saved.
                                    ' Only one or two sheet names are handled; with any other
                                    ' count nothing is copied, and the save applies to whichever
                                    ' workbook is active.
                                    SefFilter = AryClassifyFld.Count

                                    Select Case SefFilter
                                        Case 1
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()

                                        Case 2
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()


                                    End Select

                                    'SaveIng the activesheet as new workbook
                                    ChDir(SavingLocation)
                                    ' Folder and name are joined with no separator, so
                                    ' ExcelSheetLoc_WBLocation must already end with one. The file
                                    ' is written in the Open XML workbook format.
                                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(SavingLocation & NewFileName, Excel.XlFileFormat.xlOpenXMLWorkbook)

                                End If
                            Catch ex As Exception
                                ' A failing copy or save reports Excel's message and jumps to L1,
                                ' skipping the temporary-sheet cleanup.
                                EndProgressBar()
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                GoTo L1

                            End Try

                            'Added for Deleting Classify Temp Result Sheet
                            Try
                                If ExcelSheetLoc_NewWB = "New_WB" Then
                                    ' The source workbook is reactivated by name so the temporary
                                    ' sheets are deleted from it rather than from the new copy.
                                    ' The new workbook is brought back to the front afterwards,
                                    ' and any error here is ignored.
                                    Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                    For i = 0 To AryClassifyDel.Count - 1
                                        Dim TableNo As String = Nothing
                                        TableNo = AryClassifyDel(i).ToString
                                        'delete sheet from workbook
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.Sheets(TableNo).Delete()
                                    Next
                                    Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                End If
                            Catch ex As Exception

                            End Try
                            'End of Deleting Classify Function

                            EndProgressBar()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            ' Export runs end here, so the audit entry and the result grid below
                            ' apply only to grid output.
                            Exit Sub
                        End If

                    Else
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndProgressBar()
                        Exit Sub
                    End If
                    'Added to Log
                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                End If


                EndProgressBar()

                ' Double buffering is switched on before ShowDialog to cut redraw flicker on large
                ' results; the form is disposed once its modal window closes.
                ExtensionMethods.ExtensionMethods.DoubleBuffered(.DataGridView1, True)

                .ShowDialog()
                .Dispose()

            End With
            frm = Nothing
            Me.Cursor = Cursors.Default
' Grid runs, harmonised runs and failed exports all pass through L1, which switches Excel's alerts
' and screen updating back on.
L1:         Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True

        End If

    End Sub
    'for cancel key to work on textbox
    Private Sub cboFieldToDetect_KeyDown(sender As Object, e As KeyEventArgs) Handles cboFieldToDetect.KeyDown
        ' Suppressing every key press stops typed text from reaching the control, so the field can
        ' be changed only with the mouse.
        e.SuppressKeyPress = True
    End Sub
    Private Sub cboSortBy_KeyDown(sender As Object, e As KeyEventArgs)
        e.SuppressKeyPress = True
    End Sub
    Private Sub txtResultDataIdentifyDupsConditionFX_KeyDown(sender As Object, e As KeyEventArgs)
        e.SuppressKeyPress = True
    End Sub
    Private Sub txtFrom_KeyDown(sender As Object, e As KeyEventArgs)
        e.SuppressKeyPress = True
    End Sub
    Private Sub txtTo_KeyDown(sender As Object, e As KeyEventArgs)
        e.SuppressKeyPress = True
    End Sub

    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        ' Opens the DuplicatesInSameRow.html topic from the help file of the active product flag;
        ' when Svr_sCAAT_Active is True, nothing is shown.
        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "DuplicatesInSameRow.html")
            ElseIf eCAAT_Pro_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "DuplicatesInSameRow.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "DuplicatesInSameRow.html")
            End If
        End If
    End Sub
    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptAll.CheckedChanged
        ' The range bounds can be edited only while Range is chosen.
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub
    Private Sub optRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptRange.CheckedChanged
        txtFrom.Enabled = True
        txtTo.Enabled = True
        ' Choosing Range resets the bounds to the whole table, 1 to gCFTotalRows. txtTo's Maximum
        ' is set before its value, so the upper bound is not over the limit when it is assigned.
        txtFrom.Text = 1
        txtFrom.Maximum = gCFTotalRows
        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows
    End Sub

    'for popping the form
    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        ' The filter dialog is modal. After it closes, gSoAPAnalyticalFilter is copied into the
        ' condition box, replacing any typed text.
        Dim FilterForm As FrmAnaliticalFilter = New FrmAnaliticalFilter
        FilterForm.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        FilterForm.Dispose()
    End Sub
    Private Sub ChkSelectAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkSelectAll.CheckedChanged
        ' Ticks or clears every detect field through the shared helpers.
        If ChkSelectAll.Checked Then
            SelectAll(cboFieldToDetect)
        Else
            UnSelectAll(cboFieldToDetect)
        End If
    End Sub

    'Added For Group By
    Private Sub buttonAnalyseGroupPrioritiseDownArrow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGroupPrioritizeDown.Click
        Try
            ' Moves the selected group-by field one place down. With A,B,C and B selected,
            ' Insert(1, C) gives A,C,B,C with the selection following B to index 2, and
            ' RemoveAt(3) drops the old C, leaving A,C,B. On the last item the Down button is
            ' disabled instead. Errors such as no selection or an empty list are swallowed.
            Dim Lastitemfromlist = lstGrpSelFlds.Items.Count - 1
            If lstGrpSelFlds.SelectedItem = lstGrpSelFlds.Items(Lastitemfromlist) Then
                BtnGroupPrioritizeDown.Enabled = False
                BtnGroupPrioritizeUp.Enabled = True
            Else
                lstGrpSelFlds.Items.Insert(lstGrpSelFlds.SelectedIndex, lstGrpSelFlds.Items(lstGrpSelFlds.SelectedIndex + 1))
                lstGrpSelFlds.Items.RemoveAt(lstGrpSelFlds.SelectedIndex + 1)
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub buttonAnalyseGroupDLeftArrow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGroupDLeftArrow.Click

        Try
            'Disabling Buttons
            BtnGroupSRightArrow.Enabled = True
            BtnGroupDRightArrow.Enabled = True
            BtnGroupSLeftArrow.Enabled = True
            BtnGroupDLeftArrow.Enabled = True
            BtnGroupPrioritizeUp.Enabled = False
            BtnGroupPrioritizeDown.Enabled = False
            For Each items In lstGrpSelFlds.Items
                lstGrpAvlFlds.Items.Add(items)

            Next
            lstGrpAvlFlds.Focus()
            lstGrpAvlFlds.SelectedIndex = 0
            lstGrpSelFlds.Items.Clear()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub buttonAnalyseGroupPrioritiseUpArrow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGroupPrioritizeUp.Click
        Try
            ' Mirror of the down move. With A,B,C and B selected, Insert(2, A) gives A,B,A,C, and
            ' RemoveAt(0) drops the first A, leaving B,A,C with B still selected. On the first
            ' item the Up button is disabled instead.
            If lstGrpSelFlds.SelectedItem = lstGrpSelFlds.Items(0) Then
                BtnGroupPrioritizeUp.Enabled = False
                BtnGroupPrioritizeDown.Enabled = True
            Else
                lstGrpSelFlds.Items.Insert(lstGrpSelFlds.SelectedIndex + 1, lstGrpSelFlds.Items(lstGrpSelFlds.SelectedIndex - 1))
                lstGrpSelFlds.Items.RemoveAt(lstGrpSelFlds.SelectedIndex - 1)
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub buttonAnalyseGroupSRightArrow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstGrpAvlFlds.MouseDoubleClick, BtnGroupSRightArrow.Click
        Try
            ' Moves the selected available field to the chosen list, from the button or a
            ' double-click. When the item came from the end of the available list, the chosen list
            ' gets focus; otherwise both lists reselect their first item. With nothing selected,
            ' Add(Nothing) throws and the move is ignored.
            BtnGroupSLeftArrow.Enabled = True
            BtnGroupDLeftArrow.Enabled = True
            Dim Lastitemfromlist = lstGrpAvlFlds.Items.Count - 1
            If lstGrpAvlFlds.SelectedItem = lstGrpAvlFlds.Items(Lastitemfromlist) Then
                lstGrpSelFlds.Items.Add(lstGrpAvlFlds.SelectedItem)
                lstGrpAvlFlds.Items.Remove(lstGrpAvlFlds.SelectedItem)
                lstGrpSelFlds.Focus()
                lstGrpSelFlds.SelectedIndex = 0
                BtnGroupSRightArrow.Enabled = True
                BtnGroupDRightArrow.Enabled = True

            Else
                lstGrpSelFlds.Items.Add(lstGrpAvlFlds.SelectedItem)
                lstGrpAvlFlds.Items.Remove(lstGrpAvlFlds.SelectedItem)
                lstGrpAvlFlds.Focus()
                lstGrpAvlFlds.SelectedIndex = 0
                lstGrpSelFlds.Focus()
                lstGrpSelFlds.SelectedIndex = 0
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub buttonAnalyseGroupDRightArrow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGroupDRightArrow.Click
        Try
            ' Moves all available fields to the chosen list and enables reordering.
            BtnGroupSLeftArrow.Enabled = True
            BtnGroupDLeftArrow.Enabled = True
            BtnGroupSRightArrow.Enabled = True
            BtnGroupDRightArrow.Enabled = True
            BtnGroupPrioritizeUp.Enabled = True
            BtnGroupPrioritizeDown.Enabled = True
            'Moving all the fields to Right Field
            For Each items In lstGrpAvlFlds.Items
                lstGrpSelFlds.Items.Add(items)
            Next
            lstGrpSelFlds.Focus()
            lstGrpSelFlds.SelectedIndex = 0
            lstGrpAvlFlds.Items.Clear()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub buttonAnalyseGroupSLeftArrow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstGrpSelFlds.MouseDoubleClick, BtnGroupSLeftArrow.Click
        Try

            ' Reverse of the single right move: the selected chosen field returns to the available
            ' list. When it was the bottom item, the priority buttons are disabled.
            BtnGroupDLeftArrow.Enabled = True
            BtnGroupSRightArrow.Enabled = True
            BtnGroupDRightArrow.Enabled = True
            BtnGroupSLeftArrow.Enabled = True
            Dim Lastitemfromlist = lstGrpSelFlds.Items.Count - 1
            If lstGrpSelFlds.SelectedItem = lstGrpSelFlds.Items(Lastitemfromlist) Then
                lstGrpAvlFlds.Items.Add(lstGrpSelFlds.SelectedItem)
                lstGrpSelFlds.Items.Remove(lstGrpSelFlds.SelectedItem)
                lstGrpAvlFlds.Focus()
                lstGrpAvlFlds.SelectedIndex = 0
                BtnGroupSLeftArrow.Enabled = True
                BtnGroupDLeftArrow.Enabled = True
                BtnGroupPrioritizeUp.Enabled = False
                BtnGroupPrioritizeDown.Enabled = False
            Else
                lstGrpAvlFlds.Items.Add(lstGrpSelFlds.SelectedItem)
                lstGrpSelFlds.Items.Remove(lstGrpSelFlds.SelectedItem)
                lstGrpSelFlds.Focus()
                lstGrpSelFlds.SelectedIndex = 0
                lstGrpAvlFlds.Focus()
                lstGrpAvlFlds.SelectedIndex = 0
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Chk_LstSelFldSelAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        ' Ticks or clears every display field; it also fires at load, when the box is set to
        ' checked.
        If Chk_LstSelFldSelAll.Checked Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub
    'Added for excelsheet inputLocation Save form
    Private Sub Rb_ExcelSheet_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        ' Checking Excel output opens the save-location dialog modally each time. The OK paths
        ' later read ExcelSheetLoc_NewWB, ExcelSheetLoc_WBLocation and ExcelSheetLoc_WBName;
        ' choosing the result form does nothing here.
        If Rb_ExcelSheet.Checked = True Then
            Dim ExcelSheetForm As New Frm_ExcelSheet_Location
            ExcelSheetForm.ShowDialog()
            ExcelSheetForm.Dispose()
        ElseIf Rb_ResultForm.Checked = True Then

        End If
    End Sub

    'Added for BI issue-478
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip window once it closes.
        Using QuickTip As New Frm_TipOftheDay
            QuickTip.ShowDialog()
        End Using
    End Sub
    'Added for eLambda
    Private Sub eLambda_InSameRow_Function()
        ' Batch version of the OK handler: the same validation and query strings are built once,
        ' and the query is then rerun for each selected sheet. Results leave only through Excel
        ' export; frm1 is never shown and no audit entry is added here.
        Dim i As Integer = 0
        GlobalVariable1.EmptyGlobalVariables()

        Dim Cnt = 0
        For i = 0 To cboFieldToDetect.Items.Count - 1
            If cboFieldToDetect.GetItemChecked(i) Then
                Cnt += 1
                gReFirstFld = gReFirstFld + "["
                gReFirstFld = gReFirstFld + cboFieldToDetect.Items(i).ToString
                gReFirstFld = gReFirstFld + "]" + ","
            End If
        Next
        If Cnt <= 1 Then
            MessageBox.Show("Please Select at least two Field(s) for detect Duplicates in Same Row.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            DialogResult = DialogResult.None
            Exit Sub
        End If

        If Rb_ExcelSheet.Checked = True Then

            If ExcelSheetLoc_NewWB = "New_WB" Then

                If ExcelSheetLoc_WBLocation = Nothing Then
                    MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If ExcelSheetLoc_WBName = Nothing Then
                    MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

        End If

        'used to remove the comma from the value
        Try
            gReFirstFld = gReFirstFld.TrimEnd(CChar(","))
        Catch ex1 As Exception
            MessageBox.Show("Please Select at least two Field(s) for detect Duplicates", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            DialogResult = DialogResult.None
            Exit Sub
        End Try

        'Select All functionality

        Try
            gRESelFld_ToDis = New ArrayList
            For i = 0 To Lst_SelInputFld.Items.Count - 1
                If Lst_SelInputFld.GetItemChecked(i) Then
                    gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
                    gReIncrVal = gReIncrVal + Lst_SelInputFld.Items(i).ToString + ","
                End If

            Next

            gReIncrVal = gReIncrVal.Substring(0, gReIncrVal.Length - 1)
        Catch ex As Exception
        End Try

        If gReIncrVal = Nothing Then
            MessageBox.Show("Please Select at least One Field from select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            DialogResult = DialogResult.None
            Exit Sub
        End If

        'Select All functionality ENDS


        Dim retval As String()

        If (RadioDetails.Checked) Then
            gRePeriodType = "Details"

        ElseIf RadioSummary.Checked Then
            gRePeriodType = "Summary"

            'This function is added to Remove Count(isnull()) for Flagging Records and when for NON SQLSvr
            For i = 0 To cboFieldToDetect.Items.Count - 1
                If cboFieldToDetect.GetItemChecked(i) Then
                    If Svr_sCAAT_Active = False Then
                        gReMaxVal = gReMaxVal + " Count(isnull([" + cboFieldToDetect.Items(i).ToString + "]))" + ">=1 And"
                    End If
                End If
            Next
            Try
                gReMaxVal = gReMaxVal.Substring(0, gReMaxVal.Length - 4)
            Catch ex30 As Exception
            End Try
            'End of Flagging

            'for getting One Field Name (Primary)
            retval = gReFirstFld.Split(","c)
            gReSecFld = retval(0)
            'End Of Function
        End If


        'gReMinVal 
        gReMinVal = "Asc"
        'gReMaxVal Contains Aggregate function to run.

        gReCondtoDisp = Trim(txtCondition.Text)
        gReActualcond = Trim(txtCondition.Text)
        gReRngFrom = txtFrom.Text
        gReRngTo = txtTo.Text
        gReTblNo = GlobalVariable1.gCurrentFileNo


        If OptAll.Checked And Trim(txtCondition.Text) = Nothing Then
            gReCondtoDisp = Nothing
            gReActualcond = Nothing
        ElseIf OptAll.Checked And Trim(txtCondition.Text) <> Nothing Then
            gReCondtoDisp = Trim(txtCondition.Text)
            gReActualcond = " WHERE " + Trim(txtCondition.Text)
        ElseIf OptRange.Checked And Trim(txtCondition.Text) = Nothing Then
            gReCondtoDisp = Trim(txtCondition.Text)
            gReActualcond = " WHERE " + " " + "sc_no BETWEEN " + txtFrom.Text + " " + "AND" + " " + txtTo.Text
        ElseIf OptRange.Checked And Trim(txtCondition.Text) <> Nothing Then
            gReCondtoDisp = Trim(txtCondition.Text)
            gReActualcond = " WHERE " + Trim(txtCondition.Text) + " " + "AND" + " " + " " + "sc_no BETWEEN " + txtFrom.Text + " " + "AND" + " " + txtTo.Text
        End If

        If Not IsNothing(gReGroupBy) Then
            If gReGroupBy.Contains(gReFirstFld) Then
                MessageBox.Show("Cannot Group By Field " & gReFirstFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                DialogResult = DialogResult.None
                Return
                'validate gReGroupBy should not Contain Seondary Field
            ElseIf gReGroupBy.Contains(gReSecFld) Then
                MessageBox.Show("Cannot Group By Field " & gReSecFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                DialogResult = DialogResult.None
                Return
            End If
        End If

        ' As in the single run, Cp is fixed here so the batch can return to this workbook after
        ' each export.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name 'to track activeworkbook and loading results into it

        GFName = "Duplicates In Same Rows"
        Me.Close()

        EmptyAuditLogVariables()

        ALgRechkFunc = GFName
        ALgRetypofFunc = GFName
        'Variables added to Log
        ALgReFirstFld = gReFirstFld
        ALgReSecFld = gReSecFld
        ALgReMinVal = gReMinVal
        ALgReMaxVal = gReMaxVal
        ALgReIncrVal = gReIncrVal
        ALgRePeriodType = gRePeriodType
        ALgReCondtoDisp = gReCondtoDisp
        ALgReActualcond = gReActualcond
        ALgReRngFrom = gReRngFrom
        ALgReRngTo = gReRngTo
        ALgReintFld = gReintFld

        'Checking how many workbook are opened which was selected for running function
        For xy As Integer = 0 To eLambda_WorkbookNames.Count - 1
            ' Each workbook in eLambda_WorkbookNames is brought forward through its window. If no
            ' window has that name, the activation throws and the workbook is skipped. xy+1 is the
            ' workbook's one-based position and is used in export file names.
            Dim wbname = eLambda_WorkbookNames(xy).ToString
            Try
                ' If activation fails, this workbook is skipped.
                Globals.ThisAddIn.Application.Windows(wbname).Activate()
            Catch ex As Exception
                Continue For
            End Try

            ' s keeps the full path of the workbook being processed.
            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName 'Storing Activate Workbook Name which was opened

            'Adding To ArrayList to check whether Active WB has worksheet which was selected from FrmAppActiveWBSheetSelection FORM
            Dim SheetNameList As New ArrayList
            ' Sheet names are gathered first so each selected sheet can be checked for presence; a
            ' failure partway through leaves the list partly filled.
            Try
                For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                    SheetNameList.Add(ws.Name)
                Next
            Catch ex As Exception
            End Try

            'Loop to check whether Active WB has worksheet which was selected from FrmAppActiveWBSheetSelection FORM
            For yz As Integer = 0 To eLambda_WorksheetNames.Count - 1
                Dim sheetname = eLambda_WorksheetNames(yz).ToString
                ' ArrayList.Contains uses String.Equals, so this match is case-sensitive despite
                ' Option Compare Text. A missing sheet jumps to L2, which still ends the progress
                ' bar and saves the active workbook before the next sheet name is tried.
                If SheetNameList.Contains(sheetname) Then
                Else
                    GoTo L2
                End If

                WINCER_PF.processThread.Show("Loading " & Chr(34) & sheetname & Chr(34) & " Results...Please Wait")
                ' tabname gets the sheet name with a trailing $, so Sales becomes Sales$, and is
                ' set before FrmResultsEarlyBinding runs for that sheet.
                tabname = sheetname & "$"
                Dim frm1 As FrmNavigate = New FrmNavigate
                GlobalVariable1.STartProgressBar()

                With frm1

                    If Svr_sCAAT_Active = False Then
                        If FrmResultsEarlyBinding() Then

                            'Check for Classify Vr Done when No records found while Classifitionwork in Web reports
                            If HarmoniseSheetStatus = "HarmonisedTrue" Then 'Added for Scenario BUG when Data is Harmonised
                                ' A harmonised result ends the whole batch at L1, leaving later
                                ' sheets and workbooks unprocessed.
                                Me.Close()
                                GoTo L1
                            End If

                            ' Unlike the single run, an empty result only shows a message, and the
                            ' loop carries on with the next sheet.
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            ElseIf Rb_ExcelSheet.Checked = True Then
                                AryClassifyFld.Clear()
                                AryClassifyDel.Clear()

                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.ScreenUpdating = False

                                frm1.LoadClassify()
                                frm1.ExportToExcel()

                                Try
                                    If ExcelSheetLoc_NewWB = "New_WB" Then

                                        Dim SavingLocation As String = ExcelSheetLoc_WBLocation
                                        ' Each export gets its own file name in the form
                                        ' sheet_position_name; for sheet Sales in the second
                                        ' workbook with name Dups this gives Sales_2_Dups.
                                        NewFileName = sheetname & "_" & (xy + 1) & "_" & ExcelSheetLoc_WBName

                                        Dim SefFilter As Integer = 0


                                        SefFilter = AryClassifyFld.Count

                                        Select Case SefFilter
                                            Case 1
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()

                                            Case 2
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()


                                        End Select

                                        'SaveIng the activesheet as new workbook
                                        ChDir(SavingLocation)
                                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(SavingLocation & NewFileName, Excel.XlFileFormat.xlOpenXMLWorkbook)

                                    End If
                                Catch ex As Exception
                                    ' A failed copy or save returns to the workbook named in Cp
                                    ' and skips to L2, so the batch continues with the next sheet.
                                    EndProgressBar()
                                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                    GoTo L2

                                End Try

                                'Added for Deleting Classify Temp Result Sheet
                                Try
                                    If ExcelSheetLoc_NewWB = "New_WB" Then
                                        ' Temporary sheets are deleted from the Cp workbook;
                                        ' unlike the single run, focus is not moved back to the
                                        ' new workbook afterwards.
                                        Globals.ThisAddIn.Application.Workbooks(Cp).Activate()

                                        For k As Integer = 0 To AryClassifyDel.Count - 1
                                            Dim TableNo As String = Nothing
                                            TableNo = AryClassifyDel(k).ToString
                                            'delete sheet from workbook
                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                            Globals.ThisAddIn.Application.Sheets(TableNo).Delete()
                                        Next

                                    End If
                                Catch ex As Exception

                                End Try
                                'End of Deleting Classify Function


                            End If

                        Else
                            ' A failed query run stops the remaining batch at once.
                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            Exit Sub
                        End If
                    End If
                End With
                frm1 = Nothing
' L2 runs after every sheet, whether found or not. It ends the progress bar and saves whichever
' workbook is active at that moment.
L2:             EndProgressBar()
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next
            ' One more save, made after every sheet name has been tried for this workbook.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Next

        Me.Cursor = Cursors.Default
' Normal completion and the harmonised jump both restore Excel's alerts and screen updating here.
L1:     Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
End Class
