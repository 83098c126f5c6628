' Startup routine for the WinCAAT executable. main first prepares folders under the common
' application data path. It then branches on the command-line arguments. With no arguments, it
' waits briefly for any other running WinCAAT process to close, then opens either the
' version-mismatch dialog or the troubleshooter form. With arguments, it validates the second one
' and hands all three to a dispatcher. Exceptions are swallowed at every stage, so a failing step
' silently ends or skips work instead of stopping the program.
Imports System.Management
Imports System.IO
Imports System.Threading
Imports PRISAREX_PF

Namespace WinCAAT
Partial Public Class Class_exe_Loading

    Dim surrender_status_count As Integer = 0


    Dim strMotherboardID As String
    Dim FUID As String
    Dim MAC_Address As String

    Shared eCAAT_LANG As Date
    Shared TCAAT_LANG As Date
    Shared eCTemplate_LANG As Date
    Shared eCAATBI_LANG As Date
    Shared eCAATTS_LANG As Date
    Shared TCTemplate_LANG As Date
    Shared sCAAT_LANG As Date
    Shared eCAATPro_LANG As Date
    Shared TCAATPro_LANG As Date
    Shared eCTemplatePro_LANG As Date
    Shared TCTemplatePro_LANG As Date
    Shared SCTemplate_LANG As Date

    Shared GSTCAAT_LANG As Date

    Dim Registry_Key_Folder_available As New ArrayList
    Shared Copy_Local_Machine_Status As Boolean = False

    Shared eCAAT_Status_server As Boolean = False
    Shared TCAAT_Status_Server As Boolean = False
    Shared eC_Template_Status_Server As Boolean = False
    Shared eCAAT_BI_Status_server As Boolean = False
    Shared eCAAT_TS_Status_Server As Boolean = False
    Shared TC_Template_Status_Server As Boolean = False
    Shared SCAAT_Status_server As Boolean = False
    Shared eCAATPro_Status_server As Boolean = False
    Shared TCAATPro_Status_Server As Boolean = False
    Shared eC_TemplatePro_Status_Server As Boolean = False
    Shared TC_TemplatePro_Status_Server As Boolean = False
    Shared SC_Template_Status_Server As Boolean = False

    Shared GSTCAAT_Status_Server As Boolean = False

    ''' <summary>
    ''' Starts True; main shows the blocked-by-firewall message only when both this flag and
    ''' Blocked_from_server are true.
    ''' </summary>
    Shared Internet As Boolean = True
    Shared Gone_through_with_Server_process As Boolean = False

    Shared Notify_Remaining_Days As Integer = 0
    Shared Notify_dictionary As New Dictionary(Of String, Integer)


    Shared Sub main()
        ' Set before anything else because every folder path below is built from it.
        pfFolderPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        '----------------------------------------------------------- To copy WNC Files to Installation folder ------------------------------
        Try
            ' Any failure here is ignored, so startup continues even if the customer folder cannot
            ' be created.
            Create_Customer_Folder_in_Location()
        Catch ex As Exception
        End Try

        ' SetAttributes replaces all existing attributes with Hidden alone. If About_Images is
        ' missing, it throws, and the WNC_Files cleanup below is skipped because both steps share
        ' this Try.
        Try
            IO.File.SetAttributes(pfFolderPath + "\PRISAREX\eCAAT\About_Images", FileAttributes.Hidden)

            ' Delete files in eCAAT folder
            If Directory.Exists(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files") Then
                For Each oldfileCAAT As String In Directory.GetFiles(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files")

                    System.IO.File.Delete(oldfileCAAT)
                Next
            End If
        Catch ex As Exception
        End Try


        '-----------------------------------------------------------------------------------------------------------------------------------
        Dim list_ARG As String() = Environment.GetCommandLineArgs()

        Dim argument1 As String
        Dim argument2 As String
        Dim argument3 As String

        Try

            ' GetCommandLineArgs puts the executable path at index 0, so a length of 1 means the
            ' program was started with no arguments.
            If list_ARG.Length = 1 Then
                Dim count As Integer = 0
                Try
                    ' The process count includes this instance, so more than one means another
                    ' copy is running. Each pass sleeps one second; counts 1 to 3 retry, and on
                    ' count 4 the message appears. Another copy therefore has about four seconds
                    ' to exit.
                    While (True)
                        Dim Total_Processes = Process.GetProcessesByName("WinCAAT")
                        If Total_Processes.Length > 1 Then
                            System.Threading.Thread.Sleep(1000)
                            count += 1
                            If Not count > 3 Then
                                Continue While
                            Else
                                MessageBox.Show("Another instance of WinCAAT Troubleshooter is already open!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                        Else
                            Exit While
                        End If
                    End While
                    Try
                        frmactivation.Set_My_Version()
                    Catch ex As Exception

                    End Try
                    ' Removes the dots so the version becomes a single integer, for example
                    ' "1.2.3" becomes 123, before it is passed to the precheck.
                    Dim num As Integer = CInt(myVersion.Replace(".", ""))
                    ' A True result shows the dialog comparing the registry's display version with
                    ' this build's version instead of running the troubleshooter.
                    If (Prechecking_Forms_Befor_opening_EXE(num) = True) Then
                        Dim frm As New Frm_Mismatch_VSTO
                        frm.Lbl_VSTO_Old_Version.Text = "Version to be removed : " & my_Reg_Display_Version
                        frm.Lbl_VSTO_New_Version.Text = "Version to be installed : " & myVersion
                        frm.ShowDialog()
                    Else
                        processThread.Show("Troubleshooting WinCAAT software...Please Wait")
                        Try
                            ' The CRM connection choice is attempted only while a network is
                            ' available; errors from it are ignored.
                            If My.Computer.Network.IsAvailable = True Then

                                Check_for_Which_CRM_Connection_String_to_Use()
                            End If
                        Catch ab As Exception
                        End Try
                        EndPrb()
                        Dim frm As New Frm_WinCAAT_EXE
                        frm.ShowDialog()
                    End If
                    ' Ends main here so the no-argument path never reaches the argument parsing
                    ' below.
                    Exit Sub
                Catch ex As Exception
                End Try

            End If
            argument1 = Nothing
            argument2 = Nothing
            argument3 = Nothing
            ' The positions map out of order: index 1 goes to argument2, index 2 to argument3, and
            ' index 3 to argument1. Extra arguments are ignored and missing ones stay Nothing. For
            ' example, "WinCAAT.exe A B" gives argument2 = A, argument3 = B and argument1 =
            ' Nothing.
            For xyz As Integer = 0 To list_ARG.Length - 1
                If xyz = 1 Then
                    argument2 = list_ARG(1).ToString        'System Instance
                ElseIf xyz = 2 Then
                    argument3 = list_ARG(2).ToString        'Launch Mode
                ElseIf xyz = 3 Then
                    argument1 = list_ARG(3).ToString
                End If
            Next

            Try
                ' If argument2 is Nothing, ToString throws and the catch below ends main without
                ' dispatching anything.
                Validate_with_parametersName(argument2.ToString())
                If Blocked_from_server = True And Internet = True Then
                    EndProgressBar()
                    MessageBox.Show("Anti-virus / Firewall has blocked WinCAAT software. Please add WinCAAT.exe as an exception in your anti-virus & firewall settings." & vbNewLine & vbNewLine & "If you have already unblocked WinCAAT software, please re-perform this function.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    EndProgressBar()
                    ' The arguments are passed in a different order from their command-line
                    ' positions: argument2, then argument3, then argument1.
                    Pass_Arguments_and_Decide_The_functions_to_Use(argument2, argument3, argument1)
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    Shared Available_Registry_Folders As New ArrayList
    Shared My_Exipry_days_Count As New ArrayList

    Shared Digit16_ArrayList As New ArrayList
    Shared Digit16_Demo_Arraylist As New ArrayList
    Shared Digit16_PAID_Arraylist As New ArrayList





End Class
End Namespace
