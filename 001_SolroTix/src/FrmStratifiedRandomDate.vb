' Collects the settings for a date-stratified sampling run and passes them to the rest of the
' add-in through shared global variables. On load, the combo boxes are filled from the date,
' numeric and money field lists, and a default period and filter mode are chosen. Picking a date
' field queries the table for that field's earliest and latest values, which seed the two date
' pickers. Intervals are then either generated by Fill or typed in by hand. OK validates the grid,
' builds the bound lists and a WHERE clause, and then either logs a template step or opens the
' results form. Option Compare Text makes every string comparison here case-insensitive, including
' the period-type Select Case blocks and the group-by check in OK.
Option Compare Text
Imports System.Windows.Forms
Imports System.Data.DataTable
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Public Class FrmStratifiedRandomDate
    ''' <summary>
    ''' Date unit chosen in buttonFill_Click from the period-type text; DateAdd uses it to step from
    ''' one interval end to the next.
    ''' </summary>
    Public intStr As DateInterval
    Private Sub FrmStratifiedRandomDate_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        GlobalVariable1.SamplingLoadFields.Clear()
        ' The quick-tip label depends only on the mode flag, so it is set before any step that can
        ' fail.
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Sampling - Date"
        Else
            QuickTip = "Stratified - Date"
        End If
        Try
            GlobalVariable1.Stylize(Me)

            ' With no date fields the handler leaves at once, so the template restore and the
            ' total-field disabling below are skipped as well.
            If gCFDate.Count = 0 Then
                MessageBox.Show("No Date Field available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            dgIntervals.Rows.Clear()
            Me.cboDateStratFieldToStrat.Items.Clear()
            Me.cboDateStratFieldToTotal.Items.Clear()
            Me.cboDateStratPeriodType.Items.Clear()
            Me.txtResultIncVal.Clear()
            dgIntervals.ReadOnly = False
            ' Only the first pass changes SelectedIndex, from -1 to 0, so SelectedIndexChanged
            ' fires once and runs the min/max query for the first date field during load. Later
            ' passes keep index 0 and raise no event.
            For iCnt As Integer = 0 To gCFDate.Count - 1
                Me.cboDateStratFieldToStrat.Items.Add(gCFDate.Item(iCnt))
                cboDateStratFieldToStrat.SelectedIndex = 0
                radioAutoFill.Checked = True
            Next

            ' Numeric fields come first and money fields follow in the same combo, so index 0 is
            ' the first numeric field when one exists, and otherwise the first money field.
            For iCnt As Integer = 0 To gCFNum.Count - 1
                Me.cboDateStratFieldToTotal.Items.Add(gCFNum.Item(iCnt))
                cboDateStratFieldToTotal.SelectedIndex = 0
            Next

            For iCnt As Integer = 0 To gCFMoney.Count - 1
                Me.cboDateStratFieldToTotal.Items.Add(gCFMoney.Item(iCnt))
                cboDateStratFieldToTotal.SelectedIndex = 0
            Next

            ' Selecting Days before the other periods are added fires
            ' cboDateStratPeriodType_SelectedIndexChanged. That handler clears the grid and
            ' replaces the increment of 50 set by the date-field query with 30.
            Me.cboDateStratPeriodType.Items.Add("Days")
            cboDateStratPeriodType.SelectedIndex = 0

            Me.cboDateStratPeriodType.Items.Add("Weeks")
            Me.cboDateStratPeriodType.Items.Add("Months")
            Me.cboDateStratPeriodType.Items.Add("Year")

            ' Checking OptAll runs optAll_CheckedChanged, which disables the row-range boxes.
            Me.OptAll.Checked = True
            radioFreeIntervals.Visible = True
            ' The group-by list is filled here, before Read_Fields_From_Global_DataTable searches
            ' it for saved names.
            AddGroupByFieldsPre(lstGrpSelFlds)
        Catch ex As Exception
        End Try
        ' When a template is being edited, its saved group-by fields and condition are restored
        ' over the defaults.
        If temp_Edit_Template = True Then
            Read_Fields_From_Global_DataTable()
        End If
        ' With no numeric or money fields, the total combo stays empty and is disabled. OK then
        ' records no total field and sets gReSecFld to Nothing.
        If gCFMoney.Count = 0 And gCFNum.Count = 0 Then
            cboDateStratFieldToTotal.Enabled = False
        End If



    End Sub

    ''' <summary>
    ''' Runs two aggregate queries, MIN and MAX, on the chosen column and loads the results into the
    ''' date pickers. The field and table names are wrapped in brackets so that names with spaces
    ''' still work.
    ''' </summary>
    Private Sub cboDateStratFieldToStrat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDateStratFieldToStrat.SelectedIndexChanged
        'AutoFill
        dgIntervals.Rows.Clear()
        Dim str As String = ""
        Dim str1 As String = ""
        Dim QRY As Object = "Select min([" & sender.text & "]) From [" & tabname & "]"

        Dim OLCon As OleDbConnection
        ' In demo mode the query goes to an Access database; otherwise s is opened as an Excel
        ' workbook whose first row holds the headers.
        If gREeCAATDemo = True Then
            OLCon = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            OLCon = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If

        Try
        OLCon.Open()

        Dim Cmd As New OleDbCommand(QRY, OLCon)
        Cmd.CommandType = CommandType.Text

        Dim oRead As OleDb.OleDbDataReader = Cmd.ExecuteReader()
        ' An aggregate query returns a single row, so the loop assigns resultqry once. If the
        ' column has no values, the result is an empty string and CDate below throws.
        While (oRead.Read())

            resultqry = oRead(0).ToString()

        End While
        oRead.Close()
        str = resultqry

        Dim QRY1 As Object = "Select max([" & sender.text & "]) From [" & tabname & "]"

        Dim Cmd1 As New OleDbCommand(QRY1, OLCon)
        Cmd1.CommandType = CommandType.Text

        Dim oRead1 As OleDb.OleDbDataReader = Cmd1.ExecuteReader()
        While (oRead1.Read())

            resultqry = oRead1(0).ToString()

        End While
        oRead1.Close()
        str1 = resultqry

        OLCon.Close()
        DateStratMinVal.Value = CDate(str) ' Value, not Text: Mono parses Text with the (empty) custom format and throws
        DateStratMaxVal.Value = CDate(str1)

        ' A provisional increment; choosing a period type replaces it.
        txtResultIncVal.Text = 50
        Catch ex As Exception
            ' Any failure, such as a non-date minimum or a file that cannot be opened, ends here,
            ' and the pickers keep their previous values.
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            ' The connection is disposed whether or not the queries succeeded.
            OLCon.Dispose()
        End Try
    End Sub
    Private Sub buttonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        Me.Close()
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Auto-fill mode: the grid becomes read-only and shows the generated start/end columns 0 and 1
    ''' while hiding the hand-entry columns 2 and 3. Fill, the pickers and the increment box are
    ''' enabled. A grid with fewer columns raises an exception that the Try ignores.
    ''' </summary>
    Private Sub radioAutoFill_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioAutoFill.CheckedChanged


        If radioAutoFill.Checked Then
            dgIntervals.AllowUserToAddRows = False
            dgIntervals.Enabled = True

            dgIntervals.Enabled = True
            dgIntervals.Enabled = True
            cboDateStratPeriodType.Enabled = True
            dgIntervals.Rows.Clear()
            buttonFill.Enabled = True
            DateStratMaxVal.Enabled = True
            DateStratMinVal.Enabled = True
            txtResultIncVal.Enabled = True
            dgIntervals.ReadOnly = True
            Try

                dgIntervals.Columns(0).Visible = True

                dgIntervals.Columns(1).Visible = True

                dgIntervals.Columns(2).Visible = False
                dgIntervals.Columns(3).Visible = False

            Catch

            End Try
            Label4.Text = "STEP 3:"
        End If



    End Sub

    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        ' A cancel marks the template as not modified and turns Excel alerts and screen updating
        ' back on.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Runs the checks in order: intervals, grid not empty, group-by field. Only after all of them
    ''' pass does it touch the saved template, publish the gRe/ALgRe globals, and run or log the
    ''' sampling step.
    ''' </summary>
    Private Sub buttonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOk.Click

        Try
            ' When no total field is selected, SelectedItem is Nothing, ToString throws, and
            ' SamplingLoadFields is left without a total field.
            SamplingLoadFields.Add(cboDateStratFieldToTotal.SelectedItem.ToString())

        Catch ex As Exception
        End Try


        GlobalVariable1.EmptyGlobalVariables()
        GlobalVariable1.STartProgressBar()
        gReActualcond = Nothing
        Try

            Dim iCnt As Integer
            Dim dgtmpIntervals As DataGridView
            Dim iColCount As Integer
            Dim iRowCount As Integer
            ' Generated intervals need no check. In free mode each typed row whose start equals
            ' its end is rejected, and the grid is cleared. Rows.Count - 1 leaves out the new-row
            ' placeholder: three typed rows plus the placeholder give Count 4, so rows 0 to 2 are
            ' checked.
            If radioAutoFill.Checked = True Then
            ElseIf radioFreeIntervals.Checked = True Then
                iRowCount = dgIntervals.Rows.Count - 1
                For iCnt = 0 To iRowCount - 1
                    If dgIntervals.Rows(iCnt).Cells(2).Value = dgIntervals.Rows(iCnt).Cells(3).Value Then
                        EndProgressBar()
                        MessageBox.Show("Please check the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        dgIntervals.Rows.Clear()
                        Exit Sub
                    End If
                Next
            End If
            gLowerBound.Clear()
            gUpperBound.Clear()
            ' A lone row with nothing in column 0 counts as empty, for example the placeholder row
            ' left after Clear in auto-fill mode.
            If dgIntervals.RowCount = 0 Then
                EndProgressBar()
                MessageBox.Show("Please fill the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            ElseIf dgIntervals.RowCount = 1 And dgIntervals.Rows(0).Cells(0).Value = Nothing Then
                EndProgressBar()
                MessageBox.Show("Please fill the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            ' Despite its name, iColCount holds the row count. The loop stops at iColCount - 2 to
            ' skip the placeholder row: four filled intervals give five rows, and rows 0 to 3 are
            ' read.
            iColCount = dgIntervals.Rows.Count

            ' Both lists were cleared just above, so this block runs every time.
            If gLowerBound.Count = 0 And gUpperBound.Count = 0 Then
                dgtmpIntervals = dgIntervals
                For iCnt = 0 To iColCount - 2
                    If radioAutoFill.Checked = True Then
                        ' Auto-fill bounds are stored in their displayed form, "dd MMMM yyyy".
                        ' Typed bounds are parsed with CDate and reformatted as GeneralDate, so
                        ' they follow the current culture. An empty typed cell throws and is
                        ' handled by the outer Catch.
                        gLowerBound.Add(dgtmpIntervals.Rows(iCnt).Cells(0).Value.ToString())
                        gUpperBound.Add(dgtmpIntervals.Rows(iCnt).Cells(1).Value.ToString())
                    ElseIf radioFreeIntervals.Checked = True Then
                        gLowerBound.Add(FormatDateTime(CDate(dgtmpIntervals.Rows(iCnt).Cells(2).Value.ToString()), DateFormat.GeneralDate))
                        gUpperBound.Add(FormatDateTime(CDate(dgtmpIntervals.Rows(iCnt).Cells(3).Value.ToString()), DateFormat.GeneralDate))
                    End If
                Next
                dgtmpIntervals = Nothing
            End If

            gmin = Nothing
            gmax = Nothing

            ' The overall range is the first lower bound and the last upper bound, which assumes
            ' the rows are in ascending order, as Fill produces them.
            gmin = gLowerBound.Item(0)
            gmax = gUpperBound.Item(gUpperBound.Count - 1)


            gReFirstFld = "[" & cboDateStratFieldToStrat.Text & "]"
            If cboDateStratFieldToTotal.Items.Count <> 0 Then
                gReSecFld = "[" & cboDateStratFieldToTotal.Text & "]"
            Else
                gReSecFld = Nothing
            End If

            ' The picker and increment text are recorded even in free-interval mode, where the
            ' controls are disabled.
            gReMinVal = DateStratMinVal.Text
            gReMaxVal = DateStratMaxVal.Text
            gReIncrVal = txtResultIncVal.Text

            gReTblNo = gCurrentFileNo
            gReCondtoDisp = Trim(txtCondition.Text)
            gReActualcond = Trim(txtCondition.Text)
            gReRngFrom = txtFrom.Text
            gReRngTo = txtTo.Text


            ' Builds the filter from the two options. OptAll with no condition gives no clause. A
            ' range of 1 to 500 with no condition gives " WHERE  sc_no BETWEEN 1 AND 500". With
            ' the condition "Amt > 0" it gives " WHERE Amt > 0 AND  sc_no BETWEEN 1 AND 500". The
            ' display text never includes the range.
            If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Nothing
                gReActualcond = Nothing
            ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & Trim(txtCondition.Text)
            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & " " & "sc_no" & " BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND " & " " & "sc_no" & " BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
            End If
            ' Grouping by the stratified field itself is refused. The match ignores case because
            ' of Option Compare Text.
            For iCnt = 0 To lstGrpSelFlds.Items.Count - 1
                If lstGrpSelFlds.GetItemChecked(iCnt) Then
                    If cboDateStratFieldToStrat.Text = lstGrpSelFlds.Items(iCnt) Then
                        EndProgressBar()
                        MessageBox.Show("Cannot Group By Field " & gReFirstFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                End If
            Next
            Try

                ' When a saved template is being updated, its selected row is deleted before the new
                ' settings are recorded, once the checks above have passed.
                If SavedTemplate_UpdateStatus = "True" Then

                    SavedTemplate_ModifiedStatus = "True"

                    GlobalVariable1.Delete_SavedTemplate_SelectedRow()

                End If
            Catch ex As Exception

            End Try
            ' Checked group-by fields are recorded only after every check has passed.
            GlobalVariable1.AddGroupByFieldsPost(lstGrpSelFlds)
            ' Fixed tags that identify this routine to the code that runs or replays it.
            GFName = "SRSDate"
            ALgReFirstFld = gReFirstFld
            ALgReSecFld = gReSecFld
            ALgReMinVal = gReMinVal
            ALgReMaxVal = gReMaxVal
            ALgReIncrVal = gReIncrVal
            ALgReRngFrom = gReRngFrom
            ALgReRngTo = gReRngTo
            ALgRePeriodType = gRePeriodType

            ALgReCondtoDisp = gReCondtoDisp
            ALgReActualcond = gReActualcond
            ALgReActualFuncName = "SDate"

            ALgRechkFunc = "SDate"
            Try
                ' The bounds are joined into comma-separated strings, and the trailing comma is
                ' trimmed, so the bounds A and B become "A,B". The "dd MMMM yyyy" format contains
                ' no commas, so each generated bound stays one item.
                For iCnt = 0 To gLowerBound.Count - 1
                    ALgLowerBound = ALgLowerBound & gLowerBound(iCnt) & ","

                Next
                ALgLowerBound = ALgLowerBound.TrimEnd(","c)
                For iCnt = 0 To gUpperBound.Count - 1
                    AlgUpperBound = AlgUpperBound & gUpperBound(iCnt) & ","
                Next
                AlgUpperBound = AlgUpperBound.TrimEnd(","c)
            Catch

            End Try

            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Globals.ThisAddIn.Application.DisplayFormulaBar = True
            ' The form closes before the result or template step runs, so that step cannot depend
            ' on this dialog staying open.
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            ' In template mode the step is only written to the template log with the re-run flag
            ' off, and no results form is shown.
            If eCTemp = "Yes" Then
                gReReRunStatus = False
                temp_GFunName = "Sampling- Stratified-Date"
                AddTo_TemplateLog(1)
            Else
                Dim objResult As New FrmNavigate

                STartProgressBar()
                With objResult
                    ' When FrmResultsEarlyBinding returns False, an error is shown and the handler
                    ' ends. When a harmonised sheet is active, Exit Try jumps past this block to
                    ' the Excel restore lines at the end.
                    If GlobalVariable1.FrmResultsEarlyBinding Then

                        If HarmoniseSheetStatus = "HarmonisedTrue" Then
                            Me.Close()
                            Exit Try
                        End If

                        ' An empty result table ends the handler with a message, and the results
                        ' form is never shown.
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndProgressBar()
                        Exit Sub
                    End If


                    EndProgressBar()

                    ' The audit log receives the row count before the results form is shown
                    ' modally and then disposed.
                    GlobalVariable1.AddToAuditLog(cDs.Tables(0).Rows.Count)
                    Call ExtensionMethods.DoubleBuffered(objResult.DataGridView1, True)
                    .ShowDialog()
                    .Dispose()
                End With
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault


                EndProgressBar()

            End If

            EndProgressBar()
        Catch ex As Exception
            Me.Close()
            Globals.ThisAddIn.Application.ActiveSheet.tab.colorindex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            EndProgressBar()
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

            Exit Sub
        End Try

        ' Reached only by paths that finish the Try without Exit Sub.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

    End Sub
    ''' <summary>
    ''' Splits the range from the min date to the max date into consecutive intervals. Take Days, an
    ''' increment of 30, and a max 70 days after the min D. The rows become D to D+30, D+31 to D+60,
    ''' and D+61 to D+70, because the last end is clamped to the max.
    ''' </summary>
    Private Sub buttonFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonFill.Click
        Dim i As Integer
        Try

            Dim count As Integer = 0
            ' Allowing added rows leaves a placeholder row at the bottom; Rows.Add inserts above
            ' it, and OK skips it.
            dgIntervals.AllowUserToAddRows = True
            Dim index As Integer

            Select Case cboDateStratPeriodType.Text
                Case "Days"
                    intStr = DateInterval.Day
                Case "Weeks"
                    ' With DateAdd, WeekOfYear adds whole weeks, so an increment of 1 steps seven
                    ' days.
                    intStr = DateInterval.WeekOfYear
                Case "Months"
                    intStr = DateInterval.Month
                Case "Year"
                    intStr = DateInterval.Year

            End Select
            dgIntervals.Rows.Clear()
            Dim dtnew As Date = DateStratMinVal.Value
            Dim dt As Date = DateStratMinVal.Value

            Dim dtMax As Date = DateStratMaxVal.Value
            ' An empty increment fails the Integer conversion, and the Catch asks for stratums. A
            ' decimal that passed IsNumeric is rounded.
            Dim IncVal As Integer = txtResultIncVal.Text

            'Declare a new variable to increment the 1st DateValue.
            Dim temp As DateInterval
            ' Each later interval starts one day after the previous end, whatever period type is
            ' chosen.
            temp = DateInterval.Day

            'Loop to create the Dynamic Table Load
            While (dt < dtMax OrElse (count = 0 AndAlso dt = dtMax))

                index = dgIntervals.Rows.Add()

                i = index
                count = count + 1
                ' The row is added before this check, so at most 45 rows survive and the 46th
                ' empties the grid. An increment of 0 never advances dt, so it always ends here.
                If (count > 45) Then
                    dgIntervals.Rows.Clear()
                    MessageBox.Show("Stratification cannot be set for more than 45 Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                End If

                'Find max value after increment has to be done
                dt = DateAdd(intStr, Val(IncVal), dt)

                If i = 0 Then
                    ' The first interval starts exactly at the minimum date.
                    dgIntervals.Rows.Item(i).Cells(0).Value = dtnew.ToString("dd MMMM yyyy")
                Else
                    Dim objX As Object
                    ' The previous end is read back as text and parsed with CDate. This relies on
                    ' "dd MMMM yyyy" parsing in the current culture.
                    objX = dgIntervals.Rows(i - 1).Cells(1).Value

                    Dim ExceptsecOne As Date = DateAdd(temp, 1, CDate(objX))

                    dgIntervals.Rows.Item(i).Cells(0).Value = ExceptsecOne.ToString("dd MMMM yyyy")
                End If


                dgIntervals.Rows.Item(i).Cells(1).Value = dt.ToString("dd MMMM yyyy")

            End While
            ' The final end is overwritten with the maximum date, so the last interval never runs
            ' past the data.
            dgIntervals.Rows.Item(i).Cells(1).Value = dtMax.ToString("dd MMMM yyyy")

        Catch ex As Exception
            MessageBox.Show("Please set Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub txtResultIncVal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtResultIncVal.TextChanged
        ' Non-numeric input is cleared at once. Clearing sets the text to "", which is not
        ' numeric, so the handler leaves it empty.
        If IsNumeric(txtResultIncVal.Text) Then

        Else
            txtResultIncVal.Text = ""

        End If
    End Sub

    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        ' The help topic depends on whether the form was opened for sampling and on the edition
        ' flag.
        If IsitForSampling Then
            If eCAAT_Pro_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "DateStratifiedSampling.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SRSDateStratification.html")
            End If
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SRS_Date_Stratification.html")
        End If

    End Sub

    ''' <summary>
    ''' Free-interval mode: the auto-fill controls are disabled, columns 2 and 3 are shown at width
    ''' 200 in place of 0 and 1, and the grid is reset to one editable row.
    ''' </summary>
    Private Sub radioFreeIntervals_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioFreeIntervals.Click
        If radioFreeIntervals.Checked Then
            dgIntervals.Rows.Clear()
            cboDateStratPeriodType.Enabled = False
            txtResultIncVal.Enabled = False
            DateStratMaxVal.Enabled = False
            DateStratMinVal.Enabled = False
            buttonFill.Enabled = False
            dgIntervals.Rows.Clear()
            dgIntervals.ReadOnly = False
            Label4.Text = "(CUSTOMIZE)"
            Dim iColCount As Integer
            Dim i As Integer
            Dim index As Integer
            iColCount = dgIntervals.RowCount - 1


            If iColCount = 50 Then
                MessageBox.Show("Stratums should not exceed more than 100", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            dgIntervals.EditMode = DataGridViewEditMode.EditProgrammatically
            dgIntervals.EditMode = DataGridViewEditMode.EditOnKeystroke
            index = dgIntervals.Rows.Add()
            Me.dgIntervals.Columns.Item(0).Visible = False
            Me.dgIntervals.Columns.Item(1).Visible = False
            Me.dgIntervals.Columns.Item(2).Visible = True
            Me.dgIntervals.Columns.Item(3).Visible = True
            Me.dgIntervals.Columns.Item(2).Width = 200
            Me.dgIntervals.Columns.Item(3).Width = 200
            dgIntervals.Rows.Clear()
            i = dgIntervals.Rows.Count
            dgIntervals.AllowUserToAddRows = True
            index = dgIntervals.Rows.Add()
            ' The seed row has the same start and end, so OK rejects it until the user changes one
            ' of them.
            dgIntervals.Rows.Item(index).Cells(2).Value = DateStratMinVal.Text
            dgIntervals.Rows.Item(index).Cells(3).Value = DateStratMinVal.Text
        End If
    End Sub

    Private Sub buttonClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonClear.Click
        dgIntervals.Rows.Clear()
    End Sub


    Private Sub optAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptAll.CheckedChanged
        ' With all rows selected, the range boxes are disabled and their values are left out of
        ' the WHERE clause.
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub

    Private Sub optRange_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptRange.CheckedChanged
        txtFrom.Enabled = True
        txtTo.Enabled = True

        ' Both boxes are capped at the table's row count and default to the full span, 1 to the
        ' total; OK puts these values in the sc_no BETWEEN clause.
        txtFrom.Maximum = gCFTotalRows
        txtFrom.Text = 1
        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows

    End Sub

    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        ' The filter dialog returns its text through gSoAPAnalyticalFilter, which is read after
        ' the modal dialog closes.
        Dim msg = New FrmAnaliticalFilter ' "Analytical Filter"
        msg.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        msg.Dispose()

    End Sub

    ''' <summary>
    ''' Writes cDs.Tables(0) to a new worksheet: column names in row 1, then data pasted from the
    ''' clipboard as tab-separated text starting at A2. It then formats the sheet and freezes the
    ''' header row.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet()
        Dim objDescResult As New FrmNavigate
        With objDescResult
            If cDs.Tables(0).Rows.Count <> 0 Then
                objDescResult.DataGridView1.DataSource = cDs.Tables(0)
            End If
            If objDescResult.DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' The new sheet is placed after the active sheet and becomes active, so every
                ' later ActiveSheet reference targets it.
                Dim oSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

                Try
                    ' A used name gets the current second as a suffix. The Catch tries the
                    ' suffixed name again if renaming fails.
                    If temp_sheetnames.Contains("Temp_Stratified_Date") = True Then
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "Temp_Stratified_Date_" & Now.Second
                    Else

                        Globals.ThisAddIn.Application.ActiveSheet.Name = "Temp_Stratified_Date"
                    End If
                Catch ex As Exception
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "Temp_Stratified_Date_" & Now.Second
                End Try

                For col As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, col + 1) = cDs.Tables(0).Columns(col).ToString()

                Next

                Dim sheet1 = Globals.ThisAddIn.Application.ActiveSheet
                Dim misValue As Object = System.Reflection.Missing.Value
                sheet1.Range("A1", misValue).EntireRow.Font.Bold = True

                ' Copying without headers keeps row 1 as the only header row, since the column
                ' names were written above.
                objDescResult.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                objDescResult.DataGridView1.SelectAll()

                Dim dataObj As DataObject = objDescResult.DataGridView1.GetClipboardContent()
                Dim txt As String = TryCast(dataObj.GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(txt, TextDataFormat.UnicodeText)
                ' The selection covers rows 2 to RowCount + 1, one sheet row for each grid row
                ' below the header.
                sheet1.Range("A2:" & ConvertToLetter(objDescResult.DataGridView1.ColumnCount) & objDescResult.DataGridView1.RowCount + 1, misValue).Select()
                sheet1.Paste()
                System.Windows.Forms.Clipboard.Clear()
                ' The sheet name is recorded so the next run picks a different name.
                temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
                releaseObject1(sheet1)
                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                ' Freezing at row 2 keeps the header visible while scrolling.
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

                Me.Close()
                objDescResult.Hide()
                objDescResult.Dispose()
                objDescResult = Nothing
                Me.Cursor = Cursors.Default

            End If

        End With
    End Sub
    ''' <summary>
    ''' Releases the COM reference and forces a collection. Errors are ignored, and clearing obj
    ''' affects only this ByVal parameter.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing


        Catch ex As Exception
            obj = Nothing

        Finally
            GC.Collect()
        End Try
    End Sub

    Private Sub cboDateStratPeriodType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDateStratPeriodType.SelectedIndexChanged
        ' A new period clears the grid and resets the increment: 30 for Days, 1 for the others.
        dgIntervals.Rows.Clear()
        txtResultIncVal.Text = Nothing
        Select Case cboDateStratPeriodType.SelectedItem.ToString()
            Case "Days"
                txtResultIncVal.Text = "30"
            Case "Weeks"
                txtResultIncVal.Text = "1"
            Case "Months"
                txtResultIncVal.Text = "1"
            Case "Year"
                txtResultIncVal.Text = "1"
            Case Else
        End Select
    End Sub

    Private Sub ChkSelectAll_CheckedChanged(sender As System.Object, e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Restores a saved template's group-by choices. A saved string "[A],[B]" loses its brackets,
    ''' is split on commas, and each name found by exact, case-insensitive match is checked. Names
    ''' not in the list are skipped.
    ''' </summary>
    Private Sub Read_Fields_From_Global_DataTable()


        Temp_rerun_ALgRetypofFunc = Temp_rerun_ALgRetypofFunc.Replace("[", String.Empty).Replace("]", String.Empty)
        Dim values As String() = Temp_rerun_ALgRetypofFunc.Split(New Char() {","c})
        Dim ICnt As Integer

        For ICnt = 0 To values.Length - 1
            lstGrpSelFlds.SelectedIndex = lstGrpSelFlds.FindStringExact(values(ICnt))
            If lstGrpSelFlds.SelectedIndex <> -1 Then
                lstGrpSelFlds.SetItemCheckState(lstGrpSelFlds.SelectedIndex, System.Windows.Forms.CheckState.Checked)
            Else
                Continue For
            End If
        Next

        ' The saved display condition is restored, not the WHERE clause, so OK rebuilds the clause
        ' from it.
        Me.txtCondition.Text = Temp_rerun_ALgReCondtoDisp


    End Sub

    Private Sub Btn_QuickTip_Click(sender As System.Object, e As System.EventArgs) Handles Btn_QuickTip.Click

        ' Using disposes the tip dialog once it closes.
        Using msg = New Frm_TipOftheDay

            msg.ShowDialog()
        End Using

    End Sub

End Class
