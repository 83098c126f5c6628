Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports WINCER_PF
Namespace WinCAAT
Public Class Frm_UpgradePlans

    Private eCAAT As String = Nothing
    Private tally As String = Nothing
    Private eC_template As String = Nothing
    Private TC_template As String = Nothing
    Private eCAATBI As String = Nothing
    Private eCAAT_TS As String = Nothing
    Private eC_template_Pro As String = Nothing
    Private TC_template_Pro As String = Nothing
    Private SCAAT As String = Nothing
    Private SC_Template As String = Nothing
    Private eCAAT_Pro As String = Nothing
    Private TCAAT_Pro As String = Nothing
    Private GST_CAAT As String = Nothing
    Private result As DialogResult
    ''' <summary>
    ''' 1-> ribbontab selected is eCAAT
    ''' 3-> ribbontabselected is eC_Template
    ''' 7-> ribbontabselected is SCAAT
    ''' </summary>
    Public RibbonTab_Selected As Integer
    Private kstrRegSubKeyName As String = "WinCAAT\Java"

    Private Downloading_Chm As New ArrayList

    Public Type_of_user_Plan As String = Nothing
    Dim Check_Selected_Modules As New ArrayList


    Private Sub Frm_UpgradePlans_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If RibbonTab_Selected = 1 Then
            Load_To_Gridview_from_Server("WinCAAT\Java_e")
        ElseIf RibbonTab_Selected = 3 Then
            Load_To_Gridview_from_Server("WinCAAT\Java_ce")
        ElseIf RibbonTab_Selected = 7 Then
            Load_To_Gridview_from_Server("WinCAAT\Java_S")
        ElseIf RibbonTab_Selected = 8 Then
            Load_To_Gridview_from_Server("WinCAAT\Java_eP")
        ElseIf RibbonTab_Selected = 10 Then
            Load_To_Gridview_from_Server("WinCAAT\Java_CEP")
        ElseIf RibbonTab_Selected = 12 Then
            Load_To_Gridview_from_Server("WinCAAT\Java_SCT")
        End If
    End Sub
    Private Sub Load_To_Gridview_from_Server(Registry_Key_Find As String)

        Try
            Dim AzureConnLocalString As String = "WincerCRM"
            Dim WincerCRM_connectionOnline As New SqlConnection
            Dim sqlcmd As New SqlCommand
            WincerCRM_connectionOnline = New SqlConnection
            WincerCRM_connectionOnline.ConnectionString = CRM_Connection_String
            Dgv_Server_Details.DataSource = Nothing
            Dim Digit16 As String = Nothing
            Dim Dim_Key As RegistryKey = Nothing
            If Type_of_user_Plan = 0 Then
                Dim_Key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\" + Registry_Key_Find, True)
            ElseIf Type_of_user_Plan = 1 Then
                Dim_Key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\" + Registry_Key_Find, True)
            End If
            Digit16 = Dim_Key.GetValue("Digit16", "0")
            Dim SerialNo_Server_format As String = Nothing
            SerialNo_Server_format = DecryprJustMeBoth(gWinPwd, Digit16.ToString())
            txt_Existing_SerialKey_Tab.Text = SerialNo_Server_format
            Dim sql As String = Nothing
            sql = "Select [A].eCAAT,[A].Activation_Status,[B].TCAAT,[B].Activation_Status,[C].eC_Template, [C].Activation_Status, [D].TC_Template, [D].Activation_Status, [E].eCAAT_BI, [E].Activation_Status,[F].eCAAT_TS, [F].Activation_Status,[G].sCAAT, [G].Activation_Status,[H].eCAAT_Pro, [H].Activation_Status,[I].TCAAT_Pro, [I].Activation_Status,[J].eC_Template_pro, [J].Activation_Status,[K].TC_Template_pro, [K].Activation_Status,[L].GMS, [L].Activation_Status,[M].scTemplate, [M].Activation_Status from  SerialNoKey_MST_New_Logic as [N]" +
                    " Join SerialNoKey_MST_eCAAT as [A] on [N].Cust_ID = [A].Cust_ID " +
                    " and [N].Generated_SerialNo = [A].Generated_SerialNo   Join SerialNoKey_MST_TCAAT as [B] on [N].Cust_ID = [B].Cust_Id and [N].Generated_serialNo = [B].Generated_SerialNo " +
                    " Join SerialNoKey_MST_eCTemplate as [C] on [N].Cust_ID = [C].Cust_Id and [N].Generated_serialNo = [C].Generated_SerialNo " +
                    " Join SerialNoKey_MST_TCTemplate as [D] on [N].Cust_ID = [D].Cust_Id and [N].Generated_serialNo = [D].Generated_SerialNo " +
                    " Join SerialNoKey_MST_eCAAT_BI as [E] on [N].Cust_ID = [E].Cust_Id and [N].Generated_serialNo = [E].Generated_SerialNo " +
                    " Join SerialNoKey_MST_eCAAT_TS as [F] on [N].Cust_ID = [F].Cust_Id and [N].Generated_serialNo = [F].Generated_SerialNo " +
                    " Join SerialNoKey_MST_sCAAT as [G] on [N].Cust_ID = [G].Cust_Id and [N].Generated_serialNo = [G].Generated_SerialNo " +
                    " Join SerialNoKey_MST_eCAAT_pro as [H] on [N].Cust_ID = [H].Cust_Id and [N].Generated_serialNo = [H].Generated_SerialNo " +
                    " Join SerialNoKey_MST_TCAAT_pro as [I] on [N].Cust_ID = [I].Cust_Id and [N].Generated_serialNo = [I].Generated_SerialNo " +
                    " Join SerialNoKey_MST_eCTemplate_pro as [J] on [N].Cust_ID = [J].Cust_Id and [N].Generated_serialNo = [J].Generated_SerialNo " +
                    " Join SerialNoKey_MST_TCTemplate_pro as [K] on [N].Cust_ID = [K].Cust_Id and [N].Generated_serialNo = [K].Generated_SerialNo " +
                    " Join SerialNoKey_MST_GMS as [L] on [N].Cust_ID = [L].Cust_Id and [N].Generated_serialNo = [L].Generated_SerialNo " +
                    " Join SerialNoKey_MST_SCTemplate as	[M] on [N].Cust_ID = [M].Cust_Id and [N].Generated_serialNo = [M].Generated_SerialNo " +
                    " Join Customer_Mst as [O] on [N].Cust_ID = [O].Cust_Id  where " +
                    " [N].Generated_SerialNo = @SerialNo "
            Dim DS1 As DataSet = New DataSet()
            sqlcmd = New SqlCommand(sql, WincerCRM_connectionOnline)
            sqlcmd.Parameters.AddWithValue("@SerialNo", If(SerialNo_Server_format, ""))
            Dim DA1 As SqlDataAdapter = New SqlDataAdapter()
            DA1 = New SqlDataAdapter(sqlcmd)
            DA1.Fill(DS1)
            If (DS1.Tables(0).Rows.Count >= Dgv_Server_Details.Rows.Count) Then
                Dgv_Server_Details.DataSource = DS1.Tables(0).DefaultView
            Else
                Exit Sub
            End If

        Catch ex As Exception

        End Try
        Check_Applications_For_SerialNo()

    End Sub
    Private Sub Check_Applications_For_SerialNo()
        Dim eCAATCheck As Boolean
        Dim eC_Check As Boolean
        Dim TallyCheck As Boolean
        Dim eCTemplatePro_Check As Boolean
        Dim TCTemplatePro_Check As Boolean
        Dim SCTemplate_Check As Boolean
        Dim Already_existing_Status_by_seeying_the_WPPS_Status As String = Nothing
        Chk_Activate_eCAAT.Enabled = True
        Chk_Activate_TCAAT.Enabled = True
        Chk_Activate_eCTemplates.Enabled = True
        Chk_Activate_eCAAT_BI.Enabled = True
        Chk_Activate_eCAAT_TS.Enabled = True
        Chk_Activate_TCTemplates.Enabled = True
        Chk_Activate_sCAAT.Enabled = True
        Chk_Activate_eCAAT_Pro.Enabled = True
        Chk_Activate_TCAAT_Pro.Enabled = True
        Chk_Activate_ecTemplate_Pro.Enabled = True
        Chk_Activate_TcTemplate_Pro.Enabled = True
        Chk_Activate_sCAAT_Template.Enabled = True
        Chk_Activate_GST_CAAT.Enabled = True


        Chk_Activate_eCAAT.Checked = False
        Chk_Activate_TCAAT.Checked = False
        Chk_Activate_eCTemplates.Checked = False
        Chk_Activate_eCAAT_BI.Checked = False
        Chk_Activate_eCAAT_TS.Checked = False
        Chk_Activate_TCTemplates.Checked = False
        Chk_Activate_sCAAT.Checked = False
        Chk_Activate_eCAAT_Pro.Checked = False
        Chk_Activate_TCAAT_Pro.Checked = False
        Chk_Activate_ecTemplate_Pro.Checked = False
        Chk_Activate_TcTemplate_Pro.Checked = False
        Chk_Activate_sCAAT_Template.Checked = False
        Chk_Activate_GST_CAAT.Checked = False
        Try
            If Dgv_Server_Details.Rows(Dgv_Server_Details.CurrentCell.RowIndex).Cells(1).Value = True Then
                eCAATCheck = False
            Else
                eCAATCheck = Dgv_Server_Details.Rows(Dgv_Server_Details.CurrentCell.RowIndex).Cells(0).Value
            End If
            If Dgv_Server_Details.Rows(Dgv_Server_Details.CurrentCell.RowIndex).Cells(5).Value = True Then
                eC_Check = False
            Else
                eC_Check = Dgv_Server_Details.Rows(Dgv_Server_Details.CurrentCell.RowIndex).Cells(4).Value
            End If
            If Dgv_Server_Details.Rows(Dgv_Server_Details.CurrentCell.RowIndex).Cells(13).Value = True Then
                TallyCheck = False
            Else
                TallyCheck = Dgv_Server_Details.Rows(Dgv_Server_Details.CurrentCell.RowIndex).Cells(12).Value
            End If
            If Dgv_Server_Details.Rows(Dgv_Server_Details.CurrentCell.RowIndex).Cells(15).Value = True Then
                eCTemplatePro_Check = False
            Else
                eCTemplatePro_Check = Dgv_Server_Details.Rows(Dgv_Server_Details.CurrentCell.RowIndex).Cells(14).Value
            End If
            If Dgv_Server_Details.Rows(Dgv_Server_Details.CurrentCell.RowIndex).Cells(19).Value = True Then
                TCTemplatePro_Check = False
            Else
                TCTemplatePro_Check = Dgv_Server_Details.Rows(Dgv_Server_Details.CurrentCell.RowIndex).Cells(18).Value
            End If
            'sCAAT Template
            If Dgv_Server_Details.Rows(Dgv_Server_Details.CurrentCell.RowIndex).Cells(25).Value = True Then
                SCTemplate_Check = False
            Else
                SCTemplate_Check = Dgv_Server_Details.Rows(Dgv_Server_Details.CurrentCell.RowIndex).Cells(24).Value
            End If

            Dim dim_Key As RegistryKey
            Dim WPPS_status As String = Nothing
            If Type_of_user_Plan = 0 Then 'Check if it is user plan run from CurrentUser
                dim_Key = Registry.CurrentUser.OpenSubKey("Software\" + kstrRegSubKeyName, False)
            ElseIf Type_of_user_Plan = 1 Then 'Check if it is system plan run from LocalMachine
                dim_Key = Registry.LocalMachine.OpenSubKey("Software\" + kstrRegSubKeyName, False)
            End If
            WPPS_status = dim_Key.GetValue("WPPS", "0")
            WPPS_status = DecryprJustMeBoth(gWinPwd, WPPS_status)
            Dim WPPS() As String
            Dim wpps_Splited() As String = WPPS_status.Split("@")
            WPPS = wpps_Splited(1).Split(",")
            If WPPS(0).ToString = "1" Or WPPS(0).ToString = "True" Then
                Chk_Activate_eCAAT.Checked = False
                Chk_Activate_eCAAT.Text = "eCAAT (Already activated)"
                Chk_Activate_eCAAT.Enabled = False
            Else
                If eCAATCheck = False Then Chk_Activate_eCAAT.Enabled = False
                Chk_Activate_eCAAT.Checked = False
            End If
            If WPPS(2).ToString = "1" Or WPPS(2).ToString = "True" Then
                Chk_Activate_eCTemplates.Checked = False
                Chk_Activate_eCTemplates.Text = "Auto eCAAT (Already activated)"
                Chk_Activate_eCTemplates.Enabled = False
            Else
                If eC_Check = False Then Chk_Activate_eCTemplates.Enabled = False
                Chk_Activate_eCTemplates.Checked = False
            End If
            Try
                If WPPS(6).ToString = "1" Or WPPS(6).ToString = "True" Then
                    Chk_Activate_sCAAT.Checked = False
                    Chk_Activate_sCAAT.Text = "sCAAT (Already activated)"
                    Chk_Activate_sCAAT.Enabled = False
                Else
                    If TallyCheck = False Then Chk_Activate_sCAAT.Enabled = False
                    Chk_Activate_sCAAT.Checked = False
                End If
            Catch ex As Exception
                Chk_Activate_sCAAT.Checked = False
            End Try
            Try
                If WPPS(7).ToString = "1" Or WPPS(7).ToString = "True" Then
                    Chk_Activate_eCAAT_Pro.Checked = False
                    Chk_Activate_eCAAT_Pro.Text = "eCAAT Pro (Already activated)"
                    Chk_Activate_eCAAT_Pro.Enabled = False
                Else
                    If eCTemplatePro_Check = False Then Chk_Activate_eCAAT_Pro.Enabled = False
                    Chk_Activate_eCAAT_Pro.Checked = False
                End If
            Catch ex As Exception
                Chk_Activate_eCAAT_Pro.Checked = False
            End Try
            Try
                If WPPS(9).ToString = "1" Or WPPS(9).ToString = "True" Then
                    Chk_Activate_ecTemplate_Pro.Checked = False
                    Chk_Activate_ecTemplate_Pro.Text = "Auto eCAATPro (Already activated)"
                    Chk_Activate_ecTemplate_Pro.Enabled = False
                Else
                    If TCTemplatePro_Check = False Then Chk_Activate_ecTemplate_Pro.Enabled = False
                    Chk_Activate_ecTemplate_Pro.Checked = False
                End If
            Catch ex As Exception
                Chk_Activate_ecTemplate_Pro.Checked = False
            End Try
            Try
                If WPPS(11).ToString = "1" Or WPPS(11).ToString = "True" Then
                    Chk_Activate_sCAAT_Template.Checked = False
                    Chk_Activate_sCAAT_Template.Text = "Auto sCAAT (Already activated)"
                    Chk_Activate_sCAAT_Template.Enabled = False
                Else
                    If SCTemplate_Check = False Then Chk_Activate_sCAAT_Template.Enabled = False
                    Chk_Activate_sCAAT_Template.Checked = False
                End If
            Catch ex As Exception
                Chk_Activate_sCAAT_Template.Checked = False
            End Try

            If eCAATCheck And (Not WPPS(0).ToString = "True") Then
                Already_existing_Status_by_seeying_the_WPPS_Status = Already_existing_Status_by_seeying_the_WPPS_Status + "eCAAT, "
            End If
            If eC_Check And (Not WPPS(2).ToString = "True") Then
                Already_existing_Status_by_seeying_the_WPPS_Status = Already_existing_Status_by_seeying_the_WPPS_Status + "Auto eCAAT, "
            End If

            Try
                If TallyCheck And (Not WPPS(6).ToString = "True") Then
                    Already_existing_Status_by_seeying_the_WPPS_Status = Already_existing_Status_by_seeying_the_WPPS_Status + "S-CAAT, "
                End If
            Catch ex As Exception
                Already_existing_Status_by_seeying_the_WPPS_Status = Already_existing_Status_by_seeying_the_WPPS_Status + "S-CAAT, "
            End Try
            Try
                If eCTemplatePro_Check And (Not WPPS(7).ToString = "True") Then
                    Already_existing_Status_by_seeying_the_WPPS_Status = Already_existing_Status_by_seeying_the_WPPS_Status + "eCAAT Pro, "
                End If
            Catch ex As Exception
                Already_existing_Status_by_seeying_the_WPPS_Status = Already_existing_Status_by_seeying_the_WPPS_Status + "eCAAT Pro, "
            End Try
            Try
                If TCTemplatePro_Check And (Not WPPS(9).ToString = "True") Then
                    Already_existing_Status_by_seeying_the_WPPS_Status = Already_existing_Status_by_seeying_the_WPPS_Status + "Auto eCAATPro, "
                End If
            Catch ex As Exception
                Already_existing_Status_by_seeying_the_WPPS_Status = Already_existing_Status_by_seeying_the_WPPS_Status + "Auto eCAATPro, "
            End Try

            Try
                If SCTemplate_Check And (Not WPPS(11).ToString = "True") Then
                    Already_existing_Status_by_seeying_the_WPPS_Status = Already_existing_Status_by_seeying_the_WPPS_Status + "Auto S-CAAT, "
                End If
            Catch ex As Exception
                Already_existing_Status_by_seeying_the_WPPS_Status = Already_existing_Status_by_seeying_the_WPPS_Status + "Auto s-CAAT, "
            End Try

        Catch ex As Exception

        End Try
        Try
            Already_existing_Status_by_seeying_the_WPPS_Status = Already_existing_Status_by_seeying_the_WPPS_Status.Substring(0, Already_existing_Status_by_seeying_the_WPPS_Status.Length - 2)
            Already_existing_Status_by_seeying_the_WPPS_Status = "Ready to install: " + Already_existing_Status_by_seeying_the_WPPS_Status + vbNewLine + vbNewLine + "Select the required checkboxes and click OK"
            Lbl_Access_Rights_available.Text = Already_existing_Status_by_seeying_the_WPPS_Status
            If Lbl_Access_Rights_available.Text = Nothing Then
                Chk_Open_Excel.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        Try
            If My.Computer.Network.IsAvailable Then
                If Lbl_Access_Rights_available.Text = Nothing Then
                    MessageBox.Show("No modules available to add.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If Chk_Activate_eCAAT.Checked = False And Chk_Activate_eCTemplates.Checked = False And Chk_Activate_eCAAT_Pro.Checked = False And Chk_Activate_ecTemplate_Pro.Checked = False And Chk_Activate_sCAAT.Checked = False And Chk_Activate_sCAAT_Template.Checked = False Then
                    MessageBox.Show("No modules selected.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim eCAAT_Check As Boolean = False
                Dim eC_Template_Check As Boolean = False
                Dim sCAAT_Check As Boolean = False
                Dim eCAAT_Pro_Check As Boolean = False
                Dim eC_Template_Pro_Check As Boolean = False
                Dim sC_Template_Check As Boolean = False
                eCAAT_Check = Dgv_Server_Details.Rows(Dgv_Server_Details.CurrentCell.RowIndex).Cells(0).Value
                eC_Template_Check = Dgv_Server_Details.Rows(Dgv_Server_Details.CurrentCell.RowIndex).Cells(4).Value
                sCAAT_Check = Dgv_Server_Details.Rows(Dgv_Server_Details.CurrentCell.RowIndex).Cells(12).Value
                eCAAT_Pro_Check = Dgv_Server_Details.Rows(Dgv_Server_Details.CurrentCell.RowIndex).Cells(14).Value
                eC_Template_Pro_Check = Dgv_Server_Details.Rows(Dgv_Server_Details.CurrentCell.RowIndex).Cells(18).Value
                sC_Template_Check = Dgv_Server_Details.Rows(Dgv_Server_Details.CurrentCell.RowIndex).Cells(24).Value

                STartProgressBar()
                If eCAAT_Check And Chk_Activate_eCAAT.Checked And Chk_Activate_eCAAT.Enabled = True Then
                    Activate_eCAAT_Tab()
                End If
                If eC_Template_Check And Chk_Activate_eCTemplates.Checked And Chk_Activate_eCTemplates.Enabled = True Then Activate_eC_Template_Tab()
                If sCAAT_Check And Chk_Activate_sCAAT.Checked And Chk_Activate_sCAAT.Enabled = True Then Activate_sCAAT_Tab()
                If eCAAT_Pro_Check And Chk_Activate_eCAAT_Pro.Checked And Chk_Activate_eCAAT_Pro.Enabled = True Then Activate_eCAATPro_Tab()
                If eC_Template_Pro_Check And Chk_Activate_ecTemplate_Pro.Checked And Chk_Activate_ecTemplate_Pro.Enabled = True Then Activate_eCTemplatePro_Tab()
                If sC_Template_Check And Chk_Activate_sCAAT_Template.Checked And Chk_Activate_sCAAT_Template.Enabled = True Then Activate_SCTemplate_Tab()
                Try
                    If Type_of_user_Plan = 1 Then
                        Try
                            Registry.CurrentUser.DeleteSubKey("Software\WinCAAT\Java", True)
                            CreateRegKeysNew_from_Local_Machine_to_CurrentUser()
                        Catch ex As Exception
                            CreateRegKeysNew_from_Local_Machine_to_CurrentUser()
                        End Try
                    End If
                Catch ex As Exception
                    WINCER_PF.processThread.Close()
                End Try
                Try
                    Dim allProcesses() As Process = Process.GetProcessesByName("EXCEL")
                    If allProcesses.Length > 0 Then
                        For Each p As Process In allProcesses
                            p.CloseMainWindow()
                        Next
                    End If
                Catch ex As Exception

                End Try
                Try
                    If My.Computer.Network.IsAvailable Then
                        If Class_exe_Loading.Check_With_Server_For_License_Expiry_Date() Then

                        End If
                    Else
                        If Class_exe_Loading.Offline_verification_for_exe_Logic() Then

                        End If
                    End If
                Catch ex As Exception

                End Try
                EndProgressBar()

                MessageBox.Show("Modules added successfully!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                If Chk_Open_Excel.Checked Then
                    Try
                        SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", My.Resources.WinCAAT)
                        Wait_For_Process_to_Complete(pfFolderPath & "\PRISAREX\eCAAT\WNC_Files\WinCAAT.bat", "")

                    Catch ex As Exception
                    End Try
                End If
            Else
                MessageBox.Show("Please check your internet Connection.", "WINCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Me.Close()

        Catch ex As Exception
            MessageBox.Show("Please check your internet Connection.", "WINCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub
    Private Sub Activate_eCAAT_Tab()
        Dim dim_Key As RegistryKey
        Dim Digit16 As String = Nothing
        If Type_of_user_Plan = 0 Then 'Check if it is user plan run from CurrentUser
            dim_Key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java", False)
        ElseIf Type_of_user_Plan = 1 Then 'Check if it is system plan run from LocalMachine
            dim_Key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java", False)
        End If
        Digit16 = dim_Key.GetValue("Digit16", "0")
        Digit16 = DecryprJustMeBoth(gWinPwd, Digit16.ToString())
        Dim sql As String = Nothing
        Dim re As SqlDataReader
        Dim No_of_days_to_activate As Integer = 0
        Dim Server_access_Rights_Tally_Get_by_SerialID As String = Nothing
        Dim Generated_SerialNo_ID_NumericKey As String = Nothing
        Using connection2 As New SqlConnection(CRM_Connection_String)
            connection2.Open()
            sql = "select SerialNoKey_MST_eCAAT.No_Of_Days_License,SerialNoKey_MST_eCAAT.Generated_SerialNo,SerialNoKey_MST_New_Logic.SerialNo_NumericKey from SerialNoKey_MST_eCAAT join SerialNoKey_MST_New_Logic on SerialNoKey_MST_eCAAT.Generated_SerialNo =  SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_eCAAT.Generated_SerialNo = @SerialNo and SerialNoKey_MST_eCAAT.[Activation_Status] = 0 "
            Using command2 As New SqlCommand(sql)
                command2.Connection = connection2
                command2.Parameters.AddWithValue("@SerialNo", txt_Existing_SerialKey_Tab.Text)
                re = command2.ExecuteReader()
                While re.Read()
                    No_of_days_to_activate = re(0).ToString 'No_of_days_to_activate(Integer)
                    Server_access_Rights_Tally_Get_by_SerialID = re(1).ToString 'Server_access_Rights_Tally_Get_by_SerialID(String)
                    Generated_SerialNo_ID_NumericKey = re(2).ToString  'Generated_SerialNo_ID_NumericKey(String)
                End While
                re.Close()
            End Using
            If No_of_days_to_activate = 0 And Server_access_Rights_Tally_Get_by_SerialID = Nothing And Generated_SerialNo_ID_NumericKey = Nothing Then
                Exit Sub
            Else
                sql = Nothing
                sql = "select max(ecaat_chm) from Server_setup_version"
                Dim Server_version As String = Nothing
                Using command3 As New SqlCommand(sql)
                    command3.Connection = connection2
                    re = command3.ExecuteReader()
                    While re.Read()
                        Server_version = re(0).ToString
                    End While
                    re.Close()
                End Using
                Add_Registry_Values_to_each_Applications("WinCAAT\Java_e", 0, "eCAAT_Active", No_of_days_to_activate, Server_access_Rights_Tally_Get_by_SerialID, Generated_SerialNo_ID_NumericKey, Server_version)
                Dim Dim_MotherBoardID, Dim_ProcessorID, Dim_VolumeSerialID, Dim_MACID As String
                Dim_MotherBoardID = dim_Key.GetValue("CompID", "0")
                Dim_MotherBoardID = DecryprJustMeBoth(gWinPwd, Dim_MotherBoardID.ToString())
                Dim_ProcessorID = dim_Key.GetValue("FUID", "0")
                Dim_ProcessorID = DecryprJustMeBoth(gWinPwd, Dim_ProcessorID.ToString())
                Dim_VolumeSerialID = dim_Key.GetValue("RFID", "0")
                Dim_VolumeSerialID = DecryprJustMeBoth(gWinPwd, Dim_VolumeSerialID.ToString())
                Try
                    Dim_MACID = cHardware.GetMACAddress.Trim()
                Catch ex As Exception
                    Dim_MACID = ""
                End Try
                Dim Foot_Print_For_Server As String = Nothing
                Dim FP_OS_Name As String = Nothing
                Dim FP_OS_Type As String = Nothing
                Try
                    If System.Environment.Is64BitOperatingSystem Then
                        FP_OS_Type = "64 Bit"
                    Else
                        FP_OS_Type = "32 Bit"
                    End If
                    FP_OS_Name = My.Computer.Info.OSFullName & ":" & FP_OS_Type
                    Foot_Print_For_Server = FP_OS_Name
                Catch ex As Exception

                End Try
                sql = Nothing
                sql = "Update [SerialNoKey_MST_eCAAT] set [Activation_GeneratedDate] = DATEADD(minute," + CStr(Time_2_add_For_server) + ",GETDATE()),[Mother_Board] = @Mother_Board,[Processor_Id] = @Processor_Id,[MAC_Address] = @MAC_Address,[Volume_serial] = @Volume_serial,[Activation_Status] = '1',[UType] =  @UType,[Foot_Print] =  @Foot_Print,[Activation_code] = @Activation_code where Generated_SerialNo = @Generated_SerialNo "
                Using command As New SqlCommand(sql)
                    command.Connection = connection2
                    command.Parameters.AddWithValue("@Mother_Board", If(Dim_MotherBoardID, ""))
                    command.Parameters.AddWithValue("@Processor_Id", If(Dim_ProcessorID, ""))
                    command.Parameters.AddWithValue("@MAC_Address", If(Dim_MACID, ""))
                    command.Parameters.AddWithValue("@Volume_serial", If(Dim_VolumeSerialID, ""))
                    command.Parameters.AddWithValue("@UType", If(Type_of_user_Plan, ""))
                    command.Parameters.AddWithValue("@Foot_Print", If(Foot_Print_For_Server, ""))
                    command.Parameters.AddWithValue("@Activation_code", Environment.MachineName)
                    command.Parameters.AddWithValue("@Generated_SerialNo", If(Server_access_Rights_Tally_Get_by_SerialID, ""))
                    command.ExecuteNonQuery()
                End Using
                Try
                    sql = "Update [SerialNoKey_MST_eCAAT] set [Activation_GeneratedDate] = DATEADD(minute," + CStr(Time_2_add_For_Azure_server) + ",GETDATE()),[Mother_Board] = '" + SqlText(Dim_MotherBoardID) + "',[Processor_Id] = '" + SqlText(Dim_ProcessorID) + "',[MAC_Address] = '" + SqlText(Dim_MACID) + "',[Volume_serial] = '" + SqlText(Dim_VolumeSerialID) + "',[Activation_Status] = '1',[UType] =  " + Type_of_user_Plan + ",[Foot_Print] =  '" + SqlText(Foot_Print_For_Server) + "',[Activation_code] = '" + SqlText(Environment.MachineName) + "' where Generated_SerialNo = '" + SqlText(Server_access_Rights_Tally_Get_by_SerialID) + "' "
                    Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(sql, "SerialNoKey_MST_eCAAT", False)
                Catch ex As Exception

                End Try


            End If
            connection2.Close()
        End Using

    End Sub
    Private Sub Activate_TCAAT_Tab()
        Dim dim_Key As RegistryKey
        Dim Digit16 As String = Nothing
        If Type_of_user_Plan = 0 Then 'Check if it is user plan run from CurrentUser
            dim_Key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java", False)
        ElseIf Type_of_user_Plan = 1 Then 'Check if it is system plan run from LocalMachine
            dim_Key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java", False)
        End If
        Digit16 = dim_Key.GetValue("Digit16", "0")
        Digit16 = DecryprJustMeBoth(gWinPwd, Digit16.ToString())
        Dim sql As String = Nothing
        Dim re As SqlDataReader
        Dim No_of_days_to_activate As Integer = 0
        Dim Server_access_Rights_Tally_Get_by_SerialID As String = Nothing
        Dim Generated_SerialNo_ID_NumericKey As String = Nothing
        Using connection2 As New SqlConnection(CRM_Connection_String)
            connection2.Open()
            sql = "select SerialNoKey_MST_TCAAT.No_Of_Days_License,SerialNoKey_MST_TCAAT.Generated_SerialNo,SerialNoKey_MST_New_Logic.SerialNo_NumericKey from SerialNoKey_MST_TCAAT join SerialNoKey_MST_New_Logic on SerialNoKey_MST_TCAAT.Generated_SerialNo =  SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_TCAAT .Generated_SerialNo = @SerialNo and SerialNoKey_MST_TCAAT.[Activation_Status] = 0 "
            Using command2 As New SqlCommand(sql)
                command2.Connection = connection2
                command2.Parameters.AddWithValue("@SerialNo", txt_Existing_SerialKey_Tab.Text)
                re = command2.ExecuteReader()
                While re.Read()
                    No_of_days_to_activate = re(0).ToString 'No_of_days_to_activate(Integer)
                    Server_access_Rights_Tally_Get_by_SerialID = re(1).ToString 'Server_access_Rights_Tally_Get_by_SerialID(String)
                    Generated_SerialNo_ID_NumericKey = re(2).ToString  'Generated_SerialNo_ID_NumericKey(String)
                End While
                re.Close()
            End Using
            If No_of_days_to_activate = 0 And Server_access_Rights_Tally_Get_by_SerialID = Nothing And Generated_SerialNo_ID_NumericKey = Nothing Then
                Exit Sub
            Else
                sql = Nothing
                sql = "select max(TCAAT_chm) from Server_setup_version"
                Dim Server_version As String = Nothing
                Using command3 As New SqlCommand(sql)
                    command3.Connection = connection2
                    re = command3.ExecuteReader()
                    While re.Read()
                        Server_version = re(0).ToString
                    End While
                    re.Close()
                End Using
                Add_Registry_Values_to_each_Applications("WinCAAT\Java_T", 1, "TCAAT_Active", No_of_days_to_activate, Server_access_Rights_Tally_Get_by_SerialID, Generated_SerialNo_ID_NumericKey, Server_version)
                Dim Dim_MotherBoardID, Dim_ProcessorID, Dim_VolumeSerialID, Dim_MACID As String
                Dim_MotherBoardID = dim_Key.GetValue("CompID", "0")
                Dim_MotherBoardID = DecryprJustMeBoth(gWinPwd, Dim_MotherBoardID.ToString())
                Dim_ProcessorID = dim_Key.GetValue("FUID", "0")
                Dim_ProcessorID = DecryprJustMeBoth(gWinPwd, Dim_ProcessorID.ToString())
                Dim_VolumeSerialID = dim_Key.GetValue("RFID", "0")
                Dim_VolumeSerialID = DecryprJustMeBoth(gWinPwd, Dim_VolumeSerialID.ToString())
                Try
                    Dim_MACID = cHardware.GetMACAddress.Trim()
                Catch ex As Exception
                    Dim_MACID = ""
                End Try
                Dim Foot_Print_For_Server As String = Nothing
                Dim FP_OS_Name As String = Nothing
                Dim FP_OS_Type As String = Nothing
                Try
                    If System.Environment.Is64BitOperatingSystem Then
                        FP_OS_Type = "64 Bit"
                    Else
                        FP_OS_Type = "32 Bit"
                    End If
                    FP_OS_Name = My.Computer.Info.OSFullName & ":" & FP_OS_Type
                    Foot_Print_For_Server = FP_OS_Name
                Catch ex As Exception

                End Try
                sql = Nothing
                sql = "Update [SerialNoKey_MST_TCAAT] set [Activation_GeneratedDate] = DATEADD(minute," + CStr(Time_2_add_For_server) + ",GETDATE()),[Mother_Board] = @Mother_Board,[Processor_Id] = @Processor_Id,[MAC_Address] = @MAC_Address,[Volume_serial] = @Volume_serial,[Activation_Status] = '1',[UType] =  @UType,[Foot_Print] =  @Foot_Print,[Activation_code] = @Activation_code where Generated_SerialNo = @Generated_SerialNo "
                Using command As New SqlCommand(sql)
                    command.Connection = connection2
                    command.Parameters.AddWithValue("@Mother_Board", If(Dim_MotherBoardID, ""))
                    command.Parameters.AddWithValue("@Processor_Id", If(Dim_ProcessorID, ""))
                    command.Parameters.AddWithValue("@MAC_Address", If(Dim_MACID, ""))
                    command.Parameters.AddWithValue("@Volume_serial", If(Dim_VolumeSerialID, ""))
                    command.Parameters.AddWithValue("@UType", If(Type_of_user_Plan, ""))
                    command.Parameters.AddWithValue("@Foot_Print", If(Foot_Print_For_Server, ""))
                    command.Parameters.AddWithValue("@Activation_code", Environment.MachineName)
                    command.Parameters.AddWithValue("@Generated_SerialNo", If(Server_access_Rights_Tally_Get_by_SerialID, ""))
                    command.ExecuteNonQuery()
                End Using
                Try
                    sql = "Update [SerialNoKey_MST_TCAAT] set [Activation_GeneratedDate] = DATEADD(minute," + CStr(Time_2_add_For_Azure_server) + ",GETDATE()),[Mother_Board] = '" + SqlText(Dim_MotherBoardID) + "',[Processor_Id] = '" + SqlText(Dim_ProcessorID) + "',[MAC_Address] = '" + SqlText(Dim_MACID) + "',[Volume_serial] = '" + SqlText(Dim_VolumeSerialID) + "',[Activation_Status] = '1',[UType] =  " + Type_of_user_Plan + ",[Foot_Print] =  '" + SqlText(Foot_Print_For_Server) + "',[Activation_code] = '" + SqlText(Environment.MachineName) + "' where Generated_SerialNo = '" + SqlText(Server_access_Rights_Tally_Get_by_SerialID) + "' "
                    Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(sql, "SerialNoKey_MST_TCAAT", False)
                Catch ex As Exception

                End Try

            End If
            connection2.Close()
        End Using
    End Sub
    Private Sub Activate_eC_Template_Tab()
        Dim dim_Key As RegistryKey
        Dim Digit16 As String = Nothing
        If Type_of_user_Plan = 0 Then 'Check if it is user plan run from CurrentUser
            dim_Key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java", False)
        ElseIf Type_of_user_Plan = 1 Then 'Check if it is system plan run from LocalMachine
            dim_Key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java", False)
        End If
        Digit16 = dim_Key.GetValue("Digit16", "0")
        Digit16 = DecryprJustMeBoth(gWinPwd, Digit16.ToString())
        Dim sql As String = Nothing
        Dim re As SqlDataReader
        Dim No_of_days_to_activate As Integer = 0
        Dim Server_access_Rights_Tally_Get_by_SerialID As String = Nothing
        Dim Generated_SerialNo_ID_NumericKey As String = Nothing
        Using connection2 As New SqlConnection(CRM_Connection_String)
            connection2.Open()
            sql = "select SerialNoKey_MST_eCTemplate.No_Of_Days_License,SerialNoKey_MST_eCTemplate.Generated_SerialNo,SerialNoKey_MST_New_Logic.SerialNo_NumericKey from SerialNoKey_MST_eCTemplate join SerialNoKey_MST_New_Logic on SerialNoKey_MST_eCTemplate.Generated_SerialNo =  SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_eCTemplate.Generated_SerialNo = @SerialNo and SerialNoKey_MST_eCTemplate.[Activation_Status] = 0 "
            Using command2 As New SqlCommand(sql)
                command2.Connection = connection2
                command2.Parameters.AddWithValue("@SerialNo", txt_Existing_SerialKey_Tab.Text)
                re = command2.ExecuteReader()
                While re.Read()
                    No_of_days_to_activate = re(0).ToString 'No_of_days_to_activate(Integer)
                    Server_access_Rights_Tally_Get_by_SerialID = re(1).ToString 'Server_access_Rights_Tally_Get_by_SerialID(String)
                    Generated_SerialNo_ID_NumericKey = re(2).ToString  'Generated_SerialNo_ID_NumericKey(String)
                End While
                re.Close()
            End Using
            If No_of_days_to_activate = 0 And Server_access_Rights_Tally_Get_by_SerialID = Nothing And Generated_SerialNo_ID_NumericKey = Nothing Then
                Exit Sub
            Else
                sql = Nothing
                sql = "select max(eCTemplate_chm) from Server_setup_version"
                Dim Server_version As String = Nothing
                Using command3 As New SqlCommand(sql)
                    command3.Connection = connection2
                    re = command3.ExecuteReader()
                    While re.Read()
                        Server_version = re(0).ToString
                    End While
                    re.Close()
                End Using
                Add_Registry_Values_to_each_Applications("WinCAAT\Java_CE", 2, "eCTemplate_Active", No_of_days_to_activate, Server_access_Rights_Tally_Get_by_SerialID, Generated_SerialNo_ID_NumericKey, Server_version)
                Dim Dim_MotherBoardID, Dim_ProcessorID, Dim_VolumeSerialID, Dim_MACID As String
                Dim_MotherBoardID = dim_Key.GetValue("CompID", "0")
                Dim_MotherBoardID = DecryprJustMeBoth(gWinPwd, Dim_MotherBoardID.ToString())
                Dim_ProcessorID = dim_Key.GetValue("FUID", "0")
                Dim_ProcessorID = DecryprJustMeBoth(gWinPwd, Dim_ProcessorID.ToString())
                Dim_VolumeSerialID = dim_Key.GetValue("RFID", "0")
                Dim_VolumeSerialID = DecryprJustMeBoth(gWinPwd, Dim_VolumeSerialID.ToString())
                Try
                    Dim_MACID = cHardware.GetMACAddress.Trim()
                Catch ex As Exception
                    Dim_MACID = ""
                End Try
                Dim Foot_Print_For_Server As String = Nothing
                Dim FP_OS_Name As String = Nothing
                Dim FP_OS_Type As String = Nothing
                Try
                    If System.Environment.Is64BitOperatingSystem Then
                        FP_OS_Type = "64 Bit"
                    Else
                        FP_OS_Type = "32 Bit"
                    End If
                    FP_OS_Name = My.Computer.Info.OSFullName & ":" & FP_OS_Type
                    Foot_Print_For_Server = FP_OS_Name
                Catch ex As Exception

                End Try
                sql = Nothing
                sql = "Update [SerialNoKey_MST_eCTemplate] set [Activation_GeneratedDate] = DATEADD(minute," + CStr(Time_2_add_For_server) + ",GETDATE()),[Mother_Board] = @Mother_Board,[Processor_Id] = @Processor_Id,[MAC_Address] = @MAC_Address,[Volume_serial] = @Volume_serial,[Activation_Status] = '1',[UType] =  @UType,[Foot_Print] =  @Foot_Print,[Activation_code] = @Activation_code where Generated_SerialNo = @Generated_SerialNo "
                Using command As New SqlCommand(sql)
                    command.Connection = connection2
                    command.Parameters.AddWithValue("@Mother_Board", If(Dim_MotherBoardID, ""))
                    command.Parameters.AddWithValue("@Processor_Id", If(Dim_ProcessorID, ""))
                    command.Parameters.AddWithValue("@MAC_Address", If(Dim_MACID, ""))
                    command.Parameters.AddWithValue("@Volume_serial", If(Dim_VolumeSerialID, ""))
                    command.Parameters.AddWithValue("@UType", If(Type_of_user_Plan, ""))
                    command.Parameters.AddWithValue("@Foot_Print", If(Foot_Print_For_Server, ""))
                    command.Parameters.AddWithValue("@Activation_code", Environment.MachineName)
                    command.Parameters.AddWithValue("@Generated_SerialNo", If(Server_access_Rights_Tally_Get_by_SerialID, ""))
                    command.ExecuteNonQuery()
                End Using
                Try
                    sql = "Update [SerialNoKey_MST_eCTemplate] set [Activation_GeneratedDate] = DATEADD(minute," + CStr(Time_2_add_For_Azure_server) + ",GETDATE()),[Mother_Board] = '" + SqlText(Dim_MotherBoardID) + "',[Processor_Id] = '" + SqlText(Dim_ProcessorID) + "',[MAC_Address] = '" + SqlText(Dim_MACID) + "',[Volume_serial] = '" + SqlText(Dim_VolumeSerialID) + "',[Activation_Status] = '1',[UType] =  " + Type_of_user_Plan + ",[Foot_Print] =  '" + SqlText(Foot_Print_For_Server) + "',[Activation_code] = '" + SqlText(Environment.MachineName) + "' where Generated_SerialNo = '" + SqlText(Server_access_Rights_Tally_Get_by_SerialID) + "' "
                    Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(sql, "SerialNoKey_MST_eCTemplate", False)
                Catch ex As Exception

                End Try

            End If
            connection2.Close()
            MessageBox.Show("Selected Application Installed Successfully", "WincAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Using

    End Sub
    Private Sub Activate_eCAAT_BI_Tab()
        Dim dim_Key As RegistryKey
        Dim Digit16 As String = Nothing
        If Type_of_user_Plan = 0 Then 'Check if it is user plan run from CurrentUser
            dim_Key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java", False)
        ElseIf Type_of_user_Plan = 1 Then 'Check if it is system plan run from LocalMachine
            dim_Key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java", False)
        End If
        Digit16 = dim_Key.GetValue("Digit16", "0")
        Digit16 = DecryprJustMeBoth(gWinPwd, Digit16.ToString())
        Dim sql As String = Nothing
        Dim re As SqlDataReader
        Dim No_of_days_to_activate As Integer = 0
        Dim Server_access_Rights_Tally_Get_by_SerialID As String = Nothing
        Dim Generated_SerialNo_ID_NumericKey As String = Nothing
        Using connection2 As New SqlConnection(CRM_Connection_String)
            connection2.Open()
            sql = "select SerialNoKey_MST_eCAAT_BI.No_Of_Days_License,SerialNoKey_MST_eCAAT_BI.Generated_SerialNo,SerialNoKey_MST_New_Logic.SerialNo_NumericKey from SerialNoKey_MST_eCAAT_BI join SerialNoKey_MST_New_Logic on SerialNoKey_MST_eCAAT_BI.Generated_SerialNo =  SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_eCAAT_BI.Generated_SerialNo = @SerialNo and SerialNoKey_MST_eCAAT_BI.[Activation_Status] = 0 "
            Using command2 As New SqlCommand(sql)
                command2.Connection = connection2
                command2.Parameters.AddWithValue("@SerialNo", txt_Existing_SerialKey_Tab.Text)
                re = command2.ExecuteReader()
                While re.Read()
                    No_of_days_to_activate = re(0).ToString 'No_of_days_to_activate(Integer)
                    Server_access_Rights_Tally_Get_by_SerialID = re(1).ToString 'Server_access_Rights_Tally_Get_by_SerialID(String)
                    Generated_SerialNo_ID_NumericKey = re(2).ToString  'Generated_SerialNo_ID_NumericKey(String)
                End While
                re.Close()
            End Using
            If No_of_days_to_activate = 0 And Server_access_Rights_Tally_Get_by_SerialID = Nothing And Generated_SerialNo_ID_NumericKey = Nothing Then
                Exit Sub
            Else
                sql = Nothing
                sql = "select max(eCAAT_BI_chm) from Server_setup_version"
                Dim Server_version As String = Nothing
                Using command3 As New SqlCommand(sql)
                    command3.Connection = connection2
                    re = command3.ExecuteReader()
                    While re.Read()
                        Server_version = re(0).ToString
                    End While
                    re.Close()
                End Using
                Add_Registry_Values_to_each_Applications("WinCAAT\Java_IB", 3, "eCAATBI_Active", No_of_days_to_activate, Server_access_Rights_Tally_Get_by_SerialID, Generated_SerialNo_ID_NumericKey, Server_version)
                Dim Dim_MotherBoardID, Dim_ProcessorID, Dim_VolumeSerialID, Dim_MACID As String
                Dim_MotherBoardID = dim_Key.GetValue("CompID", "0")
                Dim_MotherBoardID = DecryprJustMeBoth(gWinPwd, Dim_MotherBoardID.ToString())
                Dim_ProcessorID = dim_Key.GetValue("FUID", "0")
                Dim_ProcessorID = DecryprJustMeBoth(gWinPwd, Dim_ProcessorID.ToString())
                Dim_VolumeSerialID = dim_Key.GetValue("RFID", "0")
                Dim_VolumeSerialID = DecryprJustMeBoth(gWinPwd, Dim_VolumeSerialID.ToString())
                Try
                    Dim_MACID = cHardware.GetMACAddress.Trim()
                Catch ex As Exception
                    Dim_MACID = ""
                End Try
                Dim Foot_Print_For_Server As String = Nothing
                Dim FP_OS_Name As String = Nothing
                Dim FP_OS_Type As String = Nothing
                Try
                    If System.Environment.Is64BitOperatingSystem Then
                        FP_OS_Type = "64 Bit"
                    Else
                        FP_OS_Type = "32 Bit"
                    End If
                    FP_OS_Name = My.Computer.Info.OSFullName & ":" & FP_OS_Type
                    Foot_Print_For_Server = FP_OS_Name
                Catch ex As Exception

                End Try
                sql = Nothing
                sql = "Update [SerialNoKey_MST_eCAAT_BI] set [Activation_GeneratedDate] = DATEADD(minute," + CStr(Time_2_add_For_server) + ",GETDATE()),[Mother_Board] = @Mother_Board,[Processor_Id] = @Processor_Id,[MAC_Address] = @MAC_Address,[Volume_serial] = @Volume_serial,[Activation_Status] = '1',[UType] =  @UType,[Foot_Print] =  @Foot_Print,[Activation_code] = @Activation_code where Generated_SerialNo = @Generated_SerialNo "
                Using command As New SqlCommand(sql)
                    command.Connection = connection2
                    command.Parameters.AddWithValue("@Mother_Board", If(Dim_MotherBoardID, ""))
                    command.Parameters.AddWithValue("@Processor_Id", If(Dim_ProcessorID, ""))
                    command.Parameters.AddWithValue("@MAC_Address", If(Dim_MACID, ""))
                    command.Parameters.AddWithValue("@Volume_serial", If(Dim_VolumeSerialID, ""))
                    command.Parameters.AddWithValue("@UType", If(Type_of_user_Plan, ""))
                    command.Parameters.AddWithValue("@Foot_Print", If(Foot_Print_For_Server, ""))
                    command.Parameters.AddWithValue("@Activation_code", Environment.MachineName)
                    command.Parameters.AddWithValue("@Generated_SerialNo", If(Server_access_Rights_Tally_Get_by_SerialID, ""))
                    command.ExecuteNonQuery()
                End Using
                Try
                    sql = "Update [SerialNoKey_MST_eCAAT_BI] set [Activation_GeneratedDate] = DATEADD(minute," + CStr(Time_2_add_For_Azure_server) + ",GETDATE()),[Mother_Board] = '" + SqlText(Dim_MotherBoardID) + "',[Processor_Id] = '" + SqlText(Dim_ProcessorID) + "',[MAC_Address] = '" + SqlText(Dim_MACID) + "',[Volume_serial] = '" + SqlText(Dim_VolumeSerialID) + "',[Activation_Status] = '1',[UType] =  " + Type_of_user_Plan + ",[Foot_Print] =  '" + SqlText(Foot_Print_For_Server) + "',[Activation_code] = '" + SqlText(Environment.MachineName) + "' where Generated_SerialNo = '" + SqlText(Server_access_Rights_Tally_Get_by_SerialID) + "' "
                    Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(sql, "SerialNoKey_MST_eCAAT_BI", False)
                Catch ex As Exception

                End Try

            End If
            connection2.Close()
        End Using
    End Sub
    Private Sub Activate_eCAAT_TS_Tab()
        Dim dim_Key As RegistryKey
        Dim Digit16 As String = Nothing
        If Type_of_user_Plan = 0 Then 'Check if it is user plan run from CurrentUser
            dim_Key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java", False)
        ElseIf Type_of_user_Plan = 1 Then 'Check if it is system plan run from LocalMachine
            dim_Key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java", False)
        End If
        Digit16 = dim_Key.GetValue("Digit16", "0")
        Digit16 = DecryprJustMeBoth(gWinPwd, Digit16.ToString())
        Dim sql As String = Nothing
        Dim re As SqlDataReader
        Dim No_of_days_to_activate As Integer = 0
        Dim Server_access_Rights_Tally_Get_by_SerialID As String = Nothing
        Dim Generated_SerialNo_ID_NumericKey As String = Nothing
        Using connection2 As New SqlConnection(CRM_Connection_String)
            connection2.Open()
            sql = "select SerialNoKey_MST_eCAAT_TS.No_Of_Days_License,SerialNoKey_MST_eCAAT_TS.Generated_SerialNo,SerialNoKey_MST_New_Logic.SerialNo_NumericKey from SerialNoKey_MST_eCAAT_TS join SerialNoKey_MST_New_Logic on SerialNoKey_MST_eCAAT_TS.Generated_SerialNo =  SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_eCAAT_TS.Generated_SerialNo = @SerialNo and SerialNoKey_MST_eCAAT_TS.[Activation_Status] = 0 "
            Using command2 As New SqlCommand(sql)
                command2.Connection = connection2
                command2.Parameters.AddWithValue("@SerialNo", txt_Existing_SerialKey_Tab.Text)
                re = command2.ExecuteReader()
                While re.Read()
                    No_of_days_to_activate = re(0).ToString 'No_of_days_to_activate(Integer)
                    Server_access_Rights_Tally_Get_by_SerialID = re(1).ToString 'Server_access_Rights_Tally_Get_by_SerialID(String)
                    Generated_SerialNo_ID_NumericKey = re(2).ToString  'Generated_SerialNo_ID_NumericKey(String)
                End While
                re.Close()
            End Using
            If No_of_days_to_activate = 0 And Server_access_Rights_Tally_Get_by_SerialID = Nothing And Generated_SerialNo_ID_NumericKey = Nothing Then
                Exit Sub
            Else
                sql = Nothing
                sql = "select max(eCAAT_TS_chm) from Server_setup_version"
                Dim Server_version As String = Nothing
                Using command3 As New SqlCommand(sql)
                    command3.Connection = connection2
                    re = command3.ExecuteReader()
                    While re.Read()
                        Server_version = re(0).ToString
                    End While
                    re.Close()
                End Using
                Add_Registry_Values_to_each_Applications("WinCAAT\Java_ST", 4, "eCAATTS_Active", No_of_days_to_activate, Server_access_Rights_Tally_Get_by_SerialID, Generated_SerialNo_ID_NumericKey, Server_version)
                Dim Dim_MotherBoardID, Dim_ProcessorID, Dim_VolumeSerialID, Dim_MACID As String
                Dim_MotherBoardID = dim_Key.GetValue("CompID", "0")
                Dim_MotherBoardID = DecryprJustMeBoth(gWinPwd, Dim_MotherBoardID.ToString())
                Dim_ProcessorID = dim_Key.GetValue("FUID", "0")
                Dim_ProcessorID = DecryprJustMeBoth(gWinPwd, Dim_ProcessorID.ToString())
                Dim_VolumeSerialID = dim_Key.GetValue("RFID", "0")
                Dim_VolumeSerialID = DecryprJustMeBoth(gWinPwd, Dim_VolumeSerialID.ToString())
                Try
                    Dim_MACID = cHardware.GetMACAddress.Trim()
                Catch ex As Exception
                    Dim_MACID = ""
                End Try
                Dim Foot_Print_For_Server As String = Nothing
                Dim FP_OS_Name As String = Nothing
                Dim FP_OS_Type As String = Nothing
                Try
                    If System.Environment.Is64BitOperatingSystem Then
                        FP_OS_Type = "64 Bit"
                    Else
                        FP_OS_Type = "32 Bit"
                    End If
                    FP_OS_Name = My.Computer.Info.OSFullName & ":" & FP_OS_Type
                    Foot_Print_For_Server = FP_OS_Name
                Catch ex As Exception

                End Try
                sql = Nothing
                sql = "Update [SerialNoKey_MST_eCAAT_TS] set [Activation_GeneratedDate] = DATEADD(minute," + CStr(Time_2_add_For_server) + ",GETDATE()),[Mother_Board] = @Mother_Board,[Processor_Id] = @Processor_Id,[MAC_Address] = @MAC_Address,[Volume_serial] = @Volume_serial,[Activation_Status] = '1',[UType] =  @UType,[Foot_Print] =  @Foot_Print,[Activation_code] = @Activation_code where Generated_SerialNo = @Generated_SerialNo "
                Using command As New SqlCommand(sql)
                    command.Connection = connection2
                    command.Parameters.AddWithValue("@Mother_Board", If(Dim_MotherBoardID, ""))
                    command.Parameters.AddWithValue("@Processor_Id", If(Dim_ProcessorID, ""))
                    command.Parameters.AddWithValue("@MAC_Address", If(Dim_MACID, ""))
                    command.Parameters.AddWithValue("@Volume_serial", If(Dim_VolumeSerialID, ""))
                    command.Parameters.AddWithValue("@UType", If(Type_of_user_Plan, ""))
                    command.Parameters.AddWithValue("@Foot_Print", If(Foot_Print_For_Server, ""))
                    command.Parameters.AddWithValue("@Activation_code", Environment.MachineName)
                    command.Parameters.AddWithValue("@Generated_SerialNo", If(Server_access_Rights_Tally_Get_by_SerialID, ""))
                    command.ExecuteNonQuery()
                End Using

                Try
                    sql = "Update [SerialNoKey_MST_eCAAT_TS] set [Activation_GeneratedDate] = DATEADD(minute," + CStr(Time_2_add_For_Azure_server) + ",GETDATE()),[Mother_Board] = '" + SqlText(Dim_MotherBoardID) + "',[Processor_Id] = '" + SqlText(Dim_ProcessorID) + "',[MAC_Address] = '" + SqlText(Dim_MACID) + "',[Volume_serial] = '" + SqlText(Dim_VolumeSerialID) + "',[Activation_Status] = '1',[UType] =  " + Type_of_user_Plan + ",[Foot_Print] =  '" + SqlText(Foot_Print_For_Server) + "',[Activation_code] = '" + SqlText(Environment.MachineName) + "' where Generated_SerialNo = '" + SqlText(Server_access_Rights_Tally_Get_by_SerialID) + "' "
                    Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(sql, "SerialNoKey_MST_eCAAT_TS", False)
                Catch ex As Exception

                End Try

            End If
            connection2.Close()
        End Using

    End Sub
    Private Sub Activate_TC_Template_Tab()
        Dim dim_Key As RegistryKey
        Dim Digit16 As String = Nothing
        If Type_of_user_Plan = 0 Then 'Check if it is user plan run from CurrentUser
            dim_Key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java", False)
        ElseIf Type_of_user_Plan = 1 Then 'Check if it is system plan run from LocalMachine
            dim_Key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java", False)
        End If
        Digit16 = dim_Key.GetValue("Digit16", "0")
        Digit16 = DecryprJustMeBoth(gWinPwd, Digit16.ToString())
        Dim sql As String = Nothing
        Dim re As SqlDataReader
        Dim No_of_days_to_activate As Integer = 0
        Dim Server_access_Rights_Tally_Get_by_SerialID As String = Nothing
        Dim Generated_SerialNo_ID_NumericKey As String = Nothing
        Using connection2 As New SqlConnection(CRM_Connection_String)
            connection2.Open()
            sql = "select SerialNoKey_MST_TCTemplate.No_Of_Days_License,SerialNoKey_MST_TCTemplate.Generated_SerialNo,SerialNoKey_MST_New_Logic.SerialNo_NumericKey from SerialNoKey_MST_TCTemplate join SerialNoKey_MST_New_Logic on SerialNoKey_MST_TCTemplate.Generated_SerialNo =  SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_TCTemplate.Generated_SerialNo = @SerialNo and SerialNoKey_MST_TCTemplate.[Activation_Status] = 0 "
            Using command2 As New SqlCommand(sql)
                command2.Connection = connection2
                command2.Parameters.AddWithValue("@SerialNo", txt_Existing_SerialKey_Tab.Text)
                re = command2.ExecuteReader()
                While re.Read()
                    No_of_days_to_activate = re(0).ToString 'No_of_days_to_activate(Integer)
                    Server_access_Rights_Tally_Get_by_SerialID = re(1).ToString 'Server_access_Rights_Tally_Get_by_SerialID(String)
                    Generated_SerialNo_ID_NumericKey = re(2).ToString  'Generated_SerialNo_ID_NumericKey(String)
                End While
                re.Close()
            End Using
            If No_of_days_to_activate = 0 And Server_access_Rights_Tally_Get_by_SerialID = Nothing And Generated_SerialNo_ID_NumericKey = Nothing Then
                Exit Sub
            Else
                sql = Nothing
                sql = "select max(TCTemplate_chm) from Server_setup_version"
                Dim Server_version As String = Nothing
                Using command3 As New SqlCommand(sql)
                    command3.Connection = connection2
                    re = command3.ExecuteReader()
                    While re.Read()
                        Server_version = re(0).ToString
                    End While
                    re.Close()
                End Using
                Add_Registry_Values_to_each_Applications("WinCAAT\Java_CT", 5, "TCTemplate_Active", No_of_days_to_activate, Server_access_Rights_Tally_Get_by_SerialID, Generated_SerialNo_ID_NumericKey, Server_version)
                Dim Dim_MotherBoardID, Dim_ProcessorID, Dim_VolumeSerialID, Dim_MACID As String
                Dim_MotherBoardID = dim_Key.GetValue("CompID", "0")
                Dim_MotherBoardID = DecryprJustMeBoth(gWinPwd, Dim_MotherBoardID.ToString())
                Dim_ProcessorID = dim_Key.GetValue("FUID", "0")
                Dim_ProcessorID = DecryprJustMeBoth(gWinPwd, Dim_ProcessorID.ToString())
                Dim_VolumeSerialID = dim_Key.GetValue("RFID", "0")
                Dim_VolumeSerialID = DecryprJustMeBoth(gWinPwd, Dim_VolumeSerialID.ToString())
                Try
                    Dim_MACID = cHardware.GetMACAddress.Trim()
                Catch ex As Exception
                    Dim_MACID = ""
                End Try
                Dim Foot_Print_For_Server As String = Nothing
                Dim FP_OS_Name As String = Nothing
                Dim FP_OS_Type As String = Nothing
                Try
                    If System.Environment.Is64BitOperatingSystem Then
                        FP_OS_Type = "64 Bit"
                    Else
                        FP_OS_Type = "32 Bit"
                    End If
                    FP_OS_Name = My.Computer.Info.OSFullName & ":" & FP_OS_Type
                    Foot_Print_For_Server = FP_OS_Name
                Catch ex As Exception

                End Try
                sql = Nothing
                sql = "Update [SerialNoKey_MST_TCTemplate] set [Activation_GeneratedDate] = DATEADD(minute," + CStr(Time_2_add_For_server) + ",GETDATE()),[Mother_Board] = @Mother_Board,[Processor_Id] = @Processor_Id,[MAC_Address] = @MAC_Address,[Volume_serial] = @Volume_serial,[Activation_Status] = '1',[UType] =  @UType,[Foot_Print] =  @Foot_Print,[Activation_code] = @Activation_code where Generated_SerialNo = @Generated_SerialNo "
                Using command As New SqlCommand(sql)
                    command.Connection = connection2
                    command.Parameters.AddWithValue("@Mother_Board", If(Dim_MotherBoardID, ""))
                    command.Parameters.AddWithValue("@Processor_Id", If(Dim_ProcessorID, ""))
                    command.Parameters.AddWithValue("@MAC_Address", If(Dim_MACID, ""))
                    command.Parameters.AddWithValue("@Volume_serial", If(Dim_VolumeSerialID, ""))
                    command.Parameters.AddWithValue("@UType", If(Type_of_user_Plan, ""))
                    command.Parameters.AddWithValue("@Foot_Print", If(Foot_Print_For_Server, ""))
                    command.Parameters.AddWithValue("@Activation_code", Environment.MachineName)
                    command.Parameters.AddWithValue("@Generated_SerialNo", If(Server_access_Rights_Tally_Get_by_SerialID, ""))
                    command.ExecuteNonQuery()
                End Using
                Try
                    sql = "Update [SerialNoKey_MST_TCTemplate] set [Activation_GeneratedDate] = DATEADD(minute," + CStr(Time_2_add_For_Azure_server) + ",GETDATE()),[Mother_Board] = '" + SqlText(Dim_MotherBoardID) + "',[Processor_Id] = '" + SqlText(Dim_ProcessorID) + "',[MAC_Address] = '" + SqlText(Dim_MACID) + "',[Volume_serial] = '" + SqlText(Dim_VolumeSerialID) + "',[Activation_Status] = '1',[UType] =  " + Type_of_user_Plan + ",[Foot_Print] =  '" + SqlText(Foot_Print_For_Server) + "',[Activation_code] = '" + SqlText(Environment.MachineName) + "' where Generated_SerialNo = '" + SqlText(Server_access_Rights_Tally_Get_by_SerialID) + "' "
                    Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(sql, "SerialNoKey_MST_TCTemplate", False)
                Catch ex As Exception

                End Try

            End If
            connection2.Close()
            MessageBox.Show("Selected Application Installed Successfully", "WincAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Using
    End Sub
    Private Sub Activate_sCAAT_Tab()
        Dim dim_Key As RegistryKey
        Dim Digit16 As String = Nothing
        If Type_of_user_Plan = 0 Then 'Check if it is user plan run from CurrentUser
            dim_Key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java", False)
        ElseIf Type_of_user_Plan = 1 Then 'Check if it is system plan run from LocalMachine
            dim_Key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java", False)
        End If
        Digit16 = dim_Key.GetValue("Digit16", "0")
        Digit16 = DecryprJustMeBoth(gWinPwd, Digit16.ToString())
        Dim sql As String = Nothing
        Dim re As SqlDataReader
        Dim No_of_days_to_activate As Integer = 0
        Dim Server_access_Rights_Tally_Get_by_SerialID As String = Nothing
        Dim Generated_SerialNo_ID_NumericKey As String = Nothing
        Using connection2 As New SqlConnection(CRM_Connection_String)
            connection2.Open()
            sql = "select SerialNoKey_MST_sCAAT.No_Of_Days_License,SerialNoKey_MST_sCAAT.Generated_SerialNo,SerialNoKey_MST_New_Logic.SerialNo_NumericKey from SerialNoKey_MST_sCAAT join SerialNoKey_MST_New_Logic on SerialNoKey_MST_sCAAT.Generated_SerialNo =  SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_sCAAT.Generated_SerialNo = @SerialNo and SerialNoKey_MST_sCAAT.[Activation_Status] = 0 "
            Using command2 As New SqlCommand(sql)
                command2.Connection = connection2
                command2.Parameters.AddWithValue("@SerialNo", txt_Existing_SerialKey_Tab.Text)
                re = command2.ExecuteReader()
                While re.Read()
                    No_of_days_to_activate = re(0).ToString 'No_of_days_to_activate(Integer)
                    Server_access_Rights_Tally_Get_by_SerialID = re(1).ToString 'Server_access_Rights_Tally_Get_by_SerialID(String)
                    Generated_SerialNo_ID_NumericKey = re(2).ToString  'Generated_SerialNo_ID_NumericKey(String)
                End While
                re.Close()
            End Using
            If No_of_days_to_activate = 0 And Server_access_Rights_Tally_Get_by_SerialID = Nothing And Generated_SerialNo_ID_NumericKey = Nothing Then
                Exit Sub
            Else
                sql = Nothing
                sql = "select max(SCAAT_Chm) from Server_setup_version"
                Dim Server_version As String = Nothing
                Using command3 As New SqlCommand(sql)
                    command3.Connection = connection2
                    re = command3.ExecuteReader()
                    While re.Read()
                        Server_version = re(0).ToString
                    End While
                    re.Close()
                End Using
                Add_Registry_Values_to_each_Applications("WinCAAT\Java_S", 6, "sCAAT_Active", No_of_days_to_activate, Server_access_Rights_Tally_Get_by_SerialID, Generated_SerialNo_ID_NumericKey, Server_version)
                Dim Dim_MotherBoardID, Dim_ProcessorID, Dim_VolumeSerialID, Dim_MACID As String
                Dim_MotherBoardID = dim_Key.GetValue("CompID", "0")
                Dim_MotherBoardID = DecryprJustMeBoth(gWinPwd, Dim_MotherBoardID.ToString())
                Dim_ProcessorID = dim_Key.GetValue("FUID", "0")
                Dim_ProcessorID = DecryprJustMeBoth(gWinPwd, Dim_ProcessorID.ToString())
                Dim_VolumeSerialID = dim_Key.GetValue("RFID", "0")
                Dim_VolumeSerialID = DecryprJustMeBoth(gWinPwd, Dim_VolumeSerialID.ToString())
                Try
                    Dim_MACID = cHardware.GetMACAddress.Trim()
                Catch ex As Exception
                    Dim_MACID = ""
                End Try
                Dim Foot_Print_For_Server As String = Nothing
                Dim FP_OS_Name As String = Nothing
                Dim FP_OS_Type As String = Nothing
                Try
                    If System.Environment.Is64BitOperatingSystem Then
                        FP_OS_Type = "64 Bit"
                    Else
                        FP_OS_Type = "32 Bit"
                    End If
                    FP_OS_Name = My.Computer.Info.OSFullName & ":" & FP_OS_Type
                    Foot_Print_For_Server = FP_OS_Name
                Catch ex As Exception

                End Try
                sql = Nothing
                sql = "Update [SerialNoKey_MST_sCAAT] set [Activation_GeneratedDate] = DATEADD(minute," + CStr(Time_2_add_For_server) + ",GETDATE()),[Mother_Board] = @Mother_Board,[Processor_Id] = @Processor_Id,[MAC_Address] = @MAC_Address,[Volume_serial] = @Volume_serial,[Activation_Status] = '1',[UType] =  @UType,[Foot_Print] =  @Foot_Print,[Activation_code] = @Activation_code where Generated_SerialNo = @Generated_SerialNo "
                Using command As New SqlCommand(sql)
                    command.Connection = connection2
                    command.Parameters.AddWithValue("@Mother_Board", If(Dim_MotherBoardID, ""))
                    command.Parameters.AddWithValue("@Processor_Id", If(Dim_ProcessorID, ""))
                    command.Parameters.AddWithValue("@MAC_Address", If(Dim_MACID, ""))
                    command.Parameters.AddWithValue("@Volume_serial", If(Dim_VolumeSerialID, ""))
                    command.Parameters.AddWithValue("@UType", If(Type_of_user_Plan, ""))
                    command.Parameters.AddWithValue("@Foot_Print", If(Foot_Print_For_Server, ""))
                    command.Parameters.AddWithValue("@Activation_code", Environment.MachineName)
                    command.Parameters.AddWithValue("@Generated_SerialNo", If(Server_access_Rights_Tally_Get_by_SerialID, ""))
                    command.ExecuteNonQuery()
                End Using
                Try
                    sql = "Update [SerialNoKey_MST_sCAAT] set [Activation_GeneratedDate] = DATEADD(minute," + CStr(Time_2_add_For_Azure_server) + ",GETDATE()),[Mother_Board] = '" + SqlText(Dim_MotherBoardID) + "',[Processor_Id] = '" + SqlText(Dim_ProcessorID) + "',[MAC_Address] = '" + SqlText(Dim_MACID) + "',[Volume_serial] = '" + SqlText(Dim_VolumeSerialID) + "',[Activation_Status] = '1',[UType] =  " + Type_of_user_Plan + ",[Foot_Print] =  '" + SqlText(Foot_Print_For_Server) + "',[Activation_code] = '" + SqlText(Environment.MachineName) + "' where Generated_SerialNo = '" + SqlText(Server_access_Rights_Tally_Get_by_SerialID) + "' "
                    Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(sql, "SerialNoKey_MST_sCAAT", False)
                Catch ex As Exception

                End Try

            End If
            connection2.Close()
        End Using
    End Sub
    Private Sub Activate_eCAATPro_Tab()
        Dim dim_Key As RegistryKey
        Dim Digit16 As String = Nothing
        If Type_of_user_Plan = 0 Then 'Check if it is user plan run from CurrentUser
            dim_Key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java", False)
        ElseIf Type_of_user_Plan = 1 Then 'Check if it is system plan run from LocalMachine
            dim_Key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java", False)
        End If
        Digit16 = dim_Key.GetValue("Digit16", "0")
        Digit16 = DecryprJustMeBoth(gWinPwd, Digit16.ToString())
        Dim sql As String = Nothing
        Dim re As SqlDataReader
        Dim No_of_days_to_activate As Integer = 0
        Dim Server_access_Rights_Tally_Get_by_SerialID As String = Nothing
        Dim Generated_SerialNo_ID_NumericKey As String = Nothing
        Using connection2 As New SqlConnection(CRM_Connection_String)
            connection2.Open()
            sql = "select SerialNoKey_MST_eCAAT_pro.No_Of_Days_License,SerialNoKey_MST_eCAAT_pro.Generated_SerialNo,SerialNoKey_MST_New_Logic.SerialNo_NumericKey from SerialNoKey_MST_eCAAT_pro join SerialNoKey_MST_New_Logic on SerialNoKey_MST_eCAAT_pro.Generated_SerialNo =  SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_eCAAT_pro.Generated_SerialNo = @SerialNo and SerialNoKey_MST_eCAAT_pro.[Activation_Status] = 0 "
            Using command2 As New SqlCommand(sql)
                command2.Connection = connection2
                command2.Parameters.AddWithValue("@SerialNo", txt_Existing_SerialKey_Tab.Text)
                re = command2.ExecuteReader()
                While re.Read()
                    No_of_days_to_activate = re(0).ToString 'No_of_days_to_activate(Integer)
                    Server_access_Rights_Tally_Get_by_SerialID = re(1).ToString 'Server_access_Rights_Tally_Get_by_SerialID(String)
                    Generated_SerialNo_ID_NumericKey = re(2).ToString  'Generated_SerialNo_ID_NumericKey(String)
                End While
                re.Close()
            End Using
            If No_of_days_to_activate = 0 And Server_access_Rights_Tally_Get_by_SerialID = Nothing And Generated_SerialNo_ID_NumericKey = Nothing Then
                Exit Sub
            Else
                Dim Server_version As String = Nothing
                Add_Registry_Values_to_each_Applications("WinCAAT\Java_eP", 7, "eCAAT_Pro_Active", No_of_days_to_activate, Server_access_Rights_Tally_Get_by_SerialID, Generated_SerialNo_ID_NumericKey, Server_version)
                Dim Dim_MotherBoardID, Dim_ProcessorID, Dim_VolumeSerialID, Dim_MACID As String
                Dim_MotherBoardID = dim_Key.GetValue("CompID", "0")
                Dim_MotherBoardID = DecryprJustMeBoth(gWinPwd, Dim_MotherBoardID.ToString())
                Dim_ProcessorID = dim_Key.GetValue("FUID", "0")
                Dim_ProcessorID = DecryprJustMeBoth(gWinPwd, Dim_ProcessorID.ToString())
                Dim_VolumeSerialID = dim_Key.GetValue("RFID", "0")
                Dim_VolumeSerialID = DecryprJustMeBoth(gWinPwd, Dim_VolumeSerialID.ToString())
                Try
                    Dim_MACID = cHardware.GetMACAddress.Trim()
                Catch ex As Exception
                    Dim_MACID = ""
                End Try
                Dim Foot_Print_For_Server As String = Nothing
                Dim FP_OS_Name As String = Nothing
                Dim FP_OS_Type As String = Nothing
                Try
                    If System.Environment.Is64BitOperatingSystem Then
                        FP_OS_Type = "64 Bit"
                    Else
                        FP_OS_Type = "32 Bit"
                    End If
                    FP_OS_Name = My.Computer.Info.OSFullName & ":" & FP_OS_Type
                    Foot_Print_For_Server = FP_OS_Name
                Catch ex As Exception

                End Try
                sql = Nothing
                sql = "Update [SerialNoKey_MST_eCAAT_pro] set [Activation_GeneratedDate] = DATEADD(minute," + CStr(Time_2_add_For_server) + ",GETDATE()),[Mother_Board] = @Mother_Board,[Processor_Id] = @Processor_Id,[MAC_Address] = @MAC_Address,[Volume_serial] = @Volume_serial,[Activation_Status] = '1',[UType] =  @UType,[Foot_Print] =  @Foot_Print,[Activation_code] = @Activation_code where Generated_SerialNo = @Generated_SerialNo "
                Using command As New SqlCommand(sql)
                    command.Connection = connection2
                    command.Parameters.AddWithValue("@Mother_Board", If(Dim_MotherBoardID, ""))
                    command.Parameters.AddWithValue("@Processor_Id", If(Dim_ProcessorID, ""))
                    command.Parameters.AddWithValue("@MAC_Address", If(Dim_MACID, ""))
                    command.Parameters.AddWithValue("@Volume_serial", If(Dim_VolumeSerialID, ""))
                    command.Parameters.AddWithValue("@UType", If(Type_of_user_Plan, ""))
                    command.Parameters.AddWithValue("@Foot_Print", If(Foot_Print_For_Server, ""))
                    command.Parameters.AddWithValue("@Activation_code", Environment.MachineName)
                    command.Parameters.AddWithValue("@Generated_SerialNo", If(Server_access_Rights_Tally_Get_by_SerialID, ""))
                    command.ExecuteNonQuery()
                End Using
                Try
                    sql = "Update [SerialNoKey_MST_eCAAT_pro] set [Activation_GeneratedDate] = DATEADD(minute," + CStr(Time_2_add_For_Azure_server) + ",GETDATE()),[Mother_Board] = '" + SqlText(Dim_MotherBoardID) + "',[Processor_Id] = '" + SqlText(Dim_ProcessorID) + "',[MAC_Address] = '" + SqlText(Dim_MACID) + "',[Volume_serial] = '" + SqlText(Dim_VolumeSerialID) + "',[Activation_Status] = '1',[UType] =  " + Type_of_user_Plan + ",[Foot_Print] =  '" + SqlText(Foot_Print_For_Server) + "',[Activation_code] = '" + SqlText(Environment.MachineName) + "' where Generated_SerialNo = '" + SqlText(Server_access_Rights_Tally_Get_by_SerialID) + "' "
                    Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(sql, "SerialNoKey_MST_eCAAT_pro", False)
                Catch ex As Exception

                End Try
            End If
            connection2.Close()
        End Using
    End Sub
    Private Sub Activate_TCAATPro_Tab()
        Dim dim_Key As RegistryKey
        Dim Digit16 As String = Nothing
        If Type_of_user_Plan = 0 Then 'Check if it is user plan run from CurrentUser
            dim_Key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java", False)
        ElseIf Type_of_user_Plan = 1 Then 'Check if it is system plan run from LocalMachine
            dim_Key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java", False)
        End If
        Digit16 = dim_Key.GetValue("Digit16", "0")
        Digit16 = DecryprJustMeBoth(gWinPwd, Digit16.ToString())
        Dim sql As String = Nothing
        Dim re As SqlDataReader
        Dim No_of_days_to_activate As Integer = 0
        Dim Server_access_Rights_Tally_Get_by_SerialID As String = Nothing
        Dim Generated_SerialNo_ID_NumericKey As String = Nothing
        Using connection2 As New SqlConnection(CRM_Connection_String)
            connection2.Open()
            sql = "select SerialNoKey_MST_TCAAT_pro.No_Of_Days_License,SerialNoKey_MST_TCAAT_pro.Generated_SerialNo,SerialNoKey_MST_New_Logic.SerialNo_NumericKey from SerialNoKey_MST_TCAAT_pro join SerialNoKey_MST_New_Logic on SerialNoKey_MST_TCAAT_pro.Generated_SerialNo =  SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_TCAAT_pro.Generated_SerialNo = @SerialNo and SerialNoKey_MST_TCAAT_pro.[Activation_Status] = 0 "
            Using command2 As New SqlCommand(sql)
                command2.Connection = connection2
                command2.Parameters.AddWithValue("@SerialNo", txt_Existing_SerialKey_Tab.Text)
                re = command2.ExecuteReader()
                While re.Read()
                    No_of_days_to_activate = re(0).ToString 'No_of_days_to_activate(Integer)
                    Server_access_Rights_Tally_Get_by_SerialID = re(1).ToString 'Server_access_Rights_Tally_Get_by_SerialID(String)
                    Generated_SerialNo_ID_NumericKey = re(2).ToString  'Generated_SerialNo_ID_NumericKey(String)
                End While
                re.Close()
            End Using
            If No_of_days_to_activate = 0 And Server_access_Rights_Tally_Get_by_SerialID = Nothing And Generated_SerialNo_ID_NumericKey = Nothing Then
                Exit Sub
            Else
                Dim Server_version As String = Nothing
                Add_Registry_Values_to_each_Applications("WinCAAT\Java_TP", 8, "TCAAT_Pro_Active", No_of_days_to_activate, Server_access_Rights_Tally_Get_by_SerialID, Generated_SerialNo_ID_NumericKey, Server_version)
                Dim Dim_MotherBoardID, Dim_ProcessorID, Dim_VolumeSerialID, Dim_MACID As String
                Dim_MotherBoardID = dim_Key.GetValue("CompID", "0")
                Dim_MotherBoardID = DecryprJustMeBoth(gWinPwd, Dim_MotherBoardID.ToString())
                Dim_ProcessorID = dim_Key.GetValue("FUID", "0")
                Dim_ProcessorID = DecryprJustMeBoth(gWinPwd, Dim_ProcessorID.ToString())
                Dim_VolumeSerialID = dim_Key.GetValue("RFID", "0")
                Dim_VolumeSerialID = DecryprJustMeBoth(gWinPwd, Dim_VolumeSerialID.ToString())
                Try
                    Dim_MACID = cHardware.GetMACAddress.Trim()
                Catch ex As Exception
                    Dim_MACID = ""
                End Try
                Dim Foot_Print_For_Server As String = Nothing
                Dim FP_OS_Name As String = Nothing
                Dim FP_OS_Type As String = Nothing
                Try
                    If System.Environment.Is64BitOperatingSystem Then
                        FP_OS_Type = "64 Bit"
                    Else
                        FP_OS_Type = "32 Bit"
                    End If
                    FP_OS_Name = My.Computer.Info.OSFullName & ":" & FP_OS_Type
                    Foot_Print_For_Server = FP_OS_Name
                Catch ex As Exception

                End Try
                sql = Nothing
                sql = "Update [SerialNoKey_MST_TCAAT_pro] set [Activation_GeneratedDate] = DATEADD(minute," + CStr(Time_2_add_For_server) + ",GETDATE()),[Mother_Board] = @Mother_Board,[Processor_Id] = @Processor_Id,[MAC_Address] = @MAC_Address,[Volume_serial] = @Volume_serial,[Activation_Status] = '1',[UType] =  @UType,[Foot_Print] =  @Foot_Print,[Activation_code] = @Activation_code where Generated_SerialNo = @Generated_SerialNo "
                Using command As New SqlCommand(sql)
                    command.Connection = connection2
                    command.Parameters.AddWithValue("@Mother_Board", If(Dim_MotherBoardID, ""))
                    command.Parameters.AddWithValue("@Processor_Id", If(Dim_ProcessorID, ""))
                    command.Parameters.AddWithValue("@MAC_Address", If(Dim_MACID, ""))
                    command.Parameters.AddWithValue("@Volume_serial", If(Dim_VolumeSerialID, ""))
                    command.Parameters.AddWithValue("@UType", If(Type_of_user_Plan, ""))
                    command.Parameters.AddWithValue("@Foot_Print", If(Foot_Print_For_Server, ""))
                    command.Parameters.AddWithValue("@Activation_code", Environment.MachineName)
                    command.Parameters.AddWithValue("@Generated_SerialNo", If(Server_access_Rights_Tally_Get_by_SerialID, ""))
                    command.ExecuteNonQuery()
                End Using
                Try
                    sql = "Update [SerialNoKey_MST_TCAAT_pro] set [Activation_GeneratedDate] = DATEADD(minute," + CStr(Time_2_add_For_Azure_server) + ",GETDATE()),[Mother_Board] = '" + SqlText(Dim_MotherBoardID) + "',[Processor_Id] = '" + SqlText(Dim_ProcessorID) + "',[MAC_Address] = '" + SqlText(Dim_MACID) + "',[Volume_serial] = '" + SqlText(Dim_VolumeSerialID) + "',[Activation_Status] = '1',[UType] =  " + Type_of_user_Plan + ",[Foot_Print] =  '" + SqlText(Foot_Print_For_Server) + "',[Activation_code] = '" + SqlText(Environment.MachineName) + "' where Generated_SerialNo = '" + SqlText(Server_access_Rights_Tally_Get_by_SerialID) + "' "
                    Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(sql, "SerialNoKey_MST_TCAAT_pro", False)
                Catch ex As Exception

                End Try

            End If
            connection2.Close()
        End Using
    End Sub
    Private Sub Activate_eCTemplatePro_Tab()
        Dim dim_Key As RegistryKey
        Dim Digit16 As String = Nothing
        If Type_of_user_Plan = 0 Then 'Check if it is user plan run from CurrentUser
            dim_Key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java", False)
        ElseIf Type_of_user_Plan = 1 Then 'Check if it is system plan run from LocalMachine
            dim_Key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java", False)
        End If
        Digit16 = dim_Key.GetValue("Digit16", "0")
        Digit16 = DecryprJustMeBoth(gWinPwd, Digit16.ToString())
        Dim sql As String = Nothing
        Dim re As SqlDataReader
        Dim No_of_days_to_activate As Integer = 0
        Dim Server_access_Rights_Tally_Get_by_SerialID As String = Nothing
        Dim Generated_SerialNo_ID_NumericKey As String = Nothing
        Using connection2 As New SqlConnection(CRM_Connection_String)
            connection2.Open()
            sql = "select SerialNoKey_MST_eCTemplate_pro.No_Of_Days_License,SerialNoKey_MST_eCTemplate_pro.Generated_SerialNo,SerialNoKey_MST_New_Logic.SerialNo_NumericKey from SerialNoKey_MST_eCTemplate_pro join SerialNoKey_MST_New_Logic on SerialNoKey_MST_eCTemplate_pro.Generated_SerialNo =  SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_eCTemplate_pro.Generated_SerialNo = @SerialNo and SerialNoKey_MST_eCTemplate_pro.[Activation_Status] = 0 "
            Using command2 As New SqlCommand(sql)
                command2.Connection = connection2
                command2.Parameters.AddWithValue("@SerialNo", txt_Existing_SerialKey_Tab.Text)
                re = command2.ExecuteReader()
                While re.Read()
                    No_of_days_to_activate = re(0).ToString 'No_of_days_to_activate(Integer)
                    Server_access_Rights_Tally_Get_by_SerialID = re(1).ToString 'Server_access_Rights_Tally_Get_by_SerialID(String)
                    Generated_SerialNo_ID_NumericKey = re(2).ToString  'Generated_SerialNo_ID_NumericKey(String)
                End While
                re.Close()
            End Using
            If No_of_days_to_activate = 0 And Server_access_Rights_Tally_Get_by_SerialID = Nothing And Generated_SerialNo_ID_NumericKey = Nothing Then
                Exit Sub
            Else
                Dim Server_version As String = Nothing
                Add_Registry_Values_to_each_Applications("WinCAAT\Java_CEP", 9, "eCTemplatePro_Active", No_of_days_to_activate, Server_access_Rights_Tally_Get_by_SerialID, Generated_SerialNo_ID_NumericKey, Server_version)
                Dim Dim_MotherBoardID, Dim_ProcessorID, Dim_VolumeSerialID, Dim_MACID As String
                Dim_MotherBoardID = dim_Key.GetValue("CompID", "0")
                Dim_MotherBoardID = DecryprJustMeBoth(gWinPwd, Dim_MotherBoardID.ToString())
                Dim_ProcessorID = dim_Key.GetValue("FUID", "0")
                Dim_ProcessorID = DecryprJustMeBoth(gWinPwd, Dim_ProcessorID.ToString())
                Dim_VolumeSerialID = dim_Key.GetValue("RFID", "0")
                Dim_VolumeSerialID = DecryprJustMeBoth(gWinPwd, Dim_VolumeSerialID.ToString())
                Try
                    Dim_MACID = cHardware.GetMACAddress.Trim()
                Catch ex As Exception
                    Dim_MACID = ""
                End Try
                Dim Foot_Print_For_Server As String = Nothing
                Dim FP_OS_Name As String = Nothing
                Dim FP_OS_Type As String = Nothing
                Try
                    If System.Environment.Is64BitOperatingSystem Then
                        FP_OS_Type = "64 Bit"
                    Else
                        FP_OS_Type = "32 Bit"
                    End If
                    FP_OS_Name = My.Computer.Info.OSFullName & ":" & FP_OS_Type
                    Foot_Print_For_Server = FP_OS_Name
                Catch ex As Exception

                End Try
                sql = Nothing
                sql = "Update [SerialNoKey_MST_eCTemplate_pro] set [Activation_GeneratedDate] = DATEADD(minute," + CStr(Time_2_add_For_server) + ",GETDATE()),[Mother_Board] = @Mother_Board,[Processor_Id] = @Processor_Id,[MAC_Address] = @MAC_Address,[Volume_serial] = @Volume_serial,[Activation_Status] = '1',[UType] =  @UType,[Foot_Print] =  @Foot_Print,[Activation_code] = @Activation_code where Generated_SerialNo = @Generated_SerialNo "
                Using command As New SqlCommand(sql)
                    command.Connection = connection2
                    command.Parameters.AddWithValue("@Mother_Board", If(Dim_MotherBoardID, ""))
                    command.Parameters.AddWithValue("@Processor_Id", If(Dim_ProcessorID, ""))
                    command.Parameters.AddWithValue("@MAC_Address", If(Dim_MACID, ""))
                    command.Parameters.AddWithValue("@Volume_serial", If(Dim_VolumeSerialID, ""))
                    command.Parameters.AddWithValue("@UType", If(Type_of_user_Plan, ""))
                    command.Parameters.AddWithValue("@Foot_Print", If(Foot_Print_For_Server, ""))
                    command.Parameters.AddWithValue("@Activation_code", Environment.MachineName)
                    command.Parameters.AddWithValue("@Generated_SerialNo", If(Server_access_Rights_Tally_Get_by_SerialID, ""))
                    command.ExecuteNonQuery()
                End Using
                Try
                    sql = "Update [SerialNoKey_MST_eCTemplate_pro] set [Activation_GeneratedDate] = DATEADD(minute," + CStr(Time_2_add_For_Azure_server) + ",GETDATE()),[Mother_Board] = '" + SqlText(Dim_MotherBoardID) + "',[Processor_Id] = '" + SqlText(Dim_ProcessorID) + "',[MAC_Address] = '" + SqlText(Dim_MACID) + "',[Volume_serial] = '" + SqlText(Dim_VolumeSerialID) + "',[Activation_Status] = '1',[UType] =  " + Type_of_user_Plan + ",[Foot_Print] =  '" + SqlText(Foot_Print_For_Server) + "',[Activation_code] = '" + SqlText(Environment.MachineName) + "' where Generated_SerialNo = '" + SqlText(Server_access_Rights_Tally_Get_by_SerialID) + "' "
                    Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(sql, "SerialNoKey_MST_eCTemplate_pro", False)
                Catch ex As Exception

                End Try
            End If
            connection2.Close()
        End Using
    End Sub
    Private Sub Activate_TCTemplatePro_Tab()
        Dim dim_Key As RegistryKey
        Dim Digit16 As String = Nothing
        If Type_of_user_Plan = 0 Then 'Check if it is user plan run from CurrentUser
            dim_Key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java", False)
        ElseIf Type_of_user_Plan = 1 Then 'Check if it is system plan run from LocalMachine
            dim_Key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java", False)
        End If
        Digit16 = dim_Key.GetValue("Digit16", "0")
        Digit16 = DecryprJustMeBoth(gWinPwd, Digit16.ToString())
        Dim sql As String = Nothing
        Dim re As SqlDataReader
        Dim No_of_days_to_activate As Integer = 0
        Dim Server_access_Rights_Tally_Get_by_SerialID As String = Nothing
        Dim Generated_SerialNo_ID_NumericKey As String = Nothing
        Using connection2 As New SqlConnection(CRM_Connection_String)
            connection2.Open()
            sql = "select SerialNoKey_MST_TCTemplate_pro.No_Of_Days_License,SerialNoKey_MST_TCTemplate_pro.Generated_SerialNo,SerialNoKey_MST_New_Logic.SerialNo_NumericKey from SerialNoKey_MST_TCTemplate_pro join SerialNoKey_MST_New_Logic on SerialNoKey_MST_TCTemplate_pro.Generated_SerialNo =  SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_TCTemplate_pro.Generated_SerialNo = @SerialNo and SerialNoKey_MST_TCTemplate_pro.[Activation_Status] = 0 "
            Using command2 As New SqlCommand(sql)
                command2.Connection = connection2
                command2.Parameters.AddWithValue("@SerialNo", txt_Existing_SerialKey_Tab.Text)
                re = command2.ExecuteReader()
                While re.Read()
                    No_of_days_to_activate = re(0).ToString 'No_of_days_to_activate(Integer)
                    Server_access_Rights_Tally_Get_by_SerialID = re(1).ToString 'Server_access_Rights_Tally_Get_by_SerialID(String)
                    Generated_SerialNo_ID_NumericKey = re(2).ToString  'Generated_SerialNo_ID_NumericKey(String)
                End While
                re.Close()
            End Using
            If No_of_days_to_activate = 0 And Server_access_Rights_Tally_Get_by_SerialID = Nothing And Generated_SerialNo_ID_NumericKey = Nothing Then
                Exit Sub
            Else
                Dim Server_version As String = Nothing
                Add_Registry_Values_to_each_Applications("WinCAAT\Java_CTP", 10, "TCTemplatePro_Active", No_of_days_to_activate, Server_access_Rights_Tally_Get_by_SerialID, Generated_SerialNo_ID_NumericKey, Server_version)
                Dim Dim_MotherBoardID, Dim_ProcessorID, Dim_VolumeSerialID, Dim_MACID As String
                Dim_MotherBoardID = dim_Key.GetValue("CompID", "0")
                Dim_MotherBoardID = DecryprJustMeBoth(gWinPwd, Dim_MotherBoardID.ToString())
                Dim_ProcessorID = dim_Key.GetValue("FUID", "0")
                Dim_ProcessorID = DecryprJustMeBoth(gWinPwd, Dim_ProcessorID.ToString())
                Dim_VolumeSerialID = dim_Key.GetValue("RFID", "0")
                Dim_VolumeSerialID = DecryprJustMeBoth(gWinPwd, Dim_VolumeSerialID.ToString())
                Try
                    Dim_MACID = cHardware.GetMACAddress.Trim()
                Catch ex As Exception
                    Dim_MACID = ""
                End Try
                Dim Foot_Print_For_Server As String = Nothing
                Dim FP_OS_Name As String = Nothing
                Dim FP_OS_Type As String = Nothing
                Try
                    If System.Environment.Is64BitOperatingSystem Then
                        FP_OS_Type = "64 Bit"
                    Else
                        FP_OS_Type = "32 Bit"
                    End If
                    FP_OS_Name = My.Computer.Info.OSFullName & ":" & FP_OS_Type
                    Foot_Print_For_Server = FP_OS_Name
                Catch ex As Exception

                End Try
                sql = Nothing
                sql = "Update [SerialNoKey_MST_TCTemplate_pro] set [Activation_GeneratedDate] = DATEADD(minute," + CStr(Time_2_add_For_server) + ",GETDATE()),[Mother_Board] = @Mother_Board,[Processor_Id] = @Processor_Id,[MAC_Address] = @MAC_Address,[Volume_serial] = @Volume_serial,[Activation_Status] = '1',[UType] =  @UType,[Foot_Print] =  @Foot_Print,[Activation_code] = @Activation_code where Generated_SerialNo = @Generated_SerialNo "
                Using command As New SqlCommand(sql)
                    command.Connection = connection2
                    command.Parameters.AddWithValue("@Mother_Board", If(Dim_MotherBoardID, ""))
                    command.Parameters.AddWithValue("@Processor_Id", If(Dim_ProcessorID, ""))
                    command.Parameters.AddWithValue("@MAC_Address", If(Dim_MACID, ""))
                    command.Parameters.AddWithValue("@Volume_serial", If(Dim_VolumeSerialID, ""))
                    command.Parameters.AddWithValue("@UType", If(Type_of_user_Plan, ""))
                    command.Parameters.AddWithValue("@Foot_Print", If(Foot_Print_For_Server, ""))
                    command.Parameters.AddWithValue("@Activation_code", Environment.MachineName)
                    command.Parameters.AddWithValue("@Generated_SerialNo", If(Server_access_Rights_Tally_Get_by_SerialID, ""))
                    command.ExecuteNonQuery()
                End Using
                Try
                    sql = "Update [SerialNoKey_MST_TCTemplate_pro] set [Activation_GeneratedDate] = DATEADD(minute," + CStr(Time_2_add_For_Azure_server) + ",GETDATE()),[Mother_Board] = '" + SqlText(Dim_MotherBoardID) + "',[Processor_Id] = '" + SqlText(Dim_ProcessorID) + "',[MAC_Address] = '" + SqlText(Dim_MACID) + "',[Volume_serial] = '" + SqlText(Dim_VolumeSerialID) + "',[Activation_Status] = '1',[UType] =  " + Type_of_user_Plan + ",[Foot_Print] =  '" + SqlText(Foot_Print_For_Server) + "',[Activation_code] = '" + SqlText(Environment.MachineName) + "' where Generated_SerialNo = '" + SqlText(Server_access_Rights_Tally_Get_by_SerialID) + "' "
                    Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(sql, "SerialNoKey_MST_TCTemplate_pro", False)
                Catch ex As Exception

                End Try
            End If
            connection2.Close()
        End Using
    End Sub
    Private Sub Activate_SCTemplate_Tab()
        Dim dim_Key As RegistryKey
        Dim Digit16 As String = Nothing
        If Type_of_user_Plan = 0 Then 'Check if it is user plan run from CurrentUser
            dim_Key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java", False)
        ElseIf Type_of_user_Plan = 1 Then 'Check if it is system plan run from LocalMachine
            dim_Key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java", False)
        End If
        Digit16 = dim_Key.GetValue("Digit16", "0")
        Digit16 = DecryprJustMeBoth(gWinPwd, Digit16.ToString())
        Dim sql As String = Nothing
        Dim re As SqlDataReader
        Dim No_of_days_to_activate As Integer = 0
        Dim Server_access_Rights_Tally_Get_by_SerialID As String = Nothing
        Dim Generated_SerialNo_ID_NumericKey As String = Nothing
        Using connection2 As New SqlConnection(CRM_Connection_String)
            connection2.Open()
            sql = "select SerialNoKey_MST_SCTemplate.No_Of_Days_License,SerialNoKey_MST_SCTemplate.Generated_SerialNo,SerialNoKey_MST_New_Logic.SerialNo_NumericKey from SerialNoKey_MST_SCTemplate join SerialNoKey_MST_New_Logic on SerialNoKey_MST_SCTemplate.Generated_SerialNo =  SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_SCTemplate.Generated_SerialNo = @SerialNo and SerialNoKey_MST_SCTemplate.[Activation_Status] = 0 "
            Using command2 As New SqlCommand(sql)
                command2.Connection = connection2
                command2.Parameters.AddWithValue("@SerialNo", txt_Existing_SerialKey_Tab.Text)
                re = command2.ExecuteReader()
                While re.Read()
                    No_of_days_to_activate = re(0).ToString 'No_of_days_to_activate(Integer)
                    Server_access_Rights_Tally_Get_by_SerialID = re(1).ToString 'Server_access_Rights_Tally_Get_by_SerialID(String)
                    Generated_SerialNo_ID_NumericKey = re(2).ToString  'Generated_SerialNo_ID_NumericKey(String)
                End While
                re.Close()
            End Using
            If No_of_days_to_activate = 0 And Server_access_Rights_Tally_Get_by_SerialID = Nothing And Generated_SerialNo_ID_NumericKey = Nothing Then
                Exit Sub
            Else
                Dim Server_version As String = Nothing
                Add_Registry_Values_to_each_Applications("WinCAAT\Java_SCT", 11, "sCTemplate_Active", No_of_days_to_activate, Server_access_Rights_Tally_Get_by_SerialID, Generated_SerialNo_ID_NumericKey, Server_version)
                Dim Dim_MotherBoardID, Dim_ProcessorID, Dim_VolumeSerialID, Dim_MACID As String
                Dim_MotherBoardID = dim_Key.GetValue("CompID", "0")
                Dim_MotherBoardID = DecryprJustMeBoth(gWinPwd, Dim_MotherBoardID.ToString())
                Dim_ProcessorID = dim_Key.GetValue("FUID", "0")
                Dim_ProcessorID = DecryprJustMeBoth(gWinPwd, Dim_ProcessorID.ToString())
                Dim_VolumeSerialID = dim_Key.GetValue("RFID", "0")
                Dim_VolumeSerialID = DecryprJustMeBoth(gWinPwd, Dim_VolumeSerialID.ToString())
                Try
                    Dim_MACID = cHardware.GetMACAddress.Trim()
                Catch ex As Exception
                    Dim_MACID = ""
                End Try
                Dim Foot_Print_For_Server As String = Nothing
                Dim FP_OS_Name As String = Nothing
                Dim FP_OS_Type As String = Nothing
                Try
                    If System.Environment.Is64BitOperatingSystem Then
                        FP_OS_Type = "64 Bit"
                    Else
                        FP_OS_Type = "32 Bit"
                    End If
                    FP_OS_Name = My.Computer.Info.OSFullName & ":" & FP_OS_Type
                    Foot_Print_For_Server = FP_OS_Name
                Catch ex As Exception

                End Try
                sql = Nothing
                sql = "Update [SerialNoKey_MST_SCTemplate] set [Activation_GeneratedDate] = DATEADD(minute," + CStr(Time_2_add_For_server) + ",GETDATE()),[Mother_Board] = @Mother_Board,[Processor_Id] = @Processor_Id,[MAC_Address] = @MAC_Address,[Volume_serial] = @Volume_serial,[Activation_Status] = '1',[UType] =  @UType,[Foot_Print] =  @Foot_Print,[Activation_code] = @Activation_code where Generated_SerialNo = @Generated_SerialNo "
                Using command As New SqlCommand(sql)
                    command.Connection = connection2
                    command.Parameters.AddWithValue("@Mother_Board", If(Dim_MotherBoardID, ""))
                    command.Parameters.AddWithValue("@Processor_Id", If(Dim_ProcessorID, ""))
                    command.Parameters.AddWithValue("@MAC_Address", If(Dim_MACID, ""))
                    command.Parameters.AddWithValue("@Volume_serial", If(Dim_VolumeSerialID, ""))
                    command.Parameters.AddWithValue("@UType", If(Type_of_user_Plan, ""))
                    command.Parameters.AddWithValue("@Foot_Print", If(Foot_Print_For_Server, ""))
                    command.Parameters.AddWithValue("@Activation_code", Environment.MachineName)
                    command.Parameters.AddWithValue("@Generated_SerialNo", If(Server_access_Rights_Tally_Get_by_SerialID, ""))
                    command.ExecuteNonQuery()
                End Using
                Try
                    sql = "Update [SerialNoKey_MST_SCTemplate] set [Activation_GeneratedDate] = DATEADD(minute," + CStr(Time_2_add_For_Azure_server) + ",GETDATE()),[Mother_Board] = '" + SqlText(Dim_MotherBoardID) + "',[Processor_Id] = '" + SqlText(Dim_ProcessorID) + "',[MAC_Address] = '" + SqlText(Dim_MACID) + "',[Volume_serial] = '" + SqlText(Dim_VolumeSerialID) + "',[Activation_Status] = '1',[UType] =  " + Type_of_user_Plan + ",[Foot_Print] =  '" + SqlText(Foot_Print_For_Server) + "',[Activation_code] = '" + SqlText(Environment.MachineName) + "' where Generated_SerialNo = '" + SqlText(Server_access_Rights_Tally_Get_by_SerialID) + "' "
                    Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(sql, "SerialNoKey_MST_SCTemplate", False)
                Catch ex As Exception

                End Try
            End If
            connection2.Close()
        End Using

    End Sub
    Private Sub Activate_GSTCAAT_Tab()
        Dim dim_Key As RegistryKey
        Dim Digit16 As String = Nothing
        If Type_of_user_Plan = 0 Then 'Check if it is user plan run from CurrentUser
            dim_Key = Registry.CurrentUser.OpenSubKey("Software\WinCAAT\Java", False)
        ElseIf Type_of_user_Plan = 1 Then 'Check if it is system plan run from LocalMachine
            dim_Key = Registry.LocalMachine.OpenSubKey("Software\WinCAAT\Java", False)
        End If
        Digit16 = dim_Key.GetValue("Digit16", "0")
        Digit16 = DecryprJustMeBoth(gWinPwd, Digit16.ToString())
        Dim sql As String = Nothing
        Dim re As SqlDataReader
        Dim No_of_days_to_activate As Integer = 0
        Dim Server_access_Rights_Tally_Get_by_SerialID As String = Nothing
        Dim Generated_SerialNo_ID_NumericKey As String = Nothing
        Using connection2 As New SqlConnection(CRM_Connection_String)
            connection2.Open()
            sql = "select SerialNoKey_MST_GMS.No_Of_Days_License,SerialNoKey_MST_GMS.Generated_SerialNo,SerialNoKey_MST_New_Logic.SerialNo_NumericKey from SerialNoKey_MST_GMS join SerialNoKey_MST_New_Logic on SerialNoKey_MST_GMS.Generated_SerialNo =  SerialNoKey_MST_New_Logic.Generated_SerialNo where SerialNoKey_MST_GMS.Generated_SerialNo = @SerialNo and SerialNoKey_MST_GMS.[Activation_Status] = 0 "
            Using command2 As New SqlCommand(sql)
                command2.Connection = connection2
                command2.Parameters.AddWithValue("@SerialNo", txt_Existing_SerialKey_Tab.Text)
                re = command2.ExecuteReader()
                While re.Read()
                    No_of_days_to_activate = re(0).ToString 'No_of_days_to_activate(Integer)
                    Server_access_Rights_Tally_Get_by_SerialID = re(1).ToString 'Server_access_Rights_Tally_Get_by_SerialID(String)
                    Generated_SerialNo_ID_NumericKey = re(2).ToString  'Generated_SerialNo_ID_NumericKey(String)
                End While
                re.Close()
            End Using
            If No_of_days_to_activate = 0 And Server_access_Rights_Tally_Get_by_SerialID = Nothing And Generated_SerialNo_ID_NumericKey = Nothing Then
                Exit Sub
            Else
                Dim Server_version As String = Nothing
                Add_Registry_Values_to_each_Applications("WinCAAT\Java_GSC", 12, "GSTCAAT_Active", No_of_days_to_activate, Server_access_Rights_Tally_Get_by_SerialID, Generated_SerialNo_ID_NumericKey, Server_version)
                Dim Dim_MotherBoardID, Dim_ProcessorID, Dim_VolumeSerialID, Dim_MACID As String
                Dim_MotherBoardID = dim_Key.GetValue("CompID", "0")
                Dim_MotherBoardID = DecryprJustMeBoth(gWinPwd, Dim_MotherBoardID.ToString())
                Dim_ProcessorID = dim_Key.GetValue("FUID", "0")
                Dim_ProcessorID = DecryprJustMeBoth(gWinPwd, Dim_ProcessorID.ToString())
                Dim_VolumeSerialID = dim_Key.GetValue("RFID", "0")
                Dim_VolumeSerialID = DecryprJustMeBoth(gWinPwd, Dim_VolumeSerialID.ToString())
                Try
                    Dim_MACID = cHardware.GetMACAddress.Trim()
                Catch ex As Exception
                    Dim_MACID = ""
                End Try
                Dim Foot_Print_For_Server As String = Nothing
                Dim FP_OS_Name As String = Nothing
                Dim FP_OS_Type As String = Nothing
                Try
                    If System.Environment.Is64BitOperatingSystem Then
                        FP_OS_Type = "64 Bit"
                    Else
                        FP_OS_Type = "32 Bit"
                    End If
                    FP_OS_Name = My.Computer.Info.OSFullName & ":" & FP_OS_Type
                    Foot_Print_For_Server = FP_OS_Name
                Catch ex As Exception

                End Try
                sql = Nothing
                sql = "Update [SerialNoKey_MST_GMS] set [Activation_GeneratedDate] = DATEADD(minute," + CStr(Time_2_add_For_server) + ",GETDATE()),[Mother_Board] = @Mother_Board,[Processor_Id] = @Processor_Id,[MAC_Address] = @MAC_Address,[Volume_serial] = @Volume_serial,[Activation_Status] = '1',[UType] =  @UType,[Foot_Print] =  @Foot_Print,[Activation_code] = @Activation_code where Generated_SerialNo = @Generated_SerialNo "
                Using command As New SqlCommand(sql)
                    command.Connection = connection2
                    command.Parameters.AddWithValue("@Mother_Board", If(Dim_MotherBoardID, ""))
                    command.Parameters.AddWithValue("@Processor_Id", If(Dim_ProcessorID, ""))
                    command.Parameters.AddWithValue("@MAC_Address", If(Dim_MACID, ""))
                    command.Parameters.AddWithValue("@Volume_serial", If(Dim_VolumeSerialID, ""))
                    command.Parameters.AddWithValue("@UType", If(Type_of_user_Plan, ""))
                    command.Parameters.AddWithValue("@Foot_Print", If(Foot_Print_For_Server, ""))
                    command.Parameters.AddWithValue("@Activation_code", Environment.MachineName)
                    command.Parameters.AddWithValue("@Generated_SerialNo", If(Server_access_Rights_Tally_Get_by_SerialID, ""))
                    command.ExecuteNonQuery()
                End Using

                Try
                    sql = "Update [SerialNoKey_MST_GMS] set [Activation_GeneratedDate] = DATEADD(minute," + CStr(Time_2_add_For_Azure_server) + ",GETDATE()),[Mother_Board] = '" + SqlText(Dim_MotherBoardID) + "',[Processor_Id] = '" + SqlText(Dim_ProcessorID) + "',[MAC_Address] = '" + SqlText(Dim_MACID) + "',[Volume_serial] = '" + SqlText(Dim_VolumeSerialID) + "',[Activation_Status] = '1',[UType] =  " + Type_of_user_Plan + ",[Foot_Print] =  '" + SqlText(Foot_Print_For_Server) + "',[Activation_code] = '" + SqlText(Environment.MachineName) + "' where Generated_SerialNo = '" + SqlText(Server_access_Rights_Tally_Get_by_SerialID) + "' "
                    Alternate_Server_Connections.Insert_Update_Delete_Query_for_Azure_Database(sql, "SerialNoKey_MST_GMS", False)
                Catch ex As Exception

                End Try

            End If
            connection2.Close()
        End Using
    End Sub
    Private Shared Sub CreateRegKeysNew_from_Local_Machine_to_CurrentUser()
        Dim kstrRegSubKeyName As String = "WinCAAT\Java"
        Dim Dim_Key As RegistryKey
        Try
            Dim SubKeyName As String = "WinCAAT\Java"
            Dim new_RegKey As RegistryKey
            Dim user_Settings As String = Nothing
            Dim OS As String = Nothing
            Dim G_U_I_D As String = Nothing
            Dim Wpps As String = Nothing
            Dim UType As String = Nothing
            Dim_Key = Registry.LocalMachine.OpenSubKey("Software\" + SubKeyName, False)
            user_Settings = Dim_Key.GetValue("UserSettings")
            OS = Dim_Key.GetValue("operatingsystem")
            G_U_I_D = Dim_Key.GetValue("GUID")
            Wpps = Dim_Key.GetValue("WPPS")
            UType = Dim_Key.GetValue("UType")
            Dim_Key.Close()
            new_RegKey = Registry.CurrentUser.CreateSubKey("Software\" + kstrRegSubKeyName)
            new_RegKey.SetValue("UserSettings", user_Settings)
            new_RegKey.SetValue("operatingsystem", OS)
            new_RegKey.SetValue("GUID", G_U_I_D)
            new_RegKey.SetValue("WPPS", Wpps)
            new_RegKey.SetValue("UType", UType)
            new_RegKey.Close()
        Catch ex As Exception

        End Try
    End Sub
    Private Structure CurrentDate
        Dim Day, Month, Year As String
    End Structure
    Private Shared Function SqlText(ByVal value As String) As String
        Return If(value, "").Replace("'", "''")
    End Function
    Private Function DecryprJustMeBoth(ByRef gwinpwd As String, ByVal pTextToEncrypt As String) As String
        Try
            Dim symm As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
            Dim en As New Encryption.Data
            en.Hex = pTextToEncrypt
            Dim dkey As Encryption.Data = New Encryption.Data(gwinpwd)
            Dim daaaaa As Encryption.Data = symm.Decrypt(en, dkey)
            Return daaaaa.Text
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Private Function EncryptJustMeBoth(ByRef gwinpwd As String, ByVal pTextToEncrypt As String) As String
        If gwinpwd.Length > 16 Then
            gwinpwd = gwinpwd.Substring(0, 16)
        End If
        If pTextToEncrypt.Trim.Length = 0 Then
            Return String.Empty
        Else
            Dim key As Encryption.Data = New Encryption.Data(gwinpwd)
            Dim symm As New Encryption.Symmetric(Encryption.Symmetric.Provider.Rijndael, True)
            Dim encryptedData As Encryption.Data
            encryptedData = symm.Encrypt(New Encryption.Data(pTextToEncrypt), key)
            Return encryptedData.ToHex
        End If
    End Function
    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub
    Private Sub Add_Registry_Values_to_each_Applications(OpenSubKeyName As String, App_Type As Integer, AccessRights As String, No_of_days_to_activate As Integer, digit16_serialNo As String, SerialNo_NumericKey As String, chmServerVersion As String)
        Dim MotherBoardID As String = Nothing
        Dim ProcessorID As String = Nothing
        Dim VolumeSerialID As String = Nothing
        Dim OFID_MFID_YFID As CurrentDate
        Dim Yahoo As String = Nothing
        Dim KLID As String = Nothing
        Dim ID_HashKey As String = Nothing
        Dim AppVariable As String = Nothing
        Dim RegVariable As String = Nothing
        Dim Application_Name_00_For_01_For_C_02_For_tally_03_For_IB_04_For_ST_05_For_scAAT_06_ForGSTCAAT As String = Nothing
        Dim Access_RightName_String_MAINSID_TMAID_eCTAID_TBISID_TTISID_SSID As String = Nothing
        Dim Access_Code As String = Nothing
        Dim Wind_Key As String = Nothing
        Dim USERID As String = Nothing
        Dim dim_Key As RegistryKey
        If Type_of_user_Plan = 0 Then
            dim_Key = Registry.CurrentUser.OpenSubKey("Software", True)
        ElseIf Type_of_user_Plan = 1 Then
            dim_Key = Registry.LocalMachine.OpenSubKey("Software", True)
        End If
        dim_Key = dim_Key.CreateSubKey(OpenSubKeyName)
        Try
            MotherBoardID = EncryptJustMeBoth(gWinPwd, cHardware.GetMotherBoardID.Trim.ToString())
            dim_Key.SetValue("CompID", MotherBoardID)
        Catch ex As Exception
            MotherBoardID = " "
            dim_Key.SetValue("CompID", MotherBoardID)
        End Try
        Try
            ProcessorID = EncryptJustMeBoth(gWinPwd, cHardware.GetProcessorId.ToString())
            dim_Key.SetValue("FUID", ProcessorID)
        Catch ex As Exception
            ProcessorID = " "
            dim_Key.SetValue("FUID", ProcessorID)
        End Try
        Try
            Wind_Key = EncryptJustMeBoth(gWinPwd, cHardware.GetMACAddress.Trim.ToString())
            dim_Key.SetValue("WID", Wind_Key)
        Catch ex As Exception

        End Try
        Try
            VolumeSerialID = EncryptJustMeBoth(gWinPwd, cHardware.GetVolumeSerial("C").ToString())
            dim_Key.SetValue("RFID", VolumeSerialID)
        Catch ex As Exception
            VolumeSerialID = " "
            dim_Key.SetValue("RFID", VolumeSerialID)

        End Try
        Try
            Dim dpid_userid As String = EncryptJustMeBoth(gWinPwd, "PAID")
            USERID = EncryptJustMeBoth(gWinPwd, "''")
            dim_Key.SetValue("USERID", USERID)
            dim_Key.SetValue("DPID", dpid_userid)
        Catch ex As Exception
            dim_Key.SetValue("USERID", USERID)
        End Try
        Dim Current_DATE As DateTime
        Try
            Current_DATE = DateTime.Now
            OFID_MFID_YFID.Day = Current_DATE.Day.ToString
            Current_DATE = DateTime.Now
            OFID_MFID_YFID.Month = Current_DATE.Month.ToString
            Current_DATE = DateTime.Now
            OFID_MFID_YFID.Year = Current_DATE.Year.ToString
            OFID_MFID_YFID.Day = EncryptJustMeBoth(gWinPwd, OFID_MFID_YFID.Day)
            OFID_MFID_YFID.Month = EncryptJustMeBoth(gWinPwd, OFID_MFID_YFID.Month)
            OFID_MFID_YFID.Year = EncryptJustMeBoth(gWinPwd, OFID_MFID_YFID.Year)
            dim_Key.SetValue("OFID", OFID_MFID_YFID.Day)
            dim_Key.SetValue("MFID", OFID_MFID_YFID.Month)
            dim_Key.SetValue("YFID", OFID_MFID_YFID.Year)
        Catch ex As Exception
        End Try
        Try
            Yahoo = EncryptJustMeBoth(gWinPwd, SerialNo_NumericKey.ToString)
            dim_Key.SetValue("Yahoo", Yahoo)
        Catch ex As Exception
        End Try
        Try
            KLID = EncryptJustMeBoth(gWinPwd, No_of_days_to_activate.ToString)
            dim_Key.SetValue("UUID", KLID)
        Catch ex As Exception

        End Try
        Try
            ID_HashKey = EncryptJustMeBoth(gWinPwd, CStr(No_of_days_to_activate))
            dim_Key.SetValue("KLID", ID_HashKey)
        Catch ex As Exception

        End Try
        Try
            If No_of_days_to_activate <= 0 Or No_of_days_to_activate = 0 Then
                Dim dateTimeValue As DateTime = DateTime.Now
                Dim newDateTimeValue As DateTime = dateTimeValue.AddDays(0)
                Access_Code = newDateTimeValue.ToString("MM/dd/yyyy")
                Access_Code = EncryptJustMeBoth(gWinPwd, Access_Code)
                dim_Key.SetValue("LANG", Access_Code)
            Else
                Dim dateTimeValue As DateTime = Now
                Access_Code = Update_Expiry_Date_to_One_Standard_Format_from_Server(dateTimeValue.AddDays(No_of_days_to_activate))
                Access_Code = EncryptJustMeBoth(gWinPwd, Access_Code)
                dim_Key.SetValue("LANG", Access_Code)
            End If
        Catch ex As Exception
        End Try
        Try
            AppVariable = EncryptJustMeBoth(gWinPwd, digit16_serialNo.Replace("_", "-"))
            dim_Key.SetValue("Digit16", AppVariable)
        Catch ex As Exception

        End Try
        RegVariable = EncryptJustMeBoth_Global(gWinPwd, AccessRights)
        If App_Type = 0 Then
            dim_Key.SetValue("MAINSID", RegVariable)
            Update_WPPS_Status_After_Updating_Plan(0, Yahoo) ''eCAAT
            Application_Name_00_For_01_For_C_02_For_tally_03_For_IB_04_For_ST_05_For_scAAT_06_ForGSTCAAT = "Java_e"
            Access_RightName_String_MAINSID_TMAID_eCTAID_TBISID_TTISID_SSID = "MainSID"
        ElseIf App_Type = 1 Then
            dim_Key.SetValue("TMAID", RegVariable)
            Update_WPPS_Status_After_Updating_Plan(1, Yahoo) 'TCAAT
            Application_Name_00_For_01_For_C_02_For_tally_03_For_IB_04_For_ST_05_For_scAAT_06_ForGSTCAAT = "Java_T"
            Access_RightName_String_MAINSID_TMAID_eCTAID_TBISID_TTISID_SSID = "TMAID"
        ElseIf App_Type = 2 Then
            dim_Key.SetValue("eCTAID", RegVariable)
            Update_WPPS_Status_After_Updating_Plan(2, Yahoo) ''eC
            Application_Name_00_For_01_For_C_02_For_tally_03_For_IB_04_For_ST_05_For_scAAT_06_ForGSTCAAT = "Java_CE"
            Access_RightName_String_MAINSID_TMAID_eCTAID_TBISID_TTISID_SSID = "eCTAID"
        ElseIf App_Type = 3 Then
            dim_Key.SetValue("TBISID", RegVariable)
            Update_WPPS_Status_After_Updating_Plan(3, Yahoo) ''EcAAtBi
            Application_Name_00_For_01_For_C_02_For_tally_03_For_IB_04_For_ST_05_For_scAAT_06_ForGSTCAAT = "Java_IB"
            Access_RightName_String_MAINSID_TMAID_eCTAID_TBISID_TTISID_SSID = "TBISID"
        ElseIf App_Type = 4 Then
            dim_Key.SetValue("TTSID", RegVariable)
            Update_WPPS_Status_After_Updating_Plan(4, Yahoo) ''ECATTS
            Application_Name_00_For_01_For_C_02_For_tally_03_For_IB_04_For_ST_05_For_scAAT_06_ForGSTCAAT = "Java_ST"
            Access_RightName_String_MAINSID_TMAID_eCTAID_TBISID_TTISID_SSID = "TTSID"
        ElseIf App_Type = 5 Then
            dim_Key.SetValue("TCTAID", RegVariable)
            Update_WPPS_Status_After_Updating_Plan(5, Yahoo) '' TC
            Application_Name_00_For_01_For_C_02_For_tally_03_For_IB_04_For_ST_05_For_scAAT_06_ForGSTCAAT = "Java_CT"
            Access_RightName_String_MAINSID_TMAID_eCTAID_TBISID_TTISID_SSID = "TCTAID"
        ElseIf App_Type = 6 Then
            dim_Key.SetValue("SSID", RegVariable)
            Update_WPPS_Status_After_Updating_Plan(6, Yahoo) '' SC
            Application_Name_00_For_01_For_C_02_For_tally_03_For_IB_04_For_ST_05_For_scAAT_06_ForGSTCAAT = "Java_S"
            Access_RightName_String_MAINSID_TMAID_eCTAID_TBISID_TTISID_SSID = "SSID"
        ElseIf App_Type = 7 Then
            dim_Key.SetValue("MAINSIDPro", RegVariable)
            Update_WPPS_Status_After_Updating_Plan(7, Yahoo) ''eCAAT_pro
            Application_Name_00_For_01_For_C_02_For_tally_03_For_IB_04_For_ST_05_For_scAAT_06_ForGSTCAAT = "Java_eP"
            Access_RightName_String_MAINSID_TMAID_eCTAID_TBISID_TTISID_SSID = "MAINSIDPro"
        ElseIf App_Type = 8 Then
            dim_Key.SetValue("TMAIDPro", RegVariable)
            Update_WPPS_Status_After_Updating_Plan(8, Yahoo) 'TCAAT_Pro
            Application_Name_00_For_01_For_C_02_For_tally_03_For_IB_04_For_ST_05_For_scAAT_06_ForGSTCAAT = "Java_TP"
            Access_RightName_String_MAINSID_TMAID_eCTAID_TBISID_TTISID_SSID = "TMAIDPro"
        ElseIf App_Type = 9 Then
            dim_Key.SetValue("eCTPAID", RegVariable)
            Update_WPPS_Status_After_Updating_Plan(9, Yahoo) ''eC templates pro
            Application_Name_00_For_01_For_C_02_For_tally_03_For_IB_04_For_ST_05_For_scAAT_06_ForGSTCAAT = "Java_CEP"
            Access_RightName_String_MAINSID_TMAID_eCTAID_TBISID_TTISID_SSID = "eCTPAID"
        ElseIf App_Type = 10 Then
            dim_Key.SetValue("TCTPAID", RegVariable)
            Update_WPPS_Status_After_Updating_Plan(10, Yahoo) 'TCtemplates pro
            Application_Name_00_For_01_For_C_02_For_tally_03_For_IB_04_For_ST_05_For_scAAT_06_ForGSTCAAT = "Java_CTP"
            Access_RightName_String_MAINSID_TMAID_eCTAID_TBISID_TTISID_SSID = "TCTPAID"
        ElseIf App_Type = 11 Then
            dim_Key.SetValue("SCTID", RegVariable)
            Update_WPPS_Status_After_Updating_Plan(11, Yahoo) '' SC String Template
            Application_Name_00_For_01_For_C_02_For_tally_03_For_IB_04_For_ST_05_For_scAAT_06_ForGSTCAAT = "Java_SCT"
            Access_RightName_String_MAINSID_TMAID_eCTAID_TBISID_TTISID_SSID = "SCTID"
        ElseIf App_Type = 12 Then
            dim_Key.SetValue("GSTID", RegVariable)
            Update_WPPS_Status_After_Updating_Plan(12, Yahoo) '' GST CAAT
            Application_Name_00_For_01_For_C_02_For_tally_03_For_IB_04_For_ST_05_For_scAAT_06_ForGSTCAAT = "Java_GSC"
            Access_RightName_String_MAINSID_TMAID_eCTAID_TBISID_TTISID_SSID = "GSTID"
        End If
        dim_Key.Close()

        Try
            Using myOleDbConnection_Tree As New OleDbConnection(GetConnectionStringTree)
                myOleDbConnection_Tree.Open()
                Dim sql As String = Nothing
                sql = "Insert Into [" + Application_Name_00_For_01_For_C_02_For_tally_03_For_IB_04_For_ST_05_For_scAAT_06_ForGSTCAAT + "] " +
                    "([CompID],[FUID],[RFID],[OFID],[MFID],[YFID],[Yahoo],[UUID],[KLID],[Digit16],[" + Access_RightName_String_MAINSID_TMAID_eCTAID_TBISID_TTISID_SSID + "]) " +
                        "values (?,?,?,?,?,?,?,?,?,?,?)"
                Using command As New OleDbCommand(sql)
                    command.Connection = myOleDbConnection_Tree
                    command.Parameters.AddWithValue("@CompID", MotherBoardID.ToString)
                    command.Parameters.AddWithValue("@FUID", ProcessorID.ToString)
                    command.Parameters.AddWithValue("@RFID", VolumeSerialID.ToString)
                    command.Parameters.AddWithValue("@OFID", OFID_MFID_YFID.Day.ToString)
                    command.Parameters.AddWithValue("@MFID", OFID_MFID_YFID.Month.ToString)
                    command.Parameters.AddWithValue("@YFID", OFID_MFID_YFID.Year.ToString)
                    command.Parameters.AddWithValue("@Yahoo", Yahoo.ToString)
                    command.Parameters.AddWithValue("@UUID", If(KLID, ""))
                    command.Parameters.AddWithValue("@KLID", If(ID_HashKey, ""))
                    command.Parameters.AddWithValue("@Digit16", If(AppVariable, ""))
                    command.Parameters.AddWithValue("@AccessRight", If(RegVariable, ""))
                    command.ExecuteNonQuery()
                End Using
                myOleDbConnection_Tree.Close()
            End Using
        Catch ex As Exception
        End Try

    End Sub
    Private Sub Update_WPPS_Status_After_Updating_Plan(App_Type As Integer, Encrypted_Yahoo As String)
        Dim wpps_str As String = Nothing
        Dim wpps_Splited() As String
        Try
            Dim existing_wpps_regKey As String = Nothing
            Dim dim_Key As RegistryKey
            If Type_of_user_Plan = 0 Then 'Check if it is user plan run from CurrentUser
                dim_Key = Registry.CurrentUser.OpenSubKey("Software\" + kstrRegSubKeyName, True)
            ElseIf Type_of_user_Plan = 1 Then 'Check if it is system plan run from LocalMachine
                dim_Key = Registry.LocalMachine.OpenSubKey("Software\" + kstrRegSubKeyName, True)
            End If
            existing_wpps_regKey = dim_Key.GetValue("WPPS", "0")
            existing_wpps_regKey = DecryprJustMeBoth(gWinPwd, existing_wpps_regKey)
            wpps_Splited = existing_wpps_regKey.Split("@")
            Dim Application_Access() As String = wpps_Splited(1).Split(",")
            Dim Length As Integer = Application_Access.Count
            For i = 0 To Length
                If i = App_Type Then
                    Application_Access(i) = True
                End If
            Next
            existing_wpps_regKey = Application_Access(0) + "," + Application_Access(1) + "," + Application_Access(2) + "," + Application_Access(3) + "," + Application_Access(4) + "," + Application_Access(5) + "," + Application_Access(6) + "," + Application_Access(7) + "," + Application_Access(8) + "," + Application_Access(9) + "," + Application_Access(10) + "," + Application_Access(11) + "," + Application_Access(12)
            wpps_str = cHardware.GetMACAddress().ToString() + "@" + existing_wpps_regKey
            dim_Key.SetValue("WPPS", EncryptJustMeBoth(gWinPwd, wpps_str))
        Catch ex As Exception
        End Try
        'Updating in local Database
        Try
            Using myOleDbConnection_Tree As New OleDbConnection(GetConnectionStringTree)
                myOleDbConnection_Tree.Open()
                Dim sql As String = Nothing
                sql = "Update [Lic] set [WPPS] = ? where [Yahoo] = ? "
                Using command As New OleDbCommand(sql)
                    command.Connection = myOleDbConnection_Tree
                    command.Parameters.AddWithValue("@WPPS", If(EncryptJustMeBoth(gWinPwd, wpps_str), ""))
                    command.Parameters.AddWithValue("@Yahoo", If(Encrypted_Yahoo, ""))
                    command.ExecuteNonQuery()
                End Using
                myOleDbConnection_Tree.Close()
            End Using
        Catch ex As Exception

        End Try
    End Sub
    Private Function Update_Expiry_Date_to_One_Standard_Format_from_Server(Expiry_Date As DateTime) As String
        Dim Expiry_day_month_year_String As String = Nothing
        Dim Expiry_day As String = Nothing
        Dim Expiry_month As String = Nothing
        Dim Expiry_year As String = Nothing
        Try
            If Expiry_Date.Day > 9 Then
                Expiry_day = Expiry_Date.Day
            Else
                Expiry_day = "0" + CStr(Expiry_Date.Day)
            End If
            If Expiry_Date.Month > 9 Then
                Expiry_month = Expiry_Date.Month
            Else
                Expiry_month = "0" + CStr(Expiry_Date.Month)
            End If
            Expiry_year = Expiry_Date.Year
            Expiry_day_month_year_String = Expiry_day + Expiry_month + Expiry_year + "~"
        Catch ex As Exception

        End Try
        Return Expiry_day_month_year_String
    End Function
    Private Sub BackgroundWorker_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Try
            For i = 0 To Downloading_Chm.Count - 1
                Downloading_Help_From_Server(Downloading_Chm(i).ToString)
            Next
        Catch ex As Exception
        End Try
    End Sub
    Private Sub BackgroundWorker_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
    End Sub
    Private Sub Downloading_Help_From_Server(mychm_Name As String)
        Try
            If System.IO.File.Exists(pfFolderPath & "\PRISAREX\eCAAT\" & mychm_Name & "") Then
                System.IO.File.Delete(pfFolderPath & "\PRISAREX\eCAAT\" & mychm_Name & "")
                My.Computer.Network.DownloadFile("https://downloads.example/setups/New/" & mychm_Name & "", "C:\ProgramData\PRISAREX\eCAAT\" & mychm_Name & "")
            Else
                My.Computer.Network.DownloadFile("https://downloads.example/setups/New/" & mychm_Name & "", "C:\ProgramData\PRISAREX\eCAAT\" & mychm_Name & "")
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
End Namespace
