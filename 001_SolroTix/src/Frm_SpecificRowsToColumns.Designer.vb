<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SpecificRowsToColumns
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_SpecificRowsToColumns))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cb_Sheets = New System.Windows.Forms.ComboBox()
        Me.lbl_SelectWorksheet = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txt_workbookPath = New System.Windows.Forms.TextBox()
        Me.Rb_SelectWorkbook = New System.Windows.Forms.RadioButton()
        Me.Rb_Activesheet = New System.Windows.Forms.RadioButton()
        Me.lbl_workbookPath = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Btn_LoadValues = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txt_TaxableValues = New System.Windows.Forms.TextBox()
        Me.cb_NoOFInputFields = New System.Windows.Forms.ComboBox()
        Me.txt_LedCol = New System.Windows.Forms.TextBox()
        Me.txt_Cess = New System.Windows.Forms.TextBox()
        Me.txt_FourthFieldCA = New System.Windows.Forms.TextBox()
        Me.txt_IGST = New System.Windows.Forms.TextBox()
        Me.txt_ThridFieldCA = New System.Windows.Forms.TextBox()
        Me.txt_CGST = New System.Windows.Forms.TextBox()
        Me.txt_SecFieldCA = New System.Windows.Forms.TextBox()
        Me.txt_SGST = New System.Windows.Forms.TextBox()
        Me.txt_FirstFieldCA = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Rb_CellAddress = New System.Windows.Forms.RadioButton()
        Me.Rb_Values = New System.Windows.Forms.RadioButton()
        Me.txt_FourthField = New System.Windows.Forms.TextBox()
        Me.txt_FirstField = New System.Windows.Forms.TextBox()
        Me.txt_thirdField = New System.Windows.Forms.TextBox()
        Me.txt_secondField = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chk_Consolidate = New System.Windows.Forms.CheckBox()
        Me.cb_GroupByCols = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cb_ValueColumn = New System.Windows.Forms.ComboBox()
        Me.cb_ConvertColumn = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btn_Ok = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_help = New System.Windows.Forms.Button()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cb_Sheets)
        Me.GroupBox1.Controls.Add(Me.lbl_SelectWorksheet)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txt_workbookPath)
        Me.GroupBox1.Controls.Add(Me.Rb_SelectWorkbook)
        Me.GroupBox1.Controls.Add(Me.Rb_Activesheet)
        Me.GroupBox1.Controls.Add(Me.lbl_workbookPath)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(566, 100)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'cb_Sheets
        '
        Me.cb_Sheets.FormattingEnabled = True
        Me.cb_Sheets.Location = New System.Drawing.Point(313, 72)
        Me.cb_Sheets.Name = "cb_Sheets"
        Me.cb_Sheets.Size = New System.Drawing.Size(235, 21)
        Me.cb_Sheets.TabIndex = 5
        Me.cb_Sheets.Visible = False
        '
        'lbl_SelectWorksheet
        '
        Me.lbl_SelectWorksheet.AutoSize = True
        Me.lbl_SelectWorksheet.Location = New System.Drawing.Point(194, 75)
        Me.lbl_SelectWorksheet.Name = "lbl_SelectWorksheet"
        Me.lbl_SelectWorksheet.Size = New System.Drawing.Size(98, 13)
        Me.lbl_SelectWorksheet.TabIndex = 4
        Me.lbl_SelectWorksheet.Text = "Select Worksheet :"
        Me.lbl_SelectWorksheet.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(30, 21)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 75
        Me.Label8.Text = "STEP 1:"
        '
        'txt_workbookPath
        '
        Me.txt_workbookPath.Enabled = False
        Me.txt_workbookPath.Location = New System.Drawing.Point(313, 46)
        Me.txt_workbookPath.Name = "txt_workbookPath"
        Me.txt_workbookPath.Size = New System.Drawing.Size(235, 20)
        Me.txt_workbookPath.TabIndex = 3
        Me.txt_workbookPath.Visible = False
        '
        'Rb_SelectWorkbook
        '
        Me.Rb_SelectWorkbook.AutoSize = True
        Me.Rb_SelectWorkbook.Location = New System.Drawing.Point(331, 19)
        Me.Rb_SelectWorkbook.Name = "Rb_SelectWorkbook"
        Me.Rb_SelectWorkbook.Size = New System.Drawing.Size(108, 17)
        Me.Rb_SelectWorkbook.TabIndex = 2
        Me.Rb_SelectWorkbook.Text = "Select Workbook"
        Me.Rb_SelectWorkbook.UseVisualStyleBackColor = True
        '
        'Rb_Activesheet
        '
        Me.Rb_Activesheet.AutoSize = True
        Me.Rb_Activesheet.Checked = True
        Me.Rb_Activesheet.Location = New System.Drawing.Point(102, 19)
        Me.Rb_Activesheet.Name = "Rb_Activesheet"
        Me.Rb_Activesheet.Size = New System.Drawing.Size(110, 17)
        Me.Rb_Activesheet.TabIndex = 1
        Me.Rb_Activesheet.TabStop = True
        Me.Rb_Activesheet.Text = "Active Worksheet"
        Me.Rb_Activesheet.UseVisualStyleBackColor = True
        '
        'lbl_workbookPath
        '
        Me.lbl_workbookPath.AutoSize = True
        Me.lbl_workbookPath.Location = New System.Drawing.Point(194, 49)
        Me.lbl_workbookPath.Name = "lbl_workbookPath"
        Me.lbl_workbookPath.Size = New System.Drawing.Size(88, 13)
        Me.lbl_workbookPath.TabIndex = 0
        Me.lbl_workbookPath.Text = "Workbook Path :"
        Me.lbl_workbookPath.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.chk_Consolidate)
        Me.GroupBox2.Controls.Add(Me.cb_GroupByCols)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.cb_ValueColumn)
        Me.GroupBox2.Controls.Add(Me.cb_ConvertColumn)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 112)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(566, 370)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Input :"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Controls.Add(Me.Btn_LoadValues)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Controls.Add(Me.txt_TaxableValues)
        Me.GroupBox5.Controls.Add(Me.cb_NoOFInputFields)
        Me.GroupBox5.Controls.Add(Me.txt_LedCol)
        Me.GroupBox5.Controls.Add(Me.txt_Cess)
        Me.GroupBox5.Controls.Add(Me.txt_FourthFieldCA)
        Me.GroupBox5.Controls.Add(Me.txt_IGST)
        Me.GroupBox5.Controls.Add(Me.txt_ThridFieldCA)
        Me.GroupBox5.Controls.Add(Me.txt_CGST)
        Me.GroupBox5.Controls.Add(Me.txt_SecFieldCA)
        Me.GroupBox5.Controls.Add(Me.txt_SGST)
        Me.GroupBox5.Controls.Add(Me.txt_FirstFieldCA)
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Controls.Add(Me.Rb_CellAddress)
        Me.GroupBox5.Controls.Add(Me.Rb_Values)
        Me.GroupBox5.Controls.Add(Me.txt_FourthField)
        Me.GroupBox5.Controls.Add(Me.txt_FirstField)
        Me.GroupBox5.Controls.Add(Me.txt_thirdField)
        Me.GroupBox5.Controls.Add(Me.txt_secondField)
        Me.GroupBox5.Location = New System.Drawing.Point(3, 122)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(563, 248)
        Me.GroupBox5.TabIndex = 23
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Input Fields from Column / Column Names :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(242, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 77
        Me.Label2.Text = "STEP 3:"
        '
        'Btn_LoadValues
        '
        Me.Btn_LoadValues.Enabled = False
        Me.Btn_LoadValues.Location = New System.Drawing.Point(478, 37)
        Me.Btn_LoadValues.Name = "Btn_LoadValues"
        Me.Btn_LoadValues.Size = New System.Drawing.Size(75, 29)
        Me.Btn_LoadValues.TabIndex = 34
        Me.Btn_LoadValues.Text = "Show"
        Me.Btn_LoadValues.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(342, 37)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(84, 13)
        Me.Label5.TabIndex = 33
        Me.Label5.Text = "Column Names :"
        '
        'txt_TaxableValues
        '
        Me.txt_TaxableValues.Enabled = False
        Me.txt_TaxableValues.Location = New System.Drawing.Point(345, 102)
        Me.txt_TaxableValues.Name = "txt_TaxableValues"
        Me.txt_TaxableValues.Size = New System.Drawing.Size(208, 20)
        Me.txt_TaxableValues.TabIndex = 17
        '
        'cb_NoOFInputFields
        '
        Me.cb_NoOFInputFields.FormattingEnabled = True
        Me.cb_NoOFInputFields.Items.AddRange(New Object() {"---Select---", "1", "2", "3", "4"})
        Me.cb_NoOFInputFields.Location = New System.Drawing.Point(161, 34)
        Me.cb_NoOFInputFields.Name = "cb_NoOFInputFields"
        Me.cb_NoOFInputFields.Size = New System.Drawing.Size(81, 21)
        Me.cb_NoOFInputFields.TabIndex = 32
        '
        'txt_LedCol
        '
        Me.txt_LedCol.Enabled = False
        Me.txt_LedCol.Location = New System.Drawing.Point(345, 76)
        Me.txt_LedCol.Name = "txt_LedCol"
        Me.txt_LedCol.Size = New System.Drawing.Size(208, 20)
        Me.txt_LedCol.TabIndex = 12
        '
        'txt_Cess
        '
        Me.txt_Cess.Enabled = False
        Me.txt_Cess.Location = New System.Drawing.Point(345, 209)
        Me.txt_Cess.Name = "txt_Cess"
        Me.txt_Cess.Size = New System.Drawing.Size(208, 20)
        Me.txt_Cess.TabIndex = 16
        '
        'txt_FourthFieldCA
        '
        Me.txt_FourthFieldCA.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_FourthFieldCA.Enabled = False
        Me.txt_FourthFieldCA.Location = New System.Drawing.Point(240, 204)
        Me.txt_FourthFieldCA.Name = "txt_FourthFieldCA"
        Me.txt_FourthFieldCA.Size = New System.Drawing.Size(83, 20)
        Me.txt_FourthFieldCA.TabIndex = 31
        '
        'txt_IGST
        '
        Me.txt_IGST.Enabled = False
        Me.txt_IGST.Location = New System.Drawing.Point(345, 128)
        Me.txt_IGST.Name = "txt_IGST"
        Me.txt_IGST.Size = New System.Drawing.Size(208, 20)
        Me.txt_IGST.TabIndex = 13
        '
        'txt_ThridFieldCA
        '
        Me.txt_ThridFieldCA.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_ThridFieldCA.Enabled = False
        Me.txt_ThridFieldCA.Location = New System.Drawing.Point(240, 178)
        Me.txt_ThridFieldCA.Name = "txt_ThridFieldCA"
        Me.txt_ThridFieldCA.Size = New System.Drawing.Size(83, 20)
        Me.txt_ThridFieldCA.TabIndex = 30
        '
        'txt_CGST
        '
        Me.txt_CGST.Enabled = False
        Me.txt_CGST.Location = New System.Drawing.Point(345, 183)
        Me.txt_CGST.Name = "txt_CGST"
        Me.txt_CGST.Size = New System.Drawing.Size(208, 20)
        Me.txt_CGST.TabIndex = 15
        '
        'txt_SecFieldCA
        '
        Me.txt_SecFieldCA.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_SecFieldCA.Enabled = False
        Me.txt_SecFieldCA.Location = New System.Drawing.Point(240, 149)
        Me.txt_SecFieldCA.Name = "txt_SecFieldCA"
        Me.txt_SecFieldCA.Size = New System.Drawing.Size(83, 20)
        Me.txt_SecFieldCA.TabIndex = 29
        '
        'txt_SGST
        '
        Me.txt_SGST.Enabled = False
        Me.txt_SGST.Location = New System.Drawing.Point(345, 154)
        Me.txt_SGST.Name = "txt_SGST"
        Me.txt_SGST.Size = New System.Drawing.Size(208, 20)
        Me.txt_SGST.TabIndex = 14
        '
        'txt_FirstFieldCA
        '
        Me.txt_FirstFieldCA.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_FirstFieldCA.Enabled = False
        Me.txt_FirstFieldCA.Location = New System.Drawing.Point(240, 123)
        Me.txt_FirstFieldCA.Name = "txt_FirstFieldCA"
        Me.txt_FirstFieldCA.Size = New System.Drawing.Size(83, 20)
        Me.txt_FirstFieldCA.TabIndex = 28
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(27, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(119, 13)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Number of Input Fields :"
        '
        'Rb_CellAddress
        '
        Me.Rb_CellAddress.AutoSize = True
        Me.Rb_CellAddress.Location = New System.Drawing.Point(240, 91)
        Me.Rb_CellAddress.Name = "Rb_CellAddress"
        Me.Rb_CellAddress.Size = New System.Drawing.Size(83, 17)
        Me.Rb_CellAddress.TabIndex = 24
        Me.Rb_CellAddress.Text = "Cell Address"
        Me.Rb_CellAddress.UseVisualStyleBackColor = True
        '
        'Rb_Values
        '
        Me.Rb_Values.AutoSize = True
        Me.Rb_Values.Checked = True
        Me.Rb_Values.Location = New System.Drawing.Point(30, 91)
        Me.Rb_Values.Name = "Rb_Values"
        Me.Rb_Values.Size = New System.Drawing.Size(57, 17)
        Me.Rb_Values.TabIndex = 23
        Me.Rb_Values.TabStop = True
        Me.Rb_Values.Text = "Values"
        Me.Rb_Values.UseVisualStyleBackColor = True
        '
        'txt_FourthField
        '
        Me.txt_FourthField.Enabled = False
        Me.txt_FourthField.Location = New System.Drawing.Point(19, 204)
        Me.txt_FourthField.Name = "txt_FourthField"
        Me.txt_FourthField.Size = New System.Drawing.Size(208, 20)
        Me.txt_FourthField.TabIndex = 22
        '
        'txt_FirstField
        '
        Me.txt_FirstField.Enabled = False
        Me.txt_FirstField.Location = New System.Drawing.Point(19, 123)
        Me.txt_FirstField.Name = "txt_FirstField"
        Me.txt_FirstField.Size = New System.Drawing.Size(208, 20)
        Me.txt_FirstField.TabIndex = 18
        '
        'txt_thirdField
        '
        Me.txt_thirdField.Enabled = False
        Me.txt_thirdField.Location = New System.Drawing.Point(19, 178)
        Me.txt_thirdField.Name = "txt_thirdField"
        Me.txt_thirdField.Size = New System.Drawing.Size(208, 20)
        Me.txt_thirdField.TabIndex = 21
        '
        'txt_secondField
        '
        Me.txt_secondField.Enabled = False
        Me.txt_secondField.Location = New System.Drawing.Point(19, 149)
        Me.txt_secondField.Name = "txt_secondField"
        Me.txt_secondField.Size = New System.Drawing.Size(208, 20)
        Me.txt_secondField.TabIndex = 20
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(79, 2)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 76
        Me.Label6.Text = "STEP 2:"
        '
        'chk_Consolidate
        '
        Me.chk_Consolidate.AutoSize = True
        Me.chk_Consolidate.Checked = True
        Me.chk_Consolidate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_Consolidate.Location = New System.Drawing.Point(6, 236)
        Me.chk_Consolidate.Name = "chk_Consolidate"
        Me.chk_Consolidate.Size = New System.Drawing.Size(84, 17)
        Me.chk_Consolidate.TabIndex = 10
        Me.chk_Consolidate.Text = "Consolidate "
        Me.chk_Consolidate.UseVisualStyleBackColor = True
        Me.chk_Consolidate.Visible = False
        '
        'cb_GroupByCols
        '
        Me.cb_GroupByCols.FormattingEnabled = True
        Me.cb_GroupByCols.Location = New System.Drawing.Point(245, 85)
        Me.cb_GroupByCols.Name = "cb_GroupByCols"
        Me.cb_GroupByCols.Size = New System.Drawing.Size(208, 21)
        Me.cb_GroupByCols.TabIndex = 9
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(99, 88)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(95, 13)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Group By Column :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(99, 58)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(136, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Select column with values :"
        '
        'cb_ValueColumn
        '
        Me.cb_ValueColumn.FormattingEnabled = True
        Me.cb_ValueColumn.Location = New System.Drawing.Point(245, 55)
        Me.cb_ValueColumn.Name = "cb_ValueColumn"
        Me.cb_ValueColumn.Size = New System.Drawing.Size(208, 21)
        Me.cb_ValueColumn.TabIndex = 2
        '
        'cb_ConvertColumn
        '
        Me.cb_ConvertColumn.FormattingEnabled = True
        Me.cb_ConvertColumn.Location = New System.Drawing.Point(245, 25)
        Me.cb_ConvertColumn.Name = "cb_ConvertColumn"
        Me.cb_ConvertColumn.Size = New System.Drawing.Size(208, 21)
        Me.cb_ConvertColumn.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(99, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(131, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Select column to convert :"
        '
        'btn_Ok
        '
        Me.btn_Ok.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Ok.Location = New System.Drawing.Point(419, 3)
        Me.btn_Ok.Name = "btn_Ok"
        Me.btn_Ok.Size = New System.Drawing.Size(64, 23)
        Me.btn_Ok.TabIndex = 2
        Me.btn_Ok.Text = "Ok"
        Me.btn_Ok.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Cancel.Location = New System.Drawing.Point(489, 3)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(79, 23)
        Me.btn_Cancel.TabIndex = 3
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox3, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(577, 526)
        Me.TableLayoutPanel1.TabIndex = 11
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.GroupBox1)
        Me.GroupBox3.Controls.Add(Me.GroupBox2)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(571, 485)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 78.91892!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 21.08108!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 84.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btn_Ok, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btn_Cancel, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_help, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 494)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(571, 29)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'Btn_help
        '
        Me.Btn_help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_help.Location = New System.Drawing.Point(3, 3)
        Me.Btn_help.Name = "Btn_help"
        Me.Btn_help.Size = New System.Drawing.Size(70, 23)
        Me.Btn_help.TabIndex = 4
        Me.Btn_help.Text = "Help"
        Me.Btn_help.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_QuickTip.Location = New System.Drawing.Point(79, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(70, 23)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_SpecificRowsToColumns
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(577, 526)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_SpecificRowsToColumns"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Row Values to Columns"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_SelectWorkbook As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Activesheet As System.Windows.Forms.RadioButton
    Friend WithEvents lbl_workbookPath As System.Windows.Forms.Label
    Friend WithEvents txt_workbookPath As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cb_Sheets As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_SelectWorksheet As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chk_Consolidate As System.Windows.Forms.CheckBox
    Friend WithEvents cb_GroupByCols As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cb_ValueColumn As System.Windows.Forms.ComboBox
    Friend WithEvents cb_ConvertColumn As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btn_Ok As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txt_LedCol As System.Windows.Forms.TextBox
    Friend WithEvents txt_Cess As System.Windows.Forms.TextBox
    Friend WithEvents txt_IGST As System.Windows.Forms.TextBox
    Friend WithEvents txt_CGST As System.Windows.Forms.TextBox
    Friend WithEvents txt_SGST As System.Windows.Forms.TextBox
    Friend WithEvents txt_TaxableValues As System.Windows.Forms.TextBox
    Friend WithEvents txt_FourthField As System.Windows.Forms.TextBox
    Friend WithEvents txt_thirdField As System.Windows.Forms.TextBox
    Friend WithEvents txt_secondField As System.Windows.Forms.TextBox
    Friend WithEvents txt_FirstField As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_CellAddress As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Values As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_FourthFieldCA As System.Windows.Forms.TextBox
    Friend WithEvents txt_ThridFieldCA As System.Windows.Forms.TextBox
    Friend WithEvents txt_SecFieldCA As System.Windows.Forms.TextBox
    Friend WithEvents txt_FirstFieldCA As System.Windows.Forms.TextBox
    Friend WithEvents cb_NoOFInputFields As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Btn_LoadValues As System.Windows.Forms.Button
    Friend WithEvents Btn_help As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
