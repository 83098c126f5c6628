' Checks which product modules this machine may still run by asking the licensing SQL Server
' database, then writes the result into the current user's WinCAAT registry keys. The single
' shared method reads the stored paid and demo serial lists. For each paid serial it runs one
' parameterized batch that returns unexpired paid rows and unexpired demo rows bound to this
' machine's motherboard ID and drive C volume serial. It collects product labels, expiry dates,
' row types and the server clock from those rows. With no rows it deletes the WinCAAT registry
' tree and returns False; otherwise it records days left or an inactive state per module, stores a
' renewal list and refreshed keys, and returns True. Most state passes through members declared
' outside this method, such as the serial lists, the per-module status flags and the server date.
Imports System.Data.SqlClient
Imports System.DateTime
Imports System.Math
Imports System.Drawing.Printing.PrinterSettings
Imports Microsoft.Win32
Imports System.Management
Imports System.Convert
Imports System.Net.NetworkInformation
Imports System.ComponentModel
Imports System.Security.AccessControl

Namespace WinCAAT
Partial Public Class Class_exe_Loading

    ''' <summary>
    ''' Returns True only after at least one module row came back from the server and the registry
    ''' writes at the end finished or had their errors ignored. Returns False when the network is
    ''' unavailable, the WinCAAT\Java key is missing or unreadable, no serials are stored, no rows
    ''' match, or an exception reaches the outer Catch. Registry writes and status flag changes
    ''' happen before the result is known, so a False result can still follow partial writes.
    ''' </summary>
    Public Shared Function Check_With_Server_For_License_Expiry_Date() As Boolean
        ' Holds the server clock returned with each row. It is assigned only inside the reader
        ' loops, so it has a value only when at least one row was read, which the ModulesDetails
        ' check guarantees before any later use.
        Dim DateValue_Server As DateTime
        Dim MotherBoardID, Macaddress, ProcessorId, VolSer As String
        ' Starting the hardware identifiers at Nothing gives them a defined value before the
        ' hardware reads below run.
        MotherBoardID = Nothing
        Macaddress = Nothing
        ProcessorId = Nothing
        VolSer = Nothing
        Try
            ' With no network the method jumps to ExitFunction without ever setting a result, so
            ' it returns False, the Boolean default, and nothing in the registry is touched.
            If My.Computer.Network.IsAvailable = True Then
            Else
                GoTo ExitFunction
            End If

            Dim Version_Name As String

            Dim Key_Name_current_user As String
            Dim out_current_user As RegistryKey

            'Reading License Status 
            Dim regKey As Microsoft.Win32.RegistryKey
            'Get already created registryvalues

            Try

                ' The method opens this same current-user subkey several times. It must already
                ' exist, because a missing key ends the check right here with False.
                Version_Name = "WinCAAT\Java"
                'Reading License Status_current_user location
                out_current_user = Registry.CurrentUser.OpenSubKey("Software\" & Version_Name, True)
                If out_current_user Is Nothing Then
                    Return False
                Else
                    ' UType is stored encrypted. Its decrypted value decides, on the failure path
                    ' below, whether the local-machine copy of the WinCAAT tree is also removed
                    ' (1) or only the current-user copy (0).
                    Identify_Loc_Current_User = out_current_user.GetValue("UType")
                    Identify_Loc_Current_User = DecryprJustMeBoth_Global(gWinPwd, Identify_Loc_Current_User)
                    out_current_user.Close()
                End If
            Catch ex As Exception
                ' Any exception while opening the key, reading UType or decrypting it is treated
                ' as an invalid license.
                Return False
            End Try
            Key_Name_current_user = "WinCAAT\Java"
            'Updating license info as empty
            regKey = Registry.CurrentUser.OpenSubKey("Software\" & Key_Name_current_user, True)
            Try
                If regKey IsNot Nothing Then
                    regKey.SetValue("UserSettings", "")
                    regKey.Close()
                End If
            Catch ex As Exception

            End Try
            ' The shared Digit16 lists tested and looped over below are read only after this call,
            ' so this step must come first.
            Step_1_Fetch_Digit16_From_Registry()

            ' And evaluates both counts. The check stops only when both the paid and the demo
            ' lists are empty, so a machine that holds only demo serials passes this test.
            If Digit16_ArrayList.Count = 0 And Digit16_Demo_Arraylist.Count = 0 Then
                Return False
            End If
            Dim i, j As Integer
            ' Each stored serial, paid and demo separately, goes through its activated-module
            ' check. These calls all run before any hardware ID is read or any expiry query is
            ' sent.
            For j = 0 To Digit16_ArrayList.Count - 1
                Check_for_Modules_Activated_for_Specified_Serial_Number(Digit16_ArrayList(j))
            Next

            For i = 0 To Digit16_Demo_Arraylist.Count - 1
                Check_for_Modules_Activated_for_Specified_Serial_Number_DEMO(Digit16_Demo_Arraylist(i))
            Next

            ' Each hardware identifier is trimmed before use. Only the motherboard ID and the
            ' drive C volume serial become query parameters. The MAC address is passed to
            ' Update_Expiry_Modules at the end, and the processor ID is not used again in this
            ' method. If any of these calls returns Nothing, Trim throws and the outer Catch turns
            ' that into False.
            MotherBoardID = cHardware.GetMotherBoardID().Trim().ToString()
            Macaddress = cHardware.GetMACAddress().Trim().ToString()
            ProcessorId = cHardware.GetProcessorId().Trim().ToString()
            VolSer = cHardware.GetVolumeSerial("C").Trim().ToString()

            ' These three lists grow in step, one entry per result row, so index i_R in the update
            ' loop refers to the same row in each of them.
            Dim ModulesDetails As New ArrayList
            Dim ExpiryDatesList As New ArrayList
            Dim Module_Type As New ArrayList
            'Check whether the versions present in registry are expired or not in database

            For i = 0 To Digit16_ArrayList.Count - 1
                ' Only serials in Digit16_ArrayList are queried, so a serial held only in the demo
                ' list never reaches the expiry query. Type is reset for every serial, so a
                ' training type found for the previous serial cannot change this serial's date
                ' column.
                Dim Type As String = Nothing
                Dim Date_Used As String = Nothing
                Dim Query As String = Nothing
                Dim ado1 As SqlDataReader
                Type = Nothing
                ' A fresh connection is opened for each serial and disposed by Using, so no
                ' connection or reader outlives an iteration.
                Using sqlCon As New SqlConnection(CRM_Connection_String)
                    sqlCon.Open()
                    ' Free_Training_Key is looked up only when this serial is also in the demo
                    ' list. If several rows match, the last one read wins. If none match, Type
                    ' stays Nothing.
                    If Digit16_Demo_Arraylist.Contains(Digit16_ArrayList(i).ToString()) Then
                        Query = "Select Free_Training_Key from Demo_ProductKeys_Mst where Generated_Key = @Generated_Key "
                        Using sqlcom_Sel_Train As New SqlCommand(Query, sqlCon)
                            sqlcom_Sel_Train.Parameters.AddWithValue("@Generated_Key", Digit16_ArrayList(i).ToString())
                            ado1 = sqlcom_Sel_Train.ExecuteReader
                            Do While ado1.Read()
                                Type = ado1(0).ToString()
                            Loop
                            ado1.Close()
                        End Using
                    End If
                    Query = Nothing
                    ' Date_Used names the column that the demo branches compare against the server
                    ' clock. Training, and any unknown or missing type, use Activated_Date; only
                    ' Free Trial uses Registered_Date. The value is pasted into the SQL text as a
                    ' column name rather than passed as a parameter, so it has to stay one of
                    ' these fixed strings.
                    If Type = "Training" Then
                        Date_Used = "Activated_Date"
                    ElseIf Type = "Free Trial" Then
                        Date_Used = "Registered_Date"
                    Else
                        Date_Used = "Activated_Date"
                    End If


                    ' Each paid branch computes the expiry as Activation_GeneratedDate plus
                    ' No_of_Days_License days, and the server's now as GETDATE() shifted by
                    ' Time_2_add_For_server minutes. It keeps a row only when serial, motherboard
                    ' and volume serial match, surrender_Status is 0, and the expiry is not before
                    ' that shifted now. Example: with 30 license days and a shift of 0 minutes, a
                    ' key activated at noon is returned until noon thirty days later and dropped
                    ' after that.
                    Query = "select 'eCAAT' as [Product], DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate) as [Expiry Date]," &
                            "DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) as [Now],'PAID' as [Type] " &
                            " from SerialNoKey_MST_eCAAT Join SerialNoKey_MST_New_Logic on " &
                            "SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT.Sc_No and SerialNoKey_MST_eCAAT.Generated_SerialNo = " &
                            "SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo" &
                            " and SerialNoKey_MST_eCAAT.Mother_board = @MotherBoard " &
                            "and SerialNoKey_MST_eCAAT.Volume_Serial = @VolSer and SerialNoKey_MST_eCAAT.surrender_Status = 0" &
                            " and  DATEADD(day,SerialNoKey_MST_eCAAT.No_of_Days_License,SerialNoKey_MST_eCAAT.Activation_GeneratedDate) > = " &
                            " DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) "

                    ' Every branch must keep the same four columns in the same order: Product,
                    ' Expiry Date, Now and Type. UNION ALL pairs columns by position, and the
                    ' reader below reads them by index 0 to 3.
                    Query += "  union all " &
                             "select 'TCAAT' as [Product], DATEADD(day,SerialNoKey_MST_TCAAT.No_of_Days_License,SerialNoKey_MST_TCAAT.Activation_GeneratedDate) as [Expiry Date]," &
                             "DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) as [Now],'PAID' as [Type] " &
                             " from SerialNoKey_MST_TCAAT Join SerialNoKey_MST_New_Logic on " &
                             "SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCAAT.Sc_No and SerialNoKey_MST_TCAAT.Generated_SerialNo = " &
                             "SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo" &
                             " and SerialNoKey_MST_TCAAT.Mother_board = @MotherBoard " &
                             "and SerialNoKey_MST_TCAAT.Volume_Serial = @VolSer and SerialNoKey_MST_TCAAT.surrender_Status = 0" &
                             " and  DATEADD(day,SerialNoKey_MST_TCAAT.No_of_Days_License,SerialNoKey_MST_TCAAT.Activation_GeneratedDate) > = " &
                             " DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) "

                    ' The Product text of each branch must equal one of the Case labels in the
                    ' update loop, ignoring case. 'Auto eCAAT' rows are handled there under
                    ' Java_CE.
                    Query += "  union all " &
                             "select 'Auto eCAAT' as [Product], DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate) as [Expiry Date]," &
                             "DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) as [Now],'PAID' as [Type] " &
                             " from SerialNoKey_MST_eCTemplate Join SerialNoKey_MST_New_Logic on " &
                             "SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCTemplate.Sc_No and SerialNoKey_MST_eCTemplate.Generated_SerialNo = " &
                             "SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo" &
                             " and SerialNoKey_MST_eCTemplate.Mother_board = @MotherBoard " &
                             "and SerialNoKey_MST_eCTemplate.Volume_Serial = @VolSer and SerialNoKey_MST_eCTemplate.surrender_Status = 0" &
                             " and  DATEADD(day,SerialNoKey_MST_eCTemplate.No_of_Days_License,SerialNoKey_MST_eCTemplate.Activation_GeneratedDate) > =" &
                             " DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) "

                    ' 'eCAAT BI' rows update Java_IB in the update loop.
                    Query += "  union all " &
                             "select 'eCAAT BI' as [Product], DATEADD(day,SerialNoKey_MST_eCAAT_BI.No_of_Days_License,SerialNoKey_MST_eCAAT_BI.Activation_GeneratedDate) as [Expiry Date]," &
                             "DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) as [Now],'PAID' as [Type] " &
                             " from SerialNoKey_MST_eCAAT_BI Join SerialNoKey_MST_New_Logic on " &
                             "SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT_BI.Sc_No and SerialNoKey_MST_eCAAT_BI.Generated_SerialNo = " &
                             "SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo" &
                             " and SerialNoKey_MST_eCAAT_BI.Mother_board = @MotherBoard " &
                             "and SerialNoKey_MST_eCAAT_BI.Volume_Serial = @VolSer and SerialNoKey_MST_eCAAT_BI.surrender_Status = 0" &
                             " and  DATEADD(day,SerialNoKey_MST_eCAAT_BI.No_of_Days_License,SerialNoKey_MST_eCAAT_BI.Activation_GeneratedDate) > = " &
                             " DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) "

                    ' 'eCAAT TS' rows update Java_ST in the update loop.
                    Query += "  union all " &
                             "select 'eCAAT TS' as [Product], DATEADD(day,SerialNoKey_MST_eCAAT_TS.No_of_Days_License,SerialNoKey_MST_eCAAT_TS.Activation_GeneratedDate) as [Expiry Date]," &
                             "DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) as [Now],'PAID' as [Type] " &
                             " from SerialNoKey_MST_eCAAT_TS Join SerialNoKey_MST_New_Logic on " &
                             "SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT_TS.Sc_No and SerialNoKey_MST_eCAAT_TS.Generated_SerialNo = " &
                             "SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo" &
                             " and SerialNoKey_MST_eCAAT_TS.Mother_board = @MotherBoard " &
                             "and SerialNoKey_MST_eCAAT_TS.Volume_Serial = @VolSer and SerialNoKey_MST_eCAAT_TS.surrender_Status = 0" &
                             " and  DATEADD(day,SerialNoKey_MST_eCAAT_TS.No_of_Days_License,SerialNoKey_MST_eCAAT_TS.Activation_GeneratedDate) > = " &
                             " DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) "


                    ' 'Auto TCAAT' rows update Java_CT in the update loop.
                    Query += "  union all " &
                             "select 'Auto TCAAT' as [Product], DATEADD(day,SerialNoKey_MST_TCTemplate.No_of_Days_License,SerialNoKey_MST_TCTemplate.Activation_GeneratedDate) as [Expiry Date]," &
                             "DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) as [Now],'PAID' as [Type] " &
                             " from SerialNoKey_MST_TCTemplate Join SerialNoKey_MST_New_Logic on " &
                             "SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCTemplate.Sc_No and SerialNoKey_MST_TCTemplate.Generated_SerialNo = " &
                             "SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo" &
                             " and SerialNoKey_MST_TCTemplate.Mother_board = @MotherBoard " &
                             "and SerialNoKey_MST_TCTemplate.Volume_Serial = @VolSer and SerialNoKey_MST_TCTemplate.surrender_Status = 0" &
                             " and  DATEADD(day,SerialNoKey_MST_TCTemplate.No_of_Days_License,SerialNoKey_MST_TCTemplate.Activation_GeneratedDate) > = " &
                             " DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) "

                    ' 'sCAAT' rows update Java_S in the update loop.
                    Query += " union all " &
                               "select 'sCAAT' as [Product], DATEADD(day,SerialNoKey_MST_sCAAT.No_of_Days_License,SerialNoKey_MST_sCAAT.Activation_GeneratedDate) as [Expiry Date]," &
                               "DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) as [Now],'PAID' as [Type] " &
                               " from SerialNoKey_MST_sCAAT Join SerialNoKey_MST_New_Logic on " &
                               "SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_sCAAT.Sc_No and SerialNoKey_MST_sCAAT.Generated_SerialNo = " &
                               "SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo" &
                               " and SerialNoKey_MST_sCAAT.Mother_board = @MotherBoard " &
                               "and SerialNoKey_MST_sCAAT.Volume_Serial = @VolSer and SerialNoKey_MST_sCAAT.surrender_Status = 0" &
                               " and  DATEADD(day,SerialNoKey_MST_sCAAT.No_of_Days_License,SerialNoKey_MST_sCAAT.Activation_GeneratedDate) > = " &
                               " DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) "


                    ' The underscore in 'eCAAT_Pro' must match its Case label exactly, apart from
                    ' letter case. Rows with this label update Java_eP.
                    Query += " union all " &
                             "select 'eCAAT_Pro' as [Product], DATEADD(day,SerialNoKey_MST_eCAAT_pro.No_of_Days_License,SerialNoKey_MST_eCAAT_pro.Activation_GeneratedDate) as [Expiry Date]," &
                             "DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) as [Now],'PAID' as [Type] " &
                             " from SerialNoKey_MST_eCAAT_pro Join SerialNoKey_MST_New_Logic on " &
                             "SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCAAT_pro.Sc_No and SerialNoKey_MST_eCAAT_pro.Generated_SerialNo = " &
                             "SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo" &
                             " and SerialNoKey_MST_eCAAT_pro.Mother_board = @MotherBoard " &
                             "and SerialNoKey_MST_eCAAT_pro.Volume_Serial = @VolSer and SerialNoKey_MST_eCAAT_pro.surrender_Status = 0" &
                             " and  DATEADD(day,SerialNoKey_MST_eCAAT_pro.No_of_Days_License,SerialNoKey_MST_eCAAT_pro.Activation_GeneratedDate) > = " &
                             " DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) "

                    ' 'TCAAT_Pro' rows update Java_TP in the update loop.
                    Query += "  union all " &
                          "select 'TCAAT_Pro' as [Product], DATEADD(day,SerialNoKey_MST_TCAAT_pro.No_of_Days_License,SerialNoKey_MST_TCAAT_pro.Activation_GeneratedDate) as [Expiry Date]," &
                          "DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) as [Now],'PAID' as [Type] " &
                          " from SerialNoKey_MST_TCAAT_pro Join SerialNoKey_MST_New_Logic on " &
                          "SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCAAT_pro.Sc_No and SerialNoKey_MST_TCAAT_pro.Generated_SerialNo = " &
                          "SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo" &
                          " and SerialNoKey_MST_TCAAT_pro.Mother_board = @MotherBoard " &
                          "and SerialNoKey_MST_TCAAT_pro.Volume_Serial = @VolSer and SerialNoKey_MST_TCAAT_pro.surrender_Status = 0" &
                          " and  DATEADD(day,SerialNoKey_MST_TCAAT_pro.No_of_Days_License,SerialNoKey_MST_TCAAT_pro.Activation_GeneratedDate) > = " &
                          " DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) "

                    ' 'Auto eCAATPro' rows update Java_CEP in the update loop.
                    Query += "  union all " &
                              "select 'Auto eCAATPro' as [Product], DATEADD(day,SerialNoKey_MST_eCTemplate_pro.No_of_Days_License,SerialNoKey_MST_eCTemplate_pro.Activation_GeneratedDate) as [Expiry Date]," &
                              "DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) as [Now],'PAID' as [Type] " &
                              " from SerialNoKey_MST_eCTemplate_pro Join SerialNoKey_MST_New_Logic on " &
                              "SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_eCTemplate_pro.Sc_No and SerialNoKey_MST_eCTemplate_pro.Generated_SerialNo = " &
                              "SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo" &
                              " and SerialNoKey_MST_eCTemplate_pro.Mother_board = @MotherBoard " &
                              "and SerialNoKey_MST_eCTemplate_pro.Volume_Serial = @VolSer and SerialNoKey_MST_eCTemplate_pro.surrender_Status = 0" &
                              " and  DATEADD(day,SerialNoKey_MST_eCTemplate_pro.No_of_Days_License,SerialNoKey_MST_eCTemplate_pro.Activation_GeneratedDate) > =" &
                              " DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) "

                    ' 'Auto TCAATPro' rows update Java_CTP in the update loop.
                    Query += "  union all " &
                             "select 'Auto TCAATPro' as [Product], DATEADD(day,SerialNoKey_MST_TCTemplate_pro.No_of_Days_License,SerialNoKey_MST_TCTemplate_pro.Activation_GeneratedDate) as [Expiry Date]," &
                             "DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) as [Now],'PAID' as [Type] " &
                             " from SerialNoKey_MST_TCTemplate_pro Join SerialNoKey_MST_New_Logic on " &
                             "SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_TCTemplate_pro.Sc_No and SerialNoKey_MST_TCTemplate_pro.Generated_SerialNo = " &
                             "SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo" &
                             " and SerialNoKey_MST_TCTemplate_pro.Mother_board = @MotherBoard " &
                             "and SerialNoKey_MST_TCTemplate_pro.Volume_Serial = @VolSer and SerialNoKey_MST_TCTemplate_pro.surrender_Status = 0" &
                             " and  DATEADD(day,SerialNoKey_MST_TCTemplate_pro.No_of_Days_License,SerialNoKey_MST_TCTemplate_pro.Activation_GeneratedDate) > =" &
                             " DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) "

                    ' 'Auto SCAAT' rows update Java_SCT in the update loop.
                    Query += "  union all " &
                              "select 'Auto SCAAT' as [Product], DATEADD(day,SerialNoKey_MST_SCTemplate.No_of_Days_License,SerialNoKey_MST_SCTemplate.Activation_GeneratedDate) as [Expiry Date]," &
                              "DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) as [Now],'PAID' as [Type] " &
                              " from SerialNoKey_MST_SCTemplate Join SerialNoKey_MST_New_Logic on " &
                              "SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_SCTemplate.Sc_No and SerialNoKey_MST_SCTemplate.Generated_SerialNo = " &
                              "SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo" &
                              " and SerialNoKey_MST_SCTemplate.Mother_board = @MotherBoard " &
                              "and SerialNoKey_MST_SCTemplate.Volume_Serial = @VolSer and SerialNoKey_MST_SCTemplate.surrender_Status = 0" &
                              " and  DATEADD(day,SerialNoKey_MST_SCTemplate.No_of_Days_License,SerialNoKey_MST_SCTemplate.Activation_GeneratedDate) > =" &
                              " DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) "

                    ' 'GST-CAAT' rows update Java_GSC. The demo text appended after this branch
                    ' starts with Select, not union all. The command therefore holds two
                    ' statements, and the reader returns the paid rows and the demo rows as two
                    ' separate result sets.
                    Query += "  union all " &
                             "select 'GST-CAAT' as [Product], DATEADD(day,SerialNoKey_MST_GMS.No_of_Days_License,SerialNoKey_MST_GMS.Activation_GeneratedDate) as [Expiry Date]," &
                             "DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) as [Now],'PAID' as [Type] " &
                             " from SerialNoKey_MST_GMS Join SerialNoKey_MST_New_Logic on " &
                             "SerialNoKey_MST_New_Logic.sc_No = SerialNoKey_MST_GMS.Sc_No and SerialNoKey_MST_GMS.Generated_SerialNo = " &
                             "SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_New_Logic.Generated_SerialNo = @SerialNo" &
                             " and SerialNoKey_MST_GMS.Mother_board = @MotherBoard " &
                             "and SerialNoKey_MST_GMS.Volume_Serial = @VolSer and SerialNoKey_MST_GMS.surrender_Status = 0" &
                             " and  DATEADD(day,SerialNoKey_MST_GMS.No_of_Days_License,SerialNoKey_MST_GMS.Activation_GeneratedDate) > =" &
                             " DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) "

                    'Demo license Declaration

                    Query += " Select 'eCAAT' as [Product],DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) as [Now],'DEMO' as [Type]" &
                        " from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @SerialNo and Mother_board = @MotherBoard" &
                        " and Volume_Serial = @VolSer and eCAAT = 1 and Activation_status = 1 and  DATEADD(day,No_of_days_License," & Date_Used & ") > =" &
                        " DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) " +
                        "union all" & " " &
                        " Select 'TCAAT' as [Product],DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) as [Now],'DEMO' as [Type]" &
                        " from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @SerialNo and Mother_board = @MotherBoard" &
                        " and Volume_Serial = @VolSer and TCAAT = 1 and Activation_status = 1 and  DATEADD(day,No_of_days_License," & Date_Used & ") > =" &
                        " DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) " +
                        " union all" & " " &
                        " Select 'Auto eCAAT' as [Product],DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) as [Now],'DEMO' " &
                        " as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @SerialNo and Mother_board = @MotherBoard" &
                        " and Volume_Serial = @VolSer and eC_Template = 1 and Activation_status = 1 and  DATEADD(day,No_of_days_License," & Date_Used & ") > =" &
                        " DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) " +
                        " union all" & " " &
                        " Select 'eCAAT BI' as [Product],DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) as [Now],'DEMO' " &
                        " as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @SerialNo and Mother_board = @MotherBoard" &
                        " and Volume_Serial = @VolSer and eCAAT_BI = 1 and Activation_status = 1  and  DATEADD(day,No_of_days_License," & Date_Used & ") > =" &
                        " DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) " +
                        " union all" & " " &
                        " Select 'eCAAT TS' as [Product],DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) as [Now],'DEMO' " &
                        " as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @SerialNo and Mother_board = @MotherBoard" &
                        " and Volume_Serial = @VolSer and eCAAT_TS = 1 and Activation_status = 1 and  " &
                        " DATEADD(day,No_of_days_License," & Date_Used & ") > =" &
                        " DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) " +
                        " union all" & " " &
                        " Select 'Auto TCAAT' as [Product],DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) as [Now],'DEMO' " &
                        " as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @SerialNo and Mother_board = @MotherBoard" &
                        " and Volume_Serial = @VolSer and TC_Template = 1 and Activation_status = 1 and  " &
                        " DATEADD(day,No_of_days_License," & Date_Used & ") > =" &
                        " DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) " +
                        " union all" & " " &
                        " Select 'sCAAT' as [Product],DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) as [Now],'DEMO' " &
                        " as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @SerialNo and Mother_board = @MotherBoard" &
                        " and Volume_Serial = @VolSer and sCAAT = 1 and Activation_status = 1 and  " &
                        " DATEADD(day,No_of_days_License," & Date_Used & ") > =" &
                        " DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) " +
                        " union all" & " " &
                        " Select 'eCAAT_Pro' as [Product],DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) as [Now],'DEMO' " &
                        " as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @SerialNo and Mother_board = @MotherBoard" &
                            " and Volume_Serial = @VolSer and eCAAT_Pro = 1 and Activation_status = 1 and  " &
                            " DATEADD(day,No_of_days_License," & Date_Used & ") > =" &
                            " DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) " +
                            " union all" & " " &
                        " Select 'TCAAT_Pro' as [Product],DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) as [Now],'DEMO' " &
                        " as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @SerialNo and Mother_board = @MotherBoard" &
                            " and Volume_Serial = @VolSer and TCAAT_Pro = 1 and Activation_status = 1 and  " &
                            " DATEADD(day,No_of_days_License," & Date_Used & ") > =" &
                            " DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) " +
                            " union all" & " " &
                            " Select 'Auto eCAATPro' as [Product],DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) as [Now],'DEMO' " &
                            " as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @SerialNo and Mother_board = @MotherBoard" &
                            " and Volume_Serial = @VolSer and eCTemp_Pro = 1 and Activation_status = 1 and  " &
                            " DATEADD(day,No_of_days_License," & Date_Used & ") > =" &
                            " DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) " +
                            " union all" & " " &
                            " Select 'Auto TCAATPro' as [Product],DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) as [Now],'DEMO' " &
                             " as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @SerialNo and Mother_board = @MotherBoard" &
                             " and Volume_Serial = @VolSer and TCTemp_Pro = 1 and Activation_status = 1 and  " &
                             " DATEADD(day,No_of_days_License," & Date_Used & ") > =" &
                             " DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) " +
                             " union all" & " " &
                             " Select 'Auto SCAAT' as [Product],DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) as [Now],'DEMO' " &
                             " as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @SerialNo and Mother_board = @MotherBoard" &
                             " and Volume_Serial = @VolSer and SCTemplate = 1 and Activation_status = 1 and  " &
                             " DATEADD(day,No_of_days_License," & Date_Used & ") > =" &
                             " DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) " +
                             " union all" & " " &
                              " Select 'GST-CAAT' as [Product],DATEADD(day,No_of_days_License,Activated_Date) as [Expiry Date],DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) as [Now],'DEMO' " &
                              " as [Type] from Demo_Customers_Serial_Key_Mst where Generated_serialNo = @SerialNo and Mother_board = @MotherBoard" &
                              " and Volume_Serial = @VolSer and GMS = 1 and Activation_status = 1 and  " &
                              " DATEADD(day,No_of_days_License," & Date_Used & ") > =" &
                                " DATEADD(minute," & Time_2_add_For_server & ",GETDATE()) "

                    ' Demo branches read Demo_Customers_Serial_Key_Mst and select each product by
                    ' its own flag column equal to 1, with Activation_status 1. They filter on the
                    ' Date_Used column, but always report Expiry Date from Activated_Date. The
                    ' three parameters are declared once and shared by every branch of both
                    ' statements.
                    Using MyCommand As New SqlCommand(Query, sqlCon)
                        MyCommand.Parameters.AddWithValue("@SerialNo", Digit16_ArrayList(i).ToString())
                        MyCommand.Parameters.AddWithValue("@MotherBoard", MotherBoardID.ToString())
                        MyCommand.Parameters.AddWithValue("@VolSer", VolSer.ToString())
                        ' The first result set holds the paid rows.
                        ado1 = MyCommand.ExecuteReader

                        ' DateValue_Server and My_ServerDate are overwritten on every row. After
                        ' all serials are processed, they hold the Now value of the last row read.
                        While ado1.Read()

                            ModulesDetails.Add(ado1(0).ToString())
                            ' The expiry date is kept as text here and turned back into a Date in
                            ' the update loop. Both conversions use the current culture.
                            ExpiryDatesList.Add(ado1(1).ToString()) ' Daysleft left for the module based on mothrboard

                            DateValue_Server = CDate(ado1(2))
                            My_ServerDate = CDate(ado1(2))

                            Module_Type.Add(ado1(3).ToString()) 'Type (PAID or DEMO)
                        End While

                        ' NextResult moves on to the demo statement's rows. It returns False only
                        ' if the batch produced no second result set.
                        If ado1.NextResult() Then
                            While ado1.Read()

                                ModulesDetails.Add(ado1(0).ToString())
                                ExpiryDatesList.Add(ado1(1).ToString())

                                DateValue_Server = CDate(ado1(2))
                                My_ServerDate = CDate(ado1(2))

                                Module_Type.Add(ado1(3).ToString())
                            End While
                        End If
                        ' The reader is closed before the command and connection are disposed, so
                        ' the next serial starts on a fresh connection.
                        ado1.Close()
                    End Using
                    sqlCon.Close()
                End Using
            Next

            ' No unexpired row for any serial means the machine holds no valid license: the stored
            ' WinCAAT tree is removed and the method returns False. Every exception in this block
            ' is swallowed, so the False return is always reached.
            If ModulesDetails.Count = 0 Then
                Try
                    ' A value of 1 also removes the local-machine tree, but only when the process
                    ' runs as an administrator. A value of 0 removes only the current-user tree.
                    ' Any other value removes nothing, and the method still returns False.
                    If Identify_Loc_Current_User = 1 Then
                        Try

                            Dim identity = Security.Principal.WindowsIdentity.GetCurrent()
                            Dim principal = New Security.Principal.WindowsPrincipal(identity)
                            If principal.IsInRole(Security.Principal.WindowsBuiltInRole.Administrator) Then
                                ' DeleteSubKeyTree with True throws when the key is absent. The
                                ' empty Catch lets the current-user cleanup below run anyway.
                                Registry.LocalMachine.DeleteSubKeyTree("Software\WinCAAT", True)
                            End If
                        Catch dd As Exception
                        End Try
                        Try
                            Registry.CurrentUser.DeleteSubKeyTree("Software\WinCAAT", True)
                            ' Diff_in_Sys_config_copied_Registry is set outside this method. When
                            ' it is True, a report listing the stored serials is sent after the
                            ' registry tree is deleted.
                            If Diff_in_Sys_config_copied_Registry = True Then
                                Try
                                    Dim AppName_For_Email As String = Nothing
                                    Try
                                        ' Leading commas are stripped from the accumulated
                                        ' application list. If the list is Nothing, TrimStart
                                        ' throws, the inner Catch leaves AppName_For_Email as
                                        ' Nothing, and the email is still attempted.
                                        AppName_For_Block = AppName_For_Block.TrimStart(",")
                                        AppName_For_Email = AppName_For_Block
                                    Catch ex As Exception
                                    End Try
                                    Send_Email_from_Blocked_System_to_wincer_team(Digit16_ArrayList, AppName_For_Email)
                                Catch ex As Exception
                                End Try

                            End If

                        Catch dd As Exception
                        End Try
                    ElseIf Identify_Loc_Current_User = 0 Then
                        ' Unlike the branch for 1, this deletion has no Try of its own. If it
                        ' throws, the outer Catch skips the email step as well, but False is still
                        ' returned.
                        Registry.CurrentUser.DeleteSubKeyTree("Software\WinCAAT", True)

                        If Diff_in_Sys_config_copied_Registry = True Then
                            Try
                                Dim AppName_For_Email As String = Nothing
                                Try
                                    AppName_For_Block = AppName_For_Block.TrimStart(",")
                                    AppName_For_Email = AppName_For_Block
                                Catch ex As Exception
                                End Try

                                Send_Email_from_Blocked_System_to_wincer_team(Digit16_ArrayList, AppName_For_Email)
                            Catch ex As Exception
                            End Try

                        End If
                    End If

                Catch ss As Exception

                End Try
                ' Returning here also skips the renewal message, the KAID value and CreateRegKeys.
                Return False
            End If
            '' UPDATING EXPIRY DATE TILL THE REGISTER DATE

            Get_System_requirements_DEMO()
            'updating the registry for the modules validating the expiry days.
            Dim i_R, Daysleft As Integer
            ' Rows are handled in read order: for each serial, paid rows first, then demo rows. A
            ' product returned by more than one row is processed once per row, and its registry
            ' writes are repeated each time.
            For i_R = 0 To ModulesDetails.Count - 1
                Dim expiryDate_f_Module As Date
                Daysleft = 0
                ' The text saved from the reader is converted back to a Date through implicit
                ' conversion, using the same culture that produced it.
                expiryDate_f_Module = ExpiryDatesList(i_R).ToString()

                ' Labels are compared in lower case on both sides. A label that matches no Case is
                ' skipped with no registry change.
                Select Case LCase(ModulesDetails(i_R).ToString())
                    'EcAAT
                    Case LCase("eCAAT")
                        'Update expiry date for eCAAT
                        'when the eCAAT version is expired
                        'update the eCAAT license activation

                        If DateTime.Compare(DateValue_Server.Date, expiryDate_f_Module.Date) <= 0 Then
                            ' DateDiff counts calendar days between the two dates, both truncated
                            ' to midnight. Example: a server date on day 10 and an expiry on day
                            ' 40 give Daysleft 30. An expiry on the same day gives 0, which still
                            ' counts as active because Compare returns 0.
                            Daysleft = DateDiff(DateInterval.Day, DateValue_Server.Date, expiryDate_f_Module.Date)
                            ' The status flag is set before the registry calls. If one of those
                            ' calls throws, the flag already reads True while the method ends in
                            ' the outer Catch with False.
                            eCAAT_Status_server = True
                            'Updating registry for activated modules
                            Modifty_Registry_Values_For_KLID("Java_e", CStr(Daysleft), CStr(Module_Type(i_R)))
                            ' Both calls use the key name Java_e, which the renewal list later
                            ' maps back to eCAAT Ent. The row's paid or demo type travels with the
                            ' days left.
                            Update_Expiry_Date_to_One_Standard_Format_from_Server("Java_e", expiryDate_f_Module.Date)
                        Else
                            ' Paid rows were already dropped by the query when their expiry was
                            ' before the server's shifted now. For a paid row, this Else case
                            ' therefore needs DateValue_Server, taken from the last row read, to
                            ' fall on a later day than the row's expiry.
                            eCAAT_Status_server = False
                            'Updating registry for inactivated state
                            Modifty_Registry_Values_to_each_Applications("Java_e", 0, "eCAAT_Inactive")
                        End If
                    Case LCase("TCAAT")
                        ' Every remaining case repeats the eCAAT pattern with its own key name,
                        ' status flag, number and inactive label.
                        If DateTime.Compare(DateValue_Server.Date, expiryDate_f_Module.Date) <= 0 Then
                            Daysleft = DateDiff(DateInterval.Day, DateValue_Server.Date, expiryDate_f_Module.Date)
                            TCAAT_Status_Server = True
                            Modifty_Registry_Values_For_KLID("Java_T", CStr(Daysleft), CStr(Module_Type(i_R)))
                            Update_Expiry_Date_to_One_Standard_Format_from_Server("Java_T", expiryDate_f_Module.Date)
                        Else
                            TCAAT_Status_Server = False
                            ' TCAAT uses number 1 with its inactive label.
                            Modifty_Registry_Values_to_each_Applications("Java_T", 1, "TCAAT_Inactive")
                        End If
                    Case LCase("Auto eCAAT")
                        If DateTime.Compare(DateValue_Server.Date, expiryDate_f_Module.Date) <= 0 Then
                            ' Daysleft is reset to 0 for every row before a case runs, so an
                            ' earlier row's count never carries over.
                            Daysleft = DateDiff(DateInterval.Day, DateValue_Server.Date, expiryDate_f_Module.Date)
                            eC_Template_Status_Server = True
                            Modifty_Registry_Values_For_KLID("Java_CE", CStr(Daysleft), CStr(Module_Type(i_R)))
                            Update_Expiry_Date_to_One_Standard_Format_from_Server("Java_CE", expiryDate_f_Module.Date)
                        Else
                            eC_Template_Status_Server = False
                            ' Auto eCAAT uses number 2 on the expired path.
                            Modifty_Registry_Values_to_each_Applications("Java_CE", 2, "eCTemplate_Inactive")
                        End If
                        'eCAAT_BI
                    Case LCase("eCAAT BI")
                        If DateTime.Compare(DateValue_Server.Date, expiryDate_f_Module.Date) <= 0 Then
                            ' For eCAAT BI the same whole-day count is taken against the shared
                            ' server date.
                            Daysleft = DateDiff(DateInterval.Day, DateValue_Server.Date, expiryDate_f_Module.Date)
                            eCAAT_BI_Status_server = True
                            Modifty_Registry_Values_For_KLID("Java_IB", CStr(Daysleft), CStr(Module_Type(i_R)))
                            Update_Expiry_Date_to_One_Standard_Format_from_Server("Java_IB", expiryDate_f_Module.Date)
                        Else
                            eCAAT_BI_Status_server = False
                            ' eCAAT BI uses number 3 on the expired path.
                            Modifty_Registry_Values_to_each_Applications("Java_IB", 3, "eCAATBI_Inactive")
                        End If
                    Case LCase("eCAAT TS")
                        If DateTime.Compare(DateValue_Server.Date, expiryDate_f_Module.Date) <= 0 Then
                            Daysleft = DateDiff(DateInterval.Day, DateValue_Server.Date, expiryDate_f_Module.Date)
                            ' The eCAAT TS flag is set before its registry calls, as in the other
                            ' cases.
                            eCAAT_TS_Status_Server = True
                            Modifty_Registry_Values_For_KLID("Java_ST", CStr(Daysleft), CStr(Module_Type(i_R)))
                            Update_Expiry_Date_to_One_Standard_Format_from_Server("Java_ST", expiryDate_f_Module.Date)
                        Else
                            eCAAT_TS_Status_Server = False
                            ' eCAAT TS uses number 4 on the expired path.
                            Modifty_Registry_Values_to_each_Applications("Java_ST", 4, "eCAATTS_Inactive")
                        End If
                    Case LCase("Auto TCAAT")
                        If DateTime.Compare(DateValue_Server.Date, expiryDate_f_Module.Date) <= 0 Then
                            Daysleft = DateDiff(DateInterval.Day, DateValue_Server.Date, expiryDate_f_Module.Date)
                            ' The Auto TCAAT flag is set before its registry calls.
                            TC_Template_Status_Server = True
                            Modifty_Registry_Values_For_KLID("Java_CT", CStr(Daysleft), CStr(Module_Type(i_R)))
                            Update_Expiry_Date_to_One_Standard_Format_from_Server("Java_CT", expiryDate_f_Module.Date)
                        Else
                            TC_Template_Status_Server = False
                            ' Auto TCAAT uses number 5 on the expired path.
                            Modifty_Registry_Values_to_each_Applications("Java_CT", 5, "TCTemplate_Inactive")
                        End If

                    Case LCase("sCAAT")
                        If DateTime.Compare(DateValue_Server.Date, expiryDate_f_Module.Date) <= 0 Then
                            Daysleft = DateDiff(DateInterval.Day, DateValue_Server.Date, expiryDate_f_Module.Date)
                            Modifty_Registry_Values_For_KLID("Java_S", CStr(Daysleft), CStr(Module_Type(i_R)))
                            Update_Expiry_Date_to_One_Standard_Format_from_Server("Java_S", expiryDate_f_Module.Date)
                            ' Unlike the other cases, sCAAT sets its flag after the registry
                            ' calls. If one of those calls throws, the flag keeps its earlier
                            ' value.
                            SCAAT_Status_server = True
                        Else
                            SCAAT_Status_server = False
                            ' sCAAT uses number 6 on the expired path.
                            Modifty_Registry_Values_to_each_Applications("Java_S", 6, "sCAAT_Inactive")
                        End If

                        ' eCAAT Pro
                    Case LCase("eCAAT_Pro")
                        If DateTime.Compare(DateValue_Server.Date, expiryDate_f_Module.Date) <= 0 Then
                            Daysleft = DateDiff(DateInterval.Day, DateValue_Server.Date, expiryDate_f_Module.Date)
                            ' The eCAAT Pro flag is set before its registry calls.
                            eCAATPro_Status_server = True
                            Modifty_Registry_Values_For_KLID("Java_eP", CStr(Daysleft), CStr(Module_Type(i_R)))
                            Update_Expiry_Date_to_One_Standard_Format_from_Server("Java_eP", expiryDate_f_Module.Date)
                        Else
                            eCAATPro_Status_server = False
                            ' eCAAT Pro uses number 7 on the expired path.
                            Modifty_Registry_Values_to_each_Applications("Java_eP", 7, "eCAAT_Pro_Inactive")
                        End If
                        '  TCAAT Pro
                    Case LCase("TCAAT_Pro")
                        If DateTime.Compare(DateValue_Server.Date, expiryDate_f_Module.Date) <= 0 Then
                            Daysleft = DateDiff(DateInterval.Day, DateValue_Server.Date, expiryDate_f_Module.Date)
                            ' The TCAAT Pro flag is set before its registry calls.
                            TCAATPro_Status_Server = True
                            Modifty_Registry_Values_For_KLID("Java_TP", CStr(Daysleft), CStr(Module_Type(i_R)))
                            Update_Expiry_Date_to_One_Standard_Format_from_Server("Java_TP", expiryDate_f_Module.Date)
                        Else
                            TCAATPro_Status_Server = False
                            ' TCAAT Pro uses number 8 on the expired path.
                            Modifty_Registry_Values_to_each_Applications("Java_TP", 8, "TCAAT_Pro_Inactive")
                        End If

                        ' eCTemplate Pro
                    Case LCase("Auto eCAATPro")
                        If DateTime.Compare(DateValue_Server.Date, expiryDate_f_Module.Date) <= 0 Then
                            Daysleft = DateDiff(DateInterval.Day, DateValue_Server.Date, expiryDate_f_Module.Date)
                            ' The Auto eCAATPro flag is set before its registry calls.
                            eC_TemplatePro_Status_Server = True
                            Modifty_Registry_Values_For_KLID("Java_CEP", CStr(Daysleft), CStr(Module_Type(i_R)))
                            Update_Expiry_Date_to_One_Standard_Format_from_Server("Java_CEP", expiryDate_f_Module.Date)
                        Else
                            eC_TemplatePro_Status_Server = False
                            ' Auto eCAATPro uses number 9 on the expired path.
                            Modifty_Registry_Values_to_each_Applications("Java_CEP", 9, "eCTemplatePro_Inactive")
                        End If
                        'TCTemplate Pro
                    Case LCase("Auto TCAATPro")
                        If DateTime.Compare(DateValue_Server.Date, expiryDate_f_Module.Date) <= 0 Then
                            Daysleft = DateDiff(DateInterval.Day, DateValue_Server.Date, expiryDate_f_Module.Date)
                            ' The Auto TCAATPro flag is set before its registry calls.
                            TC_TemplatePro_Status_Server = True
                            Modifty_Registry_Values_For_KLID("Java_CTP", CStr(Daysleft), CStr(Module_Type(i_R)))
                            Update_Expiry_Date_to_One_Standard_Format_from_Server("Java_CTP", expiryDate_f_Module.Date)
                        Else
                            TC_TemplatePro_Status_Server = False
                            ' Auto TCAATPro uses number 10 on the expired path.
                            Modifty_Registry_Values_to_each_Applications("Java_CTP", 10, "TCTemplatePro_Inactive")
                        End If
                    Case LCase("Auto SCAAT")
                        If DateTime.Compare(DateValue_Server.Date, expiryDate_f_Module.Date) <= 0 Then
                            Daysleft = DateDiff(DateInterval.Day, DateValue_Server.Date, expiryDate_f_Module.Date)
                            ' The Auto SCAAT flag is set before its registry calls.
                            SC_Template_Status_Server = True
                            Modifty_Registry_Values_For_KLID("Java_SCT", CStr(Daysleft), CStr(Module_Type(i_R)))
                            Update_Expiry_Date_to_One_Standard_Format_from_Server("Java_SCT", expiryDate_f_Module.Date)
                        Else
                            SC_Template_Status_Server = False
                            ' Auto SCAAT uses number 11 on the expired path.
                            Modifty_Registry_Values_to_each_Applications("Java_SCT", 11, "sCTemplate_Inactive")
                        End If
                    Case LCase("GST-CAAT")
                        If DateTime.Compare(DateValue_Server.Date, expiryDate_f_Module.Date) <= 0 Then
                            Daysleft = DateDiff(DateInterval.Day, DateValue_Server.Date, expiryDate_f_Module.Date)
                            ' The GST-CAAT flag is set before its registry calls.
                            GSTCAAT_Status_Server = True
                            Modifty_Registry_Values_For_KLID("Java_GSC", CStr(Daysleft), CStr(Module_Type(i_R)))
                            Update_Expiry_Date_to_One_Standard_Format_from_Server("Java_GSC", expiryDate_f_Module.Date)
                        Else
                            GSTCAAT_Status_Server = False
                            ' GST-CAAT uses the last number, 12, on the expired path.
                            Modifty_Registry_Values_to_each_Applications("Java_GSC", 12, "GSTCAAT_Inactive")
                        End If
                End Select

            Next
            ' Renewal_Msg is a comma-separated list of module key names gathered outside this
            ' block. It is translated into display names and stored encrypted under Rnvl. Example:
            ' "Java_e,Java_S," becomes "eCAAT Ent,sCAAT".
            If Renewal_Msg <> vbNullString Then
                ''updating renewload message for payed versions
                Dim RnvlMsg As String = vbNullString
                Dim RegKey_Java As RegistryKey
                ' The trailing comma is removed first, so Split does not produce a final empty
                ' entry. Empty or unknown entries would match no case and add nothing anyway.
                Renewal_Msg = Renewal_Msg.TrimEnd(",")
                Dim arrRnvlVer() As String = Renewal_Msg.Split(",")
                For Each val As String In arrRnvlVer
                    ' Key names are matched in lower case. Java_e maps to eCAAT Ent and Java_T to
                    ' T-CAAT, so these display names do not always match the Product labels from
                    ' the query.
                    Select Case LCase(val.ToString())
                        Case LCase("Java_e")
                            RnvlMsg += "eCAAT Ent,"
                        Case LCase("Java_T")
                            RnvlMsg += "T-CAAT,"
                        Case LCase("Java_CE")
                            RnvlMsg += "Auto eCAAT,"
                        Case LCase("Java_IB")
                            RnvlMsg += "eCAAT BI,"
                        Case LCase("Java_ST")
                            RnvlMsg += "eCAAT TS,"
                        Case LCase("Java_CT")
                            RnvlMsg += "Auto TCAAT,"
                        Case LCase("Java_S")
                            RnvlMsg += "sCAAT,"
                        Case LCase("Java_eP")
                            RnvlMsg += "eCAAT Pro,"
                        Case LCase("Java_TP")
                            RnvlMsg += "TCAAT Pro,"
                        Case LCase("Java_CEP")
                            RnvlMsg += "Auto eCAATPro,"
                        Case LCase("Java_CTP")
                            RnvlMsg += "Auto TCAATPro,"
                        Case LCase("Java_SCT")
                            RnvlMsg += "Auto SCAAT,"
                        Case LCase("Java_GSC")
                            RnvlMsg += "GST-CAAT,"
                    End Select
                Next
                Try
                    ' This removes the comma left by the last appended name. If no entry matched,
                    ' RnvlMsg is still Nothing, TrimEnd throws, and the empty Catch absorbs it.
                    RnvlMsg = RnvlMsg.TrimEnd(",")
                Catch ex As Exception
                End Try
                RegKey_Java = Registry.CurrentUser.OpenSubKey("Software", True)
                ' If the Java subkey is missing at this point, OpenSubKey returns Nothing and
                ' SetValue throws. The method then ends in the outer Catch with False, after all
                ' the module updates were already written.
                RegKey_Java = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java", True)
                RegKey_Java.SetValue("Rnvl", EncryptJustMeBoth_Global(gWinPwd, RnvlMsg))
                RegKey_Java.Close()

            End If
            Try
                ' Failures in Update_Expiry_Modules are ignored, so the KAID value and the keys
                ' below are still written.
                Update_Expiry_Modules(MotherBoardID.ToString(), Macaddress.ToString())
            Catch ex As Exception
            End Try
            Dim RegKey_LicenseKeyID As RegistryKey
            RegKey_LicenseKeyID = Registry.CurrentUser.OpenSubKey("Software", True)
            RegKey_LicenseKeyID = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java", True)
            ' KAID is set to the same fixed string after every check that reaches this point.
            RegKey_LicenseKeyID.SetValue("KAID", "L23I56E467CV")
            RegKey_LicenseKeyID.Close()
            Dim E16Key As String = gWinPwd
            ' DateValue_Server always has a value here, because the empty-result path has already
            ' returned. It carries the Now of the last row read, reduced to its date.
            CreateRegKeys(E16Key, DateValue_Server.Date)
            Update_WPPS_Status_After_License_Verified_in_Currentuser()
            ' True is reached only after every registry write above either succeeded or had its
            ' error ignored.
            Return True
        Catch ex As Exception
            ' Any exception not handled earlier, including a failed database connection or query,
            ' gives False.
            Return False
        End Try
' Only the network check jumps here. The function result was never assigned, so the function
' returns False.
ExitFunction:
    End Function

End Class
End Namespace
