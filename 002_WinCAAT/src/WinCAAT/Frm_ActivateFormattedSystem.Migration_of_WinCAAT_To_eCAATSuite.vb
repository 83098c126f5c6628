' Re-activates modules that were already activated for this same computer, by matching its
' hardware identity and a serial number against activation records on a server.
' Migration_of_WinCAAT_To_eCAATSuite reads four hardware identifiers into shared fields, validates
' the form's client name and serial text, and requires a network. It then queries thirteen module
' tables in one statement and collects every matching module label. Each label drives a per-module
' activation call, after which the whole list goes to server tracking and local setup routines,
' the licence is checked online or offline, and the form closes.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Math
Imports System.Net.Mail
Imports System.Net.NetworkInformation
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports System.Threading.Thread
Imports Microsoft.Win32.Registry
Imports Microsoft.Win32
Imports PRISAREX_PF
Namespace WinCAAT
Partial Public Class Frm_ActivateFormattedSystem
    Inherits System.Windows.Forms.Form


    Private Structure CurrentDate
        Public Day As String
        Public Month As String
        Public Year As String
    End Structure

    Private Structure MyPresentdate
        Public Day As String
        Public Month As String
        Public Year As String
    End Structure

    Sub Migration_of_WinCAAT_To_eCAATSuite(ByVal Serialkey As String)
        ' The parameter is stored in the shared Master_SerialNumber before anything else, because
        ' both the module check below and the server query read the serial from that field rather
        ' than from the text box.
        Master_SerialNumber = Serialkey

        Try
            ' Each hardware read has its own Try, so one failing lookup blanks only its own field.
            ' A blank field is still sent to the query, where it matches only stored rows whose
            ' column is also the empty string.
            System_Mother_Board = cHardware.GetMotherBoardID.Trim.ToString
        Catch ex As Exception
            System_Mother_Board = ""
        End Try
        Try
            System_Processor_ID = cHardware.GetProcessorId.Trim.ToString
        Catch ex As Exception
            System_Processor_ID = ""
        End Try
        Try
            ' Only the volume serial of drive C is read, so the stored record must have been
            ' created from that same drive.
            System_VolumeSerial = cHardware.GetVolumeSerial("C").Trim.ToString
        Catch ex As Exception
            System_VolumeSerial = ""
        End Try
        Try
            System_MAC_Address = cHardware.GetMACAddress.Trim.ToString
        Catch ex As Exception
            System_MAC_Address = ""
        End Try

        ' These setup calls run before any input check, so they also run when the client name or
        ' serial is later rejected. A failure while creating the folders and tree file is ignored.
        Check_Microsoft_Wave_3xl_SubKey_available()
        Try
            Create_Tree_DB_file_And_Create_Folders_in_ProgramDATA()
        Catch ex As Exception

        End Try
        ' The name is rejected when it is empty or only whitespace, because Trim leaves length 0.
        ' Each rejection in this block ends the progress bar, shows a message and returns before
        ' the server is contacted.
        If Txt_ClientName.Text = vbNullString Or Len(Txt_ClientName.Text.Trim) = 0 Then
            Call EndProgressBar()
            MessageBox.Show("Specify the Client Name", "WINCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Txt_16DigitSerialNumber.Text = vbNullString Then
            EndProgressBar()
            MessageBox.Show("Specify the Serial Number", "WINCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' The serial text must be exactly 19 characters, so 18 or 20 are both refused. These
        ' checks read Txt_16DigitSerialNumber, while the query further down uses
        ' Master_SerialNumber from the parameter.
        If Txt_16DigitSerialNumber.Text.Length <> 19 Then
            EndProgressBar()
            MessageBox.Show("Specify a correct Serial Number", "WINCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Try
            ' IsAvailable only reports that some network connection exists, not that the
            ' activation server can be reached.
            If My.Computer.Network.IsAvailable Then
            Else
                EndProgressBar()
                MessageBox.Show("There is no internet connection. Internet connection is required.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("There is no internet connection. Internet connection is required.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try

        ' The wait window opened here is closed on every later exit path of this method: the
        ' empty-result branch, the normal end and the outer Catch.
        processThread.Show("Activating the Same System, Please Wait")


        Migration_From_eCAAT_to_eCAAT_Family.Check_for_Modules_Activated_for_Specified_Serial_Number(Master_SerialNumber)


        Dim strsql As String
        Dim reader As SqlDataReader
        strsql = Nothing
        Dim assark As New ArrayList()

        ' One UNION ALL statement covers thirteen module tables, and each SELECT tags its rows
        ' with a fixed module label. A row qualifies only when all four hardware values and the
        ' serial match, Activation_Status is 1, and both Surrender_Status and Archive_status are
        ' 0. A machine with two active modules therefore returns two rows.
        strsql = "select 'eCAAT' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_eCAAT where Mother_Board = @Mother_Board and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 union all select 'TCAAT' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_TCAAT where Mother_Board = @Mother_Board and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 union all select 'eCTemplate' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_eCTemplate where Mother_Board = @Mother_Board and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 union all select 'eCAAT BI' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_eCAAT_BI where Mother_Board = @Mother_Board and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 union all select 'eCAAT TS' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_eCAAT_TS where Mother_Board = @Mother_Board and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 union all select 'TCTemplate' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_TCTemplate where Mother_Board = @Mother_Board and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 union all select 'SCAAT' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_sCAAT where Mother_Board = @Mother_Board and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 union all select 'eCAAT_Pro' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_eCAAT_Pro where Mother_Board = @Mother_Board and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 union all select 'TCAAT_Pro' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_TCAAT_Pro where Mother_Board = @Mother_Board and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 union all select 'eCTemplate_Pro' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_eCTemplate_pro where Mother_Board = @Mother_Board and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 union all select 'TCTemplate_Pro' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_TCTemplate_pro where Mother_Board = @Mother_Board and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 union all select 'SCTemplate' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_SCTemplate where Mother_Board = @Mother_Board and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0 union all select 'GSTCAAT' as [Module],[Sc_No],[CUST_ID] from SerialNoKey_MST_GMS where Mother_Board = @Mother_Board and Processor_ID = @Processor_ID and MAC_Address = @MAC_Address and Volume_Serial = @Volume_Serial and Generated_serialNo = @Serial_No and Activation_Status = 1 and Surrender_Status = 0 and Archive_status = 0"

        Using conn As New SqlConnection(CRM_Connection_String)
            conn.Open()
            Using comm As New SqlCommand(strsql, conn)
                ' If(x, "") turns a field that is Nothing into an empty string, so every parameter
                ' carries a value when the command runs.
                comm.Parameters.AddWithValue("@Mother_Board", If(System_Mother_Board, ""))
                comm.Parameters.AddWithValue("@Processor_ID", If(System_Processor_ID, ""))
                comm.Parameters.AddWithValue("@MAC_Address", If(System_MAC_Address, ""))
                comm.Parameters.AddWithValue("@Volume_Serial", If(System_VolumeSerial, ""))
                comm.Parameters.AddWithValue("@Serial_No", If(Master_SerialNumber, ""))
                reader = comm.ExecuteReader()

                ' Every returned row adds its label to assark, and a table with two matching rows
                ' adds its label twice. Primary_Key_SC_No and Cust_ID are overwritten on each row,
                ' so they keep the values from whichever row is read last.
                Do While reader.Read
                    assark.Add(reader.Item(0))
                    Primary_Key_SC_No = reader.Item(1).ToString
                    Cust_ID = reader.Item(2).ToString
                Loop
                reader.Close()
            End Using
            conn.Close()
        End Using

        Try


            ' An empty list means nothing matched, whether from changed hardware, a wrong serial,
            ' or a record that is inactive, surrendered or archived. A single message covers all
            ' of these cases.
            If assark.Count = 0 Then
                processThread.Close()
                MessageBox.Show("Previous installations of WinCAAT Products have not been detected on this system or license has not been activated yet or is surrendered or already active or invalid serial number entered.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            Else


                Try
                    ' UserType "0" works under HKEY_CURRENT_USER and "1" under HKEY_LOCAL_MACHINE.
                    ' The Software\WinCAAT tree is deleted only when all ten availability flags
                    ' are False. Deleting with throwOnMissing True raises an error if the key is
                    ' absent, and that error is swallowed by the Catch.
                    If UserType = "0" Then
                        Dim keys As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\" & kstrRegSubKeyName, True)
                        If Java_Registry_Available = False And Java_e_Registry_Available = False And Java_T_Registry_Available = False And Java_CE_Registry_Available = False And Java_IB_Registry_Available = False And Java_ST_Registry_Available = False And Java_CT_Registry_Available = False And Java_S_Registry_Available = False And Java_eP_Registry_Available = False And Java_TP_Registry_Available = False Then
                            Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\WinCAAT", True)
                        End If
                    ElseIf UserType = "1" Then
                        Dim keys As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\" & kstrRegSubKeyName, True)
                        If Java_Registry_Available = False And Java_e_Registry_Available = False And Java_T_Registry_Available = False And Java_CE_Registry_Available = False And Java_IB_Registry_Available = False And Java_ST_Registry_Available = False And Java_CT_Registry_Available = False And Java_S_Registry_Available = False And Java_eP_Registry_Available = False And Java_TP_Registry_Available = False Then
                            Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree("Software\WinCAAT", True)
                        End If
                    End If
                Catch ex As Exception

                End Try

                ' Labels are compared as exact strings. Only six of the thirteen labels run an
                ' activation method here, but every label stays in assark and reaches the tracking
                ' and setup calls below. A duplicated label runs its activation method once per
                ' occurrence.
                For g = 0 To assark.Count - 1

                    If assark(g).ToString = "eCAAT" Then
                        Activate_Particular_Module_eCAAT()
                    ElseIf assark(g).ToString = "TCAAT" Then

                    ElseIf assark(g).ToString = "eCTemplate" Then
                        Activate_Particular_Module_eCTemplate()
                    ElseIf assark(g).ToString = "eCAAT BI" Then

                    ElseIf assark(g).ToString = "eCAAT TS" Then

                    ElseIf assark(g).ToString = "TCTemplate" Then

                    ElseIf assark(g).ToString = "SCAAT" Then
                        Activate_Particular_Module_sCAAT()
                    ElseIf assark(g).ToString = "eCAAT_Pro" Then
                        Activate_Particular_Module_eCAAT_Pro()
                    ElseIf assark(g).ToString = "TCAAT_Pro" Then

                    ElseIf assark(g).ToString = "eCTemplate_Pro" Then
                        Activate_Particular_Module_eCTemplate_Pro()
                    ElseIf assark(g).ToString = "TCTemplate_Pro" Then

                    ElseIf assark(g).ToString = "SCTemplate" Then
                        Activate_Particular_Module_SC_Template()
                    ElseIf assark(g).ToString = "GSTCAAT" Then

                    End If


                Next

                '--------------------------------------------------------------------------

                Try
                    ' The full module list is passed on. Any exception is ignored, so a failed
                    ' server insert does not stop the registry setup or the success message.
                    Insert_Activated_Details_In_server_Recover_Format_Track(assark)
                Catch ex As Exception

                End Try


                '--------------------------------------------------------------------------

                Try
                    If assark.Count > 0 Then
                        ' Inside this Else branch assark is never empty, so this call always
                        ' receives at least one label.
                        Create_Java_Details_In_Registry_and_Treedb_file(assark)
                    End If
                Catch ex As Exception

                End Try

                If UserType = "1" Then
                    ' This runs only for UserType "1", after the per-module setup above has
                    ' completed.
                    Call Migration_From_eCAAT_to_eCAAT_Family.CreateRegKeysNew_from_Local_Machine_to_CurrentUser()
                End If

                '---------------------------------------------------------------------

                If My.Computer.Network.IsAvailable Then
                    ' The online check is used when a network is present at this moment, and the
                    ' offline check otherwise. The Boolean result does not alter what happens next
                    ' in this method.
                    If Class_exe_Loading.Check_With_Server_For_License_Expiry_Date() = True Then
                    Else

                    End If


                Else
                    If Class_exe_Loading.Offline_verification_for_exe_Logic() = True Then
                    Else

                    End If

                End If
                '---------------------------------------------------------------------

                processThread.Close()

                Try
                    ' Every process named EXCEL is asked to close, not only ones this tool started. Any
                    ' error ends the loop and is ignored.
                    Dim Proc() As Process = Process.GetProcessesByName("EXCEL")
                    If Proc.Length > 0 Then
                        Dim pc As Process
                        For Each pc In Proc
                            pc.CloseMainWindow()
                        Next
                    End If

                Catch ex As Exception

                End Try
                ' When Hide_Msg_box_for_Combo_Offer is True the success message is suppressed, but
                ' the remaining steps still run.
                If Hide_Msg_box_for_Combo_Offer = True Then
                Else
                    MessageBox.Show("Re-activation successful!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                End If

                ' The batch file is rewritten from the embedded resource every time before it
                ' runs. This keeps it present in WNC_Files, and Wait_For_Process_to_Complete then
                ' runs it with the chosen argument.
                If Chk_Open_Excel.Checked = True Then
                    Try
                        ' The -a argument is passed only when the test data workbook exists.
                        If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_Test_Data1.xlsx") = True Then
                            SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", My.Resources.WinCAAT)
                            Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", "-a")

                        Else
                            SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", My.Resources.WinCAAT)
                            Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", "")
                        End If
                    Catch ex As Exception

                    End Try

                End If

                ' The form closes only on the success path. The empty-result exit and the outer
                ' Catch leave it open so the user can correct the input.
                Me.Close()

            End If

        Catch ex As Exception
            ' Any error inside the activation sequence closes the wait window without showing a
            ' message. Steps that already ran, such as the registry deletion, are not undone.
            processThread.Close()
        End Try

    End Sub

End Class
End Namespace
