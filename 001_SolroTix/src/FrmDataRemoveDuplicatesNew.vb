' Collects the options for removing duplicate records from the active sheet's data and passes them
' to the results form through shared global variables. On OK the dialog deletes blank rows and
' double quotes from the active sheet, turns the checked fields, sort order, filter condition and
' row range into gRe strings, copies those into the ALg audit-log globals and then lets
' FrmNavigate produce the results. The results are either shown in a grid or exported to sheets
' and saved as a new workbook. When eLambda_Status is "True", the same steps repeat for each
' listed worksheet of each listed workbook. The globals are all filled before
' FrmResultsEarlyBinding is called, and DisplayAlerts and ScreenUpdating are switched off around
' exports and back on at the end. Option Compare Text makes every = comparison of strings here,
' such as against "True" or "New_WB", ignore case.
Option Compare Text

Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Win32
Imports Newtonsoft.Json
Imports SolroTix.ExtensionMethods
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports WINCER_PF

''' <summary>
''' Dialog form whose controls supply the selection; it keeps only the fields below and reads or
''' writes everything else through shared globals.
''' </summary>
Public Class FrmDataRemoveDuplicatesNew
    ''' <summary>
    ''' File name given to the export workbook on SaveAs, kept so buttonOK can reactivate that
    ''' workbook by name after deleting the helper sheets from the source.
    ''' </summary>
    Private NewFileName As String = Nothing
    Private SheetFileName As String = Nothing
    ''' <summary>
    ''' Name of the source workbook, taken at load and again just before results are built; export
    ''' code returns to it with Workbooks(Cp) after the sheet copy has made a new workbook active,
    ''' and the multi-workbook loop resets it for each workbook.
    ''' </summary>
    Private Cp As String = Nothing

    ''' <summary>
    ''' Runs on HandleCreated rather than Load, so it fires when the form's window handle is
    ''' created. Each of the three Try blocks fails on its own: an error skips the rest of that
    ''' block but not the next one.
    ''' </summary>
    Private Sub FrmDataRemoveDuplicatesNew_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles MyBase.HandleCreated
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Remove Duplicates"
        Else
            QuickTip = "Remove Duplicates"
        End If

        ' Giving the OK button DialogResult.OK makes a click close the modal dialog once the Click
        ' handler returns; validation in buttonOK sets DialogResult back to None to keep the
        ' dialog open.
        Try
            Me.AcceptButton = buttonOK
            Me.CancelButton = buttonCancel
            Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel

            Me.AcceptButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch
        End Try

        Try
            Me.SuspendLayout()
            Stylize(Me)
            EmptyGlobalVariables()

            cboSortBy.Text = "Asc"
            cboFieldToDetect.Items.Clear()


            ' When both lists hold the same number of fields, the ordered list is used so the
            ' detection fields keep that order; otherwise the full field list is shown.
            If gCFAllFields.Count = gCFOrderFields.Count Then
                For i = 0 To gCFOrderFields.Count - 1
                    cboFieldToDetect.Items.Add(gCFOrderFields(i))
                Next
            Else

                For i = 0 To gCFAllFields.Count - 1
                    cboFieldToDetect.Items.Add(gCFAllFields(i))
                Next
            End If
            ' Items(0) throws when the list is empty, which jumps to the Catch and skips setting
            ' OptAll, ResumeLayout, the group-by list and the tab removal.
            cboFieldToDetect.Text = cboFieldToDetect.Items(0)

            ' If OptAll was not already checked, this raises optAll_CheckedChanged, which disables
            ' the range boxes.
            OptAll.Checked = True
            AddGroupByFieldsPre(lstGrpAvlFlds)
            Me.ResumeLayout()

            ' Removes the page at index 1 so it never shows; any later page moves down to that
            ' index.
            TabCtrlDataIdentifyDuplicates.TabPages.RemoveAt(1)

        Catch ex As Exception
        End Try

        Try

            ' The output-field list always comes from the ordered fields, whichever list was
            ' chosen above for detection.
            For ctr0 = 0 To (gCFOrderFields.Count - 1)
                Lst_SelInputFld.Items.Add(gCFOrderFields(ctr0).ToString)
            Next ctr0
            ' When this changes the box's state it raises Chk_LstSelFldSelAll_CheckedChanged,
            ' which calls SelectAll on the output-field list.
            Chk_LstSelFldSelAll.Checked = True

        Catch ex As Exception

        End Try

        ' Checking Rb_ExcelSheet here raises its CheckedChanged handler, so in the multi-workbook
        ' mode the workbook-location dialog opens during load.
        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Clears the template-modified flag and turns Excel's alerts and screen updating back on, so
    ''' Excel is left in its normal state even if earlier steps switched them off.
    ''' </summary>
    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Validates the choices, publishes them as gRe globals and audit-log copies, then produces
    ''' results once for the active sheet. Each validation failure shows a message, resets
    ''' DialogResult to None so the dialog stays open, and returns.
    ''' </summary>
    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click

        ' In the multi-workbook mode the whole job goes to eLambda_RemoveDuplicates_Function,
        ' which repeats these steps for each sheet.
        If eLambda_Status = "True" Then

            eLambda_RemoveDuplicates_Function()

            Exit Sub

        End If

        Dim ctr As Int32

        Try
            ' When a saved template is being updated, it is marked modified and its selected row
            ' is removed through Delete_SavedTemplate_SelectedRow before the new settings are
            ' collected.
            If SavedTemplate_UpdateStatus = "True" Then
                SavedTemplate_ModifiedStatus = "True"
                Delete_SavedTemplate_SelectedRow()
            End If
        Catch ex As Exception

        End Try

        Try
            ' Cleans the active sheet before querying: blank rows are deleted, and every
            ' double-quote character is removed from all cells (xlPart matches it anywhere within
            ' a cell). Selecting A1 afterwards collapses the whole-sheet selection.
            Empty_Rows()
            Globals.ThisAddIn.Application.Cells.Select()

            Globals.ThisAddIn.Application.Selection.Replace(What:="""", Replacement:="",
                                                    LookAt:=XlLookAt.xlPart, SearchOrder:=XlSearchOrder.xlByRows,
                                                    MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)

            Globals.ThisAddIn.Application.Range("A1").Select()
        Catch ex As Exception
        End Try

        EmptyGlobalVariables()

        ' Builds the bracketed, comma-separated list of detection fields; checking Name and Amount
        ' gives "[Name],[Amount]," and TrimEnd then cuts it to "[Name],[Amount]".
        For ctr = 0 To cboFieldToDetect.Items.Count - 1
            If cboFieldToDetect.GetItemChecked(ctr) Then
                gReFirstFld = gReFirstFld & "[" & cboFieldToDetect.Items(ctr).ToString & "],"
            End If
        Next ctr

        Try
            ' If no field is checked and gReFirstFld is still Nothing, TrimEnd throws, and the
            ' Catch treats that as an empty selection.
            gReFirstFld = gReFirstFld.TrimEnd(",")
        Catch ex As Exception
            MessageBox.Show("Please Select at least One Field for Remove Duplicates", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            DialogResult = System.Windows.Forms.DialogResult.None
            Exit Sub
        End Try

        'Save in Excel Sheet
        If Rb_ExcelSheet.Checked Then
            If ExcelSheetLoc_NewWB = "New_WB" Then
                If ExcelSheetLoc_WBLocation = Nothing Then
                    MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    DialogResult = System.Windows.Forms.DialogResult.None
                    Exit Sub
                End If

                If ExcelSheetLoc_WBName = Nothing Then
                    MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    DialogResult = System.Windows.Forms.DialogResult.None
                    Exit Sub
                End If

            End If
        End If

        Try
            gRESelFld_ToDis = New ArrayList

            ' gRESelFld_ToDis keeps the checked output fields as a list, while gReIncrVal holds
            ' them as plain names joined by commas without brackets, e.g. "Name,Amount," cut to
            ' "Name,Amount" by Substring.
            For ctr = 0 To Lst_SelInputFld.Items.Count - 1
                If Lst_SelInputFld.GetItemChecked(ctr) Then
                    gRESelFld_ToDis.Add(Lst_SelInputFld.Items(ctr).ToString)
                    gReIncrVal = gReIncrVal & Lst_SelInputFld.Items(ctr).ToString + ","
                End If
            Next ctr
            ' With nothing checked, Substring throws on an empty or Nothing string; the empty
            ' Catch leaves the following check to report it.
            gReIncrVal = gReIncrVal.Substring(0, gReIncrVal.Length - 1)
        Catch ex As Exception
        End Try

        ' In VB a string compares equal to Nothing when it is Nothing or empty, so this catches
        ' both cases.
        If gReIncrVal = Nothing Then
            MessageBox.Show("Please Select at least One Field from select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            DialogResult = System.Windows.Forms.DialogResult.None
            Exit Sub
        End If

        ' gReMinVal carries the sort order text (Asc by default), and gReRngFrom and gReRngTo
        ' carry the raw range box values.
        gReMinVal = cboSortBy.Text
        gReCondtoDisp = Trim(txtCondition.Text)
        gReActualcond = Trim(txtCondition.Text)
        gReRngFrom = txtFrom.Text
        gReRngTo = txtTo.Text

        gReTblNo = gCurrentFileNo
        ' Four cases build the WHERE clause from the option and the condition text. For example,
        ' OptRange with condition Amount > 100 and a range of 1 to 50 gives " WHERE Amount > 100
        ' AND  sc_no BETWEEN 1 AND 50", while OptAll with no condition leaves both strings
        ' Nothing. If neither option is checked, the trimmed text assigned above stays in both,
        ' without WHERE.
        If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
            gReCondtoDisp = Nothing
            gReActualcond = Nothing
        ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
            gReCondtoDisp = Trim(txtCondition.Text)
            gReActualcond = " WHERE " & Trim(txtCondition.Text)
        ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
            gReCondtoDisp = Trim(txtCondition.Text)
            gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
        ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
            gReCondtoDisp = Trim(txtCondition.Text)
            gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
        End If

        ' The group-by checks run only when gReGroupBy is set; a match on either field keeps the
        ' dialog open.
        If Not IsNothing(gReGroupBy) Then
            If gReGroupBy.Contains(gReFirstFld) Then
                MessageBox.Show("Cannot Group By Field " & gReFirstFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                DialogResult = System.Windows.Forms.DialogResult.None
                Exit Sub
            End If
            If gReGroupBy.Contains(gReSecFld) Then
                MessageBox.Show("Cannot Group By Field " & gReSecFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                DialogResult = System.Windows.Forms.DialogResult.None
                Exit Sub
            End If
        End If

        ' Cp is taken again so it names the workbook active when OK was pressed. Me.Close does not
        ' stop this handler: the remaining code runs after the dialog is gone.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        'AuditLog
        GFName = "RemoveDuplicates"
        Me.Close()

        EmptyAuditLogVariables()

        ' The ALg values are snapshots of the gRe values for the audit log, filled after
        ' EmptyAuditLogVariables runs.
        ALgRechkFunc = GFName
        ALgRetypofFunc = GFName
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

        Dim pForm As New FrmNavigate

        'ProgressBar 
        STartProgressBar()

        With pForm

            ' Results are built only when Svr_sCAAT_Active is False; otherwise the form is shown
            ' without this step.
            If Svr_sCAAT_Active = False Then
                ' A False return leads to the Else branch, which shows WINCER_Err_Msg and returns.
                If FrmResultsEarlyBinding() = True Then
                    ' A harmonised-sheet status ends the run by jumping to RestoreExcel without
                    ' showing any results.
                    If HarmoniseSheetStatus = "HarmonisedTrue" Then
                        Me.Close()
                        EndProgressBar()
                        GoTo RestoreExcel
                    End If
                    If cDs.Tables(0).Rows.Count = 0 Then
                        EndProgressBar()
                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    ' For export, the two lists are cleared so whatever LoadClassify and
                    ' ExportToExcel leave in them belongs to this run; alerts and screen updating
                    ' stay off while sheets are written.
                    If Rb_ExcelSheet.Checked Then
                        AryClassifyFld.Clear()
                        AryClassifyDel.Clear()
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.ScreenUpdating = False
                        pForm.LoadClassify()
                        pForm.ExportToExcel()
                        Try
                            ' Sheets(array).Copy with no target creates a new workbook holding the
                            ' copied sheets and makes it active, so SaveAs applies to that new
                            ' workbook. Only one or two sheet names are handled. NewWB is joined
                            ' to the name with no separator, so a location D:\Out\ plus Dups.xlsx
                            ' gives D:\Out\Dups.xlsx.
                            If ExcelSheetLoc_NewWB = "New_WB" Then
                                Dim NewWB As String = ExcelSheetLoc_WBLocation
                                NewFileName = ExcelSheetLoc_WBName
                                Dim AryCount As Int32 = 0
                                AryCount = AryClassifyFld.Count
                                Select Case AryCount
                                    Case 1
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()

                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                    Case 2
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                End Select
                                ChDir(NewWB)
                                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(NewWB & NewFileName, FileFormat:=XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False)
                            End If
                        Catch ex As Exception
                            EndProgressBar()
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            ' A copy or save failure shows the error and jumps to RestoreExcel,
                            ' skipping the sheet deletion.
                            GoTo RestoreExcel
                        End Try
                        'Delete Classification Sheets
                        Try
                            ' Goes back to the source workbook Cp and deletes the sheets listed in
                            ' AryClassifyDel, with alerts off so Excel asks for no confirmation,
                            ' then brings the saved workbook to the front; errors here are
                            ' ignored.
                            If ExcelSheetLoc_NewWB = "New_WB" Then
                                Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                For ctr = 0 To AryClassifyDel.Count - 1
                                    Dim ClsSheetDel As String = Nothing
                                    ClsSheetDel = AryClassifyDel(ctr).ToString
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.Sheets(ClsSheetDel).Delete()
                                Next ctr
                                Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                            End If
                        Catch ex As Exception
                        End Try

                        ' The export path ends here: the results form is not shown and
                        ' AddToAuditLog is not called.
                        EndProgressBar()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Exit Sub
                    End If
                Else
                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    EndProgressBar()
                    Exit Sub
                End If
                ' Logs the number of result rows; this is reached only on the path that shows
                ' results in the form.
                AddToAuditLog(cDs.Tables(0).Rows.Count)
            End If

            EndProgressBar()


            pForm.DataGridView1.DoubleBuffered(True)


            ' Shown modally; the form is disposed as soon as it closes.
            pForm.ShowDialog()

            pForm.Dispose()
            pForm = Nothing

        End With


        Me.Cursor = System.Windows.Forms.Cursors.Default
' Target of the early GoTo jumps; it restores Excel's alerts and screen updating.
RestoreExcel:
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub cboFieldToDetect_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        e.SuppressKeyPress = True
    End Sub

    ''' <summary>
    ''' Suppressing every key blocks typing, so the sort order changes only by picking from the
    ''' list.
    ''' </summary>
    Private Sub cboSortBy_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboSortBy.KeyDown
        e.SuppressKeyPress = True
    End Sub

    Private Sub txtResultDataIdentifyDupsConditionFX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        e.SuppressKeyPress = True
    End Sub

    Private Sub txtFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        e.SuppressKeyPress = True
    End Sub

    Private Sub txtTo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        e.SuppressKeyPress = True
    End Sub

    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        ' Help opens only when Svr_sCAAT_Active is False, and the help file and topic depend on
        ' which edition flag is set, checked in the order shown.
        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "DuplicatesInSameRow.html")
            ElseIf eCAAT_Pro_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "RemoveDuplicates.html")
            Else

                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "RemoveDuplicates.html")
            End If
        End If
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OptAll.CheckedChanged
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub

    ''' <summary>
    ''' Enables the range and presets it to the whole table: with gCFTotalRows of 250 the boxes read
    ''' 1 and 250, and Maximum caps both at that total. These values feed the sc_no BETWEEN clause.
    ''' </summary>
    Private Sub optRange_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OptRange.CheckedChanged
        txtFrom.Enabled = True
        txtTo.Enabled = True

        txtFrom.Text = 1
        txtFrom.Maximum = gCFTotalRows
        txtTo.Maximum = gCFTotalRows

        txtTo.Text = gCFTotalRows
    End Sub

    ''' <summary>
    ''' Whatever gSoAPAnalyticalFilter holds after the filter dialog closes replaces the condition
    ''' text; the assignment runs however the dialog was closed.
    ''' </summary>
    Private Sub CmdFX_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdFX.Click
        Dim pfrm As New FrmAnaliticalFilter
        pfrm.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        pfrm.Dispose()
    End Sub

    ''' <summary>
    ''' Checks or unchecks the detection fields through the shared SelectAll and UnSelectAll
    ''' helpers.
    ''' </summary>
    Private Sub ChkSelectAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ChkSelectAll.CheckedChanged
        If ChkSelectAll.Checked Then
            SelectAll(cboFieldToDetect)
        Else
            UnSelectAll(cboFieldToDetect)
        End If
    End Sub

    Private Sub Chk_LstSelFldSelAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub

    ''' <summary>
    ''' Opens the workbook-location dialog each time this option becomes checked; buttonOK later
    ''' validates the ExcelSheetLoc_ values. Choosing the result-form option does nothing here.
    ''' </summary>
    Private Sub Rb_ExcelSheet_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        If Rb_ExcelSheet.Checked = True Then
            Dim pForm As New Frm_ExcelSheet_Location
            pForm.ShowDialog()
            pForm.Dispose()
        ElseIf Rb_ResultForm.Checked = True Then
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using pForm As New Frm_TipOftheDay
            pForm.ShowDialog()
        End Using

    End Sub

    ''' <summary>
    ''' Deletes each completely blank row of the active sheet. The last used row is UsedRange.Row +
    ''' Rows.Count - 1, so a used range starting at row 3 with 10 rows ends at row 12; rows above
    ''' the used range are visited too, because the loop runs down to 1.
    ''' </summary>
    Private Sub Empty_Rows()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            Dim xRows As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
            Dim xRow As Long
            ' Walking from the bottom up keeps the row numbers still to be visited valid when a
            ' deletion shifts the rows below it up.
            For xRow = xRows To 1 Step -1
                With Globals.ThisAddIn.Application
                    ' CountA of 0 means no cell in the row holds a value or formula.
                    If .WorksheetFunction.CountA(.ActiveSheet.Rows(xRow)) = 0 Then
                        .ActiveSheet.Rows(xRow).EntireRow.Delete()
                    End If
                End With
            Next xRow

        Catch ex As Exception
            'No Action
        End Try
        ' Both settings are switched back on even after an error, and even if the caller had
        ' turned them off before the call.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Multi-workbook version of buttonOK: the same cleanup, validation and global setup run once,
    ''' then results are built for each sheet named in eLambda_WorksheetNames inside each workbook
    ''' named in eLambda_WorkbookNames. The blank-row and quote cleanup acts only on the sheet
    ''' active when OK was pressed.
    ''' </summary>
    Private Sub eLambda_RemoveDuplicates_Function()
        Dim ctr As Int32

        Try
            Empty_Rows()
            Globals.ThisAddIn.Application.Cells.Select()
            Globals.ThisAddIn.Application.Selection.Replace(What:="""", Replacement:="",
                                                    LookAt:=XlLookAt.xlPart, SearchOrder:=XlSearchOrder.xlByRows,
                                                    MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
            Globals.ThisAddIn.Application.Range("A1").Select()
        Catch ex As Exception
        End Try

        EmptyGlobalVariables()

        For ctr = 0 To cboFieldToDetect.Items.Count - 1
            If cboFieldToDetect.GetItemChecked(ctr) Then
                gReFirstFld = gReFirstFld & "[" & cboFieldToDetect.Items(ctr).ToString & "],"
            End If
        Next ctr

        Try
            gReFirstFld = gReFirstFld.TrimEnd(",")
        Catch ex As Exception
            MessageBox.Show("Please Select at least One Field for Remove Duplicates", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            DialogResult = System.Windows.Forms.DialogResult.None
            Exit Sub
        End Try

        'Save in Excel Sheet
        If Rb_ExcelSheet.Checked Then
            If ExcelSheetLoc_NewWB = "New_WB" Then
                If ExcelSheetLoc_WBLocation = Nothing Then
                    MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    DialogResult = System.Windows.Forms.DialogResult.None
                    Exit Sub
                End If

                If ExcelSheetLoc_WBName = Nothing Then
                    MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    DialogResult = System.Windows.Forms.DialogResult.None
                    Exit Sub
                End If

            End If
        End If

        Try
            gRESelFld_ToDis = New ArrayList

            For ctr = 0 To Lst_SelInputFld.Items.Count - 1
                If Lst_SelInputFld.GetItemChecked(ctr) Then
                    gRESelFld_ToDis.Add(Lst_SelInputFld.Items(ctr).ToString)
                    gReIncrVal = gReIncrVal & Lst_SelInputFld.Items(ctr).ToString + ","
                End If
            Next ctr
            gReIncrVal = gReIncrVal.Substring(0, gReIncrVal.Length - 1)
        Catch ex As Exception
        End Try

        If gReIncrVal = Nothing Then
            MessageBox.Show("Please Select at least One Field from select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            DialogResult = System.Windows.Forms.DialogResult.None
            Exit Sub
        End If

        gReMinVal = cboSortBy.Text
        gReCondtoDisp = Trim(txtCondition.Text)
        gReActualcond = Trim(txtCondition.Text)
        gReRngFrom = txtFrom.Text
        gReRngTo = txtTo.Text


        gReTblNo = gCurrentFileNo
        If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
            gReCondtoDisp = Nothing
            gReActualcond = Nothing
        ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
            gReCondtoDisp = Trim(txtCondition.Text)
            gReActualcond = " WHERE " & Trim(txtCondition.Text)
        ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
            gReCondtoDisp = Trim(txtCondition.Text)
            gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
        ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
            gReCondtoDisp = Trim(txtCondition.Text)
            gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
        End If


        If Not IsNothing(gReGroupBy) Then
            If gReGroupBy.Contains(gReFirstFld) Then
                MessageBox.Show("Cannot Group By Field " & gReFirstFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                DialogResult = System.Windows.Forms.DialogResult.None
                Exit Sub
            End If
            If gReGroupBy.Contains(gReSecFld) Then
                MessageBox.Show("Cannot Group By Field " & gReSecFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                DialogResult = System.Windows.Forms.DialogResult.None
                Exit Sub
            End If
        End If

        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        'AuditLog
        GFName = "RemoveDuplicates"
        Me.Close()

        EmptyAuditLogVariables()

        ALgRechkFunc = GFName
        ALgRetypofFunc = GFName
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

        ' Both loops advance their index by hand, including on the skip paths, so every Continue
        ' Do or GoTo must keep its increment or the loop never ends.
        Dim I_Array As Int32 = 0
        Dim I_Count As Int32 = eLambda_WorkbookNames.Count - 1
        Do While I_Array <= I_Count
            Dim strName As String = eLambda_WorkbookNames(I_Array).ToString

            Try
                With Globals.ThisAddIn.Application
                    ' If the window cannot be activated, that workbook is skipped.
                    .Windows(strName).Activate()
                End With
            Catch ex As Exception
                I_Array = I_Array + 1
                Continue Do
            End Try
            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
            ' Cp is reset to the workbook just activated so that export code returns to it.
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

            ' Worksheet names of the current workbook; an error while reading them is ignored and
            ' leaves a shorter list.
            Dim WorksheetNames As New ArrayList
            Try
                For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                    WorksheetNames.Add(ws.Name)
                Next
            Catch ex As Exception
            End Try

            Dim I_Array_Sheet As Int32 = 0
            Dim I_Count_Sheet As Int32 = eLambda_WorksheetNames.Count - 1
            Do While I_Array_Sheet <= I_Count_Sheet
                Dim strName_Sheet As String = eLambda_WorksheetNames(I_Array_Sheet).ToString
                ' ArrayList.Contains compares with String.Equals, so a sheet is matched by its
                ' exact, case-sensitive name despite Option Compare Text; a name that is not found
                ' skips to NextSheet.
                If WorksheetNames.Contains(strName_Sheet) = True Then
                Else
                    GoTo NextSheet
                End If
                ' A wait message naming the sheet is shown while its results load.
                WINCER_PF.processThread.Show("Loading """ & strName_Sheet & """ Results...Please Wait")

                ' Sheet name with the $ suffix used in OLE DB table names for Excel worksheets,
                ' e.g. Sales becomes Sales$.
                tabname = strName_Sheet & "$"
                Dim pForm As New FrmNavigate
                'ProgressBar                                         
                STartProgressBar()
                With pForm

                    If Svr_sCAAT_Active = False Then
                        If FrmResultsEarlyBinding() = True Then
                            ' A harmonised status stops all remaining sheets and workbooks.
                            If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                Me.Close()
                                EndProgressBar()
                                GoTo RestoreExcel
                            End If
                            ' Unlike buttonOK, finding no records only shows a message, and the
                            ' loop moves on to the next sheet.
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Else
                                If Rb_ExcelSheet.Checked = True Then
                                    AryClassifyFld.Clear()
                                    AryClassifyDel.Clear()
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.ScreenUpdating = False
                                    pForm.LoadClassify()
                                    pForm.ExportToExcel()
                                    Try
                                        If ExcelSheetLoc_NewWB = "New_WB" Then
                                            Dim NewWB As String = ExcelSheetLoc_WBLocation
                                            ' Each export file name carries the sheet name and the
                                            ' 1-based workbook position: sheet Sales in the first
                                            ' workbook with name Dups.xlsx gives
                                            ' Sales_1_Dups.xlsx.
                                            NewFileName = strName_Sheet & "_" & (I_Array + 1) & "_" & ExcelSheetLoc_WBName
                                            Dim AryCount As Int32 = 0
                                            AryCount = AryClassifyFld.Count
                                            Select Case AryCount
                                                Case 1
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                                Case 2
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                            End Select
                                            ChDir(NewWB)
                                            Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(NewWB & NewFileName, FileFormat:=XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False)
                                        End If
                                    Catch ex As Exception
                                        ' On a copy or save error the source workbook is
                                        ' reactivated and the loop moves to the next sheet.
                                        EndProgressBar()
                                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                        GoTo NextSheet
                                    End Try
                                    'Delete Classification Sheets
                                    Try
                                        If ExcelSheetLoc_NewWB = "New_WB" Then
                                            Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                            For ctrDel = 0 To AryClassifyDel.Count - 1
                                                Dim ClsSheetDel As String = Nothing
                                                ClsSheetDel = AryClassifyDel(ctrDel).ToString
                                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                                Globals.ThisAddIn.Application.Sheets(ClsSheetDel).Delete()
                                            Next ctrDel
                                        End If
                                    Catch ex As Exception
                                    End Try
                                End If
                            End If
                        Else
                            ' Stops the whole loop and returns without passing RestoreExcel.
                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            Exit Sub
                        End If
                    End If
                End With
' Reached after every sheet, whether it was exported, skipped or failed: the progress bar is
' closed and the active workbook saved before the sheet index advances.
NextSheet:
                EndProgressBar()
                ' Save acts on the active workbook: the New_WB branch leaves Cp active, so later
                ' sheets export into it.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                I_Array_Sheet = I_Array_Sheet + 1
            Loop
            ' Saves once more after the last sheet of this workbook, then moves on to the next
            ' workbook.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            I_Array = I_Array + 1
        Loop
        Me.Cursor = System.Windows.Forms.Cursors.Default
' Reached by falling out of the loops or by the harmonised-status jump.
RestoreExcel:
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
End Class
