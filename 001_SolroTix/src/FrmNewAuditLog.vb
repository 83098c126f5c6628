' Shows the distinct days, check functions, review numbers and table names found in the audit
' database's rerunmst table, each in its own grid, and lets the user view or delete the log
' entries for the ticked rows. RadioAuditWise_CheckedChanged fills the grid for whichever radio
' button is checked. The TabCtrlAuditLog handler fills the grid for whichever tab is selected, so
' both paths rebuild the grids and the shared AuditnoList and AuditNameList. CmdView_Click and
' CmdClear_Click turn the ticked rows into an IN condition. View hands that condition to
' Frm_ViewAuditLog, while clear deletes the matching rows and then reloads. Option Compare Text
' makes plain string comparisons in this file case-insensitive.
Option Compare Text
Imports System.Data.OleDb

''' <summary>
''' Lists audit runs from the audit log grouped four ways, one tab per grouping. Ticked rows are
''' either opened in Frm_ViewAuditLog or deleted from rerunmst.
''' </summary>
Public Class FrmNewAuditLog
    ''' <summary>
    ''' Every distinct reviewno read on the last load of the audit-wise tab, in reader order.
    ''' CmdView_Click maps ticked names back to these full values by index.
    ''' </summary>
    Public AuditnoList As New ArrayList
    ''' <summary>
    ''' Parallel to AuditnoList: entry i is the text after the last "/" in AuditnoList entry i, or
    ''' the whole value when it has no "/". These are the values the audit-wise grid shows.
    ''' </summary>
    Public AuditNameList As New ArrayList

    Private Sub FrmNewAuditLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' An exception from setting these, for example when either button is not assigned, is
        ' ignored so loading continues.
        Try
            Me.CancelButton.DialogResult = DialogResult.Cancel
            Me.AcceptButton.DialogResult = DialogResult.OK

        Catch ex As Exception
        End Try
        Me.StartPosition = FormStartPosition.CenterParent
        DGVAuditWise.Rows.Clear()
        DGVDayWise.Rows.Clear()
        DGVFileWise.Rows.Clear()
        DGVFunctionWise.Rows.Clear()



        ' Setting False then True leaves the day-wise option checked and clears the others in its
        ' group. RadioAuditWise_CheckedChanged has no Handles clause, so it is called by hand on
        ' the next line to fill the day-wise grid.
        RadioDayWise.Checked = False
        RadioDayWise.Checked = True
        Call RadioAuditWise_CheckedChanged(sender, e)
        TabCtrlAuditLog.SelectedIndex = 0


    End Sub
    ''' <summary>
    ''' Opens a connection to the audit database, shows only the tab that matches the checked radio
    ''' button and refills that tab's grid from rerunmst. Setting SelectedIndex here raises the tab
    ''' control's SelectedIndexChanged when the index actually changes, and that handler then loads
    ''' the same grid again. This method is called from the Load handler and after every clear.
    ''' </summary>
    Private Sub RadioAuditWise_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Cn As New OleDbConnection
        Dim Rerun_cmd As OleDbCommand
        Dim rs1 As System.Data.IDataReader
        Dim RecCount As Integer
        Cn.ConnectionString = GetConnectionStringAudit
        Cn.Open()
        If RadioDayWise.Checked = True Then

            TabCtrlAuditLog.TabPages(1).Hide()
            TabCtrlAuditLog.TabPages(2).Hide()
            TabCtrlAuditLog.TabPages(3).Hide()

            TabCtrlAuditLog.TabPages(0).Show()
            TabCtrlAuditLog.SelectedIndex = 0
            Dim s0 As String
            ' Int([Taskdate]) drops the time of day, so each calendar day appears once, newest
            ' first. The first column is display text with a month name, and the second is
            ' month/day/year text used as the filter key.
            s0 = "select format(counts.tdate,'dd/mmm/yyyy') as [Date1],format(tdate,'mm/dd/yyyy') from (Select distinct Int([Taskdate]) AS tdate from rerunmst ) counts order by counts.tdate desc"
            Rerun_cmd = New OleDbCommand(s0, Cn)
            rs1 = Rerun_cmd.ExecuteReader
            DGVDayWise.Rows.Clear()
            RecCount = 1
            Try


                ' The grid was just cleared and one row is added per record, so RecCount - 1 is
                ' the index of the row added on this pass, and the first cell shows a 1-based
                ' number.
                Do While rs1.Read()
                    DGVDayWise.Rows.Add()


                    DGVDayWise.Rows(RecCount - 1).Cells(0).Value = RecCount

                    ' The display text is reparsed with CDate and shown in the current culture's
                    ' short date form. The Tag keeps the month/day/year text that CmdView_Click
                    ' puts into its filter.
                    DGVDayWise.Rows(RecCount - 1).Cells(1).Value = CDate(rs1(0).ToString()).ToShortDateString
                    DGVDayWise.Rows(RecCount - 1).Cells(1).Tag = rs1(1).ToString()
                    RecCount = RecCount + 1


                Loop
                rs1.Close()
                Rerun_cmd.Cancel()


            Catch
                ' Any exception while reading or converting a record lands here, for example a
                ' Taskdate that CDate cannot parse. An empty table raises no exception: the loop
                ' adds no rows and no message appears. DialogResult None keeps the form open.
                MessageBox.Show("No Audit Log Items For the Selected Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.DialogResult = Windows.Forms.DialogResult.None
            End Try

        ElseIf RadioFunctionWise.Checked = True Then

            TabCtrlAuditLog.TabPages(0).Hide()
            TabCtrlAuditLog.TabPages(2).Hide()
            TabCtrlAuditLog.TabPages(3).Hide()
            TabCtrlAuditLog.TabPages(1).Show()
            TabCtrlAuditLog.SelectedIndex = 1

            Dim s2 As String
            ' Each distinct check function gets one numbered row.
            s2 = "select distinct chkfunc from rerunmst"
            Rerun_cmd = New OleDbCommand(s2, Cn)
            rs1 = Rerun_cmd.ExecuteReader
            DGVFunctionWise.Rows.Clear()
            RecCount = 1
            Dim dr As String()
            Try
                Do While rs1.Read()
                    dr = New String() {(RecCount).ToString(), rs1(0).ToString()}
                    Me.DGVFunctionWise.Rows.Add(dr)
                    RecCount = RecCount + 1
                Loop

                rs1.Close()
                Rerun_cmd.Cancel()


            Catch
                MessageBox.Show("No Audit Log Items For the Selected Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.DialogResult = Windows.Forms.DialogResult.None
            End Try

        ElseIf RadioAuditWise.Checked = True Then

            TabCtrlAuditLog.TabPages(0).Hide()
            TabCtrlAuditLog.TabPages(1).Hide()
            TabCtrlAuditLog.TabPages(3).Hide()
            TabCtrlAuditLog.TabPages(2).Show()
            TabCtrlAuditLog.SelectedIndex = 2

            Dim s3 As String
            ' The reviewno values go into AuditnoList first, and the grid is filled from the names
            ' derived from them below.
            s3 = "select distinct reviewno  from rerunmst"
            Rerun_cmd = New OleDbCommand(s3, Cn)
            rs1 = Rerun_cmd.ExecuteReader
            DGVAuditWise.Rows.Clear()
            RecCount = 1
            AuditnoList.Clear()
            Try
                Do While rs1.Read()
                    AuditnoList.Add(rs1(0).ToString())
                Loop
                rs1.Close()
                Rerun_cmd.Cancel()
            Catch
                MessageBox.Show("No Audit Log Items For the Selected Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End Try

            AuditNameList.Clear()

            Dim Vartest() As String
            Dim Audi As Integer
            ' Example: a reviewno of A/B/Run3 gives the name Run3, and one with no slash is kept
            ' whole. Names stay index-aligned with AuditnoList, which CmdView_Click relies on.
            For Audi = 0 To AuditnoList.Count - 1
                Try
                    Vartest = AuditnoList(Audi).ToString().Split("/"c)
                    AuditNameList.Add(Vartest(Vartest.Length - 1))

                Catch
                    MessageBox.Show("No Audit Log Items For the Selected Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.DialogResult = Windows.Forms.DialogResult.None

                    Exit Sub
                End Try
            Next
            ' Numbering starts at 1 because RecCount was reset above and the first loop does not
            ' use it.
            For Audj = 0 To AuditNameList.Count - 1
                Try
                    Dim dr As String()
                    dr = New String() {(RecCount).ToString(), AuditNameList(Audj).ToString()}
                    Me.DGVAuditWise.Rows.Add(dr)
                    RecCount = RecCount + 1

                Catch Ex As Exception

                End Try
            Next
        ElseIf RadioFileWise.Checked = True Then
            TabCtrlAuditLog.TabPages(0).Hide()
            TabCtrlAuditLog.TabPages(1).Hide()
            TabCtrlAuditLog.TabPages(2).Hide()
            TabCtrlAuditLog.TabPages(3).Show()
            TabCtrlAuditLog.SelectedIndex = 3

            Dim s3 As String
            ' Each distinct actualtblname gets one numbered row, in the same way as the
            ' function-wise tab.
            s3 = "select distinct actualtblname  from rerunmst"
            Rerun_cmd = New OleDbCommand(s3, Cn)
            rs1 = Rerun_cmd.ExecuteReader
            DGVFileWise.Rows.Clear()
            RecCount = 1
            Dim dr() As String

            Try
                Do While rs1.Read()
                    dr = New String() {(RecCount).ToString(), rs1(0).ToString()}
                    Me.DGVFileWise.Rows.Add(dr)
                    RecCount = RecCount + 1


                Loop
                rs1.Close()
                Rerun_cmd.Cancel()


            Catch
                MessageBox.Show("No Audit Log Items For the Selected Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.DialogResult = Windows.Forms.DialogResult.None
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Closes the form without acting on any ticked rows, then forces a garbage collection.
    ''' </summary>
    Private Sub CmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCancel.Click
        Me.Close()
        GC.Collect()
    End Sub
    ''' <summary>
    ''' Picks the help file from the mode flags, checked in this order: the Auto_sCAAT file with
    ''' topic Log.html, then the sCAAT file, then the general help file. The last two open
    ''' AuditLog.html.
    ''' </summary>
    Private Sub CmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdHelp.Click
        If AutoSCAAT_SelectState = True Then
            Help.ShowHelp(Me, Auto_sCAAT_gReHelpFile, HelpNavigator.Topic, "Log.html")
        ElseIf SCAAT_SelectState = True Then
            Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "AuditLog.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "AuditLog.html")
        End If
    End Sub

    ''' <summary>
    ''' Builds an IN condition from the ticked rows of the selected tab and opens Frm_ViewAuditLog
    ''' filtered by it. The tab index, not the radio buttons, picks the grouping here.
    ''' </summary>
    Private Sub CmdView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdView.Click
        Dim i As Integer = 0
        Dim Str As String = Nothing

        ' Only rows whose checkbox cell in column 2 holds True are taken. A cell that was never
        ' ticked holds Nothing, which does not compare equal to True.
        If (TabCtrlAuditLog.SelectedIndex = 0) Then
            For Each R As DataGridViewRow In DGVDayWise.Rows
                If (DGVDayWise.Rows(R.Index).Cells(2).Value = True) Then
                    ' Uses the Tag, not the shown text, so the filter gets the month/day/year text
                    ' from the query. Two ticked days give '<d1>','<d2>'. After the trailing comma
                    ' is trimmed, the condition reads convert(varchar,taskdate,106) In
                    ' ('<d1>','<d2>').
                    Str = Str & "'" & DGVDayWise.Rows(R.Index).Cells(1).Tag & "',"
                End If
            Next
            ' Str stays Nothing when no row is ticked. DialogResult None keeps this form open so
            ' the user can tick a row.
            If Str = Nothing Then
                MessageBox.Show("Please select the Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.DialogResult = Windows.Forms.DialogResult.None
            Else
                Str = Str.TrimEnd(","c)
                Str = " convert(varchar,taskdate,106) In (" & Str & ")"

                ' MyCondition is set through the Frm_ViewAuditLog class name before ShowDialog, so
                ' it is in place when the dialog opens. The matching radio button is checked on
                ' the new instance.
                Dim _AuditLog As Frm_ViewAuditLog = New Frm_ViewAuditLog()
                _AuditLog.RadioDayWise.Checked = True
                Frm_ViewAuditLog.MyCondition = Str
                _AuditLog.ShowDialog()
            End If
        ElseIf (TabCtrlAuditLog.SelectedIndex = 1) Then
            For Each R As DataGridViewRow In DGVFunctionWise.Rows
                If (DGVFunctionWise.Rows(R.Index).Cells(2).Value = True) Then
                    ' Single quotes in the name are doubled so they stay inside the quoted list.
                    ' Example: ticked A and B's give chkfunc In ('A','B''s').
                    Str = Str & "'" & Replace(CStr(DGVFunctionWise.Rows(R.Index).Cells(1).Value), "'", "''") & "',"
                End If
            Next
            If Str = Nothing Then
                MessageBox.Show("Please select the Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.DialogResult = Windows.Forms.DialogResult.None
            Else
                Str = Str.TrimEnd(","c)
                Str = " chkfunc In (" & Str & ")"

                Dim _AuditLog As Frm_ViewAuditLog = New Frm_ViewAuditLog()
                _AuditLog.RadioFunctionWise.Checked = True
                Frm_ViewAuditLog.MyCondition = Str
                _AuditLog.ShowDialog()
            End If
        ElseIf (TabCtrlAuditLog.SelectedIndex = 2) Then
            For Each R As DataGridViewRow In DGVAuditWise.Rows
                If (DGVAuditWise.Rows(R.Index).Cells(2).Value = True) Then
                    ' The grid shows only the short names, so this first pass collects names that
                    ' are mapped back to full review numbers below.
                    Str = Str & "'" & DGVAuditWise.Rows(R.Index).Cells(1).Value & "',"
                End If
            Next
            If Str = Nothing Then
                MessageBox.Show("Please select the Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.DialogResult = Windows.Forms.DialogResult.None
            Else
                Str = Str.TrimEnd(","c)

                ' Each part loses its quotes and is matched case-insensitively against
                ' AuditNameList. On the first match, the AuditnoList entry at the same index goes
                ' into the condition with its quotes doubled. Example: ticked Run3 with
                ' AuditnoList(0) = A/B/Run3 gives ReviewNo In ('A/B/Run3'). If two review numbers
                ' share a name, only the first is used.
                Dim StrArr() As String = Str.Split(","c)
                Str = Nothing
                For i = 0 To StrArr.Count() - 1

                    Dim x As String = StrArr(i)

                    x = x.Replace("'", "")

                    For Audj = 0 To AuditNameList.Count - 1
                        Dim y As String = AuditNameList(Audj).ToString()
                        If LCase(y) = LCase(x) Then
                            Str = Str & "'" & AuditnoList(Audj).ToString().Replace("'", "''") & "',"
                            Exit For
                        End If
                    Next
                Next
                Str = Str.TrimEnd(","c)
                Str = " ReviewNo In (" & Str & ")"

                Dim _AuditLog As Frm_ViewAuditLog = New Frm_ViewAuditLog()
                _AuditLog.RadioAuditWise.Checked = True
                Frm_ViewAuditLog.MyCondition = Str
                _AuditLog.ShowDialog()
            End If
        ElseIf (TabCtrlAuditLog.SelectedIndex = 3) Then
            For Each R As DataGridViewRow In DGVFileWise.Rows
                If (DGVFileWise.Rows(R.Index).Cells(2).Value = True) Then
                    ' Table names are quoted and have their quotes doubled in the same way as
                    ' function names.
                    Str = Str & "'" & Replace(CStr(DGVFileWise.Rows(R.Index).Cells(1).Value), "'", "''") & "',"
                End If
            Next
            If Str = Nothing Then
                MessageBox.Show("Please select the Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.DialogResult = Windows.Forms.DialogResult.None
            Else
                Str = Str.TrimEnd(","c)
                Str = " ActualTblName In (" & Str & ")"

                Dim _AuditLog As Frm_ViewAuditLog = New Frm_ViewAuditLog()
                _AuditLog.RadioFileWise.Checked = True
                Frm_ViewAuditLog.MyCondition = Str
                _AuditLog.ShowDialog()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Deletes from rerunmst the rows matching the ticked entries, then reloads. Unlike
    ''' CmdView_Click, the grouping comes from the checked radio button, which can differ from the
    ''' selected tab when the user changed tabs directly.
    ''' </summary>
    Private Sub CmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdClear.Click
        Dim i As Integer = 0
        Dim Str As String = Nothing
        If RadioDayWise.Checked = True Then

            For Each R As DataGridViewRow In DGVDayWise.Rows
                If (DGVDayWise.Rows(R.Index).Cells(2).Value = True) Then
                    Str = Str & "'" & DGVDayWise.Rows(R.Index).Cells(1).Value & "',"
                End If
            Next
            ' With nothing ticked, the method leaves before asking for confirmation or touching
            ' the database.
            If Str = Nothing Then
                MessageBox.Show("Please select the Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            Str = Str.TrimEnd(","c)
            Str = " convert(varchar,taskdate,106) In (" & Str & ")"

        ElseIf RadioFunctionWise.Checked = True Then

            For Each R As DataGridViewRow In DGVFunctionWise.Rows
                If (DGVFunctionWise.Rows(R.Index).Cells(2).Value = True) Then
                    Str = Str & "'" & Replace(CStr(DGVFunctionWise.Rows(R.Index).Cells(1).Value), "'", "''") & "',"
                End If
            Next
            If Str = Nothing Then
                MessageBox.Show("Please select the Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            Str = Str.TrimEnd(","c)
            ' Single quotes are doubled, as in CmdView_Click, so a name such as B's still forms
            ' one quoted value.
            Str = " chkfunc In (" & Str & ")"


        ElseIf RadioAuditWise.Checked = True Then

            For Each R As DataGridViewRow In DGVAuditWise.Rows
                If (DGVAuditWise.Rows(R.Index).Cells(2).Value = True) Then
                    Str = Str & "'" & Replace(CStr(DGVAuditWise.Rows(R.Index).Cells(1).Value), "'", "''") & "',"
                End If
            Next
            If Str = Nothing Then
                MessageBox.Show("Please select the Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            Str = Str.TrimEnd(","c)
            Str = " ReviewNo In (" & Str & ")"

        ElseIf RadioFileWise.Checked = True Then

            For Each R As DataGridViewRow In DGVFileWise.Rows
                If (DGVFileWise.Rows(R.Index).Cells(2).Value = True) Then
                    Str = Str & "'" & Replace(CStr(DGVFileWise.Rows(R.Index).Cells(1).Value), "'", "''") & "',"
                End If
            Next
            If Str = Nothing Then
                MessageBox.Show("Please select the Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            Str = Str.TrimEnd(","c)
            Str = " ActualTblName In (" & Str & ")"
        End If
        Dim Cn As OleDbConnection = Nothing
        Try
            ' The confirmation comes only after a non-empty condition is built. Answering No skips
            ' the delete, but the grid is still reloaded below.
            If MessageBox.Show("Are Your Sure You Want to Clear The Audit Log?", ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then

                Cn = New OleDbConnection
                Cn.ConnectionString = GetConnectionStringAudit
                Cn.Open()
                Dim s3 As String, Rerun_cmd As OleDbCommand, rs1 As System.Data.IDataReader
                ' The day-wise condition is built in SQL Server convert() syntax. Before the
                ' delete, it is rewritten as an Access format(taskdate,"dd/mm/yyyy") expression.
                ' The other conditions pass through unchanged.
                s3 = "delete from Rerunmst where " & Replace(Str, "convert(varchar,taskdate,106)", "format(taskdate,""dd/mm/yyyy"")")
                Rerun_cmd = New OleDbCommand(s3, Cn)
                ' The delete runs through ExecuteScalar, and the value it returns is not read
                ' afterwards.
                rs1 = Rerun_cmd.ExecuteScalar()

                ' This message shows only when the delete raised no exception. A failure shows
                ' its own message.
                MessageBox.Show("Selected Audit Log Successfully Deleted", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Cn stays Nothing when the user declines, so only a connection that was created is
            ' disposed.
            If Cn IsNot Nothing Then Cn.Dispose()
        End Try

        ' Reloads the grid for the checked radio button so the deleted entries disappear. This
        ' also moves the tab control back to that grouping's tab.
        RadioAuditWise_CheckedChanged(sender, e)

    End Sub


    ''' <summary>
    ''' Does the same loading as RadioAuditWise_CheckedChanged but is keyed on the selected tab
    ''' instead of the radio buttons. Switching tabs therefore refreshes that tab's grid and, for
    ''' tab 2, rebuilds AuditnoList and AuditNameList. Setting SelectedIndex inside to the value it
    ''' already has does not raise this event again.
    ''' </summary>
    Private Sub tabCtrlAppend_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabCtrlAuditLog.SelectedIndexChanged
        Dim Cn As New OleDbConnection
        Dim Rerun_cmd As OleDbCommand
        Dim rs1 As System.Data.IDataReader
        Dim RecCount As Integer
        Cn.ConnectionString = GetConnectionStringAudit
        Cn.Open()
        If TabCtrlAuditLog.SelectedIndex = 0 Then

            TabCtrlAuditLog.TabPages(1).Hide()
            TabCtrlAuditLog.TabPages(2).Hide()
            TabCtrlAuditLog.TabPages(3).Hide()

            TabCtrlAuditLog.TabPages(0).Show()
            TabCtrlAuditLog.SelectedIndex = 0
            Dim s0 As String
            ' This is the same query as in the radio-driven loader. The two copies must stay in
            ' step because CmdView_Click reads the Tag this fills.
            s0 = "select format(counts.tdate,'dd/mmm/yyyy') as [Date1],format(tdate,'mm/dd/yyyy') from (Select distinct Int([Taskdate]) AS tdate from rerunmst ) counts order by counts.tdate desc"
            Rerun_cmd = New OleDbCommand(s0, Cn)
            rs1 = Rerun_cmd.ExecuteReader
            DGVDayWise.Rows.Clear()
            RecCount = 1
            Try


                Do While rs1.Read()
                    DGVDayWise.Rows.Add()


                    DGVDayWise.Rows(RecCount - 1).Cells(0).Value = RecCount

                    DGVDayWise.Rows(RecCount - 1).Cells(1).Value = CDate(rs1(0).ToString()).ToShortDateString
                    DGVDayWise.Rows(RecCount - 1).Cells(1).Tag = rs1(1).ToString()
                    RecCount = RecCount + 1


                Loop
                rs1.Close()
                Rerun_cmd.Cancel()


            Catch
                ' As in the other loader, only an exception reaches this message, so an empty log
                ' leaves the grid empty without a notice.
                MessageBox.Show("No Audit Log Items For the Selected Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.DialogResult = Windows.Forms.DialogResult.None
            End Try

        ElseIf TabCtrlAuditLog.SelectedIndex = 1 Then

            TabCtrlAuditLog.TabPages(0).Hide()
            TabCtrlAuditLog.TabPages(2).Hide()
            TabCtrlAuditLog.TabPages(3).Hide()
            TabCtrlAuditLog.TabPages(1).Show()
            TabCtrlAuditLog.SelectedIndex = 1

            Dim s2 As String
            s2 = "select distinct chkfunc from rerunmst"
            Rerun_cmd = New OleDbCommand(s2, Cn)
            rs1 = Rerun_cmd.ExecuteReader
            DGVFunctionWise.Rows.Clear()
            RecCount = 1
            Dim dr As String()
            Try
                Do While rs1.Read()
                    dr = New String() {(RecCount).ToString(), rs1(0).ToString()}
                    Me.DGVFunctionWise.Rows.Add(dr)
                    RecCount = RecCount + 1
                Loop

                rs1.Close()
                Rerun_cmd.Cancel()


            Catch
                MessageBox.Show("No Audit Log Items For the Selected Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.DialogResult = Windows.Forms.DialogResult.None
            End Try

        ElseIf TabCtrlAuditLog.SelectedIndex = 2 Then

            TabCtrlAuditLog.TabPages(0).Hide()
            TabCtrlAuditLog.TabPages(1).Hide()
            TabCtrlAuditLog.TabPages(3).Hide()
            TabCtrlAuditLog.TabPages(2).Show()
            TabCtrlAuditLog.SelectedIndex = 2

            Dim s3 As String
            s3 = "select distinct reviewno  from rerunmst"
            Rerun_cmd = New OleDbCommand(s3, Cn)
            rs1 = Rerun_cmd.ExecuteReader
            DGVAuditWise.Rows.Clear()
            RecCount = 1
            ' Rebuilt on every visit to tab 2, so CmdView_Click maps names against the latest
            ' load.
            AuditnoList.Clear()
            Try
                Do While rs1.Read()
                    AuditnoList.Add(rs1(0).ToString())
                Loop
                rs1.Close()
                Rerun_cmd.Cancel()
            Catch
                MessageBox.Show("No Audit Log Items For the Selected Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End Try

            AuditNameList.Clear()

            Dim Vartest() As String
            Dim Audi As Integer
            For Audi = 0 To AuditnoList.Count - 1
                Try
                    ' Takes the text after the last "/", keeping entry i of AuditNameList aligned
                    ' with entry i of AuditnoList.
                    Vartest = AuditnoList(Audi).ToString().Split("/"c)
                    AuditNameList.Add(Vartest(Vartest.Length - 1))

                Catch
                    MessageBox.Show("No Audit Log Items For the Selected Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.DialogResult = Windows.Forms.DialogResult.None

                    Exit Sub
                End Try
            Next
            For Audj = 0 To AuditNameList.Count - 1
                Try
                    Dim dr As String()
                    dr = New String() {(RecCount).ToString(), AuditNameList(Audj).ToString()}
                    Me.DGVAuditWise.Rows.Add(dr)
                    RecCount = RecCount + 1

                Catch Ex As Exception

                End Try
            Next
        ElseIf TabCtrlAuditLog.SelectedIndex = 3 Then
            TabCtrlAuditLog.TabPages(0).Hide()
            TabCtrlAuditLog.TabPages(1).Hide()
            TabCtrlAuditLog.TabPages(2).Hide()
            TabCtrlAuditLog.TabPages(3).Show()
            TabCtrlAuditLog.SelectedIndex = 3

            Dim s3 As String
            s3 = "select distinct actualtblname  from rerunmst"
            Rerun_cmd = New OleDbCommand(s3, Cn)
            rs1 = Rerun_cmd.ExecuteReader
            DGVFileWise.Rows.Clear()
            RecCount = 1
            Dim dr() As String

            Try
                Do While rs1.Read()
                    ' Each distinct table name gets one row numbered from 1. With no rows in
                    ' rerunmst, the grid stays empty and no message is shown.
                    dr = New String() {(RecCount).ToString(), rs1(0).ToString()}
                    Me.DGVFileWise.Rows.Add(dr)
                    RecCount = RecCount + 1


                Loop
                rs1.Close()
                Rerun_cmd.Cancel()


            Catch
                MessageBox.Show("No Audit Log Items For the Selected Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.DialogResult = Windows.Forms.DialogResult.None
            End Try

        End If


    End Sub


End Class
