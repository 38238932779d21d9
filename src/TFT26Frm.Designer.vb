<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TFT26Frm
	Inherits System.Windows.Forms.Form

	'Form 重写 Dispose，以清理组件列表。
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

	'Windows 窗体设计器所必需的
	Private components As System.ComponentModel.IContainer

	'注意: 以下过程是 Windows 窗体设计器所必需的
	'可以使用 Windows 窗体设计器修改它。  
	'不要使用代码编辑器修改它。
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TFT26Frm))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPageIndex = New System.Windows.Forms.NumericUpDown()
        Me.chkEnabled0 = New System.Windows.Forms.CheckBox()
        Me.chkEnabled1 = New System.Windows.Forms.CheckBox()
        Me.chkEnabled2 = New System.Windows.Forms.CheckBox()
        Me.chkSplit0 = New System.Windows.Forms.CheckBox()
        Me.chkSplit1 = New System.Windows.Forms.CheckBox()
        Me.chkSplit2 = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.ofdDevice = New System.Windows.Forms.OpenFileDialog()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.cmdNew = New System.Windows.Forms.ToolStripButton()
        Me.cmdOpen = New System.Windows.Forms.ToolStripButton()
        Me.cmdSave = New System.Windows.Forms.ToolStripButton()
        Me.cmdSaveAs = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdDownload = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdExit = New System.Windows.Forms.ToolStripButton()
        Me.cmdHelp = New System.Windows.Forms.ToolStripButton()
        Me.PicIcoCap22 = New System.Windows.Forms.PictureBox()
        Me.PicIcoCap21 = New System.Windows.Forms.PictureBox()
        Me.PicIcoCap20 = New System.Windows.Forms.PictureBox()
        Me.PicIcoCap12 = New System.Windows.Forms.PictureBox()
        Me.PicIcoCap11 = New System.Windows.Forms.PictureBox()
        Me.PicIcoCap10 = New System.Windows.Forms.PictureBox()
        Me.PicIco22 = New System.Windows.Forms.PictureBox()
        Me.PicIco21 = New System.Windows.Forms.PictureBox()
        Me.PicIco20 = New System.Windows.Forms.PictureBox()
        Me.PicIco12 = New System.Windows.Forms.PictureBox()
        Me.PicIco11 = New System.Windows.Forms.PictureBox()
        Me.PicIco10 = New System.Windows.Forms.PictureBox()
        Me.picSplit2 = New System.Windows.Forms.PictureBox()
        Me.picSplit1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.picSplit0 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PicIcoNote22 = New System.Windows.Forms.PictureBox()
        Me.PicIcoNote21 = New System.Windows.Forms.PictureBox()
        Me.PicIcoNote20 = New System.Windows.Forms.PictureBox()
        Me.PicIcoNote12 = New System.Windows.Forms.PictureBox()
        Me.PicIcoNote11 = New System.Windows.Forms.PictureBox()
        Me.PicIcoNote10 = New System.Windows.Forms.PictureBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.PB = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblFile = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sfdDevice = New System.Windows.Forms.SaveFileDialog()
        Me.TimerOver = New System.Windows.Forms.Timer(Me.components)
        Me.TimerRead = New System.Windows.Forms.Timer(Me.components)
        Me.picTmp = New System.Windows.Forms.PictureBox()
        Me.PicCapTmp = New System.Windows.Forms.PictureBox()
        Me.txtRecv = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.picOld = New System.Windows.Forms.PictureBox()
        Me.picOldNote = New System.Windows.Forms.PictureBox()
        CType(Me.txtPageIndex, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicIcoCap22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicIcoCap21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicIcoCap20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicIcoCap12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicIcoCap11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicIcoCap10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicIco22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicIco21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicIco20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicIco12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicIco11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicIco10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSplit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSplit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSplit0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicIcoNote22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicIcoNote21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicIcoNote20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicIcoNote12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicIcoNote11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicIcoNote10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.picTmp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicCapTmp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOld, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOldNote, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(176, 83)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 19)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Page No."
        '
        'txtPageIndex
        '
        Me.txtPageIndex.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPageIndex.Location = New System.Drawing.Point(279, 80)
        Me.txtPageIndex.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtPageIndex.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtPageIndex.Name = "txtPageIndex"
        Me.txtPageIndex.Size = New System.Drawing.Size(48, 29)
        Me.txtPageIndex.TabIndex = 6
        Me.txtPageIndex.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtPageIndex.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkEnabled0
        '
        Me.chkEnabled0.AutoSize = True
        Me.chkEnabled0.Location = New System.Drawing.Point(63, 169)
        Me.chkEnabled0.Name = "chkEnabled0"
        Me.chkEnabled0.Size = New System.Drawing.Size(66, 16)
        Me.chkEnabled0.TabIndex = 7
        Me.chkEnabled0.Text = "Enabled"
        Me.chkEnabled0.UseVisualStyleBackColor = True
        '
        'chkEnabled1
        '
        Me.chkEnabled1.AutoSize = True
        Me.chkEnabled1.Location = New System.Drawing.Point(63, 250)
        Me.chkEnabled1.Name = "chkEnabled1"
        Me.chkEnabled1.Size = New System.Drawing.Size(66, 16)
        Me.chkEnabled1.TabIndex = 8
        Me.chkEnabled1.Text = "Enabled"
        Me.chkEnabled1.UseVisualStyleBackColor = True
        '
        'chkEnabled2
        '
        Me.chkEnabled2.AutoSize = True
        Me.chkEnabled2.Location = New System.Drawing.Point(63, 329)
        Me.chkEnabled2.Name = "chkEnabled2"
        Me.chkEnabled2.Size = New System.Drawing.Size(66, 16)
        Me.chkEnabled2.TabIndex = 9
        Me.chkEnabled2.Text = "Enabled"
        Me.chkEnabled2.UseVisualStyleBackColor = True
        '
        'chkSplit0
        '
        Me.chkSplit0.AutoSize = True
        Me.chkSplit0.Location = New System.Drawing.Point(415, 169)
        Me.chkSplit0.Name = "chkSplit0"
        Me.chkSplit0.Size = New System.Drawing.Size(54, 16)
        Me.chkSplit0.TabIndex = 11
        Me.chkSplit0.Text = "Split"
        Me.chkSplit0.UseVisualStyleBackColor = True
        '
        'chkSplit1
        '
        Me.chkSplit1.AutoSize = True
        Me.chkSplit1.Location = New System.Drawing.Point(415, 250)
        Me.chkSplit1.Name = "chkSplit1"
        Me.chkSplit1.Size = New System.Drawing.Size(54, 16)
        Me.chkSplit1.TabIndex = 12
        Me.chkSplit1.Text = "Split"
        Me.chkSplit1.UseVisualStyleBackColor = True
        '
        'chkSplit2
        '
        Me.chkSplit2.AutoSize = True
        Me.chkSplit2.Location = New System.Drawing.Point(415, 328)
        Me.chkSplit2.Name = "chkSplit2"
        Me.chkSplit2.Size = New System.Drawing.Size(54, 16)
        Me.chkSplit2.TabIndex = 13
        Me.chkSplit2.Text = "Split"
        Me.chkSplit2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(362, 84)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(130, 41)
        Me.Button1.TabIndex = 34
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(23, 61)
        Me.TextBox1.MaxLength = 50
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(119, 41)
        Me.TextBox1.TabIndex = 35
        Me.TextBox1.Visible = False
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(33, 108)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(69, 21)
        Me.TextBox2.TabIndex = 36
        Me.TextBox2.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(368, 50)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(59, 30)
        Me.Button2.TabIndex = 37
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(433, 50)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(59, 30)
        Me.Button4.TabIndex = 38
        Me.Button4.Text = "Button4"
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Visible = False
        '
        'ofdDevice
        '
        Me.ofdDevice.FileName = "OpenFileDialog1"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdNew, Me.cmdOpen, Me.cmdSave, Me.cmdSaveAs, Me.ToolStripSeparator2, Me.cmdDownload, Me.toolStripSeparator4, Me.cmdExit, Me.cmdHelp})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip1.Size = New System.Drawing.Size(540, 35)
        Me.ToolStrip1.TabIndex = 39
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'cmdNew
        '
        Me.cmdNew.Image = CType(resources.GetObject("cmdNew.Image"), System.Drawing.Image)
        Me.cmdNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(27, 32)
        Me.cmdNew.Text = "New"
        Me.cmdNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'cmdOpen
        '
        Me.cmdOpen.Image = CType(resources.GetObject("cmdOpen.Image"), System.Drawing.Image)
        Me.cmdOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdOpen.Name = "cmdOpen"
        Me.cmdOpen.Size = New System.Drawing.Size(33, 32)
        Me.cmdOpen.Text = "Open"
        Me.cmdOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'cmdSave
        '
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(33, 32)
        Me.cmdSave.Text = "Save"
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'cmdSaveAs
        '
        Me.cmdSaveAs.Image = My.Resources.Resources.DISK12
        Me.cmdSaveAs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSaveAs.Name = "cmdSaveAs"
        Me.cmdSaveAs.Size = New System.Drawing.Size(51, 32)
        Me.cmdSaveAs.Text = "Save as"
        Me.cmdSaveAs.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 35)
        '
        'cmdDownload
        '
        Me.cmdDownload.Image = My.Resources.Resources.ARW02DN
        Me.cmdDownload.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDownload.Name = "cmdDownload"
        Me.cmdDownload.Size = New System.Drawing.Size(57, 32)
        Me.cmdDownload.Text = "Download"
        Me.cmdDownload.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolStripSeparator4
        '
        Me.toolStripSeparator4.Name = "toolStripSeparator4"
        Me.toolStripSeparator4.Size = New System.Drawing.Size(6, 35)
        '
        'cmdExit
        '
        Me.cmdExit.Image = My.Resources.Resources.Shut_Down
        Me.cmdExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(33, 32)
        Me.cmdExit.Text = "Exit"
        Me.cmdExit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'cmdHelp
        '
        Me.cmdHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdHelp.Image = CType(resources.GetObject("cmdHelp.Image"), System.Drawing.Image)
        Me.cmdHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(23, 32)
        Me.cmdHelp.Text = "帮助(&L)"
        Me.cmdHelp.Visible = False
        '
        'PicIcoCap22
        '
        Me.PicIcoCap22.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.PicIcoCap22.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicIcoCap22.Image = My.Resources.Resources.background
        Me.PicIcoCap22.Location = New System.Drawing.Point(277, 335)
        Me.PicIcoCap22.Name = "PicIcoCap22"
        Me.PicIcoCap22.Size = New System.Drawing.Size(104, 38)
        Me.PicIcoCap22.TabIndex = 33
        Me.PicIcoCap22.TabStop = False
        '
        'PicIcoCap21
        '
        Me.PicIcoCap21.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.PicIcoCap21.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicIcoCap21.Image = My.Resources.Resources.background
        Me.PicIcoCap21.Location = New System.Drawing.Point(277, 255)
        Me.PicIcoCap21.Name = "PicIcoCap21"
        Me.PicIcoCap21.Size = New System.Drawing.Size(104, 38)
        Me.PicIcoCap21.TabIndex = 32
        Me.PicIcoCap21.TabStop = False
        '
        'PicIcoCap20
        '
        Me.PicIcoCap20.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.PicIcoCap20.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicIcoCap20.Image = My.Resources.Resources.background
        Me.PicIcoCap20.Location = New System.Drawing.Point(277, 174)
        Me.PicIcoCap20.Name = "PicIcoCap20"
        Me.PicIcoCap20.Size = New System.Drawing.Size(104, 38)
        Me.PicIcoCap20.TabIndex = 31
        Me.PicIcoCap20.TabStop = False
        '
        'PicIcoCap12
        '
        Me.PicIcoCap12.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.PicIcoCap12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicIcoCap12.Image = My.Resources.Resources.background
        Me.PicIcoCap12.Location = New System.Drawing.Point(157, 335)
        Me.PicIcoCap12.Name = "PicIcoCap12"
        Me.PicIcoCap12.Size = New System.Drawing.Size(104, 38)
        Me.PicIcoCap12.TabIndex = 30
        Me.PicIcoCap12.TabStop = False
        '
        'PicIcoCap11
        '
        Me.PicIcoCap11.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.PicIcoCap11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicIcoCap11.Image = My.Resources.Resources.background
        Me.PicIcoCap11.Location = New System.Drawing.Point(156, 255)
        Me.PicIcoCap11.Name = "PicIcoCap11"
        Me.PicIcoCap11.Size = New System.Drawing.Size(104, 38)
        Me.PicIcoCap11.TabIndex = 29
        Me.PicIcoCap11.TabStop = False
        '
        'PicIcoCap10
        '
        Me.PicIcoCap10.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.PicIcoCap10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicIcoCap10.Image = My.Resources.Resources.background
        Me.PicIcoCap10.Location = New System.Drawing.Point(156, 173)
        Me.PicIcoCap10.Name = "PicIcoCap10"
        Me.PicIcoCap10.Size = New System.Drawing.Size(104, 38)
        Me.PicIcoCap10.TabIndex = 28
        Me.PicIcoCap10.TabStop = False
        '
        'PicIco22
        '
        Me.PicIco22.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicIco22.Image = CType(resources.GetObject("PicIco22.Image"), System.Drawing.Image)
        Me.PicIco22.Location = New System.Drawing.Point(335, 299)
        Me.PicIco22.Name = "PicIco22"
        Me.PicIco22.Size = New System.Drawing.Size(48, 34)
        Me.PicIco22.TabIndex = 27
        Me.PicIco22.TabStop = False
        '
        'PicIco21
        '
        Me.PicIco21.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicIco21.Image = CType(resources.GetObject("PicIco21.Image"), System.Drawing.Image)
        Me.PicIco21.Location = New System.Drawing.Point(336, 218)
        Me.PicIco21.Name = "PicIco21"
        Me.PicIco21.Size = New System.Drawing.Size(48, 34)
        Me.PicIco21.TabIndex = 26
        Me.PicIco21.TabStop = False
        '
        'PicIco20
        '
        Me.PicIco20.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicIco20.Image = CType(resources.GetObject("PicIco20.Image"), System.Drawing.Image)
        Me.PicIco20.Location = New System.Drawing.Point(336, 138)
        Me.PicIco20.Name = "PicIco20"
        Me.PicIco20.Size = New System.Drawing.Size(48, 34)
        Me.PicIco20.TabIndex = 25
        Me.PicIco20.TabStop = False
        '
        'PicIco12
        '
        Me.PicIco12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicIco12.Image = CType(resources.GetObject("PicIco12.Image"), System.Drawing.Image)
        Me.PicIco12.Location = New System.Drawing.Point(214, 299)
        Me.PicIco12.Name = "PicIco12"
        Me.PicIco12.Size = New System.Drawing.Size(48, 34)
        Me.PicIco12.TabIndex = 24
        Me.PicIco12.TabStop = False
        '
        'PicIco11
        '
        Me.PicIco11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicIco11.Image = CType(resources.GetObject("PicIco11.Image"), System.Drawing.Image)
        Me.PicIco11.Location = New System.Drawing.Point(212, 218)
        Me.PicIco11.Name = "PicIco11"
        Me.PicIco11.Size = New System.Drawing.Size(48, 34)
        Me.PicIco11.TabIndex = 23
        Me.PicIco11.TabStop = False
        '
        'PicIco10
        '
        Me.PicIco10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicIco10.Image = CType(resources.GetObject("PicIco10.Image"), System.Drawing.Image)
        Me.PicIco10.Location = New System.Drawing.Point(212, 138)
        Me.PicIco10.Name = "PicIco10"
        Me.PicIco10.Size = New System.Drawing.Size(48, 34)
        Me.PicIco10.TabIndex = 22
        Me.PicIco10.TabStop = False
        '
        'picSplit2
        '
        Me.picSplit2.BackColor = System.Drawing.Color.Black
        Me.picSplit2.Location = New System.Drawing.Point(267, 296)
        Me.picSplit2.Name = "picSplit2"
        Me.picSplit2.Size = New System.Drawing.Size(4, 80)
        Me.picSplit2.TabIndex = 19
        Me.picSplit2.TabStop = False
        '
        'picSplit1
        '
        Me.picSplit1.BackColor = System.Drawing.Color.Black
        Me.picSplit1.Location = New System.Drawing.Point(267, 215)
        Me.picSplit1.Name = "picSplit1"
        Me.picSplit1.Size = New System.Drawing.Size(4, 80)
        Me.picSplit1.TabIndex = 18
        Me.picSplit1.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Black
        Me.PictureBox3.Location = New System.Drawing.Point(150, 294)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(240, 4)
        Me.PictureBox3.TabIndex = 21
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Black
        Me.PictureBox2.Location = New System.Drawing.Point(150, 212)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(240, 4)
        Me.PictureBox2.TabIndex = 20
        Me.PictureBox2.TabStop = False
        '
        'picSplit0
        '
        Me.picSplit0.BackColor = System.Drawing.Color.Black
        Me.picSplit0.Location = New System.Drawing.Point(267, 136)
        Me.picSplit0.Name = "picSplit0"
        Me.picSplit0.Size = New System.Drawing.Size(4, 80)
        Me.picSplit0.TabIndex = 17
        Me.picSplit0.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.PictureBox1.Location = New System.Drawing.Point(150, 136)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(240, 240)
        Me.PictureBox1.TabIndex = 15
        Me.PictureBox1.TabStop = False
        '
        'PicIcoNote22
        '
        Me.PicIcoNote22.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicIcoNote22.Image = CType(resources.GetObject("PicIcoNote22.Image"), System.Drawing.Image)
        Me.PicIcoNote22.Location = New System.Drawing.Point(625, 261)
        Me.PicIcoNote22.Name = "PicIcoNote22"
        Me.PicIcoNote22.Size = New System.Drawing.Size(48, 34)
        Me.PicIcoNote22.TabIndex = 45
        Me.PicIcoNote22.TabStop = False
        '
        'PicIcoNote21
        '
        Me.PicIcoNote21.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicIcoNote21.Image = CType(resources.GetObject("PicIcoNote21.Image"), System.Drawing.Image)
        Me.PicIcoNote21.Location = New System.Drawing.Point(626, 180)
        Me.PicIcoNote21.Name = "PicIcoNote21"
        Me.PicIcoNote21.Size = New System.Drawing.Size(48, 34)
        Me.PicIcoNote21.TabIndex = 44
        Me.PicIcoNote21.TabStop = False
        '
        'PicIcoNote20
        '
        Me.PicIcoNote20.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicIcoNote20.Image = CType(resources.GetObject("PicIcoNote20.Image"), System.Drawing.Image)
        Me.PicIcoNote20.Location = New System.Drawing.Point(626, 100)
        Me.PicIcoNote20.Name = "PicIcoNote20"
        Me.PicIcoNote20.Size = New System.Drawing.Size(48, 34)
        Me.PicIcoNote20.TabIndex = 43
        Me.PicIcoNote20.TabStop = False
        '
        'PicIcoNote12
        '
        Me.PicIcoNote12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicIcoNote12.Image = CType(resources.GetObject("PicIcoNote12.Image"), System.Drawing.Image)
        Me.PicIcoNote12.Location = New System.Drawing.Point(567, 261)
        Me.PicIcoNote12.Name = "PicIcoNote12"
        Me.PicIcoNote12.Size = New System.Drawing.Size(48, 34)
        Me.PicIcoNote12.TabIndex = 42
        Me.PicIcoNote12.TabStop = False
        '
        'PicIcoNote11
        '
        Me.PicIcoNote11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicIcoNote11.Image = CType(resources.GetObject("PicIcoNote11.Image"), System.Drawing.Image)
        Me.PicIcoNote11.Location = New System.Drawing.Point(565, 180)
        Me.PicIcoNote11.Name = "PicIcoNote11"
        Me.PicIcoNote11.Size = New System.Drawing.Size(48, 34)
        Me.PicIcoNote11.TabIndex = 41
        Me.PicIcoNote11.TabStop = False
        '
        'PicIcoNote10
        '
        Me.PicIcoNote10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicIcoNote10.Image = CType(resources.GetObject("PicIcoNote10.Image"), System.Drawing.Image)
        Me.PicIcoNote10.Location = New System.Drawing.Point(565, 100)
        Me.PicIcoNote10.Name = "PicIcoNote10"
        Me.PicIcoNote10.Size = New System.Drawing.Size(48, 34)
        Me.PicIcoNote10.TabIndex = 40
        Me.PicIcoNote10.TabStop = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PB, Me.ToolStripStatusLabel1, Me.lblFile})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 408)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(540, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 46
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'PB
        '
        Me.PB.Name = "PB"
        Me.PB.Size = New System.Drawing.Size(300, 16)
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(35, 17)
        Me.ToolStripStatusLabel1.Text = "File:"
        '
        'lblFile
        '
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(65, 17)
        Me.lblFile.Text = "(New file)"
        '
        'TimerOver
        '
        Me.TimerOver.Interval = 2000
        '
        'TimerRead
        '
        Me.TimerRead.Interval = 3
        '
        'picTmp
        '
        Me.picTmp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picTmp.Image = CType(resources.GetObject("picTmp.Image"), System.Drawing.Image)
        Me.picTmp.Location = New System.Drawing.Point(646, 329)
        Me.picTmp.Name = "picTmp"
        Me.picTmp.Size = New System.Drawing.Size(48, 34)
        Me.picTmp.TabIndex = 47
        Me.picTmp.TabStop = False
        '
        'PicCapTmp
        '
        Me.PicCapTmp.BackColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.PicCapTmp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicCapTmp.Image = My.Resources.Resources.background
        Me.PicCapTmp.Location = New System.Drawing.Point(611, 369)
        Me.PicCapTmp.Name = "PicCapTmp"
        Me.PicCapTmp.Size = New System.Drawing.Size(104, 38)
        Me.PicCapTmp.TabIndex = 48
        Me.PicCapTmp.TabStop = False
        '
        'txtRecv
        '
        Me.txtRecv.Location = New System.Drawing.Point(695, 61)
        Me.txtRecv.Multiline = True
        Me.txtRecv.Name = "txtRecv"
        Me.txtRecv.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRecv.Size = New System.Drawing.Size(550, 106)
        Me.txtRecv.TabIndex = 49
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(686, 222)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(59, 30)
        Me.Button3.TabIndex = 50
        Me.Button3.Text = "Clear"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'picOld
        '
        Me.picOld.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picOld.Image = CType(resources.GetObject("picOld.Image"), System.Drawing.Image)
        Me.picOld.Location = New System.Drawing.Point(713, 280)
        Me.picOld.Name = "picOld"
        Me.picOld.Size = New System.Drawing.Size(48, 34)
        Me.picOld.TabIndex = 51
        Me.picOld.TabStop = False
        '
        'picOldNote
        '
        Me.picOldNote.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picOldNote.Image = CType(resources.GetObject("picOldNote.Image"), System.Drawing.Image)
        Me.picOldNote.Location = New System.Drawing.Point(713, 329)
        Me.picOldNote.Name = "picOldNote"
        Me.picOldNote.Size = New System.Drawing.Size(48, 34)
        Me.picOldNote.TabIndex = 52
        Me.picOldNote.TabStop = False
        '
        'TFT26Frm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        ' The boxes hold the panel's pixels (captions 104x38, pictures 48x34), so the form is not
        ' scaled to a font whose size differs from the one it was laid out with.
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(540, 430)
        Me.Controls.Add(Me.picOldNote)
        Me.Controls.Add(Me.picOld)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.txtRecv)
        Me.Controls.Add(Me.PicCapTmp)
        Me.Controls.Add(Me.picTmp)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.PicIcoNote22)
        Me.Controls.Add(Me.PicIcoNote21)
        Me.Controls.Add(Me.PicIcoNote20)
        Me.Controls.Add(Me.PicIcoNote12)
        Me.Controls.Add(Me.PicIcoNote11)
        Me.Controls.Add(Me.PicIcoNote10)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.PicIcoCap22)
        Me.Controls.Add(Me.PicIcoCap21)
        Me.Controls.Add(Me.PicIcoCap20)
        Me.Controls.Add(Me.PicIcoCap12)
        Me.Controls.Add(Me.PicIcoCap11)
        Me.Controls.Add(Me.PicIcoCap10)
        Me.Controls.Add(Me.PicIco22)
        Me.Controls.Add(Me.PicIco21)
        Me.Controls.Add(Me.PicIco20)
        Me.Controls.Add(Me.PicIco12)
        Me.Controls.Add(Me.PicIco11)
        Me.Controls.Add(Me.PicIco10)
        Me.Controls.Add(Me.picSplit2)
        Me.Controls.Add(Me.picSplit1)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.picSplit0)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.chkSplit2)
        Me.Controls.Add(Me.chkSplit1)
        Me.Controls.Add(Me.chkSplit0)
        Me.Controls.Add(Me.chkEnabled2)
        Me.Controls.Add(Me.chkEnabled1)
        Me.Controls.Add(Me.chkEnabled0)
        Me.Controls.Add(Me.txtPageIndex)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "TFT26Frm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TFT26 page setting"
        CType(Me.txtPageIndex, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicIcoCap22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicIcoCap21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicIcoCap20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicIcoCap12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicIcoCap11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicIcoCap10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicIco22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicIco21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicIco20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicIco12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicIco11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicIco10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSplit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSplit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSplit0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicIcoNote22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicIcoNote21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicIcoNote20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicIcoNote12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicIcoNote11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicIcoNote10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.picTmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicCapTmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOld, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOldNote, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents txtPageIndex As System.Windows.Forms.NumericUpDown
	Friend WithEvents chkEnabled0 As System.Windows.Forms.CheckBox
	Friend WithEvents chkEnabled1 As System.Windows.Forms.CheckBox
	Friend WithEvents chkEnabled2 As System.Windows.Forms.CheckBox
	Friend WithEvents chkSplit0 As System.Windows.Forms.CheckBox
	Friend WithEvents chkSplit1 As System.Windows.Forms.CheckBox
	Friend WithEvents chkSplit2 As System.Windows.Forms.CheckBox
	Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
	Friend WithEvents picSplit0 As System.Windows.Forms.PictureBox
	Friend WithEvents picSplit1 As System.Windows.Forms.PictureBox
	Friend WithEvents picSplit2 As System.Windows.Forms.PictureBox
	Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
	Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
	Friend WithEvents PicIco10 As System.Windows.Forms.PictureBox
	Friend WithEvents PicIco11 As System.Windows.Forms.PictureBox
	Friend WithEvents PicIco12 As System.Windows.Forms.PictureBox
	Friend WithEvents PicIco22 As System.Windows.Forms.PictureBox
	Friend WithEvents PicIco21 As System.Windows.Forms.PictureBox
	Friend WithEvents PicIco20 As System.Windows.Forms.PictureBox
	Friend WithEvents PicIcoCap10 As System.Windows.Forms.PictureBox
	Friend WithEvents PicIcoCap11 As System.Windows.Forms.PictureBox
	Friend WithEvents PicIcoCap12 As System.Windows.Forms.PictureBox
	Friend WithEvents PicIcoCap20 As System.Windows.Forms.PictureBox
	Friend WithEvents PicIcoCap21 As System.Windows.Forms.PictureBox
	Friend WithEvents PicIcoCap22 As System.Windows.Forms.PictureBox
	Friend WithEvents Button1 As System.Windows.Forms.Button
	Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
	Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
	Friend WithEvents Button2 As System.Windows.Forms.Button
	Friend WithEvents Button4 As System.Windows.Forms.Button
	Friend WithEvents ofdDevice As System.Windows.Forms.OpenFileDialog
	Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
	Friend WithEvents cmdSaveAs As System.Windows.Forms.ToolStripButton
	Friend WithEvents cmdDownload As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents cmdExit As System.Windows.Forms.ToolStripButton
	Friend WithEvents cmdNew As System.Windows.Forms.ToolStripButton
	Friend WithEvents cmdOpen As System.Windows.Forms.ToolStripButton
	Friend WithEvents cmdSave As System.Windows.Forms.ToolStripButton
	Friend WithEvents toolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents cmdHelp As System.Windows.Forms.ToolStripButton
	Friend WithEvents PicIcoNote22 As System.Windows.Forms.PictureBox
	Friend WithEvents PicIcoNote21 As System.Windows.Forms.PictureBox
	Friend WithEvents PicIcoNote20 As System.Windows.Forms.PictureBox
	Friend WithEvents PicIcoNote12 As System.Windows.Forms.PictureBox
	Friend WithEvents PicIcoNote11 As System.Windows.Forms.PictureBox
	Friend WithEvents PicIcoNote10 As System.Windows.Forms.PictureBox
	Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
	Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents lblFile As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents PB As System.Windows.Forms.ToolStripProgressBar
	Friend WithEvents sfdDevice As System.Windows.Forms.SaveFileDialog
	Friend WithEvents TimerOver As System.Windows.Forms.Timer
	Friend WithEvents TimerRead As System.Windows.Forms.Timer
	Friend WithEvents picTmp As System.Windows.Forms.PictureBox
	Friend WithEvents PicCapTmp As System.Windows.Forms.PictureBox
	Friend WithEvents txtRecv As System.Windows.Forms.TextBox
	Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents picOld As System.Windows.Forms.PictureBox
    Friend WithEvents picOldNote As System.Windows.Forms.PictureBox

End Class
