' Builds an MIS summary of chosen numeric or money fields, grouped by a period of a chosen date
' field, inside an Excel add-in. On load it fills its pickers from shared global field lists, and
' choosing a date field loads that field's earliest and latest values into the week pickers. OK
' turns the aggregate grid, filter text, row range and period choice into shared global query
' fragments, copies them into audit-log globals, and then either records a template entry or runs
' the query and shows the result in FrmNavigate. State passes through those globals rather than
' through parameters, so the OK steps must run in their written order. Load_to_Excel_Sheet writes
' the cDs result table to a new worksheet and formats it. Option Compare Text makes every = and <>
' string comparison in this file ignore case.
Option Compare Text
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices.Marshal
Imports SolroTix.ExtensionMethods
Public Class FrmMIS_Sampling
    Dim NewFileName As String = Nothing
    ''' <summary>
    ''' Name of the worksheet that is active when OK is pressed. It is also appended to
    ''' AryBenfordFld.
    ''' </summary>
    Dim ActiveSheet As String = Nothing
    ''' <summary>
    ''' Name returned by ListOfSheetNames for the sheet that Load_to_Excel_Sheet creates.
    ''' </summary>
    Dim SheetFileName As String = Nothing
    ''' <summary>
    ''' Sheet names gathered by this form: the active sheet's name on each OK press, plus each
    ''' output sheet name.
    ''' </summary>
    Dim AryBenfordFld As New ArrayList
    ''' <summary>
    ''' Holds only output sheet names, without the source sheet names that AryBenfordFld also
    ''' records.
    ''' </summary>
    Dim AryBenfordFldDel As New ArrayList
    Public Checklistcount As Integer = 0
    ''' <summary>
    ''' Fills the pickers from shared lists. The form closes itself at once when the current table
    ''' has no date field, or has neither a numeric nor a money field, because the summary needs a
    ''' date to group by and a number to aggregate.
    ''' </summary>
    Private Sub FrmMIS_Sampling_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cleared so field names from an earlier use of the form do not carry over; buttonOK_Click
        ' refills it with the checked fields.
        GlobalVariable1.SamplingLoadFields.Clear()
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "MIS Details"
        Else
            QuickTip = "MIS Details"
        End If
        Try
            'Applying Style to main form and controls on it
            'STYLES NEED NOT BE APPLIED TO CONTROLS WHICH INHERIT FROM PARENT CONTROL
            Stylize(Me)
            If gCFDate.Count = 0 Then
                MessageBox.Show("No Date Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Me.Close()
                Return
            End If
            If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                MessageBox.Show("No numeric field available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Me.Close()
                Return
            Else
                ' Numeric fields are listed before money fields, and both go into the same
                ' checklist of fields that can be aggregated.
                lstSelFlds.Items.Clear()
                Dim I, J As Integer
                For I = 0 To gCFNum.Count - 1
                    lstSelFlds.Items.Add(gCFNum.Item(I))
                Next
                For I = 0 To gCFMoney.Count - 1
                    lstSelFlds.Items.Add(gCFMoney.Item(I))
                Next
                lstSelFlds.Focus()
                ' This only selects the first field and does not check it. The
                ' SelectedIndexChanged handler then rebuilds the grid from whatever is checked,
                ' which at this point can be nothing.
                lstSelFlds.SelectedIndex = 0
                cboMISDate.Items.Clear()
                For J = 0 To gCFDate.Count - 1
                    cboMISDate.Items.Add(gCFDate.Item(J))
                Next
            End If
            ' Selects the first date field. When this changes the selection,
            ' cboMISDate_SelectedIndexChanged loads that field's range into the week pickers.
            cboMISDate.Text = gCFDate.Item(0)
            ' Starts in all-rows mode, which greys out the range boxes through
            ' optAll_CheckedChanged.
            OptAll.Checked = True
            ' AddGroupByFieldsPre fills the group-by checklist; buttonOK_Click later passes the
            ' same list to AddGroupByFieldsPost.
            AddGroupByFieldsPre(lstGrpSelFlds)

            ' The week pickers stay hidden, but Fill_WeekDates still reads their values when the
            ' week-of-year period is chosen.
            Lbl_WeekStartingFrom.Visible = False
            Lbl_WeekEndingFrom.Visible = False
            txtWeekStartingDate.Visible = False
            txtWeekEndingDate.Visible = False

        Catch ex As Exception

        End Try
        ' Runs even if the block above failed. It selects the first sort-by item so that
        ' buttonOK_Click has a value to compare.
        Cbo_SelectFld.SelectedIndex = 0
        Try
            ' Output fields come from gCFOrderFields. buttonOK_Click later copies the checked ones
            ' into gRESelFld_ToDis.
            For J As Integer = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields(J).ToString)
            Next
            ' When this changes the box's state, it raises Chk_LstSelFldSelAll_CheckedChanged,
            ' which checks every output field by default.
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the aggregate grid from scratch on every selection change, list click or select-all
    ''' click, so any per-row choices already made in the grid are reset. Each checked field gets
    ''' one row: column 0 holds the field name, columns 1 and 2 (read as Count and Sum by
    ''' buttonOK_Click) start on, and columns 3 to 5 (Avg, Max, Min) start off.
    ''' </summary>
    Private Sub lstSelFlds_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSelFlds.SelectedIndexChanged, lstSelFlds.Click, ChkSelectAll.Click
        DataGridView1.Rows.Clear()
        Dim rwAvail As Integer = 1
        For i = 0 To lstSelFlds.Items.Count - 1
            If lstSelFlds.GetItemChecked(i) = True Then
                ' Rows.Add returns the index of the row it created, and that index is used to fill
                ' the new row's cells.
                rwAvail = DataGridView1.Rows.Add()
                DataGridView1.Rows(rwAvail).Cells(0).Value = lstSelFlds.Items(i)
                DataGridView1.Rows(rwAvail).Cells(1).Value = True
                DataGridView1.Rows(rwAvail).Cells(2).Value = True
                DataGridView1.Rows(rwAvail).Cells(3).Value = False
                DataGridView1.Rows(rwAvail).Cells(4).Value = False
                DataGridView1.Rows(rwAvail).Cells(5).Value = False
            Else
                Continue For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Switches Excel alerts and screen updating back on, because buttonOK_Click turns them off. It
    ''' then empties the list and grid before closing.
    ''' </summary>
    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        lstSelFlds.Items.Clear()
        DataGridView1.Rows.Clear()
        Me.Close()
    End Sub
    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        ' The BI edition flag is tested first, so it wins if both edition flags are set. All three
        ' help files open the same MIS topic.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, System.Windows.Forms.HelpNavigator.Topic, "MIS.html")
        ElseIf eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, System.Windows.Forms.HelpNavigator.Topic, "MIS.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, System.Windows.Forms.HelpNavigator.Topic, "MIS.html")
        End If
    End Sub
    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        ' Shows the analytical filter builder modally. Afterwards txtCondition takes whatever
        ' gSoAPAnalyticalFilter holds, so the filter text comes from that global, whatever way the
        ' dialog was closed.
        Dim DisplayAnalysis As New FrmAnaliticalFilter
        DisplayAnalysis.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        DisplayAnalysis.Dispose()
    End Sub

    ''' <summary>
    ''' In all-rows mode no sc_no clause is added to the WHERE text, so the range boxes are greyed
    ''' out.
    ''' </summary>
    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptAll.CheckedChanged
        ' Disable the condition range fields
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub

    ''' <summary>
    ''' Choosing a range resets both boxes to the full span. For example, with gCFTotalRows at 500,
    ''' From becomes 1, To becomes 500, and neither box can go above 500.
    ''' </summary>
    Private Sub optRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptRange.CheckedChanged
        ' Enable the condition range fields
        txtFrom.Enabled = True
        txtTo.Enabled = True
        ' Set the maximum value in from nummeric box and initialise with the lowest value
        txtFrom.Maximum = gCFTotalRows
        txtFrom.Text = 1
        ' Set the maximum value in To nummeric box and initialise with the Highest value
        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows
    End Sub

    ''' <summary>
    ''' Turns the form's choices into the shared query globals and runs the MIS. Order matters here.
    ''' The WHERE text is built first so that each field's overall row count and sum can be read
    ''' under the same filter. Those totals become the divisors of the percentage columns. The
    ''' chosen period branch then rebuilds the WHERE text, adds the group-by text, copies everything
    ''' into the audit-log globals, and finally runs or records the query.
    ''' </summary>
    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click
        Dim v As Integer
        Dim NewGFName As String = Nothing

        ' Alerts and screen updating stay off for the whole run. The Finally block and the lines
        ' after the Try switch them back on.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' Called before any of this run's globals are written.
        EmptyGlobalVariables()
        NewGFName = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        ' The active sheet's name is recorded on every OK press, including presses that later fail
        ' validation.
        ActiveSheet = Globals.ThisAddIn.Application.ActiveSheet.Name
        AryBenfordFld.Add(ActiveSheet)

        Try
            ' SamplingLoadFields is cleared only on load, so each press appends the names of all
            ' checked fields again.
            For v = 0 To lstSelFlds.CheckedItems.Count - 1
                SamplingLoadFields.Add(lstSelFlds.CheckedItems(v).ToString)
            Next
        Catch ex As Exception
        End Try

        ' This first WHERE text is used only for the per-field totals below. It is replaced before
        ' the period branch builds the final one.
        gReActualcond = Nothing
        If Trim(txtCondition.Text) <> Nothing Then
            gReActualcond = " WHERE " & Trim(txtCondition.Text)
        End If
        If OptRange.Checked = True Then
            ' With a range, the sc_no clause either starts the WHERE on its own or is joined by
            ' AND to the condition. Example: condition [Amount] > 100 with range 1 to 50 gives "
            ' WHERE [Amount] > 100 AND  sc_no BETWEEN 1 AND 50"; with no condition it gives "
            ' WHERE  sc_no BETWEEN 1 AND 50".
            gReActualcond = If(gReActualcond = Nothing, " WHERE ", gReActualcond & " AND ") & " sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
        End If
        ' These five strings and the two bound lists are reset on every press, so nothing from the
        ' previous run carries into the new query.
        gReFirstFld = ""
        gReSecFld = ""
        gRePeriodType = ""
        gReIncrVal = ""
        gReCondtoDisp = ""
        gLowerBound.Clear()
        gUpperBound.Clear()
        Try
            Dim Datararow As DataGridViewRow
            ' With no field checked, the dialog result is set to None so the dialog stays open.
            ' The Finally block still restores Excel's alert and screen flags.
            If lstSelFlds.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select a field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Me.DialogResult = System.Windows.Forms.DialogResult.None
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Exit Sub
            End If
            ' The date field is wrapped in brackets so that names containing spaces still work in
            ' the generated SQL.
            gReFirstFld = "[" & cboMISDate.SelectedItem & "]"
            '*******************************************************
            For Each Datararow In DataGridView1.Rows
                If Not Datararow.IsNewRow Then
                    gReSecFld = gReSecFld & "[" & Datararow.Cells(0).Value & "],"

                    ' Stripping of Columns containing spaces and % Symbol & avoiding commas
                    Dim FldnameRE As String
                    ' FldnameRE is the field name with a leading [ and ' and a trailing ] removed.
                    ' It is used only inside alias names such as Sum_ and Avg_.
                    FldnameRE = Datararow.Cells(0).Value
                    FldnameRE = FldnameRE.TrimStart("[")
                    FldnameRE = FldnameRE.TrimEnd("]")
                    FldnameRE = FldnameRE.TrimStart("'")
                    Dim FldSum As String = Nothing
                    Dim FldCount As String = Nothing
                    Dim myConnection As System.Data.OleDb.OleDbConnection = Nothing
                    Try
                        ' These totals cover the whole filtered table, not each period: SUM of
                        ' this field and COUNT(*) of rows. They serve as the 100 percent base for
                        ' the percentage columns.
                        Dim myCommand As String = "select sum([" + Datararow.Cells(0).Value + "]),count(*) from [" + tabname & "] " & gReActualcond & ""
                        ' In demo mode the query goes to the bundled Access database. Otherwise
                        ' the workbook file at s is opened through the ACE provider, with its
                        ' first row read as column names.
                        If gREeCAATDemo = True Then
                            myConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;" + "Jet OLEDB:Database Password=" + ";")
                        Else
                            myConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" + "Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                        myConnection.Open()

                        Dim myCounter As New System.Data.OleDb.OleDbCommand(myCommand, myConnection)
                        myCounter.CommandType = CommandType.Text
                        Dim myDataReader As System.Data.OleDb.OleDbDataReader
                        myDataReader = myCounter.ExecuteReader()
                        ' The aggregate query returns a single row. A DBNull sum, as when the
                        ' field holds no values, is stored as "0".
                        While (myDataReader.Read())
                            FldCount = myDataReader(1)
                            FldSum = If(IsDBNull(myDataReader(0)), "0", myDataReader(0))
                        End While
                        myDataReader.Close()
                    Catch ex As Exception
                        ' If the query fails, any value already read is kept, and a value never
                        ' read becomes the text Null.
                        FldSum = If(FldSum, "Null")
                        FldCount = If(FldCount, "Null")
                    Finally
                        ' The connection is disposed for each grid row, whether or not its query
                        ' worked.
                        If myConnection IsNot Nothing Then myConnection.Dispose()
                    End Try
                    ' When Count is ticked, two columns are added: the group count, and that count
                    ' as a percent of FldCount. Example: Amount with FldCount 200 gives
                    ' Count_Amount and ((Count(...))/200)*100 As PercentageOfCount_Amount, so a
                    ' group of 50 rows shows 25.
                    If Datararow.Cells(1).Value = True Then
                        gRePeriodType = gRePeriodType + "(Count(isnull([" & Datararow.Cells(0).Value & "]))) As [Count_" & FldnameRE & "], ((Count(isnull([" & Datararow.Cells(0).Value & "])))/" & FldCount & ")*100 As [PercentageOfCount_" & FldnameRE & "],"
                    End If
                    ' When Sum is ticked, the group sum is added and, unless the overall sum is
                    ' zero, that sum as a percent of FldSum. Example: FldSum 5000 and a group sum
                    ' of 1250 give 25. A zero total puts an empty text column in place of the
                    ' percentage, so no division by zero is written into the SQL.
                    If Datararow.Cells(2).Value = True Then
                        If FldSum = 0 Or FldSum = "0" Then
                            gRePeriodType = gRePeriodType + "(Sum([" & Datararow.Cells(0).Value & "])) As [Sum_" & FldnameRE & "],'' As [PercentageOf" & FldnameRE & "],"
                        Else
                            gRePeriodType = gRePeriodType + "(Sum([" & Datararow.Cells(0).Value & "])) As [Sum_" & FldnameRE & "],((Sum([" & Datararow.Cells(0).Value & "]))/" & FldSum & ")*100 As [PercentageOf" & FldnameRE & "],"
                        End If
                    End If
                    ' Avg, Max and Min each add one aliased column and need no overall totals.
                    If Datararow.Cells(3).Value = True Then
                        gRePeriodType = gRePeriodType + "(Avg([" & Datararow.Cells(0).Value & "])) As [Avg_" & FldnameRE & "],"
                    End If
                    If Datararow.Cells(4).Value = True Then
                        gRePeriodType = gRePeriodType + "(Max([" & Datararow.Cells(0).Value & "])) As [Max_" & FldnameRE & "],"
                    End If
                    If Datararow.Cells(5).Value = True Then
                        gRePeriodType = gRePeriodType + "(Min([" & Datararow.Cells(0).Value & "])) As [Min_" & FldnameRE & "],"
                    End If
                End If
                '*******************************************************
            Next
            ' Both lists end with a trailing comma, removed here. If no aggregate box is ticked on
            ' any row, gRePeriodType is empty, Substring receives a length of minus one and
            ' throws, and the outer Catch closes the form with the error message.
            gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)
            gRePeriodType = gRePeriodType.Substring(0, gRePeriodType.Length - 1)
            ' The range values are stored even in all-rows mode, where the disabled boxes still
            ' hold their last values.
            gReRngFrom = txtFrom.Text
            gReRngTo = txtTo.Text
            gReCondtoDisp = Trim(txtCondition.Text)
            ' From here gReActualcond holds the bare condition without WHERE. Each period branch
            ' below rebuilds it.
            gReActualcond = Trim(txtCondition.Text)

            Try
                ' If neither radio button is checked, MISAsc_Desc is not set here.
                If Rb_Ascending.Checked = True Then
                    MISAsc_Desc = "Ascending"
                ElseIf Rb_Descending.Checked = True Then
                    MISAsc_Desc = "Descending"
                End If
                ' Under Option Compare Text these matches ignore case. Any other item leaves
                ' MIS_Sort unset here, and an empty selection throws into the empty Catch.
                If Cbo_SelectFld.SelectedItem.ToString = "Count" Then
                    MIS_Sort = "Count"
                ElseIf Cbo_SelectFld.SelectedItem.ToString = "Sum" Then
                    MIS_Sort = "Sum"
                End If
            Catch ex As Exception

            End Try

            ' The period checkboxes are tested in this order: Day, day of week, Month, Quarter,
            ' Year, day of month, week of year. Only the first checked one runs. Every branch
            ' follows the same steps with its own gReIncrVal. If none is checked, no branch runs
            ' and the dialog stays open without a message.
            If Chk_Day.Checked = True Then
                gReIncrVal = "Day"
                ' Grouping by the same date field that defines the period is refused. The loop
                ' stops at the first checked group field whose name matches the date field,
                ' ignoring case.
                For index = 0 To lstGrpSelFlds.Items.Count - 1
                    If lstGrpSelFlds.GetItemChecked(index) = True Then
                        If cboMISDate.SelectedItem.ToString = lstGrpSelFlds.Items(index) Then
                            MessageBox.Show("Cannot Group By Field " & cboMISDate.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    End If
                Next
                ' Four cases rebuild the WHERE text: all rows or a range, each with or without a
                ' condition. For a range with no condition, gReCondtoDisp is left as empty text
                ' and the WHERE holds only the sc_no clause.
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
                ' AddGroupByFieldsPost sets gReGroupBy from the checked group fields. When
                ' gReGroupBy is left empty, the Group By keyword and its comma are cleared as
                ' well, so neither is supplied.
                AddGroupByFieldsPost(lstGrpSelFlds)
                If gReGroupBy = Nothing Then
                    gReGroupCmd = Nothing
                    gReComma = Nothing
                Else
                    gReGroupCmd = "Group By"
                    gReComma = ","
                End If
                ' The audit-log globals receive a copy of this run's query parts only after those
                ' parts are final, with MIS as the function name.
                EmptyAuditLogVariables()
                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgRePeriodType = gRePeriodType
                ALgReIncrVal = gReIncrVal
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgRechkFunc = "MIS"
                ALgReActualFuncName = "MIS"
                Try
                    ' A fresh list of checked output fields is built on each run.
                    gRESelFld_ToDis = New ArrayList
                    For index = 0 To Lst_SelInputFld.Items.Count - 1
                        If Lst_SelInputFld.GetItemChecked(index) = True Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(index).ToString)
                        End If
                    Next
                Catch ex As Exception
                End Try

                ' DoEvents lets pending window messages run before the form closes and the query
                ' starts.
                Application.DoEvents()
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                GFName = "MIS"
                ' The dialog closes before the query runs, but the rest of this handler still
                ' executes after Close returns.
                Me.Close()
                ' In template mode the run is only recorded through AddTo_TemplateLog and no query
                ' is shown. This branch alone also clears gReReRunStatus first.
                If eCTemp = "Yes" Then
                    gReReRunStatus = False
                    temp_GFunName = "MIS"
                    AddTo_TemplateLog(1)
                Else
                    Dim CallForm As New FrmNavigate
                    ' The progress bar starts before the results are fetched and is ended on each
                    ' exit path below.
                    STartProgressBar()
                    'show form that will display the Results
                    With CallForm
                        ' FrmResultsEarlyBinding reports success as True, and only then is
                        ' cDs.Tables(0) read. An empty table stops with a message; a failure shows
                        ' WINCER_Err_Msg.
                        If FrmResultsEarlyBinding() Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                                Exit Sub
                            End If
                        Else
                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                            EndProgressBar()
                            Exit Sub
                        End If
                        EndProgressBar()
                        ' Only a non-empty result is written to the audit log, together with its
                        ' row count.
                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                        ' useful to update screen.
                        .DataGridView1.DoubleBuffered(True)
                        ' ShowDialog blocks until the results form is closed, after which the form
                        ' is disposed.
                        .ShowDialog()
                        .Dispose()
                    End With
                End If
            ElseIf Chk_DayofWeek.Checked = True Then
                ' Follows the same steps as the Day branch, with WeekDay as the increment.
                gReIncrVal = "WeekDay"
                For index = 0 To lstGrpSelFlds.Items.Count - 1
                    If lstGrpSelFlds.GetItemChecked(index) = True Then
                        If cboMISDate.SelectedItem.ToString = lstGrpSelFlds.Items(index) Then
                            MessageBox.Show("Cannot Group By Field " & cboMISDate.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    End If
                Next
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
                AddGroupByFieldsPost(lstGrpSelFlds)
                If gReGroupBy = Nothing Then
                    gReGroupCmd = Nothing
                    gReComma = Nothing
                Else
                    gReGroupCmd = "Group By"
                    gReComma = ","
                End If
                EmptyAuditLogVariables()
                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgRePeriodType = gRePeriodType
                ALgReIncrVal = gReIncrVal
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgRechkFunc = "MIS"
                ALgReActualFuncName = "MIS"
                Try
                    gRESelFld_ToDis = New ArrayList
                    For index = 0 To Lst_SelInputFld.Items.Count - 1
                        If Lst_SelInputFld.GetItemChecked(index) = True Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(index).ToString)
                        End If
                    Next
                Catch ex As Exception

                End Try

                Application.DoEvents()
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                GFName = "MIS"
                Me.Close()
                If eCTemp = "Yes" Then
                    temp_GFunName = "MIS"
                    AddTo_TemplateLog(1)
                Else
                    Dim CallForm As New FrmNavigate
                    STartProgressBar()
                    'show form that will display the Results
                    With CallForm
                        If FrmResultsEarlyBinding() Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                                Exit Sub
                            End If
                        Else
                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                            EndProgressBar()
                            Exit Sub
                        End If
                        EndProgressBar()
                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                        'useful to update screen
                        .DataGridView1.DoubleBuffered(True)
                        .ShowDialog()
                        .Dispose()
                    End With
                End If
            ElseIf Chk_Month.Checked = True Then
                ' Follows the same steps as the Day branch, with Month as the increment.
                gReIncrVal = "Month"
                For index = 0 To lstGrpSelFlds.Items.Count - 1
                    If lstGrpSelFlds.GetItemChecked(index) = True Then
                        If cboMISDate.SelectedItem.ToString = lstGrpSelFlds.Items(index) Then
                            MessageBox.Show("Cannot Group By Field " & cboMISDate.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    End If
                Next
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
                AddGroupByFieldsPost(lstGrpSelFlds)
                If gReGroupBy = Nothing Then
                    gReGroupCmd = Nothing
                    gReComma = Nothing
                Else
                    gReGroupCmd = "Group By"
                    gReComma = ","
                End If
                EmptyAuditLogVariables()
                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgRePeriodType = gRePeriodType
                ALgReIncrVal = gReIncrVal
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgRechkFunc = "MIS"
                ALgReActualFuncName = "MIS"
                Try
                    gRESelFld_ToDis = New ArrayList
                    For index = 0 To Lst_SelInputFld.Items.Count - 1
                        If Lst_SelInputFld.GetItemChecked(index) = True Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(index).ToString)
                        End If
                    Next
                Catch ex As Exception

                End Try

                Application.DoEvents()
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                GFName = "MIS"
                Me.Close()
                If eCTemp = "Yes" Then
                    temp_GFunName = "MIS"
                    AddTo_TemplateLog(1)
                Else
                    Dim CallForm As New FrmNavigate
                    STartProgressBar()
                    'show form that will display the Results
                    With CallForm
                        If FrmResultsEarlyBinding() Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                                Exit Sub
                            End If
                        Else
                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                            EndProgressBar()
                            Exit Sub
                        End If
                        EndProgressBar()
                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                        'useful to update screen
                        .DataGridView1.DoubleBuffered(True)
                        .ShowDialog()
                        .Dispose()
                    End With
                End If
            ElseIf Chk_Quarter.Checked = True Then
                ' Follows the same steps as the Day branch, with Quarter as the increment.
                gReIncrVal = "Quarter"
                For index = 0 To lstGrpSelFlds.Items.Count - 1
                    If lstGrpSelFlds.GetItemChecked(index) = True Then
                        If cboMISDate.SelectedItem.ToString = lstGrpSelFlds.Items(index) Then
                            MessageBox.Show("Cannot Group By Field " & cboMISDate.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    End If
                Next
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
                AddGroupByFieldsPost(lstGrpSelFlds)
                If gReGroupBy = Nothing Then
                    gReGroupCmd = Nothing
                    gReComma = Nothing
                Else
                    gReGroupCmd = "Group By"
                    gReComma = ","
                End If
                EmptyAuditLogVariables()
                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgRePeriodType = gRePeriodType
                ALgReIncrVal = gReIncrVal
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgRechkFunc = "MIS"
                ALgReActualFuncName = "MIS"
                Try
                    gRESelFld_ToDis = New ArrayList
                    For index = 0 To Lst_SelInputFld.Items.Count - 1
                        If Lst_SelInputFld.GetItemChecked(index) = True Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(index).ToString)
                        End If
                    Next
                Catch ex As Exception
                End Try
                Application.DoEvents()
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                GFName = "MIS"
                Me.Close()
                If eCTemp = "Yes" Then
                    temp_GFunName = "MIS"
                    AddTo_TemplateLog(1)
                Else
                    Dim CallForm As New FrmNavigate
                    STartProgressBar()
                    'show form that will display the Results
                    With CallForm
                        If FrmResultsEarlyBinding() Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                                Exit Sub
                            End If
                        Else
                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                            EndProgressBar()
                            Exit Sub
                        End If
                        EndProgressBar()
                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                        'useful to update screen
                        .DataGridView1.DoubleBuffered(True)
                        .ShowDialog()
                        .Dispose()
                    End With
                End If
            ElseIf Chk_Year.Checked = True Then
                ' Follows the same steps as the Day branch, with Year as the increment.
                gReIncrVal = "Year"
                For index = 0 To lstGrpSelFlds.Items.Count - 1
                    If lstGrpSelFlds.GetItemChecked(index) = True Then
                        If cboMISDate.SelectedItem.ToString = lstGrpSelFlds.Items(index) Then
                            MessageBox.Show("Cannot Group By Field " & cboMISDate.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    End If
                Next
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
                AddGroupByFieldsPost(lstGrpSelFlds)
                If gReGroupBy = Nothing Then
                    gReGroupCmd = Nothing
                    gReComma = Nothing
                Else
                    gReGroupCmd = "Group By"
                    gReComma = ","
                End If
                EmptyAuditLogVariables()
                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgRePeriodType = gRePeriodType
                ALgReIncrVal = gReIncrVal
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgRechkFunc = "MIS"
                ALgReActualFuncName = "MIS"
                Try
                    gRESelFld_ToDis = New ArrayList
                    For index = 0 To Lst_SelInputFld.Items.Count - 1
                        If Lst_SelInputFld.GetItemChecked(index) = True Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(index).ToString)
                        End If
                    Next
                Catch ex As Exception

                End Try
                Application.DoEvents()
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                GFName = "MIS"
                Me.Close()
                If eCTemp = "Yes" Then
                    temp_GFunName = "MIS"
                    AddTo_TemplateLog(1)
                Else
                    Dim CallForm As New FrmNavigate
                    STartProgressBar()
                    'show form that will display the Results
                    With CallForm
                        If FrmResultsEarlyBinding() Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                                Exit Sub
                            End If
                        Else
                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                            EndProgressBar()
                            Exit Sub
                        End If
                        EndProgressBar()
                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                        ' useful to update screen.
                        .DataGridView1.DoubleBuffered(True)
                        .ShowDialog()
                        .Dispose()
                    End With
                End If
            ElseIf Chk_DayOfMonth.Checked = True Then
                ' The day-of-month checkbox sets the increment key DayOfYear, which is the key
                ' Load_to_Excel_Sheet tests when aligning columns.
                gReIncrVal = "DayOfYear"
                For index = 0 To lstGrpSelFlds.Items.Count - 1
                    If lstGrpSelFlds.GetItemChecked(index) = True Then
                        If cboMISDate.SelectedItem.ToString = lstGrpSelFlds.Items(index) Then
                            MessageBox.Show("Cannot Group By Field " & cboMISDate.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    End If
                Next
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
                AddGroupByFieldsPost(lstGrpSelFlds)
                If gReGroupBy = Nothing Then
                    gReGroupCmd = Nothing
                    gReComma = Nothing
                Else
                    gReGroupCmd = "Group By"
                    gReComma = ","
                End If
                EmptyAuditLogVariables()
                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgRePeriodType = gRePeriodType
                ALgReIncrVal = gReIncrVal
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgRechkFunc = "MIS"
                ALgReActualFuncName = "MIS"
                Try
                    gRESelFld_ToDis = New ArrayList
                    For index = 0 To Lst_SelInputFld.Items.Count - 1
                        If Lst_SelInputFld.GetItemChecked(index) = True Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(index).ToString)
                        End If
                    Next
                Catch ex As Exception

                End Try

                Application.DoEvents()
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                GFName = "MIS"
                Me.Close()
                If eCTemp = "Yes" Then
                    temp_GFunName = "MIS"
                    AddTo_TemplateLog(1)
                Else
                    Dim CallForm As New FrmNavigate
                    STartProgressBar()
                    'show form that will display the Results
                    With CallForm
                        If FrmResultsEarlyBinding() Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                                Exit Sub
                            End If
                        Else
                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                            EndProgressBar()
                            Exit Sub
                        End If
                        EndProgressBar()
                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                        ' useful to update screen.
                        .DataGridView1.DoubleBuffered(True)
                        .ShowDialog()
                        .Dispose()
                    End With
                End If
            ElseIf Chk_WeekOfYear.Checked = True Then
                ' Week of year also needs explicit week bounds. Fill_WeekDates fills dgIntervals
                ' with week ranges between the two week pickers, and those rows become gLowerBound
                ' and gUpperBound.
                gReIncrVal = "WeekOfYear"
                Call Fill_WeekDates()
                ' Rowcount includes the new-entry row that Fill_WeekDates enables, so the copy
                ' stops at Rowcount - 2.
                Dim Rowcount As Integer = dgIntervals.Rows.Count
                ' Both lists were cleared earlier in this handler, so on each press they are
                ' refilled from the grid.
                If gLowerBound.Count = 0 And gUpperBound.Count = 0 Then
                    With dgIntervals
                        For RwIndex As Integer = 0 To Rowcount - 2
                            gLowerBound.Add(.Rows(RwIndex).Cells(0).Value.ToString)
                            gUpperBound.Add(.Rows(RwIndex).Cells(1).Value.ToString)
                        Next


                    End With
                End If
                gmin = Nothing
                gmax = Nothing

                ' gmin and gmax span all the weeks: the first row's start and the last row's end.
                ' If the grid has no week rows, reading gLowerBound(0) throws and the outer Catch
                ' closes the form.
                gmin = gLowerBound(0)
                gmax = gUpperBound(gUpperBound.Count - 1)

                For index = 0 To lstGrpSelFlds.Items.Count - 1

                    If lstGrpSelFlds.GetItemChecked(index) = True Then
                        If cboMISDate.SelectedItem.ToString = lstGrpSelFlds.Items(index) Then
                            MessageBox.Show("Cannot Group By Field " & cboMISDate.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    End If
                Next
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
                AddGroupByFieldsPost(lstGrpSelFlds)
                If gReGroupBy = Nothing Then
                    gReGroupCmd = Nothing
                    gReComma = Nothing
                Else
                    gReGroupCmd = "Group By"
                    gReComma = ","
                End If
                EmptyAuditLogVariables()
                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgRePeriodType = gRePeriodType
                ALgReIncrVal = gReIncrVal
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgRechkFunc = "MIS"
                ALgReActualFuncName = "MIS"
                Try
                    gRESelFld_ToDis = New ArrayList
                    For index = 0 To Lst_SelInputFld.Items.Count - 1
                        If Lst_SelInputFld.GetItemChecked(index) = True Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(index).ToString)
                        End If
                    Next
                Catch ex As Exception
                End Try
                Application.DoEvents()
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                GFName = "MIS"
                Me.Close()
                If eCTemp = "Yes" Then
                    temp_GFunName = "MIS"
                    AddTo_TemplateLog(1)
                Else
                    Dim CallForm As New FrmNavigate
                    STartProgressBar()
                    'show form that will display the Results
                    With CallForm
                        If FrmResultsEarlyBinding() Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                                Exit Sub
                            End If
                        Else
                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                            EndProgressBar()
                            Exit Sub
                        End If
                        EndProgressBar()
                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                        ' useful to update screen.
                        .DataGridView1.DoubleBuffered(True)
                        .ShowDialog()
                        .Dispose()
                    End With
                End If
            End If

        Catch ex As Exception
            ' Any failure in the handler closes the form, ends the progress bar in case it was
            ' started, resets the cursor and shows WINCER_Err_Msg.
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            EndProgressBar()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            Exit Sub
        Finally
            ' Finally runs on every way out of the Try, including each Exit Sub above, so Excel's
            ' alerts and screen updating are switched back on.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
        ' Reached only when the Try finishes without hitting an Exit Sub.
        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    ''' <summary>
    ''' Checks or unchecks every field. ChkSelectAll.Click is also wired to
    ''' lstSelFlds_SelectedIndexChanged, which rebuilds the grid from the new checks.
    ''' </summary>
    Private Sub ChkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkSelectAll.CheckedChanged

        If ChkSelectAll.Checked Then
            SelectAll(lstSelFlds)
        Else
            UnSelectAll(lstSelFlds)
        End If
    End Sub

    Private Sub ChkSelectAll1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Performs the same toggle for the output-field checklist.
    ''' </summary>
    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub

    ''' <summary>
    ''' Reads the earliest and latest values of the chosen date field across the whole table. It
    ''' makes them both the default values and the limits of the two week pickers.
    ''' </summary>
    Private Sub cboMISDate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMISDate.SelectedIndexChanged
        Try
            Dim minValue As Object = Nothing
            Dim maxValue As Object = Nothing
            ' sender is the date combo box; its text is the field name, bracketed for the SQL.
            Dim myCommand As String = "select min([" & sender.text & "]),max([" & sender.text & "]) from [" & tabname & "]"
            Dim myConnection As System.Data.OleDb.OleDbConnection
            If gREeCAATDemo = True Then
                myConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;" + "Jet OLEDB:Database Password=" + ";")
            Else
                myConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" + "Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            myConnection.Open()

            Dim myCounter As New System.Data.OleDb.OleDbCommand(myCommand, myConnection)
            myCounter.CommandType = CommandType.Text
            Dim myDataReader As System.Data.OleDb.OleDbDataReader
            myDataReader = myCounter.ExecuteReader()
            ' The minimum and maximum come back as a single row.
            While (myDataReader.Read())
                minValue = myDataReader(0)
                maxValue = myDataReader(1)

            End While
            myDataReader.Close()
            myCounter.Cancel()
            myConnection.Close()

            ' The limits are first widened to the full picker range so that the new values and
            ' limits can be set whatever the old limits were. Setting a value, or a MinDate,
            ' outside the current limits would otherwise throw.
            txtWeekStartingDate.MinDate = DateTimePicker.MinimumDateTime
            txtWeekStartingDate.MaxDate = DateTimePicker.MaximumDateTime
            txtWeekEndingDate.MinDate = DateTimePicker.MinimumDateTime
            txtWeekEndingDate.MaxDate = DateTimePicker.MaximumDateTime
            ' The start picker defaults to the earliest date and the end picker to the latest.
            ' Both are then bounded to that span, with MaxDate set before MinDate. A failure, such
            ' as an empty column returning DBNull, stops at the failing step because the Catch is
            ' empty.
            txtWeekStartingDate.Text = minValue
            txtWeekEndingDate.Text = maxValue
            txtWeekStartingDate.MaxDate = maxValue
            txtWeekStartingDate.MinDate = minValue
            txtWeekEndingDate.MaxDate = maxValue
            txtWeekEndingDate.MinDate = minValue

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Splits the span between the two week pickers into consecutive week rows in dgIntervals.
    ''' Column 0 holds the start date and column 1 the end date, both as dd MMMM yyyy text. The
    ''' first week ends six days after the start, each later week adds seven days, and the last end
    ''' is cut back to the end picker. Example: start day S and end S+19 give S to S+6, S+7 to S+13
    ''' and S+14 to S+20; the loop stops because S+20 is past the end, and the last end becomes
    ''' S+19.
    ''' </summary>
    Private Sub Fill_WeekDates()
        Dim intervalUnit As DateInterval
        Dim FromDate As Date
        Dim ToDate As Date
        Dim RowCount As Integer
        Try
            ' The new-entry row is enabled here, which is why buttonOK_Click skips the grid's last
            ' row when copying bounds.
            dgIntervals.AllowUserToAddRows = True
            intervalUnit = DateInterval.Day
            dgIntervals.Rows.Clear()

            Dim rwAvail As Integer

            FromDate = txtWeekStartingDate.Value
            ToDate = txtWeekStartingDate.Value
            Dim WeekEndingDate As Date
            WeekEndingDate = txtWeekEndingDate.Value

            ' ToDate starts at the start day and is tested before each row is added, so at least
            ' one row is added whenever the start is not after the end.
            Do Until ToDate > WeekEndingDate
                rwAvail = dgIntervals.Rows.Add
                RowCount = rwAvail
                If RowCount = 0 Then
                    ToDate = DateAdd(DateInterval.Day, 6, ToDate)
                Else
                    ToDate = DateAdd(DateInterval.Day, 7, ToDate)
                End If
                If RowCount = 0 Then
                    dgIntervals.Rows(RowCount).Cells(0).Value = FromDate.ToString("dd MMMM yyyy")
                Else
                    ' Each later week starts the day after the previous row's end, which is parsed
                    ' back from that row's text.
                    Dim prevToDate As Object = dgIntervals.Rows(RowCount - 1).Cells(1).Value
                    Dim CheckFromdate As Date = DateAdd(intervalUnit, 1, prevToDate)
                    dgIntervals.Rows(RowCount).Cells(0).Value = CheckFromdate.ToString("dd MMMM yyyy")
                End If
                dgIntervals.Rows(RowCount).Cells(1).Value = ToDate.ToString("dd MMMM yyyy")
            Loop

            ' After the loop, the last row's end is replaced by the end picker's date, clipping
            ' the final partial week.
            dgIntervals.Rows(RowCount).Cells(1).Value = WeekEndingDate.ToString("dd MMMM yyyy")


        Catch ex As Exception

            ' Errors are shown, and the grid keeps whatever rows were built before the failure.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub

        End Try


    End Sub

    ''' <summary>
    ''' Writes cDs.Tables(0) to a new worksheet placed after the active one and formats it according
    ''' to the period in gReIncrVal. The data passes through a FrmNavigate grid that is never shown.
    ''' Values are written cell by cell, and then the same block is pasted over them from the
    ''' clipboard.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet()
        Dim Frmms As New FrmNavigate
        Dim Showfrm As FrmNavigate = Frmms
        ' Only a non-empty table is bound. An unbound grid has no rows, so the message below
        ' covers that case too.
        If cDs.Tables(0).Rows.Count <> 0 Then
            Frmms.DataGridView1.DataSource = cDs.Tables(0)
        End If
        If Frmms.DataGridView1.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If
        Dim newshtable As Object
        ' Worksheets.Add with only the After argument set places the new sheet after the active
        ' one and makes it active, so the later ActiveSheet calls target the new sheet.
        newshtable = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(System.Reflection.Missing.Value, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name), System.Reflection.Missing.Value, System.Reflection.Missing.Value)

        ' ListOfSheetNames receives MIS_ plus the increment, for example MIS_Month. Its result
        ' names the sheet and is recorded in both name lists. If this fails, the sheet keeps
        ' Excel's default name and nothing is recorded.
        Dim sheetName = "MIS_" + gReIncrVal
        Try
            SheetFileName = ListOfSheetNames(sheetName)
            Globals.ThisAddIn.Application.ActiveSheet.Name = SheetFileName
            AryBenfordFld.Add(SheetFileName)
            AryBenfordFldDel.Add(SheetFileName)
        Catch ex As Exception

        End Try
        ' Row 1 holds the column names. Data starts in row 2, with one sheet column per table
        ' column.
        For k = 0 To cDs.Tables(0).Columns.Count - 1
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, k + 1) = cDs.Tables(0).Columns.Item(k).ToString
        Next

        For i As Integer = 0 To Frmms.DataGridView1.Rows.Count - 1

            Try
                Dim s As String = Nothing
                For k = 0 To Frmms.DataGridView1.Columns.Count - 1
                    Try
                        s = Frmms.DataGridView1.Rows(i).Cells(k).Value.ToString
                        ' Values containing a period go through CDec first. If that conversion, or
                        ' ToString on a null cell, throws, the raw cell value is written instead.
                        If s.Contains(".") Then

                            Try
                                Dim sp As String = CDec(s)
                                Frmms.DataGridView1.Rows(i).Cells(k).Value = String.Format("{0:n}", sp)
                                Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, k + 1) = Frmms.DataGridView1.Rows(i).Cells(k).Value
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, k + 1) = Frmms.DataGridView1.Rows(i).Cells(k).Value
                            End Try
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, k + 1) = Frmms.DataGridView1.Rows(i).Cells(k).Value
                        End If
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ActiveSheet.cells(i + 2, k + 1) = Frmms.DataGridView1.Rows(i).Cells(k).Value
                    End Try

                Next
            Catch ex As Exception

            End Try
        Next
        With Globals.ThisAddIn.Application.ActiveSheet
            .Range("A1", Type.Missing).EntireRow.Font.Bold = True
            ' Headers are left out of the copy because row 1 already holds them.
            Frmms.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            Frmms.DataGridView1.SelectAll()
            Dim dataObject2 As DataObject = Frmms.DataGridView1.GetClipboardContent()
            If Not dataObject2 Is Nothing Then
                Dim Saved_MasterData_S As String
                ' Only the Unicode text form is put back on the clipboard for the paste.
                Saved_MasterData_S = TryCast(dataObject2.GetData(DataFormats.UnicodeText), String)
                Clipboard.SetText(Saved_MasterData_S, TextDataFormat.UnicodeText)
            End If

            ' The paste target runs from A2 to the last column's letter, as returned by
            ' ConvertToLetter, and the row count plus one. If ConvertToLetter returns E for five
            ' columns and there are 12 rows, the range is A2:E13.
            .Range("A2:" + ConvertToLetter(Frmms.DataGridView1.ColumnCount) + CStr(Frmms.DataGridView1.RowCount + 1), Type.Missing).Select()
            .Paste()
            Clipboard.Clear()

        End With

        ' The new sheet's name is added to temp_sheetnames, and the COM reference returned by
        ' Worksheets.Add is released.
        temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
        releaseObject1(newshtable)

        ' Sets tab colour index 33, autofits the columns, and aligns the whole used range top-left
        ' before the period-specific overrides below.
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
        Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
        Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
        ' Selecting row 2 before setting FreezePanes freezes the header row.
        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()


        ' Right-aligned column spans depend on the period. The leading label column stays left
        ' where the branch says so; for Quarter, columns A and C both stay left.
        If gReIncrVal = "Day" Then
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:O").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight

        ElseIf gReIncrVal = "Month" Then
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("B:P").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight

        ElseIf gReIncrVal = "Quarter" Then
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("C").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("B").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight
            Globals.ThisAddIn.Application.ActiveSheet.Columns("D:Q").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight

        ElseIf gReIncrVal = "Year" Then
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:O").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight

        ElseIf gReIncrVal = "WeekDay" Then
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("B:O").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight

        ElseIf gReIncrVal = "DayOfYear" Then
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A:O").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight

        ElseIf gReIncrVal = "WeekOfYear" Then
            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
            Globals.ThisAddIn.Application.ActiveSheet.Columns("B:Q").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight


        End If


        ' Columns whose header contains Perc get the Comma style. Only header cells in columns 1
        ' to 50 are checked, from right to left. Contains is case-sensitive, unlike the =
        ' comparisons under Option Compare Text. An empty header makes Contains throw into the
        ' inner Catch, and that column is skipped.
        Try
            Globals.ThisAddIn.Application.ActiveSheet.Cells.Select()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Dim s As String = Nothing
            Dim i As Integer
            For j As Integer = 50 To 1 Step -1
                i = j
                s = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value
                Try
                    If s.Contains("Perc") Then
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Select()
                        ' The header cell's address, passed through REMOVEALPHA, names the column
                        ' handed to Columns.
                        Dim str = Globals.ThisAddIn.Application.Selection.Address
                        str = REMOVEALPHA(str)
                        Globals.ThisAddIn.Application.ActiveSheet.Columns("" & str & "").EntireColumn.Select()
                        Globals.ThisAddIn.Application.Selection.Style = "Comma"
                    End If
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try

        ' The header row is centred and made bold after the data formatting, overriding the
        ' earlier alignment for that row.
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).Entirerow.font.bold = True
        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Globals.ThisAddIn.Application.Cells(1, 1).Select()
        ' This dialog and the hidden grid form are closed and disposed once the sheet is done.
        Me.Close()
        Showfrm.Hide()
        Showfrm.Dispose()
        Frmms = Nothing
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Releases the COM object behind a worksheet reference and forces a garbage collection whether
    ''' or not the release succeeded. Setting obj to Nothing changes only this ByVal parameter, not
    ''' the caller's variable.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Using disposes the tip form as soon as its modal dialog closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using Frm As New Frm_TipOftheDay
            Frm.ShowDialog()
        End Using

    End Sub


End Class
