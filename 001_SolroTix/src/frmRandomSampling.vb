' Runs a "sampling by numbers" task: the form gathers either a random-interval/percentage sample
' or a Top-X (all or distinct) sample, validates the inputs and writes the settings into shared
' global variables. Those globals include a comma-joined field list, a SELECT column list and a
' WHERE clause on sc_no. OK then copies every setting into the audit-log globals. It either
' records the run in the template log or executes the query through FrmResultsEarlyBinding.
' Results are then shown in FrmNavigate or exported to Excel sheets, optionally copied into a
' newly saved workbook. EmptyGlobalVariables must run before the list-building steps because those
' globals are built by appending.
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel
Imports SolroTix.ExtensionMethods

Public Class FrmRandomSampling
    Dim NewFileName As String = Nothing
    Dim SheetFileName As String = Nothing
    ''' <summary>
    ''' Holds the name of the workbook that was active when OK was pressed, so the export can switch
    ''' back to it and delete its leftover sheets after copying them into the new workbook.
    ''' </summary>
    Dim Cp As String = Nothing

    ''' <summary>
    ''' Fills the field combo and checked field list, sets the record-number bounds from
    ''' gCFTotalRows and checks every field by default; all population happens between SuspendLayout
    ''' and ResumeLayout.
    ''' </summary>
    Private Sub FrmRandomSampling_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Resets the Top-X mode marker so a Distinct choice from an earlier run does not carry
        ' into this one.
        TopLastDistinct = ""

        ' Every branch assigns the same tip key.
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Numbers"
        ElseIf SCAAT_SelectState = True Then
            QuickTip = "Numbers"
        Else
            QuickTip = "Numbers"
        End If
        ' The OK button's DialogResult is OK, so the form closes after a click unless the handler
        ' resets DialogResult to None; this is why every validation failure in buttonOK_Click sets
        ' None.
        Try
            Me.AcceptButton = Me.buttonOK
            Me.CancelButton = Me.buttonCancel
            Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.AcceptButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch
        End Try
        GrpBoxRangeDummy.Visible = False
        tabCtrlRandomSampling.TabPages.Item(1).Hide()
        Me.SuspendLayout()
        Stylize(Me)
        ' With no fields the combo stays empty and setting SelectedIndex to 0 throws
        ' ArgumentOutOfRangeException, which the empty Catch swallows.
        Try
            Cbo_SelectFld.Items.Clear()
            For i As Integer = 0 To gCFAllFields.Count - 1
                Cbo_SelectFld.Items.Add(gCFAllFields.Item(i).ToString)
            Next
            Cbo_SelectFld.SelectedIndex = 0
        Catch ex As Exception

        End Try
        lblTotal.Text = gCFTotalRows
        txtResultStartingRecordNumber.Maximum = 1
        txtResultEndingRecordNumber.Maximum = gCFTotalRows
        lblTotal.Text = gCFTotalRows
        ' Starting record defaults to 1 and ending record to the total row count, e.g. 500 rows
        ' gives the range 1 to 500.
        Dim rowtodate As Integer = 1
        Dim rowfrom As Integer = gCFTotalRows

        txtResultStartingRecordNumber.Text = rowtodate
        txtResultEndingRecordNumber.Text = rowfrom
        Dim totalpercentage As Integer = 10 * rowfrom
        Dim incr As Integer = totalpercentage / 100
        If incr < 1 Then incr = 1
        Dim intervalpercentage As Integer = rowfrom - rowtodate
        Dim vals As Integer = intervalpercentage / incr

        ' The ordered field list is used only when it has exactly as many entries as the full
        ' list; otherwise fields appear in their original order.
        If gCFAllFields.Count = gCFOrderFields.Count Then

            For j As Integer = 0 To gCFOrderFields.Count - 1
                lstAvlFlds.Items.Add(gCFOrderFields.Item(j))
            Next
        Else
            For j As Integer = 0 To gCFAllFields.Count - 1
                lstAvlFlds.Items.Add(gCFAllFields.Item(j))
            Next
        End If
        ' Setting ChkSelectAll also raises its CheckedChanged handler, which calls SelectAll again
        ' when the box was previously unchecked.
        SelectAll(lstAvlFlds)
        ChkSelectAll.Checked = True

        Me.ResumeLayout()
    End Sub

    Private Sub Input_Click(sender As Object, e As System.EventArgs) Handles Input.Click

    End Sub

    Private Sub txtResultStartingRecordNumber_TextChanged(sender As Object, e As System.EventArgs)
        If IsNumeric(txtResultStartingRecordNumber.Text) = True Then
        Else
            txtResultStartingRecordNumber.Text = ""
            Exit Sub
        End If
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)

    End Sub


    Private Sub txtERn_TextChanged(sender As System.Object, e As System.EventArgs)
        If IsNumeric(txtResultEndingRecordNumber.Text) = True Then
        Else
            txtResultEndingRecordNumber.Text = ""
            Exit Sub
        End If
    End Sub

    Private Sub txtResultSelectionInterval_TextChanged(sender As System.Object, e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Any non-numeric content, such as a single typed letter, wipes the whole entry, so the
    ''' interval box only ever holds a number or nothing.
    ''' </summary>
    Private Sub txtResultTotalInterval_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtResultTotalInterval.TextChanged
        If IsNumeric(txtResultTotalInterval.Text) = True Then
        Else
            txtResultTotalInterval.Text = ""
            Exit Sub
        End If
    End Sub

    Private Sub GrpBoxRange_Enter(sender As System.Object, e As System.EventArgs)

    End Sub


    ''' <summary>
    ''' Validates the inputs, fills the gRe* query globals and their audit-log copies, then runs the
    ''' sampling query. The outcome goes to the template log, to Excel sheets or to the FrmNavigate
    ''' result form, depending on the mode flags.
    ''' </summary>
    Private Sub buttonOK_Click(sender As Object, e As EventArgs) Handles buttonOK.Click
        Try

            ' When a saved template is being updated, its selected row is marked modified and
            ' deleted before the new settings are recorded; any failure there is ignored.
            If SavedTemplate_UpdateStatus = "True" Then

                SavedTemplate_ModifiedStatus = "True"
                Call Delete_SavedTemplate_SelectedRow()

            End If
        Catch ex As Exception

        End Try

        ' Clears the shared globals first, because gRePeriodType and gReMaxVal are later extended
        ' with & and would otherwise keep columns from a previous run.
        EmptyGlobalVariables()
        ErrorProvider1.Clear()
        gReActualcond = Nothing

        ' The progress bar starts here, so every early exit below must call EndProgressBar.
        STartProgressBar()

        ' In Random mode gReSecFld receives item 0 of gCFNum on each pass, so it ends up as the
        ' first numeric field; when gCFNum is empty it is left unchanged.
        If Rb_Random.Checked = True Then
            For b = 0 To gCFNum.Count - 1
                gReSecFld = gCFNum.Item(0).ToString
            Next
            Rnd_Top_Status = "Random"

        ElseIf Rb_TopX.Checked = True Then
            Rnd_Top_Status = "Top"
            If Rb_All.Checked = True Then
                TopLastDistinct = ""
            ElseIf Rb_Distinct.Checked = True Then
                TopLastDistinct = "Distinct"
            End If
        End If

        ' A new-workbook export needs both the save location and the workbook name; if either is
        ' Nothing the run stops before any query is built.
        If Rb_ExcelSheet.Checked = True Then

            If ExcelSheetLoc_NewWB = "New_WB" Then

                If ExcelSheetLoc_WBLocation = Nothing Then
                    MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    DialogResult = Windows.Forms.DialogResult.None
                    EndProgressBar()
                    Exit Sub
                ElseIf ExcelSheetLoc_WBName = Nothing Then
                    MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    DialogResult = Windows.Forms.DialogResult.None
                    EndProgressBar()
                    Exit Sub
                End If

            End If

        End If
        Try
            ' In VB, Text = Nothing is true for an empty string, so a blank box counts as missing.
            If txtResultStartingRecordNumber.Text = Nothing Then
                ErrorProvider1.SetError(txtResultStartingRecordNumber, "Please Ensure that starting Record number is not empty")
                DialogResult = Windows.Forms.DialogResult.None
                EndProgressBar()
                Exit Sub
            End If
            If txtResultEndingRecordNumber.Text = Nothing Then
                ErrorProvider1.SetError(txtResultEndingRecordNumber, "Please Ensure that Ending Record number is not empty")
                DialogResult = Windows.Forms.DialogResult.None
                EndProgressBar()
                Exit Sub
            End If

            ' In percentage mode the sample size is the rounded share of all rows, e.g. 10% of 500
            ' rows gives 50. For 3 rows, 10% gives 0.3, which Convert.ToInt32 rounds to 0; that
            ' zero is rejected by the check after this block.
            If radioPerc.Checked = True Then


                If Convert.ToInt32(NumericUpDown1.Value) < 0 And Convert.ToInt32(NumericUpDown1.Value) > 100 Then
                    ErrorProvider1.SetError(NumericUpDown1, "Please Enter the Percentage value Correctly")
                    DialogResult = Windows.Forms.DialogResult.None
                    EndProgressBar()
                    Exit Sub
                ElseIf Convert.ToDouble(NumericUpDown1.Value) = Nothing Then
                    ErrorProvider1.SetError(NumericUpDown1, "Please Enter the Percentage")
                    MessageBox.Show("Please Enter the Percentage", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    DialogResult = Windows.Forms.DialogResult.None
                    EndProgressBar()
                    Exit Sub
                End If
                gReFirstFld = Convert.ToInt32((gCFTotalRows * NumericUpDown1.Value) / 100)
            Else
                Try
                    Dim sd As String = txtResultTotalInterval.Text
                Catch ex As Exception

                End Try

                ' The interval must be non-blank, above zero and below the total row count; with
                ' 500 rows an interval of 499 passes and 500 is rejected. A value CInt cannot
                ' convert throws and is handled by the outer Catch.
                If txtResultTotalInterval.Text = Nothing Or (Len(Trim(txtResultTotalInterval.Text))) = 0 Then
                    ErrorProvider1.SetError(txtResultTotalInterval, "Please Ensure that selection interval is not empty")
                    MessageBox.Show("Please Enter the Interval", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtResultTotalInterval.Focus()
                    DialogResult = Windows.Forms.DialogResult.None
                    EndProgressBar()
                    Exit Sub
                ElseIf CInt(txtResultTotalInterval.Text) <= 0 Then
                    ErrorProvider1.SetError(txtResultTotalInterval, "Please Ensure that selection interval is greater than 1")
                    DialogResult = Windows.Forms.DialogResult.None
                    EndProgressBar()
                    Exit Sub
                ElseIf CInt(txtResultTotalInterval.Text) >= gCFTotalRows Then
                    ErrorProvider1.SetError(txtResultTotalInterval, "Please Ensure that selection interval is less than maximum records")
                    DialogResult = Windows.Forms.DialogResult.None
                    EndProgressBar()
                    Exit Sub
                End If

                gReFirstFld = txtResultTotalInterval.Text
            End If

            ' Catches a percentage that rounds down to no records.
            If gReFirstFld = 0 Then
                MessageBox.Show("No Records available for the given value", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                DialogResult = Windows.Forms.DialogResult.None
                EndProgressBar()
                Exit Sub
            End If

            If lstAvlFlds.Items.Count = 0 Then
                MessageBox.Show("No fields selected to perform this task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                DialogResult = Windows.Forms.DialogResult.None
                EndProgressBar()
                Exit Sub
            End If
            ' Builds a comma-separated list of the checked fields, e.g. "Amount,Date," becomes
            ' "Amount,Date" after the trailing comma is trimmed.
            For k As Integer = 0 To lstAvlFlds.Items.Count - 1

                If lstAvlFlds.GetItemChecked(k) Then

                    gRePeriodType = gRePeriodType & lstAvlFlds.Items(k).ToString & ","
                End If


            Next
            ' If nothing was appended and the value is Nothing, TrimEnd throws and the error is
            ' swallowed; the Nothing check below then reports the empty selection.
            Try
                gRePeriodType = gRePeriodType.TrimEnd(",")
            Catch ex As Exception

            End Try

            If gRePeriodType = Nothing Then
                MessageBox.Show("Please Select Fields to be Shown in the Result", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                DialogResult = Windows.Forms.DialogResult.None
                EndProgressBar()
                Exit Sub
            End If

            gmin = txtResultStartingRecordNumber.Value
            gmax = txtResultEndingRecordNumber.Value

            ' In All mode the To value is forced to the ending record, so the range check and any
            ' BETWEEN clause use that bound.
            If OptRange.Checked = False Then txtTo.Value = gmax

            ' From must be strictly below To; equal values are rejected as well.
            If txtFrom.Value >= txtTo.Value Then
                MessageBox.Show("In Condition/Range, From value is greater than To value", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                DialogResult = Windows.Forms.DialogResult.None
                EndProgressBar()
                Exit Sub
            End If

            gReIncrVal = "RandomRecords"
            ' There are four cases, from All or Range and an empty or filled condition. In All
            ' mode with no condition, no WHERE clause is made unless the ending record is below
            ' the total. For example, 500 rows with ending record 200 gives " WHERE  sc_no BETWEEN
            ' 1 AND 200".
            If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Nothing
                gReActualcond = Nothing

                txtFrom.Maximum = txtResultStartingRecordNumber.Value
                txtFrom.Value = 1


                If gmax <> gCFTotalRows Then
                    gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text & ""

                End If
            ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                txtFrom.Maximum = txtResultStartingRecordNumber.Value
                txtFrom.Value = 1

                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & Trim(txtCondition.Text) & ""

                If gmax <> gCFTotalRows Then
                    gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text & ""
                End If
            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)

                gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text & ""
            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then

                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text & " "

            End If

            ' In Distinct mode each checked column is wrapped as First([table].[field]) As
            ' [field]. Otherwise fields listed in gCFDate are formatted as dd/mm/yyyy and the rest
            ' are bracketed. For example, Amount and a date field PostDate give
            ' "[Amount],Format([PostDate],"dd/mm/yyyy") as [PostDate] " after trimming.
            If TopLastDistinct = "Distinct" Then
                For t As Integer = 0 To lstAvlFlds.Items.Count - 1
                    If lstAvlFlds.GetItemChecked(t) Then
                        gReMaxVal = gReMaxVal & "First([" & tabname & "].[" & lstAvlFlds.Items(t).ToString & "]) As [" & lstAvlFlds.Items(t).ToString & "],"
                    End If
                Next
            Else
                For t As Integer = 0 To lstAvlFlds.Items.Count - 1
                    If lstAvlFlds.GetItemChecked(t) Then
                        If gCFDate.Contains(lstAvlFlds.Items(t).ToString) Then
                            gReMaxVal = gReMaxVal & "Format([" & lstAvlFlds.Items(t).ToString & "],""dd/mm/yyyy"") as [" & lstAvlFlds.Items(t).ToString & "] ,"
                        Else
                            gReMaxVal = gReMaxVal & "[" & lstAvlFlds.Items(t).ToString & "],"
                        End If

                    End If
                Next
            End If

            Try
                gReMaxVal = gReMaxVal.TrimEnd(",")
            Catch ex As Exception

            End Try

            ' If no combo item is selected, SelectedItem is Nothing and the ToString call throws
            ' into the outer Catch.
            gReMinVal = Cbo_SelectFld.SelectedItem.ToString()

            ' Records the workbook that is active before any export, so its temporary sheets can
            ' be deleted later.
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Application.DoEvents()

            GFName = "RandomSampling"

            ' Closing the form does not end this handler; the steps below still run with the
            ' values already collected.
            Me.Close()
            ' Mirrors each query global into its audit-log counterpart so the log reflects exactly
            ' what was run.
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

            If Svr_sCAAT_Active = True Then
                If Svr_sCAAT_Work_In_Background = True Then
                    Call Empty_Gridview_on_page_Load()
                End If
            End If

            If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                Call Empty_Gridview_on_page_Load()
            End If

            ' Template, trend-line or background runs show no result form; the settings are only
            ' added to the template log under the name "Sampling- Random".
            If eCTemp = "Yes" Or BG_TrendLine_Status = "Yes" Or Svr_sCAAT_Work_In_Background = True Then
                gReReRunStatus = False
                temp_GFunName = "Sampling- Random"

                AddTo_TemplateLog(1)
            Else

                ' Otherwise the query runs through the server or local FrmResultsEarlyBinding, and
                ' its row count is read from table 0 of cDs.
                Dim results As New FrmNavigate
                STartProgressBar()

                With results

                    If Svr_sCAAT_Active = True Then
                        If Server_Connection.FrmResultsEarlyBinding() = True Then

                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                results.Dispose()
                                Exit Sub
                            End If

                            ' Excel output: the classify lists are cleared, alerts and screen
                            ' updates are turned off, and the result is loaded and exported to
                            ' sheets before any new workbook is made.
                            If Rb_ExcelSheet.Checked = True Then

                                AryClassifyFld.Clear()
                                AryClassifyDel.Clear()

                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                results.LoadClassify()
                                results.ExportToExcel()
                                Try
                                    If ExcelSheetLoc_NewWB = "New_WB" Then
                                        Dim path As String = ExcelSheetLoc_WBLocation
                                        NewFileName = ExcelSheetLoc_WBName
                                        Dim SheetCount As Integer = 0
                                        SheetCount = AryClassifyFld.Count

                                        ' Copy with no destination puts the selected sheets (one
                                        ' or two names from AryClassifyFld) into a new workbook,
                                        ' which becomes active and is then saved as .xlsx. Only
                                        ' counts of 1 and 2 copy any sheets. The location and name
                                        ' are joined directly, so the stored location needs its
                                        ' own trailing separator.
                                        Select Case SheetCount
                                            Case 1
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                            Case 2
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()

                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                        End Select

                                        ChDir(path)
                                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(path & NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook)

                                    End If
                                Catch ex As Exception
                                    EndProgressBar()
                                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    results.Dispose()
                                    GoTo L0

                                End Try

                                ' Switches back to the starting workbook and deletes each sheet in
                                ' AryClassifyDel, with alerts off so Excel does not ask for
                                ' confirmation, then activates the new workbook by name; errors
                                ' here are ignored.
                                Try
                                    If ExcelSheetLoc_NewWB = "New_WB" Then
                                        Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                        For t As Integer = 0 To AryClassifyDel.Count - 1
                                            Dim delsheet As String = Nothing
                                            delsheet = AryClassifyDel(t).ToString
                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                            Globals.ThisAddIn.Application.Sheets(delsheet).Delete()

                                        Next
                                        Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()

                                    End If
                                Catch ex As Exception

                                End Try

                                EndProgressBar()

                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True

                                results.Dispose()
                                Exit Sub
                            End If
                        Else
                            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            Exit Sub
                        End If

                    ElseIf Svr_sCAAT_Active = False Then
                        If GlobalVariable1.FrmResultsEarlyBinding() = True Then
                            If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                Me.Close()
                                GoTo L0
                            End If

                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                results.Dispose()
                                Exit Sub
                            End If

                            If Rb_ExcelSheet.Checked = True Then

                                AryClassifyFld.Clear()
                                AryClassifyDel.Clear()

                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                results.LoadClassify()
                                results.ExportToExcel()
                                Try
                                    If ExcelSheetLoc_NewWB = "New_WB" Then
                                        Dim path As String = ExcelSheetLoc_WBLocation
                                        NewFileName = ExcelSheetLoc_WBName
                                        Dim SheetCount As Integer = 0
                                        SheetCount = AryClassifyFld.Count

                                        Select Case SheetCount
                                            Case 1
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                            Case 2
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()

                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                        End Select

                                        ChDir(path)
                                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(path & NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook)

                                    End If
                                Catch ex As Exception
                                    EndProgressBar()
                                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    results.Dispose()
                                    GoTo L0

                                End Try

                                Try
                                    If ExcelSheetLoc_NewWB = "New_WB" Then
                                        Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                        For t As Integer = 0 To AryClassifyDel.Count - 1
                                            Dim delsheet As String = Nothing
                                            delsheet = AryClassifyDel(t).ToString
                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                            Globals.ThisAddIn.Application.Sheets(delsheet).Delete()

                                        Next
                                        Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()

                                    End If
                                Catch ex As Exception

                                End Try

                                EndProgressBar()

                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                results.Dispose()
                                Exit Sub
                            End If
                        Else
                            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            Exit Sub
                        End If
                    End If

                    ' For the result form, the audit entry is written with the returned row count
                    ' before the form is shown modally; the cursor is reset after the form is
                    ' disposed.
                    EndProgressBar()

                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                    results.DataGridView1.DoubleBuffered(True)

                    results.ShowDialog()
                    results.Dispose()
                    results = Nothing
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    EndProgressBar()
                End With

            End If

        Catch ex As Exception
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            EndProgressBar()
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try
' Reached by normal fall-through and by the GoTo jumps; restores Excel alerts and screen updating
' in both cases.
L0:
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub


    ''' <summary>
    ''' Opens the help topic for the current mode: server, the Pro variant, or the standard help
    ''' file.
    ''' </summary>
    Private Sub buttonHelp_Click(sender As Object, e As EventArgs) Handles buttonHelp.Click

        If Svr_sCAAT_Active = True Then
            Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "Numbers.html")
        ElseIf Svr_sCAAT_Active = False Then
            If eCAAT_Pro_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "NumbersSampling.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ByNumbersSampling.html")
            End If
        End If

    End Sub


    ''' <summary>
    ''' Marks the saved template as unmodified and restores Excel's alert and screen settings that
    ''' the export path may have turned off.
    ''' </summary>
    Private Sub buttonCancel_Click(sender As Object, e As EventArgs) Handles buttonCancel.Click
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' In All mode the From and To boxes are disabled; OK then fills To from the ending record.
    ''' </summary>
    Private Sub optAll_CheckedChanged(sender As Object, e As EventArgs) Handles OptAll.CheckedChanged
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub

    ''' <summary>
    ''' Range mode re-enables the bounds and resets them to the full range, from 1 to the total row
    ''' count.
    ''' </summary>
    Private Sub optRange_CheckedChanged(sender As Object, e As EventArgs) Handles OptRange.CheckedChanged
        txtFrom.Enabled = True
        txtTo.Enabled = True
        txtFrom.Maximum = gCFTotalRows
        txtFrom.Text = 1
        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows
    End Sub


    ''' <summary>
    ''' The filter dialog's result is read from gSoAPAnalyticalFilter only after the modal dialog
    ''' has closed.
    ''' </summary>
    Private Sub CmdFX_Click(sender As Object, e As EventArgs) Handles CmdFX.Click
        Dim editCondition As New FrmAnaliticalFilter()
        editCondition.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        editCondition.Dispose()
    End Sub


    ''' <summary>
    ''' Keeps the range upper bound from going past the ending record.
    ''' </summary>
    Private Sub txtResultEndingRecordNumber_ValueChanged(sender As Object, e As EventArgs) Handles txtResultEndingRecordNumber.ValueChanged
        txtTo.Maximum = txtResultEndingRecordNumber.Value
    End Sub


    ''' <summary>
    ''' Handles both radio buttons, so exactly one of the interval box and the percentage box is
    ''' enabled at a time.
    ''' </summary>
    Private Sub radioInterval_CheckedChanged(sender As Object, e As EventArgs) Handles radioPerc.CheckedChanged, radioInterval.CheckedChanged

        If radioInterval.Checked = True Then
            txtResultTotalInterval.Enabled = True
            NumericUpDown1.Enabled = False
        Else
            txtResultTotalInterval.Enabled = False
            NumericUpDown1.Enabled = True
        End If

    End Sub

    Private Sub ChkSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles ChkSelectAll.CheckedChanged
        If ChkSelectAll.Checked = True Then
            SelectAll(lstAvlFlds)
        Else
            UnSelectAll(lstAvlFlds)
        End If
    End Sub


    ''' <summary>
    ''' The location dialog opens every time the Excel option becomes checked, so the save location
    ''' and name can be set before OK.
    ''' </summary>
    Private Sub Rb_ExcelSheet_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        If Rb_ExcelSheet.Checked = True Then
            Dim ExcelSheet_Location As New Frm_ExcelSheet_Location()
            ExcelSheet_Location.ShowDialog()
            ExcelSheet_Location.Dispose()
        ElseIf Rb_ResultForm.Checked = True Then

        End If
    End Sub


    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using Tipoftheday As New Frm_TipOftheDay()
            Tipoftheday.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Random sampling hides the Top-X options and switches to interval mode.
    ''' </summary>
    Private Sub Rb_Random_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_Random.CheckedChanged
        If Rb_Random.Checked = True Then
            Grp_TopX.Visible = False
            radioInterval.Checked = True

        End If
    End Sub

    Private Sub Rb_TopX_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_TopX.CheckedChanged
        If Rb_TopX.Checked = True Then
            Grp_TopX.Visible = True

        End If
    End Sub
End Class
