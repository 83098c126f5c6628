Option Compare Text

Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Imports System.Drawing
Imports System.Data.SqlClient
Imports System.Math
Imports System.Data.OleDb

Partial Public Class GlobalVariable1

#Region "Online VS Offline Activation for Demo and Paid Customer eCAAT"

    Public Shared Function UpdateSerialNoStatusOnline(SerialNo As String, ByVal Digit16Key As String, ByVal Noofdays As Integer, ByVal MotherBoard As String, ByVal ProcessorID As String, ByVal MACAddress As String, ByVal VolumnSerial As String) As Boolean
        Try
            MotherBoard = MotherBoard.Trim()
            ProcessorID = ProcessorID.Trim()
            MACAddress = MACAddress.Trim()
            VolumnSerial = VolumnSerial.Trim()
            SerialNo = Replace(SerialNo, "'", "''")
            MotherBoard = Replace(MotherBoard, "'", "''")
            ProcessorID = Replace(ProcessorID, "'", "''")
            MACAddress = Replace(MACAddress, "'", "''")
            VolumnSerial = Replace(VolumnSerial, "'", "''")
            Dim sSQL As String = Nothing
            Dim CheckSerial As String = Nothing
            If Check_for_Demo_Paid_License = 1 Then
                Using crm_con As New SqlConnection(CRM_Connection_String)
                    crm_con.Open()
                    sSQL = "Update [Demo_Customers_Serial_Key_Mst] set [Activation_Status]=1,[Activated_Date]=DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),[Mother_Board]='" & MotherBoard & "',[Processor_Id]='" & ProcessorID & "',[MAC_Address]='" & MACAddress & "',[Volume_Serial] = '" & VolumnSerial & "' where Generated_SerialNo = '" & SerialNo & "' and [ID] = '" & Demo_Customers_Serial_Key_Mst_Cust_ID & "'"
                    Using command_crm As New SqlCommand(sSQL)
                        command_crm.Connection = crm_con
                        command_crm.ExecuteNonQuery()
                    End Using
                    Try
                        sSQL = "Update [Demo_Customers_Serial_Key_Mst] set [Activation_Status]=1,[Activated_Date]=DATEADD(minute," & Time_2_add_For_Azure_server & ",GETDATE()),[Mother_Board]='" & MotherBoard & "',[Processor_Id]='" & ProcessorID & "',[MAC_Address]='" & MACAddress & "',[Volume_Serial] = '" & VolumnSerial & "' where Generated_SerialNo = '" & SerialNo & "' and [ID] = '" & Demo_Customers_Serial_Key_Mst_Cust_ID & "'"
                        Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(sSQL, "Demo_Customers_Serial_Key_Mst", False)
                    Catch ex As Exception
                    End Try
                    Return True
                End Using
            ElseIf Check_for_Demo_Paid_License = 2 Then
                Using crm_con As New SqlConnection(CRM_Connection_String)
                    crm_con.Open()
                    sSQL = "Update [SerialNoKey_MST_New_Logic] set [Activation_GeneratedBy] = 'Online',[Activation_Status]=1 where Generated_SerialNo = '" & SerialNo & "'"
                    Using command_crm As New SqlCommand(sSQL)
                        command_crm.Connection = crm_con
                        command_crm.ExecuteNonQuery()
                    End Using
                    Try
                        Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(sSQL, "SerialNoKey_MST_New_Logic", False)
                    Catch ex As Exception
                    End Try

                    sSQL = Nothing
                    Dim Plans_To_Activate As String() = New_SerialNo_Enable_Plans_For_Activation.Split(","c)
                    Dim SystemBasedVersionInfo As String = Nothing
                    Dim strFootPrint As String = Nothing
                    Dim bit64 As String = Nothing

                    Try
                        If Environment.Is64BitOperatingSystem Then
                            bit64 = "64 Bit"
                        Else
                            bit64 = "32 Bit"
                        End If
                        SystemBasedVersionInfo = My.Computer.Info.OSFullName & ":" & bit64
                    Catch ex As Exception
                    End Try

                    If CBool(Plans_To_Activate(0)) Then
                        sSQL = "update [SerialNoKey_MST_eCAAT] set [Activation_GeneratedDate]=DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),[No_Of_Days_License]=" & Noofdays & ",[Mother_Board]='" & MotherBoard & "',[Processor_Id]='" & ProcessorID & "',[MAC_Address]='" & MACAddress & "',[Volume_Serial] = '" & VolumnSerial & "',[Activation_Status]=1,[surrender_Status] = 0,[Foot_Print] =  '" & SystemBasedVersionInfo & "',[Activation_code] = '" & Environment.MachineName & "' where Generated_SerialNo='" & SerialNo & "'"
                        Using command_crm1 As New SqlCommand(sSQL)
                            command_crm1.Connection = crm_con
                            command_crm1.ExecuteNonQuery()
                        End Using
                        Try
                            sSQL = "update [SerialNoKey_MST_eCAAT] set [Activation_GeneratedDate]=DATEADD(minute," & Time_2_add_For_Azure_server & ",GETDATE()),[No_Of_Days_License]=" & Noofdays & ",[Mother_Board]='" & MotherBoard & "',[Processor_Id]='" & ProcessorID & "',[MAC_Address]='" & MACAddress & "',[Volume_Serial] = '" & VolumnSerial & "',[Activation_Status]=1,[surrender_Status] = 0,[Foot_Print] =  '" & SystemBasedVersionInfo & "',[Activation_code] = '" & Environment.MachineName & "' where Generated_SerialNo='" & SerialNo & "'"
                            Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(sSQL, "SerialNoKey_MST_eCAAT", False)
                        Catch ex As Exception
                        End Try
                    End If
                    sSQL = Nothing
                    If CBool(Plans_To_Activate(1)) Then
                        sSQL = "update [SerialNoKey_MST_TCAAT] set [Activation_GeneratedDate]=DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),[No_Of_Days_License]=" & Noofdays & ",[Mother_Board]='" & MotherBoard & "',[Processor_Id]='" & ProcessorID & "',[MAC_Address]='" & MACAddress & "',[Volume_Serial] = '" & VolumnSerial & "',[Activation_Status]=1,[surrender_Status] = 0,[Foot_Print] =  '" & SystemBasedVersionInfo & "',[Activation_code] = '" & Environment.MachineName & "' where Generated_SerialNo='" & SerialNo & "'"
                        Using command_crm1 As New SqlCommand(sSQL)
                            command_crm1.Connection = crm_con
                            command_crm1.ExecuteNonQuery()
                        End Using
                        Try
                            sSQL = "update [SerialNoKey_MST_TCAAT] set [Activation_GeneratedDate]=DATEADD(minute," & Time_2_add_For_Azure_server & ",GETDATE()),[No_Of_Days_License]=" & Noofdays & ",[Mother_Board]='" & MotherBoard & "',[Processor_Id]='" & ProcessorID & "',[MAC_Address]='" & MACAddress & "',[Volume_Serial] = '" & VolumnSerial & "',[Activation_Status]=1,[surrender_Status] = 0,[Foot_Print] =  '" & SystemBasedVersionInfo & "',[Activation_code] = '" & Environment.MachineName & "' where Generated_SerialNo='" & SerialNo & "'"
                            Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(sSQL, "SerialNoKey_MST_TCAAT", False)
                        Catch ex As Exception
                        End Try
                    End If

                    Try
                        sSQL = Nothing
                        If CBool(Plans_To_Activate(2)) Then
                            sSQL = "update [SerialNoKey_MST_eCTemplate] set [Activation_GeneratedDate]=DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),[No_Of_Days_License]=" & Noofdays & ",[Mother_Board]='" & MotherBoard & "',[Processor_Id]='" & ProcessorID & "',[MAC_Address]='" & MACAddress & "',[Volume_Serial] = '" & VolumnSerial & "',[Activation_Status]=1,[surrender_Status] = 0,[Foot_Print] =  '" & SystemBasedVersionInfo & "',[Activation_code] = '" & Environment.MachineName & "' where Generated_SerialNo='" & SerialNo & "'"
                            Using command_crm1 As New SqlCommand(sSQL)
                                command_crm1.Connection = crm_con
                                command_crm1.ExecuteNonQuery()
                            End Using
                            Try
                                sSQL = "update [SerialNoKey_MST_eCTemplate] set [Activation_GeneratedDate]=DATEADD(minute," & Time_2_add_For_Azure_server & ",GETDATE()),[No_Of_Days_License]=" & Noofdays & ",[Mother_Board]='" & MotherBoard & "',[Processor_Id]='" & ProcessorID & "',[MAC_Address]='" & MACAddress & "',[Volume_Serial] = '" & VolumnSerial & "',[Activation_Status]=1,[surrender_Status] = 0,[Foot_Print] =  '" & SystemBasedVersionInfo & "',[Activation_code] = '" & Environment.MachineName & "' where Generated_SerialNo='" & SerialNo & "'"
                                Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(sSQL, "SerialNoKey_MST_eCTemplate", False)
                            Catch ex As Exception
                            End Try
                        End If
                    Catch ex As Exception
                    End Try

                    Try
                        sSQL = Nothing
                        If CBool(Plans_To_Activate(3)) Then
                            sSQL = "update [SerialNoKey_MST_eCAAT_BI] set [Activation_GeneratedDate]=DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),[No_Of_Days_License]=" & Noofdays & ",[Mother_Board]='" & MotherBoard & "',[Processor_Id]='" & ProcessorID & "',[MAC_Address]='" & MACAddress & "',[Volume_Serial] = '" & VolumnSerial & "',[Activation_Status]=1,[surrender_Status] = 0,[Foot_Print] =  '" & SystemBasedVersionInfo & "',[Activation_code] = '" & Environment.MachineName & "' where Generated_SerialNo='" & SerialNo & "'"
                            Using command_crm1 As New SqlCommand(sSQL)
                                command_crm1.Connection = crm_con
                                command_crm1.ExecuteNonQuery()
                            End Using
                            Try
                                sSQL = "update [SerialNoKey_MST_eCAAT_BI] set [Activation_GeneratedDate]=DATEADD(minute," & Time_2_add_For_Azure_server & ",GETDATE()),[No_Of_Days_License]=" & Noofdays & ",[Mother_Board]='" & MotherBoard & "',[Processor_Id]='" & ProcessorID & "',[MAC_Address]='" & MACAddress & "',[Volume_Serial] = '" & VolumnSerial & "',[Activation_Status]=1,[surrender_Status] = 0,[Foot_Print] =  '" & SystemBasedVersionInfo & "',[Activation_code] = '" & Environment.MachineName & "' where Generated_SerialNo='" & SerialNo & "'"
                                Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(sSQL, "SerialNoKey_MST_eCAAT_BI", False)
                            Catch ex As Exception
                            End Try
                        End If
                    Catch ex As Exception
                    End Try

                    Try
                        sSQL = Nothing
                        If CBool(Plans_To_Activate(4)) Then
                            sSQL = "update [SerialNoKey_MST_eCAAT_TS] set [Activation_GeneratedDate]=DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),[No_Of_Days_License]=" & Noofdays & ",[Mother_Board]='" & MotherBoard & "',[Processor_Id]='" & ProcessorID & "',[MAC_Address]='" & MACAddress & "',[Volume_Serial] = '" & VolumnSerial & "',[Activation_Status]=1,[surrender_Status] = 0,[Foot_Print] =  '" & SystemBasedVersionInfo & "',[Activation_code] = '" & Environment.MachineName & "' where Generated_SerialNo='" & SerialNo & "'"
                            Using command_crm1 As New SqlCommand(sSQL)
                                command_crm1.Connection = crm_con
                                command_crm1.ExecuteNonQuery()
                            End Using
                            Try
                                sSQL = "update [SerialNoKey_MST_eCAAT_TS] set [Activation_GeneratedDate]=DATEADD(minute," & Time_2_add_For_Azure_server & ",GETDATE()),[No_Of_Days_License]=" & Noofdays & ",[Mother_Board]='" & MotherBoard & "',[Processor_Id]='" & ProcessorID & "',[MAC_Address]='" & MACAddress & "',[Volume_Serial] = '" & VolumnSerial & "',[Activation_Status]=1,[surrender_Status] = 0,[Foot_Print] =  '" & SystemBasedVersionInfo & "',[Activation_code] = '" & Environment.MachineName & "' where Generated_SerialNo='" & SerialNo & "'"
                                Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(sSQL, "SerialNoKey_MST_eCAAT_TS", False)
                            Catch ex As Exception
                            End Try
                        End If
                    Catch ex As Exception
                    End Try

                    Try
                        sSQL = Nothing
                        If CBool(Plans_To_Activate(5)) Then
                            sSQL = "update [SerialNoKey_MST_TCTemplate] set [Activation_GeneratedDate]=DATEADD(minute," & Time_2_add_For_server & ",GETDATE()),[No_Of_Days_License]=" & Noofdays & ",[Mother_Board]='" & MotherBoard & "',[Processor_Id]='" & ProcessorID & "',[MAC_Address]='" & MACAddress & "',[Volume_Serial] = '" & VolumnSerial & "',[Activation_Status]=1,[surrender_Status] = 0,[Foot_Print] =  '" & SystemBasedVersionInfo & "',[Activation_code] = '" & Environment.MachineName & "' where Generated_SerialNo='" & SerialNo & "'"
                            Using command_crm1 As New SqlCommand(sSQL)
                                command_crm1.Connection = crm_con
                                command_crm1.ExecuteNonQuery()
                            End Using
                            Try
                                sSQL = "update [SerialNoKey_MST_TCTemplate] set [Activation_GeneratedDate]=DATEADD(minute," & Time_2_add_For_Azure_server & ",GETDATE()),[No_Of_Days_License]=" & Noofdays & ",[Mother_Board]='" & MotherBoard & "',[Processor_Id]='" & ProcessorID & "',[MAC_Address]='" & MACAddress & "',[Volume_Serial] = '" & VolumnSerial & "',[Activation_Status]=1,[surrender_Status] = 0,[Foot_Print] =  '" & SystemBasedVersionInfo & "',[Activation_code] = '" & Environment.MachineName & "' where Generated_SerialNo='" & SerialNo & "'"
                                Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(sSQL, "SerialNoKey_MST_TCTemplate", False)
                            Catch ex As Exception
                            End Try
                        End If
                    Catch ex As Exception
                    End Try

                    Return True
                End Using
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

    Shared Sub SelectedFilter()
        Try
            Dim FilterRange As String
            FilterRange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.address
            Dim c As Integer = 0
            If FilterRange = Globals.ThisAddIn.Application.Selection.address Then
                MessageBox.Show("Please select the unique values to filter.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            Dim c1 As Integer = 0
            Try
                For Each objCell As Object In Globals.ThisAddIn.Application.Selection.Cells
                    c1 = c1 + 1
                Next
                c1 = c1 - 1
            Catch ex As Exception

            End Try
            Dim array(c1) As String
            Try
                For Each myCell As Microsoft.Office.Interop.Excel.Range In Globals.ThisAddIn.Application.Selection.Cells
                    array(c) = myCell.Text
                    c = c + 1
                Next
                Dim Reqcol As String
                Reqcol = Globals.ThisAddIn.Application.ActiveCell.Column - Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column + 1
                Globals.ThisAddIn.Application.ActiveSheet.Range(FilterRange).AutoFilter(Field:=Reqcol, Criteria1:=array, Operator:=Microsoft.Office.Interop.Excel.XlAutoFilterOperator.xlFilterValues)
                Globals.ThisAddIn.Application.Cells(1, 1).Select()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        Catch ex As Exception
        End Try
    End Sub
End Class
