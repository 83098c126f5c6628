' Lets the user stratify a text field by its leading characters. Picking a field reads that
' field's minimum and maximum over the table, from the demo Access database or from the workbook
' at path s. The alphabet positions of their first letters give a suggested increment. On OK, the
' interval grid and the aggregate grid are turned into shared global query parts: bounds, the
' aggregate column list, group-by and audit-log copies. Then the shared results routines run and
' write the output to Excel. The min, max and increment text boxes filled by the field handler are
' what OK later copies into gReMinVal, gReMaxVal and gReIncrVal. Option Compare Text makes every
' string comparison in the file case-insensitive.
Option Compare Text
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports SolroTix.ExtensionMethods

Partial Public Class FrmStatifyCharacter
    Inherits System.Windows.Forms.Form

    Private Sub cboCharStratFieldToStrat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCharStratFieldToStrat.SelectedIndexChanged
        ' The placeholder entry carries no field, so nothing is queried. Because of Option Compare
        ' Text, the match ignores case.
        If (cboCharStratFieldToStrat.SelectedItem = "-Select Stratify Field-") Then Exit Sub
        Dim Minimum_Date As String = ""
        Dim Maximum_Date As String = ""
        ' sender is the combo itself, so sender.Text is the chosen field name, placed in brackets
        ' so names with spaces still parse.
        Dim svForeCastQuery As Object = "Select min([" & sender.Text & "]) From [" & tabname & "]"
        Dim svForeCastQuery_connection As OleDbConnection

        ' In demo mode the data comes from the fixed Access file; otherwise from the workbook at
        ' path s, where HDR=YES makes the first sheet row the column names.
        If gREeCAATDemo Then
            svForeCastQuery_connection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            svForeCastQuery_connection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        Try
            svForeCastQuery_connection.Open()
            Dim svForeCastQuery_command As New OleDbCommand(svForeCastQuery, svForeCastQuery_connection)
            svForeCastQuery_command.CommandType = CommandType.Text
            Dim svForeCastQuery_reader As OleDbDataReader = svForeCastQuery_command.ExecuteReader()
            ' An aggregate query returns one row, so the loop runs once. A Null result, as on an
            ' empty table, becomes an empty string through ToString.
            While svForeCastQuery_reader.Read
                resultqry = svForeCastQuery_reader(0).ToString
            End While
            svForeCastQuery_reader.Close()
            Minimum_Date = resultqry

            ' The max query reuses the same open connection, which works because the min reader is
            ' already closed.
            Dim maxdate As Object = "Select max([" & sender.Text & "]) From [" & tabname & "]"
            Dim maxdate_connection As New OleDbCommand(maxdate, svForeCastQuery_connection)
            maxdate_connection.CommandType = CommandType.Text
            Dim maxdate_reader As OleDbDataReader = maxdate_connection.ExecuteReader()
            While maxdate_reader.Read
                resultqry = maxdate_reader(0).ToString
            End While
            maxdate_reader.Close()
            Maximum_Date = resultqry
        Catch ex As Exception
            Exit Sub
        Finally
            svForeCastQuery_connection.Close()
        End Try
        txtResultCharStratMinValue.Text = Minimum_Date
        txtResultCharStratMaxValue.Text = Maximum_Date

        Dim minchar As Char
        Dim maxchar As Char
        ' For a string, comparing with Nothing is comparing with the empty string, so an empty
        ' result leaves the char at Chr(0), which maps to index 0 below.
        If Minimum_Date <> Nothing Then
            minchar = CChar(Minimum_Date.Substring(0, 1))
        End If
        If Maximum_Date <> Nothing Then
            maxchar = CChar(Maximum_Date.Substring(0, 1))
        End If
        Dim minIndex, maxIndex As Integer

        ' An index that cannot be found stays 0, and the increment is then computed from whatever
        ' was set.
        Try
            minIndex = GetCHaracterIndex(minchar)
            maxIndex = GetCHaracterIndex(maxchar)
        Catch ex As Exception

        End Try


        Try
            ' The increment is one tenth of the distance between the two first-letter positions,
            ' rounded by CLng to the nearest whole number, with halves going to the even one. For
            ' example, min "Apple" (1) and max "Zebra" (26) give 25 / 10 = 2.5, which becomes 2;
            ' min "c" (3) and max "x" (24) give 2.1, which becomes 2.
            Dim range As Long = CLng(Val(Val(maxIndex - minIndex) / 10))
            txtResultCharStratIncrementValue.Text = range
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Maps a letter to its alphabet position, 1 for a through 26 for z, ignoring case after LCase.
    ''' Digits, punctuation and Chr(0) match no Case and return the Integer default of 0.
    ''' </summary>
    Private Function GetCHaracterIndex(CH As Char) As Integer
        CH = LCase(CH)
        Dim CHARINDEX As Integer
        Select Case CH
            Case "a"c
                CHARINDEX = 1
            Case "b"c
                CHARINDEX = 2
            Case "c"c
                CHARINDEX = 3
            Case "d"c
                CHARINDEX = 4
            Case "e"c
                CHARINDEX = 5
            Case "f"c
                CHARINDEX = 6
            Case "g"c
                CHARINDEX = 7
            Case "h"c
                CHARINDEX = 8
            Case "i"c
                CHARINDEX = 9
            Case "j"c
                CHARINDEX = 10
            Case "k"c
                CHARINDEX = 11
            Case "l"c
                CHARINDEX = 12
            Case "m"c
                CHARINDEX = 13
            Case "n"c
                CHARINDEX = 14
            Case "o"c
                CHARINDEX = 15
            Case "p"c
                CHARINDEX = 16
            Case "q"c
                CHARINDEX = 17
            Case "r"c
                CHARINDEX = 18
            Case "s"c
                CHARINDEX = 19
            Case "t"c
                CHARINDEX = 20
            Case "u"c
                CHARINDEX = 21
            Case "v"c
                CHARINDEX = 22
            Case "w"c
                CHARINDEX = 23
            Case "x"c
                CHARINDEX = 24
            Case "y"c
                CHARINDEX = 25
            Case "z"c
                CHARINDEX = 26
        End Select
        Return CHARINDEX
    End Function

    Private Sub buttonCancel_Click(sender As Object, e As EventArgs) Handles buttonCancel.Click
        ' Cancel marks the saved template as not modified and turns Excel alerts and screen
        ' updating back on, since OK turns them off.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub buttonOk_Click(sender As Object, e As EventArgs) Handles buttonOk.Click
        ' With eLambda_Status set to "True", the whole run is handed to the eLambda routine, and
        ' none of the form's inputs are read here.
        If eLambda_Status = "True" Then
            eLambda_3D_StratifyCharacter_Function()
        Else

            Try
                ' When editing a saved template, it is flagged as modified and its selected row
                ' deleted before the new run. Any failure there is ignored.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception
            End Try
            ' Alerts and screen updating stay off for the whole run and are turned back on in the
            ' Finally, whichever way the run ends.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            EmptyGlobalVariables()
            ' Clearing the condition means the whole-table totals query below runs with no filter
            ' appended.
            gReActualcond = Nothing

            Try
                Dim gridcount As Integer
                ' A missing field closes the form, whereas the interval checks below set
                ' DialogResult to None so the dialog stays open for correction.
                If cboCharStratFieldToStrat.Text = Nothing Then
                    TabControl1.SelectedIndex = 0
                    MessageBox.Show("No Character Field available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    EndProgressBar()
                    Me.Close() : Exit Sub
                End If
                If dgIntervals.RowCount = 0 Then
                    TabControl1.SelectedIndex = 0
                    MessageBox.Show("Please fill the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    DialogResult = Windows.Forms.DialogResult.None : Exit Sub
                ElseIf dgIntervals.RowCount = 1 And dgIntervals.Rows(0).Cells(0).Value = Nothing Then
                    TabControl1.SelectedIndex = 0
                    MessageBox.Show("Please fill the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    DialogResult = Windows.Forms.DialogResult.None : Exit Sub
                Else
                    gridcount = dgIntervals.Rows.Count
                End If
                gLowerBound.Clear()
                gUpperBound.Clear()
                If (gLowerBound.Count = 0 And gUpperBound.Count = 0) Then
                    With dgIntervals
                        For i As Integer = 0 To gridcount - 1
                            ' Rows missing either bound are skipped, which also drops the empty
                            ' new row included in gridcount. This keeps gLowerBound and
                            ' gUpperBound paired index by index.
                            If Not (.Rows(i).Cells(0).Value = Nothing) And Not (.Rows(i).Cells(1).Value = Nothing) Then
                                gLowerBound.Add(.Rows(i).Cells(0).Value)
                                gUpperBound.Add(.Rows(i).Cells(1).Value)
                            End If
                        Next
                    End With
                End If
                ' Appending "" turns a Nothing Text into an empty string. gReSecFld is Nothing
                ' whenever the total-field combo has no items.
                gReFirstFld = cboCharStratFieldToStrat.Text & "" : If cboCharStratFieldToTotal.Items.Count Then gReSecFld = cboCharStratFieldToTotal.Text & "" Else gReSecFld = Nothing
                'for eCAAT Dashboard
                For Each getre As DataGridViewRow In Me.DataGridView1.Rows
                    ' Each aggregate-grid row names a field in cell 0, and its check cells choose
                    ' the aggregates: 1 count, 2 sum, 3 add a percentage, 4 avg, 5 min, 6 max.
                    If Not getre.IsNewRow Then
                        Dim abc As String = getre.Cells(0).Value

                        ' abc is the field name without brackets or a leading apostrophe, used
                        ' only to build column aliases. The raw cell value is still what goes
                        ' inside the brackets of each expression.
                        abc = abc.TrimStart("[")
                        abc = abc.TrimEnd("]")
                        abc = abc.TrimStart("'")
                        Dim ReFirstFld_filter_count As String = Nothing
                        Dim ReFirstFld_filter_percentage As String = Nothing
                        Try
                            ' Whole-table totals for this field, used as percentage denominators.
                            ' The sum goes into ReFirstFld_filter_count and the row count into
                            ' ReFirstFld_filter_percentage, so each name holds the other's value.
                            ' Any failure here leaves Null in the one not read.
                            Dim ReFirstFld_filter As Object = "select sum([" + getre.Cells(0).Value + "]),count(*) from [" + tabname & "] " & gReActualcond & ""
                            Dim ReFirstFld_filter_connection As OleDbConnection
                            If gREeCAATDemo Then
                                ReFirstFld_filter_connection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                            Else
                                ReFirstFld_filter_connection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                            End If
                            ReFirstFld_filter_connection.Open()
                            Dim ReFirstFld_filter_command As New OleDbCommand(ReFirstFld_filter, ReFirstFld_filter_connection)
                            ReFirstFld_filter_command.CommandType = CommandType.Text
                            Dim ReFirstFld_filter_reader As OleDbDataReader = ReFirstFld_filter_command.ExecuteReader()
                            While ReFirstFld_filter_reader.Read
                                ReFirstFld_filter_count = ReFirstFld_filter_reader(0)
                                ReFirstFld_filter_percentage = ReFirstFld_filter_reader(1)
                            End While
                            ReFirstFld_filter_reader.Close()
                            ReFirstFld_filter_connection.Close()
                            Try
                                ' A zero sum is replaced by "1" so the percentage-of-sum division
                                ' below has a non-zero divisor. The inner Try ignores values that
                                ' cannot be compared with 0.
                                If ReFirstFld_filter_count = 0 Or ReFirstFld_filter_count = "0" Then
                                    ReFirstFld_filter_count = "1"
                                End If
                            Catch ex As Exception

                            End Try
                        Catch ex As Exception
                            ' A failed or null total leaves the divisor as Null, so the percentage column is empty.
                            If ReFirstFld_filter_count Is Nothing Then ReFirstFld_filter_count = "Null"
                            If ReFirstFld_filter_percentage Is Nothing Then ReFirstFld_filter_percentage = "Null"
                        End Try
                        ' For field Amount with a row count of 500, this appends
                        ' "(Count(isnull([Amount]))) As [Count_Amount],
                        ' ((Count(isnull([Amount])))*100)/500 As [PercentageOfCount_Amount]," with
                        ' the count shown as the divisor.
                        If getre.Cells(1).Value = True And getre.Cells(3).Value = True Then
                            gRePeriodType &= "(Count(isnull([" & getre.Cells(0).Value & "]))) As [Count_" & abc & "], ((Count(isnull([" & getre.Cells(0).Value & "])))*100)/" & ReFirstFld_filter_percentage & " As [PercentageOfCount_" & abc & "],"

                        ElseIf getre.Cells(1).Value = True Then
                            gRePeriodType &= "(Count(isnull([" & getre.Cells(0).Value & "]))) As [Count_" & abc & "],"
                        End If

                        If getre.Cells(2).Value = True And getre.Cells(3).Value = True Then
                            ' The divisor is the whole-table sum, so a group summing 250 out of a
                            ' total of 1000 shows 25.
                            gRePeriodType &= "(Sum([" & getre.Cells(0).Value & "])) As [Sum_" & abc & "],((Sum([" & getre.Cells(0).Value & "]))*100)/" & ReFirstFld_filter_count & " As [PercentageOf" & abc & "],"
                        ElseIf getre.Cells(2).Value = True Then
                            gRePeriodType &= "(Sum([" & getre.Cells(0).Value & "])) As [Sum_" & abc & "],"
                        End If

                        If getre.Cells(4).Value = True Then
                            gRePeriodType &= "(Avg([" & getre.Cells(0).Value & "])) As [Avg_" & abc & "],"
                        End If
                        If getre.Cells(5).Value = True Then
                            gRePeriodType &= "(Min([" & getre.Cells(0).Value & "])) As [Min_" & abc & "],"
                        End If
                        If getre.Cells(6).Value = True Then
                            gRePeriodType &= "(Max([" & getre.Cells(0).Value & "])) As [Max_" & abc & "],"
                        End If
                    End If
                Next
                ' Each fragment ends with a comma, so the last one is trimmed to leave a valid
                ' select list. gRePeriodType is appended to rather than assigned, so any earlier
                ' content stays at its front.
                gRePeriodType = gRePeriodType.TrimEnd(","c)

                gReMinVal1 = Cbo_DateFld.Text & ""
                ' gReMaxVal1 carries a row-count expression aliased as Count_ followed by the
                ' stratify field name.
                gReMaxVal1 = "COUNT(*) AS [Count_" & gReFirstFld & "]"
                ' The range values come straight from the text boxes, whether filled by the field
                ' handler or typed by the user in auto-fill mode.
                gReMinVal = txtResultCharStratMinValue.Text
                gReMaxVal = txtResultCharStratMaxValue.Text
                gReIncrVal = txtResultCharStratIncrementValue.Text
                gReTblNo = gCurrentFileNo
                For i = 0 To lstGrpSelFlds.Items.Count - 1
                    If (lstGrpSelFlds.GetItemChecked(i) = True) Then
                        ' Grouping by the stratified field itself is rejected, and the dialog
                        ' stays open. The comparison is case-insensitive.
                        If cboCharStratFieldToStrat.Text = lstGrpSelFlds.Items(i) Then
                            TabControl1.SelectedIndex = 0
                            MessageBox.Show("Cannot Group By Field " & gReFirstFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            DialogResult = Windows.Forms.DialogResult.None : Exit Sub
                        End If
                    End If
                Next
                AddGroupByFieldsPost(lstGrpSelFlds)
                ' With no group-by fields, the Group By keyword and its joining comma are left
                ' empty so the query has no grouping clause.
                If gReGroupBy = Nothing Then
                    gReGroupCmd = Nothing : gReComma = Nothing
                Else
                    gReGroupCmd = "Group By" : gReComma = ","
                End If
                EmptyAuditLogVariables()

                Try
                    ' The audit log stores the bounds as comma-joined text, so lower bounds A and
                    ' M become "A,M". A failure here only leaves these audit strings incomplete.
                    For ALBoundCount As Integer = 0 To gLowerBound.Count - 1
                        ALgLowerBound &= gLowerBound(ALBoundCount) & ","
                    Next : ALgLowerBound = ALgLowerBound.TrimEnd(","c)
                    For ALBoundCount1 As Integer = 0 To gUpperBound.Count - 1
                        AlgUpperBound &= gUpperBound(ALBoundCount1) & ","
                    Next : AlgUpperBound = AlgUpperBound.TrimEnd(","c)
                Catch ex As Exception

                End Try
                ALgReFirstFld = gReFirstFld : ALgReSecFld = gReSecFld : ALgRePeriodType = gRePeriodType
                ALgReMinVal = gReMinVal : ALgReMaxVal = gReMaxVal : ALgReRngFrom = gReRngFrom : ALgReRngTo = gReRngTo
                ALgReCondtoDisp = gReCondtoDisp : ALgReActualcond = gReActualcond : ALgReActualFuncName = "3D_CharStratify" : ALgRechkFunc = "3D_CharStratify"
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.DisplayFormulaBar = True
                ' The dialog closes before the query runs, and the rest of the work continues
                ' inside this handler.
                Me.Close()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                GFName = "3D_CharStratify"
                If Svr_sCAAT_Active = False Then
                    If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then Empty_Gridview_on_page_Load()
                End If
                Dim FrmObj As New FrmNavigate
                STartProgressBar()

                With FrmObj
                    ' The result query fills cDs. On an empty result the sheet is not written, and
                    ' the Finally still restores alerts and screen updating.
                    If FrmResultsEarlyBinding() Then
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                        Load_to_Excel_Sheet()
                        EmpCol()
                        PivotTableMacro()
                    Else
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndProgressBar() : Exit Sub
                    End If
                    EndProgressBar()
                    ' The audit entry records the result row count after the sheet and pivot table
                    ' are built.
                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                    .DataGridView1.DoubleBuffered(True)
                    .Dispose()
                End With
                ' The active workbook is saved only after a run that reaches this point without an
                ' exception.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Catch ex As Exception
                ' On any failure the progress bar is ended and the error message shown. The
                ' Finally below then restores the Excel settings again.
                Me.Close()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                EndProgressBar()
                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub
            Finally
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            End Try
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End If
    End Sub

    Private Sub radioFreeIntervals_CheckedChanged(sender As Object, e As EventArgs) Handles radioFreeIntervals.CheckedChanged
        ' Free intervals make the grid editable with user-added rows. It disables the auto range
        ' boxes and the fill button and clears existing rows, so ranges from the other mode do not
        ' remain.
        If radioFreeIntervals.Checked = True Then
            dgIntervals.AllowUserToAddRows = True
            dgIntervals.AllowUserToResizeRows = True

            txtResultCharStratMinValue.Enabled = False
            txtResultCharStratMaxValue.Enabled = False
            txtResultCharStratIncrementValue.Enabled = False
            dgIntervals.Rows.Clear()
            buttonFill.Enabled = False
            dgIntervals.ReadOnly = False
            Label4.Text = "(CUSTOMIZE)"
        End If
    End Sub

    Private Sub buttonClear_Click(sender As Object, e As EventArgs) Handles buttonClear.Click
        ' Only the interval rows are cleared; the range text boxes keep their values.
        dgIntervals.Rows.Clear()
    End Sub

    Private Sub radioAutoFill_CheckedChanged(sender As Object, e As EventArgs) Handles radioAutoFill.CheckedChanged
        ' Auto-fill mode clears the grid and makes it read-only, so rows no longer come from
        ' typing. It re-enables the range boxes and the fill button.
        If radioAutoFill.Checked = True Then
            txtResultCharStratMinValue.Enabled = True
            txtResultCharStratMaxValue.Enabled = True
            txtResultCharStratIncrementValue.Enabled = True
            dgIntervals.AllowUserToAddRows = False
            buttonFill.Enabled = True
            dgIntervals.Rows.Clear()
            dgIntervals.ReadOnly = True
            Label4.Text = "STEP 3:"
        End If
    End Sub
End Class
