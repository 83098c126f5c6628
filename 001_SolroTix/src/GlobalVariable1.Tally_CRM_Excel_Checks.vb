' Checks whether an accounting data source can be reached over ODBC, picks which SQL Server
' connection string the program should use by probing servers in turn, and closes every open Excel
' workbook. All three are shared helpers that report through shared fields rather than return
' values: TallyNtOpen, CRM_Connection_String, Time_2_add_For_server and the
' Alternate_Server_Connections flags. Each method resets its outputs before starting, so callers
' read only the result of the latest run. Two structures hold date parts and scheduled-task
' settings as plain fields.
Imports Microsoft.Win32
Imports Microsoft.Win32.TaskScheduler

Imports Excel = Microsoft.Office.Interop.Excel

Imports System.Data.SqlClient

Imports System.Drawing
Imports System.Windows.Forms.DataVisualization.Charting

Imports System.Threading.Thread
Imports Wincer_HtmlTextEditor
Imports System.Net.Http
Imports System.Math
Imports System.Security.Cryptography
Imports ExpandableGridView
Imports System.Data.Common
Imports WINCER_PF


Partial Public Class GlobalVariable1


    ''' <summary>
    ''' TallyNtOpen ends as "Yes" when the connection or the query fails, and as "No" only when the
    ''' query opens. It stays Nothing if an exception is caught by the outer handler instead.
    ''' </summary>
    Public Shared Sub checkIfTallyOpen()
        TallyNtOpen = Nothing

        Try
            Dim Start As String = Nothing
            Dim Table_Name As String = Nothing
            Start = "$StartingFrom as [Starting From]"
            Table_Name = "StatCompanyOperations"
            ' The progress display shown here is closed by EndProgressBar on every return path.
            processThread.Show("Checking if Tally is opened...Please wait")
            Dim AdoCon_Tally_Opened As New Object
            Dim AdoRs_Tally_Opened As New Object
            Try
                ' IntPtr.Size is 4 in a 32-bit process and 8 in a 64-bit one. ODBC DSNs are
                ' registered per bitness, so the DSN matching the process is opened. Any other
                ' size leaves the connection unopened, so the query below fails and takes the "not
                ' opened" path.
                If (IntPtr.Size = 4) Then
                    AdoCon_Tally_Opened = CreateObject("ADODB.Connection")
                    AdoCon_Tally_Opened.Open("DSN=TallyODBC_9000;")
                ElseIf (IntPtr.Size = 8) Then
                    AdoCon_Tally_Opened = CreateObject("ADODB.Connection")
                    AdoCon_Tally_Opened.Open("DSN=TallyODBC64_9000;")
                End If

            Catch ex As Exception
                ' On connection failure the progress display is ended and screen updating restored
                ' before the early exit, because the normal cleanup at the end is skipped.
                HttpReplace()
                EndProgressBar()
                TallyNtOpen = "Yes"
                System.Windows.Forms.MessageBox.Show("Tally is not opened. Please Open Tally and select Company.", "E2Tally-Soft", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub
            End Try

            Try
                HttpReplace()
            Catch ex As Exception
            End Try


            Dim rowCount = 1

            Try
                AdoRs_Tally_Opened = CreateObject("ADODB.Recordset")
                ' CursorLocation 3 is ADO's client-side cursor; the 1, 3 arguments request a
                ' keyset cursor with optimistic locking.
                AdoRs_Tally_Opened.CursorLocation = 3
                ' The query only proves that the source answers with a company loaded; no rows are
                ' read from the recordset.
                AdoRs_Tally_Opened.Open("Select " + Start + " from  " + Table_Name + " ", AdoCon_Tally_Opened, 1, 3)

                Try
                    HttpReplace()
                Catch ex As Exception
                End Try

                TallyNtOpen = "No"
            Catch ex As Exception
                HttpReplace()
                EndProgressBar()
                TallyNtOpen = "Yes"
                System.Windows.Forms.MessageBox.Show("Tally is not opened. Please Open Tally and select Company.", "E2Tally-Soft", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                Try
                    ' The connection may be open even though the query failed, so it is closed
                    ' here, ignoring any error.
                    AdoCon_Tally_Opened.Close()
                Catch
                End Try
                Exit Sub
            End Try

            Try
                HttpReplace()
            Catch ex As Exception
            End Try

            ' The recordset is closed before its connection, each in its own Try so a failure in
            ' one close does not skip the other.
            Try
                AdoRs_Tally_Opened.Close()
            Catch
            End Try
            Try
                AdoCon_Tally_Opened.Close()
            Catch
            End Try

        Catch ex As Exception
            EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True

        End Try
        ' Runs after normal completion and after the outer handler; the early-exit paths have
        ' already called EndProgressBar themselves.
        EndProgressBar()

    End Sub

    ''' <summary>
    ''' Probes up to three SQL Servers and sets CRM_Connection_String, an alternate string and
    ''' Time_2_add_For_server from which ones accept a connection.
    ''' </summary>
    Public Shared Sub Check_for_Which_CRM_Connection_String_to_Use()
        ' Outputs are cleared first so a server that is now unreachable is not reported from an
        ' earlier call.
        CRM_Connection_String = Nothing
        Alternate_Server_Connections.Alternate_Connection_string = Nothing
        Alternate_Server_Connections.Azure_Connection_Status = False
        Alternate_Server_Connections.Godaddy_Connection_Status = False

        Try
            Dim login_getting_Query As String = Nothing
            login_getting_Query = "Select  * from Server_setup_version where Id = 1 "
            ' The first probe only records reachability; its string is assigned later, depending
            ' on how the other probes turn out. The 10-second timeout bounds the wait when it is
            ' down.
            Using SQLConnection_azure99 As New SqlConnection("Data Source=sql-primary.example;Initial Catalog=Audit_DB;User Id=app_user;Password=<password>;Connection Timeout=10")
                SQLConnection_azure99.Open()
                Alternate_Server_Connections.Azure_Connection_Status = True
                SQLConnection_azure99.Close()
            End Using
        Catch ex As Exception

        End Try

        Try
            Dim login_getting_Query As String = Nothing
            login_getting_Query = "Select  * from Server_setup_version where Id = 1 "
            ' A successful second probe sets both its flag and the CRM string at once.
            Using SQLConnection_Godaddy99 As New SqlConnection("Data Source=crm-db.example,1433;Initial Catalog=Crm_DB;User Id=crm_admin;Password=<password>")
                SQLConnection_Godaddy99.Open()
                Alternate_Server_Connections.Godaddy_Connection_Status = True
                CRM_Connection_String = "Data Source=crm-db.example,1433;Initial Catalog=Crm_DB;User Id=crm_admin;Password=<password>"
                SQLConnection_Godaddy99.Close()
            End Using
        Catch ex As Exception

        End Try

        ' The third server is tried only as a fallback when the second was unreachable, and it
        ' reuses the same status flag.
        If Alternate_Server_Connections.Godaddy_Connection_Status = False Then
            Try
                Dim login_getting_Query As String = Nothing
                login_getting_Query = "Select  * from Server_setup_version where Id = 1 "
                Using SQLConnection_Godaddy99 As New SqlConnection("Data Source=203.0.113.10;Initial Catalog=Legacy_CRM;Persist Security Info=True;User ID=legacy_user;Password=<password>;Connection Timeout=10")
                    SQLConnection_Godaddy99.Open()
                    Alternate_Server_Connections.Godaddy_Connection_Status = True
                    CRM_Connection_String = "Data Source=203.0.113.10;Initial Catalog=Legacy_CRM;Persist Security Info=True;User ID=legacy_user;Password=<password>"
                    SQLConnection_Godaddy99.Close()
                End Using
            Catch ex As Exception
            End Try
        End If
        ' Outcomes: second or third reached plus first reached gives the first as alternate and
        ' 750. Second or third alone leaves no alternate and Time_2_add_For_server unchanged.
        ' First alone makes it the CRM string with 330. None reached leaves the CRM string
        ' Nothing.
        If Alternate_Server_Connections.Godaddy_Connection_Status = True Then
            If Alternate_Server_Connections.Azure_Connection_Status = True Then
                Time_2_add_For_server = 750
                Alternate_Server_Connections.Alternate_Connection_string = "Data Source=sql-primary.example;Initial Catalog=Audit_DB;User Id=app_user;Password=<password>;Connection Timeout=10"
            End If
        ElseIf Alternate_Server_Connections.Godaddy_Connection_Status = False Then
            If Alternate_Server_Connections.Azure_Connection_Status = True Then
                CRM_Connection_String = "Data Source=sql-primary.example;Initial Catalog=Audit_DB;User Id=app_user;Password=<password>;Connection Timeout=10"
                Time_2_add_For_server = 330
            End If
        End If
    End Sub


    ''' <summary>
    ''' Names are collected before any workbook is closed, because closing shifts the indices of the
    ''' Workbooks collection. With three books, closing book 1 would turn book 3 into book 2.
    ''' </summary>
    Public Shared Sub Close_all_opened_Excel_workbooks()
        Dim List_of_excel_Name As New ArrayList()
        Dim workbookcount = Globals.ThisAddIn.Application.Workbooks.Count

        For i As Integer = 1 To workbookcount
            Dim Excel_name = Globals.ThisAddIn.Application.Workbooks(i).Name
            List_of_excel_Name.Add(Excel_name)
        Next

        For i As Integer = 0 To List_of_excel_Name.Count - 1
            Dim workbook_name As String = List_of_excel_Name(i).ToString
            ' Turning alerts off stops save prompts from blocking the loop; this method does not
            ' turn them back on.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' Only names containing "xls" on writable books are saved explicitly; any other
            ' workbook is closed without a Save call.
            If workbook_name.Contains("xls") AndAlso Not Globals.ThisAddIn.Application.Workbooks(workbook_name).ReadOnly Then
                Globals.ThisAddIn.Application.Workbooks(workbook_name).Save()
            End If
            Try
                Globals.ThisAddIn.Application.Workbooks(workbook_name).Close()
            Catch ex As Exception
                ' Fallback when closing by name fails: the active workbook is saved, then the
                ' close is retried with ".xlsx" and then ".xls" appended. An error from the last
                ' retry propagates to the caller.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Try
                    Globals.ThisAddIn.Application.Workbooks(workbook_name + ".xlsx").Close()
                Catch ex1 As Exception
                    Globals.ThisAddIn.Application.Workbooks(workbook_name + ".xls").Close()
                End Try

            End Try

        Next

    End Sub


    ''' <summary>
    ''' Holds day, month and year as separate strings rather than a DateTime.
    ''' </summary>
    Private Structure CurrentDate
        Public Day As String
        Public Month As String
        Public Year As String
    End Structure

    ''' <summary>
    ''' Settings for a scheduled task kept as plain fields. Booleans are on/off switches paired with
    ''' text fields for their values, such as Random_Delay with Random_Delay_Value and
    ''' EndBoundary_Status with EndBoundary_Value.
    ''' </summary>
    Public Structure Task_Scheduler
        Public Name As String
        Public Author As String
        Public Description As String
        Public TaskType As String
        Public TriggerType As String
        Public StartBoundary As String
        Public Recur_value As String
        Public SCH_WeekDay_Names As String
        Public SCH_Month_Names As String
        Public SCH_Days As String
        Public Random_Delay As Boolean
        Public Random_Delay_Value As String
        Public Task_Repeat As Boolean
        Public Task_Repeat_Value As String
        Public Task_Repeat_Duration As String
        Public After_Task_Repeat_Duration As Boolean
        Public Trigger_Execution_TimeLimit_Status As Boolean
        Public Trigger_Execution_TimeLimit_Value As String
        Public EndBoundary_Status As Boolean
        Public EndBoundary_Value As String
        Public Trigger_Enabled As Boolean
        Public Action As String
        Public Program_or_Script As String
        Public Arguments As String
        Public Idle_Status As Boolean
        Public Computer_Idle_Value As String
        Public Computer_Wait_Idle_Value As String
        Public Ceases_To_be_Idle As Boolean
        Public Restart_idle_resumes As Boolean
        Public Computer_is_on_AC_Power As Boolean
        Public Computer_is_on_Battery_Power As Boolean
        Public Wake_the_Computer As Boolean
        Public Allow_Demand As Boolean
        Public Missed_Task_Run_As_Possible As Boolean
        Public Task_Fails_Restart_every_Status As Boolean
        Public Task_Fails_Restart_every_Time As String
        Public Task_Fails_Restart_every_Attempt As String
        Public Settings_Execution_Time_Limit_Status As Boolean
        Public Settings_Execution_Time_Limit As String
        Public Allow_Hard_Terminate As Boolean
        Public Delete_task_After_Status As Boolean
        Public Delete_task_After_Value As String
        Public Multiple_Instance_Option As String
        Public Created_Date As DateTime
        Public Status As Boolean
        Public Wakeup_Mode As String
    End Structure


End Class
