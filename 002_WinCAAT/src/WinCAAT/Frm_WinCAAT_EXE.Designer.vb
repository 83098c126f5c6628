Namespace WinCAAT
Partial Class Frm_WinCAAT_EXE
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_WinCAAT_EXE))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Btn_Uninstall = New System.Windows.Forms.Button()
        Me.Btn_Close = New System.Windows.Forms.Button()
        Me.Btn_Run = New System.Windows.Forms.Button()
        Me.lbl_No_Internet_license = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Tbl_Masters = New System.Windows.Forms.TableLayoutPanel()
        Me.Grp_Masters_Left = New System.Windows.Forms.GroupBox()
        Me.Grp_Gp3 = New System.Windows.Forms.GroupBox()
        Me.Lbl_WinCAAT_Licensed = New System.Windows.Forms.Label()
        Me.Grp_GP1 = New System.Windows.Forms.GroupBox()
        Me.lbl_DotNet_Framework = New System.Windows.Forms.Label()
        Me.Lbl_Visual_studio_tools_for_office = New System.Windows.Forms.Label()
        Me.Grp_GP2 = New System.Windows.Forms.GroupBox()
        Me.Lbl_WinCAAT_2_Excel = New System.Windows.Forms.Label()
        Me.Lbl_WinCAAT_enabled = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.TabPage_DotNet_VSTO_Tools = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Grp_Solution_Supporting_Softwares = New System.Windows.Forms.GroupBox()
        Me.Btn_Download_dotNet_VSTO_Both = New System.Windows.Forms.Button()
        Me.Btn_Install = New System.Windows.Forms.Button()
        Me.Lbl_Check_For_Dot_NetFramework_VSTO_for_office_folder = New System.Windows.Forms.Label()
        Me.TabPage_Enable_WinCAAT = New System.Windows.Forms.TabPage()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Grp_Solution_Usability_Enable_WinCAAT = New System.Windows.Forms.GroupBox()
        Me.Lbl_Enable_WinCAAT_Run = New System.Windows.Forms.Label()
        Me.TabPage_Common_Functions = New System.Windows.Forms.TabPage()
        Me.Chk_list_Modules = New System.Windows.Forms.CheckedListBox()
        Me.RB_Surrender_and_Uninstall_Win_Software = New System.Windows.Forms.RadioButton()
        Me.RB_ViewRelNotes = New System.Windows.Forms.RadioButton()
        Me.Grp_AccessDatabase_Engine = New System.Windows.Forms.GroupBox()
        Me.Btn_download_MSAccess = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RB_Open_Cust_Portal = New System.Windows.Forms.RadioButton()
        Me.RB_Open_Excel = New System.Windows.Forms.RadioButton()
        Me.RB_Remove_Win_Software = New System.Windows.Forms.RadioButton()
        Me.RB_Excel_Admin_Mode = New System.Windows.Forms.RadioButton()
        Me.RB_Uninstall_Win_Software = New System.Windows.Forms.RadioButton()
        Me.RB_Check_Updates = New System.Windows.Forms.RadioButton()
        Me.TabPage_Activation_Logic = New System.Windows.Forms.TabPage()
        Me.lbl_blocked_case_3 = New System.Windows.Forms.Label()
        Me.Grp_Lic_Parameters = New System.Windows.Forms.GroupBox()
        Me.Cbo_Multiple_License_list = New System.Windows.Forms.ComboBox()
        Me.txt_Demo_EmailID = New System.Windows.Forms.TextBox()
        Me.lbl_Reg_Emailid = New System.Windows.Forms.Label()
        Me.Txt_16DigitSerialNumber = New System.Windows.Forms.TextBox()
        Me.Txt_ClientName = New System.Windows.Forms.TextBox()
        Me.Lbl_SerialNo = New System.Windows.Forms.Label()
        Me.Lbl_ClientName = New System.Windows.Forms.Label()
        Me.Grp_Step_1_Install_Type = New System.Windows.Forms.GroupBox()
        Me.Rb_All_Users = New System.Windows.Forms.RadioButton()
        Me.Rb_Current_User = New System.Windows.Forms.RadioButton()
        Me.Grp_Lic_Type_Paid_demo = New System.Windows.Forms.GroupBox()
        Me.Rb_Demo_Users = New System.Windows.Forms.RadioButton()
        Me.Rb_Paid_Users = New System.Windows.Forms.RadioButton()
        Me.Grp_Step_1_Lic_Reg = New System.Windows.Forms.GroupBox()
        Me.Rb_Reactivate_Same_System = New System.Windows.Forms.RadioButton()
        Me.Rb_Reactivate_Surrendered_Lic = New System.Windows.Forms.RadioButton()
        Me.Rb_New_License = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Tbl_Masters.SuspendLayout()
        Me.Grp_Masters_Left.SuspendLayout()
        Me.Grp_Gp3.SuspendLayout()
        Me.Grp_GP1.SuspendLayout()
        Me.Grp_GP2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage_DotNet_VSTO_Tools.SuspendLayout()
        Me.Grp_Solution_Supporting_Softwares.SuspendLayout()
        Me.TabPage_Enable_WinCAAT.SuspendLayout()
        Me.Grp_Solution_Usability_Enable_WinCAAT.SuspendLayout()
        Me.TabPage_Common_Functions.SuspendLayout()
        Me.Grp_AccessDatabase_Engine.SuspendLayout()
        Me.TabPage_Activation_Logic.SuspendLayout()
        Me.Grp_Lic_Parameters.SuspendLayout()
        Me.Grp_Step_1_Install_Type.SuspendLayout()
        Me.Grp_Lic_Type_Paid_demo.SuspendLayout()
        Me.Grp_Step_1_Lic_Reg.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Btn_Uninstall)
        Me.Panel1.Controls.Add(Me.Btn_Close)
        Me.Panel1.Controls.Add(Me.Btn_Run)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 375)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(823, 42)
        Me.Panel1.TabIndex = 1
        '
        'Btn_Uninstall
        '
        Me.Btn_Uninstall.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Btn_Uninstall.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Uninstall.Location = New System.Drawing.Point(17, 6)
        Me.Btn_Uninstall.Name = "Btn_Uninstall"
        Me.Btn_Uninstall.Size = New System.Drawing.Size(216, 30)
        Me.Btn_Uninstall.TabIndex = 4
        Me.Btn_Uninstall.Text = "Un-install WinCAAT software"
        Me.Btn_Uninstall.UseVisualStyleBackColor = True
        Me.Btn_Uninstall.Visible = False
        '
        'Btn_Close
        '
        Me.Btn_Close.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Btn_Close.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Close.Location = New System.Drawing.Point(714, 6)
        Me.Btn_Close.Name = "Btn_Close"
        Me.Btn_Close.Size = New System.Drawing.Size(86, 30)
        Me.Btn_Close.TabIndex = 3
        Me.Btn_Close.Text = "Close"
        Me.Btn_Close.UseVisualStyleBackColor = True
        '
        'Btn_Run
        '
        Me.Btn_Run.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Btn_Run.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Run.Location = New System.Drawing.Point(564, 6)
        Me.Btn_Run.Name = "Btn_Run"
        Me.Btn_Run.Size = New System.Drawing.Size(132, 30)
        Me.Btn_Run.TabIndex = 2
        Me.Btn_Run.Text = "OK"
        Me.Btn_Run.UseVisualStyleBackColor = True
        '
        'lbl_No_Internet_license
        '
        Me.lbl_No_Internet_license.AutoSize = True
        Me.lbl_No_Internet_license.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.lbl_No_Internet_license.ForeColor = System.Drawing.Color.Red
        Me.lbl_No_Internet_license.Location = New System.Drawing.Point(19, 13)
        Me.lbl_No_Internet_license.Name = "lbl_No_Internet_license"
        Me.lbl_No_Internet_license.Size = New System.Drawing.Size(51, 17)
        Me.lbl_No_Internet_license.TabIndex = 5
        Me.lbl_No_Internet_license.Text = "Label5"
        Me.lbl_No_Internet_license.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Tbl_Masters, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(829, 420)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'Tbl_Masters
        '
        Me.Tbl_Masters.BackColor = System.Drawing.SystemColors.Control
        Me.Tbl_Masters.ColumnCount = 2
        Me.Tbl_Masters.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 288.0!))
        Me.Tbl_Masters.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tbl_Masters.Controls.Add(Me.Grp_Masters_Left, 0, 0)
        Me.Tbl_Masters.Controls.Add(Me.TabControl1, 1, 0)
        Me.Tbl_Masters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tbl_Masters.Location = New System.Drawing.Point(3, 3)
        Me.Tbl_Masters.Name = "Tbl_Masters"
        Me.Tbl_Masters.RowCount = 1
        Me.Tbl_Masters.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tbl_Masters.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 326.0!))
        Me.Tbl_Masters.Size = New System.Drawing.Size(823, 366)
        Me.Tbl_Masters.TabIndex = 2
        '
        'Grp_Masters_Left
        '
        Me.Grp_Masters_Left.Controls.Add(Me.Grp_Gp3)
        Me.Grp_Masters_Left.Controls.Add(Me.Grp_GP1)
        Me.Grp_Masters_Left.Controls.Add(Me.Grp_GP2)
        Me.Grp_Masters_Left.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grp_Masters_Left.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grp_Masters_Left.Location = New System.Drawing.Point(3, 3)
        Me.Grp_Masters_Left.Name = "Grp_Masters_Left"
        Me.Grp_Masters_Left.Size = New System.Drawing.Size(282, 360)
        Me.Grp_Masters_Left.TabIndex = 2
        Me.Grp_Masters_Left.TabStop = False
        Me.Grp_Masters_Left.Text = "Checks :"
        '
        'Grp_Gp3
        '
        Me.Grp_Gp3.Controls.Add(Me.Lbl_WinCAAT_Licensed)
        Me.Grp_Gp3.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Grp_Gp3.Location = New System.Drawing.Point(6, 222)
        Me.Grp_Gp3.Name = "Grp_Gp3"
        Me.Grp_Gp3.Size = New System.Drawing.Size(254, 55)
        Me.Grp_Gp3.TabIndex = 3
        Me.Grp_Gp3.TabStop = False
        Me.Grp_Gp3.Text = "Activation status :"
        '
        'Lbl_WinCAAT_Licensed
        '
        Me.Lbl_WinCAAT_Licensed.AutoSize = True
        Me.Lbl_WinCAAT_Licensed.Location = New System.Drawing.Point(6, 24)
        Me.Lbl_WinCAAT_Licensed.Name = "Lbl_WinCAAT_Licensed"
        Me.Lbl_WinCAAT_Licensed.Size = New System.Drawing.Size(121, 16)
        Me.Lbl_WinCAAT_Licensed.TabIndex = 5
        Me.Lbl_WinCAAT_Licensed.Text = "License Activated..."
        '
        'Grp_GP1
        '
        Me.Grp_GP1.Controls.Add(Me.lbl_DotNet_Framework)
        Me.Grp_GP1.Controls.Add(Me.Lbl_Visual_studio_tools_for_office)
        Me.Grp_GP1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grp_GP1.Location = New System.Drawing.Point(6, 26)
        Me.Grp_GP1.Name = "Grp_GP1"
        Me.Grp_GP1.Size = New System.Drawing.Size(254, 78)
        Me.Grp_GP1.TabIndex = 3
        Me.Grp_GP1.TabStop = False
        Me.Grp_GP1.Text = "Supporting Software :"
        '
        'lbl_DotNet_Framework
        '
        Me.lbl_DotNet_Framework.AutoSize = True
        Me.lbl_DotNet_Framework.Location = New System.Drawing.Point(6, 21)
        Me.lbl_DotNet_Framework.Name = "lbl_DotNet_Framework"
        Me.lbl_DotNet_Framework.Size = New System.Drawing.Size(157, 16)
        Me.lbl_DotNet_Framework.TabIndex = 1
        Me.lbl_DotNet_Framework.Text = ".NET Framework Installed"
        '
        'Lbl_Visual_studio_tools_for_office
        '
        Me.Lbl_Visual_studio_tools_for_office.AutoSize = True
        Me.Lbl_Visual_studio_tools_for_office.Location = New System.Drawing.Point(6, 49)
        Me.Lbl_Visual_studio_tools_for_office.Name = "Lbl_Visual_studio_tools_for_office"
        Me.Lbl_Visual_studio_tools_for_office.Size = New System.Drawing.Size(129, 16)
        Me.Lbl_Visual_studio_tools_for_office.TabIndex = 2
        Me.Lbl_Visual_studio_tools_for_office.Text = "VSTO Tools Installed"
        '
        'Grp_GP2
        '
        Me.Grp_GP2.BackColor = System.Drawing.SystemColors.Control
        Me.Grp_GP2.Controls.Add(Me.Lbl_WinCAAT_2_Excel)
        Me.Grp_GP2.Controls.Add(Me.Lbl_WinCAAT_enabled)
        Me.Grp_GP2.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Grp_GP2.Location = New System.Drawing.Point(6, 126)
        Me.Grp_GP2.Name = "Grp_GP2"
        Me.Grp_GP2.Size = New System.Drawing.Size(254, 75)
        Me.Grp_GP2.TabIndex = 3
        Me.Grp_GP2.TabStop = False
        Me.Grp_GP2.Text = "Usability :"
        '
        'Lbl_WinCAAT_2_Excel
        '
        Me.Lbl_WinCAAT_2_Excel.AutoSize = True
        Me.Lbl_WinCAAT_2_Excel.Location = New System.Drawing.Point(6, 21)
        Me.Lbl_WinCAAT_2_Excel.Name = "Lbl_WinCAAT_2_Excel"
        Me.Lbl_WinCAAT_2_Excel.Size = New System.Drawing.Size(179, 16)
        Me.Lbl_WinCAAT_2_Excel.TabIndex = 3
        Me.Lbl_WinCAAT_2_Excel.Text = "WinCAAT added to MS Excel"
        '
        'Lbl_WinCAAT_enabled
        '
        Me.Lbl_WinCAAT_enabled.AutoSize = True
        Me.Lbl_WinCAAT_enabled.Location = New System.Drawing.Point(6, 51)
        Me.Lbl_WinCAAT_enabled.Name = "Lbl_WinCAAT_enabled"
        Me.Lbl_WinCAAT_enabled.Size = New System.Drawing.Size(129, 16)
        Me.Lbl_WinCAAT_enabled.TabIndex = 4
        Me.Lbl_WinCAAT_enabled.Text = "WinCAAT is Enabled"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage_DotNet_VSTO_Tools)
        Me.TabControl1.Controls.Add(Me.TabPage_Enable_WinCAAT)
        Me.TabControl1.Controls.Add(Me.TabPage_Common_Functions)
        Me.TabControl1.Controls.Add(Me.TabPage_Activation_Logic)
        Me.TabControl1.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.TabControl1.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.TabControl1.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.TabControl1.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.TabControl1.DisplayStyleProvider.FocusTrack = False
        Me.TabControl1.DisplayStyleProvider.HotTrack = True
        Me.TabControl1.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TabControl1.DisplayStyleProvider.Opacity = 1.0!
        Me.TabControl1.DisplayStyleProvider.Overlap = 16
        Me.TabControl1.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.TabControl1.DisplayStyleProvider.Radius = 25
        Me.TabControl1.DisplayStyleProvider.ShowTabCloser = False
        Me.TabControl1.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.TabControl1.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(291, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(529, 360)
        Me.TabControl1.TabIndex = 5
        '
        'TabPage_DotNet_VSTO_Tools
        '
        Me.TabPage_DotNet_VSTO_Tools.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage_DotNet_VSTO_Tools.Controls.Add(Me.Label1)
        Me.TabPage_DotNet_VSTO_Tools.Controls.Add(Me.Grp_Solution_Supporting_Softwares)
        Me.TabPage_DotNet_VSTO_Tools.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.TabPage_DotNet_VSTO_Tools.Location = New System.Drawing.Point(4, 27)
        Me.TabPage_DotNet_VSTO_Tools.Name = "TabPage_DotNet_VSTO_Tools"
        Me.TabPage_DotNet_VSTO_Tools.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_DotNet_VSTO_Tools.Size = New System.Drawing.Size(521, 329)
        Me.TabPage_DotNet_VSTO_Tools.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 17)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Solution :"
        '
        'Grp_Solution_Supporting_Softwares
        '
        Me.Grp_Solution_Supporting_Softwares.Controls.Add(Me.Btn_Download_dotNet_VSTO_Both)
        Me.Grp_Solution_Supporting_Softwares.Controls.Add(Me.Btn_Install)
        Me.Grp_Solution_Supporting_Softwares.Controls.Add(Me.Lbl_Check_For_Dot_NetFramework_VSTO_for_office_folder)
        Me.Grp_Solution_Supporting_Softwares.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grp_Solution_Supporting_Softwares.Location = New System.Drawing.Point(11, 38)
        Me.Grp_Solution_Supporting_Softwares.Name = "Grp_Solution_Supporting_Softwares"
        Me.Grp_Solution_Supporting_Softwares.Size = New System.Drawing.Size(495, 136)
        Me.Grp_Solution_Supporting_Softwares.TabIndex = 3
        Me.Grp_Solution_Supporting_Softwares.TabStop = False
        Me.Grp_Solution_Supporting_Softwares.Text = "Install Supporting softwares"
        Me.Grp_Solution_Supporting_Softwares.Visible = False
        '
        'Btn_Download_dotNet_VSTO_Both
        '
        Me.Btn_Download_dotNet_VSTO_Both.Location = New System.Drawing.Point(158, 77)
        Me.Btn_Download_dotNet_VSTO_Both.Name = "Btn_Download_dotNet_VSTO_Both"
        Me.Btn_Download_dotNet_VSTO_Both.Size = New System.Drawing.Size(260, 34)
        Me.Btn_Download_dotNet_VSTO_Both.TabIndex = 4
        Me.Btn_Download_dotNet_VSTO_Both.Text = "Download .NET framework && VSTO Tools"
        Me.Btn_Download_dotNet_VSTO_Both.UseVisualStyleBackColor = True
        Me.Btn_Download_dotNet_VSTO_Both.Visible = False
        '
        'Btn_Install
        '
        Me.Btn_Install.Location = New System.Drawing.Point(57, 77)
        Me.Btn_Install.Name = "Btn_Install"
        Me.Btn_Install.Size = New System.Drawing.Size(75, 34)
        Me.Btn_Install.TabIndex = 3
        Me.Btn_Install.Text = "Install"
        Me.Btn_Install.UseVisualStyleBackColor = True
        Me.Btn_Install.Visible = False
        '
        'Lbl_Check_For_Dot_NetFramework_VSTO_for_office_folder
        '
        Me.Lbl_Check_For_Dot_NetFramework_VSTO_for_office_folder.AutoSize = True
        Me.Lbl_Check_For_Dot_NetFramework_VSTO_for_office_folder.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Check_For_Dot_NetFramework_VSTO_for_office_folder.Location = New System.Drawing.Point(7, 34)
        Me.Lbl_Check_For_Dot_NetFramework_VSTO_for_office_folder.Name = "Lbl_Check_For_Dot_NetFramework_VSTO_for_office_folder"
        Me.Lbl_Check_For_Dot_NetFramework_VSTO_for_office_folder.Size = New System.Drawing.Size(461, 16)
        Me.Lbl_Check_For_Dot_NetFramework_VSTO_for_office_folder.TabIndex = 0
        Me.Lbl_Check_For_Dot_NetFramework_VSTO_for_office_folder.Text = "Download && install the below software and run WinCAAT Troubleshooter again:"
        '
        'TabPage_Enable_WinCAAT
        '
        Me.TabPage_Enable_WinCAAT.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage_Enable_WinCAAT.Controls.Add(Me.Label2)
        Me.TabPage_Enable_WinCAAT.Controls.Add(Me.Grp_Solution_Usability_Enable_WinCAAT)
        Me.TabPage_Enable_WinCAAT.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.TabPage_Enable_WinCAAT.Location = New System.Drawing.Point(4, 27)
        Me.TabPage_Enable_WinCAAT.Name = "TabPage_Enable_WinCAAT"
        Me.TabPage_Enable_WinCAAT.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Enable_WinCAAT.Size = New System.Drawing.Size(521, 329)
        Me.TabPage_Enable_WinCAAT.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 17)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Solution :"
        '
        'Grp_Solution_Usability_Enable_WinCAAT
        '
        Me.Grp_Solution_Usability_Enable_WinCAAT.BackColor = System.Drawing.SystemColors.Control
        Me.Grp_Solution_Usability_Enable_WinCAAT.Controls.Add(Me.Lbl_Enable_WinCAAT_Run)
        Me.Grp_Solution_Usability_Enable_WinCAAT.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grp_Solution_Usability_Enable_WinCAAT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Grp_Solution_Usability_Enable_WinCAAT.Location = New System.Drawing.Point(17, 48)
        Me.Grp_Solution_Usability_Enable_WinCAAT.Name = "Grp_Solution_Usability_Enable_WinCAAT"
        Me.Grp_Solution_Usability_Enable_WinCAAT.Size = New System.Drawing.Size(489, 71)
        Me.Grp_Solution_Usability_Enable_WinCAAT.TabIndex = 2
        Me.Grp_Solution_Usability_Enable_WinCAAT.TabStop = False
        Me.Grp_Solution_Usability_Enable_WinCAAT.Text = "Add && enable WinCAAT software"
        Me.Grp_Solution_Usability_Enable_WinCAAT.Visible = False
        '
        'Lbl_Enable_WinCAAT_Run
        '
        Me.Lbl_Enable_WinCAAT_Run.AutoSize = True
        Me.Lbl_Enable_WinCAAT_Run.Location = New System.Drawing.Point(43, 38)
        Me.Lbl_Enable_WinCAAT_Run.Name = "Lbl_Enable_WinCAAT_Run"
        Me.Lbl_Enable_WinCAAT_Run.Size = New System.Drawing.Size(384, 16)
        Me.Lbl_Enable_WinCAAT_Run.TabIndex = 1
        Me.Lbl_Enable_WinCAAT_Run.Text = "Click the Run button to add && enable WinCAAT software in Excel"
        '
        'TabPage_Common_Functions
        '
        Me.TabPage_Common_Functions.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage_Common_Functions.Controls.Add(Me.Chk_list_Modules)
        Me.TabPage_Common_Functions.Controls.Add(Me.RB_Surrender_and_Uninstall_Win_Software)
        Me.TabPage_Common_Functions.Controls.Add(Me.lbl_No_Internet_license)
        Me.TabPage_Common_Functions.Controls.Add(Me.RB_ViewRelNotes)
        Me.TabPage_Common_Functions.Controls.Add(Me.Grp_AccessDatabase_Engine)
        Me.TabPage_Common_Functions.Controls.Add(Me.Label3)
        Me.TabPage_Common_Functions.Controls.Add(Me.RB_Open_Cust_Portal)
        Me.TabPage_Common_Functions.Controls.Add(Me.RB_Open_Excel)
        Me.TabPage_Common_Functions.Controls.Add(Me.RB_Remove_Win_Software)
        Me.TabPage_Common_Functions.Controls.Add(Me.RB_Excel_Admin_Mode)
        Me.TabPage_Common_Functions.Controls.Add(Me.RB_Uninstall_Win_Software)
        Me.TabPage_Common_Functions.Controls.Add(Me.RB_Check_Updates)
        Me.TabPage_Common_Functions.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.TabPage_Common_Functions.Location = New System.Drawing.Point(4, 27)
        Me.TabPage_Common_Functions.Name = "TabPage_Common_Functions"
        Me.TabPage_Common_Functions.Size = New System.Drawing.Size(521, 329)
        Me.TabPage_Common_Functions.TabIndex = 3
        '
        'Chk_list_Modules
        '
        Me.Chk_list_Modules.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_list_Modules.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Chk_list_Modules.CheckOnClick = True
        Me.Chk_list_Modules.FormattingEnabled = True
        Me.Chk_list_Modules.Location = New System.Drawing.Point(34, 182)
        Me.Chk_list_Modules.Name = "Chk_list_Modules"
        Me.Chk_list_Modules.Size = New System.Drawing.Size(233, 70)
        Me.Chk_list_Modules.TabIndex = 12
        Me.Chk_list_Modules.Visible = False
        '
        'RB_Surrender_and_Uninstall_Win_Software
        '
        Me.RB_Surrender_and_Uninstall_Win_Software.AutoSize = True
        Me.RB_Surrender_and_Uninstall_Win_Software.Location = New System.Drawing.Point(34, 127)
        Me.RB_Surrender_and_Uninstall_Win_Software.Name = "RB_Surrender_and_Uninstall_Win_Software"
        Me.RB_Surrender_and_Uninstall_Win_Software.Size = New System.Drawing.Size(213, 20)
        Me.RB_Surrender_and_Uninstall_Win_Software.TabIndex = 11
        Me.RB_Surrender_and_Uninstall_Win_Software.Text = "Surrender && Un-install WinCAAT"
        Me.RB_Surrender_and_Uninstall_Win_Software.UseVisualStyleBackColor = True
        '
        'RB_ViewRelNotes
        '
        Me.RB_ViewRelNotes.AutoSize = True
        Me.RB_ViewRelNotes.Location = New System.Drawing.Point(34, 156)
        Me.RB_ViewRelNotes.Name = "RB_ViewRelNotes"
        Me.RB_ViewRelNotes.Size = New System.Drawing.Size(143, 20)
        Me.RB_ViewRelNotes.TabIndex = 7
        Me.RB_ViewRelNotes.Text = "View Release Notes"
        Me.RB_ViewRelNotes.UseVisualStyleBackColor = True
        '
        'Grp_AccessDatabase_Engine
        '
        Me.Grp_AccessDatabase_Engine.Controls.Add(Me.Btn_download_MSAccess)
        Me.Grp_AccessDatabase_Engine.Location = New System.Drawing.Point(34, 263)
        Me.Grp_AccessDatabase_Engine.Name = "Grp_AccessDatabase_Engine"
        Me.Grp_AccessDatabase_Engine.Size = New System.Drawing.Size(455, 63)
        Me.Grp_AccessDatabase_Engine.TabIndex = 9
        Me.Grp_AccessDatabase_Engine.TabStop = False
        Me.Grp_AccessDatabase_Engine.Text = "Optional software :"
        Me.Grp_AccessDatabase_Engine.Visible = False
        '
        'Btn_download_MSAccess
        '
        Me.Btn_download_MSAccess.Location = New System.Drawing.Point(47, 21)
        Me.Btn_download_MSAccess.Name = "Btn_download_MSAccess"
        Me.Btn_download_MSAccess.Size = New System.Drawing.Size(300, 34)
        Me.Btn_download_MSAccess.TabIndex = 5
        Me.Btn_download_MSAccess.Text = "Download MS Access Database Engine 2010"
        Me.Btn_download_MSAccess.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(163, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 16)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "No issues found!"
        '
        'RB_Open_Cust_Portal
        '
        Me.RB_Open_Cust_Portal.AutoSize = True
        Me.RB_Open_Cust_Portal.Location = New System.Drawing.Point(290, 98)
        Me.RB_Open_Cust_Portal.Name = "RB_Open_Cust_Portal"
        Me.RB_Open_Cust_Portal.Size = New System.Drawing.Size(215, 20)
        Me.RB_Open_Cust_Portal.TabIndex = 6
        Me.RB_Open_Cust_Portal.Text = "Open WinCAAT Customer Portal"
        Me.RB_Open_Cust_Portal.UseVisualStyleBackColor = True
        '
        'RB_Open_Excel
        '
        Me.RB_Open_Excel.AutoSize = True
        Me.RB_Open_Excel.Checked = True
        Me.RB_Open_Excel.Location = New System.Drawing.Point(34, 69)
        Me.RB_Open_Excel.Name = "RB_Open_Excel"
        Me.RB_Open_Excel.Size = New System.Drawing.Size(94, 20)
        Me.RB_Open_Excel.TabIndex = 0
        Me.RB_Open_Excel.TabStop = True
        Me.RB_Open_Excel.Text = "Open Excel"
        Me.RB_Open_Excel.UseVisualStyleBackColor = True
        '
        'RB_Remove_Win_Software
        '
        Me.RB_Remove_Win_Software.AutoSize = True
        Me.RB_Remove_Win_Software.Location = New System.Drawing.Point(34, 40)
        Me.RB_Remove_Win_Software.Name = "RB_Remove_Win_Software"
        Me.RB_Remove_Win_Software.Size = New System.Drawing.Size(247, 20)
        Me.RB_Remove_Win_Software.TabIndex = 5
        Me.RB_Remove_Win_Software.Text = "Disable WinCAAT software from Excel"
        Me.RB_Remove_Win_Software.UseVisualStyleBackColor = True
        '
        'RB_Excel_Admin_Mode
        '
        Me.RB_Excel_Admin_Mode.AutoSize = True
        Me.RB_Excel_Admin_Mode.Location = New System.Drawing.Point(290, 69)
        Me.RB_Excel_Admin_Mode.Name = "RB_Excel_Admin_Mode"
        Me.RB_Excel_Admin_Mode.Size = New System.Drawing.Size(184, 20)
        Me.RB_Excel_Admin_Mode.TabIndex = 1
        Me.RB_Excel_Admin_Mode.Text = "Open Excel in Admin mode"
        Me.RB_Excel_Admin_Mode.UseVisualStyleBackColor = True
        '
        'RB_Uninstall_Win_Software
        '
        Me.RB_Uninstall_Win_Software.AutoSize = True
        Me.RB_Uninstall_Win_Software.Location = New System.Drawing.Point(290, 127)
        Me.RB_Uninstall_Win_Software.Name = "RB_Uninstall_Win_Software"
        Me.RB_Uninstall_Win_Software.Size = New System.Drawing.Size(192, 20)
        Me.RB_Uninstall_Win_Software.TabIndex = 4
        Me.RB_Uninstall_Win_Software.Text = "Un-install WinCAAT software"
        Me.RB_Uninstall_Win_Software.UseVisualStyleBackColor = True
        '
        'RB_Check_Updates
        '
        Me.RB_Check_Updates.AutoSize = True
        Me.RB_Check_Updates.Location = New System.Drawing.Point(34, 98)
        Me.RB_Check_Updates.Name = "RB_Check_Updates"
        Me.RB_Check_Updates.Size = New System.Drawing.Size(131, 20)
        Me.RB_Check_Updates.TabIndex = 3
        Me.RB_Check_Updates.Text = "Check for updates"
        Me.RB_Check_Updates.UseVisualStyleBackColor = True
        '
        'TabPage_Activation_Logic
        '
        Me.TabPage_Activation_Logic.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage_Activation_Logic.Controls.Add(Me.lbl_blocked_case_3)
        Me.TabPage_Activation_Logic.Controls.Add(Me.Grp_Lic_Parameters)
        Me.TabPage_Activation_Logic.Controls.Add(Me.Grp_Step_1_Install_Type)
        Me.TabPage_Activation_Logic.Controls.Add(Me.Grp_Lic_Type_Paid_demo)
        Me.TabPage_Activation_Logic.Controls.Add(Me.Grp_Step_1_Lic_Reg)
        Me.TabPage_Activation_Logic.Controls.Add(Me.Label4)
        Me.TabPage_Activation_Logic.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.TabPage_Activation_Logic.Location = New System.Drawing.Point(4, 27)
        Me.TabPage_Activation_Logic.Name = "TabPage_Activation_Logic"
        Me.TabPage_Activation_Logic.Size = New System.Drawing.Size(521, 329)
        Me.TabPage_Activation_Logic.TabIndex = 4
        '
        'lbl_blocked_case_3
        '
        Me.lbl_blocked_case_3.AutoSize = True
        Me.lbl_blocked_case_3.Font = New System.Drawing.Font("Arial", 11.0!)
        Me.lbl_blocked_case_3.ForeColor = System.Drawing.Color.Red
        Me.lbl_blocked_case_3.Location = New System.Drawing.Point(82, 10)
        Me.lbl_blocked_case_3.Name = "lbl_blocked_case_3"
        Me.lbl_blocked_case_3.Size = New System.Drawing.Size(51, 17)
        Me.lbl_blocked_case_3.TabIndex = 6
        Me.lbl_blocked_case_3.Text = "Label6"
        Me.lbl_blocked_case_3.Visible = False
        '
        'Grp_Lic_Parameters
        '
        Me.Grp_Lic_Parameters.Controls.Add(Me.Cbo_Multiple_License_list)
        Me.Grp_Lic_Parameters.Controls.Add(Me.txt_Demo_EmailID)
        Me.Grp_Lic_Parameters.Controls.Add(Me.lbl_Reg_Emailid)
        Me.Grp_Lic_Parameters.Controls.Add(Me.Txt_16DigitSerialNumber)
        Me.Grp_Lic_Parameters.Controls.Add(Me.Txt_ClientName)
        Me.Grp_Lic_Parameters.Controls.Add(Me.Lbl_SerialNo)
        Me.Grp_Lic_Parameters.Controls.Add(Me.Lbl_ClientName)
        Me.Grp_Lic_Parameters.Enabled = False
        Me.Grp_Lic_Parameters.Location = New System.Drawing.Point(21, 103)
        Me.Grp_Lic_Parameters.Name = "Grp_Lic_Parameters"
        Me.Grp_Lic_Parameters.Size = New System.Drawing.Size(485, 147)
        Me.Grp_Lic_Parameters.TabIndex = 4
        Me.Grp_Lic_Parameters.TabStop = False
        Me.Grp_Lic_Parameters.Text = "STEP 2 : Enter license details"
        '
        'Cbo_Multiple_License_list
        '
        Me.Cbo_Multiple_License_list.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Multiple_License_list.FormattingEnabled = True
        Me.Cbo_Multiple_License_list.Location = New System.Drawing.Point(412, 61)
        Me.Cbo_Multiple_License_list.Name = "Cbo_Multiple_License_list"
        Me.Cbo_Multiple_License_list.Size = New System.Drawing.Size(48, 24)
        Me.Cbo_Multiple_License_list.TabIndex = 36
        Me.Cbo_Multiple_License_list.Visible = False
        '
        'txt_Demo_EmailID
        '
        Me.txt_Demo_EmailID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txt_Demo_EmailID.Location = New System.Drawing.Point(131, 105)
        Me.txt_Demo_EmailID.Name = "txt_Demo_EmailID"
        Me.txt_Demo_EmailID.Size = New System.Drawing.Size(275, 22)
        Me.txt_Demo_EmailID.TabIndex = 35
        Me.txt_Demo_EmailID.Visible = False
        '
        'lbl_Reg_Emailid
        '
        Me.lbl_Reg_Emailid.AutoSize = True
        Me.lbl_Reg_Emailid.Location = New System.Drawing.Point(18, 108)
        Me.lbl_Reg_Emailid.Name = "lbl_Reg_Emailid"
        Me.lbl_Reg_Emailid.Size = New System.Drawing.Size(86, 16)
        Me.lbl_Reg_Emailid.TabIndex = 4
        Me.lbl_Reg_Emailid.Text = "Reg. Email id"
        Me.lbl_Reg_Emailid.Visible = False
        '
        'Txt_16DigitSerialNumber
        '
        Me.Txt_16DigitSerialNumber.Location = New System.Drawing.Point(131, 63)
        Me.Txt_16DigitSerialNumber.MaxLength = 19
        Me.Txt_16DigitSerialNumber.Name = "Txt_16DigitSerialNumber"
        Me.Txt_16DigitSerialNumber.Size = New System.Drawing.Size(275, 22)
        Me.Txt_16DigitSerialNumber.TabIndex = 3
        '
        'Txt_ClientName
        '
        Me.Txt_ClientName.Location = New System.Drawing.Point(131, 23)
        Me.Txt_ClientName.Name = "Txt_ClientName"
        Me.Txt_ClientName.Size = New System.Drawing.Size(275, 22)
        Me.Txt_ClientName.TabIndex = 2
        '
        'Lbl_SerialNo
        '
        Me.Lbl_SerialNo.AutoSize = True
        Me.Lbl_SerialNo.Location = New System.Drawing.Point(18, 66)
        Me.Lbl_SerialNo.Name = "Lbl_SerialNo"
        Me.Lbl_SerialNo.Size = New System.Drawing.Size(65, 16)
        Me.Lbl_SerialNo.TabIndex = 1
        Me.Lbl_SerialNo.Text = "Serial No."
        '
        'Lbl_ClientName
        '
        Me.Lbl_ClientName.AutoSize = True
        Me.Lbl_ClientName.Location = New System.Drawing.Point(18, 23)
        Me.Lbl_ClientName.Name = "Lbl_ClientName"
        Me.Lbl_ClientName.Size = New System.Drawing.Size(83, 16)
        Me.Lbl_ClientName.TabIndex = 0
        Me.Lbl_ClientName.Text = "Client Name "
        '
        'Grp_Step_1_Install_Type
        '
        Me.Grp_Step_1_Install_Type.Controls.Add(Me.Rb_All_Users)
        Me.Grp_Step_1_Install_Type.Controls.Add(Me.Rb_Current_User)
        Me.Grp_Step_1_Install_Type.Location = New System.Drawing.Point(21, 36)
        Me.Grp_Step_1_Install_Type.Name = "Grp_Step_1_Install_Type"
        Me.Grp_Step_1_Install_Type.Size = New System.Drawing.Size(485, 63)
        Me.Grp_Step_1_Install_Type.TabIndex = 3
        Me.Grp_Step_1_Install_Type.TabStop = False
        Me.Grp_Step_1_Install_Type.Text = "STEP 1 : Select installation method"
        '
        'Rb_All_Users
        '
        Me.Rb_All_Users.AutoSize = True
        Me.Rb_All_Users.Location = New System.Drawing.Point(283, 24)
        Me.Rb_All_Users.Name = "Rb_All_Users"
        Me.Rb_All_Users.Size = New System.Drawing.Size(79, 20)
        Me.Rb_All_Users.TabIndex = 2
        Me.Rb_All_Users.TabStop = True
        Me.Rb_All_Users.Text = "All Users"
        Me.Rb_All_Users.UseVisualStyleBackColor = True
        '
        'Rb_Current_User
        '
        Me.Rb_Current_User.AutoSize = True
        Me.Rb_Current_User.Location = New System.Drawing.Point(44, 24)
        Me.Rb_Current_User.Name = "Rb_Current_User"
        Me.Rb_Current_User.Size = New System.Drawing.Size(198, 20)
        Me.Rb_Current_User.TabIndex = 1
        Me.Rb_Current_User.TabStop = True
        Me.Rb_Current_User.Text = "Current User (Recommended)"
        Me.Rb_Current_User.UseVisualStyleBackColor = True
        '
        'Grp_Lic_Type_Paid_demo
        '
        Me.Grp_Lic_Type_Paid_demo.Controls.Add(Me.Rb_Demo_Users)
        Me.Grp_Lic_Type_Paid_demo.Controls.Add(Me.Rb_Paid_Users)
        Me.Grp_Lic_Type_Paid_demo.Enabled = False
        Me.Grp_Lic_Type_Paid_demo.Location = New System.Drawing.Point(3, 271)
        Me.Grp_Lic_Type_Paid_demo.Name = "Grp_Lic_Type_Paid_demo"
        Me.Grp_Lic_Type_Paid_demo.Size = New System.Drawing.Size(503, 56)
        Me.Grp_Lic_Type_Paid_demo.TabIndex = 2
        Me.Grp_Lic_Type_Paid_demo.TabStop = False
        Me.Grp_Lic_Type_Paid_demo.Text = "License Type"
        Me.Grp_Lic_Type_Paid_demo.Visible = False
        '
        'Rb_Demo_Users
        '
        Me.Rb_Demo_Users.AutoSize = True
        Me.Rb_Demo_Users.Location = New System.Drawing.Point(235, 22)
        Me.Rb_Demo_Users.Name = "Rb_Demo_Users"
        Me.Rb_Demo_Users.Size = New System.Drawing.Size(109, 20)
        Me.Rb_Demo_Users.TabIndex = 1
        Me.Rb_Demo_Users.TabStop = True
        Me.Rb_Demo_Users.Text = "Demo License"
        Me.Rb_Demo_Users.UseVisualStyleBackColor = True
        '
        'Rb_Paid_Users
        '
        Me.Rb_Paid_Users.AutoSize = True
        Me.Rb_Paid_Users.Location = New System.Drawing.Point(74, 22)
        Me.Rb_Paid_Users.Name = "Rb_Paid_Users"
        Me.Rb_Paid_Users.Size = New System.Drawing.Size(101, 20)
        Me.Rb_Paid_Users.TabIndex = 0
        Me.Rb_Paid_Users.TabStop = True
        Me.Rb_Paid_Users.Text = "Paid License"
        Me.Rb_Paid_Users.UseVisualStyleBackColor = True
        '
        'Grp_Step_1_Lic_Reg
        '
        Me.Grp_Step_1_Lic_Reg.Controls.Add(Me.Rb_Reactivate_Same_System)
        Me.Grp_Step_1_Lic_Reg.Controls.Add(Me.Rb_Reactivate_Surrendered_Lic)
        Me.Grp_Step_1_Lic_Reg.Controls.Add(Me.Rb_New_License)
        Me.Grp_Step_1_Lic_Reg.Location = New System.Drawing.Point(3, 304)
        Me.Grp_Step_1_Lic_Reg.Name = "Grp_Step_1_Lic_Reg"
        Me.Grp_Step_1_Lic_Reg.Size = New System.Drawing.Size(503, 56)
        Me.Grp_Step_1_Lic_Reg.TabIndex = 1
        Me.Grp_Step_1_Lic_Reg.TabStop = False
        Me.Grp_Step_1_Lic_Reg.Text = "Step 1 :License Registration "
        Me.Grp_Step_1_Lic_Reg.Visible = False
        '
        'Rb_Reactivate_Same_System
        '
        Me.Rb_Reactivate_Same_System.AutoSize = True
        Me.Rb_Reactivate_Same_System.Location = New System.Drawing.Point(337, 25)
        Me.Rb_Reactivate_Same_System.Name = "Rb_Reactivate_Same_System"
        Me.Rb_Reactivate_Same_System.Size = New System.Drawing.Size(189, 20)
        Me.Rb_Reactivate_Same_System.TabIndex = 2
        Me.Rb_Reactivate_Same_System.TabStop = True
        Me.Rb_Reactivate_Same_System.Text = "Re-activate in Same system"
        Me.Rb_Reactivate_Same_System.UseVisualStyleBackColor = True
        '
        'Rb_Reactivate_Surrendered_Lic
        '
        Me.Rb_Reactivate_Surrendered_Lic.AutoSize = True
        Me.Rb_Reactivate_Surrendered_Lic.Location = New System.Drawing.Point(117, 25)
        Me.Rb_Reactivate_Surrendered_Lic.Name = "Rb_Reactivate_Surrendered_Lic"
        Me.Rb_Reactivate_Surrendered_Lic.Size = New System.Drawing.Size(211, 20)
        Me.Rb_Reactivate_Surrendered_Lic.TabIndex = 1
        Me.Rb_Reactivate_Surrendered_Lic.TabStop = True
        Me.Rb_Reactivate_Surrendered_Lic.Text = "Re-activate surrendered License"
        Me.Rb_Reactivate_Surrendered_Lic.UseVisualStyleBackColor = True
        '
        'Rb_New_License
        '
        Me.Rb_New_License.AutoSize = True
        Me.Rb_New_License.Location = New System.Drawing.Point(8, 25)
        Me.Rb_New_License.Name = "Rb_New_License"
        Me.Rb_New_License.Size = New System.Drawing.Size(100, 20)
        Me.Rb_New_License.TabIndex = 0
        Me.Rb_New_License.TabStop = True
        Me.Rb_New_License.Text = "New License"
        Me.Rb_New_License.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 17)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Solution :"
        '
        'Frm_WinCAAT_EXE
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(829, 420)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_WinCAAT_EXE"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "WinCAAT Troubleshooter"
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Tbl_Masters.ResumeLayout(False)
        Me.Grp_Masters_Left.ResumeLayout(False)
        Me.Grp_Gp3.ResumeLayout(False)
        Me.Grp_Gp3.PerformLayout()
        Me.Grp_GP1.ResumeLayout(False)
        Me.Grp_GP1.PerformLayout()
        Me.Grp_GP2.ResumeLayout(False)
        Me.Grp_GP2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage_DotNet_VSTO_Tools.ResumeLayout(False)
        Me.TabPage_DotNet_VSTO_Tools.PerformLayout()
        Me.Grp_Solution_Supporting_Softwares.ResumeLayout(False)
        Me.Grp_Solution_Supporting_Softwares.PerformLayout()
        Me.TabPage_Enable_WinCAAT.ResumeLayout(False)
        Me.TabPage_Enable_WinCAAT.PerformLayout()
        Me.Grp_Solution_Usability_Enable_WinCAAT.ResumeLayout(False)
        Me.Grp_Solution_Usability_Enable_WinCAAT.PerformLayout()
        Me.TabPage_Common_Functions.ResumeLayout(False)
        Me.TabPage_Common_Functions.PerformLayout()
        Me.Grp_AccessDatabase_Engine.ResumeLayout(False)
        Me.TabPage_Activation_Logic.ResumeLayout(False)
        Me.TabPage_Activation_Logic.PerformLayout()
        Me.Grp_Lic_Parameters.ResumeLayout(False)
        Me.Grp_Lic_Parameters.PerformLayout()
        Me.Grp_Step_1_Install_Type.ResumeLayout(False)
        Me.Grp_Step_1_Install_Type.PerformLayout()
        Me.Grp_Lic_Type_Paid_demo.ResumeLayout(False)
        Me.Grp_Lic_Type_Paid_demo.PerformLayout()
        Me.Grp_Step_1_Lic_Reg.ResumeLayout(False)
        Me.Grp_Step_1_Lic_Reg.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
