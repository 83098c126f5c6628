Namespace WinCAAT
Partial Class Frm_WinCAAT_EXE
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Btn_Close As System.Windows.Forms.Button
    Friend WithEvents Btn_Run As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Tbl_Masters As System.Windows.Forms.TableLayoutPanel

    Friend WithEvents Lbl_WinCAAT_Licensed As System.Windows.Forms.Label
    Friend WithEvents Lbl_WinCAAT_enabled As System.Windows.Forms.Label
    Friend WithEvents Lbl_WinCAAT_2_Excel As System.Windows.Forms.Label
    Friend WithEvents Lbl_Visual_studio_tools_for_office As System.Windows.Forms.Label
    Friend WithEvents lbl_DotNet_Framework As System.Windows.Forms.Label
    Friend WithEvents Grp_Solution_Usability_Enable_WinCAAT As System.Windows.Forms.GroupBox
    Friend WithEvents Lbl_Enable_WinCAAT_Run As System.Windows.Forms.Label
    Friend WithEvents Grp_GP1 As System.Windows.Forms.GroupBox
    Friend WithEvents Grp_GP2 As System.Windows.Forms.GroupBox
    Friend WithEvents Grp_Gp3 As System.Windows.Forms.GroupBox
    Friend WithEvents Grp_Masters_Left As System.Windows.Forms.GroupBox
    Friend WithEvents Grp_Solution_Supporting_Softwares As System.Windows.Forms.GroupBox
    Friend WithEvents Lbl_Check_For_Dot_NetFramework_VSTO_for_office_folder As System.Windows.Forms.Label
    Friend WithEvents Btn_Install As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.CustomTabControl
    Friend WithEvents TabPage_DotNet_VSTO_Tools As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_Enable_WinCAAT As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_Common_Functions As System.Windows.Forms.TabPage
    Friend WithEvents RB_ViewRelNotes As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Open_Cust_Portal As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Remove_Win_Software As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Uninstall_Win_Software As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Check_Updates As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Excel_Admin_Mode As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Open_Excel As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TabPage_Activation_Logic As System.Windows.Forms.TabPage
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Grp_Step_1_Lic_Reg As System.Windows.Forms.GroupBox
    Friend WithEvents Grp_Lic_Type_Paid_demo As System.Windows.Forms.GroupBox
    Friend WithEvents Grp_Step_1_Install_Type As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_Reactivate_Same_System As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Reactivate_Surrendered_Lic As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_New_License As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Demo_Users As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Paid_Users As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_All_Users As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Current_User As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_Lic_Parameters As System.Windows.Forms.GroupBox
    Friend WithEvents Lbl_SerialNo As System.Windows.Forms.Label
    Friend WithEvents Lbl_ClientName As System.Windows.Forms.Label
    Friend WithEvents Txt_ClientName As System.Windows.Forms.TextBox
    Friend WithEvents Txt_16DigitSerialNumber As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Reg_Emailid As System.Windows.Forms.Label
    Friend WithEvents txt_Demo_EmailID As System.Windows.Forms.TextBox
    Friend WithEvents Btn_Download_dotNet_VSTO_Both As System.Windows.Forms.Button
    Friend WithEvents Btn_Uninstall As System.Windows.Forms.Button
    Friend WithEvents lbl_No_Internet_license As System.Windows.Forms.Label
    Friend WithEvents Grp_AccessDatabase_Engine As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_download_MSAccess As System.Windows.Forms.Button
    Friend WithEvents lbl_blocked_case_3 As System.Windows.Forms.Label
    Friend WithEvents RB_Surrender_and_Uninstall_Win_Software As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_list_Modules As System.Windows.Forms.CheckedListBox
    Friend WithEvents Cbo_Multiple_License_list As System.Windows.Forms.ComboBox
End Class
End Namespace
