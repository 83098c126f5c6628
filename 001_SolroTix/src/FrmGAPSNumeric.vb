' Collects and checks the settings for a numeric gap run on one numeric or money column of the
' current table, then writes them into shared gRe* globals that FrmResultsEarlyBinding and
' FrmNavigate read. Loading fills the field lists, and choosing a field queries that column's
' minimum and maximum through DataConn and DataExecution to prefill the range. OK either shows the
' rows in FrmNavigate or exports them to sheets, optionally copied into a new saved workbook, and
' also copies the settings into ALg* audit-log globals. When eLambda_Status is "True", OK instead
' repeats the run for each listed worksheet of each listed workbook, changing s and tabname for
' every sheet. Option Compare Text makes every string comparison here case-insensitive, including
' flag checks such as "True", "New_WB" and "HarmonisedTrue".
Option Compare Text

Imports SolroTix.ExtensionMethods
Imports XlMousePointer = Microsoft.Office.Interop.Excel.XlMousePointer

Public Class FrmGAPSNumeric
    Dim NewFileName As String = Nothing
    Dim SheetFileName As String = Nothing
    ''' <summary>
    ''' Name of the active workbook, captured at load and again before each run; exported sheets are
    ''' later deleted from this workbook and it is reactivated after a new-workbook save.
    ''' </summary>
    Dim Cp As String = Nothing

    ''' <summary>
    ''' Prefills the range from the data: two separate queries read MIN and then MAX of the chosen
    ''' column, each result arriving in the global resultqry right after DataExecution. When
    ''' Svr_sCAAT_Active is True, no query runs and both values stay Nothing.
    ''' </summary>
    Private Sub cboDataNumericGapDetectionFieldsToDetect_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDataNumericGapDetectionFieldsToDetect.SelectedIndexChanged
        Dim MinVal As String = Nothing
        Dim MaxVal As String = Nothing
        If Svr_sCAAT_Active = False Then
            Dim q As Object
            Call DataConn()
            ' sender is declared as Object, so sender.Text is late-bound and resolves to the
            ' combo's current field name; the square brackets let field and table names contain
            ' spaces.
            q = "select min([" & sender.Text & "]) from [" & tabname & "]"
            DataExecution(s, q)
            MinVal = resultqry

            Dim q1 As Object
            q1 = "select max([" & sender.Text & "]) from [" & tabname & "]"
            DataExecution(s, q1)
            MaxVal = resultqry
        End If
        ' Assigning Nothing leaves the box empty, so in server mode the user has to type both
        ' bounds by hand.
        txtResultNumericGapDetectionStartingValue.Text = MinVal
        txtResultNumericGapDetectionEndingValue.Text = MaxVal
        ' The interval is reset to 1 every time a different field is picked, which discards any
        ' interval typed earlier.
        TextBox3.Text = 1

    End Sub

    ''' <summary>
    ''' Builds the field lists from the gCF* collections; a form with no numeric and no money fields
    ''' shows a message and is disposed before anything else loads.
    ''' </summary>
    Private Sub FrmGAPSNumeric_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Gaps (Numeric)"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Numeric Gaps"
        Else
            QuickTip = "Numeric Gaps"
        End If
        Try
            Stylize(Me)
            ' Exit Sub leaves the whole Load handler, so the eLambda check at the end of it is
            ' skipped too.
            If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()
                Exit Sub
            End If
            Dim i As Integer
            For i = 0 To gCFNum.Count - 1
                cboDataNumericGapDetectionFieldsToDetect.Items.Add(gCFNum(i))
            Next i
            ' Money fields follow numeric fields in the same combo, so both kinds can be checked
            ' for gaps.
            For i = 0 To gCFMoney.Count - 1
                cboDataNumericGapDetectionFieldsToDetect.Items.Add(gCFMoney(i))
            Next i
            ' Setting SelectedIndex raises SelectedIndexChanged, so the first field's min and max
            ' are already queried during Load; the count check above guarantees that index 0
            ' exists.
            cboDataNumericGapDetectionFieldsToDetect.SelectedIndex = 0
            lstGrpSelFlds.Items.Clear()
            lstGrpSelFlds.SelectionMode = SelectionMode.One
            ' Every field, numeric or not, is offered for grouping, and only one can be selected.
            For idx_GroupBy_AvailFlds As Integer = 0 To gCFAllFields.Count - 1
                lstGrpSelFlds.Items.Add(gCFAllFields(idx_GroupBy_AvailFlds))
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        If eLambda_Status = "True" Then
            ' Checking the radio button raises Rb_ExcelSheet_CheckedChanged, which opens the
            ' workbook-location dialog while the form is still loading.
            Rb_ExcelSheet.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Validates the inputs, writes the gRe* globals, runs the query, and then either shows
    ''' FrmNavigate or exports to Excel. In eLambda mode the batch routine takes over completely.
    ''' </summary>
    Private Sub buttonOK_Click(sender As System.Object, e As System.EventArgs) Handles buttonOK.Click

        If eLambda_Status = "True" Then

            Call eLambda_NumericGaps_Function()

            Exit Sub

        End If

        Try

            ' When a saved template is being updated, its selected row is deleted before the new
            ' run. Any error in doing so is ignored so that OK still goes ahead.
            If SavedTemplate_UpdateStatus = "True" Then
                SavedTemplate_ModifiedStatus = "True"
                Call Delete_SavedTemplate_SelectedRow()
            End If

        Catch ex As Exception
        End Try
        EmptyGlobalVariables()
        gReActualcond = Nothing
        Try
            ErrorProvider1.Clear()
            ' In VB an empty string compares equal to Nothing, and the TextChanged handlers blank
            ' any non-numeric text, so this catches both an unfilled box and one cleared for bad
            ' input.
            If Me.txtResultNumericGapDetectionStartingValue.Text = Nothing Then
                MessageBox.Show("Please enter starting value", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            ' Location and name are required only for the new-workbook option, because SaveAs
            ' below joins them into one path.
            If Rb_ExcelSheet.Checked = True Then
                If ExcelSheetLoc_NewWB = "New_WB" Then
                    If ExcelSheetLoc_WBLocation = Nothing Then
                        MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
                If ExcelSheetLoc_NewWB = "New_WB" Then
                    If ExcelSheetLoc_WBName = Nothing Then
                        MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If

            If txtResultNumericGapDetectionEndingValue.Text = Nothing Then
                MessageBox.Show("Please enter ending value", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            ' Or evaluates both sides. CInt rounds the text, so "0.4" becomes 0 and is rejected
            ' while "1" passes. A value too large for Integer makes CInt throw, which lands in the
            ' outer Catch.
            If TextBox3.Text = Nothing Or Len(Trim(TextBox3.Text)) = 0 Then
                ErrorProvider1.SetError(Me.TextBox3, "Please enter interval value")
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            ElseIf Not CInt(TextBox3.Text) > 0 Then
                ErrorProvider1.SetError(Me.TextBox3, "Please enter interval value more than 1")
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            ' The field is stored already bracketed, and the group-by check below compares against
            ' the same bracketed form.
            gReFirstFld = "[" + Me.cboDataNumericGapDetectionFieldsToDetect.Text + "]"
            gReMinVal = txtResultNumericGapDetectionStartingValue.Text
            gReMaxVal = txtResultNumericGapDetectionEndingValue.Text
            gRePeriodType = TextBox3.Text
            gReCondtoDisp = Trim(txtCondition.Text)
            gReActualcond = Trim(txtCondition.Text)
            gReRngFrom = txtFrom.Text
            gReRngTo = txtTo.Text

            Dim MinVal As Double
            If Svr_sCAAT_Active = False Then
                Dim q As String

                Call DataConn()

                ' In local mode the column minimum is queried again and overwrites gReMinVal, so
                ' the starting value typed in the box does not reach the run; the typed ending
                ' value does.
                q = "Select Min(" + gReFirstFld + ") From [" + tabname + "]"
                DataExecution(s, q)
                MinVal = resultqry
                gReMinVal = MinVal
            End If
            ' Builds the WHERE clause from the option buttons and the filter text. For example,
            ' the filter "Amt > 0" with a range of 1 to 50 gives " WHERE Amt > 0 AND  sc_no
            ' BETWEEN 1 AND 50". If neither option is checked, gReActualcond keeps the bare filter
            ' text with no WHERE.
            If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Nothing
                gReActualcond = Nothing
            ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " + Trim(txtCondition.Text)
            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE  sc_no BETWEEN " + txtFrom.Text + " AND " + txtTo.Text + ""
            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " + Trim(txtCondition.Text) + " AND  sc_no BETWEEN " + txtFrom.Text + " AND " + txtTo.Text + ""
            End If

            ' Grouping by the field being checked is refused; because Option Compare Text is in
            ' effect, names that differ only in letter case count as the same field.
            If Me.lstGrpSelFlds.SelectedItems.Count <> 0 Then
                If gReFirstFld = "[" + lstGrpSelFlds.SelectedItem.ToString + "]" Then
                    MessageBox.Show("Cannot Group By Field " + gReFirstFld + "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                Else
                    gReGroupBy = "[" + lstGrpSelFlds.SelectedItem.ToString + "]"
                End If
            End If

            ' Re-read here because the active workbook may have changed since load; the
            ' sheet-deletion step below relies on it.
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Globals.ThisAddIn.Application.DisplayFormulaBar = True

            ' The handler keeps running after Close and still reads Rb_ExcelSheet further down.
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

            GFName = "NumGaps"

            Call EmptyAuditLogVariables()

            ' gReSecFld, gReIncrVal and gReintFld are not set on this form, so they are copied as
            ' they stand after EmptyGlobalVariables.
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


            Dim FrmNav As New FrmNavigate
            Call STartProgressBar()
            With FrmNav
                If Svr_sCAAT_Active = False Then
                    ' FrmResultsEarlyBinding runs the query from the globals set above; on success
                    ' the rows are read from cDs.Tables(0), and on failure WINCER_Err_Msg is
                    ' shown.
                    If FrmResultsEarlyBinding() Then
                        ' A harmonised result jumps past the export and the result form to the
                        ' label that restores Excel's alert, screen and cursor settings.
                        If HarmoniseSheetStatus = "HarmonisedTrue" Then
                            Me.Close()
                            GoTo NoResultsFound

                        End If
                        If cDs.Tables(0).Rows.Count = 0 Then
                            Call EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                        ' Excel-sheet output: alerts and screen updating are switched off for the
                        ' export, and the classify lists are cleared first so entries from an
                        ' earlier run are not reused.
                        If Me.Rb_ExcelSheet.Checked Then
                            AryClassifyFld.Clear()
                            AryClassifyDel.Clear()
                            Globals.ThisAddIn.Application.DisplayAlerts = False
                            Globals.ThisAddIn.Application.ScreenUpdating = False

                            .LoadClassify()
                            .ExportToExcel()
                            Try
                                If ExcelSheetLoc_NewWB = "New_WB" Then
                                    Dim SavePathLoc As String = ExcelSheetLoc_WBLocation
                                    NewFileName = ExcelSheetLoc_WBName
                                    Dim AryCount As Integer = 0
                                    AryCount = AryClassifyFld.Count
                                    ' Only one or two exported sheets are handled.
                                    ' Sheets(...).Copy with no destination creates a new workbook
                                    ' holding the copies, and that workbook becomes active. With
                                    ' any other count nothing is copied, and the workbook that is
                                    ' active at that point is the one saved.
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
                                    ' SavePathLoc and NewFileName are joined with no separator, so
                                    ' the location must end with one; for example "C:\Out\" +
                                    ' "Gaps.xlsx".
                                    ChDir(SavePathLoc)
                                    ' FileFormat 51 is Excel's xlOpenXMLWorkbook format.
                                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(SavePathLoc + NewFileName, FileFormat:=51, CreateBackup:=False)
                                End If
                            Catch ex As Exception
                                Call EndProgressBar()
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                GoTo NoResultsFound

                            End Try
                            ' Back in the source workbook Cp, the sheets listed in AryClassifyDel
                            ' are deleted with alerts off so Excel asks no confirmation; any error
                            ' is ignored, and the new workbook is brought to the front afterwards.
                            Try
                                If ExcelSheetLoc_NewWB = "New_WB" Then
                                    Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                    For del As Integer = 0 To AryClassifyDel.Count - 1
                                        Dim DelFld As String = Nothing
                                        DelFld = AryClassifyDel(del).ToString
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.Sheets(DelFld).Delete()
                                    Next
                                    Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                End If
                            Catch ex As Exception

                            End Try
                            Call EndProgressBar()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            ' The Excel-sheet path ends here, so neither the audit log entry nor
                            ' the result form is produced for it.
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Call EndProgressBar()
                        Exit Sub
                    End If
                    ' The audit log is written only for the result-form path, with the number of
                    ' rows found.
                    Call AddToAuditLog(cDs.Tables(0).Rows.Count)
                End If
                Call EndProgressBar()
                .DataGridView1.DoubleBuffered(True) '(Speeds up the scolling of the Datagridview)
                ' Shown modally, so the result form is disposed only after the user closes it.
                .ShowDialog()
                .Dispose()
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Call EndProgressBar()
            End With
        Catch

            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Call EndProgressBar()

            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Exit Sub
        End Try
' Reached by the harmonised jump, by a failed new-workbook save, and by falling through after the
' result form closes; each of these restores Excel's alert, screen and cursor settings.
NoResultsFound:
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

    End Sub

    ''' <summary>
    ''' Typed keys are swallowed, so the combo's text cannot become a name that is not in the list;
    ''' the queries wrap that text in brackets and use it as a column.
    ''' </summary>
    Private Sub cboDataNumericGapDetectionFieldsToDetect_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboDataNumericGapDetectionFieldsToDetect.KeyDown
        e.SuppressKeyPress = True
    End Sub

    ''' <summary>
    ''' Nothing happens in server mode; otherwise the help file is chosen by edition, BI being
    ''' checked before Pro, and each opens the same NumericGaps.html topic.
    ''' </summary>
    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        If Svr_sCAAT_Active Then
        Else
            If eCAAT_BI_SelectState Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "NumericGaps.html")
            ElseIf eCAAT_Pro_SelectState Then
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "NumericGaps.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "NumericGaps.html")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the template-modified flag so a cancelled edit is not treated as modified, then
    ''' restores Excel's alerts and screen updating, which an interrupted export may have left off.
    ''' </summary>
    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        '<--Code added on 30/03/2016 for Modify button-->
        SavedTemplate_ModifiedStatus = "False"
        '<--Code end here-->
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub


    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptAll.CheckedChanged
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub

    ''' <summary>
    ''' The range spinners are capped at gCFTotalRows and default to the full span; with 500 rows
    ''' the range is 1 to 500, so an unchanged range covers every sc_no from 1 to 500.
    ''' </summary>
    Private Sub optRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptRange.CheckedChanged
        txtFrom.Enabled = True
        txtTo.Enabled = True
        txtFrom.Maximum = gCFTotalRows
        txtFrom.Text = 1
        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows
    End Sub

    ''' <summary>
    ''' The filter text is taken from gSoAPAnalyticalFilter once the modal dialog closes, so
    ''' whatever that global holds at that point replaces the condition box.
    ''' </summary>
    Private Sub CmdFX_Click(sender As Object, e As EventArgs) Handles CmdFX.Click
        Dim afo As FrmAnaliticalFilter = New FrmAnaliticalFilter
        afo.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        afo.Dispose()
    End Sub

    ''' <summary>
    ''' Any non-numeric text clears the whole box. "12a" becomes empty, and so does a lone "-", so a
    ''' negative number typed one key at a time is cleared at its first key.
    ''' </summary>
    Private Sub txtResultNumericGapDetectionEndingValue_TextChanged(sender As Object, e As EventArgs) Handles txtResultNumericGapDetectionEndingValue.TextChanged
        If Not IsNumeric(txtResultNumericGapDetectionEndingValue.Text) Then
            txtResultNumericGapDetectionEndingValue.Text = ""
        End If
    End Sub
    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged
        If Not IsNumeric(TextBox3.Text) Then
            TextBox3.Text = ""
        End If
    End Sub
    Private Sub txtResultNumericGapDetectionStartingValue_TextChanged(sender As Object, e As EventArgs) Handles txtResultNumericGapDetectionStartingValue.TextChanged
        If Not IsNumeric(txtResultNumericGapDetectionStartingValue.Text) Then
            txtResultNumericGapDetectionStartingValue.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Opens the location dialog each time the option becomes checked; unchecking it raises the
    ''' same event but does nothing.
    ''' </summary>
    Private Sub Rb_ExcelSheet_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        If Rb_ExcelSheet.Checked Then
            Dim ExcelSheetLocation As New Frm_ExcelSheet_Location
            ExcelSheetLocation.ShowDialog()
        ElseIf Rb_ResultForm.Checked Then

        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using TipForm As New Frm_TipOftheDay
            TipForm.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Batch form of OK for eLambda mode. It runs the same validation and global setup as
    ''' buttonOK_Click, then repeats the query for each worksheet name in eLambda_WorksheetNames
    ''' inside each workbook in eLambda_WorkbookNames, without showing a result form.
    ''' </summary>
    Private Sub eLambda_NumericGaps_Function()

        Call EmptyGlobalVariables()
        gReActualcond = Nothing

        Try
            ErrorProvider1.Clear()

            If Me.txtResultNumericGapDetectionStartingValue.Text = Nothing Then
                MessageBox.Show("Please enter starting value", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If

            If Rb_ExcelSheet.Checked = True Then
                If ExcelSheetLoc_NewWB = "New_WB" Then
                    If ExcelSheetLoc_WBLocation = Nothing Then
                        MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
                If ExcelSheetLoc_NewWB = "New_WB" Then
                    If ExcelSheetLoc_WBName = Nothing Then
                        MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If

            If txtResultNumericGapDetectionEndingValue.Text = Nothing Then
                MessageBox.Show("Please enter ending value", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If

            If TextBox3.Text = Nothing Or Len(Trim(TextBox3.Text)) = 0 Then
                ErrorProvider1.SetError(Me.TextBox3, "Please enter interval value")
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            ElseIf Not CInt(TextBox3.Text) > 0 Then
                ErrorProvider1.SetError(Me.TextBox3, "Please enter interval value more than 1")
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If

            gReFirstFld = "[" + Me.cboDataNumericGapDetectionFieldsToDetect.Text + "]"
            gReMinVal = txtResultNumericGapDetectionStartingValue.Text
            gReMaxVal = txtResultNumericGapDetectionEndingValue.Text
            gRePeriodType = TextBox3.Text
            gReCondtoDisp = Trim(txtCondition.Text)
            gReActualcond = Trim(txtCondition.Text)
            gReRngFrom = txtFrom.Text
            gReRngTo = txtTo.Text

            ' As in buttonOK_Click, the local minimum is queried once here against the tabname
            ' current before the loop, not per sheet.
            Dim MinVal As Double
            If Svr_sCAAT_Active = False Then
                Dim q As String

                Call DataConn()

                q = "Select Min(" + gReFirstFld + ") From [" + tabname + "]"
                DataExecution(s, q)
                MinVal = resultqry
                gReMinVal = MinVal
            End If

            If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Nothing
                gReActualcond = Nothing
            ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " + Trim(txtCondition.Text)
            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE  sc_no BETWEEN " + txtFrom.Text + " AND " + txtTo.Text + ""
            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " + Trim(txtCondition.Text) + " AND  sc_no BETWEEN " + txtFrom.Text + " AND " + txtTo.Text + ""
            End If

            If Me.lstGrpSelFlds.SelectedItems.Count <> 0 Then
                If gReFirstFld = "[" + lstGrpSelFlds.SelectedItem.ToString + "]" Then
                    MessageBox.Show("Cannot Group By Field " + gReFirstFld + "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                Else
                    gReGroupBy = "[" + lstGrpSelFlds.SelectedItem.ToString + "]"
                End If
            End If

            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Globals.ThisAddIn.Application.DisplayFormulaBar = True

            Me.Close()
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

            GFName = "NumGaps"

            Call EmptyAuditLogVariables()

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


            ' Every workbook in eLambda_WorkbookNames is visited in turn. If its window cannot be
            ' activated, that workbook is skipped.
            For eLambda_WorkbookName_Records As Integer = 0 To eLambda_WorkbookNames.Count - 1

                ' Windows(...) is indexed by window caption, so each entry must match an open
                ' window's name.
                Dim Section As String = eLambda_WorkbookNames(eLambda_WorkbookName_Records).ToString
                Try
                    Globals.ThisAddIn.Application.Windows(Section).Activate()
                Catch ex As Exception
                    Continue For
                End Try
                ' s is reset for each workbook to the active workbook's full path, and Cp to its
                ' name, the workbook the exported sheets are deleted from.
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                ' Sheet names of the current workbook; if reading them fails, the list stays empty
                ' and every listed worksheet is skipped for that workbook.
                Dim ws1List As New ArrayList
                Try
                    For Each Wo1 As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        ws1List.Add(Wo1.Name)
                    Next
                Catch ex As Exception

                End Try


                For Sht As Integer = 0 To eLambda_WorksheetNames.Count - 1

                    Dim Section1 As String = eLambda_WorksheetNames(Sht).ToString

                    If ws1List.Contains(Section1) Then


                        ' Shows a wait message naming the sheet whose results are being loaded.
                        WINCER_PF.processThread.Show("Loading """ + Section1 + """ Results...Please Wait")


                        ' Names the sheet as a table in the Excel data-provider style, where "Jan"
                        ' is queried as "Jan$".
                        tabname = eLambda_WorksheetNames(Sht).ToString + "$"

                        Dim FrmNav As New FrmNavigate
                        Call STartProgressBar()
                        With FrmNav
                            If Svr_sCAAT_Active = False Then
                                If FrmResultsEarlyBinding() Then
                                    If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                        Me.Close()
                                        GoTo NoResultsFound

                                    End If
                                    ' Unlike the single run, an empty result only shows a message,
                                    ' and the loop moves on to the next sheet.
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        Call EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                    Else

                                        If Me.Rb_ExcelSheet.Checked Then
                                            AryClassifyFld.Clear()
                                            AryClassifyDel.Clear()
                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                            Globals.ThisAddIn.Application.ScreenUpdating = False

                                            .LoadClassify()
                                            .ExportToExcel()
                                            Try
                                                If ExcelSheetLoc_NewWB = "New_WB" Then
                                                    Dim SavePathLoc As String = ExcelSheetLoc_WBLocation
                                                    ' The output name combines the chosen name, the
                                                    ' source workbook and the sheet: "Gaps.xlsx",
                                                    ' "Sales.xlsx" and "Jan" give "Gaps_Sales_Jan.xlsx",
                                                    ' one file per sheet.
                                                    NewFileName = System.IO.Path.GetFileNameWithoutExtension(ExcelSheetLoc_WBName) + "_" + System.IO.Path.GetFileNameWithoutExtension(Section) + "_" + Section1 + System.IO.Path.GetExtension(ExcelSheetLoc_WBName)
                                                    Dim AryCount As Integer = 0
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
                                                    ChDir(SavePathLoc)
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(SavePathLoc + NewFileName, FileFormat:=51, CreateBackup:=False)
                                                End If
                                            Catch ex As Exception
                                                Call EndProgressBar()
                                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                                ' Continue For moves to the next worksheet in the
                                                ' innermost loop, so the sheet deletion and the save
                                                ' after it are skipped for this sheet.
                                                Continue For

                                            End Try
                                            Try
                                                If ExcelSheetLoc_NewWB = "New_WB" Then
                                                    ' Cp is reactivated and left active, so the save
                                                    ' after each sheet applies to the source workbook
                                                    ' rather than to the new copy.
                                                    Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                                    For del As Integer = 0 To AryClassifyDel.Count - 1
                                                        Dim DelFld As String = Nothing
                                                        DelFld = AryClassifyDel(del).ToString
                                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                                        Globals.ThisAddIn.Application.Sheets(DelFld).Delete()
                                                    Next
                                                End If
                                            Catch ex As Exception

                                            End Try
                                        End If
                                    End If
                                Else
                                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Call EndProgressBar()
                                    ' A failed query stops the whole batch, including every
                                    ' remaining workbook.
                                    Exit Sub
                                End If

                            End If
                        End With
                        ' With the result-form option the query still runs, but FrmNav is disposed
                        ' without being shown.
                        FrmNav.Dispose()
                    End If


                    Call EndProgressBar()
                    ' Runs once for each listed worksheet name, even one this workbook does not
                    ' have.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()


                Next

                Globals.ThisAddIn.Application.ActiveWorkbook.Save()


            Next

            ' After the loops, control falls through past the Try to NoResultsFound, which turns
            ' alerts and screen updating back on.
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Call EndProgressBar()

        Catch

            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Call EndProgressBar()

            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Exit Sub
        End Try

' Also reached by the harmonised jump from inside the loops, which ends all remaining workbooks
' and sheets.
NoResultsFound:
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

    End Sub

End Class
