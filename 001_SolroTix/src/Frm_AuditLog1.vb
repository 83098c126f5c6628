' Lists the distinct dates, functions, workbooks or worksheets recorded in the rerunmst audit
' table, with how often each occurs, in dgv_DateWise with a tickbox per row, and then opens
' Frm_ViewAuditLog filtered to the ticked values. Toggling any of the four radio buttons rebuilds
' the grid from a fresh query, always as serial number, value, count and then an appended checkbox
' column at index 3. btn_View_Click reads cells 1 and 3 of that layout and turns the ticked values
' into an SQL "In (...)" condition, which it hands over through Frm_ViewAuditLog.MyCondition
' before showing the viewer modally. For workbooks the grid shows only the text after the last
' "/", so the listing also fills the parallel lists AuditnoList and AuditNameList, which the View
' button needs to map a shown name back to its full reviewno. Option Compare Text makes every "="
' string comparison in this file case-insensitive.
Option Compare Text
Imports System.Data.OleDb

Public Class Frm_AuditLog1
   ''' <summary>
   ''' Full reviewno values from the last workbook listing, in reader order; index i here matches
   ''' index i in AuditNameList and AuditNoOfTimes.
   ''' </summary>
   Public AuditnoList As New ArrayList
   ''' <summary>
   ''' Row count for each reviewno, stored as text at the same index as AuditnoList.
   ''' </summary>
   Public AuditNoOfTimes As New ArrayList
   ''' <summary>
   ''' Last "/" segment of each AuditnoList entry, as shown in the grid; btn_View_Click searches it
   ''' to recover the full reviewno.
   ''' </summary>
   Public AuditNameList As New ArrayList
   Public AuditNoOfTimes1 As New ArrayList

   Private Sub Frm_AuditLog1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
      ' Every branch assigns the same text, so QuickTip ends up "Audit Log" whatever the two state
      ' flags hold.
      If (eCAAT_Pro_SelectState = True) Then
         QuickTip = "Audit Log"
      Else
         If (eCAAT_BI_SelectState = True) Then
            QuickTip = "Audit Log"
         Else
            QuickTip = "Audit Log"
         End If
      End If

      ' Buttons given a DialogResult close a modal form when clicked, which is why failure paths
      ' below reset DialogResult to None to keep the form open; if either form property is not
      ' set, the access throws and is ignored.
      Try
         CancelButton.DialogResult = DialogResult.Cancel
         AcceptButton.DialogResult = DialogResult.OK
      Catch
      End Try

      dgv_DateWise.Columns.Clear()
      dgv_DateWise.DataSource = Nothing

      ' CheckedChanged fires only when the value actually changes, so the first assignment loads
      ' the date listing only if the button was not already checked, and the repeat assignment
      ' raises no event.
      rb_DateWise.Checked = True
      rb_DateWise.Checked = True

   End Sub

   ''' <summary>
   ''' Builds the same listings as rb_FunctionWise_CheckedChanged but without a count column, so the
   ''' checkbox column lands at index 2 instead of 3.
   ''' </summary>
   Private Sub RadioAuditWise_CheckedChanged()

      ' Detach the filter extender while the grid is rebuilt; dgv_DateWise_DataBindingComplete
      ' attaches it again.
      DataGridFilterExtender1.DataGridView = Nothing

      Dim TaskconAuditWise As New OleDbConnection
      TaskconAuditWise.ConnectionString = GetConnectionStringAudit

      TaskconAuditWise.Open()

      Dim sl1 As Integer

      Dim taskcom2 As OleDbCommand
      Dim tasksdr1 As IDataReader


      Dim dt As New DataTable
      dgv_DateWise.Columns.Clear()
      dt.Columns.Add("Sl No.")
      dt.Columns.Add()

      If (rb_DateWise.Checked = True) Then
         Dim Tcommand1 As String

         ' The inner Int() drops the time part of Taskdate, so the distinct list has one row per
         ' calendar day, newest first; column 1 holds it as day/month/year text.
         Tcommand1 = "Select format(counts.tdate,'dd/mmm/yyyy') as [Date1],format(tdate,'dd/mm/yyyy') from (Select distinct Int([Taskdate]) AS tdate from rerunmst ) counts order by counts.tdate desc"

         taskcom2 = New OleDbCommand(Tcommand1, TaskconAuditWise)
         tasksdr1 = taskcom2.ExecuteReader

         dgv_DateWise.DataSource = Nothing

         sl1 = 1

         Dim n As String = Nothing
         Dim m As Date = Nothing
         Try
            dt.Columns(1).ColumnName = "Date"
            While (tasksdr1.Read())

               n = tasksdr1(1).ToString()
               ' Implicit String-to-Date conversion using the current culture; text it cannot
               ' parse throws and ends in the "No Audit Log Items" message.
               m = n
               dt.Rows.Add(sl1, m.ToShortDateString)
               sl1 = sl1 + 1
            End While

            dgv_DateWise.DataSource = dt
            ' Declared as DateTime so the grid sorts and filters this column as dates rather than
            ' as text.
            dgv_DateWise.Columns(1).ValueType = GetType(DateTime)

            'First, define the column.
            Dim col As New DataGridViewCheckBoxColumn()
            col.HeaderText = "Select"

            dgv_DateWise.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' Now add the column to the table.
            Try
               dgv_DateWise.Columns.Add(col)
               dgv_DateWise.Columns(0).MinimumWidth = 70
               dgv_DateWise.Columns(2).MinimumWidth = 70

               dgv_DateWise.Columns(1).MinimumWidth = 390
            Catch ex As Exception

            End Try

            tasksdr1.Close()

            taskcom2.Cancel()

         Catch

            MessageBox.Show("No Audit Log Items For the Selected Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            DialogResult = System.Windows.Forms.DialogResult.None
         End Try


      ElseIf (rb_FunctionWise.Checked = True) Then

         '***************Function Wise****************************

         Dim Tcommand As String
         Tcommand = "Select distinct chkfunc from rerunmst"

         taskcom2 = New OleDbCommand(Tcommand, TaskconAuditWise)
         tasksdr1 = taskcom2.ExecuteReader

         dgv_DateWise.DataSource = Nothing
         dt.Rows.Clear()

         sl1 = 1
         Dim arr As String()

         Try

            dt.Columns(1).ColumnName = "Function"

            Do While tasksdr1.Read()
               arr = New String() {sl1.ToString, tasksdr1.Item(0).ToString}
               dt.Rows.Add(arr)
               sl1 = sl1 + 1
            Loop
            dgv_DateWise.DataSource = dt

            Dim col As New DataGridViewCheckBoxColumn()
            col.HeaderText = "Select"
            dgv_DateWise.Columns.Add(col)
            dgv_DateWise.Columns(0).MinimumWidth = 70
            dgv_DateWise.Columns(2).MinimumWidth = 70

            dgv_DateWise.Columns(1).MinimumWidth = 390
            tasksdr1.Close()

            taskcom2.Cancel()

         Catch

            MessageBox.Show("No Audit Log Items For the Selected Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            DialogResult = System.Windows.Forms.DialogResult.None
         End Try


      ElseIf (rb_WorkbookWise.Checked = True) Then

         '***************Workbook Wise****************************

         Dim Tcommand As String
         Tcommand = "select distinct reviewno  from rerunmst"

         taskcom2 = New OleDbCommand(Tcommand, TaskconAuditWise)
         tasksdr1 = taskcom2.ExecuteReader

         dgv_DateWise.DataSource = Nothing
         dt.Rows.Clear()
         sl1 = 1

         AuditnoList.Clear()
         Try
            dt.Columns(1).ColumnName = "Workbook"

            Do While tasksdr1.Read()
               AuditnoList.Add(tasksdr1.Item(0).ToString)
            Loop
            tasksdr1.Close()

            taskcom2.Cancel()

         Catch

            MessageBox.Show("No Audit Log Items For the Selected Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            DialogResult = System.Windows.Forms.DialogResult.None
            Exit Sub
         End Try


         '*********************************************************************************
         '********To Take the Last Name of the File Name or Audit No to Show in GridView
         '*********************************************************************************

         AuditNameList.Clear()

         Dim i As Integer
         For i = 0 To AuditnoList.Count - 1
            Try
               Dim s As String = AuditnoList(i).ToString
               ' Keeps the text after the last "/"; for example "reports/q1/Book1" gives "Book1",
               ' and a value with no "/" is kept whole.
               Dim spstr As String() = s.Split("/")
               AuditNameList.Add(spstr(spstr.Length - 1))

            Catch

               MessageBox.Show("No Audit Log Items For the Selected Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
               DialogResult = System.Windows.Forms.DialogResult.None
               Exit Sub
            End Try
         Next

         For i = 0 To AuditNameList.Count - 1

            Try


               Dim arr1 As String() = New String() {sl1.ToString, AuditNameList(i).ToString}
               dt.Rows.Add(arr1)
               sl1 = sl1 + 1
            Catch ex As Exception
            End Try

         Next

         dgv_DateWise.DataSource = dt

         Dim col As New DataGridViewCheckBoxColumn()
         col.HeaderText = "Select"
         dgv_DateWise.Columns.Add(col)
         dgv_DateWise.Columns(0).MinimumWidth = 70
         dgv_DateWise.Columns(2).MinimumWidth = 70

         dgv_DateWise.Columns(1).MinimumWidth = 390
      ElseIf (rb_WorksheetWise.Checked = True) Then


         '***************Worksheet Wise****************************

         dt.Columns(1).ColumnName = "Worksheet"


         Dim Tcommand As String
         Tcommand = "select distinct actualtblname  from rerunmst"

         taskcom2 = New OleDbCommand(Tcommand, TaskconAuditWise)
         tasksdr1 = taskcom2.ExecuteReader

         dgv_DateWise.DataSource = Nothing
         dt.Rows.Clear()
         sl1 = 1

         Dim arr As String()
         Try
            Do While tasksdr1.Read()
               arr = New String() {sl1.ToString, tasksdr1.Item(0).ToString}

               dt.Rows.Add(arr)
               sl1 = sl1 + 1
            Loop
            tasksdr1.Close()

            taskcom2.Cancel()

            dgv_DateWise.DataSource = dt

            Dim col As New DataGridViewCheckBoxColumn()
            col.HeaderText = "Select"
            dgv_DateWise.Columns.Add(col)
            dgv_DateWise.Columns(0).MinimumWidth = 70
            dgv_DateWise.Columns(2).MinimumWidth = 70

            dgv_DateWise.Columns(1).MinimumWidth = 390
         Catch

            MessageBox.Show("No Audit Log Items For the Selected Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            DialogResult = System.Windows.Forms.DialogResult.None
         End Try
      End If
   End Sub

   ''' <summary>
   ''' Shared handler for all four radio buttons, so it also runs for the button being unchecked;
   ''' each run opens a new connection, rebuilds the table and rebinds the grid for whichever button
   ''' is now checked.
   ''' </summary>
   Private Sub rb_FunctionWise_CheckedChanged(sender As Object, e As EventArgs) _
   Handles rb_FunctionWise.CheckedChanged, rb_WorkbookWise.CheckedChanged, rb_DateWise.CheckedChanged, rb_WorksheetWise.CheckedChanged

      DataGridFilterExtender1.DataGridView = Nothing

      Dim TaskconFuncWise As New OleDbConnection
      TaskconFuncWise.ConnectionString = GetConnectionStringAudit

      TaskconFuncWise.Open()

      Dim sl1 As Integer

      Dim taskcom2 As OleDbCommand
      Dim tasksdr1 As IDataReader


      Dim dt As New DataTable
      dgv_DateWise.Columns.Clear()
      ' Column 0 is the serial number; column 1 gets its header name inside each branch below.
      dt.Columns.Add("Sl No.")

      dt.Columns.Add()


      If (rb_DateWise.Checked = True) Then
         Dim Tcommand1 As String

         ' Same day-level grouping as the plain date listing, with a count column added;
         ' format(tdate,'dd/mm/yyyy') in column 1 is the text converted to a Date below.
         Tcommand1 = "select format(counts.tdate,'dd/mmm/yyyy') as [Date1],format(tdate,'dd/mm/yyyy'),Count(tdate) As NoOfTimes from (Select distinct Int([Taskdate]) AS tdate from rerunmst ) counts Group By counts.tdate order by counts.tdate desc"

         taskcom2 = New OleDbCommand(Tcommand1, TaskconFuncWise)
         tasksdr1 = taskcom2.ExecuteReader

         dgv_DateWise.DataSource = Nothing

         sl1 = 1

         Dim n As String = Nothing
         Dim m As Date = Nothing


         Try
            dt.Columns(1).ColumnName = "Date"
            dt.Columns.Add()
            ' Three data columns, so the checkbox column added after binding becomes index 3, the
            ' index btn_View_Click reads.
            dt.Columns(2).ColumnName = "No. of Times"

            While (tasksdr1.Read())

               n = tasksdr1(1).ToString()
               m = n
               ' The date is re-emitted in the local short date format, which is the text
               ' btn_View_Click later quotes into its condition.
               dt.Rows.Add(sl1, m.ToShortDateString, tasksdr1(2).ToString)

               sl1 = sl1 + 1

            End While

            dgv_DateWise.DataSource = dt

            Try
               ' Failure here is ignored so the checkbox column is still added.
               dgv_DateWise.Columns(1).ValueType = GetType(DateTime)
            Catch ex As Exception

            End Try
            Dim col As New DataGridViewCheckBoxColumn()
            col.HeaderText = "Select"

            ' Width or column errors are swallowed so the reader is still closed below.
            Try

               dgv_DateWise.Columns.Add(col)
               dgv_DateWise.Columns(0).MinimumWidth = 70
               dgv_DateWise.Columns(2).MinimumWidth = 100
               dgv_DateWise.Columns(3).MinimumWidth = 70

               dgv_DateWise.Columns(1).MinimumWidth = 390
            Catch ex As Exception

            End Try
            tasksdr1.Close()

            taskcom2.Cancel()
         Catch

            MessageBox.Show("No Audit Log Items For the Selected Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            DialogResult = System.Windows.Forms.DialogResult.None
         End Try


      ElseIf (rb_FunctionWise.Checked = True) Then

         '***************Function Wise****************************

         Dim Tcommand As String
         ' Grouping by chkfunc yields one row per function with the number of rerunmst rows that
         ' used it; DISTINCT adds nothing once grouped.
         Tcommand = "Select distinct chkfunc,Count(chkfunc) as NoOfTimes from rerunmst Group By chkfunc"

         taskcom2 = New OleDbCommand(Tcommand, TaskconFuncWise)
         tasksdr1 = taskcom2.ExecuteReader

         dgv_DateWise.DataSource = Nothing
         dt.Rows.Clear()
         sl1 = 1
         Dim arr As String()


         Try
            dt.Columns(1).ColumnName = "Function"
            dt.Columns.Add()
            dt.Columns(2).ColumnName = "No. of Times"

            Do While tasksdr1.Read()
               arr = New String() {sl1.ToString, tasksdr1.Item(0).ToString, tasksdr1.Item(1).ToString}
               dt.Rows.Add(arr)
               sl1 = sl1 + 1
            Loop
            dgv_DateWise.DataSource = dt

            Dim col As New DataGridViewCheckBoxColumn()
            col.HeaderText = "Select"
            dgv_DateWise.Columns.Add(col)
            dgv_DateWise.Columns(0).MinimumWidth = 70
            dgv_DateWise.Columns(2).MinimumWidth = 100
            dgv_DateWise.Columns(3).MinimumWidth = 70

            dgv_DateWise.Columns(1).MinimumWidth = 390
            tasksdr1.Close()

            taskcom2.Cancel()
         Catch

            MessageBox.Show("No Audit Log Items For the Selected Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            DialogResult = System.Windows.Forms.DialogResult.None
         End Try


      ElseIf (rb_WorkbookWise.Checked = True) Then

         '***************Workbook Wise****************************

         Dim Tcommand As String

         ' One row per reviewno with its row count; the values go into the parallel lists first so
         ' a short display name can be derived before anything is added to the table.
         Tcommand = "select distinct reviewno,Count(reviewno) As NoOfTimes from rerunmst Group By reviewno"

         taskcom2 = New OleDbCommand(Tcommand, TaskconFuncWise)
         tasksdr1 = taskcom2.ExecuteReader

         dgv_DateWise.DataSource = Nothing
         dt.Rows.Clear()
         sl1 = 1

         AuditnoList.Clear()
         ' Both lists are cleared together so their indexes stay aligned with AuditNameList.
         AuditNoOfTimes.Clear()

         Try
            dt.Columns(1).ColumnName = "Workbook"
            dt.Columns.Add()
            dt.Columns(2).ColumnName = "No. of Times"


            Do While tasksdr1.Read()
               AuditnoList.Add(tasksdr1.Item(0).ToString)
               AuditNoOfTimes.Add(tasksdr1.Item(1).ToString)
            Loop
            tasksdr1.Close()

            taskcom2.Cancel()
         Catch

            MessageBox.Show("No Audit Log Items For the Selected Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            DialogResult = System.Windows.Forms.DialogResult.None
            ' Leaves before the grid is bound, so on a read failure the grid stays empty and the
            ' lists hold whatever was read so far.
            Exit Sub
         End Try
         '*********************************************************************************
         '********To Take the Last Name of the File Name or Audit No to Show in GridView
         '*********************************************************************************

         AuditNameList.Clear()

         Dim i As Integer
         ' Every split failure shows the message and leaves the handler, so a single bad reviewno
         ' stops the whole workbook listing.
         For i = 0 To AuditnoList.Count - 1
            Try
               Dim s As String = AuditnoList(i).ToString
               Dim spstr As String() = s.Split("/")
               AuditNameList.Add(spstr(spstr.Length - 1))

            Catch

               MessageBox.Show("No Audit Log Items For the Selected Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
               DialogResult = System.Windows.Forms.DialogResult.None
               Exit Sub
            End Try
         Next

         For i = 0 To AuditNameList.Count - 1

            Try


               ' AuditNoOfTimes(i) pairs with AuditNameList(i) because both come from the same
               ' reader row; a failing row is skipped silently and does not advance the serial
               ' number.
               Dim arr1 As String() = New String() {sl1.ToString, AuditNameList(i).ToString, AuditNoOfTimes(i).ToString}
               dt.Rows.Add(arr1)
               sl1 = sl1 + 1
            Catch ex As Exception
            End Try

         Next

         dgv_DateWise.DataSource = dt

         Dim col As New DataGridViewCheckBoxColumn()
         col.HeaderText = "Select"
         dgv_DateWise.Columns.Add(col)
         dgv_DateWise.Columns(0).MinimumWidth = 70
         dgv_DateWise.Columns(3).MinimumWidth = 70

         dgv_DateWise.Columns(2).MinimumWidth = 100

         dgv_DateWise.Columns(1).MinimumWidth = 390

      ElseIf (rb_WorksheetWise.Checked = True) Then


         ' Columns are named before the query runs because the naming here is outside the Try
         ' block.
         dt.Columns(1).ColumnName = "Worksheet"
         dt.Columns.Add()
         dt.Columns(2).ColumnName = "No. of Times"

         '***************Worksheet Wise****************************

         Dim Tcommand As String
         Tcommand = "select distinct actualtblname,Count(actualtblname) As NoOfTimes  from rerunmst Group By actualtblname"

         taskcom2 = New OleDbCommand(Tcommand, TaskconFuncWise)
         tasksdr1 = taskcom2.ExecuteReader

         dgv_DateWise.DataSource = Nothing
         dt.Rows.Clear()
         sl1 = 1

         Dim arr As String()
         Try
            Do While tasksdr1.Read()
               arr = New String() {sl1.ToString, tasksdr1.Item(0).ToString, tasksdr1.Item(1).ToString}
               dt.Rows.Add(arr)
               sl1 = sl1 + 1
            Loop
            tasksdr1.Close()

            taskcom2.Cancel()

            dgv_DateWise.DataSource = dt

            Dim col As New DataGridViewCheckBoxColumn()
            col.HeaderText = "Select"
            dgv_DateWise.Columns.Add(col)
            dgv_DateWise.Columns(0).MinimumWidth = 70
            dgv_DateWise.Columns(2).MinimumWidth = 100
            dgv_DateWise.Columns(3).MinimumWidth = 70

            dgv_DateWise.Columns(1).MinimumWidth = 390
         Catch

            MessageBox.Show("No Audit Log Items For the Selected Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            DialogResult = System.Windows.Forms.DialogResult.None
         End Try
      End If
      ' Only the connection of this handler is closed; the reader was closed inside the chosen
      ' branch.
      TaskconFuncWise.Close()
   End Sub

   ''' <summary>
   ''' Collects the ticked values into a quoted, comma-separated list, wraps it as "&lt;column&gt;
   ''' In (...)" for the active grouping and opens the viewer with the matching radio button
   ''' preselected.
   ''' </summary>
   Private Sub btn_View_Click(sender As Object, e As EventArgs) Handles btn_View.Click
      Dim Sl As Integer = 0
      Dim CriteriaList As String = Nothing

      If (rb_DateWise.Checked = True) Then

         For Each row As DataGridViewRow In dgv_DateWise.Rows
            ' Cell 3 is the checkbox column; an unticked cell holds Nothing, which compares as
            ' False here.
            If (dgv_DateWise.Rows(row.Index).Cells(3).Value = True) Then
               CriteriaList = CriteriaList & "'" & dgv_DateWise.Rows(row.Index).Cells(1).Value & "',"
            End If
         Next

         ' Under Option Compare Text, Nothing equals an empty string, so this catches the case
         ' where no row is ticked.
         If CriteriaList = Nothing Then
            MessageBox.Show("Please select the Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            DialogResult = System.Windows.Forms.DialogResult.None
            Exit Sub
         End If

         ' Drops the trailing comma left by the loop, e.g. "'a','b'," becomes "'a','b'".
         CriteriaList = CriteriaList.TrimEnd(",")
         ' The condition compares the SQL Server CONVERT style 106 text of taskdate with the
         ' quoted grid dates.
         CriteriaList = " convert(varchar,taskdate,106)  " & "In" & " (" & CriteriaList & ")"

         Dim frmviewfunctionauditlog As New Frm_ViewAuditLog
         frmviewfunctionauditlog.RadioDayWise.Checked = True

         ' Set through the class name rather than the new instance, and it must be set before
         ' ShowDialog so the viewer sees it when it loads.
         Frm_ViewAuditLog.MyCondition = CriteriaList
         frmviewfunctionauditlog.ShowDialog()

      ElseIf (rb_FunctionWise.Checked = True) Then
         For Each row As DataGridViewRow In dgv_DateWise.Rows
            If (dgv_DateWise.Rows(row.Index).Cells(3).Value = True) Then
               ' Doubling single quotes keeps a value such as it's a valid SQL literal: 'it''s'.
               CriteriaList = CriteriaList & "'" & Replace(CStr(dgv_DateWise.Rows(row.Index).Cells(1).Value), "'", "''") & "',"
            End If
         Next

         If CriteriaList = Nothing Then
            MessageBox.Show("Please select the Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            DialogResult = System.Windows.Forms.DialogResult.None
            Exit Sub
         End If

         CriteriaList = CriteriaList.TrimEnd(",")
         CriteriaList = " chkfunc  " & "In" & " (" & CriteriaList & ")"

         Dim frmviewfunctionauditlog As New Frm_ViewAuditLog
         frmviewfunctionauditlog.RadioFunctionWise.Checked = True

         Frm_ViewAuditLog.MyCondition = CriteriaList
         frmviewfunctionauditlog.ShowDialog()


      ElseIf (rb_WorkbookWise.Checked = True) Then

         For Each row As DataGridViewRow In dgv_DateWise.Rows
            If (dgv_DateWise.Rows(row.Index).Cells(3).Value = True) Then
               ' Workbook names are not escaped here because they are only used to look up the
               ' full reviewno, which is escaped when the final list is built.
               CriteriaList = CriteriaList & "'" & dgv_DateWise.Rows(row.Index).Cells(1).Value & "',"
            End If
         Next

         If CriteriaList = Nothing Then
            MessageBox.Show("Please select the Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            DialogResult = System.Windows.Forms.DialogResult.None
            Exit Sub
         End If

         CriteriaList = CriteriaList.TrimEnd(",")
         ' Splits back into single names and strips their quotes so each can be matched against
         ' AuditNameList.
         Dim SplitValues As String() = CriteriaList.Split(",")
         CriteriaList = Nothing

         For Ix As Integer = 0 To SplitValues.Count - 1
            Dim SV$ = SplitValues(Ix)
            SV = SV.Replace("'", "")
            For Jx As Integer = 0 To AuditNameList.Count - 1
               Dim Auditnostr As String = AuditNameList(Jx).ToString

               ' If two reviewnos share the same last segment, only the first match in AuditnoList
               ' is used because of the Exit For.
               If LCase(Auditnostr) = LCase(SV) Then
                  ' Swaps the display name for the full reviewno, so the viewer filters on the
                  ' stored ReviewNo value.
                  CriteriaList = CriteriaList & "'" & Replace(AuditnoList(Jx).ToString, "'", "''") + "',"
                  Exit For
               End If
            Next Jx
         Next Ix

         CriteriaList = CriteriaList.TrimEnd(",")
         CriteriaList = " ReviewNo " & "In" & " (" & CriteriaList & ")"

         Dim frmviewworkbookauditlog As New Frm_ViewAuditLog
         frmviewworkbookauditlog.RadioAuditWise.Checked = True
         Frm_ViewAuditLog.MyCondition = CriteriaList
         frmviewworkbookauditlog.ShowDialog()


      ElseIf (rb_WorksheetWise.Checked = True) Then

         For Each row As DataGridViewRow In dgv_DateWise.Rows
            If (dgv_DateWise.Rows(row.Index).Cells(3).Value = True) Then
               CriteriaList = CriteriaList & "'" & Replace(CStr(dgv_DateWise.Rows(row.Index).Cells(1).Value), "'", "''") & "',"
            End If
         Next

         If CriteriaList = Nothing Then
            MessageBox.Show("Please select the Criteria", ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            DialogResult = System.Windows.Forms.DialogResult.None
            Exit Sub
         End If

         CriteriaList = CriteriaList.TrimEnd(",")
         CriteriaList = " ActualTblName " & "In" & " (" & CriteriaList & ")"

         Dim frmviewfileauditlog As New Frm_ViewAuditLog
         frmviewfileauditlog.RadioFileWise.Checked = True
         Frm_ViewAuditLog.MyCondition = CriteriaList
         frmviewfileauditlog.ShowDialog()

      End If

      ' Reached only after the viewer dialog has returned, so this form closes once the user
      ' finishes viewing; GC.Collect forces a collection straight afterwards.
      Close()
      GC.Collect()
      Exit Sub
   End Sub

   Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
      Close()
      GC.Collect()
   End Sub
   Private Sub btn_Help_Click(sender As Object, e As EventArgs) Handles btn_Help.Click
      ' The BI flag is checked before the Pro flag, so if both are set the BI help file is used;
      ' all three branches open the same topic.
      If (eCAAT_BI_SelectState = True) Then
         Help.ShowHelp(CType(Me, Control), gReHelpFile_BI, HelpNavigator.Topic, "AuditLog.html")
      Else
         If (eCAAT_Pro_SelectState = True) Then
            Help.ShowHelp(CType(Me, Control), gReHelpFile_eCPro, HelpNavigator.Topic, "AuditLog.html")
         Else
            Help.ShowHelp(CType(Me, Control), gReHelpFile, HelpNavigator.Topic, "AuditLog.html")
         End If
      End If
   End Sub
   Private Sub dgv_DateWise_CellPainting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgv_DateWise.CellPainting
      ' Runs on every cell paint, keeping the extender's filter text hidden whenever the grid
      ' redraws.
      DataGridFilterExtender1.FilterTextVisible = False
   End Sub
   Private Sub dgv_DateWise_DataBindingComplete(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgv_DateWise.DataBindingComplete
      ' Reattaches the filter extender only after binding is complete, pairing with the detach at
      ' the start of each rebuild.
      DataGridFilterExtender1.DataGridView = dgv_DateWise
   End Sub
   Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
      ' Using disposes the tip form as soon as its modal dialog returns.
      Using FrmTips As New Frm_TipOftheDay
          FrmTips.ShowDialog()
      End Using
   End Sub

   Private Sub Btn_ClearRecords_Click(sender As Object, e As EventArgs) Handles Btn_ClearRecords.Click
      Try
         Dim a = MessageBox.Show("Do you want to clear the audit log and rerun tasks?" & vbCrLf & " Click " & Chr(34) & "Yes" & Chr(34) & " to clear both the details." & vbCrLf & " Click " & Chr(34) & "No" & Chr(34) & " to exit.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)

         ' Yes opens the clearing dialog modally and then closes this form; No leaves the form
         ' open, and any exception from either dialog is ignored.
         If a = DialogResult.Yes Then
            Try
               Dim FrmUnprotectSheet As New Frm_ClearRocrds_Rerun
               FrmUnprotectSheet.Text = "Clear Records From Audit Log"

               FrmUnprotectSheet.ShowDialog()
            Catch ex As Exception
            End Try
            Close()
         ElseIf a = DialogResult.No Then
            Exit Sub
         End If

      Catch ex As Exception
      End Try
   End Sub

End Class
