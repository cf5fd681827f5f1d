Partial Class frmBluetoothServer
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBluetoothServer))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtBTDeviceAddress = New System.Windows.Forms.TextBox()
        Me.btnRadioRefresh = New System.Windows.Forms.Button()
        Me.btnRadioReadInfo = New System.Windows.Forms.Button()
        Me.lblBTDeviceSupported = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblBTDeviceName = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblBTDeviceMode = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblBTManufacturer = New System.Windows.Forms.Label()
        Me.lblBTClassOfDevice = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.LinkLblAbort = New System.Windows.Forms.LinkLabel()
        Me.txtDevAddress = New System.Windows.Forms.TextBox()
        Me.chkForceSend = New System.Windows.Forms.CheckBox()
        Me.lblProgress2 = New System.Windows.Forms.Label()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.progressRS = New System.Windows.Forms.ProgressBar()
        Me.btnSend = New System.Windows.Forms.Button()
        Me.btnDeviceReadInfo = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblDevAuthent = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblDevClass = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblDevName = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblDevConnected = New System.Windows.Forms.Label()
        Me.cbDevices = New System.Windows.Forms.ComboBox()
        Me.btnDiscover = New System.Windows.Forms.Button()
        Me.lstLog = New System.Windows.Forms.ListBox()
        Me.tDiscoverDevices = New System.Windows.Forms.Timer(Me.components)
        Me.tRememberDevices = New System.Windows.Forms.Timer(Me.components)
        Me.pboBt = New System.Windows.Forms.PictureBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ImageListNotify = New System.Windows.Forms.ImageList(Me.components)
        Me.lblFilesSizeTotal = New System.Windows.Forms.Label()
        Me.lblFilesSentSize = New System.Windows.Forms.Label()
        Me.lblFilesReceivedSize = New System.Windows.Forms.Label()
        Me.lblFilesNoTotal = New System.Windows.Forms.Label()
        Me.lblFilesSentNo = New System.Windows.Forms.Label()
        Me.lblFilesReceivedNo = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.lblSuccess = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.lblFilesReceivedBadNo = New System.Windows.Forms.Label()
        Me.lblFilesForbiddenNo = New System.Windows.Forms.Label()
        Me.lblFilesGoneNo = New System.Windows.Forms.Label()
        Me.lblFilesTimeOutNo = New System.Windows.Forms.Label()
        Me.lblFilesErrorNo = New System.Windows.Forms.Label()
        Me.lblFilesNoTotalBad = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.lblOthers = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.lblSony = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.lblSamsung = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.lblNokia = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.lblNoTotalDiscoveredDev = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lblNoDiscoveredDev = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.lblNoIgnoredDev = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.lblNoForbiddenDev = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.lblNoTotalDev = New System.Windows.Forms.Label()
        Me.lblNoNotActiveDev = New System.Windows.Forms.Label()
        Me.lblNoActiveDev = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.lstNotActiveDevices = New System.Windows.Forms.ListBox()
        Me.lstActiveDevices = New System.Windows.Forms.ListBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lstIgnoreDevices = New System.Windows.Forms.ListBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.pbDiscoverL = New System.Windows.Forms.ProgressBar()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lblTdiscoverL = New System.Windows.Forms.Label()
        Me.pbRememberPause = New System.Windows.Forms.ProgressBar()
        Me.pbDiscoverPause = New System.Windows.Forms.ProgressBar()
        Me.lblTremember = New System.Windows.Forms.Label()
        Me.lblTdiscover = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.LinklblClearActDev = New System.Windows.Forms.LinkLabel()
        Me.LinklblClearNotActDev = New System.Windows.Forms.LinkLabel()
        Me.LinklblClearIgnorDev = New System.Windows.Forms.LinkLabel()
        Me.tDiscoverPause = New System.Windows.Forms.Timer(Me.components)
        Me.tRememberPause = New System.Windows.Forms.Timer(Me.components)
        Me.tBtTimer = New System.Windows.Forms.Timer(Me.components)
        Me.tRSprogress = New System.Windows.Forms.Timer(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.lblSMconns = New System.Windows.Forms.Label()
        Me.lblSOconns = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.lblRMconns = New System.Windows.Forms.Label()
        Me.lblROconns = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.lblDMconns = New System.Windows.Forms.Label()
        Me.lblDOconns = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.LinklblClearForbDev = New System.Windows.Forms.LinkLabel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.lstForbiddenDevices = New System.Windows.Forms.ListBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpRadioStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusCpu1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpCPUusage = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusCpu2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel6 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusMem1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpMEMusage = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusMem2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.RadioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBtRadioModeDiscoverable = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBtRadioModeConnectable = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBtRadioModePowerOff = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReceiveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBtRadioReceiveStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBtRadioReceiveStop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBtRadioSend = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuBtRadioReadInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.DevicesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBtDeviceDiscover = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuBtDevicesList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuBtDeviceReadInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ServerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuServerStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuServerStop = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuServerOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuIO = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExtraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuIOExplorer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRSSExplorer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPersonalCodesExplorer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCampaignManager = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAdminControl = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNetworkDownload = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNetworkUpload = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuBTtimer = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuScheduler = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLogViewer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLogViewerExt = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuContents = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuShowHints = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRegister = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuContextNotifyShow = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuContextNotifySettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuContextNotifyServerOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuContextNotifyIOExplorer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuContextNotifyLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuContextNotifyExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tCpuMemUsage = New System.Windows.Forms.Timer(Me.components)
        Me.tCampaign = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblActPPC = New System.Windows.Forms.Label()
        Me.ImageListAct = New System.Windows.Forms.ImageList(Me.components)
        Me.lblActChat = New System.Windows.Forms.Label()
        Me.lblActLottery = New System.Windows.Forms.Label()
        Me.lblActOrdering = New System.Windows.Forms.Label()
        Me.lblActReceiving = New System.Windows.Forms.Label()
        Me.lblActTimer = New System.Windows.Forms.Label()
        Me.lblActCampaign = New System.Windows.Forms.Label()
        Me.lblActRSS = New System.Windows.Forms.Label()
        Me.lblActServer = New System.Windows.Forms.Label()
        Me.lblActPersonal = New System.Windows.Forms.Label()
        Me.AxWinsock1 = New AxMSWinsockLib.AxWinsock()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.pboBt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.AxWinsock1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtBTDeviceAddress)
        Me.GroupBox1.Controls.Add(Me.btnRadioRefresh)
        Me.GroupBox1.Controls.Add(Me.btnRadioReadInfo)
        Me.GroupBox1.Controls.Add(Me.lblBTDeviceSupported)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.lblBTDeviceName)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.lblBTDeviceMode)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.lblBTManufacturer)
        Me.GroupBox1.Controls.Add(Me.lblBTClassOfDevice)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 27)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(247, 213)
        Me.GroupBox1.TabIndex = 45
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Radio info"
        '
        'txtBTDeviceAddress
        '
        Me.txtBTDeviceAddress.BackColor = System.Drawing.Color.White
        Me.txtBTDeviceAddress.Location = New System.Drawing.Point(87, 123)
        Me.txtBTDeviceAddress.Name = "txtBTDeviceAddress"
        Me.txtBTDeviceAddress.ReadOnly = True
        Me.txtBTDeviceAddress.Size = New System.Drawing.Size(153, 20)
        Me.txtBTDeviceAddress.TabIndex = 31
        '
        'btnRadioRefresh
        '
        Me.btnRadioRefresh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRadioRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnRadioRefresh.Image = CType(resources.GetObject("btnRadioRefresh.Image"), System.Drawing.Image)
        Me.btnRadioRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRadioRefresh.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRadioRefresh.Location = New System.Drawing.Point(7, 181)
        Me.btnRadioRefresh.Name = "btnRadioRefresh"
        Me.btnRadioRefresh.Size = New System.Drawing.Size(75, 23)
        Me.btnRadioRefresh.TabIndex = 30
        Me.btnRadioRefresh.Text = "Refresh"
        Me.btnRadioRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnRadioRefresh, "Refresh BT radio initalization")
        '
        'btnRadioReadInfo
        '
        Me.btnRadioReadInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRadioReadInfo.Image = CType(resources.GetObject("btnRadioReadInfo.Image"), System.Drawing.Image)
        Me.btnRadioReadInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRadioReadInfo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRadioReadInfo.Location = New System.Drawing.Point(166, 181)
        Me.btnRadioReadInfo.Name = "btnRadioReadInfo"
        Me.btnRadioReadInfo.Size = New System.Drawing.Size(75, 23)
        Me.btnRadioReadInfo.TabIndex = 29
        Me.btnRadioReadInfo.Text = "Read info"
        Me.btnRadioReadInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnRadioReadInfo, "Read BT radio info")
        '
        'lblBTDeviceSupported
        '
        Me.lblBTDeviceSupported.BackColor = System.Drawing.Color.White
        Me.lblBTDeviceSupported.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBTDeviceSupported.ForeColor = System.Drawing.Color.Black
        Me.lblBTDeviceSupported.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBTDeviceSupported.Location = New System.Drawing.Point(87, 74)
        Me.lblBTDeviceSupported.Name = "lblBTDeviceSupported"
        Me.lblBTDeviceSupported.Size = New System.Drawing.Size(153, 21)
        Me.lblBTDeviceSupported.TabIndex = 24
        Me.lblBTDeviceSupported.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(6, 73)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(75, 23)
        Me.Label17.TabIndex = 23
        Me.Label17.Text = "Is supported:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(6, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 23)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Class:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBTDeviceName
        '
        Me.lblBTDeviceName.BackColor = System.Drawing.Color.White
        Me.lblBTDeviceName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBTDeviceName.ForeColor = System.Drawing.Color.Black
        Me.lblBTDeviceName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBTDeviceName.Location = New System.Drawing.Point(87, 98)
        Me.lblBTDeviceName.Name = "lblBTDeviceName"
        Me.lblBTDeviceName.Size = New System.Drawing.Size(153, 21)
        Me.lblBTDeviceName.TabIndex = 16
        Me.lblBTDeviceName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(6, 97)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 23)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Name:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(6, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 23)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Manufacturer:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(6, 121)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(75, 23)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Address:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBTDeviceMode
        '
        Me.lblBTDeviceMode.BackColor = System.Drawing.Color.White
        Me.lblBTDeviceMode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBTDeviceMode.ForeColor = System.Drawing.Color.Black
        Me.lblBTDeviceMode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBTDeviceMode.Location = New System.Drawing.Point(87, 146)
        Me.lblBTDeviceMode.Name = "lblBTDeviceMode"
        Me.lblBTDeviceMode.Size = New System.Drawing.Size(153, 21)
        Me.lblBTDeviceMode.TabIndex = 20
        Me.lblBTDeviceMode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(6, 145)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(75, 23)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Mode:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBTManufacturer
        '
        Me.lblBTManufacturer.BackColor = System.Drawing.Color.White
        Me.lblBTManufacturer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBTManufacturer.ForeColor = System.Drawing.Color.Black
        Me.lblBTManufacturer.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBTManufacturer.Location = New System.Drawing.Point(87, 25)
        Me.lblBTManufacturer.Name = "lblBTManufacturer"
        Me.lblBTManufacturer.Size = New System.Drawing.Size(153, 21)
        Me.lblBTManufacturer.TabIndex = 12
        Me.lblBTManufacturer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBTClassOfDevice
        '
        Me.lblBTClassOfDevice.BackColor = System.Drawing.Color.White
        Me.lblBTClassOfDevice.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBTClassOfDevice.ForeColor = System.Drawing.Color.Black
        Me.lblBTClassOfDevice.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBTClassOfDevice.Location = New System.Drawing.Point(87, 49)
        Me.lblBTClassOfDevice.Name = "lblBTClassOfDevice"
        Me.lblBTClassOfDevice.Size = New System.Drawing.Size(153, 21)
        Me.lblBTClassOfDevice.TabIndex = 14
        Me.lblBTClassOfDevice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.LinkLblAbort)
        Me.GroupBox2.Controls.Add(Me.txtDevAddress)
        Me.GroupBox2.Controls.Add(Me.chkForceSend)
        Me.GroupBox2.Controls.Add(Me.lblProgress2)
        Me.GroupBox2.Controls.Add(Me.lblProgress)
        Me.GroupBox2.Controls.Add(Me.progressRS)
        Me.GroupBox2.Controls.Add(Me.btnSend)
        Me.GroupBox2.Controls.Add(Me.btnDeviceReadInfo)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.lblDevAuthent)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.lblDevClass)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.lblDevName)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.lblDevConnected)
        Me.GroupBox2.Controls.Add(Me.cbDevices)
        Me.GroupBox2.Controls.Add(Me.btnDiscover)
        Me.GroupBox2.Location = New System.Drawing.Point(261, 27)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(264, 213)
        Me.GroupBox2.TabIndex = 46
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Device(s) info"
        '
        'LinkLblAbort
        '
        Me.LinkLblAbort.AutoSize = True
        Me.LinkLblAbort.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLblAbort.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLblAbort.Location = New System.Drawing.Point(11, 165)
        Me.LinkLblAbort.Name = "LinkLblAbort"
        Me.LinkLblAbort.Size = New System.Drawing.Size(31, 13)
        Me.LinkLblAbort.TabIndex = 68
        Me.LinkLblAbort.TabStop = True
        Me.LinkLblAbort.Text = "abort"
        Me.ToolTip1.SetToolTip(Me.LinkLblAbort, "Abort current sending")
        Me.LinkLblAbort.Visible = False
        '
        'txtDevAddress
        '
        Me.txtDevAddress.BackColor = System.Drawing.Color.White
        Me.txtDevAddress.Location = New System.Drawing.Point(103, 97)
        Me.txtDevAddress.Name = "txtDevAddress"
        Me.txtDevAddress.ReadOnly = True
        Me.txtDevAddress.Size = New System.Drawing.Size(153, 20)
        Me.txtDevAddress.TabIndex = 67
        '
        'chkForceSend
        '
        Me.chkForceSend.AutoSize = True
        Me.chkForceSend.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkForceSend.Location = New System.Drawing.Point(89, 186)
        Me.chkForceSend.Name = "chkForceSend"
        Me.chkForceSend.Size = New System.Drawing.Size(15, 14)
        Me.chkForceSend.TabIndex = 66
        Me.ToolTip1.SetToolTip(Me.chkForceSend, "Force sending of 'Server Options'" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "selected file to selec" & _
                "ted BT device.")
        Me.chkForceSend.UseVisualStyleBackColor = True
        '
        'lblProgress2
        '
        Me.lblProgress2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProgress2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblProgress2.Location = New System.Drawing.Point(111, 194)
        Me.lblProgress2.Name = "lblProgress2"
        Me.lblProgress2.Size = New System.Drawing.Size(60, 13)
        Me.lblProgress2.TabIndex = 65
        Me.lblProgress2.Text = "0 KB"
        Me.lblProgress2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblProgress2.Visible = False
        '
        'lblProgress
        '
        Me.lblProgress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProgress.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblProgress.Location = New System.Drawing.Point(111, 181)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(60, 13)
        Me.lblProgress.TabIndex = 64
        Me.lblProgress.Text = "0 KB"
        Me.lblProgress.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblProgress.Visible = False
        '
        'progressRS
        '
        Me.progressRS.BackColor = System.Drawing.Color.White
        Me.progressRS.ForeColor = System.Drawing.Color.RoyalBlue
        Me.progressRS.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.progressRS.Location = New System.Drawing.Point(48, 167)
        Me.progressRS.Name = "progressRS"
        Me.progressRS.Size = New System.Drawing.Size(208, 10)
        Me.progressRS.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.progressRS.TabIndex = 63
        Me.progressRS.Visible = False
        '
        'btnSend
        '
        Me.btnSend.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSend.Image = CType(resources.GetObject("btnSend.Image"), System.Drawing.Image)
        Me.btnSend.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSend.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSend.Location = New System.Drawing.Point(8, 181)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(75, 23)
        Me.btnSend.TabIndex = 46
        Me.btnSend.Text = "Send"
        Me.btnSend.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnSend, "Send file to selected BT device")
        '
        'btnDeviceReadInfo
        '
        Me.btnDeviceReadInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDeviceReadInfo.Image = CType(resources.GetObject("btnDeviceReadInfo.Image"), System.Drawing.Image)
        Me.btnDeviceReadInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDeviceReadInfo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDeviceReadInfo.Location = New System.Drawing.Point(183, 181)
        Me.btnDeviceReadInfo.Name = "btnDeviceReadInfo"
        Me.btnDeviceReadInfo.Size = New System.Drawing.Size(75, 23)
        Me.btnDeviceReadInfo.TabIndex = 45
        Me.btnDeviceReadInfo.Text = "Read info"
        Me.btnDeviceReadInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnDeviceReadInfo, "Read BT device info")
        '
        'Label10
        '
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(6, 144)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(85, 23)
        Me.Label10.TabIndex = 31
        Me.Label10.Text = "Authenticated:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDevAuthent
        '
        Me.lblDevAuthent.BackColor = System.Drawing.Color.White
        Me.lblDevAuthent.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDevAuthent.ForeColor = System.Drawing.Color.Black
        Me.lblDevAuthent.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDevAuthent.Location = New System.Drawing.Point(104, 144)
        Me.lblDevAuthent.Name = "lblDevAuthent"
        Me.lblDevAuthent.Size = New System.Drawing.Size(152, 21)
        Me.lblDevAuthent.TabIndex = 32
        Me.lblDevAuthent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(6, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 23)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Address:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDevClass
        '
        Me.lblDevClass.BackColor = System.Drawing.Color.White
        Me.lblDevClass.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDevClass.ForeColor = System.Drawing.Color.Black
        Me.lblDevClass.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDevClass.Location = New System.Drawing.Point(104, 48)
        Me.lblDevClass.Name = "lblDevClass"
        Me.lblDevClass.Size = New System.Drawing.Size(152, 21)
        Me.lblDevClass.TabIndex = 24
        Me.lblDevClass.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(6, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(85, 23)
        Me.Label8.TabIndex = 23
        Me.Label8.Text = "Class:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDevName
        '
        Me.lblDevName.BackColor = System.Drawing.Color.White
        Me.lblDevName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDevName.ForeColor = System.Drawing.Color.Black
        Me.lblDevName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDevName.Location = New System.Drawing.Point(104, 72)
        Me.lblDevName.Name = "lblDevName"
        Me.lblDevName.Size = New System.Drawing.Size(152, 21)
        Me.lblDevName.TabIndex = 26
        Me.lblDevName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(6, 72)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(85, 23)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "Name:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(6, 120)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(85, 23)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "Connected:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDevConnected
        '
        Me.lblDevConnected.BackColor = System.Drawing.Color.White
        Me.lblDevConnected.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDevConnected.ForeColor = System.Drawing.Color.Black
        Me.lblDevConnected.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDevConnected.Location = New System.Drawing.Point(104, 120)
        Me.lblDevConnected.Name = "lblDevConnected"
        Me.lblDevConnected.Size = New System.Drawing.Size(152, 21)
        Me.lblDevConnected.TabIndex = 28
        Me.lblDevConnected.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbDevices
        '
        Me.cbDevices.BackColor = System.Drawing.Color.White
        Me.cbDevices.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbDevices.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDevices.ForeColor = System.Drawing.Color.Black
        Me.cbDevices.ItemHeight = 13
        Me.cbDevices.Location = New System.Drawing.Point(104, 24)
        Me.cbDevices.Name = "cbDevices"
        Me.cbDevices.Size = New System.Drawing.Size(152, 21)
        Me.cbDevices.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cbDevices, "Select discovered BT device")
        '
        'btnDiscover
        '
        Me.btnDiscover.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDiscover.Image = CType(resources.GetObject("btnDiscover.Image"), System.Drawing.Image)
        Me.btnDiscover.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDiscover.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDiscover.Location = New System.Drawing.Point(6, 24)
        Me.btnDiscover.Name = "btnDiscover"
        Me.btnDiscover.Size = New System.Drawing.Size(75, 23)
        Me.btnDiscover.TabIndex = 9
        Me.btnDiscover.Text = "Discover"
        Me.btnDiscover.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnDiscover, "Discover devices that are in range")
        '
        'lstLog
        '
        Me.lstLog.BackColor = System.Drawing.Color.White
        Me.lstLog.ForeColor = System.Drawing.Color.Black
        Me.lstLog.HorizontalScrollbar = True
        Me.lstLog.Location = New System.Drawing.Point(8, 430)
        Me.lstLog.Name = "lstLog"
        Me.lstLog.Size = New System.Drawing.Size(624, 212)
        Me.lstLog.TabIndex = 47
        '
        'tDiscoverDevices
        '
        Me.tDiscoverDevices.Interval = 60000
        '
        'tRememberDevices
        '
        Me.tRememberDevices.Interval = 3600000
        '
        'pboBt
        '
        Me.pboBt.BackColor = System.Drawing.SystemColors.Control
        Me.pboBt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pboBt.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pboBt.Location = New System.Drawing.Point(7, 294)
        Me.pboBt.Name = "pboBt"
        Me.pboBt.Size = New System.Drawing.Size(88, 128)
        Me.pboBt.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pboBt.TabIndex = 50
        Me.pboBt.TabStop = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "bluetooth_off.jpg")
        Me.ImageList1.Images.SetKeyName(1, "bluetooth_on.jpg")
        Me.ImageList1.Images.SetKeyName(2, "bluetooth_search.jpg")
        Me.ImageList1.Images.SetKeyName(3, "bluetooth_recieve.jpg")
        Me.ImageList1.Images.SetKeyName(4, "bluetooth_send.jpg")
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "BlueMarket pro"
        Me.NotifyIcon1.Visible = True
        '
        'ImageListNotify
        '
        Me.ImageListNotify.ImageStream = CType(resources.GetObject("ImageListNotify.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListNotify.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListNotify.Images.SetKeyName(0, "")
        Me.ImageListNotify.Images.SetKeyName(1, "")
        Me.ImageListNotify.Images.SetKeyName(2, "")
        Me.ImageListNotify.Images.SetKeyName(3, "")
        Me.ImageListNotify.Images.SetKeyName(4, "")
        '
        'lblFilesSizeTotal
        '
        Me.lblFilesSizeTotal.BackColor = System.Drawing.Color.White
        Me.lblFilesSizeTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFilesSizeTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilesSizeTotal.ForeColor = System.Drawing.Color.Black
        Me.lblFilesSizeTotal.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFilesSizeTotal.Location = New System.Drawing.Point(216, 75)
        Me.lblFilesSizeTotal.Name = "lblFilesSizeTotal"
        Me.lblFilesSizeTotal.Size = New System.Drawing.Size(72, 21)
        Me.lblFilesSizeTotal.TabIndex = 39
        Me.lblFilesSizeTotal.Text = "0"
        Me.lblFilesSizeTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFilesSentSize
        '
        Me.lblFilesSentSize.BackColor = System.Drawing.Color.White
        Me.lblFilesSentSize.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFilesSentSize.ForeColor = System.Drawing.Color.Black
        Me.lblFilesSentSize.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFilesSentSize.Location = New System.Drawing.Point(216, 54)
        Me.lblFilesSentSize.Name = "lblFilesSentSize"
        Me.lblFilesSentSize.Size = New System.Drawing.Size(72, 21)
        Me.lblFilesSentSize.TabIndex = 38
        Me.lblFilesSentSize.Text = "0"
        Me.lblFilesSentSize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFilesReceivedSize
        '
        Me.lblFilesReceivedSize.BackColor = System.Drawing.Color.White
        Me.lblFilesReceivedSize.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFilesReceivedSize.ForeColor = System.Drawing.Color.Black
        Me.lblFilesReceivedSize.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFilesReceivedSize.Location = New System.Drawing.Point(216, 33)
        Me.lblFilesReceivedSize.Name = "lblFilesReceivedSize"
        Me.lblFilesReceivedSize.Size = New System.Drawing.Size(72, 21)
        Me.lblFilesReceivedSize.TabIndex = 37
        Me.lblFilesReceivedSize.Text = "0"
        Me.lblFilesReceivedSize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFilesNoTotal
        '
        Me.lblFilesNoTotal.BackColor = System.Drawing.Color.White
        Me.lblFilesNoTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFilesNoTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilesNoTotal.ForeColor = System.Drawing.Color.Black
        Me.lblFilesNoTotal.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFilesNoTotal.Location = New System.Drawing.Point(234, 149)
        Me.lblFilesNoTotal.Name = "lblFilesNoTotal"
        Me.lblFilesNoTotal.Size = New System.Drawing.Size(54, 21)
        Me.lblFilesNoTotal.TabIndex = 36
        Me.lblFilesNoTotal.Text = "0"
        Me.lblFilesNoTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFilesSentNo
        '
        Me.lblFilesSentNo.BackColor = System.Drawing.Color.White
        Me.lblFilesSentNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFilesSentNo.ForeColor = System.Drawing.Color.Black
        Me.lblFilesSentNo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFilesSentNo.Location = New System.Drawing.Point(234, 128)
        Me.lblFilesSentNo.Name = "lblFilesSentNo"
        Me.lblFilesSentNo.Size = New System.Drawing.Size(54, 21)
        Me.lblFilesSentNo.TabIndex = 35
        Me.lblFilesSentNo.Text = "0"
        Me.lblFilesSentNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFilesReceivedNo
        '
        Me.lblFilesReceivedNo.BackColor = System.Drawing.Color.White
        Me.lblFilesReceivedNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFilesReceivedNo.ForeColor = System.Drawing.Color.Black
        Me.lblFilesReceivedNo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFilesReceivedNo.Location = New System.Drawing.Point(234, 107)
        Me.lblFilesReceivedNo.Name = "lblFilesReceivedNo"
        Me.lblFilesReceivedNo.Size = New System.Drawing.Size(54, 21)
        Me.lblFilesReceivedNo.TabIndex = 34
        Me.lblFilesReceivedNo.Text = "0"
        Me.lblFilesReceivedNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(149, 75)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(61, 23)
        Me.Label23.TabIndex = 33
        Me.Label23.Text = "Total:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(290, 27)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(17, 67)
        Me.Label21.TabIndex = 31
        Me.Label21.Text = "b" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "y" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "t" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "e" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "s"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(149, 54)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(61, 23)
        Me.Label14.TabIndex = 29
        Me.Label14.Text = "Sent:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label20
        '
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(149, 33)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(61, 23)
        Me.Label20.TabIndex = 28
        Me.Label20.Text = "Received:"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label62)
        Me.GroupBox4.Controls.Add(Me.lblSuccess)
        Me.GroupBox4.Controls.Add(Me.Label64)
        Me.GroupBox4.Controls.Add(Me.lblFilesReceivedBadNo)
        Me.GroupBox4.Controls.Add(Me.lblFilesForbiddenNo)
        Me.GroupBox4.Controls.Add(Me.lblFilesGoneNo)
        Me.GroupBox4.Controls.Add(Me.lblFilesTimeOutNo)
        Me.GroupBox4.Controls.Add(Me.lblFilesErrorNo)
        Me.GroupBox4.Controls.Add(Me.lblFilesNoTotalBad)
        Me.GroupBox4.Controls.Add(Me.Label63)
        Me.GroupBox4.Controls.Add(Me.Label61)
        Me.GroupBox4.Controls.Add(Me.Label60)
        Me.GroupBox4.Controls.Add(Me.Label59)
        Me.GroupBox4.Controls.Add(Me.Label58)
        Me.GroupBox4.Controls.Add(Me.Label22)
        Me.GroupBox4.Controls.Add(Me.Label57)
        Me.GroupBox4.Controls.Add(Me.lblFilesNoTotal)
        Me.GroupBox4.Controls.Add(Me.Label56)
        Me.GroupBox4.Controls.Add(Me.lblFilesSentNo)
        Me.GroupBox4.Controls.Add(Me.Label54)
        Me.GroupBox4.Controls.Add(Me.lblFilesReceivedNo)
        Me.GroupBox4.Controls.Add(Me.Label55)
        Me.GroupBox4.Controls.Add(Me.Label52)
        Me.GroupBox4.Controls.Add(Me.lblFilesSizeTotal)
        Me.GroupBox4.Controls.Add(Me.Label53)
        Me.GroupBox4.Controls.Add(Me.lblFilesSentSize)
        Me.GroupBox4.Controls.Add(Me.lblOthers)
        Me.GroupBox4.Controls.Add(Me.lblFilesReceivedSize)
        Me.GroupBox4.Controls.Add(Me.Label51)
        Me.GroupBox4.Controls.Add(Me.lblSony)
        Me.GroupBox4.Controls.Add(Me.Label49)
        Me.GroupBox4.Controls.Add(Me.lblSamsung)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Controls.Add(Me.Label23)
        Me.GroupBox4.Controls.Add(Me.Label48)
        Me.GroupBox4.Controls.Add(Me.lblNokia)
        Me.GroupBox4.Controls.Add(Me.Label50)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.Label46)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.lblNoTotalDiscoveredDev)
        Me.GroupBox4.Controls.Add(Me.Label29)
        Me.GroupBox4.Controls.Add(Me.lblNoDiscoveredDev)
        Me.GroupBox4.Controls.Add(Me.Label35)
        Me.GroupBox4.Controls.Add(Me.lblNoIgnoredDev)
        Me.GroupBox4.Controls.Add(Me.Label45)
        Me.GroupBox4.Controls.Add(Me.lblNoForbiddenDev)
        Me.GroupBox4.Controls.Add(Me.Label34)
        Me.GroupBox4.Controls.Add(Me.Label40)
        Me.GroupBox4.Controls.Add(Me.lblNoTotalDev)
        Me.GroupBox4.Controls.Add(Me.lblNoNotActiveDev)
        Me.GroupBox4.Controls.Add(Me.lblNoActiveDev)
        Me.GroupBox4.Controls.Add(Me.Label37)
        Me.GroupBox4.Controls.Add(Me.Label38)
        Me.GroupBox4.Controls.Add(Me.Label39)
        Me.GroupBox4.Location = New System.Drawing.Point(638, 311)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(313, 331)
        Me.GroupBox4.TabIndex = 52
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "LIVE Stats:"
        '
        'Label62
        '
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.ForeColor = System.Drawing.Color.Red
        Me.Label62.Location = New System.Drawing.Point(289, 303)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(18, 23)
        Me.Label62.TabIndex = 82
        Me.Label62.Text = "%"
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblSuccess
        '
        Me.lblSuccess.BackColor = System.Drawing.SystemColors.Control
        Me.lblSuccess.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSuccess.ForeColor = System.Drawing.Color.Red
        Me.lblSuccess.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSuccess.Location = New System.Drawing.Point(216, 303)
        Me.lblSuccess.Name = "lblSuccess"
        Me.lblSuccess.Size = New System.Drawing.Size(67, 21)
        Me.lblSuccess.TabIndex = 80
        Me.lblSuccess.Text = "0"
        Me.lblSuccess.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Label64
        '
        Me.Label64.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.ForeColor = System.Drawing.Color.Red
        Me.Label64.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label64.Location = New System.Drawing.Point(124, 301)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(87, 23)
        Me.Label64.TabIndex = 81
        Me.Label64.Text = "Success:"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'lblFilesReceivedBadNo
        '
        Me.lblFilesReceivedBadNo.BackColor = System.Drawing.Color.White
        Me.lblFilesReceivedBadNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFilesReceivedBadNo.ForeColor = System.Drawing.Color.Black
        Me.lblFilesReceivedBadNo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFilesReceivedBadNo.Location = New System.Drawing.Point(234, 170)
        Me.lblFilesReceivedBadNo.Name = "lblFilesReceivedBadNo"
        Me.lblFilesReceivedBadNo.Size = New System.Drawing.Size(54, 21)
        Me.lblFilesReceivedBadNo.TabIndex = 78
        Me.lblFilesReceivedBadNo.Text = "0"
        Me.lblFilesReceivedBadNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFilesForbiddenNo
        '
        Me.lblFilesForbiddenNo.BackColor = System.Drawing.Color.White
        Me.lblFilesForbiddenNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFilesForbiddenNo.ForeColor = System.Drawing.Color.Black
        Me.lblFilesForbiddenNo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFilesForbiddenNo.Location = New System.Drawing.Point(234, 191)
        Me.lblFilesForbiddenNo.Name = "lblFilesForbiddenNo"
        Me.lblFilesForbiddenNo.Size = New System.Drawing.Size(54, 21)
        Me.lblFilesForbiddenNo.TabIndex = 77
        Me.lblFilesForbiddenNo.Text = "0"
        Me.lblFilesForbiddenNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFilesGoneNo
        '
        Me.lblFilesGoneNo.BackColor = System.Drawing.Color.White
        Me.lblFilesGoneNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFilesGoneNo.ForeColor = System.Drawing.Color.Black
        Me.lblFilesGoneNo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFilesGoneNo.Location = New System.Drawing.Point(234, 212)
        Me.lblFilesGoneNo.Name = "lblFilesGoneNo"
        Me.lblFilesGoneNo.Size = New System.Drawing.Size(54, 21)
        Me.lblFilesGoneNo.TabIndex = 76
        Me.lblFilesGoneNo.Text = "0"
        Me.lblFilesGoneNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFilesTimeOutNo
        '
        Me.lblFilesTimeOutNo.BackColor = System.Drawing.Color.White
        Me.lblFilesTimeOutNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFilesTimeOutNo.ForeColor = System.Drawing.Color.Black
        Me.lblFilesTimeOutNo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFilesTimeOutNo.Location = New System.Drawing.Point(234, 233)
        Me.lblFilesTimeOutNo.Name = "lblFilesTimeOutNo"
        Me.lblFilesTimeOutNo.Size = New System.Drawing.Size(54, 21)
        Me.lblFilesTimeOutNo.TabIndex = 75
        Me.lblFilesTimeOutNo.Text = "0"
        Me.lblFilesTimeOutNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFilesErrorNo
        '
        Me.lblFilesErrorNo.BackColor = System.Drawing.Color.White
        Me.lblFilesErrorNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFilesErrorNo.ForeColor = System.Drawing.Color.Black
        Me.lblFilesErrorNo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFilesErrorNo.Location = New System.Drawing.Point(234, 254)
        Me.lblFilesErrorNo.Name = "lblFilesErrorNo"
        Me.lblFilesErrorNo.Size = New System.Drawing.Size(54, 21)
        Me.lblFilesErrorNo.TabIndex = 74
        Me.lblFilesErrorNo.Text = "0"
        Me.lblFilesErrorNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFilesNoTotalBad
        '
        Me.lblFilesNoTotalBad.BackColor = System.Drawing.Color.White
        Me.lblFilesNoTotalBad.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFilesNoTotalBad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilesNoTotalBad.ForeColor = System.Drawing.Color.Black
        Me.lblFilesNoTotalBad.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFilesNoTotalBad.Location = New System.Drawing.Point(234, 275)
        Me.lblFilesNoTotalBad.Name = "lblFilesNoTotalBad"
        Me.lblFilesNoTotalBad.Size = New System.Drawing.Size(54, 21)
        Me.lblFilesNoTotalBad.TabIndex = 72
        Me.lblFilesNoTotalBad.Text = "0"
        Me.lblFilesNoTotalBad.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label63
        '
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label63.Location = New System.Drawing.Point(141, 275)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(87, 23)
        Me.Label63.TabIndex = 73
        Me.Label63.Text = "Total (BAD):"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label61
        '
        Me.Label61.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label61.Location = New System.Drawing.Point(139, 169)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(89, 23)
        Me.Label61.TabIndex = 71
        Me.Label61.Text = "Received BAD:"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label60
        '
        Me.Label60.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label60.Location = New System.Drawing.Point(150, 232)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(78, 23)
        Me.Label60.TabIndex = 70
        Me.Label60.Text = "Time-out:"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label59
        '
        Me.Label59.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label59.Location = New System.Drawing.Point(151, 253)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(78, 23)
        Me.Label59.TabIndex = 69
        Me.Label59.Text = "Error:"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label58
        '
        Me.Label58.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label58.Location = New System.Drawing.Point(151, 211)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(78, 23)
        Me.Label58.TabIndex = 68
        Me.Label58.Text = "Gone:"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label22
        '
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(151, 190)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(78, 23)
        Me.Label22.TabIndex = 67
        Me.Label22.Text = "Forbidden:"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label57
        '
        Me.Label57.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label57.Location = New System.Drawing.Point(290, 170)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(17, 67)
        Me.Label57.TabIndex = 66
        Me.Label57.Text = "f" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "i" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "l" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "e" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "s"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label56
        '
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label56.Location = New System.Drawing.Point(152, 149)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(76, 23)
        Me.Label56.TabIndex = 65
        Me.Label56.Text = "Total (OK):"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label54
        '
        Me.Label54.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label54.Location = New System.Drawing.Point(167, 128)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(61, 23)
        Me.Label54.TabIndex = 64
        Me.Label54.Text = "Sent OK:"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label55
        '
        Me.Label55.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label55.Location = New System.Drawing.Point(150, 107)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(78, 23)
        Me.Label55.TabIndex = 63
        Me.Label55.Text = "Received OK:"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label52
        '
        Me.Label52.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label52.Location = New System.Drawing.Point(187, 16)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(66, 15)
        Me.Label52.TabIndex = 62
        Me.Label52.Text = "File transfer:"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label53
        '
        Me.Label53.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label53.Location = New System.Drawing.Point(6, 295)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(61, 23)
        Me.Label53.TabIndex = 61
        Me.Label53.Text = "other:"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOthers
        '
        Me.lblOthers.BackColor = System.Drawing.Color.White
        Me.lblOthers.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOthers.ForeColor = System.Drawing.Color.Black
        Me.lblOthers.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblOthers.Location = New System.Drawing.Point(73, 296)
        Me.lblOthers.Name = "lblOthers"
        Me.lblOthers.Size = New System.Drawing.Size(45, 21)
        Me.lblOthers.TabIndex = 60
        Me.lblOthers.Text = "0"
        Me.lblOthers.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblOthers, "Other (or unknown) devices")
        '
        'Label51
        '
        Me.Label51.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label51.Location = New System.Drawing.Point(6, 274)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(61, 23)
        Me.Label51.TabIndex = 59
        Me.Label51.Text = "Sony Erics:"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSony
        '
        Me.lblSony.BackColor = System.Drawing.Color.White
        Me.lblSony.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSony.ForeColor = System.Drawing.Color.Black
        Me.lblSony.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSony.Location = New System.Drawing.Point(73, 275)
        Me.lblSony.Name = "lblSony"
        Me.lblSony.Size = New System.Drawing.Size(45, 21)
        Me.lblSony.TabIndex = 58
        Me.lblSony.Text = "0"
        Me.lblSony.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label49
        '
        Me.Label49.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label49.Location = New System.Drawing.Point(6, 253)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(61, 23)
        Me.Label49.TabIndex = 57
        Me.Label49.Text = "Samsung:"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSamsung
        '
        Me.lblSamsung.BackColor = System.Drawing.Color.White
        Me.lblSamsung.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSamsung.ForeColor = System.Drawing.Color.Black
        Me.lblSamsung.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSamsung.Location = New System.Drawing.Point(73, 254)
        Me.lblSamsung.Name = "lblSamsung"
        Me.lblSamsung.Size = New System.Drawing.Size(45, 21)
        Me.lblSamsung.TabIndex = 56
        Me.lblSamsung.Text = "0"
        Me.lblSamsung.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label48
        '
        Me.Label48.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label48.Location = New System.Drawing.Point(6, 232)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(61, 23)
        Me.Label48.TabIndex = 55
        Me.Label48.Text = "Nokia:"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNokia
        '
        Me.lblNokia.BackColor = System.Drawing.Color.White
        Me.lblNokia.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNokia.ForeColor = System.Drawing.Color.Black
        Me.lblNokia.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNokia.Location = New System.Drawing.Point(73, 233)
        Me.lblNokia.Name = "lblNokia"
        Me.lblNokia.Size = New System.Drawing.Size(45, 21)
        Me.lblNokia.TabIndex = 54
        Me.lblNokia.Text = "0"
        Me.lblNokia.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label50
        '
        Me.Label50.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label50.Location = New System.Drawing.Point(28, 216)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(67, 15)
        Me.Label50.TabIndex = 53
        Me.Label50.Text = "Type:"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label50, "Available only with ""SMART"" sending.")
        '
        'Label46
        '
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label46.Location = New System.Drawing.Point(6, 185)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(61, 23)
        Me.Label46.TabIndex = 52
        Me.Label46.Text = "Total:"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNoTotalDiscoveredDev
        '
        Me.lblNoTotalDiscoveredDev.BackColor = System.Drawing.Color.White
        Me.lblNoTotalDiscoveredDev.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNoTotalDiscoveredDev.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoTotalDiscoveredDev.ForeColor = System.Drawing.Color.Black
        Me.lblNoTotalDiscoveredDev.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNoTotalDiscoveredDev.Location = New System.Drawing.Point(73, 186)
        Me.lblNoTotalDiscoveredDev.Name = "lblNoTotalDiscoveredDev"
        Me.lblNoTotalDiscoveredDev.Size = New System.Drawing.Size(45, 21)
        Me.lblNoTotalDiscoveredDev.TabIndex = 51
        Me.lblNoTotalDiscoveredDev.Text = "0"
        Me.lblNoTotalDiscoveredDev.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label29
        '
        Me.Label29.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label29.Location = New System.Drawing.Point(6, 164)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(61, 23)
        Me.Label29.TabIndex = 50
        Me.Label29.Text = "Latest:"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNoDiscoveredDev
        '
        Me.lblNoDiscoveredDev.BackColor = System.Drawing.Color.White
        Me.lblNoDiscoveredDev.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNoDiscoveredDev.ForeColor = System.Drawing.Color.Black
        Me.lblNoDiscoveredDev.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNoDiscoveredDev.Location = New System.Drawing.Point(73, 165)
        Me.lblNoDiscoveredDev.Name = "lblNoDiscoveredDev"
        Me.lblNoDiscoveredDev.Size = New System.Drawing.Size(45, 21)
        Me.lblNoDiscoveredDev.TabIndex = 49
        Me.lblNoDiscoveredDev.Text = "0"
        Me.lblNoDiscoveredDev.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label35
        '
        Me.Label35.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label35.Location = New System.Drawing.Point(28, 148)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(67, 15)
        Me.Label35.TabIndex = 48
        Me.Label35.Text = "Discovered:"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNoIgnoredDev
        '
        Me.lblNoIgnoredDev.BackColor = System.Drawing.Color.White
        Me.lblNoIgnoredDev.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNoIgnoredDev.ForeColor = System.Drawing.Color.Black
        Me.lblNoIgnoredDev.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNoIgnoredDev.Location = New System.Drawing.Point(73, 96)
        Me.lblNoIgnoredDev.Name = "lblNoIgnoredDev"
        Me.lblNoIgnoredDev.Size = New System.Drawing.Size(45, 21)
        Me.lblNoIgnoredDev.TabIndex = 47
        Me.lblNoIgnoredDev.Text = "0"
        Me.lblNoIgnoredDev.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label45
        '
        Me.Label45.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label45.Location = New System.Drawing.Point(6, 96)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(61, 23)
        Me.Label45.TabIndex = 46
        Me.Label45.Text = "Ignored:"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNoForbiddenDev
        '
        Me.lblNoForbiddenDev.BackColor = System.Drawing.Color.White
        Me.lblNoForbiddenDev.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNoForbiddenDev.ForeColor = System.Drawing.Color.Black
        Me.lblNoForbiddenDev.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNoForbiddenDev.Location = New System.Drawing.Point(73, 54)
        Me.lblNoForbiddenDev.Name = "lblNoForbiddenDev"
        Me.lblNoForbiddenDev.Size = New System.Drawing.Size(45, 21)
        Me.lblNoForbiddenDev.TabIndex = 45
        Me.lblNoForbiddenDev.Text = "0"
        Me.lblNoForbiddenDev.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label34
        '
        Me.Label34.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label34.Location = New System.Drawing.Point(6, 54)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(61, 23)
        Me.Label34.TabIndex = 44
        Me.Label34.Text = "Stand-by:"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label40
        '
        Me.Label40.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label40.Location = New System.Drawing.Point(28, 16)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(61, 15)
        Me.Label40.TabIndex = 43
        Me.Label40.Text = "Devices:"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNoTotalDev
        '
        Me.lblNoTotalDev.BackColor = System.Drawing.Color.White
        Me.lblNoTotalDev.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNoTotalDev.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoTotalDev.ForeColor = System.Drawing.Color.Black
        Me.lblNoTotalDev.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNoTotalDev.Location = New System.Drawing.Point(73, 117)
        Me.lblNoTotalDev.Name = "lblNoTotalDev"
        Me.lblNoTotalDev.Size = New System.Drawing.Size(45, 21)
        Me.lblNoTotalDev.TabIndex = 42
        Me.lblNoTotalDev.Text = "0"
        Me.lblNoTotalDev.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNoNotActiveDev
        '
        Me.lblNoNotActiveDev.BackColor = System.Drawing.Color.White
        Me.lblNoNotActiveDev.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNoNotActiveDev.ForeColor = System.Drawing.Color.Black
        Me.lblNoNotActiveDev.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNoNotActiveDev.Location = New System.Drawing.Point(73, 75)
        Me.lblNoNotActiveDev.Name = "lblNoNotActiveDev"
        Me.lblNoNotActiveDev.Size = New System.Drawing.Size(45, 21)
        Me.lblNoNotActiveDev.TabIndex = 41
        Me.lblNoNotActiveDev.Text = "0"
        Me.lblNoNotActiveDev.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNoActiveDev
        '
        Me.lblNoActiveDev.BackColor = System.Drawing.Color.White
        Me.lblNoActiveDev.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNoActiveDev.ForeColor = System.Drawing.Color.Black
        Me.lblNoActiveDev.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNoActiveDev.Location = New System.Drawing.Point(73, 33)
        Me.lblNoActiveDev.Name = "lblNoActiveDev"
        Me.lblNoActiveDev.Size = New System.Drawing.Size(45, 21)
        Me.lblNoActiveDev.TabIndex = 40
        Me.lblNoActiveDev.Text = "0"
        Me.lblNoActiveDev.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label37.Location = New System.Drawing.Point(6, 117)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(61, 23)
        Me.Label37.TabIndex = 39
        Me.Label37.Text = "Total:"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label38
        '
        Me.Label38.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label38.Location = New System.Drawing.Point(6, 75)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(61, 23)
        Me.Label38.TabIndex = 38
        Me.Label38.Text = "Not active:"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label39
        '
        Me.Label39.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label39.Location = New System.Drawing.Point(6, 33)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(61, 23)
        Me.Label39.TabIndex = 37
        Me.Label39.Text = "Active:"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lstNotActiveDevices
        '
        Me.lstNotActiveDevices.AllowDrop = True
        Me.lstNotActiveDevices.BackColor = System.Drawing.Color.White
        Me.lstNotActiveDevices.ForeColor = System.Drawing.Color.Black
        Me.lstNotActiveDevices.Location = New System.Drawing.Point(741, 42)
        Me.lstNotActiveDevices.Name = "lstNotActiveDevices"
        Me.lstNotActiveDevices.Size = New System.Drawing.Size(104, 251)
        Me.lstNotActiveDevices.TabIndex = 53
        '
        'lstActiveDevices
        '
        Me.lstActiveDevices.AllowDrop = True
        Me.lstActiveDevices.BackColor = System.Drawing.Color.White
        Me.lstActiveDevices.ForeColor = System.Drawing.Color.Black
        Me.lstActiveDevices.Location = New System.Drawing.Point(531, 42)
        Me.lstActiveDevices.Name = "lstActiveDevices"
        Me.lstActiveDevices.Size = New System.Drawing.Size(104, 251)
        Me.lstActiveDevices.TabIndex = 54
        '
        'Label41
        '
        Me.Label41.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label41.Location = New System.Drawing.Point(531, 26)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(104, 16)
        Me.Label41.TabIndex = 55
        Me.Label41.Text = "Active devices:"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label42
        '
        Me.Label42.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label42.Location = New System.Drawing.Point(741, 26)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(104, 16)
        Me.Label42.TabIndex = 56
        Me.Label42.Text = "Not active devices:"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'ToolTip1
        '
        Me.ToolTip1.ShowAlways = True
        '
        'Label16
        '
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(846, 26)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(104, 16)
        Me.Label16.TabIndex = 57
        Me.Label16.Text = "Ignored devices:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lstIgnoreDevices
        '
        Me.lstIgnoreDevices.AllowDrop = True
        Me.lstIgnoreDevices.BackColor = System.Drawing.Color.White
        Me.lstIgnoreDevices.ForeColor = System.Drawing.Color.Black
        Me.lstIgnoreDevices.Location = New System.Drawing.Point(846, 42)
        Me.lstIgnoreDevices.Name = "lstIgnoreDevices"
        Me.lstIgnoreDevices.Size = New System.Drawing.Size(104, 251)
        Me.lstIgnoreDevices.TabIndex = 58
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.pbDiscoverL)
        Me.GroupBox5.Controls.Add(Me.Label26)
        Me.GroupBox5.Controls.Add(Me.lblTdiscoverL)
        Me.GroupBox5.Controls.Add(Me.pbRememberPause)
        Me.GroupBox5.Controls.Add(Me.pbDiscoverPause)
        Me.GroupBox5.Controls.Add(Me.lblTremember)
        Me.GroupBox5.Controls.Add(Me.lblTdiscover)
        Me.GroupBox5.Controls.Add(Me.Label25)
        Me.GroupBox5.Controls.Add(Me.Label24)
        Me.GroupBox5.Location = New System.Drawing.Point(101, 294)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(290, 128)
        Me.GroupBox5.TabIndex = 59
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Server timers:"
        '
        'pbDiscoverL
        '
        Me.pbDiscoverL.BackColor = System.Drawing.Color.White
        Me.pbDiscoverL.ForeColor = System.Drawing.Color.RoyalBlue
        Me.pbDiscoverL.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbDiscoverL.Location = New System.Drawing.Point(8, 43)
        Me.pbDiscoverL.Maximum = 64
        Me.pbDiscoverL.Name = "pbDiscoverL"
        Me.pbDiscoverL.Size = New System.Drawing.Size(198, 8)
        Me.pbDiscoverL.Step = 1
        Me.pbDiscoverL.TabIndex = 8
        '
        'Label26
        '
        Me.Label26.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label26.Location = New System.Drawing.Point(8, 24)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(88, 16)
        Me.Label26.TabIndex = 7
        Me.Label26.Text = "Discovering (s):"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblTdiscoverL
        '
        Me.lblTdiscoverL.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.lblTdiscoverL.ForeColor = System.Drawing.Color.DeepPink
        Me.lblTdiscoverL.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTdiscoverL.Location = New System.Drawing.Point(212, 28)
        Me.lblTdiscoverL.Name = "lblTdiscoverL"
        Me.lblTdiscoverL.Size = New System.Drawing.Size(72, 23)
        Me.lblTdiscoverL.TabIndex = 6
        Me.lblTdiscoverL.Text = "10"
        Me.lblTdiscoverL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbRememberPause
        '
        Me.pbRememberPause.BackColor = System.Drawing.Color.White
        Me.pbRememberPause.ForeColor = System.Drawing.Color.RoyalBlue
        Me.pbRememberPause.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbRememberPause.Location = New System.Drawing.Point(8, 109)
        Me.pbRememberPause.Name = "pbRememberPause"
        Me.pbRememberPause.Size = New System.Drawing.Size(198, 8)
        Me.pbRememberPause.Step = 1
        Me.pbRememberPause.TabIndex = 5
        '
        'pbDiscoverPause
        '
        Me.pbDiscoverPause.BackColor = System.Drawing.Color.White
        Me.pbDiscoverPause.ForeColor = System.Drawing.Color.RoyalBlue
        Me.pbDiscoverPause.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbDiscoverPause.Location = New System.Drawing.Point(8, 75)
        Me.pbDiscoverPause.Maximum = 3600
        Me.pbDiscoverPause.Name = "pbDiscoverPause"
        Me.pbDiscoverPause.Size = New System.Drawing.Size(198, 8)
        Me.pbDiscoverPause.Step = 1
        Me.pbDiscoverPause.TabIndex = 4
        '
        'lblTremember
        '
        Me.lblTremember.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.lblTremember.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblTremember.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTremember.Location = New System.Drawing.Point(212, 94)
        Me.lblTremember.Name = "lblTremember"
        Me.lblTremember.Size = New System.Drawing.Size(72, 23)
        Me.lblTremember.TabIndex = 3
        Me.lblTremember.Text = "300"
        Me.lblTremember.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTdiscover
        '
        Me.lblTdiscover.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.lblTdiscover.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblTdiscover.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTdiscover.Location = New System.Drawing.Point(212, 60)
        Me.lblTdiscover.Name = "lblTdiscover"
        Me.lblTdiscover.Size = New System.Drawing.Size(72, 23)
        Me.lblTdiscover.TabIndex = 2
        Me.lblTdiscover.Text = "60"
        Me.lblTdiscover.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label25
        '
        Me.Label25.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label25.Location = New System.Drawing.Point(8, 90)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(80, 16)
        Me.Label25.TabIndex = 1
        Me.Label25.Text = "Remember (s):"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label24
        '
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(8, 56)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(80, 16)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "Discover in (s):"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'LinklblClearActDev
        '
        Me.LinklblClearActDev.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinklblClearActDev.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinklblClearActDev.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinklblClearActDev.Location = New System.Drawing.Point(558, 293)
        Me.LinklblClearActDev.Name = "LinklblClearActDev"
        Me.LinklblClearActDev.Size = New System.Drawing.Size(46, 14)
        Me.LinklblClearActDev.TabIndex = 61
        Me.LinklblClearActDev.TabStop = True
        Me.LinklblClearActDev.Text = "Clear list"
        '
        'LinklblClearNotActDev
        '
        Me.LinklblClearNotActDev.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinklblClearNotActDev.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinklblClearNotActDev.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinklblClearNotActDev.Location = New System.Drawing.Point(773, 293)
        Me.LinklblClearNotActDev.Name = "LinklblClearNotActDev"
        Me.LinklblClearNotActDev.Size = New System.Drawing.Size(46, 15)
        Me.LinklblClearNotActDev.TabIndex = 62
        Me.LinklblClearNotActDev.TabStop = True
        Me.LinklblClearNotActDev.Text = "Clear list"
        '
        'LinklblClearIgnorDev
        '
        Me.LinklblClearIgnorDev.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinklblClearIgnorDev.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinklblClearIgnorDev.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinklblClearIgnorDev.Location = New System.Drawing.Point(875, 293)
        Me.LinklblClearIgnorDev.Name = "LinklblClearIgnorDev"
        Me.LinklblClearIgnorDev.Size = New System.Drawing.Size(46, 15)
        Me.LinklblClearIgnorDev.TabIndex = 63
        Me.LinklblClearIgnorDev.TabStop = True
        Me.LinklblClearIgnorDev.Text = "Clear list"
        '
        'tDiscoverPause
        '
        Me.tDiscoverPause.Interval = 1000
        '
        'tRememberPause
        '
        Me.tRememberPause.Interval = 1000
        '
        'tBtTimer
        '
        Me.tBtTimer.Interval = 300000
        '
        'tRSprogress
        '
        Me.tRSprogress.Interval = 500
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label43)
        Me.GroupBox6.Controls.Add(Me.Label44)
        Me.GroupBox6.Controls.Add(Me.lblSMconns)
        Me.GroupBox6.Controls.Add(Me.lblSOconns)
        Me.GroupBox6.Controls.Add(Me.Label47)
        Me.GroupBox6.Controls.Add(Me.Label32)
        Me.GroupBox6.Controls.Add(Me.Label33)
        Me.GroupBox6.Controls.Add(Me.lblRMconns)
        Me.GroupBox6.Controls.Add(Me.lblROconns)
        Me.GroupBox6.Controls.Add(Me.Label36)
        Me.GroupBox6.Controls.Add(Me.Label31)
        Me.GroupBox6.Controls.Add(Me.Label30)
        Me.GroupBox6.Controls.Add(Me.lblDMconns)
        Me.GroupBox6.Controls.Add(Me.lblDOconns)
        Me.GroupBox6.Controls.Add(Me.Label27)
        Me.GroupBox6.Location = New System.Drawing.Point(397, 294)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(128, 128)
        Me.GroupBox6.TabIndex = 64
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Active connections:"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(69, 107)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(26, 13)
        Me.Label43.TabIndex = 14
        Me.Label43.Text = "max"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(5, 109)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(31, 13)
        Me.Label44.TabIndex = 13
        Me.Label44.Text = "open"
        '
        'lblSMconns
        '
        Me.lblSMconns.AutoSize = True
        Me.lblSMconns.BackColor = System.Drawing.Color.White
        Me.lblSMconns.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSMconns.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSMconns.ForeColor = System.Drawing.Color.Green
        Me.lblSMconns.Location = New System.Drawing.Point(101, 107)
        Me.lblSMconns.Name = "lblSMconns"
        Me.lblSMconns.Size = New System.Drawing.Size(16, 15)
        Me.lblSMconns.TabIndex = 12
        Me.lblSMconns.Text = "5"
        '
        'lblSOconns
        '
        Me.lblSOconns.AutoSize = True
        Me.lblSOconns.BackColor = System.Drawing.Color.White
        Me.lblSOconns.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSOconns.ForeColor = System.Drawing.Color.Black
        Me.lblSOconns.Location = New System.Drawing.Point(42, 107)
        Me.lblSOconns.Name = "lblSOconns"
        Me.lblSOconns.Size = New System.Drawing.Size(15, 15)
        Me.lblSOconns.TabIndex = 11
        Me.lblSOconns.Text = "0"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label47.Location = New System.Drawing.Point(44, 90)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(37, 15)
        Me.Label47.TabIndex = 10
        Me.Label47.Text = "Send:"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(69, 70)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(26, 13)
        Me.Label32.TabIndex = 9
        Me.Label32.Text = "max"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(5, 72)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(31, 13)
        Me.Label33.TabIndex = 8
        Me.Label33.Text = "open"
        '
        'lblRMconns
        '
        Me.lblRMconns.AutoSize = True
        Me.lblRMconns.BackColor = System.Drawing.Color.White
        Me.lblRMconns.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRMconns.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRMconns.ForeColor = System.Drawing.Color.Orange
        Me.lblRMconns.Location = New System.Drawing.Point(101, 70)
        Me.lblRMconns.Name = "lblRMconns"
        Me.lblRMconns.Size = New System.Drawing.Size(16, 15)
        Me.lblRMconns.TabIndex = 7
        Me.lblRMconns.Text = "1"
        '
        'lblROconns
        '
        Me.lblROconns.AutoSize = True
        Me.lblROconns.BackColor = System.Drawing.Color.White
        Me.lblROconns.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblROconns.ForeColor = System.Drawing.Color.Black
        Me.lblROconns.Location = New System.Drawing.Point(42, 70)
        Me.lblROconns.Name = "lblROconns"
        Me.lblROconns.Size = New System.Drawing.Size(15, 15)
        Me.lblROconns.TabIndex = 6
        Me.lblROconns.Text = "0"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label36.Location = New System.Drawing.Point(36, 53)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(52, 15)
        Me.Label36.TabIndex = 5
        Me.Label36.Text = "Receive:"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(69, 33)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(26, 13)
        Me.Label31.TabIndex = 4
        Me.Label31.Text = "max"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(5, 35)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(31, 13)
        Me.Label30.TabIndex = 3
        Me.Label30.Text = "open"
        '
        'lblDMconns
        '
        Me.lblDMconns.AutoSize = True
        Me.lblDMconns.BackColor = System.Drawing.Color.White
        Me.lblDMconns.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDMconns.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDMconns.ForeColor = System.Drawing.Color.DeepPink
        Me.lblDMconns.Location = New System.Drawing.Point(101, 33)
        Me.lblDMconns.Name = "lblDMconns"
        Me.lblDMconns.Size = New System.Drawing.Size(16, 15)
        Me.lblDMconns.TabIndex = 2
        Me.lblDMconns.Text = "1"
        '
        'lblDOconns
        '
        Me.lblDOconns.AutoSize = True
        Me.lblDOconns.BackColor = System.Drawing.Color.White
        Me.lblDOconns.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDOconns.ForeColor = System.Drawing.Color.Black
        Me.lblDOconns.Location = New System.Drawing.Point(42, 33)
        Me.lblDOconns.Name = "lblDOconns"
        Me.lblDOconns.Size = New System.Drawing.Size(15, 15)
        Me.lblDOconns.TabIndex = 1
        Me.lblDOconns.Text = "0"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label27.Location = New System.Drawing.Point(35, 16)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(54, 15)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "Discover:"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LinklblClearForbDev
        '
        Me.LinklblClearForbDev.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinklblClearForbDev.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinklblClearForbDev.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinklblClearForbDev.Location = New System.Drawing.Point(665, 293)
        Me.LinklblClearForbDev.Name = "LinklblClearForbDev"
        Me.LinklblClearForbDev.Size = New System.Drawing.Size(46, 15)
        Me.LinklblClearForbDev.TabIndex = 68
        Me.LinklblClearForbDev.TabStop = True
        Me.LinklblClearForbDev.Text = "Clear list"
        '
        'Label28
        '
        Me.Label28.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label28.Location = New System.Drawing.Point(636, 26)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(104, 16)
        Me.Label28.TabIndex = 67
        Me.Label28.Text = "Stand-by devices:"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lstForbiddenDevices
        '
        Me.lstForbiddenDevices.AllowDrop = True
        Me.lstForbiddenDevices.BackColor = System.Drawing.Color.White
        Me.lstForbiddenDevices.ForeColor = System.Drawing.Color.Black
        Me.lstForbiddenDevices.Location = New System.Drawing.Point(636, 42)
        Me.lstForbiddenDevices.Name = "lstForbiddenDevices"
        Me.lstForbiddenDevices.Size = New System.Drawing.Size(104, 251)
        Me.lstForbiddenDevices.TabIndex = 66
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(531, 318)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(101, 104)
        Me.PictureBox1.TabIndex = 69
        Me.PictureBox1.TabStop = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel3, Me.sbpRadioStatus, Me.ToolStripStatusLabel4, Me.ToolStripStatusCpu1, Me.sbpCPUusage, Me.ToolStripStatusCpu2, Me.ToolStripStatusLabel6, Me.ToolStripStatusMem1, Me.sbpMEMusage, Me.ToolStripStatusMem2, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 645)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.StatusStrip1.Size = New System.Drawing.Size(959, 25)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 70
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.BackColor = System.Drawing.Color.White
        Me.ToolStripStatusLabel3.BorderSides = CType(((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel3.Image = CType(resources.GetObject("ToolStripStatusLabel3.Image"), System.Drawing.Image)
        Me.ToolStripStatusLabel3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(62, 20)
        Me.ToolStripStatusLabel3.Text = "Status:"
        '
        'sbpRadioStatus
        '
        Me.sbpRadioStatus.AutoSize = False
        Me.sbpRadioStatus.BackColor = System.Drawing.Color.White
        Me.sbpRadioStatus.BorderSides = CType(((System.Windows.Forms.ToolStripStatusLabelBorderSides.Top Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.sbpRadioStatus.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.sbpRadioStatus.ForeColor = System.Drawing.Color.DarkBlue
        Me.sbpRadioStatus.Name = "sbpRadioStatus"
        Me.sbpRadioStatus.Size = New System.Drawing.Size(150, 20)
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.AutoSize = False
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(50, 20)
        '
        'ToolStripStatusCpu1
        '
        Me.ToolStripStatusCpu1.Name = "ToolStripStatusCpu1"
        Me.ToolStripStatusCpu1.Size = New System.Drawing.Size(33, 20)
        Me.ToolStripStatusCpu1.Text = "CPU:"
        Me.ToolStripStatusCpu1.Visible = False
        '
        'sbpCPUusage
        '
        Me.sbpCPUusage.AutoSize = False
        Me.sbpCPUusage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.sbpCPUusage.Name = "sbpCPUusage"
        Me.sbpCPUusage.Size = New System.Drawing.Size(23, 20)
        Me.sbpCPUusage.Visible = False
        '
        'ToolStripStatusCpu2
        '
        Me.ToolStripStatusCpu2.Name = "ToolStripStatusCpu2"
        Me.ToolStripStatusCpu2.Size = New System.Drawing.Size(17, 20)
        Me.ToolStripStatusCpu2.Text = "%"
        Me.ToolStripStatusCpu2.Visible = False
        '
        'ToolStripStatusLabel6
        '
        Me.ToolStripStatusLabel6.AutoSize = False
        Me.ToolStripStatusLabel6.Name = "ToolStripStatusLabel6"
        Me.ToolStripStatusLabel6.Size = New System.Drawing.Size(20, 20)
        '
        'ToolStripStatusMem1
        '
        Me.ToolStripStatusMem1.Name = "ToolStripStatusMem1"
        Me.ToolStripStatusMem1.Size = New System.Drawing.Size(38, 20)
        Me.ToolStripStatusMem1.Text = "MEM:"
        Me.ToolStripStatusMem1.Visible = False
        '
        'sbpMEMusage
        '
        Me.sbpMEMusage.AutoSize = False
        Me.sbpMEMusage.Name = "sbpMEMusage"
        Me.sbpMEMusage.Size = New System.Drawing.Size(55, 20)
        Me.sbpMEMusage.Visible = False
        '
        'ToolStripStatusMem2
        '
        Me.ToolStripStatusMem2.Name = "ToolStripStatusMem2"
        Me.ToolStripStatusMem2.Size = New System.Drawing.Size(14, 20)
        Me.ToolStripStatusMem2.Text = "B"
        Me.ToolStripStatusMem2.Visible = False
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(464, 20)
        Me.ToolStripStatusLabel2.Spring = True
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.AutoSize = False
        Me.ToolStripStatusLabel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ToolStripStatusLabel1.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripStatusLabel1.Image = CType(resources.GetObject("ToolStripStatusLabel1.Image"), System.Drawing.Image)
        Me.ToolStripStatusLabel1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripStatusLabel1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(198, 20)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RadioToolStripMenuItem, Me.DevicesToolStripMenuItem, Me.ServerToolStripMenuItem, Me.OptionsToolStripMenuItem, Me.ExtraToolStripMenuItem, Me.HelpToolStripMenuItem, Me.mnuExit})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.MenuStrip1.Size = New System.Drawing.Size(959, 24)
        Me.MenuStrip1.TabIndex = 72
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'RadioToolStripMenuItem
        '
        Me.RadioToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ModeToolStripMenuItem, Me.ToolStripSeparator1, Me.ReceiveToolStripMenuItem, Me.mnuBtRadioSend, Me.ToolStripSeparator2, Me.mnuBtRadioReadInfo})
        Me.RadioToolStripMenuItem.Name = "RadioToolStripMenuItem"
        Me.RadioToolStripMenuItem.Size = New System.Drawing.Size(47, 20)
        Me.RadioToolStripMenuItem.Text = "Radio"
        '
        'ModeToolStripMenuItem
        '
        Me.ModeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBtRadioModeDiscoverable, Me.mnuBtRadioModeConnectable, Me.mnuBtRadioModePowerOff})
        Me.ModeToolStripMenuItem.Name = "ModeToolStripMenuItem"
        Me.ModeToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.ModeToolStripMenuItem.Text = "Mode"
        '
        'mnuBtRadioModeDiscoverable
        '
        Me.mnuBtRadioModeDiscoverable.Checked = True
        Me.mnuBtRadioModeDiscoverable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuBtRadioModeDiscoverable.Name = "mnuBtRadioModeDiscoverable"
        Me.mnuBtRadioModeDiscoverable.Size = New System.Drawing.Size(136, 22)
        Me.mnuBtRadioModeDiscoverable.Text = "Discoverable"
        '
        'mnuBtRadioModeConnectable
        '
        Me.mnuBtRadioModeConnectable.Name = "mnuBtRadioModeConnectable"
        Me.mnuBtRadioModeConnectable.Size = New System.Drawing.Size(136, 22)
        Me.mnuBtRadioModeConnectable.Text = "Connectable"
        '
        'mnuBtRadioModePowerOff
        '
        Me.mnuBtRadioModePowerOff.Name = "mnuBtRadioModePowerOff"
        Me.mnuBtRadioModePowerOff.Size = New System.Drawing.Size(136, 22)
        Me.mnuBtRadioModePowerOff.Text = "Power Off"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(117, 6)
        '
        'ReceiveToolStripMenuItem
        '
        Me.ReceiveToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBtRadioReceiveStart, Me.mnuBtRadioReceiveStop})
        Me.ReceiveToolStripMenuItem.Image = CType(resources.GetObject("ReceiveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ReceiveToolStripMenuItem.Name = "ReceiveToolStripMenuItem"
        Me.ReceiveToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.ReceiveToolStripMenuItem.Text = "Receive"
        '
        'mnuBtRadioReceiveStart
        '
        Me.mnuBtRadioReceiveStart.Image = CType(resources.GetObject("mnuBtRadioReceiveStart.Image"), System.Drawing.Image)
        Me.mnuBtRadioReceiveStart.Name = "mnuBtRadioReceiveStart"
        Me.mnuBtRadioReceiveStart.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.mnuBtRadioReceiveStart.Size = New System.Drawing.Size(115, 22)
        Me.mnuBtRadioReceiveStart.Text = "Start"
        '
        'mnuBtRadioReceiveStop
        '
        Me.mnuBtRadioReceiveStop.Enabled = False
        Me.mnuBtRadioReceiveStop.Image = CType(resources.GetObject("mnuBtRadioReceiveStop.Image"), System.Drawing.Image)
        Me.mnuBtRadioReceiveStop.Name = "mnuBtRadioReceiveStop"
        Me.mnuBtRadioReceiveStop.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.mnuBtRadioReceiveStop.Size = New System.Drawing.Size(115, 22)
        Me.mnuBtRadioReceiveStop.Text = "Stop"
        '
        'mnuBtRadioSend
        '
        Me.mnuBtRadioSend.Image = CType(resources.GetObject("mnuBtRadioSend.Image"), System.Drawing.Image)
        Me.mnuBtRadioSend.Name = "mnuBtRadioSend"
        Me.mnuBtRadioSend.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.mnuBtRadioSend.Size = New System.Drawing.Size(120, 22)
        Me.mnuBtRadioSend.Text = "Send"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(117, 6)
        '
        'mnuBtRadioReadInfo
        '
        Me.mnuBtRadioReadInfo.Image = CType(resources.GetObject("mnuBtRadioReadInfo.Image"), System.Drawing.Image)
        Me.mnuBtRadioReadInfo.Name = "mnuBtRadioReadInfo"
        Me.mnuBtRadioReadInfo.Size = New System.Drawing.Size(120, 22)
        Me.mnuBtRadioReadInfo.Text = "Read info"
        '
        'DevicesToolStripMenuItem
        '
        Me.DevicesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBtDeviceDiscover, Me.ToolStripSeparator3, Me.mnuBtDevicesList, Me.ToolStripSeparator4, Me.mnuBtDeviceReadInfo})
        Me.DevicesToolStripMenuItem.Name = "DevicesToolStripMenuItem"
        Me.DevicesToolStripMenuItem.Size = New System.Drawing.Size(67, 20)
        Me.DevicesToolStripMenuItem.Text = "Device (s)"
        '
        'mnuBtDeviceDiscover
        '
        Me.mnuBtDeviceDiscover.Image = CType(resources.GetObject("mnuBtDeviceDiscover.Image"), System.Drawing.Image)
        Me.mnuBtDeviceDiscover.Name = "mnuBtDeviceDiscover"
        Me.mnuBtDeviceDiscover.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.mnuBtDeviceDiscover.Size = New System.Drawing.Size(135, 22)
        Me.mnuBtDeviceDiscover.Text = "Discover"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(132, 6)
        '
        'mnuBtDevicesList
        '
        Me.mnuBtDevicesList.Image = CType(resources.GetObject("mnuBtDevicesList.Image"), System.Drawing.Image)
        Me.mnuBtDevicesList.Name = "mnuBtDevicesList"
        Me.mnuBtDevicesList.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuBtDevicesList.Size = New System.Drawing.Size(135, 22)
        Me.mnuBtDevicesList.Text = "List"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(132, 6)
        '
        'mnuBtDeviceReadInfo
        '
        Me.mnuBtDeviceReadInfo.Image = CType(resources.GetObject("mnuBtDeviceReadInfo.Image"), System.Drawing.Image)
        Me.mnuBtDeviceReadInfo.Name = "mnuBtDeviceReadInfo"
        Me.mnuBtDeviceReadInfo.Size = New System.Drawing.Size(135, 22)
        Me.mnuBtDeviceReadInfo.Text = "Read info"
        '
        'ServerToolStripMenuItem
        '
        Me.ServerToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuServerStart, Me.mnuServerStop, Me.ToolStripSeparator5, Me.mnuServerOptions})
        Me.ServerToolStripMenuItem.Name = "ServerToolStripMenuItem"
        Me.ServerToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.ServerToolStripMenuItem.Text = "Server"
        '
        'mnuServerStart
        '
        Me.mnuServerStart.Image = CType(resources.GetObject("mnuServerStart.Image"), System.Drawing.Image)
        Me.mnuServerStart.Name = "mnuServerStart"
        Me.mnuServerStart.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuServerStart.Size = New System.Drawing.Size(146, 22)
        Me.mnuServerStart.Text = "Start"
        '
        'mnuServerStop
        '
        Me.mnuServerStop.Enabled = False
        Me.mnuServerStop.Image = CType(resources.GetObject("mnuServerStop.Image"), System.Drawing.Image)
        Me.mnuServerStop.Name = "mnuServerStop"
        Me.mnuServerStop.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.mnuServerStop.Size = New System.Drawing.Size(146, 22)
        Me.mnuServerStop.Text = "Stop"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(143, 6)
        '
        'mnuServerOptions
        '
        Me.mnuServerOptions.Image = CType(resources.GetObject("mnuServerOptions.Image"), System.Drawing.Image)
        Me.mnuServerOptions.Name = "mnuServerOptions"
        Me.mnuServerOptions.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuServerOptions.Size = New System.Drawing.Size(146, 22)
        Me.mnuServerOptions.Text = "Options"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuIO, Me.ToolStripSeparator6, Me.mnuSettings})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(55, 20)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'mnuIO
        '
        Me.mnuIO.Image = CType(resources.GetObject("mnuIO.Image"), System.Drawing.Image)
        Me.mnuIO.Name = "mnuIO"
        Me.mnuIO.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuIO.Size = New System.Drawing.Size(172, 22)
        Me.mnuIO.Text = "Import/Export"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(169, 6)
        '
        'mnuSettings
        '
        Me.mnuSettings.Image = CType(resources.GetObject("mnuSettings.Image"), System.Drawing.Image)
        Me.mnuSettings.Name = "mnuSettings"
        Me.mnuSettings.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuSettings.Size = New System.Drawing.Size(172, 22)
        Me.mnuSettings.Text = "Settings"
        '
        'ExtraToolStripMenuItem
        '
        Me.ExtraToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuIOExplorer, Me.mnuRSSExplorer, Me.mnuPersonalCodesExplorer, Me.mnuCampaignManager, Me.ToolStripSeparator13, Me.mnuAdminControl, Me.ToolStripSeparator14, Me.ToolStripMenuItem1, Me.ToolStripSeparator8, Me.mnuBTtimer, Me.ToolStripSeparator9, Me.mnuScheduler, Me.ToolStripSeparator7, Me.mnuLogViewer, Me.mnuLogViewerExt})
        Me.ExtraToolStripMenuItem.Name = "ExtraToolStripMenuItem"
        Me.ExtraToolStripMenuItem.Size = New System.Drawing.Size(43, 20)
        Me.ExtraToolStripMenuItem.Text = "Extra"
        '
        'mnuIOExplorer
        '
        Me.mnuIOExplorer.Image = CType(resources.GetObject("mnuIOExplorer.Image"), System.Drawing.Image)
        Me.mnuIOExplorer.Name = "mnuIOExplorer"
        Me.mnuIOExplorer.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuIOExplorer.Size = New System.Drawing.Size(240, 22)
        Me.mnuIOExplorer.Text = "I/O Explorer"
        '
        'mnuRSSExplorer
        '
        Me.mnuRSSExplorer.Image = CType(resources.GetObject("mnuRSSExplorer.Image"), System.Drawing.Image)
        Me.mnuRSSExplorer.Name = "mnuRSSExplorer"
        Me.mnuRSSExplorer.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuRSSExplorer.Size = New System.Drawing.Size(240, 22)
        Me.mnuRSSExplorer.Text = "RSS Explorer"
        '
        'mnuPersonalCodesExplorer
        '
        Me.mnuPersonalCodesExplorer.Image = CType(resources.GetObject("mnuPersonalCodesExplorer.Image"), System.Drawing.Image)
        Me.mnuPersonalCodesExplorer.Name = "mnuPersonalCodesExplorer"
        Me.mnuPersonalCodesExplorer.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuPersonalCodesExplorer.Size = New System.Drawing.Size(240, 22)
        Me.mnuPersonalCodesExplorer.Text = "Personal Codes Explorer"
        '
        'mnuCampaignManager
        '
        Me.mnuCampaignManager.Image = CType(resources.GetObject("mnuCampaignManager.Image"), System.Drawing.Image)
        Me.mnuCampaignManager.Name = "mnuCampaignManager"
        Me.mnuCampaignManager.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.mnuCampaignManager.Size = New System.Drawing.Size(240, 22)
        Me.mnuCampaignManager.Text = "Campaign manager"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(237, 6)
        '
        'mnuAdminControl
        '
        Me.mnuAdminControl.Image = CType(resources.GetObject("mnuAdminControl.Image"), System.Drawing.Image)
        Me.mnuAdminControl.Name = "mnuAdminControl"
        Me.mnuAdminControl.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuAdminControl.Size = New System.Drawing.Size(240, 22)
        Me.mnuAdminControl.Text = "Admin control"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(237, 6)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNetworkDownload, Me.mnuNetworkUpload})
        Me.ToolStripMenuItem1.Image = CType(resources.GetObject("ToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(240, 22)
        Me.ToolStripMenuItem1.Text = "Network"
        '
        'mnuNetworkDownload
        '
        Me.mnuNetworkDownload.Image = CType(resources.GetObject("mnuNetworkDownload.Image"), System.Drawing.Image)
        Me.mnuNetworkDownload.Name = "mnuNetworkDownload"
        Me.mnuNetworkDownload.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuNetworkDownload.Size = New System.Drawing.Size(218, 22)
        Me.mnuNetworkDownload.Text = "Download data (sync)"
        '
        'mnuNetworkUpload
        '
        Me.mnuNetworkUpload.Image = CType(resources.GetObject("mnuNetworkUpload.Image"), System.Drawing.Image)
        Me.mnuNetworkUpload.Name = "mnuNetworkUpload"
        Me.mnuNetworkUpload.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuNetworkUpload.Size = New System.Drawing.Size(218, 22)
        Me.mnuNetworkUpload.Text = "Upload data (log)"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(237, 6)
        '
        'mnuBTtimer
        '
        Me.mnuBTtimer.Image = CType(resources.GetObject("mnuBTtimer.Image"), System.Drawing.Image)
        Me.mnuBTtimer.Name = "mnuBTtimer"
        Me.mnuBTtimer.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.mnuBTtimer.Size = New System.Drawing.Size(240, 22)
        Me.mnuBTtimer.Text = "Timer"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(237, 6)
        '
        'mnuScheduler
        '
        Me.mnuScheduler.Image = CType(resources.GetObject("mnuScheduler.Image"), System.Drawing.Image)
        Me.mnuScheduler.Name = "mnuScheduler"
        Me.mnuScheduler.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuScheduler.Size = New System.Drawing.Size(240, 22)
        Me.mnuScheduler.Text = "Scheduler"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(237, 6)
        '
        'mnuLogViewer
        '
        Me.mnuLogViewer.Image = CType(resources.GetObject("mnuLogViewer.Image"), System.Drawing.Image)
        Me.mnuLogViewer.Name = "mnuLogViewer"
        Me.mnuLogViewer.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.mnuLogViewer.Size = New System.Drawing.Size(240, 22)
        Me.mnuLogViewer.Text = "Log viewer (simple)"
        '
        'mnuLogViewerExt
        '
        Me.mnuLogViewerExt.Image = CType(resources.GetObject("mnuLogViewerExt.Image"), System.Drawing.Image)
        Me.mnuLogViewerExt.Name = "mnuLogViewerExt"
        Me.mnuLogViewerExt.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.mnuLogViewerExt.Size = New System.Drawing.Size(240, 22)
        Me.mnuLogViewerExt.Text = "Log viewer (extended)"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuContents, Me.mnuShowHints, Me.ToolStripSeparator10, Me.mnuRegister, Me.mnuAbout})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'mnuContents
        '
        Me.mnuContents.Image = CType(resources.GetObject("mnuContents.Image"), System.Drawing.Image)
        Me.mnuContents.Name = "mnuContents"
        Me.mnuContents.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuContents.Size = New System.Drawing.Size(162, 22)
        Me.mnuContents.Text = "Contents"
        '
        'mnuShowHints
        '
        Me.mnuShowHints.Name = "mnuShowHints"
        Me.mnuShowHints.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.mnuShowHints.Size = New System.Drawing.Size(162, 22)
        Me.mnuShowHints.Text = "Show hints"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(159, 6)
        '
        'mnuRegister
        '
        Me.mnuRegister.Image = CType(resources.GetObject("mnuRegister.Image"), System.Drawing.Image)
        Me.mnuRegister.Name = "mnuRegister"
        Me.mnuRegister.Size = New System.Drawing.Size(162, 22)
        Me.mnuRegister.Text = "Register"
        '
        'mnuAbout
        '
        Me.mnuAbout.Image = CType(resources.GetObject("mnuAbout.Image"), System.Drawing.Image)
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuAbout.Size = New System.Drawing.Size(162, 22)
        Me.mnuAbout.Text = "About"
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(36, 20)
        Me.mnuExit.Text = "Exit"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuContextNotifyShow, Me.ToolStripSeparator12, Me.mnuContextNotifySettings, Me.mnuContextNotifyServerOptions, Me.mnuContextNotifyIOExplorer, Me.mnuContextNotifyLog, Me.ToolStripSeparator11, Me.mnuContextNotifyExit})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(150, 148)
        Me.ContextMenuStrip1.Text = "BlueMarket pro"
        '
        'mnuContextNotifyShow
        '
        Me.mnuContextNotifyShow.Name = "mnuContextNotifyShow"
        Me.mnuContextNotifyShow.Size = New System.Drawing.Size(149, 22)
        Me.mnuContextNotifyShow.Text = "Show"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(146, 6)
        '
        'mnuContextNotifySettings
        '
        Me.mnuContextNotifySettings.Image = CType(resources.GetObject("mnuContextNotifySettings.Image"), System.Drawing.Image)
        Me.mnuContextNotifySettings.Name = "mnuContextNotifySettings"
        Me.mnuContextNotifySettings.Size = New System.Drawing.Size(149, 22)
        Me.mnuContextNotifySettings.Text = "Settings"
        '
        'mnuContextNotifyServerOptions
        '
        Me.mnuContextNotifyServerOptions.Image = CType(resources.GetObject("mnuContextNotifyServerOptions.Image"), System.Drawing.Image)
        Me.mnuContextNotifyServerOptions.Name = "mnuContextNotifyServerOptions"
        Me.mnuContextNotifyServerOptions.Size = New System.Drawing.Size(149, 22)
        Me.mnuContextNotifyServerOptions.Text = "Server options"
        '
        'mnuContextNotifyIOExplorer
        '
        Me.mnuContextNotifyIOExplorer.Image = CType(resources.GetObject("mnuContextNotifyIOExplorer.Image"), System.Drawing.Image)
        Me.mnuContextNotifyIOExplorer.Name = "mnuContextNotifyIOExplorer"
        Me.mnuContextNotifyIOExplorer.Size = New System.Drawing.Size(149, 22)
        Me.mnuContextNotifyIOExplorer.Text = "I/O Explorer"
        '
        'mnuContextNotifyLog
        '
        Me.mnuContextNotifyLog.Image = CType(resources.GetObject("mnuContextNotifyLog.Image"), System.Drawing.Image)
        Me.mnuContextNotifyLog.Name = "mnuContextNotifyLog"
        Me.mnuContextNotifyLog.Size = New System.Drawing.Size(149, 22)
        Me.mnuContextNotifyLog.Text = "Log viewer"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(146, 6)
        '
        'mnuContextNotifyExit
        '
        Me.mnuContextNotifyExit.Image = CType(resources.GetObject("mnuContextNotifyExit.Image"), System.Drawing.Image)
        Me.mnuContextNotifyExit.Name = "mnuContextNotifyExit"
        Me.mnuContextNotifyExit.Size = New System.Drawing.Size(149, 22)
        Me.mnuContextNotifyExit.Text = "Exit"
        '
        'tCpuMemUsage
        '
        Me.tCpuMemUsage.Interval = 5000
        '
        'tCampaign
        '
        Me.tCampaign.Interval = 30000
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblActPPC)
        Me.GroupBox3.Controls.Add(Me.lblActChat)
        Me.GroupBox3.Controls.Add(Me.lblActLottery)
        Me.GroupBox3.Controls.Add(Me.lblActOrdering)
        Me.GroupBox3.Controls.Add(Me.lblActReceiving)
        Me.GroupBox3.Controls.Add(Me.lblActTimer)
        Me.GroupBox3.Controls.Add(Me.lblActCampaign)
        Me.GroupBox3.Controls.Add(Me.lblActRSS)
        Me.GroupBox3.Controls.Add(Me.lblActServer)
        Me.GroupBox3.Controls.Add(Me.lblActPersonal)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 241)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(517, 47)
        Me.GroupBox3.TabIndex = 82
        Me.GroupBox3.TabStop = False
        '
        'lblActPPC
        '
        Me.lblActPPC.BackColor = System.Drawing.SystemColors.Control
        Me.lblActPPC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActPPC.ForeColor = System.Drawing.Color.Black
        Me.lblActPPC.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lblActPPC.ImageIndex = 0
        Me.lblActPPC.ImageList = Me.ImageListAct
        Me.lblActPPC.Location = New System.Drawing.Point(460, 8)
        Me.lblActPPC.Name = "lblActPPC"
        Me.lblActPPC.Size = New System.Drawing.Size(55, 35)
        Me.lblActPPC.TabIndex = 82
        Me.lblActPPC.Text = "PPC"
        Me.lblActPPC.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ImageListAct
        '
        Me.ImageListAct.ImageStream = CType(resources.GetObject("ImageListAct.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListAct.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListAct.Images.SetKeyName(0, "_Off.png")
        Me.ImageListAct.Images.SetKeyName(1, "_On.png")
        '
        'lblActChat
        '
        Me.lblActChat.BackColor = System.Drawing.SystemColors.Control
        Me.lblActChat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActChat.ForeColor = System.Drawing.Color.Black
        Me.lblActChat.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblActChat.ImageIndex = 0
        Me.lblActChat.ImageList = Me.ImageListAct
        Me.lblActChat.Location = New System.Drawing.Point(410, 8)
        Me.lblActChat.Name = "lblActChat"
        Me.lblActChat.Size = New System.Drawing.Size(55, 35)
        Me.lblActChat.TabIndex = 81
        Me.lblActChat.Text = "Chat"
        Me.lblActChat.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblActLottery
        '
        Me.lblActLottery.BackColor = System.Drawing.SystemColors.Control
        Me.lblActLottery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActLottery.ForeColor = System.Drawing.Color.Black
        Me.lblActLottery.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lblActLottery.ImageIndex = 0
        Me.lblActLottery.ImageList = Me.ImageListAct
        Me.lblActLottery.Location = New System.Drawing.Point(154, 8)
        Me.lblActLottery.Name = "lblActLottery"
        Me.lblActLottery.Size = New System.Drawing.Size(55, 35)
        Me.lblActLottery.TabIndex = 80
        Me.lblActLottery.Text = "Lottery"
        Me.lblActLottery.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblActOrdering
        '
        Me.lblActOrdering.BackColor = System.Drawing.SystemColors.Control
        Me.lblActOrdering.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActOrdering.ForeColor = System.Drawing.Color.Black
        Me.lblActOrdering.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lblActOrdering.ImageIndex = 0
        Me.lblActOrdering.ImageList = Me.ImageListAct
        Me.lblActOrdering.Location = New System.Drawing.Point(256, 8)
        Me.lblActOrdering.Name = "lblActOrdering"
        Me.lblActOrdering.Size = New System.Drawing.Size(55, 35)
        Me.lblActOrdering.TabIndex = 78
        Me.lblActOrdering.Text = "Ordering"
        Me.lblActOrdering.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblActReceiving
        '
        Me.lblActReceiving.BackColor = System.Drawing.SystemColors.Control
        Me.lblActReceiving.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActReceiving.ForeColor = System.Drawing.Color.Black
        Me.lblActReceiving.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblActReceiving.ImageIndex = 0
        Me.lblActReceiving.ImageList = Me.ImageListAct
        Me.lblActReceiving.Location = New System.Drawing.Point(205, 8)
        Me.lblActReceiving.Name = "lblActReceiving"
        Me.lblActReceiving.Size = New System.Drawing.Size(55, 35)
        Me.lblActReceiving.TabIndex = 79
        Me.lblActReceiving.Text = "Receiving"
        Me.lblActReceiving.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblActTimer
        '
        Me.lblActTimer.BackColor = System.Drawing.SystemColors.Control
        Me.lblActTimer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActTimer.ForeColor = System.Drawing.Color.Black
        Me.lblActTimer.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblActTimer.ImageIndex = 0
        Me.lblActTimer.ImageList = Me.ImageListAct
        Me.lblActTimer.Location = New System.Drawing.Point(103, 8)
        Me.lblActTimer.Name = "lblActTimer"
        Me.lblActTimer.Size = New System.Drawing.Size(55, 35)
        Me.lblActTimer.TabIndex = 73
        Me.lblActTimer.Text = "Timer"
        Me.lblActTimer.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblActCampaign
        '
        Me.lblActCampaign.BackColor = System.Drawing.SystemColors.Control
        Me.lblActCampaign.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActCampaign.ForeColor = System.Drawing.Color.Black
        Me.lblActCampaign.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lblActCampaign.ImageIndex = 0
        Me.lblActCampaign.ImageList = Me.ImageListAct
        Me.lblActCampaign.Location = New System.Drawing.Point(52, 8)
        Me.lblActCampaign.Name = "lblActCampaign"
        Me.lblActCampaign.Size = New System.Drawing.Size(55, 35)
        Me.lblActCampaign.TabIndex = 74
        Me.lblActCampaign.Text = "Campaign"
        Me.lblActCampaign.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblActRSS
        '
        Me.lblActRSS.BackColor = System.Drawing.SystemColors.Control
        Me.lblActRSS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActRSS.ForeColor = System.Drawing.Color.Black
        Me.lblActRSS.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lblActRSS.ImageIndex = 0
        Me.lblActRSS.ImageList = Me.ImageListAct
        Me.lblActRSS.Location = New System.Drawing.Point(359, 8)
        Me.lblActRSS.Name = "lblActRSS"
        Me.lblActRSS.Size = New System.Drawing.Size(55, 35)
        Me.lblActRSS.TabIndex = 75
        Me.lblActRSS.Text = "RSS"
        Me.lblActRSS.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblActServer
        '
        Me.lblActServer.BackColor = System.Drawing.SystemColors.Control
        Me.lblActServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActServer.ForeColor = System.Drawing.Color.Black
        Me.lblActServer.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblActServer.ImageIndex = 0
        Me.lblActServer.ImageList = Me.ImageListAct
        Me.lblActServer.Location = New System.Drawing.Point(1, 8)
        Me.lblActServer.Name = "lblActServer"
        Me.lblActServer.Size = New System.Drawing.Size(55, 35)
        Me.lblActServer.TabIndex = 77
        Me.lblActServer.Text = "Server"
        Me.lblActServer.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblActPersonal
        '
        Me.lblActPersonal.BackColor = System.Drawing.SystemColors.Control
        Me.lblActPersonal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActPersonal.ForeColor = System.Drawing.Color.Black
        Me.lblActPersonal.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblActPersonal.ImageIndex = 0
        Me.lblActPersonal.ImageList = Me.ImageListAct
        Me.lblActPersonal.Location = New System.Drawing.Point(308, 8)
        Me.lblActPersonal.Name = "lblActPersonal"
        Me.lblActPersonal.Size = New System.Drawing.Size(55, 35)
        Me.lblActPersonal.TabIndex = 76
        Me.lblActPersonal.Text = "Personal"
        Me.lblActPersonal.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'AxWinsock1
        '
        Me.AxWinsock1.Enabled = True
        Me.AxWinsock1.Location = New System.Drawing.Point(36, 344)
        Me.AxWinsock1.Name = "AxWinsock1"
        Me.AxWinsock1.OcxState = CType(resources.GetObject("AxWinsock1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWinsock1.Size = New System.Drawing.Size(28, 28)
        Me.AxWinsock1.TabIndex = 83
        '
        'frmBluetoothServer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(959, 670)
        Me.Controls.Add(Me.AxWinsock1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.lstForbiddenDevices)
        Me.Controls.Add(Me.lstIgnoreDevices)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.Label41)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.pboBt)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lstLog)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.lstNotActiveDevices)
        Me.Controls.Add(Me.lstActiveDevices)
        Me.Controls.Add(Me.LinklblClearForbDev)
        Me.Controls.Add(Me.LinklblClearNotActDev)
        Me.Controls.Add(Me.LinklblClearIgnorDev)
        Me.Controls.Add(Me.LinklblClearActDev)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmBluetoothServer"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BlueMarket pro"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.pboBt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.AxWinsock1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
