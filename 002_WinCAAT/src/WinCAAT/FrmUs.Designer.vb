Namespace WinCAAT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmUs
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmUs))
        Me.lblSerial = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelBuild = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Lbl_Demo = New System.Windows.Forms.Label()
        Me.lblNoofDays = New System.Windows.Forms.Label()
        Me.lblLicencedTo = New System.Windows.Forms.Label()
        Me.lbl_Expiry_Date = New System.Windows.Forms.Label()
        Me.LabelCopyright = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.LabelBuild, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.PictureBox1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Lbl_Demo, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.lblNoofDays, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblLicencedTo, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblSerial, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.lbl_Expiry_Date, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelCopyright, 0, 6)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'LabelBuild
        '
        resources.ApplyResources(Me.LabelBuild, "LabelBuild")
        Me.LabelBuild.Name = "LabelBuild"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'Lbl_Demo
        '
        resources.ApplyResources(Me.Lbl_Demo, "Lbl_Demo")
        Me.Lbl_Demo.Name = "Lbl_Demo"
        '
        'lblNoofDays
        '
        resources.ApplyResources(Me.lblNoofDays, "lblNoofDays")
        Me.lblNoofDays.Name = "lblNoofDays"
        '
        'lblLicencedTo
        '
        resources.ApplyResources(Me.lblLicencedTo, "lblLicencedTo")
        Me.lblLicencedTo.Name = "lblLicencedTo"
        '
        'lbl_Expiry_Date
        '
        resources.ApplyResources(Me.lbl_Expiry_Date, "lbl_Expiry_Date")
        Me.lbl_Expiry_Date.Name = "lbl_Expiry_Date"
        '
        'LabelCopyright
        '
        resources.ApplyResources(Me.LabelCopyright, "LabelCopyright")
        Me.LabelCopyright.Name = "LabelCopyright"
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
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblSerial As Label
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents LabelCopyright As Label
    Friend WithEvents lblLicencedTo As Label
    Friend WithEvents lblNoofDays As Label
    Friend WithEvents lbl_Expiry_Date As Label
    Friend WithEvents LabelBuild As Label
    Friend WithEvents Lbl_Demo As Label
    Friend WithEvents PictureBox1 As PictureBox
End Class
End Namespace
