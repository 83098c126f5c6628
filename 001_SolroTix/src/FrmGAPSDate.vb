' Runs a date-gap check on one date column of the current data table, reading the table either
' from the workbook at path s through the ACE provider or from the demo Access file. Loading fills
' the field list and the group-by list, and picking a field loads that column's min and max into
' the two date pickers. OK checks the interval, copies the inputs into shared gRe* globals and
' ALgRe* audit copies, and closes the dialog. FrmNavigate then shows the result grid or exports
' the results to Excel, where chosen sheets can be saved to a new workbook. In eLambda mode the
' same steps repeat for each listed workbook and worksheet. Option Compare Text makes every string
' "=" here ignore case, so "true" matches "True" and "[invoicedate]" matches "[InvoiceDate]".
Option Compare Text

Imports System

Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Excel
Imports System.Data
Imports System.Environment
Imports System.Data.OleDb
Imports PRISAREX_GRD
Imports PRISAREX_PF
Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Imports Microsoft.Office.Tools
Imports SolroTix.ExtensionMethods

''' <summary>
''' Dialog that collects a date field, an interval, a row scope, an optional condition and a
''' group-by field, and then runs the date-gap function through shared globals.
''' </summary>
Public Class FrmGAPSDate
    ''' <summary>
    ''' Name of the workbook saved by a New_WB export, used afterwards to activate it by name.
    ''' </summary>
    Private NewFileName As String = Nothing
    Private SheetFileName As String = Nothing
    ''' <summary>
    ''' Name of the workbook that was active before export; sheets are deleted from it and it is
    ''' reactivated after the copy to a new workbook.
    ''' </summary>
    Private Cp As String = Nothing
    ''' <summary>
    ''' Loads the chosen column's earliest and latest values into the two pickers, so the default
    ''' date range covers the whole column. Any failure is swallowed, and the pickers then keep
    ''' their old values.
    ''' </summary>
    Private Sub cboDataDateGapDetectionFieldsToDetect_SelectedIndexChanged(ByVal sender As System.Object, _
                                                                           ByVal e As System.EventArgs) _
                                                                           Handles cboDataDateGapDetectionFieldsToDetect.SelectedIndexChanged
        Try
            Dim startDate, endDate As String
            startDate = Nothing
            endDate = Nothing

            ' In server mode no query runs, so both pickers receive Nothing.
            If Svr_sCAAT_Active = False Then

                Dim DateSQL As Object
                ' Field and table names are wrapped in brackets, e.g. field OrderDate on sheet
                ' table "Sheet1$" gives: select min([OrderDate]),max([OrderDate]) from [Sheet1$].
                DateSQL = "select min([" & sender.Text & "]),max([" & sender.Text & "]) from [" & tabname & "]"

                Dim conn As OleDbConnection
                If gREeCAATDemo Then
                    conn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;")

                Else
                    ' HDR=YES makes the sheet's first row the column names, so the combo text must
                    ' match a header. Chr(34) quotes the extended properties because they contain
                    ' a semicolon.
                    conn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))

                End If

                conn.Open()
                Dim cmd As OleDbCommand = New OleDbCommand(DateSQL, conn)
                cmd.CommandType = CommandType.Text
                Dim dr As OleDbDataReader = Nothing
                Try
                    dr = cmd.ExecuteReader()

                    ' The aggregate query yields one row, so the loop runs once and takes both
                    ' values from it.
                    Do While dr.Read()
                        ' On an empty or all-null column the value is DBNull, and converting it to
                        ' String throws, which jumps to the outer Catch.
                        startDate = dr(0)
                        endDate = dr(1)
                    Loop
                Finally
                    ' Reader, command and connection are released even when reading throws.
                    If dr IsNot Nothing Then dr.Close()
                    cmd.Cancel()
                    conn.Close()
                End Try
            End If

            ' Setting Text makes the picker parse the string; if the first value can't be parsed,
            ' the second picker is not updated.
            DateTimePicker1.Text = startDate
            DateTimePicker2.Text = endDate

        Catch ex As Exception
        End Try
        ' Sits outside the Try, so every field change resets the interval to 1, even after a
        ' failed query.
        txtResultDateGapDetectionIntervalVal.Text = 1
    End Sub

    ''' <summary>
    ''' Clears the end picker whenever its text is not a valid date.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        If IsDate(DateTimePicker2.Text) Then

        Else
            DateTimePicker2.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Clears the start picker whenever its text is not a valid date.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        If IsDate(DateTimePicker1.Text) Then

        Else
            DateTimePicker1.Text = ""
        End If
    End Sub

    Private Sub Input_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Input.Click

    End Sub

    ''' <summary>
    ''' Validates the inputs, publishes them to the shared globals and audit copies, and then runs
    ''' the result through FrmNavigate as either a grid dialog or an Excel export.
    ''' </summary>
    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click
        ' In eLambda mode the batch routine does all the work, and nothing below runs.
        If eLambda_Status = "True" Then
            eLambda_DateGaps_Function()
            Exit Sub
        End If
        Try
            ' When an existing saved template is being edited, it is flagged as modified and its
            ' selected row is removed; errors here are ignored.
            If SavedTemplate_UpdateStatus = "True" Then
                SavedTemplate_ModifiedStatus = "True"
                Delete_SavedTemplate_SelectedRow()
            End If
        Catch ex As Exception
        End Try

        ' Clears the shared state first; gReActualcond is reset on its own so a WHERE clause left
        ' from an earlier run can't leak into this one.
        EmptyGlobalVariables()
        gReActualcond = Nothing
        ErrorProvider1.Clear()

        ' A New_WB export needs both a save folder and a workbook name before any work starts.
        If Me.Rb_ExcelSheet.Checked = True Then
            If ExcelSheetLoc_NewWB = "New_WB" Then
                If ExcelSheetLoc_WBLocation = Nothing Then
                    MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If ExcelSheetLoc_WBName = Nothing Then
                    MessageBox.Show("Please Enter Workbook Name.", "eCAAT", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        End If

        Try
            If Svr_sCAAT_Active = False Then
                ' For example, InvoiceDate becomes "[InvoiceDate]"; in server mode gReFirstFld is
                ' not set here.
                gReFirstFld = "[" & cboDataDateGapDetectionFieldsToDetect.Text & "]"
            End If

            ' The interval text goes into both gReSecFld and, further down, gRePeriodType.
            gReSecFld = txtResultDateGapDetectionIntervalVal.Text
            ' The TextChanged handler blanks any non-numeric entry, so this empty check also
            ' catches text that wasn't a number.
            If txtResultDateGapDetectionIntervalVal.Text Is Nothing Or Len(Trim(txtResultDateGapDetectionIntervalVal.Text)) = 0 Then
                ErrorProvider1.SetError(txtResultDateGapDetectionIntervalVal, "Please enter the intervals")
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Exit Sub
            End If
            ' CInt rounds before the check: "0.4" and "0.5" both become 0 and are rejected, while
            ' "1.5" becomes 2 and is accepted.
            If (CInt(txtResultDateGapDetectionIntervalVal.Text) <= 0) Then
                ErrorProvider1.SetError(txtResultDateGapDetectionIntervalVal, "Please enter the intervals more than 1")
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Exit Sub
            End If
            If Svr_sCAAT_Active = False Then
                ' Takes the pickers' Value, so these are dates and not the displayed text.
                gReMinVal = DateTimePicker1.Value
                gReMaxVal = DateTimePicker2.Value
            End If
            If txtResultDateGapDetectionIntervalVal.Text Is Nothing Then
                ErrorProvider1.SetError(txtResultDateGapDetectionIntervalVal, "Please enter interval value")
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Me.DialogResult = System.Windows.Forms.DialogResult.None
                Exit Sub
            End If
            gRePeriodType = txtResultDateGapDetectionIntervalVal.Text
            gReCondtoDisp = Trim(txtCondition.Text)
            gReRngFrom = txtFrom.Text
            gReRngTo = txtTo.Text
            gReTblNo = gCurrentFileNo
            If Svr_sCAAT_Active = False Then
                ' DataConn and DataExecution leave the column maximum in resultqry. CDate throws
                ' if that value isn't a date, which sends control to the outer Catch and closes
                ' the dialog.
                DataConn()
                Dim strSqlExec As String = "select max(" & gReFirstFld & ") from [" & tabname & "]"
                Dim TTemp As Date
                DataExecution(s, strSqlExec)
                TTemp = CDate(resultqry)
            End If

            ' A blank string equals Nothing in VB comparisons. "All rows" with condition "Amount >
            ' 100" gives gReActualcond " WHERE Amount > 100". The range options set only the
            ' display text, so gReActualcond stays Nothing and the row bounds travel in
            ' gReRngFrom/gReRngTo.
            If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Nothing
                gReActualcond = Nothing

            ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & Trim(txtCondition.Text) & ""


            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)

            End If

            ' Only one group-by field is allowed, and it can't be the date field itself; the
            ' comparison ignores case.
            If lstGrpSelFlds.SelectedItems.Count <> 0 Then
                If gReFirstFld = "[" & lstGrpSelFlds.SelectedItem.ToString() & "]" Then
                    MessageBox.Show("Cannot Group By Field " & gReFirstFld & "", "eCAAT", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    Me.DialogResult = System.Windows.Forms.DialogResult.None
                    Exit Sub
                End If
                gReGroupBy = "[" & lstGrpSelFlds.SelectedItem.ToString() & "]"
            End If
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Globals.ThisAddIn.Application.DisplayFormulaBar = True
            ' Records the source workbook before export, so the New_WB branch can return to it.
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

            ' GFName names the function for the audit log and for the code that reads these
            ' globals.
            GFName = "DateGaps"
            ' Closing the form does not stop this handler; the steps below still run against the
            ' closed form's controls.
            Me.Close()
            ' The audit copies are a snapshot of the gRe* values as they stand now.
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

            Try
                ' One FrmNavigate instance serves both as the result grid and as the exporter.
                Dim m As New FrmNavigate

                STartProgressBar()
                With m
                    If Svr_sCAAT_Active = False Then
                        ' If FrmResultsEarlyBinding fails, only the generic error text is shown
                        ' and nothing is exported.
                        If FrmResultsEarlyBinding() Then

                        Else
                            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            Exit Sub
                        End If

                        ' When the sheet is harmonised, results are skipped and control jumps to
                        ' the Excel state restore at linkmethod.
                        If HarmoniseSheetStatus = "HarmonisedTrue" Then
                            Me.Close()
                            GoTo linkmethod
                        End If

                        ' With no rows, the run ends with a message and no audit entry.
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", _
                                            MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub

                        Else

                            ' The classify lists are cleared before LoadClassify and
                            ' ExportToExcel, so only names from this run are read afterwards.
                            ' Alerts and screen updating stay off until the restore lines below.
                            If Rb_ExcelSheet.Checked = True Then
                                AryClassifyFld.Clear()
                                AryClassifyDel.Clear()
                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.ScreenUpdating = False

                                m.LoadClassify()
                                m.ExportToExcel()
                                Try
                                    If ExcelSheetLoc_NewWB = "New_WB" Then
                                        Dim ExcelKB As String = ExcelSheetLoc_WBLocation
                                        NewFileName = ExcelSheetLoc_WBName
                                        Dim Clvalue As Integer = 0
                                        Clvalue = AryClassifyFld.Count()
                                        ' Copying a sheet array with no destination puts the
                                        ' sheets in a new active workbook. Only one or two sheets
                                        ' are handled, and for any other count nothing is copied,
                                        ' so SaveAs acts on whichever workbook is active.
                                        Select Case Clvalue
                                            Case 1
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                            Case 2
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                        End Select
                                        ' The path is a plain join, so the folder must end with a
                                        ' separator, e.g. "C:\Out\" & "Gaps.xlsx".
                                        ChDir(ExcelKB)
                                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(ExcelKB & NewFileName, FileFormat:= _
                                            XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False)
                                    End If
                                Catch ex As Exception
                                    ' A failed copy or save skips the sheet cleanup and goes
                                    ' straight to restoring Excel's state.
                                    EndProgressBar()
                                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    GoTo linkmethod

                                End Try

                                ' Returns to the source workbook, deletes each sheet listed for
                                ' removal with prompts off, then reactivates the saved workbook;
                                ' errors here are ignored.
                                Try
                                    If ExcelSheetLoc_NewWB = "New_WB" Then
                                        Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                        For i = 0 To AryClassifyDel.Count - 1
                                            Dim sn As String = Nothing
                                            sn = AryClassifyDel(i).ToString()
                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                            Globals.ThisAddIn.Application.Sheets(sn).Delete()
                                        Next
                                        Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                    End If
                                Catch ex As Exception

                                End Try
                                EndProgressBar()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                ' The Excel path returns here, so AddToAuditLog is reached only
                                ' when the grid is shown.
                                Exit Sub
                            End If
                        End If
                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                    End If

                    EndProgressBar()

                    ' Turns on double buffering for the result grid before it is displayed.
                    Call ExtensionMethods.DoubleBuffered(m.DataGridView1, True)
                    ' Shows the results modally; the form is disposed once the user closes it.
                    .ShowDialog()

                    .Dispose()
                End With
            Catch ex As Exception
                EndProgressBar()
                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        Catch ex As Exception
            ' Any failure in validation, the max query or setup lands here: the dialog closes and
            ' only the generic PRISAREX_Err_Msg is shown.
            EndProgressBar()
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            EndProgressBar()
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", _
            MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Exit Sub
        End Try
' Shared exit for the harmonised case, the failed save and the grid path: it turns alerts and
' screen updating back on and resets the cursor.
linkmethod:
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

    End Sub

    ''' <summary>
    ''' Blanks any non-numeric entry, so OK later sees an empty field instead of bad text.
    ''' </summary>
    Private Sub txtResultDateGapDetectionIntervalVal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtResultDateGapDetectionIntervalVal.TextChanged
        If IsNumeric(txtResultDateGapDetectionIntervalVal.Text) Then

        Else
            txtResultDateGapDetectionIntervalVal.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Blocks typing in the field combo, so the field can only be picked from the loaded list.
    ''' </summary>
    Private Sub cboDataDateGapDetectionFieldsToDetect_KeyDown(ByVal sender As System.Object, _
                                                              ByVal e As System.Windows.Forms.KeyEventArgs) _
                                                              Handles cboDataDateGapDetectionFieldsToDetect.KeyDown
        e.SuppressKeyPress = True
    End Sub
    ''' <summary>
    ''' Picks the help file by edition flag, checking BI first; in server mode no help opens.
    ''' </summary>
    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        If Svr_sCAAT_Active = False Then
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "DateGaps.html")
            ElseIf eCAAT_Pro_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "DateGaps.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "DateGaps.html")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Drops the template-modified flag and restores Excel alerts and screen updating, which an
    ''' earlier run may have left off.
    ''' </summary>
    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        System.GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub
    ''' <summary>
    ''' Row bounds only apply in range mode, so they are disabled here.
    ''' </summary>
    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptAll.CheckedChanged
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub
    ''' <summary>
    ''' Enables the row bounds, caps both at gCFTotalRows and defaults to the full range, e.g. 500
    ''' rows gives From 1 and To 500.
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
    ''' The filter dialog leaves its result in gSoAPAnalyticalFilter, which is read only after it
    ''' closes.
    ''' </summary>
    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        Dim frmsoapAF As FrmAnaliticalFilter
        frmsoapAF = New FrmAnaliticalFilter()
        frmsoapAF.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        frmsoapAF.Dispose()
    End Sub

    ''' <summary>
    ''' Records the active workbook, sets the quick-tip title, and fills the date-field combo from
    ''' gCFDate and the single-select group-by list from gCFAllFields. Errors while filling are
    ''' ignored.
    ''' </summary>
    Private Sub FrmGAPSDate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Date Gaps"
        ElseIf eCAAT_Pro_SelectState = True Then
            QuickTip = "Gaps (Date)"
        Else
            QuickTip = "Date Gaps"
        End If
        Try
            Stylize(Me)

            ' The combo text is set to the first date field on each pass, so the first entry ends
            ' up shown; with no date fields nothing is added.
            For a = 0 To gCFDate.Count - 1
                cboDataDateGapDetectionFieldsToDetect.Items.Add(gCFDate(a))
                cboDataDateGapDetectionFieldsToDetect.Text = gCFDate(0)

            Next
            lstGrpSelFlds.Items.Clear()
            lstGrpSelFlds.SelectionMode = SelectionMode.One
            For c = 0 To gCFAllFields.Count - 1
                lstGrpSelFlds.Items.Add(gCFAllFields(c))
            Next

        Catch ex As Exception
        End Try
        ' eLambda mode always exports to sheets; setting Checked raises the handler below, which
        ' opens the location dialog.
        If eLambda_Status = "True" Then
            Rb_ExcelSheet.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the export-location dialog modally each time the sheet option becomes checked; the
    ''' result-form option does nothing here.
    ''' </summary>
    Private Sub Rb_ExcelSheet_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    Rb_ExcelSheet.CheckedChanged
        If Rb_ExcelSheet.Checked = True Then

            Dim form As New Frm_ExcelSheet_Location()
            form.ShowDialog()
        ElseIf Rb_ResultForm.Checked = True Then

        End If
    End Sub
    ''' <summary>
    ''' Using disposes the tip form once it closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using form As New Frm_TipOftheDay
            form.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Batch form of OK. After the same validation and global setup, it activates each window named
    ''' in eLambda_WorkbookNames, points s and tabname at each listed worksheet in it, and exports
    ''' that sheet's results. It saves after each sheet and each workbook.
    ''' </summary>
    Private Sub eLambda_DateGaps_Function()
        ' Late-bound, because worksheet objects are only read for their Name.
        Dim xSheet As Object
        EmptyGlobalVariables()
        gReActualcond = Nothing
        ErrorProvider1.Clear()

        If Me.Rb_ExcelSheet.Checked = True Then

            If ExcelSheetLoc_NewWB = "New_WB" Then
                If ExcelSheetLoc_WBLocation = Nothing Then
                    MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If ExcelSheetLoc_WBName = Nothing Then

                    MessageBox.Show("Please Enter Workbook Name.", "eCAAT", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub

                End If
            End If
        End If

        Try

            If Svr_sCAAT_Active = False Then
                gReFirstFld = "[" & cboDataDateGapDetectionFieldsToDetect.Text & "]"
            End If
            gReSecFld = txtResultDateGapDetectionIntervalVal.Text
            If txtResultDateGapDetectionIntervalVal.Text Is Nothing Or Len(Trim(txtResultDateGapDetectionIntervalVal.Text)) = 0 Then
                ErrorProvider1.SetError(txtResultDateGapDetectionIntervalVal, "Please enter the intervals")
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Exit Sub
            End If
            If (CInt(txtResultDateGapDetectionIntervalVal.Text) <= 0) Then
                ErrorProvider1.SetError(txtResultDateGapDetectionIntervalVal, "Please enter the intervals more than 1")
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Exit Sub
            End If
            If Svr_sCAAT_Active = False Then
                gReMinVal = DateTimePicker1.Value
                gReMaxVal = DateTimePicker2.Value
            End If

            If txtResultDateGapDetectionIntervalVal.Text Is Nothing Then
                ErrorProvider1.SetError(txtResultDateGapDetectionIntervalVal, "Please enter interval value")
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Me.DialogResult = System.Windows.Forms.DialogResult.None
                Exit Sub
            End If

            gRePeriodType = txtResultDateGapDetectionIntervalVal.Text
            gReCondtoDisp = Trim(txtCondition.Text)
            gReRngFrom = txtFrom.Text
            gReRngTo = txtTo.Text
            gReTblNo = gCurrentFileNo

            If Svr_sCAAT_Active = False Then
                DataConn()

                ' Same maximum query as OK, run against the workbook s points to at this moment.
                Dim strSqlExec As String = "select max(" & gReFirstFld & ") from [" & tabname & "]"
                Dim TTemp As Date
                DataExecution(s, strSqlExec)
                ' Implicit conversion to Date throws like CDate if the maximum isn't a date.
                TTemp = resultqry
            End If

            ' Same condition rules as OK: only "All rows" with a non-blank condition builds a
            ' WHERE clause.
            If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Nothing
                gReActualcond = Nothing

            ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & Trim(txtCondition.Text) & ""


            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)

            End If

            If lstGrpSelFlds.SelectedItems.Count <> 0 Then
                If gReFirstFld = "[" & lstGrpSelFlds.SelectedItem.ToString() & "]" Then
                    MessageBox.Show("Cannot Group By Field " & gReFirstFld & "", "eCAAT", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    Me.DialogResult = System.Windows.Forms.DialogResult.None
                    Exit Sub
                End If
                gReGroupBy = "[" & lstGrpSelFlds.SelectedItem.ToString() & "]"
            End If
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Globals.ThisAddIn.Application.DisplayFormulaBar = True
            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            GFName = "DateGaps"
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

            For eLambdaCount = 0 To eLambda_WorkbookNames.Count() - 1
                Dim eLamb_WBName As String
                eLamb_WBName = eLambda_WorkbookNames(eLambdaCount).ToString()

                Try
                    ' If no window has this name, the workbook is skipped.
                    Globals.ThisAddIn.Application.Windows(eLamb_WBName).Activate()
                Catch ex As Exception
                    Continue For
                End Try
                ' Pointing s at this workbook's full path makes later queries read its sheets.
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                Dim list As ArrayList
                list = New ArrayList()

                Try
                    ' Collects the workbook's sheet names, so missing targets can be skipped.
                    For Each xSheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets

                        list.Add(xSheet.Name)
                    Next
                Catch ex As Exception
                End Try
                ' Configured sheets that aren't in this workbook jump to SkipSheets.
                For eLambdaWSCount = 0 To eLambda_WorksheetNames.Count() - 1
                    Dim eLamb_WsName As String
                    eLamb_WsName = eLambda_WorksheetNames(eLambdaWSCount).ToString()
                    If list.Contains(eLamb_WsName) = True Then

                    Else
                        GoTo SkipSheets
                    End If
                    PRISAREX_PF.processThread.Show("Loading """ & eLamb_WsName & """ Results...Please Wait")
                    ' ACE addresses a whole worksheet as its name plus "$", e.g. "Sales" becomes
                    ' "Sales$".
                    tabname = eLamb_WsName & "$"

                    Try
                        Dim m As New FrmNavigate
                        STartProgressBar()
                        With m
                            If Svr_sCAAT_Active = False Then


                                If FrmResultsEarlyBinding() Then
                                Else
                                    MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", _
                                            MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar()
                                    ' A binding failure stops the whole batch, not just this
                                    ' sheet.
                                    Exit Sub
                                End If
                                ' Harmonised data leaves every loop and goes to the final restore.
                                If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                    Me.Close()
                                    GoTo linkmethod
                                End If

                                ' With zero rows, only this sheet is skipped and the batch
                                ' continues.
                                If cDs.Tables(0).Rows.Count = 000000 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", _
                                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    GoTo SkipSheets
                                Else

                                    ' Without the sheet option no grid is shown in batch mode; the
                                    ' FrmNavigate instance is only disposed.
                                    If Rb_ExcelSheet.Checked = True Then
                                        AryClassifyFld.Clear()
                                        AryClassifyDel.Clear()
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.ScreenUpdating = False
                                        m.LoadClassify()
                                        m.ExportToExcel()
                                        Try
                                            If ExcelSheetLoc_NewWB = "New_WB" Then

                                                Dim ExcelKB As String = ExcelSheetLoc_WBLocation
                                                ' Gives each export its own file name, e.g. name
                                                ' "Gaps.xlsx", workbook "Q1.xlsx", sheet "Sales"
                                                ' gives "Gaps_Q1_Sales.xlsx".
                                                NewFileName = System.IO.Path.GetFileNameWithoutExtension(ExcelSheetLoc_WBName) & "_" & System.IO.Path.GetFileNameWithoutExtension(eLamb_WBName) & "_" & eLamb_WsName & System.IO.Path.GetExtension(ExcelSheetLoc_WBName)
                                                Dim Clvalue As Integer = 0
                                                Clvalue = AryClassifyFld.Count()
                                                Select Case Clvalue
                                                    Case 1
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                                    Case 2
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()

                                                End Select
                                                ChDir(ExcelKB)
                                                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(ExcelKB & NewFileName, FileFormat:= _
                                                     XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False)

                                            End If
                                        Catch ex As Exception
                                            ' On failure it returns to the source workbook and
                                            ' moves on to the next sheet.
                                            EndProgressBar()
                                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                            GoTo SkipSheets

                                        End Try

                                        Try
                                            If ExcelSheetLoc_NewWB = "New_WB" Then
                                                ' Deletes the listed sheets from the source workbook
                                                ' and leaves it active.
                                                Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                                For i = 0 To AryClassifyDel.Count - 1
                                                    Dim sn As String = Nothing
                                                    sn = AryClassifyDel(i).ToString()
                                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                                    Globals.ThisAddIn.Application.Sheets(sn).Delete()
                                                Next
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    End If
                                End If
                            End If

                        End With
                        ' Releases the navigator created for this sheet.
                        m.Dispose()
                    Catch ex As Exception
                    End Try
' Reached after a missing sheet, an empty result, a failed save or a normal export.
SkipSheets:
                    EndProgressBar()
                    ' Saves whatever workbook is active; a New_WB export leaves the source active,
                    ' so later sheets export into it.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                Next
                ' Saves the workbook active once its listed sheets are done.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next
        Catch ex As Exception

            ' Turns alerts and screen updating back on, because the batch may have left them off.
            EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            EndProgressBar()
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", _
                    MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Exit Sub
        End Try

' Reached when a harmonised sheet is hit or after all workbooks finish; restores Excel's display
' state and cursor.
linkmethod:
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

    End Sub

End Class
