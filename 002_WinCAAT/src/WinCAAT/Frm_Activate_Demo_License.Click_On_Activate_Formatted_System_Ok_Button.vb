' Activates a demo license on this machine for the form. The handler first checks that the network
' is available and that the serial number verifies. It then asks the CRM database which modules
' are enabled on the matching serial row that is not yet activated, and runs the local activation
' for each module. After that it marks the row as activated, storing this machine's hardware
' identifiers, first in the primary database and then in an alternate database.
' WinCAAT_Suite_Combo_Activation_for_Demo_License fills the shared hardware fields that the update
' reads, and it sets the button caption that the handler checks for. Other state comes from form-
' and module-level fields such as EmailID_Holder_CustID, Demo_Customers_Serial_Key_Mst_Cust_ID and
' UserType. On success the handler asks processes named EXCEL to close, reports success, can run a
' batch file extracted from resources, and closes the form.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports WinCAAT
Imports System.Management
Imports System.Security.Cryptography
Imports System.IO
Imports System.Net.Mail
Imports PRISAREX_PF

Namespace WinCAAT
Partial Public Class Frm_Activate_Demo_License
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Doubles each single quote so that a value can sit inside a quoted SQL literal; for example
    ''' O'Neil becomes O''Neil. Only the alternate-database update uses it, because that statement
    ''' is built as text rather than with parameters.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' The whole activation path runs only when the button caption matches the verify text, so any
    ''' other caption makes this a no-op. It exits early when the network is unavailable, when the
    ''' serial fails verification, or when no modules are found. The form closes only on the full
    ''' success path.
    ''' </summary>
    Sub Click_On_Activate_Formatted_System_Ok_Button()


        ' In a Windows Forms caption, a doubled ampersand stands for a literal ampersand, so this
        ' compares against the exact stored text and not the displayed text.
        If Btn_ActivateSurrender.Text = "Verify && Activate" Then
            Call Activation_Global_Variables.STartProgressBar()


            'Internet Availability
            Try
                ' An unavailable network ends the progress bar and stops activation before the
                ' serial is checked or anything is written.
                If My.Computer.Network.IsAvailable = True Then
                Else
                    Call Activation_Global_Variables.EndProgressBar()
                    MessageBox.Show("There is no internet connection. Internet connection is required.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Catch ex As Exception
                MessageBox.Show("There is no internet connection. Internet connection is required.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try


            ' A False result stops activation here; this method shows no message of its own on
            ' that path, it only ends the progress bar.
            If Demo_Verify_SerialNumber() = False Then
                Call Activation_Global_Variables.EndProgressBar()

                Exit Sub
            End If


            Call Activation_Global_Variables.EndProgressBar()
            ' This call's outcome is not checked, so activation continues whatever it finds.
            Call Check_Microsoft_Wave_3xl_SubKey_available()


            'Creating Tree DB File
            Try
                ' Failures while creating the tree file or folders are swallowed, so activation
                ' goes on to the database steps.
                Call Create_Tree_DB_file_And_Create_Folders_in_ProgramDATA()
            Catch ex As Exception

            End Try


            '*****Check if the Serial number is activated in MASTER ONCE BEFORE******


            processThread.Show("Activating License, Please Wait")

            Dim SqlStringQuery As String = Nothing
            Dim CRM_readset As SqlDataReader
            Dim Module_List As New ArrayList
            ' Each UNION ALL branch returns one row, carrying a module name, when that module's
            ' flag column is 1 on the row whose serial, customer and ID match and whose
            ' activation_status is still 0. For example, a row with eCAAT = 1 and GMS = 1 yields
            ' eCAAT and GSTCAAT. Wrong keys or a serial that is already activated yield no rows.
            ' If several rows match the three keys, a module name can appear more than once.
            SqlStringQuery = "select 'eCAAT' as [Module] from Demo_Customers_Serial_Key_Mst where Generated_SerialNo = @SerialNo and Demo_CustID = @CustID and ID = @ID and activation_status = 0 and eCAAT = 1 " &
                                      " union all select 'TCAAT' as [Module] from Demo_Customers_Serial_Key_Mst where Generated_SerialNo = @SerialNo and Demo_CustID = @CustID and ID = @ID and activation_status = 0 and TCAAT = 1 " &
                                      " union all select 'eCTemplate' as [Module] from Demo_Customers_Serial_Key_Mst where Generated_SerialNo = @SerialNo and Demo_CustID = @CustID and ID = @ID and activation_status = 0 and eC_Template = 1 " &
                                      " union all select 'eCAAT BI' as [Module] from Demo_Customers_Serial_Key_Mst where Generated_SerialNo = @SerialNo and Demo_CustID = @CustID and ID = @ID and activation_status = 0 and eCAAT_BI = 1 " &
                                      " union all select 'eCAAT TS' as [Module] from Demo_Customers_Serial_Key_Mst where Generated_SerialNo = @SerialNo and Demo_CustID = @CustID and ID = @ID and activation_status = 0 and eCAAT_TS = 1" &
                                      " union all select 'TCTemplate' as [Module] from Demo_Customers_Serial_Key_Mst where Generated_SerialNo = @SerialNo and Demo_CustID = @CustID and ID = @ID and activation_status = 0 and TC_Template = 1" &
                                      " union all select 'SCAAT' as [Module] from Demo_Customers_Serial_Key_Mst where Generated_SerialNo = @SerialNo and Demo_CustID = @CustID and ID = @ID and activation_status = 0 and sCAAT = 1" &
                                       " union all select 'eCAAT_Pro' as [Module]from Demo_Customers_Serial_Key_Mst where Generated_SerialNo = @SerialNo and Demo_CustID = @CustID and ID = @ID and activation_status = 0 and eCAAT_Pro = 1" &
                                     " union all select 'TCAAT_Pro' as [Module]from Demo_Customers_Serial_Key_Mst where Generated_SerialNo = @SerialNo and Demo_CustID = @CustID and ID = @ID and activation_status = 0 and TCAAT_Pro = 1" &
                                    " union all select 'eCTemplate_Pro' as [Module]from Demo_Customers_Serial_Key_Mst where Generated_SerialNo = @SerialNo and Demo_CustID = @CustID and ID = @ID and activation_status = 0 and eCTemp_Pro = 1" &
                                        " union all select 'TCTemplate_Pro' as [Module]from Demo_Customers_Serial_Key_Mst where Generated_SerialNo = @SerialNo and Demo_CustID = @CustID and ID = @ID and activation_status = 0 and TCTemp_Pro =1 " &
                                        " union all select 'SCTemplate' as [Module]from Demo_Customers_Serial_Key_Mst where Generated_SerialNo = @SerialNo and Demo_CustID = @CustID and ID = @ID and activation_status = 0 and SCTemplate = 1 " &
                                        " union all select 'GSTCAAT' as [Module]from Demo_Customers_Serial_Key_Mst where Generated_SerialNo = @SerialNo and Demo_CustID = @CustID and ID = @ID and activation_status = 0 and GMS = 1"

            ' Connection or query failures in this block are outside every Try in this method, so
            ' they propagate to the caller.
            Using CRM_CON As New SqlConnection(CRM_Connection_String)
                CRM_CON.Open()
                Using CRM_CMD = New SqlCommand(SqlStringQuery, CRM_CON)
                    ' The serial is passed exactly as typed, with no trimming, and the two IDs are
                    ' converted with CStr. These same three values form the where clause of the
                    ' later update.
                    CRM_CMD.Parameters.AddWithValue("@SerialNo", Txt_16DigitSerialNumber.Text)
                    CRM_CMD.Parameters.AddWithValue("@CustID", CStr(EmailID_Holder_CustID))
                    CRM_CMD.Parameters.AddWithValue("@ID", CStr(Activation_Global_Variables.Demo_Customers_Serial_Key_Mst_Cust_ID))
                    CRM_readset = CRM_CMD.ExecuteReader
                    While CRM_readset.Read = True
                        ' Item(0) is the Module column; it is stored as an object and converted
                        ' with ToString when dispatched below.
                        Module_List.Add(CRM_readset.Item(0))
                    End While
                    CRM_readset.Close()
                End Using
                CRM_CON.Close()
            End Using
            Try
                ' An empty list covers an unknown serial, mismatched IDs and a serial whose
                ' activation_status is already 1. One message serves all of them, and the exit
                ' happens before any registry or database change.
                If Module_List.Count = 0 Then
                    processThread.Close()
                    MessageBox.Show("Entered serial number is invalid or the activation limit allocated for this serial number " &
                "has been exceeded. Please contact Prisarex Infotech Ltd.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                'Removing the WinCAAT registry key when no Java registry details are available
                Dim regKey As Microsoft.Win32.RegistryKey
                ' When every Java registry flag is False, the whole subkey tree is deleted: from
                ' the current user hive when UserType is "0", and from the local machine hive when
                ' it is "1". Any other UserType skips deletion. A missing key makes
                ' DeleteSubKeyTree throw, because its second argument is True, and denied access
                ' also throws; both are caught and ignored.
                Try
                    If UserType = "0" Then
                        regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\" + kstrRegSubKeyName, True)
                        If Java_Registry_Available = False And Java_e_Registry_Available = False And Java_T_Registry_Available = False And Java_CE_Registry_Available = False And Java_IB_Registry_Available = False And Java_ST_Registry_Available = False And Java_CT_Registry_Available = False And Java_S_Registry_Available = False And Java_eP_Registry_Available = False And Java_TP_Registry_Available = False Then

                            Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\WinCAAT", True)

                        End If

                    ElseIf UserType = "1" Then
                        regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\" + kstrRegSubKeyName, True)
                        If Java_Registry_Available = False And Java_e_Registry_Available = False And Java_T_Registry_Available = False And Java_CE_Registry_Available = False And Java_IB_Registry_Available = False And Java_ST_Registry_Available = False And Java_CT_Registry_Available = False And Java_S_Registry_Available = False And Java_eP_Registry_Available = False And Java_TP_Registry_Available = False Then
                            Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree("Software\WinCAAT", True)
                        End If
                    End If
                Catch ex As Exception

                End Try
                '**************End*****************************

                For Module_List_Loop As Integer = 0 To Module_List.Count - 1
                    ' Both sides are lowercased, so case differences between the query's names and
                    ' these literals do not matter; for example "SCAAT" from the query matches
                    ' "sCAAT" and "eCAAT_Pro" matches "eCAAT_pro". Names that are not listed are
                    ' skipped. A name that appears twice runs its routine twice.
                    If LCase(Module_List(Module_List_Loop).ToString) = LCase("eCAAT") Then
                        Activate_Particular_Module_eCAAT()
                    ElseIf LCase(Module_List(Module_List_Loop).ToString) = LCase("TCAAT") Then
                        Activate_Particular_Module_TCAAT()
                    ElseIf LCase(Module_List(Module_List_Loop).ToString) = LCase("eCTemplate") Then
                        Activate_Particular_Module_eCTemplate()
                    ElseIf LCase(Module_List(Module_List_Loop).ToString) = LCase("eCAAT BI") Then
                        Activate_Particular_Module_eCAATBI()
                    ElseIf LCase(Module_List(Module_List_Loop).ToString) = LCase("eCAAT TS") Then
                        Activate_Particular_Module_eCAATTS()
                    ElseIf LCase(Module_List(Module_List_Loop).ToString) = LCase("TCTemplate") Then
                        Activate_Particular_Module_TCTemplate()
                    ElseIf LCase(Module_List(Module_List_Loop).ToString) = LCase("sCAAT") Then
                        Activate_Particular_Module_sCAAT()
                    ElseIf LCase(Module_List(Module_List_Loop).ToString) = LCase("eCAAT_pro") Then
                        Activate_Particular_Module_eCAAT_Pro()
                    ElseIf LCase(Module_List(Module_List_Loop).ToString) = LCase("TCAAT_Pro") Then
                        Activate_Particular_Module_TCAAT_Pro()
                    ElseIf LCase(Module_List(Module_List_Loop).ToString) = LCase("eCTemplate_Pro") Then
                        Activate_Particular_Module_eCTemplate_Pro()
                    ElseIf LCase(Module_List(Module_List_Loop).ToString) = LCase("TCTemplate_Pro") Then
                        Activate_Particular_Module_TCTemplate_Pro()
                    ElseIf LCase(Module_List(Module_List_Loop).ToString) = LCase("SCTemplate") Then
                        Activate_Particular_Module_SC_Template()
                    ElseIf LCase(Module_List(Module_List_Loop).ToString) = LCase("GSTCAAT") Then
                        Activate_Particular_Module_GSTCAAT()
                    End If
                Next

                ' Marks the serial as activated and records the hardware identifiers captured
                ' earlier; an identifier that is Nothing is written as an empty string.
                ' Activated_Date is server time shifted by Time_2_add_For_server minutes, so a
                ' value of 330 stores GETDATE() plus 330 minutes. Exceptions here are swallowed,
                ' so the success message still appears if this update fails.
                Try
                    Dim CRM_Update_Query As String = Nothing
                    Using CRM_activation_CON As New SqlConnection(CRM_Connection_String)
                        CRM_activation_CON.Open()
                        CRM_Update_Query = "Update [Demo_Customers_Serial_Key_Mst] set [Activation_Status]=1,[Activated_Date]=DATEADD(minute,@Minutes,GETDATE()),[Mother_Board]=@Mother_Board,[Processor_Id]=@Processor_Id,[MAC_Address]=@MAC_Address,[Volume_Serial] = @Volume_Serial where Generated_SerialNo = @SerialNo and [ID] = @ID and [Demo_CustID] = @CustID"
                        Using CRM_Update_CMD = New SqlCommand(CRM_Update_Query)
                            CRM_Update_CMD.Connection = CRM_activation_CON
                            CRM_Update_CMD.Parameters.AddWithValue("@Minutes", Time_2_add_For_server)
                            CRM_Update_CMD.Parameters.AddWithValue("@Mother_Board", If(System_Mother_Board, ""))
                            CRM_Update_CMD.Parameters.AddWithValue("@Processor_Id", If(System_Processor_ID, ""))
                            CRM_Update_CMD.Parameters.AddWithValue("@MAC_Address", If(System_MAC_Address, ""))
                            CRM_Update_CMD.Parameters.AddWithValue("@Volume_Serial", If(System_VolumeSerial, ""))
                            CRM_Update_CMD.Parameters.AddWithValue("@SerialNo", Txt_16DigitSerialNumber.Text)
                            CRM_Update_CMD.Parameters.AddWithValue("@ID", CStr(Demo_Customers_Serial_Key_Mst_Cust_ID))
                            CRM_Update_CMD.Parameters.AddWithValue("@CustID", CStr(EmailID_Holder_CustID))
                            CRM_Update_CMD.ExecuteNonQuery()
                        End Using
                        'Updating Alternate database

                        Try
                            ' Runs the same update against the alternate database as literal SQL,
                            ' using the separate Time_2_add_For_Azure_server offset. The text
                            ' values pass through SqlText, while the minute offset and the two IDs
                            ' are concatenated as they are. A failure here is ignored, and the
                            ' primary update has already been sent by then.
                            CRM_Update_Query = "Update [Demo_Customers_Serial_Key_Mst] set [Activation_Status]=1,[Activated_Date]=DATEADD(minute," & Time_2_add_For_Azure_server & ",GETDATE()),[Mother_Board]='" & SqlText(System_Mother_Board) & "',[Processor_Id]='" & SqlText(System_Processor_ID) & "',[MAC_Address]='" & SqlText(System_MAC_Address) & "',[Volume_Serial] = '" & SqlText(System_VolumeSerial) & "' where Generated_SerialNo = '" & SqlText(Txt_16DigitSerialNumber.Text) & "' and [ID] = '" & Demo_Customers_Serial_Key_Mst_Cust_ID & "' and [Demo_CustID] = '" & EmailID_Holder_CustID & "'"
                            Call Insert_Update_Delete_Query_for_Azure_Database(CRM_Update_Query, "Demo_Customers_Serial_Key_Mst", False)
                        Catch ex As Exception

                        End Try

                        CRM_activation_CON.Close()
                    End Using

                Catch ex As Exception
                End Try

                Try
                    ' Count is always above zero at this point, because the empty case returned
                    ' earlier; the full module list is passed so that Java details are written for
                    ' every module found.
                    If Module_List.Count > 0 Then
                        'Updating java details in registery and treedb file
                        Create_Java_Details_In_Registry_and_Treedb_file(Module_List)
                    End If
                Catch ex As Exception

                End Try

                If Offline_verification_for_exe_Logic() = True Then
                End If

                processThread.Close()
                Try
                    Dim aProcess As System.Diagnostics.Process()
                    ' Asks every running process named EXCEL to close (Excel offers to save), not only
                    ' ones this program started, before the success message and the optional workbook launch.
                    aProcess = System.Diagnostics.Process.GetProcessesByName("EXCEL")
                    If aProcess.Length > 0 Then
                        Dim proc As System.Diagnostics.Process
                        For Each proc In aProcess
                            proc.CloseMainWindow()
                        Next
                    End If
                Catch ex As Exception

                End Try
                ' This message is reached whenever the module list was non-empty and no exception
                ' escaped to the outer Catch, whatever the two database updates did.
                MessageBox.Show("Activation successful!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                If Chk_Open_Excel.Checked = True Then
                    Try
                        ' The batch file runs with "-a" when the sample data file exists and with
                        ' no argument otherwise.
                        If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_Test_Data1.xlsx") = True Then
                            ' The batch file is rewritten from the embedded resource on every run
                            ' before being handed to Wait_For_Process_to_Complete, so a missing or
                            ' altered copy on disk is replaced.
                            Call Activation_Global_Variables.SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", My.Resources.WinCAAT)
                            Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", "-a")
                        Else
                            Call Activation_Global_Variables.SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", My.Resources.WinCAAT)
                            Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", "")
                        End If
                    Catch ex As Exception

                    End Try
                End If

                ' The form closes only here; every earlier exit and the outer Catch leave it open.
                Me.Close()
            Catch ex As Exception
                ' Any exception in the steps after the module query lands here: the wait window is
                ' closed, no message is shown, and the form stays open.
                processThread.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reads four hardware identifiers into the shared fields that the activation update stores.
    ''' Each identifier falls back to an empty string when its lookup throws, so later code never
    ''' sees a failed read as an exception. It then brings the form forward and switches it to
    ''' activate mode.
    ''' </summary>
    Sub WinCAAT_Suite_Combo_Activation_for_Demo_License()
        '*****Get MotherBoard_ProcessorID_VolumeSerial_Hard_Drive.....******
        Try
            System_Mother_Board = cHardware.GetMotherBoardID().Trim.ToString
        Catch ex As Exception
            System_Mother_Board = ""
        End Try
        Try
            System_Processor_ID = cHardware.GetProcessorId().Trim.ToString
        Catch ex As Exception
            System_Processor_ID = ""
        End Try
        Try
            ' The volume serial is always read from drive C, whichever drive the system actually
            ' uses.
            System_VolumeSerial = cHardware.GetVolumeSerial("C").Trim.ToString
        Catch ex As Exception
            System_VolumeSerial = ""
        End Try
        Try
            System_MAC_Address = cHardware.GetMACAddress().Trim.ToString
        Catch ex As Exception
            System_MAC_Address = ""
        End Try

        Me.BringToFront()
        Me.Activate()

        Try
            ' Removes the tab at index 1. With fewer than two tabs this throws, and the caption is
            ' then not set, because both lines share one Try; the activate handler would then do
            ' nothing. A second call removes whichever tab has shifted into index 1.
            TabControl1.TabPages.RemoveAt(1)
            Btn_ActivateSurrender.Text = "Verify && Activate"
        Catch ex As Exception

        End Try

    End Sub


End Class
End Namespace
