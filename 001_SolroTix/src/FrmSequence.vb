' Collects the settings for a numeric sequence run (sequence field, available fields, filter
' condition, row range and an optional group-by field) and writes them into global variables
' declared outside this class. It then hands the run to FrmNavigate, which either shows the
' results in a grid or exports them to Excel sheets. Before each run, the minimum of the chosen
' field is read through OLE DB and stored as the starting value. With the new-workbook option, the
' exported sheets are copied out, saved to the chosen folder, and then deleted from the source
' workbook, whose name is held in Cp. A batch routine repeats the run for each listed worksheet
' found in each listed workbook, and Option Compare Text makes string comparisons such as
' eLambda_Status = "True" case-insensitive.
Option Compare Text
Imports Microsoft.VisualBasic
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports SolroTix.ExtensionMethods

Public Class FrmSequence
    ''' <summary>
    ''' Name the exported workbook was saved under; the single run uses it to bring that workbook
    ''' back to the front after sheets are deleted from the source.
    ''' </summary>
    Dim NewFileName As String = Nothing
    Dim SheetFileName As String = Nothing
    ''' <summary>
    ''' Name of the source workbook, taken on load and again just before export, so the code can
    ''' switch back to it by name to delete the exported sheets.
    ''' </summary>
    Dim Cp As String = Nothing

    ''' <summary>
    ''' Runs the sequence once on the current sheet. The steps run in a fixed order: validate the
    ''' output choice, clear and refill the globals, read the minimum, build the condition and
    ''' group-by, close the form, copy the audit values, then either log a template step or run and
    ''' present the results.
    ''' </summary>
    Private Sub buttonOK_Click(sender As System.Object, e As System.EventArgs) Handles buttonOK.Click
        ' In batch mode the separate routine below does the whole run over several workbooks, so
        ' this handler stops after calling it.
        If eLambda_Status = "True" Then
            Call eLambda_NumericSequence_Function()
            Exit Sub
        Else

        End If
        ' When a saved template is being updated, its selected row is deleted so the new settings
        ' replace it; any failure there is ignored and the run goes on.
        Try
            If SavedTemplate_UpdateStatus = "True" Then
                SavedTemplate_ModifiedStatus = "True"
                Call Delete_SavedTemplate_SelectedRow()
            End If
        Catch ex As Exception

        End Try

        ' A new-workbook export needs both a folder and a name before anything runs; if either is
        ' missing, the handler returns and the form stays open for correction.
        If Rb_ExcelSheet.Checked = True Then
            If ExcelSheetLoc_NewWB = "New_WB" Then
                If ExcelSheetLoc_WBLocation = Nothing Then
                    MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf ExcelSheetLoc_WBName = Nothing Then
                    MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        End If

        ' Globals are cleared before being refilled, so values from an earlier run cannot leak
        ' into this one.
        Call EmptyGlobalVariables()
        gReActualcond = Nothing
        Dim DamMin As Double
        Try
            gReFirstFld = lstSequence.SelectedItem
            gReSecFld = lstAvlFlds.SelectedItem
            ' The condition is kept twice: as typed, for display and the log, and as the copy that
            ' later gets the Where prefix.
            gReCondtoDisp = Trim(txtCondition.Text)
            gReActualcond = Trim(txtCondition.Text)
            gReRngFrom = txtFrom.Text
            gReRngTo = txtTo.Text
            Dim ConString As String
            ' Demo mode reads a fixed local Access database; otherwise the workbook at the path in
            ' s is opened as an Excel source, with HDR=YES so the first row supplies the column
            ' names.
            If gREeCAATDemo = True Then
                ConString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
            Else
                ConString = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
            End If

            Dim sSql As String

            Using Con As New OleDbConnection(ConString)
                Con.Open()

                ' Brackets allow spaces in field and sheet names. For example, field Amount and
                ' table Data$ give Select Min([Amount]) From [Data$].
                sSql = "Select Min([" & gReFirstFld & "]) From [" & tabname & "]"

                Dim sAgeComm As New OleDbCommand(sSql, Con)
                sAgeComm.CommandType = CommandType.Text
                Dim sAgereader As OleDbDataReader
                sAgereader = sAgeComm.ExecuteReader()
                ' An aggregate query returns a single row, so this loop assigns DamMin once.
                While sAgereader.Read
                    DamMin = sAgereader(0).ToString
                End While
                Con.Close()
            End Using
            ' The minimum becomes the run's starting value and is copied into the audit values
            ' below.
            gReMinVal = DamMin

            ' Only a non-empty condition gets the Where prefix; an empty box leaves gReActualcond
            ' as the empty trimmed text.
            If Trim(txtCondition.Text) <> Nothing Then
                gReActualcond = txtCondition.Text.Replace("[", "[")

                gReActualcond = "Where " & gReActualcond
            End If

            ' Grouping by the sequence field itself is refused. Setting DialogResult to None keeps
            ' the dialog open as the handler returns.
            If lstGrpSelFlds.SelectedItems.Count <> 0 Then
                If gReFirstFld = lstGrpSelFlds.SelectedItem.ToString Then
                    MessageBox.Show("Cannot Group By Field " & gReFirstFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = DialogResult.None
                    Exit Sub
                Else
                    ' The brackets are added here so the group-by name can go straight into query
                    ' text.
                    gReGroupBy = "[" & lstGrpSelFlds.SelectedItem.ToString & "]"
                End If
            End If


            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Globals.ThisAddIn.Application.DisplayFormulaBar = True
            ' Closing does not end the handler; the remaining steps still execute.
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            ' Cp is taken again just before the export, so the deletion step later returns to the
            ' workbook that was active when the run began.
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

            GFName = "Sequence"
            Call EmptyAuditLogVariables()

            ' The audit log receives a copy of each run value, tagged with the function labels set
            ' here.
            ALgRechkFunc = "SameSimilarity"
            ALgRetypofFunc = "SameSimilarity"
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
            ' In template-recording mode the step is only logged under the name Numeric Sequence,
            ' and nothing is computed or shown.
            If eCTemp = "Yes" Then
                temp_GFunName = "Numeric Sequence"
                Call AddTo_TemplateLog(1)
            Else
                Dim NewFrm As New FrmNavigate()
                Call STartProgressBar()
                With NewFrm
                    ' When FrmResultsEarlyBinding returns True, the results are read from the
                    ' first table of cDs; on False, the shared error message is shown and the
                    ' handler returns.
                    If FrmResultsEarlyBinding() = True Then
                        ' For a harmonised sheet, Exit Try jumps past the outer handler to the
                        ' final resets of alerts, screen updating and cursor.
                        If HarmoniseSheetStatus = "HarmonisedTrue" Then
                            Me.Close()
                            Call EndProgressBar()
                            Exit Try
                        End If
                        If cDs.Tables(0).Rows.Count = 0 Then
                            Call EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        Else
                            ' For Excel output, the classify lists are cleared before LoadClassify
                            ' and ExportToExcel, so the sheet names read below come from this run
                            ' only. Alerts and screen updating stay off while the sheets are
                            ' built.
                            If Rb_ExcelSheet.Checked = True Then
                                Call AryClassifyFld.Clear()
                                Call AryClassifyDel.Clear()
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                Call NewFrm.LoadClassify()
                                Call NewFrm.ExportToExcel()
                                Try
                                    If ExcelSheetLoc_NewWB = "New_WB" Then
                                        Dim NewSavewbDest As String = ExcelSheetLoc_WBLocation 'New WB Destination
                                        NewFileName = ExcelSheetLoc_WBName 'New WB Name 

                                        ' Only one or two result sheets are copied. Copy with no
                                        ' destination puts the selected sheets into a new
                                        ' workbook, which becomes the active one and is saved
                                        ' next.
                                        Select Case AryClassifyFld.Count
                                            Case 1

                                                Call Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                                Call Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                Call Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                            Case 2

                                                Call Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                                Call Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                Call Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                        End Select

                                        ' Folder and name are joined with no separator, so the
                                        ' stored location must end with one. For example,
                                        ' D:\Results\ and Seq.xlsx give D:\Results\Seq.xlsx.
                                        ChDir(NewSavewbDest)
                                        ' Saved in xlsx format, with no backup copy and the access
                                        ' mode left unchanged.
                                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(NewSavewbDest & NewFileName, Excel.XlFileFormat.xlOpenXMLWorkbook, , , , False, Excel.XlSaveAsAccessMode.xlNoChange)

                                    End If
                                Catch ex As Exception
                                    ' A failed copy or save restores Excel's alerts and screen
                                    ' updating before the message, because the run ends here.
                                    EndProgressBar()
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    MessageBox.Show("The workbook could not be saved: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End Try
                                ' Switches back to the source workbook by name to delete the
                                ' listed sheets, with alerts off to skip Excel's confirmation.
                                ' Then the exported workbook is activated again. Failures in
                                ' this block are swallowed so the resets below still run.
                                Try
                                    If ExcelSheetLoc_NewWB = "New_WB" Then
                                        Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                        For c As Integer = 0 To AryClassifyDel.Count - 1
                                            Dim DeCellValue As String = Nothing
                                            DeCellValue = AryClassifyDel(c).ToString
                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                            Globals.ThisAddIn.Application.Sheets(DeCellValue).Delete()
                                        Next
                                        Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                    End If
                                Catch ex As Exception

                                End Try

                                ' Excel-sheet output finishes here; the result grid below is
                                ' reached only with the results-form option.
                                Call EndProgressBar()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Exit Sub
                            End If
                        End If
                    Else
                        MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Call EndProgressBar()
                        Exit Sub
                    End If

                    Call EndProgressBar()

                    ' The audit entry records how many result rows the run produced.
                    Call AddToAuditLog(cDs.Tables(0).Rows.Count)

                    ' Double buffering the grid reduces flicker while large results are scrolled
                    ' or repainted.
                    Call ExtensionMethods.DoubleBuffered(NewFrm.DataGridView1, True)
                    ' Shown modally, so the handler waits here until the results window is closed,
                    ' then disposes it.
                    .ShowDialog()
                    .Dispose()
                End With
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Call EndProgressBar()
            End If
        Catch ex As Exception
            ' Any unexpected error closes the form, stops the progress bar, shows the shared error
            ' text, and restores Excel's alerts, screen updating and cursor.
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Call EndProgressBar()
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Exit Sub
        End Try
        ' Both the normal end and the Exit Try path arrive here to restore Excel's display state.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
    End Sub

    ''' <summary>
    ''' Moves the selected field one place up. For example, with A, B, C and B selected, A is
    ''' inserted at index 2, giving A, B, A, C; then index 0 is removed, giving B, A, C. At the top
    ''' the button is disabled instead, and errors such as an empty selection are ignored.
    ''' </summary>
    Private Sub buttonDataSequencePriorityUpArrow_Click(sender As System.Object, e As System.EventArgs) Handles buttonDataSequencePriorityUpArrow.Click
        Try
            If lstSelFlds.SelectedItem = lstSelFlds.Items(0) Then
                buttonDataSequencePriorityUpArrow.Enabled = False
                buttonDataSequencePriorityDownArrow.Enabled = True
            Else
                lstSelFlds.Items.Insert(lstSelFlds.SelectedIndex + 1, lstSelFlds.Items(lstSelFlds.SelectedIndex - 1))
                lstSelFlds.Items.RemoveAt(lstSelFlds.SelectedIndex - 1)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected field one place down. The item below is inserted at the selected index,
    ''' and the entry after the one the list then reports as selected is removed. At the bottom the
    ''' button is disabled instead.
    ''' </summary>
    Private Sub buttonDataSequencePriorityDownArrow_Click(sender As System.Object, e As System.EventArgs) Handles buttonDataSequencePriorityDownArrow.Click
        Try
            Dim icount As Integer = lstSelFlds.Items.Count - 1
            If lstSelFlds.SelectedItem = lstSelFlds.Items(icount) Then
                buttonDataSequencePriorityDownArrow.Enabled = False
                buttonDataSequencePriorityUpArrow.Enabled = True
            Else
                lstSelFlds.Items.Insert(lstSelFlds.SelectedIndex, lstSelFlds.Items(lstSelFlds.SelectedIndex + 1))
                lstSelFlds.Items.RemoveAt(lstSelFlds.SelectedIndex + 1)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Swallows every keystroke, so the box cannot be typed into once this is attached to its
    ''' KeyDown event.
    ''' </summary>
    Private Sub txtResultDataIdentifyUniqueConditionFX_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs)
        e.SuppressKeyPress = True
    End Sub

    ''' <summary>
    ''' Same keystroke blocking, for the range-from box.
    ''' </summary>
    Private Sub txtResultDataIdentifyUniqueRangeFromVal_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs)
        e.SuppressKeyPress = True
    End Sub

    ''' <summary>
    ''' Same keystroke blocking, for the range-to box.
    ''' </summary>
    Private Sub txtResultDataIdentifyUniqueRangeToVal_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs)
        e.SuppressKeyPress = True
    End Sub

    ''' <summary>
    ''' Help opens only when Svr_sCAAT_Active is False. The help file is chosen by the edition
    ''' flags, checked in the order shown, and one of them uses a different topic page.
    ''' </summary>
    Private Sub buttonHelp_Click(sender As System.Object, e As System.EventArgs) Handles buttonHelp.Click
        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Sequence.html")
            ElseIf eCAAT_Pro_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "NumericSequence.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "NumericSequence.html")
            End If

        End If
    End Sub

    ''' <summary>
    ''' Cancel resets the template-modified flag that the OK path sets, and it restores Excel's
    ''' alerts and screen updating.
    ''' </summary>
    Private Sub buttonCancel_Click(sender As System.Object, e As System.EventArgs) Handles buttonCancel.Click

        SavedTemplate_ModifiedStatus = "False"

        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' All rows: the range boxes are disabled, but their last values are still copied into the
    ''' globals on OK.
    ''' </summary>
    Private Sub optAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles OptAll.CheckedChanged
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub
    ''' <summary>
    ''' Range mode caps both boxes at the total row count. Maximum is set before each value so the
    ''' default fits, giving 1 to gCFTotalRows, for example 1 to 500.
    ''' </summary>
    Private Sub optRange_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles OptRange.CheckedChanged
        txtFrom.Enabled = True
        txtTo.Enabled = True
        txtFrom.Maximum = gCFTotalRows
        txtFrom.Text = 1
        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows
    End Sub

    ''' <summary>
    ''' The filter builder is modal; once it closes, its result is read from gSoAPAnalyticalFilter
    ''' and replaces the condition text.
    ''' </summary>
    Private Sub CmdFX_Click(sender As System.Object, e As System.EventArgs) Handles CmdFX.Click
        Dim newFrm As New FrmAnaliticalFilter()
        newFrm.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        newFrm.Dispose()
    End Sub

    ''' <summary>
    ''' Moves every available field to the selected list, then sets the buttons so only leftward
    ''' moves and priority changes remain possible.
    ''' </summary>
    Private Sub labelDataSequenceDoubleRightArrow_Click(sender As System.Object, e As System.EventArgs) Handles butnDataSequenceDoubleRightArrow.Click
        butnDataSequenceSingleLeftArrow.Enabled = True
        butnDataSequenceDoubleLeftArrow.Enabled = True

        butnDataSequenceSingleRightArrow.Enabled = False
        butnDataSequenceDoubleRightArrow.Enabled = False

        buttonDataSequencePriorityUpArrow.Enabled = True
        buttonDataSequencePriorityDownArrow.Enabled = True

        For Each item In lstAvlFlds.Items
            lstSelFlds.Items.Add(item)
        Next item
        lstSelFlds.Focus()
        lstSelFlds.SelectedIndex = 0
        lstAvlFlds.Items.Clear()
    End Sub

    ''' <summary>
    ''' Moves the selected available field across, and also runs on a double-click. Moving the last
    ''' one disables the rightward buttons; otherwise both lists reselect their first entry. An
    ''' empty list or missing selection raises an exception, which is swallowed.
    ''' </summary>
    Private Sub labelDataSequenceSingleRightArrow_Click(sender As System.Object, e As System.EventArgs) Handles butnDataSequenceSingleRightArrow.Click, lstAvlFlds.MouseDoubleClick
        Try
            butnDataSequenceSingleLeftArrow.Enabled = True
            butnDataSequenceDoubleLeftArrow.Enabled = True
            Dim icount As Integer = lstAvlFlds.Items.Count - 1
            If icount = 0 AndAlso lstAvlFlds.SelectedItem = lstAvlFlds.Items(icount) Then
                lstSelFlds.Items.Add(lstAvlFlds.SelectedItem)
                lstAvlFlds.Items.Remove(lstAvlFlds.SelectedItem)
                lstSelFlds.Focus()
                lstSelFlds.SelectedIndex = 0
                butnDataSequenceSingleRightArrow.Enabled = False
                butnDataSequenceDoubleRightArrow.Enabled = False
            Else
                lstSelFlds.Items.Add(lstAvlFlds.SelectedItem)
                lstAvlFlds.Items.Remove(lstAvlFlds.SelectedItem)
                lstAvlFlds.Focus()
                lstAvlFlds.SelectedIndex = 0

                lstSelFlds.Focus()
                lstSelFlds.SelectedIndex = 0
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns every selected field to the available list and disables the leftward and priority
    ''' buttons, since nothing is left to move or order.
    ''' </summary>
    Private Sub labelDataSequenceDoubleLeftArrow_Click(sender As System.Object, e As System.EventArgs) Handles butnDataSequenceDoubleLeftArrow.Click
        Try
            butnDataSequenceSingleRightArrow.Enabled = True
            butnDataSequenceDoubleRightArrow.Enabled = True

            butnDataSequenceDoubleLeftArrow.Enabled = False
            buttonDataSequencePriorityUpArrow.Enabled = False
            buttonDataSequencePriorityDownArrow.Enabled = False
            For Each item In lstSelFlds.Items
                lstAvlFlds.Items.Add(item)
            Next item
            lstAvlFlds.Focus()
            lstAvlFlds.SelectedIndex = 0
            lstSelFlds.Items.Clear()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns one selected field, also on a double-click. Moving the last one disables the
    ''' leftward and priority buttons; otherwise both lists reselect their first entry.
    ''' </summary>
    Private Sub labelDataSequenceSingleLeftArrow_Click(sender As System.Object, e As System.EventArgs) Handles butnDataSequenceSingleLeftArrow.Click, lstSelFlds.MouseDoubleClick
        Try
            butnDataSequenceDoubleLeftArrow.Enabled = True
            butnDataSequenceSingleRightArrow.Enabled = True
            butnDataSequenceDoubleRightArrow.Enabled = True

            Dim icount As Integer = lstSelFlds.Items.Count - 1
            If icount = 0 AndAlso lstSelFlds.SelectedItem = lstSelFlds.Items(icount) Then
                lstAvlFlds.Items.Add(lstSelFlds.SelectedItem)
                lstSelFlds.Items.Remove(lstSelFlds.SelectedItem)
                lstAvlFlds.Focus()
                lstAvlFlds.SelectedIndex = 0
                butnDataSequenceSingleLeftArrow.Enabled = False
                butnDataSequenceDoubleLeftArrow.Enabled = False

                buttonDataSequencePriorityUpArrow.Enabled = False
                buttonDataSequencePriorityDownArrow.Enabled = False

            Else
                lstAvlFlds.Items.Add(lstSelFlds.SelectedItem)
                lstSelFlds.Items.Remove(lstSelFlds.SelectedItem)

                lstSelFlds.Focus()
                lstSelFlds.SelectedIndex = 0

                lstAvlFlds.Focus()
                lstAvlFlds.SelectedIndex = 0
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Load records the active workbook name, fills the lists from the field-type collections and
    ''' sets the defaults for the run.
    ''' </summary>
    Private Sub FrmSequence_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Numeric Sequence"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Numeric Sequence"
        Else
            QuickTip = "Numeric Sequence"
        End If

        Try
            Call Stylize(Me)
            OptAll.Checked = True

            butnDataSequenceSingleLeftArrow.Enabled = False
            butnDataSequenceDoubleLeftArrow.Enabled = False
            ' Both collections are tested, and only when neither has a field is the form disposed,
            ' before any list is filled.
            If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                MessageBox.Show("No Numeric Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()
                Exit Sub
            End If
            Call EmptyGlobalVariables()

            ' The sequence list gets only gCFNum fields, while the available list also gets
            ' string, money and date fields. Selecting index 0 inside the loop leaves the first
            ' item selected.
            For seqvar = 0 To gCFNum.Count - 1
                lstSequence.Items.Add(gCFNum(seqvar))
                lstSequence.Focus()
                lstSequence.SelectedIndex = 0
            Next seqvar

            For avlvar = 0 To gCFNum.Count - 1
                lstAvlFlds.Items.Add(gCFNum(avlvar))
                lstAvlFlds.Focus()
                lstAvlFlds.SelectedIndex = 0
            Next avlvar

            For dmvar = 0 To gCFStr.Count - 1
                lstAvlFlds.Items.Add(gCFStr(dmvar))
            Next dmvar

            For dmvar = 0 To gCFMoney.Count - 1
                lstAvlFlds.Items.Add(gCFMoney(dmvar))
            Next dmvar

            For dmvar = 0 To gCFDate.Count - 1
                lstAvlFlds.Items.Add(gCFDate(dmvar))
            Next dmvar
            ' The default range is the whole sheet, from row 1 to gCFTotalRows.
            txtFrom.Text = 1
            txtTo.Text = gCFTotalRows

            ' Group by Tab Setting
            tabCtrlDataSequence.TabPages.RemoveAt(1)


            ' The group-by list allows a single choice from all fields; the OK path rejects the
            ' sequence field itself.
            lstGrpSelFlds.Items.Clear()

            lstGrpSelFlds.SelectionMode = SelectionMode.One
            For dmvar = 0 To gCFAllFields.Count - 1
                lstGrpSelFlds.Items.Add(gCFAllFields(dmvar))

            Next dmvar

        Catch ex As Exception
        End Try
        ' In batch mode, Excel-sheet output is forced. This raises the radio button's change
        ' event, which opens the location dialog.
        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True 'eLambda
        End If
    End Sub
    ''' <summary>
    ''' Runs on both check and uncheck; only a newly checked Excel-sheet option shows the location
    ''' dialog, modally, and disposes it when it closes.
    ''' </summary>
    Private Sub Rb_ExcelSheet_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        If Rb_ExcelSheet.Checked = True Then
            Dim Frm As New Frm_ExcelSheet_Location
            Frm.ShowDialog()
            Frm.Dispose()
        ElseIf Rb_ResultForm.Checked = True Then

        End If
    End Sub

    ''' <summary>
    ''' Using disposes the tip window once its modal display ends.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using New_Frm As New Frm_TipOftheDay()
            New_Frm.ShowDialog()
        End Using
    End Sub
    ''' <summary>
    ''' Batch version of the run. It does the same validation, global setup, minimum query and audit
    ''' values, then runs each listed worksheet inside each listed workbook, saving as it goes.
    ''' </summary>
    Private Sub eLambda_NumericSequence_Function()

        If Rb_ExcelSheet.Checked = True Then
            If ExcelSheetLoc_NewWB = "New_WB" Then
                If ExcelSheetLoc_WBLocation = Nothing Then
                    MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf ExcelSheetLoc_WBName = Nothing Then
                    MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        End If

        Call EmptyGlobalVariables()
        gReActualcond = Nothing
        Dim DamMin As Double
        Try
            gReFirstFld = lstSequence.SelectedItem
            gReSecFld = lstAvlFlds.SelectedItem
            gReCondtoDisp = Trim(txtCondition.Text)
            gReActualcond = Trim(txtCondition.Text)
            gReRngFrom = txtFrom.Text
            gReRngTo = txtTo.Text
            Dim ConString As String
            If gREeCAATDemo = True Then
                ConString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
            Else
                ConString = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
            End If

            Dim sSql As String

            Using Con As New OleDbConnection(ConString)
                Con.Open()

                ' The minimum is read once, before the loops, from the current s and tabname, so
                ' every sheet processed below shares this starting value.
                sSql = "Select Min([" & gReFirstFld & "]) From [" & tabname & "]"

                Dim sAgeComm As New OleDbCommand(sSql, Con)
                sAgeComm.CommandType = CommandType.Text
                Dim sAgereader As OleDbDataReader
                sAgereader = sAgeComm.ExecuteReader()
                While sAgereader.Read
                    DamMin = sAgereader(0).ToString
                End While
                Con.Close()
            End Using
            gReMinVal = DamMin

            If Trim(txtCondition.Text) <> Nothing Then
                gReActualcond = txtCondition.Text.Replace("[", "[")

                gReActualcond = "Where " & gReActualcond
            End If

            If lstGrpSelFlds.SelectedItems.Count <> 0 Then
                If gReFirstFld = lstGrpSelFlds.SelectedItem.ToString Then
                    MessageBox.Show("Cannot Group By Field " & gReFirstFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = DialogResult.None
                    Exit Sub
                Else
                    gReGroupBy = "[" & lstGrpSelFlds.SelectedItem.ToString & "]"
                End If
            End If


            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Globals.ThisAddIn.Application.DisplayFormulaBar = True
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

            GFName = "Sequence"
            Call EmptyAuditLogVariables()

            ALgRechkFunc = "SameSimilarity"
            ALgRetypofFunc = "SameSimilarity"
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

            ' Outer loop over the workbook names; each one is brought to the front by its window
            ' caption before its sheets are handled.
            For sCount = 0 To eLambda_WorkbookNames.Count - 1

                Dim wkbook_sCount = eLambda_WorkbookNames(sCount).ToString
                Try
                    ' If the window cannot be activated, this workbook is skipped.
                    Globals.ThisAddIn.Application.Windows(wkbook_sCount & "").Activate()
                Catch ex As Exception
                    Continue For
                End Try

                ' s and Cp are reset to the workbook now active, so the deletion step can return
                ' to it by name.
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                ' Sheet names are gathered first, so requested sheets absent from this workbook
                ' can be skipped.
                Dim arrSheets As New ArrayList()
                Try
                    For Each sheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        arrSheets.Add(sheet.Name)
                    Next
                Catch ex As Exception
                End Try

                For tCount = 0 To eLambda_WorksheetNames.Count - 1
                    Dim sheet_tCount = eLambda_WorksheetNames(tCount).ToString

                    ' A missing sheet jumps to SkipClipboard, which still stops the progress bar
                    ' and saves the active workbook.
                    If arrSheets.Contains(sheet_tCount) Then
                    Else
                        GoTo SkipClipboard
                    End If

                    PRISAREX_PF.processThread.Show("Loading """ & sheet_tCount & """ Results...Please Wait")
                    ' The dollar suffix is how the Excel OLE DB provider names a whole worksheet
                    ' as a table; for example, sheet Jan becomes Jan$.
                    tabname = sheet_tCount & "$"
                    If eCTemp = "Yes" Then
                        temp_GFunName = "Numeric Sequence"
                        Call AddTo_TemplateLog(1)
                    Else
                        Dim NewFrm As New FrmNavigate()
                        Call STartProgressBar()
                        With NewFrm
                            If FrmResultsEarlyBinding() = True Then
                                ' Exit Try here leaves both loops, so a harmonised sheet ends the
                                ' whole batch.
                                If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                    Me.Close()
                                    Call EndProgressBar()
                                    Exit Try
                                End If
                                ' Unlike the single run, an empty result only shows a message, and
                                ' the loop goes on to the next sheet.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    Call EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    If Rb_ExcelSheet.Checked = True Then
                                        Call AryClassifyFld.Clear()
                                        Call AryClassifyDel.Clear()
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.ScreenUpdating = False
                                        Call NewFrm.LoadClassify()
                                        Call NewFrm.ExportToExcel()
                                        Try
                                            If ExcelSheetLoc_NewWB = "New_WB" Then
                                                Dim NewSavewbDest As String = ExcelSheetLoc_WBLocation 'New WB Destination
                                                ' Each file name is unique per sheet and workbook.
                                                ' For example, sheet Jan in the second workbook with
                                                ' name Out.xlsx gives Jan_2_Out.xlsx.
                                                NewFileName = sheet_tCount & "_" & (sCount + 1) & "_" & ExcelSheetLoc_WBName 'New WB Name 

                                                Select Case AryClassifyFld.Count
                                                    Case 1

                                                        Call Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                                        Call Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                        Call Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                                    Case 2

                                                        Call Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                                        Call Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                        Call Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                                End Select

                                                ChDir(NewSavewbDest)
                                                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(NewSavewbDest & NewFileName, Excel.XlFileFormat.xlOpenXMLWorkbook, , , , False, Excel.XlSaveAsAccessMode.xlNoChange)

                                            End If
                                        Catch ex As Exception
                                            ' A failed copy or save ends the whole batch after
                                            ' Excel's display state is restored.
                                            EndProgressBar()
                                            Globals.ThisAddIn.Application.DisplayAlerts = True
                                            Globals.ThisAddIn.Application.ScreenUpdating = True
                                            MessageBox.Show("The workbook could not be saved: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Exit Sub
                                        End Try
                                        Try
                                            If ExcelSheetLoc_NewWB = "New_WB" Then
                                                ' Back in the source workbook, the sheets listed in
                                                ' AryClassifyDel are deleted with alerts off; errors
                                                ' here are ignored so the batch continues.
                                                Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                                For c As Integer = 0 To AryClassifyDel.Count - 1
                                                    Dim DeCellValue As String = Nothing
                                                    DeCellValue = AryClassifyDel(c).ToString
                                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                                    Globals.ThisAddIn.Application.Sheets(DeCellValue).Delete()
                                                Next
                                            End If
                                        Catch ex As Exception

                                        End Try

                                    End If
                                End If
                            Else
                                ' A failed run stops the whole batch with the shared error
                                ' message.
                                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Call EndProgressBar()
                                Exit Sub
                            End If
                        End With
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Call EndProgressBar()
                    End If
SkipClipboard:
                    Call EndProgressBar()
                    ' After a new-workbook export the source stays active, so later sheets export
                    ' into it and it is the one saved.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next

                ' The active workbook is saved once more after all requested sheets have been
                ' handled.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next

        Catch ex As Exception
            ' Any unexpected error ends the batch, closes the form and restores Excel's cursor,
            ' alerts and screen updating.
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Call EndProgressBar()
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Exit Sub
        End Try
        ' The final restore of alerts, screen updating and cursor, also reached through Exit Try.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

    End Sub
End Class
