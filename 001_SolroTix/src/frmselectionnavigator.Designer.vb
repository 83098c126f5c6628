<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSelectionNavigator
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSelectionNavigator))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Btn_SelectionFullUP = New System.Windows.Forms.Button
        Me.Btn_SelectionRight = New System.Windows.Forms.Button
        Me.Btn_SelectionDown = New System.Windows.Forms.Button
        Me.Btn_SelectionFullDown = New System.Windows.Forms.Button
        Me.Btn_SelectionUp = New System.Windows.Forms.Button
        Me.Btn_SelectionFullLeft = New System.Windows.Forms.Button
        Me.Btn_SelectionLeft = New System.Windows.Forms.Button
        Me.Btn_SelectionFullRight = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Btn_SwapFullUp = New System.Windows.Forms.Button
        Me.Btn_SwapRight = New System.Windows.Forms.Button
        Me.Btn_SwapDown = New System.Windows.Forms.Button
        Me.Btn_SwapFullDOwn = New System.Windows.Forms.Button
        Me.Btn_SwapUp = New System.Windows.Forms.Button
        Me.Btn_SwapFullLeft = New System.Windows.Forms.Button
        Me.Btn_SwapLeft = New System.Windows.Forms.Button
        Me.Btn_SwapFullRight = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Btn_PushFullUp = New System.Windows.Forms.Button
        Me.Btn_PushRight = New System.Windows.Forms.Button
        Me.Btn_PushDown = New System.Windows.Forms.Button
        Me.Btn_PushFullDown = New System.Windows.Forms.Button
        Me.Btn_PushUp = New System.Windows.Forms.Button
        Me.Btn_PushFullLeft = New System.Windows.Forms.Button
        Me.Btn_PushLeft = New System.Windows.Forms.Button
        Me.Btn_PushFullRight = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Btn_ReduceUp = New System.Windows.Forms.Button
        Me.Btn_ReduceLeft = New System.Windows.Forms.Button
        Me.Btn_ReduceRight = New System.Windows.Forms.Button
        Me.Btn_ReduceDown = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Btn_Apply = New System.Windows.Forms.Button
        Me.TextColumns = New System.Windows.Forms.TextBox
        Me.TextRows = New System.Windows.Forms.TextBox
        Me.TextColumn = New System.Windows.Forms.TextBox
        Me.TextRow = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Btn_Help = New System.Windows.Forms.Button
        Me.Btn_Cancel = New System.Windows.Forms.Button
        Me.Btn_QuickTip = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Btn_SelectionFullUP)
        Me.GroupBox1.Controls.Add(Me.Btn_SelectionRight)
        Me.GroupBox1.Controls.Add(Me.Btn_SelectionDown)
        Me.GroupBox1.Controls.Add(Me.Btn_SelectionFullDown)
        Me.GroupBox1.Controls.Add(Me.Btn_SelectionUp)
        Me.GroupBox1.Controls.Add(Me.Btn_SelectionFullLeft)
        Me.GroupBox1.Controls.Add(Me.Btn_SelectionLeft)
        Me.GroupBox1.Controls.Add(Me.Btn_SelectionFullRight)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 14)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(137, 92)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Expand"
        '
        'Btn_SelectionFullUP
        '
        Me.Btn_SelectionFullUP.Image = My.Resources.Resources.FullUp
        Me.Btn_SelectionFullUP.Location = New System.Drawing.Point(3, 54)
        Me.Btn_SelectionFullUP.Name = "Btn_SelectionFullUP"
        Me.Btn_SelectionFullUP.Size = New System.Drawing.Size(28, 29)
        Me.Btn_SelectionFullUP.TabIndex = 7
        Me.Btn_SelectionFullUP.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Btn_SelectionFullUP.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Btn_SelectionFullUP.UseVisualStyleBackColor = True
        '
        'Btn_SelectionRight
        '
        Me.Btn_SelectionRight.Image = My.Resources.Resources.arrow_right
        Me.Btn_SelectionRight.Location = New System.Drawing.Point(69, 19)
        Me.Btn_SelectionRight.Name = "Btn_SelectionRight"
        Me.Btn_SelectionRight.Size = New System.Drawing.Size(29, 29)
        Me.Btn_SelectionRight.TabIndex = 0
        Me.Btn_SelectionRight.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Btn_SelectionRight.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Btn_SelectionRight.UseVisualStyleBackColor = True
        '
        'Btn_SelectionDown
        '
        Me.Btn_SelectionDown.Image = My.Resources.Resources.arrow_down
        Me.Btn_SelectionDown.Location = New System.Drawing.Point(69, 54)
        Me.Btn_SelectionDown.Name = "Btn_SelectionDown"
        Me.Btn_SelectionDown.Size = New System.Drawing.Size(28, 29)
        Me.Btn_SelectionDown.TabIndex = 5
        Me.Btn_SelectionDown.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Btn_SelectionDown.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Btn_SelectionDown.UseVisualStyleBackColor = True
        '
        'Btn_SelectionFullDown
        '
        Me.Btn_SelectionFullDown.Image = My.Resources.Resources.FullDown
        Me.Btn_SelectionFullDown.Location = New System.Drawing.Point(102, 54)
        Me.Btn_SelectionFullDown.Name = "Btn_SelectionFullDown"
        Me.Btn_SelectionFullDown.Size = New System.Drawing.Size(28, 29)
        Me.Btn_SelectionFullDown.TabIndex = 6
        Me.Btn_SelectionFullDown.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Btn_SelectionFullDown.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Btn_SelectionFullDown.UseVisualStyleBackColor = True
        '
        'Btn_SelectionUp
        '
        Me.Btn_SelectionUp.Image = My.Resources.Resources.arrow_top
        Me.Btn_SelectionUp.Location = New System.Drawing.Point(36, 54)
        Me.Btn_SelectionUp.Name = "Btn_SelectionUp"
        Me.Btn_SelectionUp.Size = New System.Drawing.Size(28, 29)
        Me.Btn_SelectionUp.TabIndex = 4
        Me.Btn_SelectionUp.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Btn_SelectionUp.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Btn_SelectionUp.UseVisualStyleBackColor = True
        '
        'Btn_SelectionFullLeft
        '
        Me.Btn_SelectionFullLeft.Image = My.Resources.Resources.previous
        Me.Btn_SelectionFullLeft.Location = New System.Drawing.Point(3, 19)
        Me.Btn_SelectionFullLeft.Name = "Btn_SelectionFullLeft"
        Me.Btn_SelectionFullLeft.Size = New System.Drawing.Size(28, 29)
        Me.Btn_SelectionFullLeft.TabIndex = 3
        Me.Btn_SelectionFullLeft.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Btn_SelectionFullLeft.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Btn_SelectionFullLeft.UseVisualStyleBackColor = True
        '
        'Btn_SelectionLeft
        '
        Me.Btn_SelectionLeft.Image = My.Resources.Resources.arrow_left
        Me.Btn_SelectionLeft.Location = New System.Drawing.Point(36, 19)
        Me.Btn_SelectionLeft.Name = "Btn_SelectionLeft"
        Me.Btn_SelectionLeft.Size = New System.Drawing.Size(29, 29)
        Me.Btn_SelectionLeft.TabIndex = 1
        Me.Btn_SelectionLeft.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Btn_SelectionLeft.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Btn_SelectionLeft.UseVisualStyleBackColor = True
        '
        'Btn_SelectionFullRight
        '
        Me.Btn_SelectionFullRight.Image = My.Resources.Resources._next
        Me.Btn_SelectionFullRight.Location = New System.Drawing.Point(102, 19)
        Me.Btn_SelectionFullRight.Name = "Btn_SelectionFullRight"
        Me.Btn_SelectionFullRight.Size = New System.Drawing.Size(29, 29)
        Me.Btn_SelectionFullRight.TabIndex = 2
        Me.Btn_SelectionFullRight.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Btn_SelectionFullRight.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Btn_SelectionFullRight.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.GroupBox1)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(155, 380)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Btn_SwapFullUp)
        Me.GroupBox5.Controls.Add(Me.Btn_SwapRight)
        Me.GroupBox5.Controls.Add(Me.Btn_SwapDown)
        Me.GroupBox5.Controls.Add(Me.Btn_SwapFullDOwn)
        Me.GroupBox5.Controls.Add(Me.Btn_SwapUp)
        Me.GroupBox5.Controls.Add(Me.Btn_SwapFullLeft)
        Me.GroupBox5.Controls.Add(Me.Btn_SwapLeft)
        Me.GroupBox5.Controls.Add(Me.Btn_SwapFullRight)
        Me.GroupBox5.Location = New System.Drawing.Point(7, 272)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(137, 95)
        Me.GroupBox5.TabIndex = 3
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Swap / Move"
        '
        'Btn_SwapFullUp
        '
        Me.Btn_SwapFullUp.Image = My.Resources.Resources.FullUp
        Me.Btn_SwapFullUp.Location = New System.Drawing.Point(4, 55)
        Me.Btn_SwapFullUp.Name = "Btn_SwapFullUp"
        Me.Btn_SwapFullUp.Size = New System.Drawing.Size(28, 29)
        Me.Btn_SwapFullUp.TabIndex = 23
        Me.Btn_SwapFullUp.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Btn_SwapFullUp.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Btn_SwapFullUp.UseVisualStyleBackColor = True
        '
        'Btn_SwapRight
        '
        Me.Btn_SwapRight.Image = My.Resources.Resources.arrow_right
        Me.Btn_SwapRight.Location = New System.Drawing.Point(70, 17)
        Me.Btn_SwapRight.Name = "Btn_SwapRight"
        Me.Btn_SwapRight.Size = New System.Drawing.Size(28, 29)
        Me.Btn_SwapRight.TabIndex = 16
        Me.Btn_SwapRight.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Btn_SwapRight.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Btn_SwapRight.UseVisualStyleBackColor = True
        '
        'Btn_SwapDown
        '
        Me.Btn_SwapDown.Image = My.Resources.Resources.arrow_down
        Me.Btn_SwapDown.Location = New System.Drawing.Point(70, 55)
        Me.Btn_SwapDown.Name = "Btn_SwapDown"
        Me.Btn_SwapDown.Size = New System.Drawing.Size(28, 29)
        Me.Btn_SwapDown.TabIndex = 21
        Me.Btn_SwapDown.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Btn_SwapDown.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Btn_SwapDown.UseVisualStyleBackColor = True
        '
        'Btn_SwapFullDOwn
        '
        Me.Btn_SwapFullDOwn.Image = My.Resources.Resources.FullDown
        Me.Btn_SwapFullDOwn.Location = New System.Drawing.Point(103, 55)
        Me.Btn_SwapFullDOwn.Name = "Btn_SwapFullDOwn"
        Me.Btn_SwapFullDOwn.Size = New System.Drawing.Size(28, 29)
        Me.Btn_SwapFullDOwn.TabIndex = 22
        Me.Btn_SwapFullDOwn.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Btn_SwapFullDOwn.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Btn_SwapFullDOwn.UseVisualStyleBackColor = True
        '
        'Btn_SwapUp
        '
        Me.Btn_SwapUp.Image = My.Resources.Resources.arrow_top
        Me.Btn_SwapUp.Location = New System.Drawing.Point(37, 55)
        Me.Btn_SwapUp.Name = "Btn_SwapUp"
        Me.Btn_SwapUp.Size = New System.Drawing.Size(28, 29)
        Me.Btn_SwapUp.TabIndex = 20
        Me.Btn_SwapUp.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Btn_SwapUp.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Btn_SwapUp.UseVisualStyleBackColor = True
        '
        'Btn_SwapFullLeft
        '
        Me.Btn_SwapFullLeft.Image = My.Resources.Resources.previous
        Me.Btn_SwapFullLeft.Location = New System.Drawing.Point(4, 17)
        Me.Btn_SwapFullLeft.Name = "Btn_SwapFullLeft"
        Me.Btn_SwapFullLeft.Size = New System.Drawing.Size(28, 29)
        Me.Btn_SwapFullLeft.TabIndex = 19
        Me.Btn_SwapFullLeft.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Btn_SwapFullLeft.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Btn_SwapFullLeft.UseVisualStyleBackColor = True
        '
        'Btn_SwapLeft
        '
        Me.Btn_SwapLeft.Image = My.Resources.Resources.arrow_left
        Me.Btn_SwapLeft.Location = New System.Drawing.Point(37, 17)
        Me.Btn_SwapLeft.Name = "Btn_SwapLeft"
        Me.Btn_SwapLeft.Size = New System.Drawing.Size(28, 29)
        Me.Btn_SwapLeft.TabIndex = 17
        Me.Btn_SwapLeft.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Btn_SwapLeft.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Btn_SwapLeft.UseVisualStyleBackColor = True
        '
        'Btn_SwapFullRight
        '
        Me.Btn_SwapFullRight.Image = My.Resources.Resources._next
        Me.Btn_SwapFullRight.Location = New System.Drawing.Point(103, 17)
        Me.Btn_SwapFullRight.Name = "Btn_SwapFullRight"
        Me.Btn_SwapFullRight.Size = New System.Drawing.Size(28, 29)
        Me.Btn_SwapFullRight.TabIndex = 18
        Me.Btn_SwapFullRight.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Btn_SwapFullRight.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Btn_SwapFullRight.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Btn_PushFullUp)
        Me.GroupBox4.Controls.Add(Me.Btn_PushRight)
        Me.GroupBox4.Controls.Add(Me.Btn_PushDown)
        Me.GroupBox4.Controls.Add(Me.Btn_PushFullDown)
        Me.GroupBox4.Controls.Add(Me.Btn_PushUp)
        Me.GroupBox4.Controls.Add(Me.Btn_PushFullLeft)
        Me.GroupBox4.Controls.Add(Me.Btn_PushLeft)
        Me.GroupBox4.Controls.Add(Me.Btn_PushFullRight)
        Me.GroupBox4.Location = New System.Drawing.Point(7, 174)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(137, 92)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Push"
        '
        'Btn_PushFullUp
        '
        Me.Btn_PushFullUp.Image = My.Resources.Resources.FullUp
        Me.Btn_PushFullUp.Location = New System.Drawing.Point(2, 53)
        Me.Btn_PushFullUp.Name = "Btn_PushFullUp"
        Me.Btn_PushFullUp.Size = New System.Drawing.Size(28, 29)
        Me.Btn_PushFullUp.TabIndex = 15
        Me.Btn_PushFullUp.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Btn_PushFullUp.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Btn_PushFullUp.UseVisualStyleBackColor = True
        '
        'Btn_PushRight
        '
        Me.Btn_PushRight.Image = My.Resources.Resources.arrow_right
        Me.Btn_PushRight.Location = New System.Drawing.Point(69, 17)
        Me.Btn_PushRight.Name = "Btn_PushRight"
        Me.Btn_PushRight.Size = New System.Drawing.Size(28, 29)
        Me.Btn_PushRight.TabIndex = 8
        Me.Btn_PushRight.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Btn_PushRight.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Btn_PushRight.UseVisualStyleBackColor = True
        '
        'Btn_PushDown
        '
        Me.Btn_PushDown.Image = My.Resources.Resources.arrow_down
        Me.Btn_PushDown.Location = New System.Drawing.Point(68, 53)
        Me.Btn_PushDown.Name = "Btn_PushDown"
        Me.Btn_PushDown.Size = New System.Drawing.Size(28, 29)
        Me.Btn_PushDown.TabIndex = 13
        Me.Btn_PushDown.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Btn_PushDown.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Btn_PushDown.UseVisualStyleBackColor = True
        '
        'Btn_PushFullDown
        '
        Me.Btn_PushFullDown.Image = My.Resources.Resources.FullDown
        Me.Btn_PushFullDown.Location = New System.Drawing.Point(101, 53)
        Me.Btn_PushFullDown.Name = "Btn_PushFullDown"
        Me.Btn_PushFullDown.Size = New System.Drawing.Size(28, 29)
        Me.Btn_PushFullDown.TabIndex = 14
        Me.Btn_PushFullDown.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Btn_PushFullDown.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Btn_PushFullDown.UseVisualStyleBackColor = True
        '
        'Btn_PushUp
        '
        Me.Btn_PushUp.Image = My.Resources.Resources.arrow_top
        Me.Btn_PushUp.Location = New System.Drawing.Point(35, 53)
        Me.Btn_PushUp.Name = "Btn_PushUp"
        Me.Btn_PushUp.Size = New System.Drawing.Size(28, 29)
        Me.Btn_PushUp.TabIndex = 12
        Me.Btn_PushUp.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Btn_PushUp.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Btn_PushUp.UseVisualStyleBackColor = True
        '
        'Btn_PushFullLeft
        '
        Me.Btn_PushFullLeft.Image = My.Resources.Resources.previous
        Me.Btn_PushFullLeft.Location = New System.Drawing.Point(3, 17)
        Me.Btn_PushFullLeft.Name = "Btn_PushFullLeft"
        Me.Btn_PushFullLeft.Size = New System.Drawing.Size(28, 29)
        Me.Btn_PushFullLeft.TabIndex = 11
        Me.Btn_PushFullLeft.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Btn_PushFullLeft.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Btn_PushFullLeft.UseVisualStyleBackColor = True
        '
        'Btn_PushLeft
        '
        Me.Btn_PushLeft.Image = My.Resources.Resources.arrow_left
        Me.Btn_PushLeft.Location = New System.Drawing.Point(36, 17)
        Me.Btn_PushLeft.Name = "Btn_PushLeft"
        Me.Btn_PushLeft.Size = New System.Drawing.Size(28, 29)
        Me.Btn_PushLeft.TabIndex = 9
        Me.Btn_PushLeft.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Btn_PushLeft.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Btn_PushLeft.UseVisualStyleBackColor = True
        '
        'Btn_PushFullRight
        '
        Me.Btn_PushFullRight.Image = My.Resources.Resources._next
        Me.Btn_PushFullRight.Location = New System.Drawing.Point(102, 17)
        Me.Btn_PushFullRight.Name = "Btn_PushFullRight"
        Me.Btn_PushFullRight.Size = New System.Drawing.Size(28, 29)
        Me.Btn_PushFullRight.TabIndex = 10
        Me.Btn_PushFullRight.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Btn_PushFullRight.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Btn_PushFullRight.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Btn_ReduceUp)
        Me.GroupBox3.Controls.Add(Me.Btn_ReduceLeft)
        Me.GroupBox3.Controls.Add(Me.Btn_ReduceRight)
        Me.GroupBox3.Controls.Add(Me.Btn_ReduceDown)
        Me.GroupBox3.Location = New System.Drawing.Point(7, 112)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(137, 56)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Reduce"
        '
        'Btn_ReduceUp
        '
        Me.Btn_ReduceUp.Image = My.Resources.Resources.arrow_top
        Me.Btn_ReduceUp.Location = New System.Drawing.Point(69, 19)
        Me.Btn_ReduceUp.Name = "Btn_ReduceUp"
        Me.Btn_ReduceUp.Size = New System.Drawing.Size(28, 29)
        Me.Btn_ReduceUp.TabIndex = 0
        Me.Btn_ReduceUp.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Btn_ReduceUp.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Btn_ReduceUp.UseVisualStyleBackColor = True
        '
        'Btn_ReduceLeft
        '
        Me.Btn_ReduceLeft.Image = My.Resources.Resources.arrow_left
        Me.Btn_ReduceLeft.Location = New System.Drawing.Point(3, 19)
        Me.Btn_ReduceLeft.Name = "Btn_ReduceLeft"
        Me.Btn_ReduceLeft.Size = New System.Drawing.Size(28, 29)
        Me.Btn_ReduceLeft.TabIndex = 3
        Me.Btn_ReduceLeft.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Btn_ReduceLeft.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Btn_ReduceLeft.UseVisualStyleBackColor = True
        '
        'Btn_ReduceRight
        '
        Me.Btn_ReduceRight.Image = My.Resources.Resources.arrow_right
        Me.Btn_ReduceRight.Location = New System.Drawing.Point(36, 19)
        Me.Btn_ReduceRight.Name = "Btn_ReduceRight"
        Me.Btn_ReduceRight.Size = New System.Drawing.Size(28, 29)
        Me.Btn_ReduceRight.TabIndex = 1
        Me.Btn_ReduceRight.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Btn_ReduceRight.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Btn_ReduceRight.UseVisualStyleBackColor = True
        '
        'Btn_ReduceDown
        '
        Me.Btn_ReduceDown.Image = My.Resources.Resources.arrow_down
        Me.Btn_ReduceDown.Location = New System.Drawing.Point(102, 19)
        Me.Btn_ReduceDown.Name = "Btn_ReduceDown"
        Me.Btn_ReduceDown.Size = New System.Drawing.Size(28, 29)
        Me.Btn_ReduceDown.TabIndex = 2
        Me.Btn_ReduceDown.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Btn_ReduceDown.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.Btn_ReduceDown.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Btn_Apply)
        Me.GroupBox6.Controls.Add(Me.TextColumns)
        Me.GroupBox6.Controls.Add(Me.TextRows)
        Me.GroupBox6.Controls.Add(Me.TextColumn)
        Me.GroupBox6.Controls.Add(Me.TextRow)
        Me.GroupBox6.Controls.Add(Me.Label4)
        Me.GroupBox6.Controls.Add(Me.Label3)
        Me.GroupBox6.Controls.Add(Me.Label2)
        Me.GroupBox6.Controls.Add(Me.Label1)
        Me.GroupBox6.Location = New System.Drawing.Point(170, 56)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(134, 213)
        Me.GroupBox6.TabIndex = 2
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Apply Range"
        '
        'Btn_Apply
        '
        Me.Btn_Apply.Location = New System.Drawing.Point(50, 153)
        Me.Btn_Apply.Name = "Btn_Apply"
        Me.Btn_Apply.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Apply.TabIndex = 8
        Me.Btn_Apply.Text = "Apply"
        Me.Btn_Apply.UseVisualStyleBackColor = True
        '
        'TextColumns
        '
        Me.TextColumns.Location = New System.Drawing.Point(64, 113)
        Me.TextColumns.Name = "TextColumns"
        Me.TextColumns.Size = New System.Drawing.Size(61, 20)
        Me.TextColumns.TabIndex = 7
        '
        'TextRows
        '
        Me.TextRows.Location = New System.Drawing.Point(64, 83)
        Me.TextRows.Name = "TextRows"
        Me.TextRows.Size = New System.Drawing.Size(61, 20)
        Me.TextRows.TabIndex = 6
        '
        'TextColumn
        '
        Me.TextColumn.Location = New System.Drawing.Point(64, 53)
        Me.TextColumn.Name = "TextColumn"
        Me.TextColumn.Size = New System.Drawing.Size(61, 20)
        Me.TextColumn.TabIndex = 5
        '
        'TextRow
        '
        Me.TextRow.Location = New System.Drawing.Point(64, 23)
        Me.TextRow.Name = "TextRow"
        Me.TextRow.Size = New System.Drawing.Size(61, 20)
        Me.TextRow.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 116)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Columns :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 86)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Rows :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Column :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Row :"
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(177, 282)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(58, 23)
        Me.Btn_Help.TabIndex = 3
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(241, 282)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(58, 23)
        Me.Btn_Cancel.TabIndex = 4
        Me.Btn_Cancel.Text = "Close"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(177, 311)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 23)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'FrmSelectionNavigator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(313, 391)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSelectionNavigator"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Selection Navigator"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_SelectionRight As System.Windows.Forms.Button
    Friend WithEvents Btn_SelectionLeft As System.Windows.Forms.Button
    Friend WithEvents Btn_SelectionFullRight As System.Windows.Forms.Button
    Friend WithEvents Btn_SelectionFullLeft As System.Windows.Forms.Button
    Friend WithEvents Btn_SelectionFullUP As System.Windows.Forms.Button
    Friend WithEvents Btn_SelectionDown As System.Windows.Forms.Button
    Friend WithEvents Btn_SelectionFullDown As System.Windows.Forms.Button
    Friend WithEvents Btn_SelectionUp As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_ReduceUp As System.Windows.Forms.Button
    Friend WithEvents Btn_ReduceLeft As System.Windows.Forms.Button
    Friend WithEvents Btn_ReduceRight As System.Windows.Forms.Button
    Friend WithEvents Btn_ReduceDown As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_PushFullUp As System.Windows.Forms.Button
    Friend WithEvents Btn_PushRight As System.Windows.Forms.Button
    Friend WithEvents Btn_PushDown As System.Windows.Forms.Button
    Friend WithEvents Btn_PushFullDown As System.Windows.Forms.Button
    Friend WithEvents Btn_PushUp As System.Windows.Forms.Button
    Friend WithEvents Btn_PushFullLeft As System.Windows.Forms.Button
    Friend WithEvents Btn_PushLeft As System.Windows.Forms.Button
    Friend WithEvents Btn_PushFullRight As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_SwapFullUp As System.Windows.Forms.Button
    Friend WithEvents Btn_SwapRight As System.Windows.Forms.Button
    Friend WithEvents Btn_SwapDown As System.Windows.Forms.Button
    Friend WithEvents Btn_SwapFullDOwn As System.Windows.Forms.Button
    Friend WithEvents Btn_SwapUp As System.Windows.Forms.Button
    Friend WithEvents Btn_SwapFullLeft As System.Windows.Forms.Button
    Friend WithEvents Btn_SwapLeft As System.Windows.Forms.Button
    Friend WithEvents Btn_SwapFullRight As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextColumns As System.Windows.Forms.TextBox
    Friend WithEvents TextRows As System.Windows.Forms.TextBox
    Friend WithEvents TextColumn As System.Windows.Forms.TextBox
    Friend WithEvents TextRow As System.Windows.Forms.TextBox
    Friend WithEvents Btn_Apply As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
