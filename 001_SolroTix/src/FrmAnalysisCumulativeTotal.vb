' Option Compare Text makes every = and <> string test in this form case-insensitive, so "a"
' matches "A" and "true" matches "True". The form turns the user's choices (numeric field, output
' fields, filter, row range, group-by field with direction, growth-factor option) into query
' fragments held in shared global variables. It then hands off to FrmResultsEarlyBinding and
' either exports to sheets or shows the rows in a FrmNavigate grid. When growth factor is on,
' extra formula columns are written into the exported sheet and then frozen to values.
' GroupByValidation must fill GroupVal_Array, and Add_GrowthFactor must set GFAddr, before
' Add_GroupBy reads both. The eLambda path repeats the whole run for each listed workbook and
' worksheet.
Option Compare Text
Imports PRISAREX_PF
Imports Microsoft.Office.Interop
Imports SolroTix.ExtensionMethods
Imports System.Data.OleDb
Public Class FrmAnalysisCumulativeTotal
    ''' <summary>
    ''' Workbook name used for SaveAs and later re-activation. In the eLambda path it is rebuilt for
    ''' each worksheet, so it only ever holds the latest output name.
    ''' </summary>
    Dim NewFileName As String = Nothing
    Dim SheetFileName As String = Nothing
    ''' <summary>
    ''' Name of the workbook that was active when OK was pressed. After result sheets are copied to
    ''' a new workbook, it is used to return to that workbook and delete the leftover sheets.
    ''' </summary>
    Dim Cp As String = Nothing
    Public gReGroupField As String
    ''' <summary>
    ''' Fills the numeric-field combo, the group-by combo and the output-field list from the shared
    ''' field lists, and sets default output options.
    ''' </summary>
    Private Sub FrmAnalysisCumulativeTotal_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If (eCAAT_Pro_SelectState = True) Then
            QuickTip = "Cum./Sub Total"
        ElseIf (eCAAT_BI_SelectState = True) Then
            QuickTip = "Cum./Sub Total"
        Else
            QuickTip = "Cum./Sub Total"
        End If

        Try
            Stylize(Me)
            ' With no numeric field the handler ends here, so neither combo nor the output-field
            ' list is filled and the eLambda default below is skipped.
            If gCFNum.Count = 0 Then
                MessageBox.Show("No Numeric Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                Dim count As Integer
                For count = 0 To gCFNum.Count - 1
                    cboAnalysisCumulativeTotal.Items.Add(gCFNum(count))
                Next
                cboAnalysisCumulativeTotal.SelectedIndex = 0
                '31/10/2014
                btnIndex.Visible = False
                ' Each field is offered twice, with a "/A" or "/D" suffix. buttonOK_Click later
                ' splits the text on "/" and drops the last two characters, so "Region/D" becomes
                ' field "Region" with descending order. Index 0 is a placeholder that means no
                ' grouping.
                cboSortingOrder.Items.Clear()
                cboSortingOrder.Items.Add("--Select Group By Field--")
                For i As Integer = 0 To gCFAllFields.Count - 1
                    cboSortingOrder.Items.Add(gCFAllFields(i) & "/A")
                    cboSortingOrder.Items.Add(gCFAllFields(i) & "/D")
                Next
                cboSortingOrder.DropDownStyle = ComboBoxStyle.DropDownList
                txtResultFieldName.Text = "RunningTotal"
                ' Moving the selection to the placeholder raises
                ' cboSortingOrder_SelectedIndexChanged, which checks Rb_RunnningTotal. So a fresh
                ' form starts in running-total mode.
                cboSortingOrder.SelectedIndex = 0
            End If
        Catch ex As Exception

        End Try
        Try
            For count As Integer = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields.Item(count).ToString)
            Next
            ' When this changes the box's state, it routes through
            ' Chk_LstSelFldSelAll_CheckedChanged to SelectAll. Every output field therefore starts
            ' checked.
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception

        End Try
        ' Checking the sheet option here raises Rb_ExcelSheet_CheckedChanged, so in eLambda mode
        ' the location dialog opens while the form is still loading.
        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Cancel clears the template-modified flag and turns Excel repainting and alerts back on,
    ''' because the OK path may have switched them off.
    ''' </summary>
    Private Sub buttonCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonCancel.Click
        SavedTemplate_ModifiedStatus = "False"

        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Me.Close()
        GC.Collect()

    End Sub
    ''' <summary>
    ''' Releases a COM reference and forces a collection. Assigning Nothing only clears this ByVal
    ''' parameter, not the caller's variable.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Validates the inputs, builds the query fragments and audit copies in shared globals, closes
    ''' the form, then produces results either as Excel sheets or in the FrmNavigate grid.
    ''' </summary>
    Private Sub buttonOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonOK.Click


        ' In eLambda mode all of the work, including validation, happens in
        ' eLambda_CumSubTotal_Function, and nothing below runs.
        If eLambda_Status = "True" Then
            eLambda_CumSubTotal_Function()
        Else
            Try
                ' When a saved template is being rerun, its selected row is deleted first and the
                ' template is flagged as modified.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception

            End Try

            ' Shared query globals are cleared so that nothing from an earlier analysis leaks into
            ' this run.
            EmptyGlobalVariables()
            gReActualcond = Nothing

            Try
                gReFirstFld = Nothing
                gReSecFld = Nothing
                ' Bracketing the numeric field lets names with spaces work in the query; for
                ' example, Net Amount becomes [Net Amount].
                gReFirstFld = "[" + cboAnalysisCumulativeTotal.Text + "]"
                '31/10/2014
                Try
                    ' The checked output fields are collected into gRESelFld_ToDis. If none are
                    ' checked, the form stays open with DialogResult None and switches to tab
                    ' index 1 so the user can pick at least one.
                    gRESelFld_ToDis = New ArrayList
                    For Val As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                        If Lst_SelInputFld.GetItemChecked(Val) Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(Val).ToString)
                        End If
                    Next
                    If gRESelFld_ToDis.Count = 0 Then
                        MessageBox.Show("Please Select atleast oany one field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        TabControl1.SelectedIndex = 1
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try
                ' Save location and workbook name are required only when sheet output goes to a
                ' new workbook.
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

                ' Both condition globals start as the raw trimmed text; the option block further
                ' down replaces them with the final display text and WHERE clause.
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = Trim(txtCondition.Text)
                gReRngFrom = txtFrom.Text
                gReRngTo = txtTo.Text
                ' This builds the comma-separated select list. gCFOrderFields is used when it has
                ' as many entries as gCFAllFields, otherwise gCFAllFields. Date fields are wrapped
                ' in Format(...,"dd/mm/yyyy") under their own name. For example, Date (a date
                ' field) and Amount give Format([Date],"dd/mm/yyyy") as [Date] ,[Amount], and the
                ' trailing comma is removed below.
                If Not Svr_sCAAT_Active Then
                    If (gCFAllFields.Count = gCFOrderFields.Count) Then
                        For i As Integer = 0 To gCFAllFields.Count - 1
                            If (gCFDate.Contains(gCFOrderFields(i).ToString)) Then
                                gReSecFld = gReSecFld & "Format([" & gCFOrderFields(i) & "],""dd/mm/yyyy"") as [" & gCFOrderFields(i) & "] ,"
                            Else
                                gReSecFld = gReSecFld & "[" & gCFOrderFields(i) & "],"
                            End If
                        Next
                    Else

                        For i As Integer = 0 To gCFAllFields.Count - 1
                            If (gCFDate.Contains(gCFAllFields(i).ToString)) Then
                                gReSecFld = gReSecFld & "Format([" & gCFAllFields(i) & "],""dd/mm/yyyy"") as [" & gCFAllFields(i) & "] ,"
                            Else
                                gReSecFld = gReSecFld & "[" & gCFAllFields(i) & "],"
                            End If
                        Next
                    End If
                End If
                ' When nothing was appended, either in server mode or because there are no fields,
                ' the select list falls back to the numeric field alone. Otherwise the last
                ' character, the trailing comma, is dropped.
                If gReSecFld = Nothing Or gReSecFld = Nothing Then
                    gReSecFld = gReFirstFld
                Else
                    gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
                End If
                ' Four cases decide the WHERE clause. All rows with no condition gives no clause.
                ' All rows with a condition gives WHERE plus the condition. A range alone gives
                ' WHERE sc_no BETWEEN from AND to. A range with a condition combines both, e.g. "
                ' WHERE [Qty] > 0 AND  sc_no BETWEEN 5 AND 20".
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

                ' Running total needs no ordering clause. Subtotal first loads the distinct group
                ' values through GroupByValidation, then builds an ORDER BY from the chosen
                ' "Field/A" or "Field/D" item.
                If Rb_RunnningTotal.Checked = True Then
                    gReintFld = Nothing
                ElseIf Rb_SubTotal.Checked = True Then
                    GroupByValidation()
                    If cboSortingOrder.Text = Nothing Or cboSortingOrder.Text = "No Index" Then
                        gReintFld = Nothing
                    Else
                        ' For example, "Region/D" splits into {"Region","D"}. gReMinVal becomes
                        ' "Region" after its last two characters are cut off, and gReintFld
                        ' becomes " Order By [Region] Desc".
                        Dim sortOrder() As String = cboSortingOrder.Text.Split("/")
                        gReMinVal = cboSortingOrder.SelectedItem
                        gReMinVal = gReMinVal.Substring(0, gReMinVal.Length - 2)
                        gReintFld = sortOrder(1)
                        If gReintFld = "A" Then
                            gReintFld = " Order By [" & sortOrder(0).ToString & "] Asc"
                        ElseIf gReintFld = "D" Then
                            gReintFld = " Order By [" & sortOrder(0).ToString & "] Desc"
                        End If
                    End If
                End If



                ' Pending window messages are handled before the long result-building steps begin.
                System.Windows.Forms.Application.DoEvents()

                ' Cp records the source workbook so it can be reactivated after result sheets are
                ' copied out. The AL* copies preserve the query pieces for the audit log.
                GFName = "CumulativeTotal"
                Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                EmptyAuditLogVariables()
                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgReintFld = gReintFld
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReMinVal = gReMinVal
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgReActualFuncName = "Cumulative Total"
                ALgRechkFunc = "CumulativeTotal"

                ' Outside server mode the checked output fields are collected again, giving the
                ' same list as the earlier check.
                If Not Svr_sCAAT_Active Then
                    Try
                        gRESelFld_ToDis = New ArrayList
                        For Val As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                            If Lst_SelInputFld.GetItemChecked(Val) Then
                                gRESelFld_ToDis.Add(Lst_SelInputFld.Items(Val).ToString)
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                End If

                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                ' The form closes before results are produced, although the steps below still read
                ' its option buttons and check boxes.
                Me.Close()
                Dim objFrmNavigate As New FrmNavigate
                STartProgressBar()
                With objFrmNavigate

                    If Not Svr_sCAAT_Active Then
                        ' FrmResultsEarlyBinding returns False on failure, and PRISAREX_Err_Msg is
                        ' then shown. On success, the result rows are read from cDs.Tables(0).
                        If FrmResultsEarlyBinding() Then
                            ' A harmonised-sheet result skips all output and goes straight to
                            ' restoring Excel's cursor and display settings.
                            If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                Me.Close()
                                GoTo Gotolabel
                            End If
                            If cDs.Tables(0).Rows.Count() = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            Else
                                ' Sheet output: the two classify lists are cleared before
                                ' LoadClassify and ExportToExcel run. Afterwards AryClassifyFld
                                ' names the sheets to copy and AryClassifyDel the sheets to
                                ' delete. Alerts and repainting stay off until the end of this
                                ' branch.
                                If Rb_ExcelSheet.Checked = True Then
                                    AryClassifyFld.Clear()
                                    AryClassifyDel.Clear()
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.ScreenUpdating = False
                                    objFrmNavigate.LoadClassify()
                                    objFrmNavigate.ExportToExcel()
                                    Try
                                        ' Finds the header cell literally named "RunningTotal" in
                                        ' row 1 and formats its whole column with the Comma style.
                                        ' If the header is not found, the error is caught and the
                                        ' formatting is skipped.
                                        Globals.ThisAddIn.Application.Rows("1:1").Select()
                                        Globals.ThisAddIn.Application.Selection.Find(What:="RunningTotal" _
                                       , After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:= _
                                       Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:= _
                                       False, SearchFormat:=False).Select
                                        Dim CodeAddress As String = Globals.ThisAddIn.Application.Selection.Address
                                        CodeAddress = REMOVEALPHA(CodeAddress)
                                        Globals.ThisAddIn.Application.Columns(CodeAddress + ":" + CodeAddress).Select()
                                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                        Globals.ThisAddIn.Application.Range("A1").Select()
                                    Catch ex As Exception

                                    End Try
                                    ' GrowthFactor is appended first and GrowthRate% next, each in
                                    ' the first free column. Add_GroupBy relies on GFAddr, which
                                    ' Add_GrowthFactor sets, so this order has to stay.
                                    If Chk_GrowthFactor.Checked Then
                                        Add_GrowthFactor()
                                        Add_ChangePercentage()
                                        If Rb_SubTotal.Checked Then
                                            Add_GroupBy()
                                        End If
                                        ExcelSheetManualAlignment()
                                        Try

                                            Globals.ThisAddIn.Application.Cells.Select()
                                            ' Cells holding exactly #DIV/0! are replaced with 0.
                                            ' That result comes from the growth formulas when the
                                            ' previous row's value is 0.
                                            Globals.ThisAddIn.Application.Selection.Replace(What:="#DIV/0!", Replacement:="0", LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                                            Globals.ThisAddIn.Application.Range("A2").Select()
                                        Catch ex As Exception

                                        End Try

                                    End If
                                    Try
                                        ' Copying one or two classify sheets with
                                        ' Sheets(array).Copy and no destination places them in a
                                        ' new workbook, which then becomes active. That workbook
                                        ' is saved as .xlsx at the location joined directly to the
                                        ' name, with no separator added. For example, "C:\Out\"
                                        ' and "Result" give "C:\Out\Result".
                                        If ExcelSheetLoc_NewWB = "New_WB" Then
                                            Dim ExcelSheetLoc_WBLocn As String = ExcelSheetLoc_WBLocation
                                            NewFileName = ExcelSheetLoc_WBName
                                            Dim m As Integer = 0
                                            m = AryClassifyFld.Count
                                            Select Case m
                                                Case 1
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0))}).Select()
                                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0))}).Copy()
                                                Case 2
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1))}).Select()
                                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1))}).Copy()
                                            End Select
                                            ChDir(ExcelSheetLoc_WBLocn)
                                            Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(ExcelSheetLoc_WBLocn + NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook, Password:=System.Reflection.Missing.Value, WriteResPassword:=System.Reflection.Missing.Value, ReadOnlyRecommended:=System.Reflection.Missing.Value, CreateBackup:=False)

                                        End If
                                    Catch ex As Exception
                                        ' If the copy or save fails, the error text is shown and
                                        ' control jumps to the cleanup label, skipping the sheet
                                        ' deletions below.
                                        EndProgressBar()
                                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        GoTo Gotolabel

                                    End Try
                                    Try
                                        ' Returns to the source workbook to delete the sheets
                                        ' listed in AryClassifyDel, then reactivates the newly
                                        ' saved workbook so the user sees it.
                                        If ExcelSheetLoc_NewWB = "New_WB" Then
                                            Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                            For countprv As Integer = 0 To AryClassifyDel.Count - 1
                                                Dim sheets As String = Nothing
                                                sheets = AryClassifyDel(countprv).ToString
                                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                                Globals.ThisAddIn.Application.Sheets(sheets).Delete()
                                            Next
                                            Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                        End If

                                    Catch ex As Exception

                                    End Try
                                    ' Sheet output ends here, so the audit-log entry and the grid
                                    ' dialog below run only for result-form output.
                                    EndProgressBar()
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Exit Sub
                                End If
                            End If
                        Else
                            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            Exit Sub
                        End If
                        AddToAuditLog(cDs.Tables(0).Rows.Count())
                    End If
                    ' The grid is shown modally and disposed once the user closes it.
                    EndProgressBar()
                    '' UPDATE DATA GRIDVIEW C SHARP CODE ''
                    objFrmNavigate.DataGridView1.DoubleBuffered(True)
                    .ShowDialog()
                    .Dispose()
                End With
            Catch ex As Exception
                ' Any unexpected failure restores Excel's alerts, repainting and cursor, stops the
                ' progress bar, shows the shared error message and leaves.
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                EndProgressBar()
                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.Close()
                Exit Sub
            End Try
' Reached after the grid dialog, after a harmonised result, or after a failed save. It resets the
' Excel cursor and display settings.
Gotolabel:
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End If
    End Sub



    Private Sub btnIndex_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    ''' <summary>
    ''' Any non-numeric text, such as "12a", blanks the box; an empty box remains empty. The value
    ''' is later placed unquoted in the sc_no BETWEEN clause.
    ''' </summary>
    Private Sub txtFrom_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtFrom.TextChanged
        If IsNumeric(txtFrom.Text) = True Then
        Else
            txtFrom.Text = ""
        End If
    End Sub

    Private Sub txtTo_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtTo.TextChanged
        If IsNumeric(txtTo.Text) = True Then
        Else
            txtTo.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Opens the CumulativeTotal.html topic of the help file named in gReHelpFile.
    ''' </summary>
    Private Sub buttonHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonHelp.Click
        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "CumulativeTotal.html")
    End Sub

    ''' <summary>
    ''' After the filter dialog closes, the condition box takes the current gSoAPAnalyticalFilter
    ''' value, whatever result the dialog returned.
    ''' </summary>
    Private Sub CmdFX_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdFX.Click
        Dim frmFil As New FrmAnaliticalFilter
        frmFil.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        frmFil.Dispose()
    End Sub

    ''' <summary>
    ''' With all rows selected, the range boxes are disabled; buttonOK_Click ignores their values
    ''' unless OptRange is checked.
    ''' </summary>
    Private Sub optAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OptAll.CheckedChanged
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub

    ''' <summary>
    ''' The range defaults to the full table, and both boxes are capped at gCFTotalRows. With 250
    ''' rows, From is 1 and To is 250.
    ''' </summary>
    Private Sub optRange_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OptRange.CheckedChanged
        txtFrom.Enabled = True
        txtTo.Enabled = True
        txtFrom.Maximum = gCFTotalRows
        txtFrom.Text = 1
        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows
    End Sub

    ''' <summary>
    ''' Only letters, digits, whitespace and control keys such as Backspace reach the result-field
    ''' name; a key such as "%" or "_" is swallowed.
    ''' </summary>
    Private Sub txtResultFieldName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtResultFieldName.KeyPress
        If Not Char.IsLetter(e.KeyChar) And Not Char.IsControl(e.KeyChar) And Not Char.IsWhiteSpace(e.KeyChar) _
                       And Not Char.IsNumber(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Checks or unchecks every item in the output-field list to match the box.
    ''' </summary>
    Private Sub Chk_LstSelFldSelAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub

    Private Sub Rb_RunnningTotal_Click(sender As Object, e As EventArgs) Handles Rb_RunnningTotal.Click

    End Sub


    ''' <summary>
    ''' The location dialog opens each time sheet output becomes checked, including when Load or
    ''' Chk_GrowthFactor sets it from code.
    ''' </summary>
    Private Sub Rb_ExcelSheet_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        If Rb_ExcelSheet.Checked Then
            Dim objfrm As New Frm_ExcelSheet_Location
            objfrm.ShowDialog()
            objfrm.Dispose()
        ElseIf Rb_ResultForm.Checked Then

        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using objTIP As New Frm_TipOftheDay
            objTIP.ShowDialog()
        End Using
    End Sub


    ''' <summary>
    ''' The growth columns are written into the exported sheet, so checking this forces sheet
    ''' output, and unchecking it switches back to the result form.
    ''' </summary>
    Private Sub Chk_GrowthFactor_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_GrowthFactor.CheckedChanged
        If Chk_GrowthFactor.Checked Then
            Rb_ResultForm.Checked = False
            Rb_ExcelSheet.Checked = True
        ElseIf Chk_GrowthFactor.Checked = False Then
            Rb_ResultForm.Checked = True
            Rb_ExcelSheet.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Appends a GrowthFactor column after the last used column. Row 2 is fixed at 1, and each
    ''' later row gets 1+(value-previous)/previous for the chosen numeric field, which is then
    ''' frozen to values. The column's letter part is stored in GFAddr for Add_GroupBy.
    ''' </summary>
    Private Sub Add_GrowthFactor()
        Dim Custname As String = Nothing
        Custname = cboAnalysisCumulativeTotal.SelectedItem.ToString()
        Dim Qty As String = Nothing
        Dim LastRowPos As Integer = 0
        Dim frstColindex As Integer = 0
        ' Row and column counts are read before the new column is added. The row count is used as
        ' the last data row, which assumes the used range starts at row 1.
        LastRowPos = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count ' find last row
        frstColindex = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count ' find last col before inserting additional
        Dim SecColIndex As Integer = 0
        Dim adjColIndex As Integer = 0
        Dim addrAdjColIndex As Integer = 0
        Dim CustnameIndex As Integer = 0
        Try

            SecColIndex = frstColindex + 1
            adjColIndex = 0
            Dim SearchStr As String = cboAnalysisCumulativeTotal.SelectedItem.ToString()
            ' The numeric field's 1-based position in gCFOrderFields is turned into a negative
            ' relative column. With 4 used columns and the field second in the list, the new
            ' column is 5 and the offset is 2-5 = -3. This only points at the right cell if the
            ' sheet's columns follow gCFOrderFields from column A.
            For k As Integer = 0 To gCFOrderFields.Count - 1
                If SearchStr = gCFOrderFields.Item(k).ToString() Then
                    adjColIndex = k + 1
                End If
            Next
            addrAdjColIndex = adjColIndex - SecColIndex
            CustnameIndex = addrAdjColIndex

        Catch ex As Exception

        End Try
        Dim AddrName As String = Nothing
        Try


            ' CheckListOfFieldName supplies the header text, which is written into the first free
            ' cell of row 1. The same text is then searched for to get the column's address.
            Qty = CheckListOfFieldName("GrowthFactor")
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, frstColindex + 1).Value = Qty ' "GrowthFactor"

        Catch ex As Exception

        End Try
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        Globals.ThisAddIn.Application.Selection.Find(What:=Qty, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn _
        :=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, _
        MatchCase:=False, SearchFormat:=False).Select
        AddrName = Globals.ThisAddIn.Application.Selection.Address
        ' The address is passed through REMOVEALPHA, and the result is used as the column part of
        ' every later Range and Columns reference.
        AddrName = REMOVEALPHA(AddrName)
        Globals.ThisAddIn.Application.Range(AddrName + "2").Select
        Globals.ThisAddIn.Application.Columns(AddrName & ":" & AddrName).EntireColumn.AutoFit
        Globals.ThisAddIn.Application.Selection.Style = "Comma"
        With Globals.ThisAddIn.Application.Selection
            .HorizontalAlignment = Excel.Constants.xlRight
            .VerticalAlignment = Excel.Constants.xlTop
            .WrapText = False
            .Orientation = 0
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = Excel.Constants.xlContext
            .MergeCells = False
        End With
        ' Row 2 has no previous row, so its growth factor is fixed at 1.
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "1"
        Globals.ThisAddIn.Application.Range(AddrName + "3").Select
        ' With offset -3 in column E, row 3 gets =1+(RC[-3]-R[-1]C[-3])/R[-1]C[-3], i.e.
        ' 1+(B3-B2)/B2. B2=100 and B3=120 give 1.2.
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=1+(RC[" + CustnameIndex.ToString() + "]-R[-1]C[" + CustnameIndex.ToString() + "])/R[-1]C[" + CustnameIndex.ToString() + "]"
        Globals.ThisAddIn.Application.Range(AddrName + "3").Select
        Try
            ' The row-3 formula is filled down to the last used row; with 101 used rows it covers
            ' rows 3 to 101. If the fill fails, for example when no data row lies below row 3, it
            ' is caught and only row 3 keeps the formula.
            Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range(AddrName + "3:" + AddrName + LastRowPos.ToString))
        Catch ex As Exception

        End Try
        Globals.ThisAddIn.Application.Range(AddrName + "3:" + AddrName + LastRowPos.ToString).Select
        Globals.ThisAddIn.Application.Range(AddrName + "1").Select
        ' Everything from the header down to the last contiguous cell is copied and pasted back as
        ' values. The column then holds fixed numbers instead of formulas that depend on their
        ' neighbours.
        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlDown)).Select
        Globals.ThisAddIn.Application.Selection.Copy()
        Globals.ThisAddIn.Application.Range(AddrName + "1").Select()
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
        Globals.ThisAddIn.Application.Application.CutCopyMode = False
        Globals.ThisAddIn.Application.Columns(AddrName & ":" & AddrName).Select
        Globals.ThisAddIn.Application.Selection.Style = "Comma"
        Globals.ThisAddIn.Application.Range("A2").Select()
        GFAddr = AddrName
    End Sub
    ''' <summary>
    ''' Appends a GrowthRate% column in the same way as Add_GrowthFactor: row 2 is 0 and later rows
    ''' get (value-previous)*100/previous, frozen to values. It runs after Add_GrowthFactor, so the
    ''' used range already includes the GrowthFactor column.
    ''' </summary>
    Private Sub Add_ChangePercentage()
        Dim Qty As String = Nothing

        Dim LastRowPos As Integer = 0
        Dim frstColindex As Integer = 0
        LastRowPos = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count ' find last row
        frstColindex = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count ' find last col before inserting additional
        Dim SecColIndex As Integer = 0
        Dim adjColIndex As Integer = 0
        Dim addrAdjColIndex As Integer = 0
        Dim CustnameIndex As Integer = 0
        Try

            ' Because the GrowthFactor column is already in place, the new column lies one further
            ' right and the offset is one more negative. With 5 used columns and the field second,
            ' the offset is 2-6 = -4.
            SecColIndex = frstColindex + 1
            adjColIndex = 0
            Dim SearchStr As String = cboAnalysisCumulativeTotal.SelectedItem.ToString()
            For k As Integer = 0 To gCFOrderFields.Count - 1
                If SearchStr = gCFOrderFields.Item(k).ToString() Then
                    adjColIndex = k + 1
                End If
            Next
            addrAdjColIndex = adjColIndex - SecColIndex
            CustnameIndex = addrAdjColIndex

        Catch ex As Exception

        End Try

        Try


            ' The header comes from CheckListOfFieldName("GrowthRate%") and goes into the first
            ' free cell of row 1. Searching row 1 for it then locates the new column.
            Qty = CheckListOfFieldName("GrowthRate%")
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, frstColindex + 1).Value = Qty

        Catch ex As Exception

        End Try
        Dim adjAddrName As String = Nothing
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        Globals.ThisAddIn.Application.Selection.Find(What:=Qty, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:= _
        Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, _
        MatchCase:=False, SearchFormat:=False).Select
        adjAddrName = Globals.ThisAddIn.Application.Selection.Address
        adjAddrName = REMOVEALPHA(adjAddrName)
        Globals.ThisAddIn.Application.Range(adjAddrName + "2").Select
        Globals.ThisAddIn.Application.Columns(adjAddrName & ":" & adjAddrName).EntireColumn.AutoFit
        Globals.ThisAddIn.Application.Selection.Style = "Comma"
        With Globals.ThisAddIn.Application.Selection
            .HorizontalAlignment = Excel.Constants.xlRight
            .VerticalAlignment = Excel.Constants.xlTop
            .WrapText = False
            .Orientation = 0
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = Excel.Constants.xlContext
            .MergeCells = False
        End With
        ' Row 2 has no previous value, so its change is fixed at 0.
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "0"
        Globals.ThisAddIn.Application.Range(adjAddrName + "3").Select

        ' With offset -4, row 3 gets (B3-B2)*100/B2; B2=100 and B3=120 give 20.
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[" + CustnameIndex.ToString() + "]-R[-1]C[" + CustnameIndex.ToString() + "])*100/R[-1]C[" + CustnameIndex.ToString() + "]"

        Globals.ThisAddIn.Application.Range(adjAddrName + "3").Select
        Try
            ' The formula is filled down to the last used row, and a failed fill is ignored.
            Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range(adjAddrName + "3:" + adjAddrName + LastRowPos.ToString))
        Catch ex As Exception

        End Try

        Globals.ThisAddIn.Application.Range(adjAddrName + "3:" + adjAddrName + LastRowPos.ToString).Select
        Globals.ThisAddIn.Application.Range(adjAddrName + "1").Select
        ' The column is copied from the header down and pasted back as values, so the percentages
        ' no longer depend on formulas.
        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.End(Excel.XlDirection.xlDown)).Select
        Globals.ThisAddIn.Application.Selection.Copy()
        Globals.ThisAddIn.Application.Range(adjAddrName + "1").Select()
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
        Globals.ThisAddIn.Application.Application.CutCopyMode = False
        Globals.ThisAddIn.Application.Columns(adjAddrName & ":" & adjAddrName).Select
        Globals.ThisAddIn.Application.Selection.Style = "Comma"
        Globals.ThisAddIn.Application.Range("A2").Select()
    End Sub

    ''' <summary>
    ''' Reads the distinct values of the group-by field into GroupVal_Array, using the same WHERE
    ''' clause as the main query. The source is the demo database in demo mode. Otherwise it is the
    ''' workbook at path s, opened through the ACE OLE DB provider with its first row as headers.
    ''' tabname names the sheet in the "Name$" form.
    ''' </summary>
    Private Sub GroupByValidation()
        Dim Datatbl As New DataTable
        Dim i As Integer = 0
        Dim Dt As New DataTable()
        Dim Connection As OleDbConnection
        If gREeCAATDemo Then
            Connection = New OleDbConnection(("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"))
        Else
            Connection = New OleDbConnection(("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;"""))
        End If


        Connection.Open()
        Dim adapt As New OleDbCommand
        Dim reader As OleDbDataReader
        Dim st As String
        st = cboSortingOrder.SelectedItem.ToString()

        ' Both direction suffixes are stripped, so "Region/A" becomes "Region".
        st = st.Replace("/A", "")
        st = st.Replace("/D", "")


        ' The list is cleared on every call, so it only holds the values from the latest query.
        GroupVal_Array.Clear()

        Dim cmbstr As String = Nothing


        ' Either form of the query returns a single column of distinct group values from tabname,
        ' filtered by gReActualcond.
        If gCFDate.Contains(gReMinVal) Then
            cmbstr = "Select distinct [" + st + "] from [" + tabname + "] " + gReActualcond + " "
        Else
            cmbstr = "Select distinct ([" & st & "]) from [" & tabname & "] " & gReActualcond + " "
        End If
        adapt = New OleDbCommand(cmbstr, Connection)
        reader = adapt.ExecuteReader
        While reader.Read

            ' A null group value is stored as the two-character text '' rather than left out.
            If reader.Item(0) Is DBNull.Value Then
                GroupVal_Array.Add("''")
            Else
                GroupVal_Array.Add(reader.Item(0).ToString)
            End If

        End While
        reader.Close()
        Connection.Close()
    End Sub
    ''' <summary>
    ''' Written by GroupByValidation and read by Add_GroupBy. It holds one entry per distinct group
    ''' value.
    ''' </summary>
    Dim GroupVal_Array As New ArrayList
    ''' <summary>
    ''' The column part of the GrowthFactor column's address, set at the end of Add_GrowthFactor.
    ''' </summary>
    Dim GFAddr As String = Nothing
    ''' <summary>
    ''' For each distinct group value, finds the first row holding it in the group column and
    ''' overwrites that row's GrowthFactor cell with 1, so each group's factor starts again at 1.
    ''' </summary>
    Private Sub Add_GroupBy()

        Dim st As String
        st = cboSortingOrder.SelectedItem.ToString()
        st = st.Replace("/A", "")
        st = st.Replace("/D", "")

        Globals.ThisAddIn.Application.Rows("1:1").Select()
        ' Searches row 1 for the group field's header, and the address passed through REMOVEALPHA
        ' gives the group column.
        Globals.ThisAddIn.Application.Selection.Find(What:=st, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:= _
       Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, _
       MatchCase:=False, SearchFormat:=False).Select

        Dim ColName As String = Globals.ThisAddIn.Application.Selection.Address
        ColName = REMOVEALPHA(ColName)

        ' Find starts after the active header cell, so the first match is the group's first data
        ' row. If the Region values North fill rows 2 to 5 and South rows 6 to 9, rows 2 and 6 get
        ' 1. A value that is not found, such as the '' entry for nulls, makes Select fail; this is
        ' caught and that value is skipped.
        For i As Integer = 0 To GroupVal_Array.Count - 1
            Try
                Globals.ThisAddIn.Application.Range(ColName + "1").Select()
                Globals.ThisAddIn.Application.Selection.EntireColumn.Select
                Dim GroupVal As String = GroupVal_Array(i).ToString
                Globals.ThisAddIn.Application.Selection.Find(What:=GroupVal, After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:= _
               Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, _
               MatchCase:=False, SearchFormat:=False).Select
                Dim RowAddName As String = Globals.ThisAddIn.Application.Selection.Address
                ' The matched address is passed through REMOVENUMERIC, and the result is used as
                ' the row part joined to GFAddr.
                RowAddName = REMOVENUMERIC(RowAddName)
                Globals.ThisAddIn.Application.Range(GFAddr + RowAddName).Select
                Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "1"
            Catch ex As Exception

            End Try
        Next
        Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit
        Globals.ThisAddIn.Application.Range("A2").Select()
    End Sub
    ''' <summary>
    ''' The placeholder item selects running-total mode; any field item selects subtotal mode. This
    ''' keeps the two option buttons in step with the combo.
    ''' </summary>
    Private Sub cboSortingOrder_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSortingOrder.SelectedIndexChanged
        If cboSortingOrder.SelectedItem.ToString = "--Select Group By Field--" Then
            Rb_RunnningTotal.Checked = True
            Rb_SubTotal.Checked = False
        Else
            Rb_RunnningTotal.Checked = False
            Rb_SubTotal.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Builds the same query globals as buttonOK_Click, then runs the analysis on every listed
    ''' worksheet of every listed workbook. Each result is written to sheets, optionally saved as
    ''' its own workbook, and each source workbook is saved at the end.
    ''' </summary>
    Private Sub eLambda_CumSubTotal_Function()
        EmptyGlobalVariables()
        gReActualcond = Nothing

        Try
            gReFirstFld = Nothing
            gReSecFld = Nothing
            gReFirstFld = "[" + cboAnalysisCumulativeTotal.Text + "]"
            '31/10/2014
            Try
                gRESelFld_ToDis = New ArrayList
                For Val As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                    If Lst_SelInputFld.GetItemChecked(Val) Then
                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items(Val).ToString)
                    End If
                Next
                If gRESelFld_ToDis.Count = 0 Then
                    MessageBox.Show("Please Select atleast oany one field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    TabControl1.SelectedIndex = 1
                    Exit Sub
                End If
            Catch ex As Exception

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

            gReCondtoDisp = Trim(txtCondition.Text)
            gReActualcond = Trim(txtCondition.Text)
            gReRngFrom = txtFrom.Text
            gReRngTo = txtTo.Text
            ' The select list, WHERE clause and ORDER BY are built by the same steps and rules as
            ' in buttonOK_Click.
            If Not Svr_sCAAT_Active Then
                If (gCFAllFields.Count = gCFOrderFields.Count) Then
                    For i As Integer = 0 To gCFAllFields.Count - 1
                        If (gCFDate.Contains(gCFOrderFields(i).ToString)) Then
                            gReSecFld = gReSecFld & "Format([" & gCFOrderFields(i) & "],""dd/mm/yyyy"") as [" & gCFOrderFields(i) & "] ,"
                        Else
                            gReSecFld = gReSecFld & "[" & gCFOrderFields(i) & "],"
                        End If
                    Next
                Else

                    For i As Integer = 0 To gCFAllFields.Count - 1
                        If (gCFDate.Contains(gCFAllFields(i).ToString)) Then
                            gReSecFld = gReSecFld & "Format([" & gCFAllFields(i) & "],""dd/mm/yyyy"") as [" & gCFAllFields(i) & "] ,"
                        Else
                            gReSecFld = gReSecFld & "[" & gCFAllFields(i) & "],"
                        End If
                    Next
                End If
            End If
            If gReSecFld = Nothing Or gReSecFld = Nothing Then
                gReSecFld = gReFirstFld
            Else
                gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
            End If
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

            If Rb_RunnningTotal.Checked = True Then
                gReintFld = Nothing
            ElseIf Rb_SubTotal.Checked = True Then
                ' Distinct group values are loaded here and loaded again for each worksheet in the
                ' loop below, after tabname and s have been set for it.
                GroupByValidation()
                If cboSortingOrder.Text = Nothing Or cboSortingOrder.Text = "No Index" Then
                    gReintFld = Nothing
                Else
                    Dim sortOrder() As String = cboSortingOrder.Text.Split("/")
                    gReMinVal = cboSortingOrder.SelectedItem
                    gReMinVal = gReMinVal.Substring(0, gReMinVal.Length - 2)
                    gReintFld = sortOrder(1)
                    If gReintFld = "A" Then
                        gReintFld = " Order By [" & sortOrder(0).ToString & "] Asc"
                    ElseIf gReintFld = "D" Then
                        gReintFld = " Order By [" & sortOrder(0).ToString & "] Desc"
                    End If
                End If
            End If


            System.Windows.Forms.Application.DoEvents()

            GFName = "CumulativeTotal"
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            EmptyAuditLogVariables()
            ALgReFirstFld = gReFirstFld
            ALgReSecFld = gReSecFld
            ALgReintFld = gReintFld
            ALgReRngFrom = gReRngFrom
            ALgReRngTo = gReRngTo
            ALgReMinVal = gReMinVal
            ALgReCondtoDisp = gReCondtoDisp
            ALgReActualcond = gReActualcond
            ALgReActualFuncName = "Cumulative Total"
            ALgRechkFunc = "CumulativeTotal"

            If Not Svr_sCAAT_Active Then
                Try
                    gRESelFld_ToDis = New ArrayList
                    For Val As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                        If Lst_SelInputFld.GetItemChecked(Val) Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(Val).ToString)
                        End If
                    Next
                Catch ex As Exception

                End Try
            End If

            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Me.Close()
            ' A workbook whose window cannot be activated by name is skipped, and the loop moves
            ' on to the next name.
            For i As Integer = 0 To eLambda_WorkbookNames.Count - 1
                Dim eLambda_WorkbokName As String = eLambda_WorkbookNames(i).ToString
                Try
                    Globals.ThisAddIn.Application.Windows(CStr(eLambda_WorkbokName)).Activate()
                Catch ex As Exception
                    Continue For
                End Try
                ' s receives the active workbook's full path, which GroupByValidation uses as its
                ' OLE DB data source outside demo mode.
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                Dim list_WorkbookSheetNames As New ArrayList

                Try
                    For Each sheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        list_WorkbookSheetNames.Add(sheet.Name)
                    Next
                Catch ex As Exception

                End Try
                ' Requested sheet names that do not exist in this workbook jump to NextSheet,
                ' which only stops the progress bar.
                For k As Integer = 0 To eLambda_WorksheetNames.Count - 1
                    Dim eLambda_WorksheetName As String = eLambda_WorksheetNames(k).ToString
                    If list_WorkbookSheetNames.Contains(eLambda_WorksheetName) Then

                    Else
                        GoTo NextSheet
                    End If

                    processThread.Show("Loading """ + eLambda_WorksheetName + """ Results...Please Wait")
                    ' Appending "$" gives the OLE DB name of the worksheet; for example, "Sales"
                    ' becomes "Sales$".
                    tabname = eLambda_WorksheetName + "$"
                    If Rb_SubTotal.Checked = True Then
                        GroupByValidation()
                    End If
                    Dim objFrmNavigate As New FrmNavigate
                    With objFrmNavigate


                        If Not Svr_sCAAT_Active Then
                            If FrmResultsEarlyBinding() Then
                                If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                    Me.Close()
                                    GoTo Gotolabel
                                End If
                                ' Here an empty result only shows a message, and the loop
                                ' continues with the next worksheet.
                                If cDs.Tables(0).Rows.Count() = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    ' The sheet-output steps match buttonOK_Click: export, Comma
                                    ' style on RunningTotal, the optional growth columns with
                                    ' grouping, and replacing #DIV/0! with 0.
                                    If Rb_ExcelSheet.Checked = True Then
                                        AryClassifyFld.Clear()
                                        AryClassifyDel.Clear()
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.ScreenUpdating = False
                                        objFrmNavigate.LoadClassify()
                                        objFrmNavigate.ExportToExcel()
                                        Try
                                            Globals.ThisAddIn.Application.Rows("1:1").Select()
                                            Globals.ThisAddIn.Application.Selection.Find(What:="RunningTotal" _
                                           , After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:= _
                                           Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:= _
                                           False, SearchFormat:=False).Select
                                            Dim CodeAddress As String = Globals.ThisAddIn.Application.Selection.Address
                                            CodeAddress = REMOVEALPHA(CodeAddress)
                                            Globals.ThisAddIn.Application.Columns(CodeAddress + ":" + CodeAddress).Select()
                                            Globals.ThisAddIn.Application.Selection.Style = "Comma"
                                            Globals.ThisAddIn.Application.Range("A1").Select()
                                        Catch ex As Exception

                                        End Try
                                        If Chk_GrowthFactor.Checked Then
                                            Add_GrowthFactor()
                                            Add_ChangePercentage()
                                            If Rb_SubTotal.Checked Then
                                                Add_GroupBy()
                                            End If
                                            ExcelSheetManualAlignment()
                                            Try

                                                Globals.ThisAddIn.Application.Cells.Select()
                                                Globals.ThisAddIn.Application.Selection.Replace(What:="#DIV/0!", Replacement:="0", LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                                                Globals.ThisAddIn.Application.Range("A2").Select()
                                            Catch ex As Exception

                                            End Try

                                        End If
                                        Try
                                            If ExcelSheetLoc_NewWB = "New_WB" Then
                                                Dim ExcelSheetLoc_WBLocn As String = ExcelSheetLoc_WBLocation
                                                ' The output name combines the sheet, the 1-based
                                                ' workbook position and the chosen name. Sheet
                                                ' "Sales" in the first workbook with name "Out"
                                                ' gives "Sales_1_Out".
                                                NewFileName = eLambda_WorksheetName & "_" & (i + 1) & "_" & ExcelSheetLoc_WBName
                                                Dim m As Integer = 0
                                                m = AryClassifyFld.Count
                                                Select Case m
                                                    Case 1
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0))}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0))}).Copy()
                                                    Case 2
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1))}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1))}).Copy()
                                                End Select
                                                ChDir(ExcelSheetLoc_WBLocn)
                                                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(ExcelSheetLoc_WBLocn + NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook, Password:=System.Reflection.Missing.Value, WriteResPassword:=System.Reflection.Missing.Value, ReadOnlyRecommended:=System.Reflection.Missing.Value, CreateBackup:=False)

                                            End If
                                        Catch ex As Exception
                                            ' A failed copy or save shows the error, returns to
                                            ' the source workbook's window and moves on to the
                                            ' next worksheet.
                                            EndProgressBar()
                                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Globals.ThisAddIn.Application.Windows(CStr(eLambda_WorkbokName)).Activate()
                                            GoTo NextSheet

                                        End Try
                                        Try
                                            If ExcelSheetLoc_NewWB = "New_WB" Then
                                                ' Returns to the source workbook by its window name
                                                ' and deletes the sheets in AryClassifyDel. Unlike
                                                ' buttonOK_Click, the new workbook is not
                                                ' reactivated afterwards.
                                                Globals.ThisAddIn.Application.Windows(CStr(eLambda_WorkbokName)).Activate()
                                                For countprv As Integer = 0 To AryClassifyDel.Count - 1
                                                    Dim sheets As String = Nothing
                                                    sheets = AryClassifyDel(countprv).ToString
                                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                                    Globals.ThisAddIn.Application.Sheets(sheets).Delete()
                                                Next
                                            End If

                                        Catch ex As Exception

                                        End Try
                                    End If
                                End If
                            Else
                                ' A failed result binding stops the whole run, not just this
                                ' worksheet, after restoring alerts and repainting.
                                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                EndProgressBar()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Exit Sub
                            End If
                        End If
                    End With

                    ' Column widths are fitted and A1 is selected on whichever sheet is active
                    ' after this worksheet's output.
                    Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
NextSheet:
                    EndProgressBar()
                Next

                ' Once all of a workbook's requested sheets are processed, whichever workbook is
                ' active is saved.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next

        Catch ex As Exception
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            EndProgressBar()
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Me.Close()
            Exit Sub
        End Try
' Reached after a harmonised result or after the loops finish. It resets the Excel cursor and
' turns alerts and repainting back on.
Gotolabel:
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True


    End Sub
End Class
