Partial Public Class masterFrm

    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(masterFrm))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.QuitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SceneEditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AssignAddressToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InterfaceResetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.stl1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSPB1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.stl2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslReceive = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblAssignCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tbOpen = New System.Windows.Forms.ToolStripButton()
        Me.tbSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbConnect = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbtnSenceEdit = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnAssignAddress = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbQuit = New System.Windows.Forms.ToolStripButton()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpControl = New System.Windows.Forms.TabPage()
        Me.pl1 = New System.Windows.Forms.Panel()
        Me.groSceneControl = New System.Windows.Forms.GroupBox()
        Me.cboGroupScene = New System.Windows.Forms.ComboBox()
        Me.cboUnicastAddrScene = New System.Windows.Forms.ComboBox()
        Me.radBroadcastScene = New System.Windows.Forms.RadioButton()
        Me.rdbMultcastScene = New System.Windows.Forms.RadioButton()
        Me.rdbUnicastScene = New System.Windows.Forms.RadioButton()
        Me.btnSceneTest0 = New System.Windows.Forms.Button()
        Me.btnSceneTest1 = New System.Windows.Forms.Button()
        Me.btnSceneTest2 = New System.Windows.Forms.Button()
        Me.btnSceneTest15 = New System.Windows.Forms.Button()
        Me.btnSceneTest3 = New System.Windows.Forms.Button()
        Me.btnSceneTest4 = New System.Windows.Forms.Button()
        Me.btnSceneTest5 = New System.Windows.Forms.Button()
        Me.btnSceneTest14 = New System.Windows.Forms.Button()
        Me.btnSceneTest6 = New System.Windows.Forms.Button()
        Me.btnSceneTest7 = New System.Windows.Forms.Button()
        Me.btnSceneTest8 = New System.Windows.Forms.Button()
        Me.btnSceneTest13 = New System.Windows.Forms.Button()
        Me.btnSceneTest9 = New System.Windows.Forms.Button()
        Me.btnSceneTest10 = New System.Windows.Forms.Button()
        Me.btnSceneTest11 = New System.Windows.Forms.Button()
        Me.btnSceneTest12 = New System.Windows.Forms.Button()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.btnAllAddr = New System.Windows.Forms.Button()
        Me.groStatus = New System.Windows.Forms.GroupBox()
        Me.lblStatus6 = New System.Windows.Forms.Label()
        Me.lblStatus7 = New System.Windows.Forms.Label()
        Me.lblStatus2 = New System.Windows.Forms.Label()
        Me.lblStatus1 = New System.Windows.Forms.Label()
        Me.lblStatus0 = New System.Windows.Forms.Label()
        Me.lblStatus3 = New System.Windows.Forms.Label()
        Me.lblStatus5 = New System.Windows.Forms.Label()
        Me.lblStatus4 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.btnRefreshStatus = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblBrightness = New System.Windows.Forms.Label()
        Me.btnBrightnessReduce = New System.Windows.Forms.Button()
        Me.btnBrightnessAdd = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbBrightness = New System.Windows.Forms.TrackBar()
        Me.btnTwinkle = New System.Windows.Forms.Button()
        Me.btnCtrlOff = New System.Windows.Forms.Button()
        Me.btnCtrlStepDn = New System.Windows.Forms.Button()
        Me.btnCtrlStepUp = New System.Windows.Forms.Button()
        Me.btnCtrlDown = New System.Windows.Forms.Button()
        Me.btnCtrlUp = New System.Windows.Forms.Button()
        Me.cboGrpNo = New System.Windows.Forms.ComboBox()
        Me.cboUniAddr = New System.Windows.Forms.ComboBox()
        Me.rdbBroadcast = New System.Windows.Forms.RadioButton()
        Me.rdbMultcast = New System.Windows.Forms.RadioButton()
        Me.rdbUnicast = New System.Windows.Forms.RadioButton()
        Me.btnCtrlMin = New System.Windows.Forms.Button()
        Me.btnCtrlMax = New System.Windows.Forms.Button()
        Me.tpParameterSettings = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.txtMinPhyscDimValue = New System.Windows.Forms.TextBox()
        Me.btnUpdateDeviceAddr = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.txtDeviceShortAddr = New System.Windows.Forms.TextBox()
        Me.txtMaxDimValue = New System.Windows.Forms.TextBox()
        Me.btnDelDeviceAddr = New System.Windows.Forms.Button()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.traMaxDimValue = New System.Windows.Forms.TrackBar()
        Me.txtMinDimValue = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.traMinDimValue = New System.Windows.Forms.TrackBar()
        Me.txtFailedDimValue = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.traFailedDimValue = New System.Windows.Forms.TrackBar()
        Me.txtPowerOnDimValue = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TraPowerOnDimValue = New System.Windows.Forms.TrackBar()
        Me.btnUpdatePara = New System.Windows.Forms.Button()
        Me.btnReadPara = New System.Windows.Forms.Button()
        Me.txtEdition = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtCurDimValue = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtFadeRate = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFadeTime = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.traFadeTime = New System.Windows.Forms.TrackBar()
        Me.traFadeRate = New System.Windows.Forms.TrackBar()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.tpGroupSetting = New System.Windows.Forms.TabPage()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.btnRefreshGroup = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.dgGroup = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.panGroup = New System.Windows.Forms.Panel()
        Me.ckbGroup15 = New System.Windows.Forms.CheckBox()
        Me.ckbGroup14 = New System.Windows.Forms.CheckBox()
        Me.ckbGroup13 = New System.Windows.Forms.CheckBox()
        Me.ckbGroup12 = New System.Windows.Forms.CheckBox()
        Me.ckbGroup11 = New System.Windows.Forms.CheckBox()
        Me.ckbGroup10 = New System.Windows.Forms.CheckBox()
        Me.ckbGroup9 = New System.Windows.Forms.CheckBox()
        Me.ckbGroup8 = New System.Windows.Forms.CheckBox()
        Me.ckbGroup7 = New System.Windows.Forms.CheckBox()
        Me.ckbGroup6 = New System.Windows.Forms.CheckBox()
        Me.ckbGroup5 = New System.Windows.Forms.CheckBox()
        Me.ckbGroup4 = New System.Windows.Forms.CheckBox()
        Me.ckbGroup3 = New System.Windows.Forms.CheckBox()
        Me.ckbGroup2 = New System.Windows.Forms.CheckBox()
        Me.ckbGroup1 = New System.Windows.Forms.CheckBox()
        Me.ckbGroup0 = New System.Windows.Forms.CheckBox()
        Me.btnDownloadGroup = New System.Windows.Forms.Button()
        Me.btnReadGroup = New System.Windows.Forms.Button()
        Me.tpScene0 = New System.Windows.Forms.TabPage()
        Me.PanScene = New System.Windows.Forms.Panel()
        Me.chkSelAllScene = New System.Windows.Forms.CheckBox()
        Me.btnSceneUpdate = New System.Windows.Forms.Button()
        Me.txtScene15 = New System.Windows.Forms.TextBox()
        Me.btnSceneRead = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtScene14 = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtScene13 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtScene12 = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtScene11 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtScene10 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtScene9 = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtScene8 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtScene7 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtScene6 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtScene5 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtScene4 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtScene3 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtScene2 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtScene1 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtScene0 = New System.Windows.Forms.TextBox()
        Me.traScene15 = New System.Windows.Forms.TrackBar()
        Me.traScene14 = New System.Windows.Forms.TrackBar()
        Me.traScene13 = New System.Windows.Forms.TrackBar()
        Me.traScene12 = New System.Windows.Forms.TrackBar()
        Me.traScene11 = New System.Windows.Forms.TrackBar()
        Me.traScene10 = New System.Windows.Forms.TrackBar()
        Me.traScene9 = New System.Windows.Forms.TrackBar()
        Me.traScene8 = New System.Windows.Forms.TrackBar()
        Me.traScene7 = New System.Windows.Forms.TrackBar()
        Me.traScene6 = New System.Windows.Forms.TrackBar()
        Me.traScene5 = New System.Windows.Forms.TrackBar()
        Me.traScene4 = New System.Windows.Forms.TrackBar()
        Me.traScene3 = New System.Windows.Forms.TrackBar()
        Me.traScene2 = New System.Windows.Forms.TrackBar()
        Me.traScene1 = New System.Windows.Forms.TrackBar()
        Me.traScene0 = New System.Windows.Forms.TrackBar()
        Me.chkScene15 = New System.Windows.Forms.CheckBox()
        Me.chkScene14 = New System.Windows.Forms.CheckBox()
        Me.chkScene13 = New System.Windows.Forms.CheckBox()
        Me.chkScene12 = New System.Windows.Forms.CheckBox()
        Me.chkScene11 = New System.Windows.Forms.CheckBox()
        Me.chkScene10 = New System.Windows.Forms.CheckBox()
        Me.chkScene9 = New System.Windows.Forms.CheckBox()
        Me.chkScene8 = New System.Windows.Forms.CheckBox()
        Me.chkScene7 = New System.Windows.Forms.CheckBox()
        Me.chkScene6 = New System.Windows.Forms.CheckBox()
        Me.chkScene5 = New System.Windows.Forms.CheckBox()
        Me.chkScene4 = New System.Windows.Forms.CheckBox()
        Me.chkScene3 = New System.Windows.Forms.CheckBox()
        Me.chkScene2 = New System.Windows.Forms.CheckBox()
        Me.chkScene1 = New System.Windows.Forms.CheckBox()
        Me.chkScene0 = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tpAutoControl = New System.Windows.Forms.TabPage()
        Me.dgCommand = New System.Windows.Forms.DataGridView()
        Me.id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmd_index = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.addr_in = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmd_in = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.ChkCycle = New System.Windows.Forms.CheckBox()
        Me.btnRun = New System.Windows.Forms.Button()
        Me.btnClearCMD = New System.Windows.Forms.Button()
        Me.btnDelCMD = New System.Windows.Forms.Button()
        Me.btnEditCMD = New System.Windows.Forms.Button()
        Me.btnAddCMD = New System.Windows.Forms.Button()
        Me.tpMonitor = New System.Windows.Forms.TabPage()
        Me.dgMonitor = New System.Windows.Forms.DataGridView()
        Me.index_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Addr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblBufCount = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.btnGetCount = New System.Windows.Forms.Button()
        Me.btnTest = New System.Windows.Forms.Button()
        Me.lblRepeatCount = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.btnClipboard = New System.Windows.Forms.Button()
        Me.btnClear2 = New System.Windows.Forms.Button()
        Me.btnBegin = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TimerRead = New System.Windows.Forms.Timer(Me.components)
        Me.TimerOver = New System.Windows.Forms.Timer(Me.components)
        Me.dgDevice = New System.Windows.Forms.DataGridView()
        Me.addr_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.status_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.name_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.type_ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnSrc = New System.Windows.Forms.Button()
        Me.TimContent = New System.Windows.Forms.Timer(Me.components)
        Me.TimOverDaLi = New System.Windows.Forms.Timer(Me.components)
        Me.TimTwinkle = New System.Windows.Forms.Timer(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.sfdDevice = New System.Windows.Forms.SaveFileDialog()
        Me.ofdDevice = New System.Windows.Forms.OpenFileDialog()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.TimerShowMonitor = New System.Windows.Forms.Timer(Me.components)
        Me.TimerReadCash = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpControl.SuspendLayout()
        Me.pl1.SuspendLayout()
        Me.groSceneControl.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.groStatus.SuspendLayout()
        CType(Me.tbBrightness, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpParameterSettings.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.traMaxDimValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.traMinDimValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.traFailedDimValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TraPowerOnDimValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.traFadeTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.traFadeRate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpGroupSetting.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.dgGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panGroup.SuspendLayout()
        Me.tpScene0.SuspendLayout()
        Me.PanScene.SuspendLayout()
        CType(Me.traScene15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.traScene14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.traScene13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.traScene12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.traScene11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.traScene10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.traScene9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.traScene8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.traScene7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.traScene6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.traScene5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.traScene4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.traScene3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.traScene2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.traScene1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.traScene0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpAutoControl.SuspendLayout()
        CType(Me.dgCommand, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.tpMonitor.SuspendLayout()
        CType(Me.dgMonitor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.dgDevice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.SettingToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.MenuStrip1.Size = New System.Drawing.Size(1031, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem, Me.ToolStripMenuItem1, Me.QuitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Image = My.Resources.打开
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.OpenToolStripMenuItem.Text = "&Open..."
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Image = My.Resources.保存
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.SaveToolStripMenuItem.Text = "&Save"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(109, 6)
        '
        'QuitToolStripMenuItem
        '
        Me.QuitToolStripMenuItem.Image = CType(resources.GetObject("QuitToolStripMenuItem.Image"), System.Drawing.Image)
        Me.QuitToolStripMenuItem.Name = "QuitToolStripMenuItem"
        Me.QuitToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.QuitToolStripMenuItem.Text = "E&xit"
        '
        'SettingToolStripMenuItem
        '
        Me.SettingToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SettingsToolStripMenuItem, Me.SceneEditToolStripMenuItem, Me.AssignAddressToolStripMenuItem, Me.InterfaceResetToolStripMenuItem})
        Me.SettingToolStripMenuItem.Name = "SettingToolStripMenuItem"
        Me.SettingToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.SettingToolStripMenuItem.Text = "&Settings"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.Image = CType(resources.GetObject("SettingsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.SettingsToolStripMenuItem.Text = "Settings"
        Me.SettingsToolStripMenuItem.Visible = False
        '
        'SceneEditToolStripMenuItem
        '
        Me.SceneEditToolStripMenuItem.Image = My.Resources.__TemplateIcon
        Me.SceneEditToolStripMenuItem.Name = "SceneEditToolStripMenuItem"
        Me.SceneEditToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.SceneEditToolStripMenuItem.Text = "Scene Edit"
        Me.SceneEditToolStripMenuItem.Visible = False
        '
        'AssignAddressToolStripMenuItem
        '
        Me.AssignAddressToolStripMenuItem.Image = My.Resources.automgr2
        Me.AssignAddressToolStripMenuItem.Name = "AssignAddressToolStripMenuItem"
        Me.AssignAddressToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.AssignAddressToolStripMenuItem.Text = "Assign Address"
        '
        'InterfaceResetToolStripMenuItem
        '
        Me.InterfaceResetToolStripMenuItem.Name = "InterfaceResetToolStripMenuItem"
        Me.InterfaceResetToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.InterfaceResetToolStripMenuItem.Text = "Interface Reset"
        Me.InterfaceResetToolStripMenuItem.Visible = False
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem, Me.UpdateToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Image = My.Resources.MSGBOX02
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.AboutToolStripMenuItem.Text = "&About"
        '
        'UpdateToolStripMenuItem
        '
        Me.UpdateToolStripMenuItem.Image = My.Resources.ARW02UP
        Me.UpdateToolStripMenuItem.Name = "UpdateToolStripMenuItem"
        Me.UpdateToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.UpdateToolStripMenuItem.Text = "upgrade..."
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stl1, Me.TSPB1, Me.stl2, Me.tsslReceive, Me.lblAssignCount})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 617)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1031, 22)
        Me.StatusStrip1.TabIndex = 3
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'stl1
        '
        Me.stl1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.stl1.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.stl1.Name = "stl1"
        Me.stl1.Size = New System.Drawing.Size(39, 17)
        Me.stl1.Text = "Break"
        '
        'TSPB1
        '
        Me.TSPB1.Name = "TSPB1"
        Me.TSPB1.Size = New System.Drawing.Size(300, 16)
        Me.TSPB1.Visible = False
        '
        'stl2
        '
        Me.stl2.Name = "stl2"
        Me.stl2.Size = New System.Drawing.Size(11, 17)
        Me.stl2.Text = " "
        Me.stl2.Visible = False
        '
        'tsslReceive
        '
        Me.tsslReceive.Name = "tsslReceive"
        Me.tsslReceive.Size = New System.Drawing.Size(11, 17)
        Me.tsslReceive.Text = " "
        Me.tsslReceive.Visible = False
        '
        'lblAssignCount
        '
        Me.lblAssignCount.Name = "lblAssignCount"
        Me.lblAssignCount.Size = New System.Drawing.Size(11, 17)
        Me.lblAssignCount.Text = "0"
        Me.lblAssignCount.Visible = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.MenuBar
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbOpen, Me.tbSave, Me.ToolStripSeparator1, Me.tbConnect, Me.ToolStripSeparator3, Me.tsbtnSenceEdit, Me.tsbtnAssignAddress, Me.ToolStripSeparator2, Me.tbQuit})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(1031, 25)
        Me.ToolStrip1.TabIndex = 4
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tbOpen
        '
        Me.tbOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbOpen.Image = CType(resources.GetObject("tbOpen.Image"), System.Drawing.Image)
        Me.tbOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbOpen.Name = "tbOpen"
        Me.tbOpen.Size = New System.Drawing.Size(23, 22)
        Me.tbOpen.Text = "Open"
        '
        'tbSave
        '
        Me.tbSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSave.Image = CType(resources.GetObject("tbSave.Image"), System.Drawing.Image)
        Me.tbSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSave.Name = "tbSave"
        Me.tbSave.Size = New System.Drawing.Size(23, 22)
        Me.tbSave.Text = "Save"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tbConnect
        '
        Me.tbConnect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbConnect.Image = My.Resources.DRIVEDSC
        Me.tbConnect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbConnect.Name = "tbConnect"
        Me.tbConnect.Size = New System.Drawing.Size(23, 22)
        Me.tbConnect.Text = "Connect"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'tsbtnSenceEdit
        '
        Me.tsbtnSenceEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnSenceEdit.Image = My.Resources.__TemplateIcon
        Me.tsbtnSenceEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnSenceEdit.Name = "tsbtnSenceEdit"
        Me.tsbtnSenceEdit.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnSenceEdit.Text = "Scene Edit"
        Me.tsbtnSenceEdit.Visible = False
        '
        'tsbtnAssignAddress
        '
        Me.tsbtnAssignAddress.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnAssignAddress.Image = My.Resources.automgr2
        Me.tsbtnAssignAddress.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnAssignAddress.Name = "tsbtnAssignAddress"
        Me.tsbtnAssignAddress.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnAssignAddress.Text = "Assign Address"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tbQuit
        '
        Me.tbQuit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbQuit.Image = CType(resources.GetObject("tbQuit.Image"), System.Drawing.Image)
        Me.tbQuit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbQuit.Name = "tbQuit"
        Me.tbQuit.Size = New System.Drawing.Size(23, 22)
        Me.tbQuit.Text = "Exit"
        Me.tbQuit.ToolTipText = "Exit"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpControl)
        Me.TabControl1.Controls.Add(Me.tpParameterSettings)
        Me.TabControl1.Controls.Add(Me.tpGroupSetting)
        Me.TabControl1.Controls.Add(Me.tpScene0)
        Me.TabControl1.Controls.Add(Me.tpAutoControl)
        Me.TabControl1.Controls.Add(Me.tpMonitor)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.ImageList = Me.ImageList1
        Me.TabControl1.Location = New System.Drawing.Point(361, 49)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(670, 568)
        Me.TabControl1.TabIndex = 8
        '
        'tpControl
        '
        Me.tpControl.Controls.Add(Me.pl1)
        Me.tpControl.ImageIndex = 134
        Me.tpControl.Location = New System.Drawing.Point(4, 23)
        Me.tpControl.Name = "tpControl"
        Me.tpControl.Size = New System.Drawing.Size(662, 541)
        Me.tpControl.TabIndex = 3
        Me.tpControl.Text = "Control"
        Me.tpControl.UseVisualStyleBackColor = True
        '
        'pl1
        '
        Me.pl1.AutoScroll = True
        Me.pl1.BackColor = System.Drawing.SystemColors.Control
        Me.pl1.Controls.Add(Me.groSceneControl)
        Me.pl1.Controls.Add(Me.Panel7)
        Me.pl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pl1.Location = New System.Drawing.Point(0, 0)
        Me.pl1.Name = "pl1"
        Me.pl1.Size = New System.Drawing.Size(662, 541)
        Me.pl1.TabIndex = 22
        '
        'groSceneControl
        '
        Me.groSceneControl.Controls.Add(Me.cboGroupScene)
        Me.groSceneControl.Controls.Add(Me.cboUnicastAddrScene)
        Me.groSceneControl.Controls.Add(Me.radBroadcastScene)
        Me.groSceneControl.Controls.Add(Me.rdbMultcastScene)
        Me.groSceneControl.Controls.Add(Me.rdbUnicastScene)
        Me.groSceneControl.Controls.Add(Me.btnSceneTest0)
        Me.groSceneControl.Controls.Add(Me.btnSceneTest1)
        Me.groSceneControl.Controls.Add(Me.btnSceneTest2)
        Me.groSceneControl.Controls.Add(Me.btnSceneTest15)
        Me.groSceneControl.Controls.Add(Me.btnSceneTest3)
        Me.groSceneControl.Controls.Add(Me.btnSceneTest4)
        Me.groSceneControl.Controls.Add(Me.btnSceneTest5)
        Me.groSceneControl.Controls.Add(Me.btnSceneTest14)
        Me.groSceneControl.Controls.Add(Me.btnSceneTest6)
        Me.groSceneControl.Controls.Add(Me.btnSceneTest7)
        Me.groSceneControl.Controls.Add(Me.btnSceneTest8)
        Me.groSceneControl.Controls.Add(Me.btnSceneTest13)
        Me.groSceneControl.Controls.Add(Me.btnSceneTest9)
        Me.groSceneControl.Controls.Add(Me.btnSceneTest10)
        Me.groSceneControl.Controls.Add(Me.btnSceneTest11)
        Me.groSceneControl.Controls.Add(Me.btnSceneTest12)
        Me.groSceneControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.groSceneControl.Location = New System.Drawing.Point(0, 389)
        Me.groSceneControl.Name = "groSceneControl"
        Me.groSceneControl.Size = New System.Drawing.Size(662, 152)
        Me.groSceneControl.TabIndex = 109
        Me.groSceneControl.TabStop = False
        Me.groSceneControl.Text = "Scene Control"
        '
        'cboGroupScene
        '
        Me.cboGroupScene.Enabled = False
        Me.cboGroupScene.FormattingEnabled = True
        Me.cboGroupScene.Location = New System.Drawing.Point(401, 24)
        Me.cboGroupScene.Name = "cboGroupScene"
        Me.cboGroupScene.Size = New System.Drawing.Size(47, 20)
        Me.cboGroupScene.TabIndex = 110
        '
        'cboUnicastAddrScene
        '
        Me.cboUnicastAddrScene.Enabled = False
        Me.cboUnicastAddrScene.FormattingEnabled = True
        Me.cboUnicastAddrScene.Location = New System.Drawing.Point(193, 24)
        Me.cboUnicastAddrScene.Name = "cboUnicastAddrScene"
        Me.cboUnicastAddrScene.Size = New System.Drawing.Size(47, 20)
        Me.cboUnicastAddrScene.TabIndex = 109
        '
        'radBroadcastScene
        '
        Me.radBroadcastScene.AutoSize = True
        Me.radBroadcastScene.Location = New System.Drawing.Point(474, 27)
        Me.radBroadcastScene.Name = "radBroadcastScene"
        Me.radBroadcastScene.Size = New System.Drawing.Size(77, 16)
        Me.radBroadcastScene.TabIndex = 108
        Me.radBroadcastScene.Text = "Broadcast"
        Me.radBroadcastScene.UseVisualStyleBackColor = True
        '
        'rdbMultcastScene
        '
        Me.rdbMultcastScene.AutoSize = True
        Me.rdbMultcastScene.Location = New System.Drawing.Point(266, 27)
        Me.rdbMultcastScene.Name = "rdbMultcastScene"
        Me.rdbMultcastScene.Size = New System.Drawing.Size(137, 16)
        Me.rdbMultcastScene.TabIndex = 107
        Me.rdbMultcastScene.Text = "Multcast(Group No.)"
        Me.rdbMultcastScene.UseVisualStyleBackColor = True
        '
        'rdbUnicastScene
        '
        Me.rdbUnicastScene.AutoSize = True
        Me.rdbUnicastScene.Checked = True
        Me.rdbUnicastScene.Location = New System.Drawing.Point(93, 26)
        Me.rdbUnicastScene.Name = "rdbUnicastScene"
        Me.rdbUnicastScene.Size = New System.Drawing.Size(101, 16)
        Me.rdbUnicastScene.TabIndex = 106
        Me.rdbUnicastScene.TabStop = True
        Me.rdbUnicastScene.Text = "Unicast(Addr)"
        Me.rdbUnicastScene.UseVisualStyleBackColor = True
        '
        'btnSceneTest0
        '
        Me.btnSceneTest0.Location = New System.Drawing.Point(62, 62)
        Me.btnSceneTest0.Name = "btnSceneTest0"
        Me.btnSceneTest0.Size = New System.Drawing.Size(58, 26)
        Me.btnSceneTest0.TabIndex = 60
        Me.btnSceneTest0.Text = "Scene0"
        Me.btnSceneTest0.UseVisualStyleBackColor = True
        '
        'btnSceneTest1
        '
        Me.btnSceneTest1.Location = New System.Drawing.Point(127, 62)
        Me.btnSceneTest1.Name = "btnSceneTest1"
        Me.btnSceneTest1.Size = New System.Drawing.Size(58, 26)
        Me.btnSceneTest1.TabIndex = 63
        Me.btnSceneTest1.Text = "Scene1"
        Me.btnSceneTest1.UseVisualStyleBackColor = True
        '
        'btnSceneTest2
        '
        Me.btnSceneTest2.Location = New System.Drawing.Point(192, 62)
        Me.btnSceneTest2.Name = "btnSceneTest2"
        Me.btnSceneTest2.Size = New System.Drawing.Size(58, 26)
        Me.btnSceneTest2.TabIndex = 66
        Me.btnSceneTest2.Text = "Scene2"
        Me.btnSceneTest2.UseVisualStyleBackColor = True
        '
        'btnSceneTest15
        '
        Me.btnSceneTest15.Location = New System.Drawing.Point(517, 103)
        Me.btnSceneTest15.Name = "btnSceneTest15"
        Me.btnSceneTest15.Size = New System.Drawing.Size(58, 26)
        Me.btnSceneTest15.TabIndex = 105
        Me.btnSceneTest15.Text = "Scene15"
        Me.btnSceneTest15.UseVisualStyleBackColor = True
        '
        'btnSceneTest3
        '
        Me.btnSceneTest3.Location = New System.Drawing.Point(257, 62)
        Me.btnSceneTest3.Name = "btnSceneTest3"
        Me.btnSceneTest3.Size = New System.Drawing.Size(58, 26)
        Me.btnSceneTest3.TabIndex = 69
        Me.btnSceneTest3.Text = "Scene3"
        Me.btnSceneTest3.UseVisualStyleBackColor = True
        '
        'btnSceneTest4
        '
        Me.btnSceneTest4.Location = New System.Drawing.Point(322, 62)
        Me.btnSceneTest4.Name = "btnSceneTest4"
        Me.btnSceneTest4.Size = New System.Drawing.Size(58, 26)
        Me.btnSceneTest4.TabIndex = 72
        Me.btnSceneTest4.Text = "Scene4"
        Me.btnSceneTest4.UseVisualStyleBackColor = True
        '
        'btnSceneTest5
        '
        Me.btnSceneTest5.Location = New System.Drawing.Point(387, 62)
        Me.btnSceneTest5.Name = "btnSceneTest5"
        Me.btnSceneTest5.Size = New System.Drawing.Size(58, 26)
        Me.btnSceneTest5.TabIndex = 75
        Me.btnSceneTest5.Text = "Scene5"
        Me.btnSceneTest5.UseVisualStyleBackColor = True
        '
        'btnSceneTest14
        '
        Me.btnSceneTest14.Location = New System.Drawing.Point(452, 103)
        Me.btnSceneTest14.Name = "btnSceneTest14"
        Me.btnSceneTest14.Size = New System.Drawing.Size(58, 26)
        Me.btnSceneTest14.TabIndex = 102
        Me.btnSceneTest14.Text = "Scene14"
        Me.btnSceneTest14.UseVisualStyleBackColor = True
        '
        'btnSceneTest6
        '
        Me.btnSceneTest6.Location = New System.Drawing.Point(452, 62)
        Me.btnSceneTest6.Name = "btnSceneTest6"
        Me.btnSceneTest6.Size = New System.Drawing.Size(58, 26)
        Me.btnSceneTest6.TabIndex = 78
        Me.btnSceneTest6.Text = "Scene6"
        Me.btnSceneTest6.UseVisualStyleBackColor = True
        '
        'btnSceneTest7
        '
        Me.btnSceneTest7.Location = New System.Drawing.Point(517, 62)
        Me.btnSceneTest7.Name = "btnSceneTest7"
        Me.btnSceneTest7.Size = New System.Drawing.Size(58, 26)
        Me.btnSceneTest7.TabIndex = 81
        Me.btnSceneTest7.Text = "Scene7"
        Me.btnSceneTest7.UseVisualStyleBackColor = True
        '
        'btnSceneTest8
        '
        Me.btnSceneTest8.Location = New System.Drawing.Point(62, 103)
        Me.btnSceneTest8.Name = "btnSceneTest8"
        Me.btnSceneTest8.Size = New System.Drawing.Size(58, 26)
        Me.btnSceneTest8.TabIndex = 84
        Me.btnSceneTest8.Text = "Scene8"
        Me.btnSceneTest8.UseVisualStyleBackColor = True
        '
        'btnSceneTest13
        '
        Me.btnSceneTest13.Location = New System.Drawing.Point(387, 103)
        Me.btnSceneTest13.Name = "btnSceneTest13"
        Me.btnSceneTest13.Size = New System.Drawing.Size(58, 26)
        Me.btnSceneTest13.TabIndex = 99
        Me.btnSceneTest13.Text = "Scene13"
        Me.btnSceneTest13.UseVisualStyleBackColor = True
        '
        'btnSceneTest9
        '
        Me.btnSceneTest9.Location = New System.Drawing.Point(127, 103)
        Me.btnSceneTest9.Name = "btnSceneTest9"
        Me.btnSceneTest9.Size = New System.Drawing.Size(58, 26)
        Me.btnSceneTest9.TabIndex = 87
        Me.btnSceneTest9.Text = "Scene9"
        Me.btnSceneTest9.UseVisualStyleBackColor = True
        '
        'btnSceneTest10
        '
        Me.btnSceneTest10.Location = New System.Drawing.Point(192, 103)
        Me.btnSceneTest10.Name = "btnSceneTest10"
        Me.btnSceneTest10.Size = New System.Drawing.Size(58, 26)
        Me.btnSceneTest10.TabIndex = 90
        Me.btnSceneTest10.Text = "Scene10"
        Me.btnSceneTest10.UseVisualStyleBackColor = True
        '
        'btnSceneTest11
        '
        Me.btnSceneTest11.Location = New System.Drawing.Point(257, 103)
        Me.btnSceneTest11.Name = "btnSceneTest11"
        Me.btnSceneTest11.Size = New System.Drawing.Size(58, 26)
        Me.btnSceneTest11.TabIndex = 93
        Me.btnSceneTest11.Text = "Scene11"
        Me.btnSceneTest11.UseVisualStyleBackColor = True
        '
        'btnSceneTest12
        '
        Me.btnSceneTest12.Location = New System.Drawing.Point(322, 103)
        Me.btnSceneTest12.Name = "btnSceneTest12"
        Me.btnSceneTest12.Size = New System.Drawing.Size(58, 26)
        Me.btnSceneTest12.TabIndex = 96
        Me.btnSceneTest12.Text = "Scene12"
        Me.btnSceneTest12.UseVisualStyleBackColor = True
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.btnAllAddr)
        Me.Panel7.Controls.Add(Me.groStatus)
        Me.Panel7.Controls.Add(Me.btnReset)
        Me.Panel7.Controls.Add(Me.Label14)
        Me.Panel7.Controls.Add(Me.Label12)
        Me.Panel7.Controls.Add(Me.Label8)
        Me.Panel7.Controls.Add(Me.Label7)
        Me.Panel7.Controls.Add(Me.Label6)
        Me.Panel7.Controls.Add(Me.Label5)
        Me.Panel7.Controls.Add(Me.lblBrightness)
        Me.Panel7.Controls.Add(Me.btnBrightnessReduce)
        Me.Panel7.Controls.Add(Me.btnBrightnessAdd)
        Me.Panel7.Controls.Add(Me.Label1)
        Me.Panel7.Controls.Add(Me.tbBrightness)
        Me.Panel7.Controls.Add(Me.btnTwinkle)
        Me.Panel7.Controls.Add(Me.btnCtrlOff)
        Me.Panel7.Controls.Add(Me.btnCtrlStepDn)
        Me.Panel7.Controls.Add(Me.btnCtrlStepUp)
        Me.Panel7.Controls.Add(Me.btnCtrlDown)
        Me.Panel7.Controls.Add(Me.btnCtrlUp)
        Me.Panel7.Controls.Add(Me.cboGrpNo)
        Me.Panel7.Controls.Add(Me.cboUniAddr)
        Me.Panel7.Controls.Add(Me.rdbBroadcast)
        Me.Panel7.Controls.Add(Me.rdbMultcast)
        Me.Panel7.Controls.Add(Me.rdbUnicast)
        Me.Panel7.Controls.Add(Me.btnCtrlMin)
        Me.Panel7.Controls.Add(Me.btnCtrlMax)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(662, 389)
        Me.Panel7.TabIndex = 88
        '
        'btnAllAddr
        '
        Me.btnAllAddr.Location = New System.Drawing.Point(82, 296)
        Me.btnAllAddr.Name = "btnAllAddr"
        Me.btnAllAddr.Size = New System.Drawing.Size(94, 28)
        Me.btnAllAddr.TabIndex = 87
        Me.btnAllAddr.Text = "Del all addr"
        Me.btnAllAddr.UseVisualStyleBackColor = True
        '
        'groStatus
        '
        Me.groStatus.Controls.Add(Me.lblStatus6)
        Me.groStatus.Controls.Add(Me.lblStatus7)
        Me.groStatus.Controls.Add(Me.lblStatus2)
        Me.groStatus.Controls.Add(Me.lblStatus1)
        Me.groStatus.Controls.Add(Me.lblStatus0)
        Me.groStatus.Controls.Add(Me.lblStatus3)
        Me.groStatus.Controls.Add(Me.lblStatus5)
        Me.groStatus.Controls.Add(Me.lblStatus4)
        Me.groStatus.Controls.Add(Me.Label46)
        Me.groStatus.Controls.Add(Me.Label39)
        Me.groStatus.Controls.Add(Me.Label40)
        Me.groStatus.Controls.Add(Me.Label41)
        Me.groStatus.Controls.Add(Me.Label42)
        Me.groStatus.Controls.Add(Me.Label43)
        Me.groStatus.Controls.Add(Me.Label44)
        Me.groStatus.Controls.Add(Me.Label45)
        Me.groStatus.Controls.Add(Me.btnRefreshStatus)
        Me.groStatus.Location = New System.Drawing.Point(471, 63)
        Me.groStatus.Name = "groStatus"
        Me.groStatus.Size = New System.Drawing.Size(159, 289)
        Me.groStatus.TabIndex = 86
        Me.groStatus.TabStop = False
        Me.groStatus.Text = "Status"
        '
        'lblStatus6
        '
        Me.lblStatus6.AutoSize = True
        Me.lblStatus6.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblStatus6.Location = New System.Drawing.Point(112, 191)
        Me.lblStatus6.Name = "lblStatus6"
        Me.lblStatus6.Size = New System.Drawing.Size(19, 12)
        Me.lblStatus6.TabIndex = 94
        Me.lblStatus6.Text = "No"
        '
        'lblStatus7
        '
        Me.lblStatus7.AutoSize = True
        Me.lblStatus7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblStatus7.Location = New System.Drawing.Point(101, 218)
        Me.lblStatus7.Name = "lblStatus7"
        Me.lblStatus7.Size = New System.Drawing.Size(19, 12)
        Me.lblStatus7.TabIndex = 93
        Me.lblStatus7.Text = "No"
        '
        'lblStatus2
        '
        Me.lblStatus2.AutoSize = True
        Me.lblStatus2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblStatus2.Location = New System.Drawing.Point(74, 83)
        Me.lblStatus2.Name = "lblStatus2"
        Me.lblStatus2.Size = New System.Drawing.Size(26, 12)
        Me.lblStatus2.TabIndex = 92
        Me.lblStatus2.Text = "Yes"
        '
        'lblStatus1
        '
        Me.lblStatus1.AutoSize = True
        Me.lblStatus1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblStatus1.Location = New System.Drawing.Point(87, 56)
        Me.lblStatus1.Name = "lblStatus1"
        Me.lblStatus1.Size = New System.Drawing.Size(19, 12)
        Me.lblStatus1.TabIndex = 91
        Me.lblStatus1.Text = "No"
        '
        'lblStatus0
        '
        Me.lblStatus0.AutoSize = True
        Me.lblStatus0.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblStatus0.Location = New System.Drawing.Point(88, 29)
        Me.lblStatus0.Name = "lblStatus0"
        Me.lblStatus0.Size = New System.Drawing.Size(26, 12)
        Me.lblStatus0.TabIndex = 90
        Me.lblStatus0.Text = "Yes"
        '
        'lblStatus3
        '
        Me.lblStatus3.AutoSize = True
        Me.lblStatus3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblStatus3.Location = New System.Drawing.Point(90, 110)
        Me.lblStatus3.Name = "lblStatus3"
        Me.lblStatus3.Size = New System.Drawing.Size(19, 12)
        Me.lblStatus3.TabIndex = 89
        Me.lblStatus3.Text = "No"
        '
        'lblStatus5
        '
        Me.lblStatus5.AutoSize = True
        Me.lblStatus5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblStatus5.Location = New System.Drawing.Point(82, 164)
        Me.lblStatus5.Name = "lblStatus5"
        Me.lblStatus5.Size = New System.Drawing.Size(19, 12)
        Me.lblStatus5.TabIndex = 88
        Me.lblStatus5.Text = "No"
        '
        'lblStatus4
        '
        Me.lblStatus4.AutoSize = True
        Me.lblStatus4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblStatus4.Location = New System.Drawing.Point(89, 137)
        Me.lblStatus4.Name = "lblStatus4"
        Me.lblStatus4.Size = New System.Drawing.Size(26, 12)
        Me.lblStatus4.TabIndex = 87
        Me.lblStatus4.Text = "Yes"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(13, 191)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(101, 12)
        Me.Label46.TabIndex = 86
        Me.Label46.Text = "Lose short addr:"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(13, 218)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(89, 12)
        Me.Label39.TabIndex = 85
        Me.Label39.Text = "Power failure:"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(13, 83)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(59, 12)
        Me.Label40.TabIndex = 84
        Me.Label40.Text = "Lighting:"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(13, 56)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(71, 12)
        Me.Label41.TabIndex = 83
        Me.Label41.Text = "Lamp Fault:"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(13, 29)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(71, 12)
        Me.Label42.TabIndex = 82
        Me.Label42.Text = "Ballast OK:"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(13, 110)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(77, 12)
        Me.Label43.TabIndex = 81
        Me.Label43.Text = "Limit error:"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(13, 164)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(65, 12)
        Me.Label44.TabIndex = 80
        Me.Label44.Text = "Resetting:"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(13, 137)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(71, 12)
        Me.Label45.TabIndex = 79
        Me.Label45.Text = "Fade ready:"
        '
        'btnRefreshStatus
        '
        Me.btnRefreshStatus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefreshStatus.Location = New System.Drawing.Point(40, 248)
        Me.btnRefreshStatus.Name = "btnRefreshStatus"
        Me.btnRefreshStatus.Size = New System.Drawing.Size(81, 25)
        Me.btnRefreshStatus.TabIndex = 1
        Me.btnRefreshStatus.Text = "Refresh"
        Me.btnRefreshStatus.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(82, 259)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(94, 28)
        Me.btnReset.TabIndex = 43
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label14.Location = New System.Drawing.Point(368, 317)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(17, 12)
        Me.Label14.TabIndex = 56
        Me.Label14.Text = "0%"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label12.Location = New System.Drawing.Point(367, 212)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(23, 12)
        Me.Label12.TabIndex = 55
        Me.Label12.Text = "50%"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label8.Location = New System.Drawing.Point(367, 104)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.TabIndex = 54
        Me.Label8.Text = "100%"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label7.Location = New System.Drawing.Point(292, 212)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(23, 12)
        Me.Label7.TabIndex = 53
        Me.Label7.Text = "127"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label6.Location = New System.Drawing.Point(305, 318)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(11, 12)
        Me.Label6.TabIndex = 52
        Me.Label6.Text = "0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.Location = New System.Drawing.Point(292, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(23, 12)
        Me.Label5.TabIndex = 51
        Me.Label5.Text = "254"
        '
        'lblBrightness
        '
        Me.lblBrightness.AutoSize = True
        Me.lblBrightness.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblBrightness.Location = New System.Drawing.Point(373, 60)
        Me.lblBrightness.Name = "lblBrightness"
        Me.lblBrightness.Size = New System.Drawing.Size(21, 14)
        Me.lblBrightness.TabIndex = 50
        Me.lblBrightness.Text = "0%"
        '
        'btnBrightnessReduce
        '
        Me.btnBrightnessReduce.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnBrightnessReduce.Location = New System.Drawing.Point(321, 338)
        Me.btnBrightnessReduce.Name = "btnBrightnessReduce"
        Me.btnBrightnessReduce.Size = New System.Drawing.Size(39, 20)
        Me.btnBrightnessReduce.TabIndex = 49
        Me.btnBrightnessReduce.Text = "-"
        Me.btnBrightnessReduce.UseVisualStyleBackColor = True
        '
        'btnBrightnessAdd
        '
        Me.btnBrightnessAdd.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnBrightnessAdd.Location = New System.Drawing.Point(320, 78)
        Me.btnBrightnessAdd.Name = "btnBrightnessAdd"
        Me.btnBrightnessAdd.Size = New System.Drawing.Size(39, 20)
        Me.btnBrightnessAdd.TabIndex = 48
        Me.btnBrightnessAdd.Text = "+"
        Me.btnBrightnessAdd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnBrightnessAdd.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(291, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 14)
        Me.Label1.TabIndex = 47
        Me.Label1.Text = "Brightness:"
        '
        'tbBrightness
        '
        Me.tbBrightness.LargeChange = 2
        Me.tbBrightness.Location = New System.Drawing.Point(319, 97)
        Me.tbBrightness.Name = "tbBrightness"
        Me.tbBrightness.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbBrightness.Size = New System.Drawing.Size(45, 240)
        Me.tbBrightness.TabIndex = 46
        Me.tbBrightness.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'btnTwinkle
        '
        Me.btnTwinkle.Location = New System.Drawing.Point(82, 223)
        Me.btnTwinkle.Name = "btnTwinkle"
        Me.btnTwinkle.Size = New System.Drawing.Size(94, 28)
        Me.btnTwinkle.TabIndex = 44
        Me.btnTwinkle.Text = "Twinkle"
        Me.btnTwinkle.UseVisualStyleBackColor = True
        '
        'btnCtrlOff
        '
        Me.btnCtrlOff.Image = My.Resources.MISC14
        Me.btnCtrlOff.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCtrlOff.Location = New System.Drawing.Point(99, 132)
        Me.btnCtrlOff.Name = "btnCtrlOff"
        Me.btnCtrlOff.Size = New System.Drawing.Size(57, 36)
        Me.btnCtrlOff.TabIndex = 37
        Me.btnCtrlOff.Text = "OFF "
        Me.btnCtrlOff.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCtrlOff.UseVisualStyleBackColor = True
        '
        'btnCtrlStepDn
        '
        Me.btnCtrlStepDn.Image = My.Resources.ARW04DN
        Me.btnCtrlStepDn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCtrlStepDn.Location = New System.Drawing.Point(216, 338)
        Me.btnCtrlStepDn.Name = "btnCtrlStepDn"
        Me.btnCtrlStepDn.Size = New System.Drawing.Size(94, 28)
        Me.btnCtrlStepDn.TabIndex = 36
        Me.btnCtrlStepDn.Text = "StepDn"
        Me.btnCtrlStepDn.UseVisualStyleBackColor = True
        Me.btnCtrlStepDn.Visible = False
        '
        'btnCtrlStepUp
        '
        Me.btnCtrlStepUp.Image = My.Resources.ARW04UP
        Me.btnCtrlStepUp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCtrlStepUp.Location = New System.Drawing.Point(116, 338)
        Me.btnCtrlStepUp.Name = "btnCtrlStepUp"
        Me.btnCtrlStepUp.Size = New System.Drawing.Size(94, 28)
        Me.btnCtrlStepUp.TabIndex = 35
        Me.btnCtrlStepUp.Text = "StepUp"
        Me.btnCtrlStepUp.UseVisualStyleBackColor = True
        Me.btnCtrlStepUp.Visible = False
        '
        'btnCtrlDown
        '
        Me.btnCtrlDown.Image = My.Resources.ARW02DN
        Me.btnCtrlDown.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCtrlDown.Location = New System.Drawing.Point(99, 169)
        Me.btnCtrlDown.Name = "btnCtrlDown"
        Me.btnCtrlDown.Size = New System.Drawing.Size(57, 37)
        Me.btnCtrlDown.TabIndex = 34
        Me.btnCtrlDown.Text = "Down"
        Me.btnCtrlDown.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCtrlDown.UseVisualStyleBackColor = True
        '
        'btnCtrlUp
        '
        Me.btnCtrlUp.Image = My.Resources.ARW02UP
        Me.btnCtrlUp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCtrlUp.Location = New System.Drawing.Point(99, 95)
        Me.btnCtrlUp.Name = "btnCtrlUp"
        Me.btnCtrlUp.Size = New System.Drawing.Size(57, 36)
        Me.btnCtrlUp.TabIndex = 33
        Me.btnCtrlUp.Text = "Up "
        Me.btnCtrlUp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCtrlUp.UseVisualStyleBackColor = True
        '
        'cboGrpNo
        '
        Me.cboGrpNo.Enabled = False
        Me.cboGrpNo.FormattingEnabled = True
        Me.cboGrpNo.Location = New System.Drawing.Point(393, 20)
        Me.cboGrpNo.Name = "cboGrpNo"
        Me.cboGrpNo.Size = New System.Drawing.Size(47, 20)
        Me.cboGrpNo.TabIndex = 32
        '
        'cboUniAddr
        '
        Me.cboUniAddr.Enabled = False
        Me.cboUniAddr.FormattingEnabled = True
        Me.cboUniAddr.Location = New System.Drawing.Point(177, 20)
        Me.cboUniAddr.Name = "cboUniAddr"
        Me.cboUniAddr.Size = New System.Drawing.Size(47, 20)
        Me.cboUniAddr.TabIndex = 31
        '
        'rdbBroadcast
        '
        Me.rdbBroadcast.AutoSize = True
        Me.rdbBroadcast.Location = New System.Drawing.Point(477, 23)
        Me.rdbBroadcast.Name = "rdbBroadcast"
        Me.rdbBroadcast.Size = New System.Drawing.Size(77, 16)
        Me.rdbBroadcast.TabIndex = 30
        Me.rdbBroadcast.Text = "Broadcast"
        Me.rdbBroadcast.UseVisualStyleBackColor = True
        '
        'rdbMultcast
        '
        Me.rdbMultcast.AutoSize = True
        Me.rdbMultcast.Location = New System.Drawing.Point(257, 23)
        Me.rdbMultcast.Name = "rdbMultcast"
        Me.rdbMultcast.Size = New System.Drawing.Size(137, 16)
        Me.rdbMultcast.TabIndex = 29
        Me.rdbMultcast.Text = "Multcast(Group No.)"
        Me.rdbMultcast.UseVisualStyleBackColor = True
        '
        'rdbUnicast
        '
        Me.rdbUnicast.AutoSize = True
        Me.rdbUnicast.Checked = True
        Me.rdbUnicast.Location = New System.Drawing.Point(77, 23)
        Me.rdbUnicast.Name = "rdbUnicast"
        Me.rdbUnicast.Size = New System.Drawing.Size(101, 16)
        Me.rdbUnicast.TabIndex = 28
        Me.rdbUnicast.TabStop = True
        Me.rdbUnicast.Text = "Unicast(Addr)"
        Me.rdbUnicast.UseVisualStyleBackColor = True
        '
        'btnCtrlMin
        '
        Me.btnCtrlMin.Image = My.Resources.MISC13
        Me.btnCtrlMin.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCtrlMin.Location = New System.Drawing.Point(48, 132)
        Me.btnCtrlMin.Name = "btnCtrlMin"
        Me.btnCtrlMin.Size = New System.Drawing.Size(49, 36)
        Me.btnCtrlMin.TabIndex = 27
        Me.btnCtrlMin.Text = "Min"
        Me.btnCtrlMin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCtrlMin.UseVisualStyleBackColor = True
        '
        'btnCtrlMax
        '
        Me.btnCtrlMax.Image = My.Resources.MISC15
        Me.btnCtrlMax.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCtrlMax.Location = New System.Drawing.Point(158, 132)
        Me.btnCtrlMax.Name = "btnCtrlMax"
        Me.btnCtrlMax.Size = New System.Drawing.Size(52, 36)
        Me.btnCtrlMax.TabIndex = 26
        Me.btnCtrlMax.Text = "Max"
        Me.btnCtrlMax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCtrlMax.UseVisualStyleBackColor = True
        '
        'tpParameterSettings
        '
        Me.tpParameterSettings.Controls.Add(Me.Panel2)
        Me.tpParameterSettings.ImageIndex = 139
        Me.tpParameterSettings.Location = New System.Drawing.Point(4, 23)
        Me.tpParameterSettings.Name = "tpParameterSettings"
        Me.tpParameterSettings.Size = New System.Drawing.Size(662, 541)
        Me.tpParameterSettings.TabIndex = 4
        Me.tpParameterSettings.Text = "Parameter Setting"
        Me.tpParameterSettings.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.Controls.Add(Me.Label49)
        Me.Panel2.Controls.Add(Me.txtMinPhyscDimValue)
        Me.Panel2.Controls.Add(Me.btnUpdateDeviceAddr)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label48)
        Me.Panel2.Controls.Add(Me.txtDeviceShortAddr)
        Me.Panel2.Controls.Add(Me.txtMaxDimValue)
        Me.Panel2.Controls.Add(Me.btnDelDeviceAddr)
        Me.Panel2.Controls.Add(Me.Label47)
        Me.Panel2.Controls.Add(Me.traMaxDimValue)
        Me.Panel2.Controls.Add(Me.txtMinDimValue)
        Me.Panel2.Controls.Add(Me.Label38)
        Me.Panel2.Controls.Add(Me.traMinDimValue)
        Me.Panel2.Controls.Add(Me.txtFailedDimValue)
        Me.Panel2.Controls.Add(Me.Label37)
        Me.Panel2.Controls.Add(Me.traFailedDimValue)
        Me.Panel2.Controls.Add(Me.txtPowerOnDimValue)
        Me.Panel2.Controls.Add(Me.Label32)
        Me.Panel2.Controls.Add(Me.TraPowerOnDimValue)
        Me.Panel2.Controls.Add(Me.btnUpdatePara)
        Me.Panel2.Controls.Add(Me.btnReadPara)
        Me.Panel2.Controls.Add(Me.txtEdition)
        Me.Panel2.Controls.Add(Me.Label36)
        Me.Panel2.Controls.Add(Me.Label35)
        Me.Panel2.Controls.Add(Me.Label34)
        Me.Panel2.Controls.Add(Me.Label33)
        Me.Panel2.Controls.Add(Me.Label31)
        Me.Panel2.Controls.Add(Me.txtCurDimValue)
        Me.Panel2.Controls.Add(Me.Label30)
        Me.Panel2.Controls.Add(Me.Label29)
        Me.Panel2.Controls.Add(Me.txtFadeRate)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.txtFadeTime)
        Me.Panel2.Controls.Add(Me.Label28)
        Me.Panel2.Controls.Add(Me.traFadeTime)
        Me.Panel2.Controls.Add(Me.traFadeRate)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(5)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(662, 541)
        Me.Panel2.TabIndex = 19
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label49.Location = New System.Drawing.Point(240, 77)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(14, 14)
        Me.Label49.TabIndex = 107
        Me.Label49.Text = "%"
        '
        'txtMinPhyscDimValue
        '
        Me.txtMinPhyscDimValue.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtMinPhyscDimValue.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtMinPhyscDimValue.Location = New System.Drawing.Point(240, 349)
        Me.txtMinPhyscDimValue.MaxLength = 3
        Me.txtMinPhyscDimValue.Name = "txtMinPhyscDimValue"
        Me.txtMinPhyscDimValue.ReadOnly = True
        Me.txtMinPhyscDimValue.Size = New System.Drawing.Size(27, 21)
        Me.txtMinPhyscDimValue.TabIndex = 105
        Me.txtMinPhyscDimValue.Text = "0"
        Me.txtMinPhyscDimValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnUpdateDeviceAddr
        '
        Me.btnUpdateDeviceAddr.Location = New System.Drawing.Point(205, 30)
        Me.btnUpdateDeviceAddr.Name = "btnUpdateDeviceAddr"
        Me.btnUpdateDeviceAddr.Size = New System.Drawing.Size(57, 23)
        Me.btnUpdateDeviceAddr.TabIndex = 11
        Me.btnUpdateDeviceAddr.Text = "Change"
        Me.btnUpdateDeviceAddr.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(46, 36)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(65, 12)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Short Addr"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label48.Location = New System.Drawing.Point(266, 351)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(14, 14)
        Me.Label48.TabIndex = 106
        Me.Label48.Text = "%"
        '
        'txtDeviceShortAddr
        '
        Me.txtDeviceShortAddr.Location = New System.Drawing.Point(112, 31)
        Me.txtDeviceShortAddr.MaxLength = 2
        Me.txtDeviceShortAddr.Name = "txtDeviceShortAddr"
        Me.txtDeviceShortAddr.ReadOnly = True
        Me.txtDeviceShortAddr.Size = New System.Drawing.Size(87, 21)
        Me.txtDeviceShortAddr.TabIndex = 13
        '
        'txtMaxDimValue
        '
        Me.txtMaxDimValue.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtMaxDimValue.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtMaxDimValue.Location = New System.Drawing.Point(512, 314)
        Me.txtMaxDimValue.MaxLength = 3
        Me.txtMaxDimValue.Name = "txtMaxDimValue"
        Me.txtMaxDimValue.Size = New System.Drawing.Size(25, 21)
        Me.txtMaxDimValue.TabIndex = 102
        Me.txtMaxDimValue.Text = "0"
        Me.txtMaxDimValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnDelDeviceAddr
        '
        Me.btnDelDeviceAddr.Location = New System.Drawing.Point(263, 30)
        Me.btnDelDeviceAddr.Name = "btnDelDeviceAddr"
        Me.btnDelDeviceAddr.Size = New System.Drawing.Size(59, 23)
        Me.btnDelDeviceAddr.TabIndex = 8
        Me.btnDelDeviceAddr.Text = "Delete"
        Me.btnDelDeviceAddr.UseVisualStyleBackColor = True
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label47.Location = New System.Drawing.Point(536, 316)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(14, 14)
        Me.Label47.TabIndex = 103
        Me.Label47.Text = "%"
        '
        'traMaxDimValue
        '
        Me.traMaxDimValue.LargeChange = 3
        Me.traMaxDimValue.Location = New System.Drawing.Point(183, 305)
        Me.traMaxDimValue.Maximum = 30
        Me.traMaxDimValue.Name = "traMaxDimValue"
        Me.traMaxDimValue.Size = New System.Drawing.Size(327, 45)
        Me.traMaxDimValue.TabIndex = 101
        Me.traMaxDimValue.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'txtMinDimValue
        '
        Me.txtMinDimValue.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtMinDimValue.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtMinDimValue.Location = New System.Drawing.Point(512, 272)
        Me.txtMinDimValue.MaxLength = 3
        Me.txtMinDimValue.Name = "txtMinDimValue"
        Me.txtMinDimValue.Size = New System.Drawing.Size(25, 21)
        Me.txtMinDimValue.TabIndex = 99
        Me.txtMinDimValue.Text = "0"
        Me.txtMinDimValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label38.Location = New System.Drawing.Point(536, 274)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(14, 14)
        Me.Label38.TabIndex = 100
        Me.Label38.Text = "%"
        '
        'traMinDimValue
        '
        Me.traMinDimValue.LargeChange = 3
        Me.traMinDimValue.Location = New System.Drawing.Point(183, 263)
        Me.traMinDimValue.Maximum = 30
        Me.traMinDimValue.Name = "traMinDimValue"
        Me.traMinDimValue.Size = New System.Drawing.Size(327, 45)
        Me.traMinDimValue.TabIndex = 98
        Me.traMinDimValue.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'txtFailedDimValue
        '
        Me.txtFailedDimValue.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtFailedDimValue.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtFailedDimValue.Location = New System.Drawing.Point(536, 149)
        Me.txtFailedDimValue.MaxLength = 3
        Me.txtFailedDimValue.Name = "txtFailedDimValue"
        Me.txtFailedDimValue.Size = New System.Drawing.Size(25, 21)
        Me.txtFailedDimValue.TabIndex = 96
        Me.txtFailedDimValue.Text = "0"
        Me.txtFailedDimValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label37.Location = New System.Drawing.Point(560, 151)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(14, 14)
        Me.Label37.TabIndex = 97
        Me.Label37.Text = "%"
        '
        'traFailedDimValue
        '
        Me.traFailedDimValue.LargeChange = 3
        Me.traFailedDimValue.Location = New System.Drawing.Point(190, 140)
        Me.traFailedDimValue.Maximum = 30
        Me.traFailedDimValue.Name = "traFailedDimValue"
        Me.traFailedDimValue.Size = New System.Drawing.Size(344, 45)
        Me.traFailedDimValue.TabIndex = 95
        Me.traFailedDimValue.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'txtPowerOnDimValue
        '
        Me.txtPowerOnDimValue.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtPowerOnDimValue.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtPowerOnDimValue.Location = New System.Drawing.Point(536, 109)
        Me.txtPowerOnDimValue.MaxLength = 3
        Me.txtPowerOnDimValue.Name = "txtPowerOnDimValue"
        Me.txtPowerOnDimValue.Size = New System.Drawing.Size(25, 21)
        Me.txtPowerOnDimValue.TabIndex = 93
        Me.txtPowerOnDimValue.Text = "0"
        Me.txtPowerOnDimValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label32.Location = New System.Drawing.Point(560, 111)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(14, 14)
        Me.Label32.TabIndex = 94
        Me.Label32.Text = "%"
        '
        'TraPowerOnDimValue
        '
        Me.TraPowerOnDimValue.LargeChange = 3
        Me.TraPowerOnDimValue.Location = New System.Drawing.Point(190, 100)
        Me.TraPowerOnDimValue.Maximum = 30
        Me.TraPowerOnDimValue.Name = "TraPowerOnDimValue"
        Me.TraPowerOnDimValue.Size = New System.Drawing.Size(344, 45)
        Me.TraPowerOnDimValue.TabIndex = 92
        Me.TraPowerOnDimValue.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'btnUpdatePara
        '
        Me.btnUpdatePara.Location = New System.Drawing.Point(288, 421)
        Me.btnUpdatePara.Name = "btnUpdatePara"
        Me.btnUpdatePara.Size = New System.Drawing.Size(94, 28)
        Me.btnUpdatePara.TabIndex = 91
        Me.btnUpdatePara.Text = "Update"
        Me.btnUpdatePara.UseVisualStyleBackColor = True
        '
        'btnReadPara
        '
        Me.btnReadPara.Location = New System.Drawing.Point(185, 421)
        Me.btnReadPara.Name = "btnReadPara"
        Me.btnReadPara.Size = New System.Drawing.Size(94, 28)
        Me.btnReadPara.TabIndex = 90
        Me.btnReadPara.Text = "Read"
        Me.btnReadPara.UseVisualStyleBackColor = True
        '
        'txtEdition
        '
        Me.txtEdition.Location = New System.Drawing.Point(105, 385)
        Me.txtEdition.MaxLength = 3
        Me.txtEdition.Name = "txtEdition"
        Me.txtEdition.ReadOnly = True
        Me.txtEdition.Size = New System.Drawing.Size(52, 21)
        Me.txtEdition.TabIndex = 85
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(46, 390)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(53, 12)
        Me.Label36.TabIndex = 84
        Me.Label36.Text = "Edition:"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(46, 355)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(191, 12)
        Me.Label35.TabIndex = 82
        Me.Label35.Text = "Minimum physical dimming value:"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(46, 317)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(137, 12)
        Me.Label34.TabIndex = 80
        Me.Label34.Text = "Maximum dimming value:"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(46, 277)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(137, 12)
        Me.Label33.TabIndex = 78
        Me.Label33.Text = "Minimum dimming value:"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(46, 156)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(131, 12)
        Me.Label31.TabIndex = 74
        Me.Label31.Text = "Failed dimming value:"
        '
        'txtCurDimValue
        '
        Me.txtCurDimValue.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtCurDimValue.Location = New System.Drawing.Point(188, 73)
        Me.txtCurDimValue.MaxLength = 3
        Me.txtCurDimValue.Name = "txtCurDimValue"
        Me.txtCurDimValue.ReadOnly = True
        Me.txtCurDimValue.Size = New System.Drawing.Size(52, 21)
        Me.txtCurDimValue.TabIndex = 73
        Me.txtCurDimValue.Text = "0"
        Me.txtCurDimValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(46, 79)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(137, 12)
        Me.Label30.TabIndex = 72
        Me.Label30.Text = "Current dimming value:"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(46, 116)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(143, 12)
        Me.Label29.TabIndex = 70
        Me.Label29.Text = "Initial power-on value:"
        '
        'txtFadeRate
        '
        Me.txtFadeRate.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtFadeRate.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtFadeRate.Location = New System.Drawing.Point(336, 234)
        Me.txtFadeRate.MaxLength = 3
        Me.txtFadeRate.Name = "txtFadeRate"
        Me.txtFadeRate.Size = New System.Drawing.Size(25, 21)
        Me.txtFadeRate.TabIndex = 68
        Me.txtFadeRate.Text = "0"
        Me.txtFadeRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.Location = New System.Drawing.Point(360, 236)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(14, 14)
        Me.Label3.TabIndex = 69
        Me.Label3.Text = "%"
        '
        'txtFadeTime
        '
        Me.txtFadeTime.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtFadeTime.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtFadeTime.Location = New System.Drawing.Point(336, 191)
        Me.txtFadeTime.MaxLength = 3
        Me.txtFadeTime.Name = "txtFadeTime"
        Me.txtFadeTime.Size = New System.Drawing.Size(25, 21)
        Me.txtFadeTime.TabIndex = 66
        Me.txtFadeTime.Text = "0"
        Me.txtFadeTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label28.Location = New System.Drawing.Point(360, 193)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(14, 14)
        Me.Label28.TabIndex = 67
        Me.Label28.Text = "%"
        '
        'traFadeTime
        '
        Me.traFadeTime.LargeChange = 3
        Me.traFadeTime.Location = New System.Drawing.Point(104, 182)
        Me.traFadeTime.Maximum = 15
        Me.traFadeTime.Name = "traFadeTime"
        Me.traFadeTime.Size = New System.Drawing.Size(232, 45)
        Me.traFadeTime.TabIndex = 46
        Me.traFadeTime.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'traFadeRate
        '
        Me.traFadeRate.LargeChange = 3
        Me.traFadeRate.Location = New System.Drawing.Point(104, 223)
        Me.traFadeRate.Maximum = 15
        Me.traFadeRate.Name = "traFadeRate"
        Me.traFadeRate.Size = New System.Drawing.Size(232, 45)
        Me.traFadeRate.TabIndex = 45
        Me.traFadeRate.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(45, 238)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 12)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "Fade rate:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(45, 198)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(65, 12)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "Fade time:"
        '
        'tpGroupSetting
        '
        Me.tpGroupSetting.Controls.Add(Me.Panel6)
        Me.tpGroupSetting.Controls.Add(Me.Panel4)
        Me.tpGroupSetting.Controls.Add(Me.panGroup)
        Me.tpGroupSetting.ImageIndex = 147
        Me.tpGroupSetting.Location = New System.Drawing.Point(4, 23)
        Me.tpGroupSetting.Name = "tpGroupSetting"
        Me.tpGroupSetting.Size = New System.Drawing.Size(662, 541)
        Me.tpGroupSetting.TabIndex = 2
        Me.tpGroupSetting.Text = "Group Setting"
        Me.tpGroupSetting.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.SystemColors.Control
        Me.Panel6.Controls.Add(Me.btnRefreshGroup)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel6.Location = New System.Drawing.Point(0, 515)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(662, 26)
        Me.Panel6.TabIndex = 22
        '
        'btnRefreshGroup
        '
        Me.btnRefreshGroup.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnRefreshGroup.Image = My.Resources.REFRESH
        Me.btnRefreshGroup.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefreshGroup.Location = New System.Drawing.Point(579, 0)
        Me.btnRefreshGroup.Name = "btnRefreshGroup"
        Me.btnRefreshGroup.Size = New System.Drawing.Size(83, 26)
        Me.btnRefreshGroup.TabIndex = 1
        Me.btnRefreshGroup.Text = "Refresh "
        Me.btnRefreshGroup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRefreshGroup.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.dgGroup)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 176)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(662, 365)
        Me.Panel4.TabIndex = 20
        '
        'dgGroup
        '
        Me.dgGroup.AllowDrop = True
        Me.dgGroup.AllowUserToAddRows = False
        Me.dgGroup.AllowUserToDeleteRows = False
        Me.dgGroup.AllowUserToResizeRows = False
        Me.dgGroup.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgGroup.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgGroup.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgGroup.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6})
        Me.dgGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgGroup.ImeMode = System.Windows.Forms.ImeMode.On
        Me.dgGroup.Location = New System.Drawing.Point(0, 0)
        Me.dgGroup.MultiSelect = False
        Me.dgGroup.Name = "dgGroup"
        Me.dgGroup.ReadOnly = True
        Me.dgGroup.RowHeadersVisible = False
        Me.dgGroup.RowTemplate.Height = 20
        Me.dgGroup.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgGroup.Size = New System.Drawing.Size(662, 365)
        Me.dgGroup.TabIndex = 13
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Group No."
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn5.Width = 80
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "Device Address list"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn6.Width = 460
        '
        'panGroup
        '
        Me.panGroup.BackColor = System.Drawing.SystemColors.Control
        Me.panGroup.Controls.Add(Me.ckbGroup15)
        Me.panGroup.Controls.Add(Me.ckbGroup14)
        Me.panGroup.Controls.Add(Me.ckbGroup13)
        Me.panGroup.Controls.Add(Me.ckbGroup12)
        Me.panGroup.Controls.Add(Me.ckbGroup11)
        Me.panGroup.Controls.Add(Me.ckbGroup10)
        Me.panGroup.Controls.Add(Me.ckbGroup9)
        Me.panGroup.Controls.Add(Me.ckbGroup8)
        Me.panGroup.Controls.Add(Me.ckbGroup7)
        Me.panGroup.Controls.Add(Me.ckbGroup6)
        Me.panGroup.Controls.Add(Me.ckbGroup5)
        Me.panGroup.Controls.Add(Me.ckbGroup4)
        Me.panGroup.Controls.Add(Me.ckbGroup3)
        Me.panGroup.Controls.Add(Me.ckbGroup2)
        Me.panGroup.Controls.Add(Me.ckbGroup1)
        Me.panGroup.Controls.Add(Me.ckbGroup0)
        Me.panGroup.Controls.Add(Me.btnDownloadGroup)
        Me.panGroup.Controls.Add(Me.btnReadGroup)
        Me.panGroup.Dock = System.Windows.Forms.DockStyle.Top
        Me.panGroup.Location = New System.Drawing.Point(0, 0)
        Me.panGroup.Margin = New System.Windows.Forms.Padding(5)
        Me.panGroup.Name = "panGroup"
        Me.panGroup.Size = New System.Drawing.Size(662, 176)
        Me.panGroup.TabIndex = 19
        '
        'ckbGroup15
        '
        Me.ckbGroup15.AutoSize = True
        Me.ckbGroup15.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup15.Location = New System.Drawing.Point(412, 101)
        Me.ckbGroup15.Name = "ckbGroup15"
        Me.ckbGroup15.Size = New System.Drawing.Size(72, 16)
        Me.ckbGroup15.TabIndex = 25
        Me.ckbGroup15.Text = "Group 15"
        Me.ckbGroup15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup15.UseVisualStyleBackColor = True
        '
        'ckbGroup14
        '
        Me.ckbGroup14.AutoSize = True
        Me.ckbGroup14.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup14.Location = New System.Drawing.Point(412, 74)
        Me.ckbGroup14.Name = "ckbGroup14"
        Me.ckbGroup14.Size = New System.Drawing.Size(72, 16)
        Me.ckbGroup14.TabIndex = 24
        Me.ckbGroup14.Text = "Group 14"
        Me.ckbGroup14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup14.UseVisualStyleBackColor = True
        '
        'ckbGroup13
        '
        Me.ckbGroup13.AutoSize = True
        Me.ckbGroup13.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup13.Location = New System.Drawing.Point(412, 47)
        Me.ckbGroup13.Name = "ckbGroup13"
        Me.ckbGroup13.Size = New System.Drawing.Size(72, 16)
        Me.ckbGroup13.TabIndex = 23
        Me.ckbGroup13.Text = "Group 13"
        Me.ckbGroup13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup13.UseVisualStyleBackColor = True
        '
        'ckbGroup12
        '
        Me.ckbGroup12.AutoSize = True
        Me.ckbGroup12.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup12.Location = New System.Drawing.Point(412, 20)
        Me.ckbGroup12.Name = "ckbGroup12"
        Me.ckbGroup12.Size = New System.Drawing.Size(72, 16)
        Me.ckbGroup12.TabIndex = 22
        Me.ckbGroup12.Text = "Group 12"
        Me.ckbGroup12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup12.UseVisualStyleBackColor = True
        '
        'ckbGroup11
        '
        Me.ckbGroup11.AutoSize = True
        Me.ckbGroup11.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup11.Location = New System.Drawing.Point(303, 101)
        Me.ckbGroup11.Name = "ckbGroup11"
        Me.ckbGroup11.Size = New System.Drawing.Size(72, 16)
        Me.ckbGroup11.TabIndex = 21
        Me.ckbGroup11.Text = "Group 11"
        Me.ckbGroup11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup11.UseVisualStyleBackColor = True
        '
        'ckbGroup10
        '
        Me.ckbGroup10.AutoSize = True
        Me.ckbGroup10.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup10.Location = New System.Drawing.Point(303, 74)
        Me.ckbGroup10.Name = "ckbGroup10"
        Me.ckbGroup10.Size = New System.Drawing.Size(72, 16)
        Me.ckbGroup10.TabIndex = 20
        Me.ckbGroup10.Text = "Group 10"
        Me.ckbGroup10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup10.UseVisualStyleBackColor = True
        '
        'ckbGroup9
        '
        Me.ckbGroup9.AutoSize = True
        Me.ckbGroup9.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup9.Location = New System.Drawing.Point(303, 47)
        Me.ckbGroup9.Name = "ckbGroup9"
        Me.ckbGroup9.Size = New System.Drawing.Size(72, 16)
        Me.ckbGroup9.TabIndex = 19
        Me.ckbGroup9.Text = "Group 9 "
        Me.ckbGroup9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup9.UseVisualStyleBackColor = True
        '
        'ckbGroup8
        '
        Me.ckbGroup8.AutoSize = True
        Me.ckbGroup8.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup8.Location = New System.Drawing.Point(303, 20)
        Me.ckbGroup8.Name = "ckbGroup8"
        Me.ckbGroup8.Size = New System.Drawing.Size(72, 16)
        Me.ckbGroup8.TabIndex = 18
        Me.ckbGroup8.Text = "Group 8 "
        Me.ckbGroup8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup8.UseVisualStyleBackColor = True
        '
        'ckbGroup7
        '
        Me.ckbGroup7.AutoSize = True
        Me.ckbGroup7.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup7.Location = New System.Drawing.Point(203, 101)
        Me.ckbGroup7.Name = "ckbGroup7"
        Me.ckbGroup7.Size = New System.Drawing.Size(66, 16)
        Me.ckbGroup7.TabIndex = 17
        Me.ckbGroup7.Text = "Group 7"
        Me.ckbGroup7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup7.UseVisualStyleBackColor = True
        '
        'ckbGroup6
        '
        Me.ckbGroup6.AutoSize = True
        Me.ckbGroup6.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup6.Location = New System.Drawing.Point(203, 74)
        Me.ckbGroup6.Name = "ckbGroup6"
        Me.ckbGroup6.Size = New System.Drawing.Size(66, 16)
        Me.ckbGroup6.TabIndex = 16
        Me.ckbGroup6.Text = "Group 6"
        Me.ckbGroup6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup6.UseVisualStyleBackColor = True
        '
        'ckbGroup5
        '
        Me.ckbGroup5.AutoSize = True
        Me.ckbGroup5.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup5.Location = New System.Drawing.Point(203, 47)
        Me.ckbGroup5.Name = "ckbGroup5"
        Me.ckbGroup5.Size = New System.Drawing.Size(66, 16)
        Me.ckbGroup5.TabIndex = 15
        Me.ckbGroup5.Text = "Group 5"
        Me.ckbGroup5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup5.UseVisualStyleBackColor = True
        '
        'ckbGroup4
        '
        Me.ckbGroup4.AutoSize = True
        Me.ckbGroup4.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup4.Location = New System.Drawing.Point(203, 20)
        Me.ckbGroup4.Name = "ckbGroup4"
        Me.ckbGroup4.Size = New System.Drawing.Size(66, 16)
        Me.ckbGroup4.TabIndex = 14
        Me.ckbGroup4.Text = "Group 4"
        Me.ckbGroup4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup4.UseVisualStyleBackColor = True
        '
        'ckbGroup3
        '
        Me.ckbGroup3.AutoSize = True
        Me.ckbGroup3.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup3.Location = New System.Drawing.Point(104, 101)
        Me.ckbGroup3.Name = "ckbGroup3"
        Me.ckbGroup3.Size = New System.Drawing.Size(66, 16)
        Me.ckbGroup3.TabIndex = 13
        Me.ckbGroup3.Text = "Group 3"
        Me.ckbGroup3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup3.UseVisualStyleBackColor = True
        '
        'ckbGroup2
        '
        Me.ckbGroup2.AutoSize = True
        Me.ckbGroup2.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup2.Location = New System.Drawing.Point(104, 74)
        Me.ckbGroup2.Name = "ckbGroup2"
        Me.ckbGroup2.Size = New System.Drawing.Size(66, 16)
        Me.ckbGroup2.TabIndex = 12
        Me.ckbGroup2.Text = "Group 2"
        Me.ckbGroup2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup2.UseVisualStyleBackColor = True
        '
        'ckbGroup1
        '
        Me.ckbGroup1.AutoSize = True
        Me.ckbGroup1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup1.Location = New System.Drawing.Point(104, 47)
        Me.ckbGroup1.Name = "ckbGroup1"
        Me.ckbGroup1.Size = New System.Drawing.Size(66, 16)
        Me.ckbGroup1.TabIndex = 11
        Me.ckbGroup1.Text = "Group 1"
        Me.ckbGroup1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup1.UseVisualStyleBackColor = True
        '
        'ckbGroup0
        '
        Me.ckbGroup0.AutoSize = True
        Me.ckbGroup0.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup0.Location = New System.Drawing.Point(104, 20)
        Me.ckbGroup0.Name = "ckbGroup0"
        Me.ckbGroup0.Size = New System.Drawing.Size(66, 16)
        Me.ckbGroup0.TabIndex = 10
        Me.ckbGroup0.Text = "Group 0"
        Me.ckbGroup0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbGroup0.UseVisualStyleBackColor = True
        '
        'btnDownloadGroup
        '
        Me.btnDownloadGroup.Location = New System.Drawing.Point(297, 130)
        Me.btnDownloadGroup.Name = "btnDownloadGroup"
        Me.btnDownloadGroup.Size = New System.Drawing.Size(94, 28)
        Me.btnDownloadGroup.TabIndex = 9
        Me.btnDownloadGroup.Text = "Update"
        Me.btnDownloadGroup.UseVisualStyleBackColor = True
        '
        'btnReadGroup
        '
        Me.btnReadGroup.Location = New System.Drawing.Point(188, 130)
        Me.btnReadGroup.Name = "btnReadGroup"
        Me.btnReadGroup.Size = New System.Drawing.Size(94, 28)
        Me.btnReadGroup.TabIndex = 8
        Me.btnReadGroup.Text = "Read"
        Me.btnReadGroup.UseVisualStyleBackColor = True
        '
        'tpScene0
        '
        Me.tpScene0.BackColor = System.Drawing.Color.Transparent
        Me.tpScene0.Controls.Add(Me.PanScene)
        Me.tpScene0.ImageIndex = 0
        Me.tpScene0.Location = New System.Drawing.Point(4, 23)
        Me.tpScene0.Name = "tpScene0"
        Me.tpScene0.Size = New System.Drawing.Size(662, 541)
        Me.tpScene0.TabIndex = 5
        Me.tpScene0.Text = "Scene Setting"
        '
        'PanScene
        '
        Me.PanScene.Controls.Add(Me.chkSelAllScene)
        Me.PanScene.Controls.Add(Me.btnSceneUpdate)
        Me.PanScene.Controls.Add(Me.txtScene15)
        Me.PanScene.Controls.Add(Me.btnSceneRead)
        Me.PanScene.Controls.Add(Me.Label20)
        Me.PanScene.Controls.Add(Me.txtScene14)
        Me.PanScene.Controls.Add(Me.Label21)
        Me.PanScene.Controls.Add(Me.txtScene13)
        Me.PanScene.Controls.Add(Me.Label22)
        Me.PanScene.Controls.Add(Me.txtScene12)
        Me.PanScene.Controls.Add(Me.Label23)
        Me.PanScene.Controls.Add(Me.txtScene11)
        Me.PanScene.Controls.Add(Me.Label24)
        Me.PanScene.Controls.Add(Me.txtScene10)
        Me.PanScene.Controls.Add(Me.Label25)
        Me.PanScene.Controls.Add(Me.txtScene9)
        Me.PanScene.Controls.Add(Me.Label26)
        Me.PanScene.Controls.Add(Me.txtScene8)
        Me.PanScene.Controls.Add(Me.Label27)
        Me.PanScene.Controls.Add(Me.txtScene7)
        Me.PanScene.Controls.Add(Me.Label19)
        Me.PanScene.Controls.Add(Me.txtScene6)
        Me.PanScene.Controls.Add(Me.Label18)
        Me.PanScene.Controls.Add(Me.txtScene5)
        Me.PanScene.Controls.Add(Me.Label17)
        Me.PanScene.Controls.Add(Me.txtScene4)
        Me.PanScene.Controls.Add(Me.Label16)
        Me.PanScene.Controls.Add(Me.txtScene3)
        Me.PanScene.Controls.Add(Me.Label15)
        Me.PanScene.Controls.Add(Me.txtScene2)
        Me.PanScene.Controls.Add(Me.Label13)
        Me.PanScene.Controls.Add(Me.txtScene1)
        Me.PanScene.Controls.Add(Me.Label4)
        Me.PanScene.Controls.Add(Me.txtScene0)
        Me.PanScene.Controls.Add(Me.traScene15)
        Me.PanScene.Controls.Add(Me.traScene14)
        Me.PanScene.Controls.Add(Me.traScene13)
        Me.PanScene.Controls.Add(Me.traScene12)
        Me.PanScene.Controls.Add(Me.traScene11)
        Me.PanScene.Controls.Add(Me.traScene10)
        Me.PanScene.Controls.Add(Me.traScene9)
        Me.PanScene.Controls.Add(Me.traScene8)
        Me.PanScene.Controls.Add(Me.traScene7)
        Me.PanScene.Controls.Add(Me.traScene6)
        Me.PanScene.Controls.Add(Me.traScene5)
        Me.PanScene.Controls.Add(Me.traScene4)
        Me.PanScene.Controls.Add(Me.traScene3)
        Me.PanScene.Controls.Add(Me.traScene2)
        Me.PanScene.Controls.Add(Me.traScene1)
        Me.PanScene.Controls.Add(Me.traScene0)
        Me.PanScene.Controls.Add(Me.chkScene15)
        Me.PanScene.Controls.Add(Me.chkScene14)
        Me.PanScene.Controls.Add(Me.chkScene13)
        Me.PanScene.Controls.Add(Me.chkScene12)
        Me.PanScene.Controls.Add(Me.chkScene11)
        Me.PanScene.Controls.Add(Me.chkScene10)
        Me.PanScene.Controls.Add(Me.chkScene9)
        Me.PanScene.Controls.Add(Me.chkScene8)
        Me.PanScene.Controls.Add(Me.chkScene7)
        Me.PanScene.Controls.Add(Me.chkScene6)
        Me.PanScene.Controls.Add(Me.chkScene5)
        Me.PanScene.Controls.Add(Me.chkScene4)
        Me.PanScene.Controls.Add(Me.chkScene3)
        Me.PanScene.Controls.Add(Me.chkScene2)
        Me.PanScene.Controls.Add(Me.chkScene1)
        Me.PanScene.Controls.Add(Me.chkScene0)
        Me.PanScene.Controls.Add(Me.Label2)
        Me.PanScene.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanScene.Location = New System.Drawing.Point(0, 0)
        Me.PanScene.Name = "PanScene"
        Me.PanScene.Size = New System.Drawing.Size(662, 541)
        Me.PanScene.TabIndex = 110
        '
        'chkSelAllScene
        '
        Me.chkSelAllScene.AutoSize = True
        Me.chkSelAllScene.Location = New System.Drawing.Point(420, 392)
        Me.chkSelAllScene.Name = "chkSelAllScene"
        Me.chkSelAllScene.Size = New System.Drawing.Size(84, 16)
        Me.chkSelAllScene.TabIndex = 108
        Me.chkSelAllScene.Text = "Select All"
        Me.chkSelAllScene.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSelAllScene.UseVisualStyleBackColor = True
        '
        'btnSceneUpdate
        '
        Me.btnSceneUpdate.Location = New System.Drawing.Point(320, 385)
        Me.btnSceneUpdate.Name = "btnSceneUpdate"
        Me.btnSceneUpdate.Size = New System.Drawing.Size(94, 28)
        Me.btnSceneUpdate.TabIndex = 27
        Me.btnSceneUpdate.Text = "Update"
        Me.btnSceneUpdate.UseVisualStyleBackColor = True
        '
        'txtScene15
        '
        Me.txtScene15.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtScene15.Location = New System.Drawing.Point(593, 331)
        Me.txtScene15.MaxLength = 3
        Me.txtScene15.Name = "txtScene15"
        Me.txtScene15.Size = New System.Drawing.Size(25, 21)
        Me.txtScene15.TabIndex = 106
        Me.txtScene15.Text = "0"
        Me.txtScene15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnSceneRead
        '
        Me.btnSceneRead.Location = New System.Drawing.Point(206, 385)
        Me.btnSceneRead.Name = "btnSceneRead"
        Me.btnSceneRead.Size = New System.Drawing.Size(94, 28)
        Me.btnSceneRead.TabIndex = 26
        Me.btnSceneRead.Text = "Read"
        Me.btnSceneRead.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label20.Location = New System.Drawing.Point(616, 332)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(14, 14)
        Me.Label20.TabIndex = 107
        Me.Label20.Text = "%"
        '
        'txtScene14
        '
        Me.txtScene14.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtScene14.Location = New System.Drawing.Point(593, 287)
        Me.txtScene14.MaxLength = 3
        Me.txtScene14.Name = "txtScene14"
        Me.txtScene14.Size = New System.Drawing.Size(25, 21)
        Me.txtScene14.TabIndex = 103
        Me.txtScene14.Text = "0"
        Me.txtScene14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label21.Location = New System.Drawing.Point(616, 288)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(14, 14)
        Me.Label21.TabIndex = 104
        Me.Label21.Text = "%"
        '
        'txtScene13
        '
        Me.txtScene13.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtScene13.Location = New System.Drawing.Point(593, 245)
        Me.txtScene13.MaxLength = 3
        Me.txtScene13.Name = "txtScene13"
        Me.txtScene13.Size = New System.Drawing.Size(25, 21)
        Me.txtScene13.TabIndex = 100
        Me.txtScene13.Text = "0"
        Me.txtScene13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label22.Location = New System.Drawing.Point(616, 246)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(14, 14)
        Me.Label22.TabIndex = 101
        Me.Label22.Text = "%"
        '
        'txtScene12
        '
        Me.txtScene12.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtScene12.Location = New System.Drawing.Point(593, 203)
        Me.txtScene12.MaxLength = 3
        Me.txtScene12.Name = "txtScene12"
        Me.txtScene12.Size = New System.Drawing.Size(25, 21)
        Me.txtScene12.TabIndex = 97
        Me.txtScene12.Text = "0"
        Me.txtScene12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label23.Location = New System.Drawing.Point(616, 204)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(14, 14)
        Me.Label23.TabIndex = 98
        Me.Label23.Text = "%"
        '
        'txtScene11
        '
        Me.txtScene11.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtScene11.Location = New System.Drawing.Point(592, 161)
        Me.txtScene11.MaxLength = 3
        Me.txtScene11.Name = "txtScene11"
        Me.txtScene11.Size = New System.Drawing.Size(25, 21)
        Me.txtScene11.TabIndex = 94
        Me.txtScene11.Text = "0"
        Me.txtScene11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label24.Location = New System.Drawing.Point(615, 162)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(14, 14)
        Me.Label24.TabIndex = 95
        Me.Label24.Text = "%"
        '
        'txtScene10
        '
        Me.txtScene10.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtScene10.Location = New System.Drawing.Point(593, 121)
        Me.txtScene10.MaxLength = 3
        Me.txtScene10.Name = "txtScene10"
        Me.txtScene10.Size = New System.Drawing.Size(25, 21)
        Me.txtScene10.TabIndex = 91
        Me.txtScene10.Text = "0"
        Me.txtScene10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label25.Location = New System.Drawing.Point(616, 122)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(14, 14)
        Me.Label25.TabIndex = 92
        Me.Label25.Text = "%"
        '
        'txtScene9
        '
        Me.txtScene9.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtScene9.Location = New System.Drawing.Point(592, 76)
        Me.txtScene9.MaxLength = 3
        Me.txtScene9.Name = "txtScene9"
        Me.txtScene9.Size = New System.Drawing.Size(25, 21)
        Me.txtScene9.TabIndex = 88
        Me.txtScene9.Text = "0"
        Me.txtScene9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label26.Location = New System.Drawing.Point(615, 77)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(14, 14)
        Me.Label26.TabIndex = 89
        Me.Label26.Text = "%"
        '
        'txtScene8
        '
        Me.txtScene8.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtScene8.Location = New System.Drawing.Point(592, 36)
        Me.txtScene8.MaxLength = 3
        Me.txtScene8.Name = "txtScene8"
        Me.txtScene8.Size = New System.Drawing.Size(25, 21)
        Me.txtScene8.TabIndex = 85
        Me.txtScene8.Text = "0"
        Me.txtScene8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label27.Location = New System.Drawing.Point(615, 37)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(14, 14)
        Me.Label27.TabIndex = 86
        Me.Label27.Text = "%"
        '
        'txtScene7
        '
        Me.txtScene7.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtScene7.Location = New System.Drawing.Point(274, 332)
        Me.txtScene7.MaxLength = 3
        Me.txtScene7.Name = "txtScene7"
        Me.txtScene7.Size = New System.Drawing.Size(25, 21)
        Me.txtScene7.TabIndex = 82
        Me.txtScene7.Text = "0"
        Me.txtScene7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label19.Location = New System.Drawing.Point(297, 333)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(14, 14)
        Me.Label19.TabIndex = 83
        Me.Label19.Text = "%"
        '
        'txtScene6
        '
        Me.txtScene6.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtScene6.Location = New System.Drawing.Point(274, 286)
        Me.txtScene6.MaxLength = 3
        Me.txtScene6.Name = "txtScene6"
        Me.txtScene6.Size = New System.Drawing.Size(25, 21)
        Me.txtScene6.TabIndex = 79
        Me.txtScene6.Text = "0"
        Me.txtScene6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label18.Location = New System.Drawing.Point(297, 287)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(14, 14)
        Me.Label18.TabIndex = 80
        Me.Label18.Text = "%"
        '
        'txtScene5
        '
        Me.txtScene5.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtScene5.Location = New System.Drawing.Point(274, 246)
        Me.txtScene5.MaxLength = 3
        Me.txtScene5.Name = "txtScene5"
        Me.txtScene5.Size = New System.Drawing.Size(25, 21)
        Me.txtScene5.TabIndex = 76
        Me.txtScene5.Text = "0"
        Me.txtScene5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label17.Location = New System.Drawing.Point(297, 247)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(14, 14)
        Me.Label17.TabIndex = 77
        Me.Label17.Text = "%"
        '
        'txtScene4
        '
        Me.txtScene4.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtScene4.Location = New System.Drawing.Point(274, 204)
        Me.txtScene4.MaxLength = 3
        Me.txtScene4.Name = "txtScene4"
        Me.txtScene4.Size = New System.Drawing.Size(25, 21)
        Me.txtScene4.TabIndex = 73
        Me.txtScene4.Text = "0"
        Me.txtScene4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label16.Location = New System.Drawing.Point(297, 205)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(14, 14)
        Me.Label16.TabIndex = 74
        Me.Label16.Text = "%"
        '
        'txtScene3
        '
        Me.txtScene3.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtScene3.Location = New System.Drawing.Point(273, 162)
        Me.txtScene3.MaxLength = 3
        Me.txtScene3.Name = "txtScene3"
        Me.txtScene3.Size = New System.Drawing.Size(25, 21)
        Me.txtScene3.TabIndex = 70
        Me.txtScene3.Text = "0"
        Me.txtScene3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label15.Location = New System.Drawing.Point(296, 163)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(14, 14)
        Me.Label15.TabIndex = 71
        Me.Label15.Text = "%"
        '
        'txtScene2
        '
        Me.txtScene2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtScene2.Location = New System.Drawing.Point(274, 122)
        Me.txtScene2.MaxLength = 3
        Me.txtScene2.Name = "txtScene2"
        Me.txtScene2.Size = New System.Drawing.Size(25, 21)
        Me.txtScene2.TabIndex = 67
        Me.txtScene2.Text = "0"
        Me.txtScene2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label13.Location = New System.Drawing.Point(297, 123)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(14, 14)
        Me.Label13.TabIndex = 68
        Me.Label13.Text = "%"
        '
        'txtScene1
        '
        Me.txtScene1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtScene1.Location = New System.Drawing.Point(273, 77)
        Me.txtScene1.MaxLength = 3
        Me.txtScene1.Name = "txtScene1"
        Me.txtScene1.Size = New System.Drawing.Size(25, 21)
        Me.txtScene1.TabIndex = 64
        Me.txtScene1.Text = "0"
        Me.txtScene1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.Location = New System.Drawing.Point(296, 78)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(14, 14)
        Me.Label4.TabIndex = 65
        Me.Label4.Text = "%"
        '
        'txtScene0
        '
        Me.txtScene0.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtScene0.Location = New System.Drawing.Point(273, 37)
        Me.txtScene0.MaxLength = 3
        Me.txtScene0.Name = "txtScene0"
        Me.txtScene0.Size = New System.Drawing.Size(25, 21)
        Me.txtScene0.TabIndex = 61
        Me.txtScene0.Text = "0"
        Me.txtScene0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'traScene15
        '
        Me.traScene15.LargeChange = 3
        Me.traScene15.Location = New System.Drawing.Point(412, 321)
        Me.traScene15.Maximum = 15
        Me.traScene15.Name = "traScene15"
        Me.traScene15.Size = New System.Drawing.Size(177, 45)
        Me.traScene15.TabIndex = 59
        Me.traScene15.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'traScene14
        '
        Me.traScene14.LargeChange = 3
        Me.traScene14.Location = New System.Drawing.Point(412, 278)
        Me.traScene14.Maximum = 15
        Me.traScene14.Name = "traScene14"
        Me.traScene14.Size = New System.Drawing.Size(177, 45)
        Me.traScene14.TabIndex = 58
        Me.traScene14.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'traScene13
        '
        Me.traScene13.LargeChange = 3
        Me.traScene13.Location = New System.Drawing.Point(412, 237)
        Me.traScene13.Maximum = 15
        Me.traScene13.Name = "traScene13"
        Me.traScene13.Size = New System.Drawing.Size(177, 45)
        Me.traScene13.TabIndex = 57
        Me.traScene13.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'traScene12
        '
        Me.traScene12.LargeChange = 3
        Me.traScene12.Location = New System.Drawing.Point(412, 194)
        Me.traScene12.Maximum = 15
        Me.traScene12.Name = "traScene12"
        Me.traScene12.Size = New System.Drawing.Size(177, 45)
        Me.traScene12.TabIndex = 56
        Me.traScene12.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'traScene11
        '
        Me.traScene11.LargeChange = 3
        Me.traScene11.Location = New System.Drawing.Point(412, 152)
        Me.traScene11.Maximum = 15
        Me.traScene11.Name = "traScene11"
        Me.traScene11.Size = New System.Drawing.Size(177, 45)
        Me.traScene11.TabIndex = 55
        Me.traScene11.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'traScene10
        '
        Me.traScene10.LargeChange = 3
        Me.traScene10.Location = New System.Drawing.Point(412, 112)
        Me.traScene10.Maximum = 15
        Me.traScene10.Name = "traScene10"
        Me.traScene10.Size = New System.Drawing.Size(177, 45)
        Me.traScene10.TabIndex = 54
        Me.traScene10.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'traScene9
        '
        Me.traScene9.LargeChange = 3
        Me.traScene9.Location = New System.Drawing.Point(412, 68)
        Me.traScene9.Maximum = 15
        Me.traScene9.Name = "traScene9"
        Me.traScene9.Size = New System.Drawing.Size(177, 45)
        Me.traScene9.TabIndex = 53
        Me.traScene9.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'traScene8
        '
        Me.traScene8.LargeChange = 3
        Me.traScene8.Location = New System.Drawing.Point(412, 27)
        Me.traScene8.Maximum = 15
        Me.traScene8.Name = "traScene8"
        Me.traScene8.Size = New System.Drawing.Size(177, 45)
        Me.traScene8.TabIndex = 52
        Me.traScene8.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'traScene7
        '
        Me.traScene7.LargeChange = 3
        Me.traScene7.Location = New System.Drawing.Point(96, 321)
        Me.traScene7.Maximum = 15
        Me.traScene7.Name = "traScene7"
        Me.traScene7.Size = New System.Drawing.Size(175, 45)
        Me.traScene7.TabIndex = 51
        Me.traScene7.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'traScene6
        '
        Me.traScene6.LargeChange = 3
        Me.traScene6.Location = New System.Drawing.Point(96, 278)
        Me.traScene6.Maximum = 15
        Me.traScene6.Name = "traScene6"
        Me.traScene6.Size = New System.Drawing.Size(175, 45)
        Me.traScene6.TabIndex = 50
        Me.traScene6.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'traScene5
        '
        Me.traScene5.LargeChange = 3
        Me.traScene5.Location = New System.Drawing.Point(96, 237)
        Me.traScene5.Maximum = 15
        Me.traScene5.Name = "traScene5"
        Me.traScene5.Size = New System.Drawing.Size(175, 45)
        Me.traScene5.TabIndex = 49
        Me.traScene5.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'traScene4
        '
        Me.traScene4.LargeChange = 3
        Me.traScene4.Location = New System.Drawing.Point(96, 196)
        Me.traScene4.Maximum = 15
        Me.traScene4.Name = "traScene4"
        Me.traScene4.Size = New System.Drawing.Size(175, 45)
        Me.traScene4.TabIndex = 48
        Me.traScene4.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'traScene3
        '
        Me.traScene3.LargeChange = 3
        Me.traScene3.Location = New System.Drawing.Point(96, 152)
        Me.traScene3.Maximum = 15
        Me.traScene3.Name = "traScene3"
        Me.traScene3.Size = New System.Drawing.Size(175, 45)
        Me.traScene3.TabIndex = 47
        Me.traScene3.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'traScene2
        '
        Me.traScene2.LargeChange = 3
        Me.traScene2.Location = New System.Drawing.Point(96, 112)
        Me.traScene2.Maximum = 15
        Me.traScene2.Name = "traScene2"
        Me.traScene2.Size = New System.Drawing.Size(175, 45)
        Me.traScene2.TabIndex = 46
        Me.traScene2.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'traScene1
        '
        Me.traScene1.LargeChange = 3
        Me.traScene1.Location = New System.Drawing.Point(96, 68)
        Me.traScene1.Maximum = 15
        Me.traScene1.Name = "traScene1"
        Me.traScene1.Size = New System.Drawing.Size(175, 45)
        Me.traScene1.TabIndex = 45
        Me.traScene1.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'traScene0
        '
        Me.traScene0.LargeChange = 3
        Me.traScene0.Location = New System.Drawing.Point(96, 27)
        Me.traScene0.Maximum = 15
        Me.traScene0.Name = "traScene0"
        Me.traScene0.Size = New System.Drawing.Size(175, 45)
        Me.traScene0.TabIndex = 44
        Me.traScene0.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'chkScene15
        '
        Me.chkScene15.AutoSize = True
        Me.chkScene15.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene15.Location = New System.Drawing.Point(339, 336)
        Me.chkScene15.Name = "chkScene15"
        Me.chkScene15.Size = New System.Drawing.Size(72, 16)
        Me.chkScene15.TabIndex = 43
        Me.chkScene15.Text = "Scene 15"
        Me.chkScene15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene15.UseVisualStyleBackColor = True
        '
        'chkScene14
        '
        Me.chkScene14.AutoSize = True
        Me.chkScene14.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene14.Location = New System.Drawing.Point(339, 293)
        Me.chkScene14.Name = "chkScene14"
        Me.chkScene14.Size = New System.Drawing.Size(72, 16)
        Me.chkScene14.TabIndex = 42
        Me.chkScene14.Text = "Scene 14"
        Me.chkScene14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene14.UseVisualStyleBackColor = True
        '
        'chkScene13
        '
        Me.chkScene13.AutoSize = True
        Me.chkScene13.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene13.Location = New System.Drawing.Point(339, 251)
        Me.chkScene13.Name = "chkScene13"
        Me.chkScene13.Size = New System.Drawing.Size(72, 16)
        Me.chkScene13.TabIndex = 41
        Me.chkScene13.Text = "Scene 13"
        Me.chkScene13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene13.UseVisualStyleBackColor = True
        '
        'chkScene12
        '
        Me.chkScene12.AutoSize = True
        Me.chkScene12.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene12.Location = New System.Drawing.Point(339, 209)
        Me.chkScene12.Name = "chkScene12"
        Me.chkScene12.Size = New System.Drawing.Size(72, 16)
        Me.chkScene12.TabIndex = 40
        Me.chkScene12.Text = "Scene 12"
        Me.chkScene12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene12.UseVisualStyleBackColor = True
        '
        'chkScene11
        '
        Me.chkScene11.AutoSize = True
        Me.chkScene11.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene11.Location = New System.Drawing.Point(339, 167)
        Me.chkScene11.Name = "chkScene11"
        Me.chkScene11.Size = New System.Drawing.Size(72, 16)
        Me.chkScene11.TabIndex = 39
        Me.chkScene11.Text = "Scene 11"
        Me.chkScene11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene11.UseVisualStyleBackColor = True
        '
        'chkScene10
        '
        Me.chkScene10.AutoSize = True
        Me.chkScene10.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene10.Location = New System.Drawing.Point(339, 125)
        Me.chkScene10.Name = "chkScene10"
        Me.chkScene10.Size = New System.Drawing.Size(72, 16)
        Me.chkScene10.TabIndex = 38
        Me.chkScene10.Text = "Scene 10"
        Me.chkScene10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene10.UseVisualStyleBackColor = True
        '
        'chkScene9
        '
        Me.chkScene9.AutoSize = True
        Me.chkScene9.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene9.Location = New System.Drawing.Point(339, 83)
        Me.chkScene9.Name = "chkScene9"
        Me.chkScene9.Size = New System.Drawing.Size(72, 16)
        Me.chkScene9.TabIndex = 37
        Me.chkScene9.Text = "Scene 9 "
        Me.chkScene9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene9.UseVisualStyleBackColor = True
        '
        'chkScene8
        '
        Me.chkScene8.AutoSize = True
        Me.chkScene8.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene8.Location = New System.Drawing.Point(339, 41)
        Me.chkScene8.Name = "chkScene8"
        Me.chkScene8.Size = New System.Drawing.Size(72, 16)
        Me.chkScene8.TabIndex = 36
        Me.chkScene8.Text = "Scene 8 "
        Me.chkScene8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene8.UseVisualStyleBackColor = True
        '
        'chkScene7
        '
        Me.chkScene7.AutoSize = True
        Me.chkScene7.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene7.Location = New System.Drawing.Point(30, 336)
        Me.chkScene7.Name = "chkScene7"
        Me.chkScene7.Size = New System.Drawing.Size(66, 16)
        Me.chkScene7.TabIndex = 35
        Me.chkScene7.Text = "Scene 7"
        Me.chkScene7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene7.UseVisualStyleBackColor = True
        '
        'chkScene6
        '
        Me.chkScene6.AutoSize = True
        Me.chkScene6.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene6.Location = New System.Drawing.Point(30, 293)
        Me.chkScene6.Name = "chkScene6"
        Me.chkScene6.Size = New System.Drawing.Size(66, 16)
        Me.chkScene6.TabIndex = 34
        Me.chkScene6.Text = "Scene 6"
        Me.chkScene6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene6.UseVisualStyleBackColor = True
        '
        'chkScene5
        '
        Me.chkScene5.AutoSize = True
        Me.chkScene5.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene5.Location = New System.Drawing.Point(30, 251)
        Me.chkScene5.Name = "chkScene5"
        Me.chkScene5.Size = New System.Drawing.Size(66, 16)
        Me.chkScene5.TabIndex = 33
        Me.chkScene5.Text = "Scene 5"
        Me.chkScene5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene5.UseVisualStyleBackColor = True
        '
        'chkScene4
        '
        Me.chkScene4.AutoSize = True
        Me.chkScene4.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene4.Location = New System.Drawing.Point(30, 209)
        Me.chkScene4.Name = "chkScene4"
        Me.chkScene4.Size = New System.Drawing.Size(66, 16)
        Me.chkScene4.TabIndex = 32
        Me.chkScene4.Text = "Scene 4"
        Me.chkScene4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene4.UseVisualStyleBackColor = True
        '
        'chkScene3
        '
        Me.chkScene3.AutoSize = True
        Me.chkScene3.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene3.Location = New System.Drawing.Point(30, 167)
        Me.chkScene3.Name = "chkScene3"
        Me.chkScene3.Size = New System.Drawing.Size(66, 16)
        Me.chkScene3.TabIndex = 31
        Me.chkScene3.Text = "Scene 3"
        Me.chkScene3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene3.UseVisualStyleBackColor = True
        '
        'chkScene2
        '
        Me.chkScene2.AutoSize = True
        Me.chkScene2.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene2.Location = New System.Drawing.Point(30, 125)
        Me.chkScene2.Name = "chkScene2"
        Me.chkScene2.Size = New System.Drawing.Size(66, 16)
        Me.chkScene2.TabIndex = 30
        Me.chkScene2.Text = "Scene 2"
        Me.chkScene2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene2.UseVisualStyleBackColor = True
        '
        'chkScene1
        '
        Me.chkScene1.AutoSize = True
        Me.chkScene1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene1.Location = New System.Drawing.Point(30, 83)
        Me.chkScene1.Name = "chkScene1"
        Me.chkScene1.Size = New System.Drawing.Size(66, 16)
        Me.chkScene1.TabIndex = 29
        Me.chkScene1.Text = "Scene 1"
        Me.chkScene1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene1.UseVisualStyleBackColor = True
        '
        'chkScene0
        '
        Me.chkScene0.AutoSize = True
        Me.chkScene0.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene0.Location = New System.Drawing.Point(30, 41)
        Me.chkScene0.Name = "chkScene0"
        Me.chkScene0.Size = New System.Drawing.Size(66, 16)
        Me.chkScene0.TabIndex = 28
        Me.chkScene0.Text = "Scene 0"
        Me.chkScene0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkScene0.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(296, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(14, 14)
        Me.Label2.TabIndex = 62
        Me.Label2.Text = "%"
        '
        'tpAutoControl
        '
        Me.tpAutoControl.BackColor = System.Drawing.SystemColors.Control
        Me.tpAutoControl.Controls.Add(Me.dgCommand)
        Me.tpAutoControl.Controls.Add(Me.Panel5)
        Me.tpAutoControl.ImageIndex = 137
        Me.tpAutoControl.Location = New System.Drawing.Point(4, 23)
        Me.tpAutoControl.Name = "tpAutoControl"
        Me.tpAutoControl.Size = New System.Drawing.Size(662, 541)
        Me.tpAutoControl.TabIndex = 6
        Me.tpAutoControl.Text = "Auto Control"
        '
        'dgCommand
        '
        Me.dgCommand.AllowUserToAddRows = False
        Me.dgCommand.AllowUserToDeleteRows = False
        Me.dgCommand.AllowUserToOrderColumns = True
        Me.dgCommand.AllowUserToResizeRows = False
        Me.dgCommand.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgCommand.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgCommand.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgCommand.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.id, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn8, Me.cmd_index, Me.addr_in, Me.cmd_in})
        Me.dgCommand.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgCommand.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.dgCommand.Location = New System.Drawing.Point(0, 0)
        Me.dgCommand.MultiSelect = False
        Me.dgCommand.Name = "dgCommand"
        Me.dgCommand.ReadOnly = True
        Me.dgCommand.RowHeadersVisible = False
        Me.dgCommand.RowTemplate.Height = 20
        Me.dgCommand.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgCommand.Size = New System.Drawing.Size(662, 495)
        Me.dgCommand.TabIndex = 15
        '
        'id
        '
        Me.id.HeaderText = "id"
        Me.id.Name = "id"
        Me.id.ReadOnly = True
        Me.id.Width = 40
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "Type"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Width = 90
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.HeaderText = "Addr"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.Width = 40
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "Value"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.Width = 80
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.HeaderText = "Command"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        Me.DataGridViewTextBoxColumn11.Width = 240
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "Delay(unit:20ms)"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.Width = 110
        '
        'cmd_index
        '
        Me.cmd_index.HeaderText = "cmd_index"
        Me.cmd_index.Name = "cmd_index"
        Me.cmd_index.ReadOnly = True
        Me.cmd_index.Visible = False
        '
        'addr_in
        '
        Me.addr_in.HeaderText = "addr_in"
        Me.addr_in.Name = "addr_in"
        Me.addr_in.ReadOnly = True
        Me.addr_in.Visible = False
        '
        'cmd_in
        '
        Me.cmd_in.HeaderText = "cmd_in"
        Me.cmd_in.Name = "cmd_in"
        Me.cmd_in.ReadOnly = True
        Me.cmd_in.Visible = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.SystemColors.Control
        Me.Panel5.Controls.Add(Me.btnUp)
        Me.Panel5.Controls.Add(Me.btnDown)
        Me.Panel5.Controls.Add(Me.ChkCycle)
        Me.Panel5.Controls.Add(Me.btnRun)
        Me.Panel5.Controls.Add(Me.btnClearCMD)
        Me.Panel5.Controls.Add(Me.btnDelCMD)
        Me.Panel5.Controls.Add(Me.btnEditCMD)
        Me.Panel5.Controls.Add(Me.btnAddCMD)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(0, 495)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(662, 46)
        Me.Panel5.TabIndex = 16
        '
        'btnUp
        '
        Me.btnUp.Image = My.Resources.ARW08UP
        Me.btnUp.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUp.Location = New System.Drawing.Point(309, 8)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(60, 27)
        Me.btnUp.TabIndex = 12
        Me.btnUp.Text = " Move"
        Me.btnUp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUp.UseVisualStyleBackColor = True
        '
        'btnDown
        '
        Me.btnDown.Image = My.Resources.ARW08DN
        Me.btnDown.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDown.Location = New System.Drawing.Point(373, 8)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(60, 27)
        Me.btnDown.TabIndex = 11
        Me.btnDown.Text = " Move"
        Me.btnDown.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDown.UseVisualStyleBackColor = True
        '
        'ChkCycle
        '
        Me.ChkCycle.AutoSize = True
        Me.ChkCycle.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ChkCycle.Location = New System.Drawing.Point(595, 16)
        Me.ChkCycle.Name = "ChkCycle"
        Me.ChkCycle.Size = New System.Drawing.Size(54, 16)
        Me.ChkCycle.TabIndex = 10
        Me.ChkCycle.Text = "cycle"
        Me.ChkCycle.UseVisualStyleBackColor = True
        '
        'btnRun
        '
        Me.btnRun.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRun.Location = New System.Drawing.Point(504, 8)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(81, 28)
        Me.btnRun.TabIndex = 9
        Me.btnRun.Tag = "0"
        Me.btnRun.Text = "Run"
        Me.btnRun.UseVisualStyleBackColor = True
        '
        'btnClearCMD
        '
        Me.btnClearCMD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClearCMD.Location = New System.Drawing.Point(230, 8)
        Me.btnClearCMD.Name = "btnClearCMD"
        Me.btnClearCMD.Size = New System.Drawing.Size(74, 27)
        Me.btnClearCMD.TabIndex = 2
        Me.btnClearCMD.Text = "Clear"
        Me.btnClearCMD.UseVisualStyleBackColor = True
        '
        'btnDelCMD
        '
        Me.btnDelCMD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelCMD.Location = New System.Drawing.Point(159, 8)
        Me.btnDelCMD.Name = "btnDelCMD"
        Me.btnDelCMD.Size = New System.Drawing.Size(66, 28)
        Me.btnDelCMD.TabIndex = 3
        Me.btnDelCMD.Tag = "0"
        Me.btnDelCMD.Text = "Del CMD"
        Me.btnDelCMD.UseVisualStyleBackColor = True
        '
        'btnEditCMD
        '
        Me.btnEditCMD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEditCMD.Location = New System.Drawing.Point(79, 8)
        Me.btnEditCMD.Name = "btnEditCMD"
        Me.btnEditCMD.Size = New System.Drawing.Size(74, 27)
        Me.btnEditCMD.TabIndex = 0
        Me.btnEditCMD.Text = "Edit CMD"
        Me.btnEditCMD.UseVisualStyleBackColor = True
        '
        'btnAddCMD
        '
        Me.btnAddCMD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddCMD.Location = New System.Drawing.Point(8, 8)
        Me.btnAddCMD.Name = "btnAddCMD"
        Me.btnAddCMD.Size = New System.Drawing.Size(66, 28)
        Me.btnAddCMD.TabIndex = 1
        Me.btnAddCMD.Tag = "0"
        Me.btnAddCMD.Text = "Add CMD"
        Me.btnAddCMD.UseVisualStyleBackColor = True
        '
        'tpMonitor
        '
        Me.tpMonitor.Controls.Add(Me.dgMonitor)
        Me.tpMonitor.Controls.Add(Me.Panel3)
        Me.tpMonitor.ImageIndex = 133
        Me.tpMonitor.Location = New System.Drawing.Point(4, 23)
        Me.tpMonitor.Name = "tpMonitor"
        Me.tpMonitor.Size = New System.Drawing.Size(662, 541)
        Me.tpMonitor.TabIndex = 1
        Me.tpMonitor.Text = "Monitor"
        Me.tpMonitor.UseVisualStyleBackColor = True
        '
        'dgMonitor
        '
        Me.dgMonitor.AllowUserToAddRows = False
        Me.dgMonitor.AllowUserToDeleteRows = False
        Me.dgMonitor.AllowUserToOrderColumns = True
        Me.dgMonitor.AllowUserToResizeRows = False
        Me.dgMonitor.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgMonitor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgMonitor.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgMonitor.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.index_, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn2, Me.Addr, Me.DataGridViewTextBoxColumn1})
        Me.dgMonitor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgMonitor.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.dgMonitor.Location = New System.Drawing.Point(0, 0)
        Me.dgMonitor.MultiSelect = False
        Me.dgMonitor.Name = "dgMonitor"
        Me.dgMonitor.ReadOnly = True
        Me.dgMonitor.RowHeadersVisible = False
        Me.dgMonitor.RowTemplate.Height = 20
        Me.dgMonitor.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgMonitor.Size = New System.Drawing.Size(662, 516)
        Me.dgMonitor.TabIndex = 14
        '
        'index_
        '
        Me.index_.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.index_.HeaderText = "No."
        Me.index_.MaxInputLength = 20
        Me.index_.Name = "index_"
        Me.index_.ReadOnly = True
        Me.index_.Width = 50
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn4.HeaderText = "Type"
        Me.DataGridViewTextBoxColumn4.MaxInputLength = 50
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 120
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn3.HeaderText = "Time"
        Me.DataGridViewTextBoxColumn3.MaxInputLength = 50
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 120
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn2.HeaderText = "Data"
        Me.DataGridViewTextBoxColumn2.MaxInputLength = 50
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 80
        '
        'Addr
        '
        Me.Addr.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Addr.HeaderText = "Addr"
        Me.Addr.MaxInputLength = 10
        Me.Addr.Name = "Addr"
        Me.Addr.ReadOnly = True
        Me.Addr.Width = 50
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn1.HeaderText = "Property"
        Me.DataGridViewTextBoxColumn1.MaxInputLength = 50
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 200
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.Control
        Me.Panel3.Controls.Add(Me.lblBufCount)
        Me.Panel3.Controls.Add(Me.Label53)
        Me.Panel3.Controls.Add(Me.btnGetCount)
        Me.Panel3.Controls.Add(Me.btnTest)
        Me.Panel3.Controls.Add(Me.lblRepeatCount)
        Me.Panel3.Controls.Add(Me.Label51)
        Me.Panel3.Controls.Add(Me.lblCount)
        Me.Panel3.Controls.Add(Me.Label50)
        Me.Panel3.Controls.Add(Me.btnClipboard)
        Me.Panel3.Controls.Add(Me.btnClear2)
        Me.Panel3.Controls.Add(Me.btnBegin)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 516)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(662, 25)
        Me.Panel3.TabIndex = 13
        '
        'lblBufCount
        '
        Me.lblBufCount.AutoSize = True
        Me.lblBufCount.Location = New System.Drawing.Point(315, 7)
        Me.lblBufCount.Name = "lblBufCount"
        Me.lblBufCount.Size = New System.Drawing.Size(11, 12)
        Me.lblBufCount.TabIndex = 20
        Me.lblBufCount.Text = "0"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(284, 6)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(29, 12)
        Me.Label53.TabIndex = 19
        Me.Label53.Text = "buf:"
        '
        'btnGetCount
        '
        Me.btnGetCount.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGetCount.Location = New System.Drawing.Point(417, 0)
        Me.btnGetCount.Name = "btnGetCount"
        Me.btnGetCount.Size = New System.Drawing.Size(72, 25)
        Me.btnGetCount.TabIndex = 18
        Me.btnGetCount.Tag = "0"
        Me.btnGetCount.Text = "Get count"
        Me.btnGetCount.UseVisualStyleBackColor = True
        Me.btnGetCount.Visible = False
        '
        'btnTest
        '
        Me.btnTest.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTest.Location = New System.Drawing.Point(364, 0)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(53, 25)
        Me.btnTest.TabIndex = 17
        Me.btnTest.Tag = "0"
        Me.btnTest.Text = "Test"
        Me.btnTest.UseVisualStyleBackColor = True
        Me.btnTest.Visible = False
        '
        'lblRepeatCount
        '
        Me.lblRepeatCount.AutoSize = True
        Me.lblRepeatCount.Location = New System.Drawing.Point(225, 7)
        Me.lblRepeatCount.Name = "lblRepeatCount"
        Me.lblRepeatCount.Size = New System.Drawing.Size(11, 12)
        Me.lblRepeatCount.TabIndex = 16
        Me.lblRepeatCount.Text = "0"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(178, 6)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(47, 12)
        Me.Label51.TabIndex = 15
        Me.Label51.Text = "repeat:"
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.Location = New System.Drawing.Point(131, 6)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(11, 12)
        Me.lblCount.TabIndex = 14
        Me.lblCount.Text = "0"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(86, 6)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(47, 12)
        Me.Label50.TabIndex = 13
        Me.Label50.Text = "Packet:"
        '
        'btnClipboard
        '
        Me.btnClipboard.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClipboard.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClipboard.Location = New System.Drawing.Point(489, 0)
        Me.btnClipboard.Name = "btnClipboard"
        Me.btnClipboard.Size = New System.Drawing.Size(84, 25)
        Me.btnClipboard.TabIndex = 2
        Me.btnClipboard.Tag = "0"
        Me.btnClipboard.Text = "Clipboard"
        Me.btnClipboard.UseVisualStyleBackColor = True
        Me.btnClipboard.Visible = False
        '
        'btnClear2
        '
        Me.btnClear2.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClear2.Image = CType(resources.GetObject("btnClear2.Image"), System.Drawing.Image)
        Me.btnClear2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClear2.Location = New System.Drawing.Point(573, 0)
        Me.btnClear2.Name = "btnClear2"
        Me.btnClear2.Size = New System.Drawing.Size(89, 25)
        Me.btnClear2.TabIndex = 0
        Me.btnClear2.Text = "Clear"
        Me.btnClear2.UseVisualStyleBackColor = True
        '
        'btnBegin
        '
        Me.btnBegin.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnBegin.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBegin.Location = New System.Drawing.Point(0, 0)
        Me.btnBegin.Name = "btnBegin"
        Me.btnBegin.Size = New System.Drawing.Size(81, 25)
        Me.btnBegin.TabIndex = 1
        Me.btnBegin.Tag = "0"
        Me.btnBegin.Text = "Start"
        Me.btnBegin.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "__TemplateIcon.ico")
        Me.ImageList1.Images.SetKeyName(1, "ARW02DN.ICO")
        Me.ImageList1.Images.SetKeyName(2, "ARW02LT.ICO")
        Me.ImageList1.Images.SetKeyName(3, "ARW02RT.ICO")
        Me.ImageList1.Images.SetKeyName(4, "ARW02UP.ICO")
        Me.ImageList1.Images.SetKeyName(5, "BINOCULR.ICO")
        Me.ImageList1.Images.SetKeyName(6, "CARDFILE.ICO")
        Me.ImageList1.Images.SetKeyName(7, "Chart1.ico")
        Me.ImageList1.Images.SetKeyName(8, "check.ico")
        Me.ImageList1.Images.SetKeyName(9, "CHECKMRK.ICO")
        Me.ImageList1.Images.SetKeyName(10, "CLSDFOLD.ICO")
        Me.ImageList1.Images.SetKeyName(11, "Directree.ico")
        Me.ImageList1.Images.SetKeyName(12, "DIRTREE2.ICO")
        Me.ImageList1.Images.SetKeyName(13, "DISK06.ICO")
        Me.ImageList1.Images.SetKeyName(14, "DISK12.ICO")
        Me.ImageList1.Images.SetKeyName(15, "DISKS04.ICO")
        Me.ImageList1.Images.SetKeyName(16, "DRIVEDSC.ICO")
        Me.ImageList1.Images.SetKeyName(17, "DRIVENET.ICO")
        Me.ImageList1.Images.SetKeyName(18, "EARTH.ICO")
        Me.ImageList1.Images.SetKeyName(19, "ENTIRNET.ICO")
        Me.ImageList1.Images.SetKeyName(20, "EXPLORER.ICO")
        Me.ImageList1.Images.SetKeyName(21, "KEY04.ICO")
        Me.ImageList1.Images.SetKeyName(22, "LITENING.ICO")
        Me.ImageList1.Images.SetKeyName(23, "Misc02.ico")
        Me.ImageList1.Images.SetKeyName(24, "MISC06.ICO")
        Me.ImageList1.Images.SetKeyName(25, "MISC13.ICO")
        Me.ImageList1.Images.SetKeyName(26, "MISC14.ICO")
        Me.ImageList1.Images.SetKeyName(27, "MISC15.ICO")
        Me.ImageList1.Images.SetKeyName(28, "MISC16A.ICO")
        Me.ImageList1.Images.SetKeyName(29, "MISC16B.ICO")
        Me.ImageList1.Images.SetKeyName(30, "MISC17A.ICO")
        Me.ImageList1.Images.SetKeyName(31, "MISC17B.ICO")
        Me.ImageList1.Images.SetKeyName(32, "MISC18.ICO")
        Me.ImageList1.Images.SetKeyName(33, "MISC19.ICO")
        Me.ImageList1.Images.SetKeyName(34, "MISC20.ICO")
        Me.ImageList1.Images.SetKeyName(35, "MISC21.ICO")
        Me.ImageList1.Images.SetKeyName(36, "MISC22.ICO")
        Me.ImageList1.Images.SetKeyName(37, "MISC25.ICO")
        Me.ImageList1.Images.SetKeyName(38, "MISC26.ICO")
        Me.ImageList1.Images.SetKeyName(39, "MISC27.ICO")
        Me.ImageList1.Images.SetKeyName(40, "MISC28.ICO")
        Me.ImageList1.Images.SetKeyName(41, "MISC30.ICO")
        Me.ImageList1.Images.SetKeyName(42, "MISC1056.ICO")
        Me.ImageList1.Images.SetKeyName(43, "MISC2041.ICO")
        Me.ImageList1.Images.SetKeyName(44, "MISC2042.ICO")
        Me.ImageList1.Images.SetKeyName(45, "MSGBOX02.ICO")
        Me.ImageList1.Images.SetKeyName(46, "mspaint.ico")
        Me.ImageList1.Images.SetKeyName(47, "Music6.ico")
        Me.ImageList1.Images.SetKeyName(48, "MYCOMP.ICO")
        Me.ImageList1.Images.SetKeyName(49, "NETW0009.ICO")
        Me.ImageList1.Images.SetKeyName(50, "network98.ico")
        Me.ImageList1.Images.SetKeyName(51, "Network Disconnected.ico")
        Me.ImageList1.Images.SetKeyName(52, "Network Drive Connected.ico")
        Me.ImageList1.Images.SetKeyName(53, "NEWSAT.ICO")
        Me.ImageList1.Images.SetKeyName(54, "NOTE03.ICO")
        Me.ImageList1.Images.SetKeyName(55, "NOTE04.ICO")
        Me.ImageList1.Images.SetKeyName(56, "NOTE11.ICO")
        Me.ImageList1.Images.SetKeyName(57, "NOTE12.ICO")
        Me.ImageList1.Images.SetKeyName(58, "NOTE16.ICO")
        Me.ImageList1.Images.SetKeyName(59, "Object2.ico")
        Me.ImageList1.Images.SetKeyName(60, "Object.ico")
        Me.ImageList1.Images.SetKeyName(61, "office02.ico")
        Me.ImageList1.Images.SetKeyName(62, "OPENFOLD.ICO")
        Me.ImageList1.Images.SetKeyName(63, "output_wnd.ico")
        Me.ImageList1.Images.SetKeyName(64, "PC.ICO")
        Me.ImageList1.Images.SetKeyName(65, "PEN01.ICO")
        Me.ImageList1.Images.SetKeyName(66, "PEN04.ICO")
        Me.ImageList1.Images.SetKeyName(67, "PEN05.ICO")
        Me.ImageList1.Images.SetKeyName(68, "PENCIL02.ICO")
        Me.ImageList1.Images.SetKeyName(69, "PENCIL05.ICO")
        Me.ImageList1.Images.SetKeyName(70, "PENCIL06.ICO")
        Me.ImageList1.Images.SetKeyName(71, "Phone.ico")
        Me.ImageList1.Images.SetKeyName(72, "Pnp1.ico")
        Me.ImageList1.Images.SetKeyName(73, "Pnp3.ico")
        Me.ImageList1.Images.SetKeyName(74, "Pnp.ico")
        Me.ImageList1.Images.SetKeyName(75, "POINT02.ICO")
        Me.ImageList1.Images.SetKeyName(76, "POINT03.ICO")
        Me.ImageList1.Images.SetKeyName(77, "POINT04.ICO")
        Me.ImageList1.Images.SetKeyName(78, "POINT05.ICO")
        Me.ImageList1.Images.SetKeyName(79, "PRINTFLD.ICO")
        Me.ImageList1.Images.SetKeyName(80, "properties_wnd.ico")
        Me.ImageList1.Images.SetKeyName(81, "RazorArt_Ipack Configuration Settings.ico")
        Me.ImageList1.Images.SetKeyName(82, "RECYFULL.ICO")
        Me.ImageList1.Images.SetKeyName(83, "REFRESH.ICO")
        Me.ImageList1.Images.SetKeyName(84, "SECUR06.ICO")
        Me.ImageList1.Images.SetKeyName(85, "SETTINGS.ICO")
        Me.ImageList1.Images.SetKeyName(86, "Shut Down.ico")
        Me.ImageList1.Images.SetKeyName(87, "sign077.ico")
        Me.ImageList1.Images.SetKeyName(88, "sign078.ico")
        Me.ImageList1.Images.SetKeyName(89, "SPANNER.ICO")
        Me.ImageList1.Images.SetKeyName(90, "TIMER01.ICO")
        Me.ImageList1.Images.SetKeyName(91, "TRFFC09.ICO")
        Me.ImageList1.Images.SetKeyName(92, "TRFFC14.ICO")
        Me.ImageList1.Images.SetKeyName(93, "W95MBX01.ICO")
        Me.ImageList1.Images.SetKeyName(94, "W95MBX03.ICO")
        Me.ImageList1.Images.SetKeyName(95, "W95MBX04.ICO")
        Me.ImageList1.Images.SetKeyName(96, "war2.ico")
        Me.ImageList1.Images.SetKeyName(97, "war3.ico")
        Me.ImageList1.Images.SetKeyName(98, "wars01.ico")
        Me.ImageList1.Images.SetKeyName(99, "wars02.ico")
        Me.ImageList1.Images.SetKeyName(100, "WASTE.ICO")
        Me.ImageList1.Images.SetKeyName(101, "WO_MYCOM.ICO")
        Me.ImageList1.Images.SetKeyName(102, "WO_MYDOC.ICO")
        Me.ImageList1.Images.SetKeyName(103, "保存.ico")
        Me.ImageList1.Images.SetKeyName(104, "编号.ico")
        Me.ImageList1.Images.SetKeyName(105, "表格和边框.ico")
        Me.ImageList1.Images.SetKeyName(106, "插入表格.ico")
        Me.ImageList1.Images.SetKeyName(107, "插入超级链接.ico")
        Me.ImageList1.Images.SetKeyName(108, "撤销.ico")
        Me.ImageList1.Images.SetKeyName(109, "打开.ico")
        Me.ImageList1.Images.SetKeyName(110, "打印.ico")
        Me.ImageList1.Images.SetKeyName(111, "分散对齐.ico")
        Me.ImageList1.Images.SetKeyName(112, "复件 RazorArt_Ipack Configuration Settings.ico")
        Me.ImageList1.Images.SetKeyName(113, "复制.ico")
        Me.ImageList1.Images.SetKeyName(114, "格式刷.ico")
        Me.ImageList1.Images.SetKeyName(115, "更改文字方向.ico")
        Me.ImageList1.Images.SetKeyName(116, "恢复.ico")
        Me.ImageList1.Images.SetKeyName(117, "绘图.ico")
        Me.ImageList1.Images.SetKeyName(118, "加粗.ico")
        Me.ImageList1.Images.SetKeyName(119, "剪切.ico")
        Me.ImageList1.Images.SetKeyName(120, "拼写和语法.ico")
        Me.ImageList1.Images.SetKeyName(121, "倾斜.ico")
        Me.ImageList1.Images.SetKeyName(122, "全部大写.ico")
        Me.ImageList1.Images.SetKeyName(123, "上标.ico")
        Me.ImageList1.Images.SetKeyName(124, "文档结构图.ico")
        Me.ImageList1.Images.SetKeyName(125, "下标.ico")
        Me.ImageList1.Images.SetKeyName(126, "下划线.ico")
        Me.ImageList1.Images.SetKeyName(127, "显示隐藏.ico")
        Me.ImageList1.Images.SetKeyName(128, "新建.ico")
        Me.ImageList1.Images.SetKeyName(129, "预览.ico")
        Me.ImageList1.Images.SetKeyName(130, "粘贴.ico")
        Me.ImageList1.Images.SetKeyName(131, "My Computer.ico")
        Me.ImageList1.Images.SetKeyName(132, "MONITOR1.ICO")
        Me.ImageList1.Images.SetKeyName(133, "MONITOR.ICO")
        Me.ImageList1.Images.SetKeyName(134, "PowerDes.ico")
        Me.ImageList1.Images.SetKeyName(135, "Acropolis.ico")
        Me.ImageList1.Images.SetKeyName(136, "audio03.ico")
        Me.ImageList1.Images.SetKeyName(137, "automgr1.ico")
        Me.ImageList1.Images.SetKeyName(138, "automgr.ico")
        Me.ImageList1.Images.SetKeyName(139, "boogieba.ico")
        Me.ImageList1.Images.SetKeyName(140, "Book2.ico")
        Me.ImageList1.Images.SetKeyName(141, "CARDFILE.ICO")
        Me.ImageList1.Images.SetKeyName(142, "Chart1.ico")
        Me.ImageList1.Images.SetKeyName(143, "Chemistry.ico")
        Me.ImageList1.Images.SetKeyName(144, "DZYX.ico")
        Me.ImageList1.Images.SetKeyName(145, "Emailbox.ico")
        Me.ImageList1.Images.SetKeyName(146, "Internet.ico")
        Me.ImageList1.Images.SetKeyName(147, "LeapFTP.ico")
        Me.ImageList1.Images.SetKeyName(148, "MONITOR1.ICO")
        Me.ImageList1.Images.SetKeyName(149, "msconfig.ico")
        Me.ImageList1.Images.SetKeyName(150, "NetScanT.ico")
        Me.ImageList1.Images.SetKeyName(151, "NETW0028.ICO")
        Me.ImageList1.Images.SetKeyName(152, "NETW0029.ICO")
        Me.ImageList1.Images.SetKeyName(153, "NEWSAT.ICO")
        Me.ImageList1.Images.SetKeyName(154, "office02.ico")
        '
        'TimerRead
        '
        Me.TimerRead.Interval = 1
        '
        'TimerOver
        '
        Me.TimerOver.Interval = 2000
        '
        'dgDevice
        '
        Me.dgDevice.AllowDrop = True
        Me.dgDevice.AllowUserToAddRows = False
        Me.dgDevice.AllowUserToDeleteRows = False
        Me.dgDevice.AllowUserToOrderColumns = True
        Me.dgDevice.AllowUserToResizeRows = False
        Me.dgDevice.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.dgDevice.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgDevice.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgDevice.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.addr_, Me.status_, Me.name_, Me.type_})
        Me.dgDevice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgDevice.ImeMode = System.Windows.Forms.ImeMode.On
        Me.dgDevice.Location = New System.Drawing.Point(0, 0)
        Me.dgDevice.MultiSelect = False
        Me.dgDevice.Name = "dgDevice"
        Me.dgDevice.ReadOnly = True
        Me.dgDevice.RowHeadersVisible = False
        Me.dgDevice.RowTemplate.Height = 20
        Me.dgDevice.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgDevice.Size = New System.Drawing.Size(361, 542)
        Me.dgDevice.TabIndex = 12
        '
        'addr_
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.addr_.DefaultCellStyle = DataGridViewCellStyle1
        Me.addr_.HeaderText = "Addr"
        Me.addr_.Name = "addr_"
        Me.addr_.ReadOnly = True
        Me.addr_.Width = 50
        '
        'status_
        '
        Me.status_.HeaderText = "Status"
        Me.status_.Name = "status_"
        Me.status_.ReadOnly = True
        Me.status_.Width = 80
        '
        'name_
        '
        Me.name_.HeaderText = "Name"
        Me.name_.Name = "name_"
        Me.name_.ReadOnly = True
        Me.name_.Visible = False
        Me.name_.Width = 160
        '
        'type_
        '
        Me.type_.HeaderText = "Type"
        Me.type_.Name = "type_"
        Me.type_.ReadOnly = True
        Me.type_.Width = 180
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.btnClear)
        Me.Panel1.Controls.Add(Me.btnSrc)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 542)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(361, 26)
        Me.Panel1.TabIndex = 21
        '
        'btnClear
        '
        Me.btnClear.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClear.Image = My.Resources.WASTE
        Me.btnClear.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClear.Location = New System.Drawing.Point(293, 0)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(68, 26)
        Me.btnClear.TabIndex = 3
        Me.btnClear.Text = "Clear "
        Me.btnClear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnSrc
        '
        Me.btnSrc.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnSrc.Image = My.Resources.EXPLORER
        Me.btnSrc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSrc.Location = New System.Drawing.Point(0, 0)
        Me.btnSrc.Name = "btnSrc"
        Me.btnSrc.Size = New System.Drawing.Size(101, 26)
        Me.btnSrc.TabIndex = 0
        Me.btnSrc.Text = "Scan Device"
        Me.btnSrc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSrc.UseVisualStyleBackColor = True
        '
        'TimContent
        '
        Me.TimContent.Enabled = True
        Me.TimContent.Interval = 500
        '
        'TimOverDaLi
        '
        Me.TimOverDaLi.Interval = 200
        '
        'TimTwinkle
        '
        Me.TimTwinkle.Interval = 500
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1
        '
        'ofdDevice
        '
        Me.ofdDevice.FileName = "OpenFileDialog1"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.dgDevice)
        Me.Panel8.Controls.Add(Me.Panel1)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel8.Location = New System.Drawing.Point(0, 49)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(361, 568)
        Me.Panel8.TabIndex = 22
        '
        'TimerShowMonitor
        '
        Me.TimerShowMonitor.Enabled = True
        Me.TimerShowMonitor.Interval = 1
        '
        'TimerReadCash
        '
        Me.TimerReadCash.Interval = 1
        '
        'masterFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1031, 639)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "masterFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DALI Tools(V2.3.0) for Dorrelio"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tpControl.ResumeLayout(False)
        Me.pl1.ResumeLayout(False)
        Me.groSceneControl.ResumeLayout(False)
        Me.groSceneControl.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.groStatus.ResumeLayout(False)
        Me.groStatus.PerformLayout()
        CType(Me.tbBrightness, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpParameterSettings.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.traMaxDimValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.traMinDimValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.traFailedDimValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TraPowerOnDimValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.traFadeTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.traFadeRate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpGroupSetting.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        CType(Me.dgGroup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panGroup.ResumeLayout(False)
        Me.panGroup.PerformLayout()
        Me.tpScene0.ResumeLayout(False)
        Me.PanScene.ResumeLayout(False)
        Me.PanScene.PerformLayout()
        CType(Me.traScene15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.traScene14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.traScene13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.traScene12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.traScene11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.traScene10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.traScene9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.traScene8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.traScene7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.traScene6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.traScene5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.traScene4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.traScene3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.traScene2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.traScene1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.traScene0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpAutoControl.ResumeLayout(False)
        CType(Me.dgCommand, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.tpMonitor.ResumeLayout(False)
        CType(Me.dgMonitor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.dgDevice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

End Class
