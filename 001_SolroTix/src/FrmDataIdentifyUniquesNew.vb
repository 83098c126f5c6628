' Gathers the settings for a unique-detection run on the current table, turns them into shared
' globals (a bracketed field list, a join predicate, a WHERE clause, the sort order and the output
' fields) and hands the run to FrmResultsEarlyBinding and FrmNavigate. The OK handler runs once
' for the active workbook, while eLambda_IdentifyUnique_Function repeats the same checks and
' export for each listed workbook and sheet. Results go either to the FrmNavigate grid or to Excel
' sheets, which can be copied into a newly saved workbook. With the 3D reports option, the
' exported sheet is pivoted by PivotTableMacro, flattened by CreateNewSheet and formatted by
' Alignment, and these three share sheet names through form fields and read the MonthlyReport
' globals that the load handler resets. Option Compare Text makes every string = comparison here
' case-insensitive, so "true" and "TRUE" would also match "True".
Option Compare Text
Imports Microsoft.office.interop
Imports Microsoft.Office.Core
Imports Microsoft.VisualBasic.FileIO
Imports SolroTix.ExtensionMethods
Public Class FrmDataIdentifyUniquesNew
    ''' <summary>
    ''' ASheetName (the exported source sheet), PSheetName (the pivot sheet) and ResultShtName (the
    ''' flattened result sheet) are set in PivotTableMacro and CreateNewSheet and read by the later
    ''' steps of the 3D report, so those steps must run in that order on the same form instance.
    ''' NewFileName holds the name passed to SaveAs and is later used to reactivate the saved
    ''' workbook.
    ''' </summary>
    Dim ASheetName As String = Nothing, PSheetName As String = Nothing, ResultShtName As String = Nothing, NewFileName As String = Nothing, SheetFileName As String = Nothing
    ''' <summary>
    ''' Holds the name of the workbook that was active, so that classify sheets can be deleted from
    ''' it after their copies are saved elsewhere.
    ''' </summary>
    Dim Cp As String = Nothing
    ''' <summary>
    ''' Handles HandleCreated rather than Load, so this setup runs once the window handle exists.
    ''' Failures in each block are swallowed separately, so one failed step does not stop the blocks
    ''' after it.
    ''' </summary>
    Private Sub FrmDataIdentifyUniquesNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.HandleCreated
        ' Captured here and captured again when OK is pressed, so the value used for the sheet
        ' deletions is the workbook active at the moment of OK.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Identify Uniques"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Identify Uniques"
        Else
            QuickTip = "Identify Uniques"
        End If
        ' Clears the 3D report settings so values left from an earlier run do not reach
        ' PivotTableMacro and Alignment unless the 3D dialog is opened again.
        MonthlyReportResultOption = ""
        MonthlyReportSumOfDays = ""

        MonthlyReportDateFld = ""
        MonthlyReportCharFld = ""
        MonthlyReportNumFld = ""

        ' These flags are strings, and the 3D steps only keep totals or the pivot sheet when a
        ' flag equals "True", so "False" means the default clean-up.
        MonthlyReportRowTotal = "False"
        MonthlyReportColumnTotal = "False"
        MonthlyReportPivotResult = "False"

        Try
            ' Giving the buttons DialogResult values lets Enter and Esc act on them. It also means
            ' a click closes a modal form unless the handler resets Me.DialogResult to None, which
            ' the validation failures below do.
            AcceptButton = Me.buttonOK
            CancelButton = Me.buttonCancel
            CancelButton.DialogResult = DialogResult.Cancel
            AcceptButton.DialogResult = DialogResult.OK
        Catch
        End Try
        Try
            Me.SuspendLayout()
            Stylize(Me)
            cboSortBy.Items.Add("Asc")
            cboSortBy.Items.Add("Desc")
            cboSortBy.SelectedIndex = 0
            cboFieldToDetect.Items.Clear()
            ' When the ordered list has as many entries as the full list, it supplies the order of
            ' the detect list. Otherwise the full list is used as it stands.
            If gCFAllFields.Count = gCFOrderFields.Count Then
                For i = 0 To gCFOrderFields.Count - 1
                    cboFieldToDetect.Items.Add(gCFOrderFields(i))
                Next
            Else
                For i = 0 To gCFAllFields.Count - 1
                    cboFieldToDetect.Items.Add(gCFAllFields(i))
                Next
            End If
            ' Selects the first field. If the list is empty, Items(0) throws and the catch skips
            ' the remaining steps of this block, including ResumeLayout and the removal of the tab
            ' page.
            cboFieldToDetect.Text = cboFieldToDetect.Items(0)
            OptAll.Checked = True
            AddGroupByFieldsPre(lstGrpAvlFlds)
            Me.ResumeLayout()

            ' Removes the second tab page, so only the others are shown.
            TabControl1.TabPages.RemoveAt(1)

        Catch ex As Exception

        End Try

        Try
            ' The output-field list always comes from the ordered list, whatever source the detect
            ' list used.
            For intloopindex = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields(intloopindex).ToString)
            Next
            ' Checking the box runs Chk_LstSelFldSelAll_CheckedChanged, which checks every output
            ' field by default.
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception

        End Try

        If eLambda_Status = "True" Then
            ' Checking this option runs Rb_ExcelSheet_CheckedChanged, so in eLambda mode the
            ' workbook location dialog opens during form setup.
            Rb_ExcelSheet.Checked = True
        End If
    End Sub

    Private Sub CmdFX_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdFX.Click
        ' The filter dialog passes its result back through the global gSoAPAnalyticalFilter, which
        ' is read only after the modal dialog returns.
        Dim f As New FrmAnaliticalFilter
        f.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        f.Dispose()
    End Sub

    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        ' Marks the saved template as unchanged, closes the form and restores the Excel alert and
        ' screen-update flags that the run handlers turn off.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click
        ' eLambda mode hands the whole run to eLambda_IdentifyUnique_Function, which repeats these
        ' checks but loops over workbooks and sheets instead of showing a results form.
        If eLambda_Status = "True" Then
            eLambda_IdentifyUnique_Function()
        Else
            Try
                ' When a saved template is being updated, its selected row is removed and it is
                ' marked as modified. Any error there is ignored and the run continues.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception

            End Try
            EmptyGlobalVariables()
            ' Builds the bracketed, comma-separated list of checked fields. For example, checked
            ' Name and City give "[Name],[City]," before the trailing comma is trimmed.
            For i = 0 To cboFieldToDetect.Items.Count - 1
                If cboFieldToDetect.GetItemChecked(i) = True Then
                    gReFirstFld = gReFirstFld & "[" & cboFieldToDetect.Items(i).ToString & "],"
                End If
            Next
            ' If nothing was appended and the global is still Nothing, TrimEnd throws, and this
            ' catch shows the selection message and keeps the form open.
            Try
                gReFirstFld = gReFirstFld.TrimEnd(",")
            Catch ex As Exception
                MessageBox.Show("Please Select at least One Field for detect Uniques", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End Try

            ' Saving to a new workbook needs both a location and a name, which come from
            ' Frm_ExcelSheet_Location through globals.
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
            Try
                ' Collects the checked output fields twice: as a list in gRESelFld_ToDis and as an
                ' unbracketed comma list in gReIncrVal, for example "Name,City,Amount".
                gRESelFld_ToDis = New ArrayList
                For i = 0 To Lst_SelInputFld.Items.Count - 1
                    If Lst_SelInputFld.GetItemChecked(i) = True Then
                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
                        gReIncrVal = gReIncrVal & Lst_SelInputFld.Items(i).ToString & ","
                    End If
                Next
                ' Drops the trailing comma. With nothing checked, Substring throws on a length of
                ' -1 or on Nothing, and the catch leaves gReIncrVal empty for the check below.
                gReIncrVal = gReIncrVal.Substring(0, gReIncrVal.Length - 1)
            Catch ex As Exception
            End Try
            ' In VB a string equals Nothing when it is Nothing or "", so both kinds of empty
            ' selection reach this message.
            If gReIncrVal = Nothing Then
                MessageBox.Show("Please Select at least One Field from select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            Else
                Dim intifld As Integer
                For intIFld = 0 To cboFieldToDetect.Items.Count - 1
                    If cboFieldToDetect.GetItemChecked(intIFld) = True Then
                        ' Builds one equality term per checked field against alias a. For example,
                        ' Name and City give " AND [Name]=a.[Name]  AND [City]=a.[City] ", with a
                        ' leading AND to be appended to an existing condition.
                        gReMaxVal = gReMaxVal & " AND [" & cboFieldToDetect.Items(intIFld).ToString & "]=a.[" & cboFieldToDetect.Items(intIFld).ToString & "] "
                    End If
                Next
                Dim s As String = gReFirstFld
                ' gReSecFld becomes the first bracketed field, for example "[Name]" from
                ' "[Name],[City]".
                Dim words As String() = s.Split(New Char() {","c})
                gReSecFld = words.ElementAt(0)
                ' "Asc" or "Desc". The KeyDown handler blocks typing, so only the two listed
                ' values can appear.
                gReMinVal = cboSortBy.Text
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = Trim(txtCondition.Text)
                gReRngFrom = txtFrom.Text
                gReRngTo = txtTo.Text
                If Svr_sCAAT_Active = False Then
                    gReTblNo = gCurrentFileNo
                End If

                ' Four cases set the display condition and the actual clause. For example, a range
                ' of 1 to 100 with condition "Amt > 5" gives " WHERE Amt > 5 AND  sc_no BETWEEN 1
                ' AND 100", and no range with an empty condition leaves both Nothing.
                If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                ElseIf (OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing) Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text)
                ElseIf (OptRange.Checked = True And Trim(txtCondition.Text) = Nothing) Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & " sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                ElseIf (OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing) Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                End If
                ' The run is refused when the group-by setting contains the whole detect field
                ' list or its first field.
                If IsNothing(gReGroupBy) <> True Then
                    If gReGroupBy.Contains(gReFirstFld) = True Then
                        MessageBox.Show("Cannot Group By Field " & gReFirstFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    ElseIf gReGroupBy.Contains(gReSecFld) = True Then
                        MessageBox.Show("Cannot Group By Field " & gReSecFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                End If

                ' The active workbook is recorded again here, since it may have changed since the
                ' form opened.
                Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                ' The form closes before the long run. The handler keeps running and still reads
                ' the form's option controls further down.
                Me.Close()
                GFName = "UniqueIdentification"
                ' Copies the run parameters into the audit-log globals after clearing them.
                ' gRePeriodType and gReintFld are not assigned in this file, so they are passed on
                ' as they stand.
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
                Dim FrmRes As New FrmNavigate 'The Form
                ' Starts the progress bar. Every exit below that follows this point calls
                ' EndProgressBar.
                STartProgressBar()
                Dim FrmRes_o = FrmRes

                If Svr_sCAAT_Active = False Then
                    ' On False, PRISAREX_Err_Msg is shown and nothing is exported. On True, the
                    ' result rows are in cDs.Tables(0).
                    If FrmResultsEarlyBinding() = True Then
                        ' A harmonised sheet ends the run here, with no export and no audit entry.
                        If HarmoniseSheetStatus = "HarmonisedTrue" Then
                            Me.Close()
                            EndProgressBar()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Exit Sub
                        End If
                        ' An empty result stops before any export or audit entry.
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        Else
                            'From Classify And Export To Excel Coding Begin
                            If Rb_ExcelSheet.Checked = True Then
                                ' Both lists are cleared before LoadClassify and ExportToExcel,
                                ' and the code below reads them as sheet names: AryClassifyFld for
                                ' the sheets to copy and AryClassifyDel for the sheets to delete.
                                AryClassifyFld.Clear()
                                AryClassifyDel.Clear()
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                FrmRes.LoadClassify()
                                FrmRes.ExportToExcel()
                                Try
                                    'Export to Excel And Rename WorkBook Name in Excel Application
                                    If ExcelSheetLoc_NewWB = "New_WB" Then
                                        Dim SheetFileName As String = ExcelSheetLoc_WBLocation
                                        NewFileName = ExcelSheetLoc_WBName
                                        ' Copying a sheet array without a destination makes Excel
                                        ' create a new active workbook holding those sheets. Only
                                        ' one or two sheets are handled, and for any other count
                                        ' nothing is copied, so SaveAs acts on whichever workbook
                                        ' is active.
                                        Select Case AryClassifyFld.Count
                                            Case 1
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                            Case 2
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                        End Select
                                        ChDir(SheetFileName)
                                        ' The location and the name are joined directly, so the
                                        ' location must end with a path separator. The file is
                                        ' saved in the Open XML workbook format.
                                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(SheetFileName & NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook)
                                    End If
                                Catch ex As Exception
                                    EndProgressBar()
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    MessageBox.Show("The workbook could not be saved: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End Try

                                Try
                                    If ExcelSheetLoc_NewWB = "New_WB" Then
                                        'Delete Classify Sheet
                                        Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                        ' The classify sheets are deleted from the source workbook
                                        ' Cp, with alerts off so Excel does not ask for
                                        ' confirmation. The new workbook is then made active
                                        ' again, and any failure in this clean-up is ignored.
                                        For i = 0 To AryClassifyDel.Count - 1
                                            Dim Sht As String = Nothing
                                            Sht = AryClassifyDel(i).ToString
                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                            Globals.ThisAddIn.Application.Sheets(Sht).Delete()
                                        Next
                                        Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                    End If
                                Catch ex As Exception
                                End Try
                                ' The 3D report works on the active sheet. Since the 3D option
                                ' forces "Old_WB", this runs on the sheet that ExportToExcel left
                                ' active.
                                If Chk_3DReports.Checked = True Then
                                    EmpCol()
                                    PivotTableMacro()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                                End If
                                EndProgressBar()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                ' The Excel-sheet path returns here, so the audit entry and the
                                ' results form below are reached only when the result-form option
                                ' is chosen.
                                Exit Sub
                            End If
                        End If
                        'From Classify And Export To Excel Coding End
                    Else
                        MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndProgressBar()
                        Exit Sub
                    End If
                    ' Logs the row count of the result. This is reached only after a successful
                    ' run, with rows, on the result-form path.
                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                End If
                ' When Svr_sCAAT_Active is True, FrmResultsEarlyBinding is not called here, and
                ' control comes straight to showing the results form.
                EndProgressBar()
                ' DoubleBuffered comes from the imported ExtensionMethods and is applied to the
                ' grid before the form is shown modally.
                FrmRes.DataGridView1.DoubleBuffered(True)
                FrmRes.ShowDialog()
                FrmRes.Dispose()
                FrmRes = Nothing
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                EndProgressBar()
                Me.Cursor = Cursors.Default
            End If
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End If
    End Sub

    ''' <summary>
    ''' Setting SuppressKeyPress discards every key, so these controls only change through mouse
    ''' selection or code.
    ''' </summary>
    Private Sub cboFieldToDetect_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        e.SuppressKeyPress = True
    End Sub

    Private Sub cboSortBy_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cboSortBy.KeyDown
        e.SuppressKeyPress = True
    End Sub
    Private Sub txtResultDataIdentifyUniqueConditionFX_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        e.SuppressKeyPress = True
    End Sub
    Private Sub txtFrom_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        e.SuppressKeyPress = True
    End Sub
    Private Sub txtTo_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        e.SuppressKeyPress = True
    End Sub

    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        ' The same help topic is opened from a help file chosen by mode: the server file first,
        ' then BI, then Pro, then the default.
        If Svr_sCAAT_Active = True Then
            Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "IdentifyUniques.html")
        ElseIf Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "IdentifyUniques.html")
            ElseIf eCAAT_Pro_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "IdentifyUniques.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "IdentifyUniques.html")
            End If
        End If
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OptAll.CheckedChanged
        ' Whole-table mode ignores the row range, so its inputs are disabled. The range values are
        ' still copied to gReRngFrom and gReRngTo on OK.
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub

    Private Sub optRange_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OptRange.CheckedChanged
        txtFrom.Enabled = True
        txtTo.Enabled = True
        ' Defaults the range to the whole table. For example, 2500 rows give 1 to 2500, and the
        ' maximums stop either box from going past the row count.
        txtFrom.Text = 1
        txtFrom.Maximum = gCFTotalRows
        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows
    End Sub

    Private Sub ChkSelectAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ChkSelectAll.CheckedChanged
        If ChkSelectAll.Checked = True Then
            ' SelectAll and UnSelectAll set the check state of every item in the detect list.
            SelectAll(cboFieldToDetect)
        Else
            UnSelectAll(cboFieldToDetect)
        End If
    End Sub

    Private Sub Chk_LstSelFldSelAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub

    Private Sub Rb_ExcelSheet_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        ' Skipped while 3D reports is checked: Chk_3DReports_CheckedChanged checks this option
        ' itself and sets "Old_WB" without asking for a location.
        If Chk_3DReports.Checked = True Then Exit Sub
        ' The handler also fires on uncheck, so the location dialog opens only when the option
        ' becomes checked.
        If Rb_ExcelSheet.Checked = True Then

            Dim FExcelSheetLocation As New Frm_ExcelSheet_Location
            FExcelSheetLocation.ShowDialog()
            FExcelSheetLocation.Dispose()

        ElseIf Rb_ResultForm.Checked = True Then

        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using SF As New Frm_TipOftheDay
            SF.ShowDialog()
        End Using
    End Sub
    Private Sub Chk_3DReports_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_3DReports.CheckedChanged
        If Chk_3DReports.Checked = True Then
            ' Without a date field the box is unchecked again.
            If gCFDate.Count = 0 Then
                MessageBox.Show("No Date Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Chk_3DReports.Checked = False
                Exit Sub
            End If

            ' The 3D report needs Excel output in the current workbook, so the result form is
            ' turned off and the Excel option is locked on. Because the 3D box is already checked,
            ' the Excel option's handler returns early.
            Rb_ResultForm.Checked = False
            Rb_ResultForm.Enabled = False

            Rb_ExcelSheet.Checked = True
            Rb_ExcelSheet.Enabled = False
            ExcelSheetLoc_NewWB = "Old_WB"

            ' The 3D settings dialog is shown modally. PivotTableMacro and Alignment later read
            ' whatever it leaves in the MonthlyReport globals.
            Dim MR As New Frm_3DMonthlyReports
            MR.ShowDialog()

        ElseIf Chk_3DReports.Checked = False Then
            ' Unchecking returns to the result-form default and unlocks both output options.
            Rb_ResultForm.Checked = True
            Rb_ResultForm.Enabled = True
            Rb_ExcelSheet.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Walks the used columns from last to first, so a deletion never shifts a column that has yet
    ''' to be checked. A column is deleted when CountA finds no non-blank cells, subject to the
    ''' row-1 test, and any error ends the walk silently.
    ''' </summary>
    Private Sub EmpCol()
        Try
            Dim J As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            For i As Long = J To 1 Step -1
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(i)) = 0 Then
                    If Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).value IsNot DBNull.Value Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(i).EntireColumn.Delete()
                    End If
                End If
            Next i
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds the 3D report from the active exported sheet: it adds a pivot sheet, pivots
    ''' characters by dates with the numbers summed, groups the dates, and flattens the result with
    ''' CreateNewSheet. It then formats the result with Alignment, deletes the source sheet and
    ''' optionally the pivot sheet. Errors from CreateNewSheet and Alignment, which have no handlers
    ''' of their own, also land in this method's catch.
    ''' </summary>
    Private Sub PivotTableMacro()
        ' Saves the workbook first, so its state is on disk before sheets are added or deleted.
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        ASheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
        Globals.ThisAddIn.Application.Sheets(ASheetName).Select()
        Try
            Dim PT_DataRange As Excel.Range
            Dim PTName, PT_ASheetName, PNewSheetName, PT_NewSheetNamePrefix, PT_NewSheetName As String
            PTName = Nothing
            PT_ASheetName = Nothing
            PNewSheetName = Nothing
            PT_NewSheetNamePrefix = Nothing
            PT_NewSheetName = Nothing

            Try
                ' Both branches give the same fixed names: "PT_3D_IdenUniq" for the sheet and
                ' "3D_IdenUniq_PT" for the pivot table.
                If ASheetName.Length > 28 Then
                    PT_NewSheetNamePrefix = ASheetName.Substring(0, 25)
                    PSheetName = "PT_3D_IdenUniq"
                    PT_NewSheetName = "3D_IdenUniq_PT"
                Else
                    PSheetName = "PT_3D_IdenUniq"
                    PT_NewSheetName = "3D_IdenUniq_PT"
                End If
            Catch ex As Exception
            End Try

            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' Sheets.Add makes the new sheet active, so the rename below applies to it.
            Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(ASheetName))

            Try
                PSheetName = PSheetName
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            Catch ex As Exception
                ' A name clash makes the assignment throw, and the retry appends a suffix that
                ' starts at the current second and counts up until the name is unused, as in
                ' "PT_3D_IdenUniq_42".
                Dim Suffix As Integer = Now.Second
                Do While SheetExists(PSheetName & "_" & Suffix)
                    Suffix += 1
                Loop
                PSheetName = PSheetName & "_" & Suffix
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            End Try
            Globals.ThisAddIn.Application.Application.DisplayAlerts = True

            ' The source's used range is taken while the source sheet is active, then the pivot
            ' sheet is activated so the table is placed at its cell A1.
            Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()

            PT_DataRange = Globals.ThisAddIn.Application.ActiveSheet.usedrange

            Globals.ThisAddIn.Application.Sheets(PSheetName).Activate()

            ' The pivot cache is built from that range and the table is placed at A1 under the
            ' name "3D_IdenUniq_PT". The field names in the next steps must match the header cells
            ' of the exported sheet, or the PivotFields calls throw.
            Globals.ThisAddIn.Application.ActiveWorkbook.PivotCaches.Create(SourceType:=Excel.XlPivotTableSourceType.xlDatabase, SourceData:=PT_DataRange).CreatePivotTable(TableDestination:=Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1), TableName:=PT_NewSheetName)
            ' The character field becomes the row labels.
            Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PT_NewSheetName).PivotFields(MonthlyReportCharFld & "").Orientation = Excel.XlPivotFieldOrientation.xlRowField
            Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PT_NewSheetName).PivotFields(MonthlyReportCharFld & "").Position = 1

            ' The number field becomes a data field summed with xlSum.
            Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PT_NewSheetName).PivotFields(MonthlyReportNumFld & "").Orientation = Excel.XlPivotFieldOrientation.xlDataField
            Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PT_NewSheetName).PivotFields(MonthlyReportNumFld & "").Function = Excel.XlConsolidationFunction.xlSum

            ' The date field becomes the column labels, so grouping turns the dates into period
            ' columns.
            Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PT_NewSheetName).PivotFields(MonthlyReportDateFld & "").Orientation = Excel.XlPivotFieldOrientation.xlColumnField
            Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PT_NewSheetName).PivotFields(MonthlyReportDateFld & "").Position = 1
            ' B2 is selected because Group acts on the selected date item in this layout. Start
            ' and End set to True take the bounds from the data.
            Globals.ThisAddIn.Application.Range("B2").Select()
            If MonthlyReportResultOption = "Day of Year" Then
                ' The Periods array follows Excel's order of seconds, minutes, hours, days,
                ' months, quarters and years, so here only days are set.
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, Periods:=New Boolean() {False, False, False, True, False, False, False})
            ElseIf MonthlyReportResultOption = "Weekly" Then
                ' Days grouped with By:=7 give weekly buckets.
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, By:=7, Periods:=New Boolean() {False, False, False, True, False, False, False})
            ElseIf MonthlyReportResultOption = "Months" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, Periods:=New Boolean() {False, False, False, False, True, False, False})
            ElseIf MonthlyReportResultOption = "Quarter" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, Periods:=New Boolean() {False, False, False, False, False, True, False})
            ElseIf MonthlyReportResultOption = "Year" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, Periods:=New Boolean() {False, False, False, False, False, False, True})
            ElseIf MonthlyReportResultOption = "Sum of Days" Then
                ' Days grouped by the number of days the user entered. An empty or non-numeric
                ' value makes Group throw into the catch below.
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, By:=MonthlyReportSumOfDays, Periods:=New Boolean() {False, False, False, True, False, False, False})
            End If

            ' CreateNewSheet copies the pivot as plain values into a new sheet and sets
            ' ResultShtName, which is used next.
            CreateNewSheet()
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' The pivot sheet is kept only when the pivot-result flag is "True". Alerts are off so
            ' the delete does not ask for confirmation.
            If MonthlyReportPivotResult = "True" Then
            Else
                Globals.ThisAddIn.Application.Sheets(PSheetName).Delete
            End If
            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()

            Alignment()
            ' The exported source sheet is deleted, which leaves the result sheet and, optionally,
            ' the pivot sheet.
            Globals.ThisAddIn.Application.Sheets(ASheetName).Delete
            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()
            EndProgressBar()
        Catch ex As Exception
            ' A failure leaves any sheets already added or renamed in place. The progress bar and
            ' the Excel flags are reset and the error is shown.
            EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs with the pivot sheet active. It copies the pivot's used range, pastes it twice into a
    ''' new sheet (first everything, then values only, so the formatting stays but no pivot
    ''' remains), and deletes the first pasted row.
    ''' </summary>
    Private Sub CreateNewSheet()
        ' UsedRange.Address is an absolute A1 address, for example "$A$1:$N$20", which is
        ' reselected for the copy.
        Dim Arange As String = Globals.ThisAddIn.Application.ActiveSheet.Usedrange.Address
        Globals.ThisAddIn.Application.ActiveSheet.Range(Arange).Select()
        Globals.ThisAddIn.Application.Selection.Copy()
        Globals.ThisAddIn.Application.ActiveWindow.ScrollWorkbookTabs(Position:=Excel.Constants.xlBoth)

        ' The new sheet goes after the pivot sheet and becomes active, so both pastes target its
        ' active cell, A1. Its name follows the same clash-suffix rule as the pivot sheet.
        Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(PSheetName))
        Try
            ResultShtName = "3D_IdentifyUnique"
            Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName
        Catch ex As Exception
            Dim Suffix As Integer = Now.Second
            Do While SheetExists("3D_IdentifyUnique_" & Suffix)
                Suffix += 1
            Loop
            ResultShtName = "3D_IdentifyUnique_" & Suffix
            Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName
        End Try

        ' The first paste carries values and formats, and the second overwrites the cells with
        ' values only, so the sheet holds no formulas or pivot links.
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAllUsingSourceTheme, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)

        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
        Globals.ThisAddIn.Application.Cells.Select()
        Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
        ' CutCopyMode is cleared before the delete so the copy marquee is dropped, and the first
        ' row of the pasted block is removed with the rows below shifted up.
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        Globals.ThisAddIn.Application.CutCopyMode = False
        Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)
        Globals.ThisAddIn.Application.Range("A1").Select()
        ' The workbook is saved between steps here and again at the end.
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Dim SROR As String = Nothing
        ' The used-range row count is taken as the last row, assuming the used range starts at row
        ' 1. That row's column A cell is made bold and filled with the colour 65535.
        SROR = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        Dim PTName_Arange As String = Nothing

        PTName_Arange = Globals.ThisAddIn.Application.ActiveSheet.Usedrange.Address
        ' Element 1 of the split is the bottom-right cell. A single-cell used range has no colon,
        ' so this index throws and ends the report in PivotTableMacro's catch.
        PTName_Arange = Split(PTName_Arange, ":")(1)

        PTName_Arange = PTName_Arange.Replace("$", "")
        PTName_Arange = REMOVEALPHA(PTName_Arange)

        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.Cells(SROR, 1).Select()
        Globals.ThisAddIn.Application.Selection.Font.Bold = True
        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Excel.Constants.xlSolid
            .PatternColorIndex = Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With

        Globals.ThisAddIn.Application.Range("A1").Select()

        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

    End Sub

    ''' <summary>
    ''' Formats the flattened result sheet: it sets the header text, applies the Comma style to the
    ''' data columns, styles row 1 as month-year headers, and removes the pivot's grand-total column
    ''' and last row unless their flags are "True".
    ''' </summary>
    Private Sub Alignment()
        Globals.ThisAddIn.Application.Range("A1").Select()
        ' Puts the character field's name into A1 as the label of the first column.
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = MonthlyReportCharFld & ""


        Dim E_Arange As String = Nothing, S_Arange As String = Nothing

        E_Arange = Globals.ThisAddIn.Application.ActiveSheet.Usedrange.Address

        ' As in CreateNewSheet, the bottom-right part of the used-range address is kept and
        ' stripped of "$", then REMOVEALPHA's result is used as the last column in the range
        ' strings below.
        E_Arange = Split(E_Arange, ":")(1)
        E_Arange = E_Arange.Replace("$", "")

        E_Arange = REMOVEALPHA(E_Arange)

        Globals.ThisAddIn.Application.Columns("A:" & E_Arange & "").Select()
        Globals.ThisAddIn.Application.Selection.Style = "Comma"

        Globals.ThisAddIn.Application.Range("A1").Select()

        Globals.ThisAddIn.Application.Range("A1:" & E_Arange & "1").Select()
        Globals.ThisAddIn.Application.Selection.Font.Bold = True
        With Globals.ThisAddIn.Application.Selection
            .HorizontalAlignment = Excel.Constants.xlCenter
            .VerticalAlignment = Excel.Constants.xlBottom
            .WrapText = False
            .Orientation = 0
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = Excel.Constants.xlContext
            .MergeCells = False
        End With

        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Excel.Constants.xlSolid
            .PatternColorIndex = Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With

        Globals.ThisAddIn.Application.Rows("1:1").Select()
        ' Row 1 holds the grouped date headers, so "mmm-yy" shows them as month and year. This
        ' applies to whatever each period grouping leaves in that row.
        Globals.ThisAddIn.Application.Selection.NumberFormat = "mmm-yy"

        Globals.ThisAddIn.Application.Range("A1").Select()

        ' An empty branch means "keep". Any other value removes the grand-total column.
        If MonthlyReportColumnTotal = "True" Then
        Else
            Dim COrgRowNM As String = Nothing
            ' The search starts from A1 and goes by rows with a partial match, so the first "Grand
            ' Total" found in row order is used and its column is deleted. If none is found, Find
            ' returns Nothing, Select throws, and PivotTableMacro's catch reports it.
            Globals.ThisAddIn.Application.Cells.Find("Grand Total", Globals.ThisAddIn.Application.ActiveCell, Excel.XlFindLookIn.xlFormulas, Excel.XlLookAt.xlPart, Excel.XlSearchOrder.xlByRows, Excel.XlSearchDirection.xlNext, False, , False).Select()
            COrgRowNM = Globals.ThisAddIn.Application.Selection.Address
            COrgRowNM = REMOVEALPHA(COrgRowNM)
            Globals.ThisAddIn.Application.Columns(COrgRowNM & ":" & COrgRowNM).Select()
            Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlToLeft)
            Globals.ThisAddIn.Application.Range("A1").Select()
        End If

        Dim RResult As String = Nothing
        ' The row count is taken after any column deletion. The last used row is then deleted
        ' unless the row-total flag is "True".
        RResult = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

        If MonthlyReportRowTotal = "True" Then
        Else
            Globals.ThisAddIn.Application.Rows(RResult & ":" & RResult).Select()
            Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)
        End If
        Globals.ThisAddIn.Application.Range("A1").Select()

    End Sub
    ''' <summary>
    ''' Batch version of the OK handler. It repeats the same checks and globals, then runs the
    ''' detection for every listed sheet that exists in each listed workbook. Results are only
    ''' exported or logged to templates: no results form or audit entry is produced. An empty result
    ''' moves on to the next sheet, while an engine or save failure ends the whole batch.
    ''' </summary>
    Private Sub eLambda_IdentifyUnique_Function()

        ' The checks and global building below match buttonOK_Click step for step, including the
        ' join predicate, the WHERE clause cases and the group-by refusal, so a change to one
        ' usually needs the same change in the other.
        EmptyGlobalVariables()
        For i = 0 To cboFieldToDetect.Items.Count - 1
            If cboFieldToDetect.GetItemChecked(i) = True Then
                gReFirstFld = gReFirstFld & "[" & cboFieldToDetect.Items(i).ToString & "],"
            End If
        Next
        Try
            gReFirstFld = gReFirstFld.TrimEnd(",")
        Catch ex As Exception
            MessageBox.Show("Please Select at least One Field for detect Uniques", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End Try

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

        Try
            gRESelFld_ToDis = New ArrayList
            For i = 0 To Lst_SelInputFld.Items.Count - 1
                If Lst_SelInputFld.GetItemChecked(i) = True Then
                    gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
                    gReIncrVal = gReIncrVal & Lst_SelInputFld.Items(i).ToString & ","
                End If
            Next
            gReIncrVal = gReIncrVal.Substring(0, gReIncrVal.Length - 1)
        Catch ex As Exception

        End Try
        If gReIncrVal = Nothing Then
            MessageBox.Show("Please Select at least One Field from select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub

        Else

            Dim intifld As Integer
            For intIFld = 0 To cboFieldToDetect.Items.Count - 1
                If cboFieldToDetect.GetItemChecked(intIFld) = True Then
                    gReMaxVal = gReMaxVal & " AND [" & cboFieldToDetect.Items(intIFld).ToString & "]=a.[" & cboFieldToDetect.Items(intIFld).ToString & "] "
                End If
            Next
            Dim s As String = gReFirstFld
            Dim words As String() = s.Split(New Char() {","c})
            gReSecFld = words.ElementAt(0)
            gReMinVal = cboSortBy.Text
            gReCondtoDisp = Trim(txtCondition.Text)
            gReActualcond = Trim(txtCondition.Text)
            gReRngFrom = txtFrom.Text
            gReRngTo = txtTo.Text
            If Svr_sCAAT_Active = False Then
                gReTblNo = gCurrentFileNo
            End If

            If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Nothing
                gReActualcond = Nothing
            ElseIf (OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing) Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & Trim(txtCondition.Text)
            ElseIf (OptRange.Checked = True And Trim(txtCondition.Text) = Nothing) Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & " sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
            ElseIf (OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing) Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
            End If
            If IsNothing(gReGroupBy) <> True Then
                If gReGroupBy.Contains(gReFirstFld) = True Then
                    MessageBox.Show("Cannot Group By Field " & gReFirstFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                ElseIf gReGroupBy.Contains(gReSecFld) = True Then
                    MessageBox.Show("Cannot Group By Field " & gReSecFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                End If
            End If

            ' Cp is the workbook active when OK was pressed. In every iteration, the classify-sheet
            ' deletes go to the workbook being processed (RelFFN).
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Me.Close()
            GFName = "UniqueIdentification"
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

            ' Workbooks are matched by window caption through Windows(name). A name that cannot be
            ' activated is skipped without a message.
            For i1 = 0 To eLambda_WorkbookNames.Count - 1

                Dim RelFFN As String = eLambda_WorkbookNames(i1).ToString
                Try
                    ' A failed activation skips this workbook.
                    Globals.ThisAddIn.Application.Windows(RelFFN & "").Activate()
                Catch ex As Exception
                    Continue For
                End Try
                ' The full path of the workbook being processed is stored in GlobalVariable1.s
                ' before its sheets are run.
                GlobalVariable1.s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                ' Lists the workbook's sheet names, so that listed sheets missing from this
                ' workbook are skipped rather than raising errors.
                Dim ExtWrkSht = New ArrayList
                Try
                    For Each exshB In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        ExtWrkSht.Add(exshB.Name)
                    Next
                Catch ex As Exception
                End Try
                For intX = 0 To eLambda_WorksheetNames.Count - 1
                    Dim ExtSheetName As String = eLambda_WorksheetNames(intX).ToString
                    If ExtWrkSht.Contains(ExtSheetName) Then
                        ' Back to the listed workbook: the new workbook of the sheet before may be the active one.
                        Globals.ThisAddIn.Application.Workbooks(RelFFN).Activate()

                        PRISAREX_PF.processThread.Show("Loading """ & ExtSheetName & """ Results...Please Wait")

                        ' The sheet name plus "$" is put in the global tabname before the run
                        ' starts for that sheet.
                        tabname = ExtSheetName & "$"
                        ' In template mode or background mode, the run is only logged as a
                        ' template entry and no query or export happens for this sheet.
                        If eCTemp = "Yes" Or Svr_sCAAT_Work_In_Background = True Then
                            temp_GFunName = "Duplicates- Identify Uniquess"
                            AddTo_TemplateLog(1)
                        Else

                            Dim FrmRes As New FrmNavigate 'The Form
                            STartProgressBar()
                            Dim FrmRes_o = FrmRes
                            If Svr_sCAAT_Active = False Then

                                If FrmResultsEarlyBinding() = True Then
                                    If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                        Me.Close()
                                        EndProgressBar()
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Exit Sub
                                    End If

                                    ' An empty result shows a message but does not exit, so the
                                    ' loop goes on to the next sheet.
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                    Else
                                        'From Classify And Export To Excel Coding Begin
                                        If Rb_ExcelSheet.Checked = True Then
                                            AryClassifyFld.Clear()
                                            AryClassifyDel.Clear()

                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                            Globals.ThisAddIn.Application.ScreenUpdating = False

                                            FrmRes.LoadClassify()
                                            FrmRes.ExportToExcel()

                                            Try
                                                'Export to Excel And Rename WorkBook Name in Excel Application
                                                If ExcelSheetLoc_NewWB = "New_WB" Then
                                                    Dim SheetFileName As String = ExcelSheetLoc_WBLocation
                                                    ' Each saved file is given a unique name from the
                                                    ' sheet, the 1-based workbook position and the
                                                    ' user's name. For example, sheet "Sales" in the
                                                    ' second listed workbook with the name "Out.xlsx"
                                                    ' gives "Sales_2_Out.xlsx".
                                                    NewFileName = ExtSheetName & "_" & (i1 + 1) & "_" & ExcelSheetLoc_WBName
                                                    Select Case AryClassifyFld.Count
                                                        Case 1
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                                        Case 2
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                                    End Select
                                                    ChDir(SheetFileName)
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(SheetFileName & NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook)
                                                End If
                                            Catch ex As Exception
                                                EndProgressBar()
                                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                                MessageBox.Show("The workbook could not be saved: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                ' A failed save ends the whole batch, and the
                                                ' workbooks and sheets that come after it are not
                                                ' processed.
                                                Exit Sub
                                            End Try

                                            Try
                                                If ExcelSheetLoc_NewWB = "New_WB" Then
                                                    'Delete Classify Sheet
                                                    Globals.ThisAddIn.Application.Workbooks(RelFFN).Activate()

                                                    ' The classify sheets are deleted from the workbook
                                                    ' being processed, RelFFN, not from Cp, before the
                                                    ' new workbook is reactivated.
                                                    For i = 0 To AryClassifyDel.Count - 1
                                                        Dim Sht As String = Nothing
                                                        Sht = AryClassifyDel(i).ToString
                                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                                        Globals.ThisAddIn.Application.Sheets(Sht).Delete()
                                                    Next
                                                    Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                                End If

                                            Catch ex As Exception

                                            End Try

                                            If Chk_3DReports.Checked = True Then
                                                EmpCol()
                                                PivotTableMacro()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                                            End If
                                        End If
                                    End If
                                    'From Classify And Export To Excel Coding End

                                Else
                                    ' A false result from the engine ends the whole batch at this
                                    ' sheet.
                                    MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar()
                                    Exit Sub
                                End If

                            End If

                            FrmRes_o = Nothing
                        End If
                    End If
                    ' Runs after every listed sheet name, whether or not the sheet was found. The
                    ' save applies to whichever workbook is active, which after an export to a new
                    ' workbook is the new one.
                    EndProgressBar()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
                ' After all listed sheets of this workbook, the active workbook is saved once more
                ' before the next workbook is activated.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            EndProgressBar()
            Me.Cursor = Cursors.Default
        End If
        ' The Excel alert and screen-update flags are restored only when the batch finishes or the
        ' validation fails. The exits inside the loop restore them only on their own paths.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
End Class
