' Builds the aggregate and grouping pieces of a numeric stratification report into shared global
' variables, then runs or logs that report from Excel. Option Compare Text makes every string
' comparison here case-insensitive, including the "True" status flags and the combo box checks.
' The OK handler checks the interval grid, builds a select list from the rows of DataGridView1,
' copies the pieces into audit-log globals and closes the form. It then either records a template
' entry or fills results, loads them into a sheet and builds a pivot. Choosing a field reads its
' minimum and maximum to seed the range boxes, and the radio buttons switch the interval grid
' between auto-fill and free entry.
Option Compare Text

Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class FrmStatifyNumeric
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Produces no return value; its output is the set of gRe and ALgRe globals plus the sheet or
    ''' template entry that the helpers called near the end create from them.
    ''' </summary>
    Private Sub buttonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOk.Click
        ' When this flag is set, the other function handles the whole request and none of the
        ' globals below are reset or filled.
        If eLambda_Status = "True" Then
            eLambda_3DStratifyNumeric_Function()
        Else

            'To avoid deleted Records
            Try
                ' When editing a saved template, the row is flagged as modified and the selected
                ' saved row is deleted first; any error there is ignored so the report still runs.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Call Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception
            End Try

            ' Alerts and screen redraws stay off while results are written. They are turned back
            ' on at every exit.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False

            'CLear global variables and Report global variables
            EmptyGlobalVariables()

            Dim SheetName As String = Nothing
            SheetName = Globals.ThisAddIn.Application.ActiveWorkbook.Name

            ' These are reset because later code appends to gReSecFld and gRePeriodType; without
            ' the reset, a second OK would append to the previous run's text.
            gReActualcond = Nothing
            gReFirstFld = ""
            gReSecFld = ""
            gRePeriodType = ""
            gReIncrVal = ""
            gReCondtoDisp = ""

            gLowerBound.Clear()
            gUpperBound.Clear()

            Dim numrows As Integer = dgIntervals.Rows.Count

            If gLowerBound.Count = 0 And gUpperBound.Count = 0 Then
                With dgIntervals
                    ' The loop stops at Count - 2, so the grid's last row is never read; in
                    ' free-interval mode that row is the blank new-entry row. With three filled
                    ' rows plus the new row, Count is 4 and i runs from 0 to 2.
                    For i As Integer = 0 To numrows - 2
                        ' The first non-numeric cell, lower or upper, ends the handler with only
                        ' the bounds read so far in the lists, after restoring alerts and redraws,
                        ' because this exit comes before the Try and its Finally.
                        If IsNumeric(.Rows(i).Cells(0).Value) Then
                            gLowerBound.Add(.Rows(i).Cells(0).Value)
                        Else
                            'MessageBox Message: to show the Native Query User only with numeric values can be entered by the User
                            tabCtrlNumericStrat.SelectedIndex = 0 'When User enters wrong Numeric value, the tabpage will come to Original Rangeset Creation
                            MessageBox.Show("Please enter numeric values for stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) 'To give information to the User 'Don't Touch
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Exit Sub
                        End If
                        If IsNumeric(.Rows(i).Cells(1).Value) Then
                            gUpperBound.Add(.Rows(i).Cells(1).Value)
                        Else
                            'MessageBox Message: to show the Native Query User only with numeric values can be entered by the User
                            tabCtrlNumericStrat.SelectedIndex = 0 'When User enters wrong Numeric value, the tabpage will come to Original Rangeset Creation
                            MessageBox.Show("Please enter numeric values for stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) 'To give information to the User 'Don't Touch
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Exit Sub
                        End If
                    Next
                End With
            End If
            Try
                gReFirstFld = "[" & Cbo_DateFld.SelectedItem & "]"
                Dim UserRow As DataGridViewRow
                ' Each filled row names one field. It adds that field to gReSecFld and adds
                ' aggregate columns to gRePeriodType from the ticked cells: 1 count, 2 sum, 3
                ' percentage, 4 average, 5 minimum, 6 maximum.
                For Each UserRow In DataGridView1.Rows
                    If UserRow.IsNewRow = False Then
                        gReSecFld += "[" & UserRow.Cells(0).Value & "],"
                        Dim str1 As String

                        str1 = UserRow.Cells(0).Value
                        ' The outer bracket and a leading quote are removed so the bare name can
                        ' go inside alias names; "[Amt]" becomes "Amt", giving aliases such as
                        ' [Sum_Amt].
                        str1 = str1.TrimStart("[")
                        str1 = str1.TrimEnd("]")
                        str1 = str1.TrimStart("'")
                        Dim strAgeSum As String = Nothing
                        Dim strAgeCount As String = Nothing
                        Try
                            Dim aggcmd As Object
                            ' Reads the table-wide total and row count for this field, which serve
                            ' as divisors in the percentage columns; gReActualcond is Nothing
                            ' here, so no condition text is added.
                            aggcmd = "select sum([" + UserRow.Cells(0).Value + "]),count(*) from [" + tabname + "] " & gReActualcond & ""
                            Dim otcdn As OleDbConnection
                            ' Demo mode reads a fixed Access database file; otherwise the workbook
                            ' at path s is opened through the ACE provider, with its first row as
                            ' column headers.
                            If (gREeCAATDemo = True) Then
                                otcdn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                            Else
                                otcdn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                            End If
                            otcdn.Open()
                            Dim otcmd As OleDbCommand = New OleDbCommand(aggcmd, otcdn)
                            otcmd.CommandType = CommandType.Text
                            Dim otreader As OleDbDataReader = otcmd.ExecuteReader()
                            ' The aggregate query returns a single row, so one pass fills both
                            ' values.
                            While otreader.Read
                                strAgeSum = otreader(0)
                                strAgeCount = otreader(1)
                            End While
                            otreader.Close()
                            otcdn.Close()
                            Try
                                ' A zero total would become a divide-by-zero in the percentage
                                ' expression, so 1 is used instead; errors in this comparison,
                                ' such as a sum that cannot be compared with 0, are ignored and
                                ' keep the value.
                                If strAgeSum = 0 Or strAgeSum = "0" Then 'Sum calculation is not possible for 'n' columns 
                                    strAgeSum = "1"
                                End If
                            Catch ex As Exception
                            End Try
                        Catch ex As Exception
                            ' A failed or null total leaves the divisor as Null, so the percentage column is empty.
                            If strAgeSum Is Nothing Then strAgeSum = "Null"
                            If strAgeCount Is Nothing Then strAgeCount = "Null"
                        End Try

                        ' The percentage tick only adds a column beside a ticked count or sum.
                        ' isnull yields a true/false value, so the Count counts every row in the
                        ' group; a group of 30 rows out of 120 gives 30*100/120 = 25.
                        If (UserRow.Cells(1).Value = True And UserRow.Cells(3).Value = True) Then
                            gRePeriodType = gRePeriodType & "(Count(isnull([" & UserRow.Cells(0).Value & "]))) As [Count_" & str1 & "], ((Count(isnull([" & UserRow.Cells(0).Value & "])))*100)/" & strAgeCount & " As [PercentageOfCount_" & str1 & "],"
                        ElseIf (UserRow.Cells(1).Value = True) Then
                            gRePeriodType = gRePeriodType & "(Count(isnull([" & UserRow.Cells(0).Value & "]))) As [Count_" & str1 & "],"
                        End If
                        If (UserRow.Cells(2).Value = True And UserRow.Cells(3).Value = True) Then
                            ' The sum percentage uses the table total read above; a group summing
                            ' to 500 out of a total of 2000 gives 500*100/2000 = 25.
                            gRePeriodType = gRePeriodType & "(Sum([" & UserRow.Cells(0).Value & "])) As [Sum_" & str1 & "],((Sum([" & UserRow.Cells(0).Value & "]))*100)/" & strAgeSum & " As [PercentageOf" & str1 & "],"
                        ElseIf (UserRow.Cells(2).Value = True) Then
                            gRePeriodType = gRePeriodType & "(Sum([" & UserRow.Cells(0).Value & "])) As [Sum_" & str1 & "],"
                        End If
                        If (UserRow.Cells(4).Value = True) Then
                            gRePeriodType = gRePeriodType & "(Avg([" & UserRow.Cells(0).Value & "])) As [Avg_" & str1 & "],"
                        End If
                        If (UserRow.Cells(5).Value = True) Then
                            gRePeriodType = gRePeriodType & "(Min([" & UserRow.Cells(0).Value & "])) As [Min_" & str1 & "],"
                        End If
                        If (UserRow.Cells(6).Value = True) Then
                            gRePeriodType = gRePeriodType & "(Max([" & UserRow.Cells(0).Value & "])) As [Max_" & str1 & "],"
                        End If
                    End If
                Next

                ' Drops the trailing comma from each list. If no row added an aggregate, the
                ' string is empty, Substring gets length -1 and throws, and the outer Catch shows
                ' the error message.
                gRePeriodType = gRePeriodType.Substring(0, (gRePeriodType.Length - 1))
                gReSecFld = gReSecFld.Substring(0, (gReSecFld.Length - 1))

                ' Grouping on the chosen date field itself is refused. Exit Sub here leaves the
                ' form open, and the Finally block still restores alerts and redraws.
                For j As Integer = 0 To (lstGrpSelFlds.Items.Count - 1)
                    If lstGrpSelFlds.GetItemChecked(j) = True Then
                        If Cbo_DateFld.SelectedItem.ToString = lstGrpSelFlds.Items(j) Then
                            MessageBox.Show("Cannot Group By Field " & Cbo_DateFld.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    End If
                Next
                AddGroupByFieldsPost(lstGrpSelFlds)
                ' For a string, = Nothing also matches "", so an empty group list counts as no
                ' grouping and clears both the keyword and the separator.
                If gReGroupBy = Nothing Then
                    gReGroupCmd = Nothing
                    gReComma = Nothing
                Else
                    gReGroupCmd = "Group By"
                    gReComma = ","
                End If
                ' The audit-log copies are taken after all report pieces are final; gReRngFrom and
                ' gReRngTo are not set in this handler, so they carry whatever values they already
                ' hold.
                EmptyAuditLogVariables()
                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgRePeriodType = gRePeriodType
                ALgReIncrVal = gReIncrVal
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgRechkFunc = "3D_NumericStratify"
                ALgReActualFuncName = "3D_NumericStratify"
                ' Lets pending window messages run before the form closes.
                System.Windows.Forms.Application.DoEvents()

                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                GFName = "3D_NumericStratify"
                ' Closing the form does not end this method, so the code below still runs with the
                ' globals already filled.
                Me.Close()

                ' Template mode only logs the function name; otherwise FrmResultsEarlyBinding must
                ' succeed and return rows before the sheet load, EmpCol and the pivot step run in
                ' that order.
                If eCTemp = "Yes" Then
                    temp_GFunName = "3D_NumericStratify"
                    AddTo_TemplateLog(1)
                Else
                    Dim FrmRes As New FrmNavigate

                    STartProgressBar()

                    With FrmRes
                        If FrmResultsEarlyBinding() = True Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ' Leaving here skips the workbook save; Finally still restores
                                ' alerts and redraws.
                                Exit Sub
                            Else
                                Call Load_to_Excel_Sheet()
                                EmpCol()
                                PivotTableMacro()
                            End If
                        Else
                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Call EndProgressBar()
                            Exit Sub
                        End If
                        EndProgressBar()
                    End With
                End If
                ' Reached only after a template log entry or a completed sheet load and pivot.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Catch ex As Exception
                ' Any failure in the building or loading steps closes the form, stops the progress
                ' bar and shows the shared error text.
                Me.Close()
                EndProgressBar()
                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub
            Finally
                ' Runs on every exit from the Try, including the Exit Sub calls inside it and in
                ' the Catch.
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            End Try
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End If
    End Sub

    Private Sub buttonClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonClear.Click
        dgIntervals.Rows.Clear()
    End Sub

    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        ' Clearing the flag keeps a cancelled template edit from being treated as modified; alerts
        ' and redraws are restored in case an earlier step left them off.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()

        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Auto-fill mode: the grid is read-only with no new-entry row, and rows are cleared so
    ''' intervals typed in free mode do not stay in the grid.
    ''' </summary>
    Private Sub radioAutoFill_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioAutoFill.CheckedChanged
        If radioAutoFill.Checked = True Then
            buttonFill.Enabled = True
            dgIntervals.AllowUserToAddRows = False
            dgIntervals.AllowUserToOrderColumns = False
            txtResultIncrementValue.Enabled = True
            txtResultMaxValue.Enabled = True
            txtResultMinValue.Enabled = True
            dgIntervals.Rows.Clear()
            dgIntervals.ReadOnly = True
            Label4.Text = "STEP 3:"
        End If

    End Sub

    ''' <summary>
    ''' Free-interval mode: the grid becomes editable with a new-entry row, which the OK loop skips,
    ''' and the auto-fill range boxes and Fill button are disabled.
    ''' </summary>
    Private Sub radioFreeInterval_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioFreeInterval.Click
        If radioFreeInterval.Checked = True Then
            dgIntervals.Rows.Clear()
            buttonFill.Enabled = False
            dgIntervals.EditMode = DataGridViewEditMode.EditOnKeystroke
            dgIntervals.AllowUserToAddRows = True
            dgIntervals.AllowUserToOrderColumns = True
            txtResultIncrementValue.Enabled = False
            txtResultMaxValue.Enabled = False
            txtResultMinValue.Enabled = False
            dgIntervals.ReadOnly = False
            Label4.Text = "(CUSTOMIZE)"
        End If
    End Sub

    ''' <summary>
    ''' Suppressing keys means the value can only come from the list, not from typing.
    ''' </summary>
    Private Sub cboFieldToStratify_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboFieldToStratify.KeyDown
        e.SuppressKeyPress = True
    End Sub

    Private Sub cboFieldToTotal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        e.SuppressKeyPress = True
    End Sub
    ''' <summary>
    ''' The min and max boxes accept no typing; their values come from the field-selection query.
    ''' </summary>
    Private Sub txtResultMinValue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtResultMinValue.KeyDown
        e.SuppressKeyPress = True
    End Sub

    Private Sub txtResultMaxValue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtResultMaxValue.KeyDown
        e.SuppressKeyPress = True
    End Sub

    ''' <summary>
    ''' Non-numeric text is wiped, so "5a" becomes empty.
    ''' </summary>
    Private Sub txtResultIncrementValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtResultIncrementValue.TextChanged
        If IsNumeric(txtResultIncrementValue.Text) Then
        Else
            txtResultIncrementValue.Text = ""
        End If
    End Sub

    Private Sub buttonNumStratHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonNumStratHelp.Click
        ' The BI flag is checked first, so when both mode flags are set the BI help file and topic
        ' are used.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "StratifyNumeric3DReport.html")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "StratifyNumeric3DReports.html")
        End If
    End Sub

    Private Sub dgIntervals_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgIntervals.CellContentClick
        If IsNumeric(dgIntervals.Text) Then
        Else
            dgIntervals.Text = ""
        End If
    End Sub

    Private Sub dgIntervals_CellParsing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellParsingEventArgs) Handles dgIntervals.CellParsing
        If Not IsNumeric(e.ToString) Then e.Value = Nothing
    End Sub

    Private Sub dgIntervals_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgIntervals.KeyPress
        If IsNumeric(dgIntervals.Text) Then
        Else
            dgIntervals.Text = " "
        End If
    End Sub

    Private Sub cboFieldToStratify_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles cboFieldToStratify.SelectedIndexChanged
        ' With Option Compare Text, the placeholder entry matches in any letter case and changes
        ' nothing.
        If cboFieldToStratify.SelectedItem = "-Select Stratify Field-" Then
            Exit Sub
        Else
            dgIntervals.Rows.Clear()
            Dim choice As String = cboFieldToStratify.SelectedItem.ToString
            ' Minimum and maximum are read over the whole table, with no condition, on one
            ' connection that stays open for both queries.
            Dim selectqry As String = "select min([" & choice & "]) from [" & tabname & "]"
            Dim con As OleDbConnection
            If (gREeCAATDemo = True) Then
                con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If

            con.Open()
            Dim cmd1 As OleDbCommand = New OleDbCommand(selectqry, con)
            cmd1.CommandType = CommandType.Text
            Dim dr As OleDbDataReader = cmd1.ExecuteReader()
            While dr.Read
                ' resultqry is shared state reused for the minimum and then the maximum; a null
                ' result becomes an empty string through ToString.
                resultqry = dr.Item(0).ToString
            End While
            dr.Close()
            txtResultMinValue.Text = resultqry

            Dim selectqry2 As String = "select max([" & choice & "]) from [" & tabname & "]"
            Dim cmd2 As OleDbCommand = New OleDbCommand(selectqry2, con)
            cmd2.CommandType = CommandType.Text
            Dim dr2 As OleDbDataReader = cmd2.ExecuteReader()
            While dr2.Read
                resultqry = dr2.Item(0).ToString
            End While
            dr2.Close()
            con.Close()
            txtResultMaxValue.Text = resultqry
            ' The increment is a tenth of the range, converted to Long. A minimum of 100 and a
            ' maximum of 1250 give 115; a range of 1155 gives 115.5, which rounds to 116.
            Dim incr As Long = Val(Val(txtResultMaxValue.Text) - Val(txtResultMinValue.Text)) / 10
            txtResultIncrementValue.Text = incr

            Try
                ' Resets the aggregate grid to one row for the chosen field, with count and sum
                ' ticked; Rows.Add returns the new row's index, which replaces the starting value
                ' of i, and any error is ignored.
                DataGridView1.Rows.Clear()
                Dim i As Integer = 1

                i = DataGridView1.Rows.Add()
                DataGridView1.Rows(i).Cells(0).Value = (cboFieldToStratify.SelectedItem)
                DataGridView1.Rows(i).Cells(1).Value = True
                DataGridView1.Rows(i).Cells(2).Value = True
                DataGridView1.Rows(i).Cells(3).Value = False
                DataGridView1.Rows(i).Cells(4).Value = False
                DataGridView1.Rows(i).Cells(5).Value = False
                DataGridView1.Rows(i).Cells(6).Value = False
            Catch Ex As Exception

            End Try
        End If
    End Sub
End Class
