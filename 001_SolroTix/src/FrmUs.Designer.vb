<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmUs
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmUs))
        Me.lblSerial = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelCopyright = New System.Windows.Forms.Label()
        Me.LabelCompanyName = New System.Windows.Forms.Label()
        Me.lblLicencedTo = New System.Windows.Forms.Label()
        Me.LabelVersion = New System.Windows.Forms.Label()
        Me.LabelBuild = New System.Windows.Forms.Label()
        Me.LabelProductName = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Lbl_Demo = New System.Windows.Forms.Label()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.lbl_Expiry_Date = New System.Windows.Forms.Label()
        Me.lblNoofDays = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblSerial
        '
        resources.ApplyResources(Me.lblSerial, "lblSerial")
        Me.lblSerial.Name = "lblSerial"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox2, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.lblSerial, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelCopyright, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelCompanyName, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.lblLicencedTo, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelVersion, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelBuild, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelProductName, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 0, 12)
        Me.TableLayoutPanel2.Controls.Add(Me.lbl_Expiry_Date, 0, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.lblNoofDays, 0, 11)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'LabelCopyright
        '
        resources.ApplyResources(Me.LabelCopyright, "LabelCopyright")
        Me.LabelCopyright.Name = "LabelCopyright"
        '
        'LabelCompanyName
        '
        resources.ApplyResources(Me.LabelCompanyName, "LabelCompanyName")
        Me.LabelCompanyName.Name = "LabelCompanyName"
        '
        'lblLicencedTo
        '
        resources.ApplyResources(Me.lblLicencedTo, "lblLicencedTo")
        Me.lblLicencedTo.Name = "lblLicencedTo"
        '
        'LabelVersion
        '
        resources.ApplyResources(Me.LabelVersion, "LabelVersion")
        Me.LabelVersion.Name = "LabelVersion"
        '
        'LabelBuild
        '
        resources.ApplyResources(Me.LabelBuild, "LabelBuild")
        Me.LabelBuild.Name = "LabelBuild"
        Me.TableLayoutPanel2.SetRowSpan(Me.LabelBuild, 2)
        '
        'LabelProductName
        '
        resources.ApplyResources(Me.LabelProductName, "LabelProductName")
        Me.LabelProductName.Name = "LabelProductName"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Lbl_Demo)
        Me.Panel1.Controls.Add(Me.BtnOK)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Lbl_Demo
        '
        resources.ApplyResources(Me.Lbl_Demo, "Lbl_Demo")
        Me.Lbl_Demo.ForeColor = System.Drawing.Color.Red
        Me.Lbl_Demo.Name = "Lbl_Demo"
        '
        'BtnOK
        '
        resources.ApplyResources(Me.BtnOK, "BtnOK")
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'lbl_Expiry_Date
        '
        resources.ApplyResources(Me.lbl_Expiry_Date, "lbl_Expiry_Date")
        Me.lbl_Expiry_Date.Name = "lbl_Expiry_Date"
        '
        'lblNoofDays
        '
        resources.ApplyResources(Me.lblNoofDays, "lblNoofDays")
        Me.lblNoofDays.Name = "lblNoofDays"
        '
        'PictureBox2
        '
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Image = My.Resources.Resources.eCAAT_ABout_Us
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'FrmUs
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmUs"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblSerial As Label
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents LabelCopyright As Label
    Friend WithEvents LabelBuild As Label
    Friend WithEvents LabelProductName As Label
    Friend WithEvents LabelCompanyName As Label
    Friend WithEvents lblLicencedTo As Label
    Friend WithEvents lblNoofDays As Label
    Friend WithEvents BtnOK As Button
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents LabelVersion As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Lbl_Demo As Label
    Friend WithEvents lbl_Expiry_Date As Label
End Class
