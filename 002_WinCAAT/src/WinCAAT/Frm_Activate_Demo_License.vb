' Builds a fixed-size dialog titled "Activate Demo License" around a tab control whose Validate
' page holds client name, serial number and email boxes in a three-row table, above a button
' panel. The fields after the controls start as Nothing, False or 0 and hold machine identifiers,
' Java registry flags, registration values and SQL Server objects; nothing shown here assigns them
' again.
Namespace WinCAAT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_Activate_Demo_License
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control below is Nothing until
    ''' it does.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base Dispose runs even if disposing the components throws.
        Try
            ' When disposing is False the call comes from the finalizer, so managed components are
            ' left alone.
            If disposing AndAlso components IsNot Nothing Then
                ' ErrorProvider1 was created with this container, so it is disposed here;
                ' BackgroundWorker1 was created without it, so this call does not reach it.
                components.Dispose()
            End If
        Finally
            ' The base Form disposes the child controls, including the tab pages and text boxes.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TabPage_Validate = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lbl_Email_ID = New System.Windows.Forms.Label()
        Me.Lbl_NameOfClient = New System.Windows.Forms.Label()
        Me.Lbl_SerialNumber = New System.Windows.Forms.Label()
        Me.Txt_16DigitSerialNumber = New System.Windows.Forms.TextBox()
        Me.Txt_ClientName = New System.Windows.Forms.TextBox()
        Me.Txt_EmailID = New System.Windows.Forms.TextBox()
        Me.TabPage_Register = New System.Windows.Forms.TabPage()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Chk_Open_Excel = New System.Windows.Forms.CheckBox()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_ActivateSurrender = New System.Windows.Forms.Button()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Validate.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'TabPage_Validate
        '
        Me.TabPage_Validate.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage_Validate.Location = New System.Drawing.Point(4, 30)
        Me.TabPage_Validate.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage_Validate.Name = "TabPage_Validate"
        Me.TabPage_Validate.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage_Validate.Size = New System.Drawing.Size(900, 169)
        Me.TabPage_Validate.TabIndex = 2
        Me.TabPage_Validate.Text = "Validate"
        Me.TabPage_Validate.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 196.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 208.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lbl_Email_ID, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Lbl_NameOfClient, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Lbl_SerialNumber, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Txt_16DigitSerialNumber, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Txt_ClientName, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Txt_EmailID, 1, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 53.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(892, 161)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'lbl_Email_ID
        '
        Me.lbl_Email_ID.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lbl_Email_ID.AutoSize = True
        Me.lbl_Email_ID.Location = New System.Drawing.Point(52, 120)
        Me.lbl_Email_ID.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Email_ID.Name = "lbl_Email_ID"
        Me.lbl_Email_ID.Size = New System.Drawing.Size(140, 17)
        Me.lbl_Email_ID.TabIndex = 34
        Me.lbl_Email_ID.Text = "Registered Email ID :"
        '
        'Lbl_NameOfClient
        '
        Me.Lbl_NameOfClient.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Lbl_NameOfClient.AutoSize = True
        Me.Lbl_NameOfClient.Location = New System.Drawing.Point(60, 18)
        Me.Lbl_NameOfClient.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_NameOfClient.Name = "Lbl_NameOfClient"
        Me.Lbl_NameOfClient.Size = New System.Drawing.Size(132, 17)
        Me.Lbl_NameOfClient.TabIndex = 0
        Me.Lbl_NameOfClient.Text = "Name of the Client :"
        '
        'Lbl_SerialNumber
        '
        Me.Lbl_SerialNumber.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Lbl_SerialNumber.AutoSize = True
        Me.Lbl_SerialNumber.Location = New System.Drawing.Point(86, 66)
        Me.Lbl_SerialNumber.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_SerialNumber.Name = "Lbl_SerialNumber"
        Me.Lbl_SerialNumber.Size = New System.Drawing.Size(106, 17)
        Me.Lbl_SerialNumber.TabIndex = 1
        Me.Lbl_SerialNumber.Text = "Serial Number :"
        '
        'Txt_16DigitSerialNumber
        '
        Me.Txt_16DigitSerialNumber.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Txt_16DigitSerialNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_16DigitSerialNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_16DigitSerialNumber.Location = New System.Drawing.Point(200, 60)
        Me.Txt_16DigitSerialNumber.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Txt_16DigitSerialNumber.MaxLength = 19
        Me.Txt_16DigitSerialNumber.Name = "Txt_16DigitSerialNumber"
        Me.Txt_16DigitSerialNumber.Size = New System.Drawing.Size(456, 29)
        Me.Txt_16DigitSerialNumber.TabIndex = 33
        '
        'Txt_ClientName
        '
        Me.Txt_ClientName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Txt_ClientName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_ClientName.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_ClientName.Location = New System.Drawing.Point(200, 12)
        Me.Txt_ClientName.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Txt_ClientName.MaxLength = 20
        Me.Txt_ClientName.Name = "Txt_ClientName"
        Me.Txt_ClientName.Size = New System.Drawing.Size(456, 29)
        Me.Txt_ClientName.TabIndex = 25
        '
        'Txt_EmailID
        '
        Me.Txt_EmailID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Txt_EmailID.Location = New System.Drawing.Point(200, 118)
        Me.Txt_EmailID.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Txt_EmailID.Name = "Txt_EmailID"
        Me.Txt_EmailID.Size = New System.Drawing.Size(456, 22)
        Me.Txt_EmailID.TabIndex = 35
        '
        'TabPage_Register
        '
        Me.TabPage_Register.Location = New System.Drawing.Point(4, 30)
        Me.TabPage_Register.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage_Register.Name = "TabPage_Register"
        Me.TabPage_Register.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage_Register.Size = New System.Drawing.Size(900, 169)
        Me.TabPage_Register.TabIndex = 0
        Me.TabPage_Register.Text = "Register"
        Me.TabPage_Register.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage_Validate)
        Me.TabControl1.Controls.Add(Me.TabPage_Register)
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
        Me.TabControl1.Location = New System.Drawing.Point(4, 4)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(908, 203)
        Me.TabControl1.TabIndex = 3
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 66.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(916, 277)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.Chk_Open_Excel)
        Me.Panel1.Controls.Add(Me.Btn_Help)
        Me.Panel1.Controls.Add(Me.Btn_Cancel)
        Me.Panel1.Controls.Add(Me.Btn_ActivateSurrender)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(4, 215)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(908, 58)
        Me.Panel1.TabIndex = 1
        '
        'Chk_Open_Excel
        '
        Me.Chk_Open_Excel.AutoSize = True
        Me.Chk_Open_Excel.Checked = True
        Me.Chk_Open_Excel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_Open_Excel.Location = New System.Drawing.Point(209, 23)
        Me.Chk_Open_Excel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_Open_Excel.Name = "Chk_Open_Excel"
        Me.Chk_Open_Excel.Size = New System.Drawing.Size(257, 21)
        Me.Chk_Open_Excel.TabIndex = 37
        Me.Chk_Open_Excel.Text = "Open Excel after process completes"
        Me.Chk_Open_Excel.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_Help.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Btn_Help.Location = New System.Drawing.Point(7, 10)
        Me.Btn_Help.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(103, 44)
        Me.Btn_Help.TabIndex = 3
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = False
        Me.Btn_Help.Visible = False
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Btn_Cancel.Location = New System.Drawing.Point(752, 10)
        Me.Btn_Cancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(107, 44)
        Me.Btn_Cancel.TabIndex = 2
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = False
        '
        'Btn_ActivateSurrender
        '
        Me.Btn_ActivateSurrender.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_ActivateSurrender.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Btn_ActivateSurrender.Location = New System.Drawing.Point(525, 10)
        Me.Btn_ActivateSurrender.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_ActivateSurrender.Name = "Btn_ActivateSurrender"
        Me.Btn_ActivateSurrender.Size = New System.Drawing.Size(204, 44)
        Me.Btn_ActivateSurrender.TabIndex = 4
        Me.Btn_ActivateSurrender.Text = "Re-activate"
        Me.Btn_ActivateSurrender.UseVisualStyleBackColor = False
        '
        'Frm_Activate_Demo_License
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(916, 277)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Activate_Demo_License"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Activate Demo License"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Validate.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' Validate is added first and SelectedIndex is 0, so Validate shows on opening; the Register
    ''' page has no controls.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.CustomTabControl
    Friend WithEvents TabPage_Validate As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Lbl_NameOfClient As System.Windows.Forms.Label
    Friend WithEvents Lbl_SerialNumber As System.Windows.Forms.Label
    ''' <summary>
    ''' The name says 16 digits, but MaxLength is 19, so up to 19 characters are accepted, and typed
    ''' letters become upper case.
    ''' </summary>
    Friend WithEvents Txt_16DigitSerialNumber As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Limited to 20 characters, and they are upper-cased as typed.
    ''' </summary>
    Friend WithEvents Txt_ClientName As System.Windows.Forms.TextBox
    Friend WithEvents TabPage_Register As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Chk_Open_Excel As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Hidden at design time, so it shows only if code sets Visible to True.
    ''' </summary>
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    ''' <summary>
    ''' The caption starts as "Re-activate" whatever the button's name suggests.
    ''' </summary>
    Friend WithEvents Btn_ActivateSurrender As System.Windows.Forms.Button
    ''' <summary>
    ''' No properties are set, so progress reporting and cancellation stay at their default of off.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents lbl_Email_ID As System.Windows.Forms.Label
    ''' <summary>
    ''' No MaxLength or casing is set, so the address keeps the case it is typed in.
    ''' </summary>
    Friend WithEvents Txt_EmailID As System.Windows.Forms.TextBox

    Dim gQrySQL As String = Nothing
    Dim kstrRegSubKeyName As String = "WinCAAT\Java"

    Dim System_Mother_Board As String = Nothing
    Dim System_Processor_ID As String = Nothing
    Dim System_VolumeSerial As String = Nothing
    Dim System_MAC_Address As String = Nothing

    Dim Primary_Key_SC_No As String = Nothing
    Dim Cust_ID As String = Nothing

    ''' <summary>
    ''' Nothing assigned to an Integer gives 0, so this starts at 0 and an unset value cannot be
    ''' told apart from an ID of 0.
    ''' </summary>
    Dim EmailID_Holder_CustID As Integer = Nothing

    ''' <summary>
    ''' Every Java_*_Registry_Available flag starts False until something sets it.
    ''' </summary>
    Dim Java_Registry_Available As Boolean = False
    Dim Java_e_Registry_Available As Boolean = False
    Dim Java_T_Registry_Available As Boolean = False
    Dim Java_CE_Registry_Available As Boolean = False
    Dim Java_IB_Registry_Available As Boolean = False
    Dim Java_ST_Registry_Available As Boolean = False
    Dim Java_CT_Registry_Available As Boolean = False
    Dim Java_S_Registry_Available As Boolean = False
    Dim Java_eP_Registry_Available As Boolean = False
    Dim Java_TP_Registry_Available As Boolean = False
    Dim Java_CEP_Registry_Available As Boolean = False
    Dim Java_CTP_Registry_Available As Boolean = False
    Dim Java_SCT_Registry_Available As Boolean = False
    Dim Java_GSC_Registry_Available As Boolean = False

    Public UserType As String = Nothing
    Dim Reg_EmailID As String = Nothing
    Dim Reg_Password As String = Nothing
    Dim Reg_CustID As String = Nothing
    ''' <summary>
    ''' Starts at 0 for the same reason as EmailID_Holder_CustID.
    ''' </summary>
    Dim Reg_SkeyID As Integer = Nothing

    Public Navigating_From_exe As Boolean = False

    ''' <summary>
    ''' These ADO.NET objects are not in components, so the form's Dispose does not release them;
    ''' the code that opens them has to close them.
    ''' </summary>
    Dim SQLDBConn As New SqlClient.SqlConnection
    Dim SQLCmd As New SqlClient.SqlCommand
    ''' <summary>
    ''' No New here, so the reader is Nothing until a command returns one.
    ''' </summary>
    Dim SQLDr As SqlClient.SqlDataReader

    Dim gWinUn_CRM As String = Nothing
    Dim gWinPwd_CRM As String = Nothing

End Class
End Namespace
