Partial Class frmDataImportExport
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDataImportExport))
        Me.btnClose = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnDelete = New System.Windows.Forms.Button
        Me.ListBoxImport = New System.Windows.Forms.ListBox
        Me.btnImport = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtExportFileName = New System.Windows.Forms.TextBox
        Me.btnExport = New System.Windows.Forms.Button
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.chkSettings = New System.Windows.Forms.CheckBox
        Me.chkCampaigns = New System.Windows.Forms.CheckBox
        Me.chkPersonalCodes = New System.Windows.Forms.CheckBox
        Me.chkRSS = New System.Windows.Forms.CheckBox
        Me.chkMisc = New System.Windows.Forms.CheckBox
        Me.chkBtTimer = New System.Windows.Forms.CheckBox
        Me.chkDevices = New System.Windows.Forms.CheckBox
        Me.chkRecSendLog = New System.Windows.Forms.CheckBox
        Me.chkDiscoverLog = New System.Windows.Forms.CheckBox
        Me.btnISelAll = New System.Windows.Forms.Button
        Me.btnISelNone = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.rbExportReg = New System.Windows.Forms.RadioButton
        Me.rbExportXml = New System.Windows.Forms.RadioButton
        Me.rbExportText = New System.Windows.Forms.RadioButton
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkBackupZIP = New System.Windows.Forms.CheckBox
        Me.lblLatestBackup = New System.Windows.Forms.Label
        Me.btnRestore = New System.Windows.Forms.Button
        Me.btnBackup = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.btnDeleteData = New System.Windows.Forms.Button
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.chkDServerErrLog = New System.Windows.Forms.CheckBox
        Me.chkDCampaigns = New System.Windows.Forms.CheckBox
        Me.chkDPersonalCodes = New System.Windows.Forms.CheckBox
        Me.chkDRSS = New System.Windows.Forms.CheckBox
        Me.chkDTimer = New System.Windows.Forms.CheckBox
        Me.chkDDevices = New System.Windows.Forms.CheckBox
        Me.chkDRecSendLog = New System.Windows.Forms.CheckBox
        Me.chkDDiscoverLog = New System.Windows.Forms.CheckBox
        Me.btnDSelAll = New System.Windows.Forms.Button
        Me.btnDSelNone = New System.Windows.Forms.Button
        Me.chkDMisc = New System.Windows.Forms.CheckBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LinkLblNextEvent = New System.Windows.Forms.LinkLabel
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnClose.Location = New System.Drawing.Point(710, 338)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "Back"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnClose, "Close this window")
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.btnDelete)
        Me.GroupBox1.Controls.Add(Me.ListBoxImport)
        Me.GroupBox1.Controls.Add(Me.btnImport)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(288, 240)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Import data"
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.SystemColors.Control
        Me.btnDelete.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDelete.Location = New System.Drawing.Point(16, 208)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 1
        Me.btnDelete.Text = "Delete "
        Me.btnDelete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnDelete, "Delete selected file")
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'ListBoxImport
        '
        Me.ListBoxImport.Location = New System.Drawing.Point(16, 24)
        Me.ListBoxImport.Name = "ListBoxImport"
        Me.ListBoxImport.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBoxImport.Size = New System.Drawing.Size(256, 173)
        Me.ListBoxImport.Sorted = True
        Me.ListBoxImport.TabIndex = 0
        '
        'btnImport
        '
        Me.btnImport.BackColor = System.Drawing.SystemColors.Control
        Me.btnImport.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnImport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnImport.Image = CType(resources.GetObject("btnImport.Image"), System.Drawing.Image)
        Me.btnImport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnImport.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnImport.Location = New System.Drawing.Point(197, 208)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(75, 23)
        Me.btnImport.TabIndex = 2
        Me.btnImport.Text = "Import"
        Me.btnImport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnImport, "Import selected file")
        Me.btnImport.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtExportFileName)
        Me.GroupBox2.Controls.Add(Me.btnExport)
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Location = New System.Drawing.Point(304, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(291, 343)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Export data"
        '
        'Label1
        '
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(16, 298)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "File name:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtExportFileName
        '
        Me.txtExportFileName.Location = New System.Drawing.Point(16, 314)
        Me.txtExportFileName.Name = "txtExportFileName"
        Me.txtExportFileName.Size = New System.Drawing.Size(176, 20)
        Me.txtExportFileName.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtExportFileName, "Type file name. It is recommended to discribe it, depending on selected data, for" & _
                "mat and date/time")
        '
        'btnExport
        '
        Me.btnExport.BackColor = System.Drawing.SystemColors.Control
        Me.btnExport.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnExport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnExport.Image = CType(resources.GetObject("btnExport.Image"), System.Drawing.Image)
        Me.btnExport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExport.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnExport.Location = New System.Drawing.Point(200, 314)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(75, 23)
        Me.btnExport.TabIndex = 1
        Me.btnExport.Text = "Export"
        Me.btnExport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnExport, "Export data")
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkSettings)
        Me.GroupBox5.Controls.Add(Me.chkCampaigns)
        Me.GroupBox5.Controls.Add(Me.chkPersonalCodes)
        Me.GroupBox5.Controls.Add(Me.chkRSS)
        Me.GroupBox5.Controls.Add(Me.chkMisc)
        Me.GroupBox5.Controls.Add(Me.chkBtTimer)
        Me.GroupBox5.Controls.Add(Me.chkDevices)
        Me.GroupBox5.Controls.Add(Me.chkRecSendLog)
        Me.GroupBox5.Controls.Add(Me.chkDiscoverLog)
        Me.GroupBox5.Controls.Add(Me.btnISelAll)
        Me.GroupBox5.Controls.Add(Me.btnISelNone)
        Me.GroupBox5.Location = New System.Drawing.Point(16, 24)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(162, 264)
        Me.GroupBox5.TabIndex = 8
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Choose data"
        '
        'chkSettings
        '
        Me.chkSettings.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSettings.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkSettings.Image = CType(resources.GetObject("chkSettings.Image"), System.Drawing.Image)
        Me.chkSettings.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkSettings.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkSettings.Location = New System.Drawing.Point(16, 184)
        Me.chkSettings.Name = "chkSettings"
        Me.chkSettings.Size = New System.Drawing.Size(133, 24)
        Me.chkSettings.TabIndex = 30
        Me.chkSettings.Text = "Settings"
        Me.chkSettings.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.chkSettings, "You must choose 'REG' file format" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to export 'Settings'!")
        '
        'chkCampaigns
        '
        Me.chkCampaigns.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCampaigns.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkCampaigns.Image = CType(resources.GetObject("chkCampaigns.Image"), System.Drawing.Image)
        Me.chkCampaigns.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkCampaigns.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkCampaigns.Location = New System.Drawing.Point(16, 160)
        Me.chkCampaigns.Name = "chkCampaigns"
        Me.chkCampaigns.Size = New System.Drawing.Size(133, 24)
        Me.chkCampaigns.TabIndex = 29
        Me.chkCampaigns.Text = "Campaigns"
        Me.chkCampaigns.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkPersonalCodes
        '
        Me.chkPersonalCodes.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPersonalCodes.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkPersonalCodes.Image = CType(resources.GetObject("chkPersonalCodes.Image"), System.Drawing.Image)
        Me.chkPersonalCodes.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkPersonalCodes.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkPersonalCodes.Location = New System.Drawing.Point(16, 136)
        Me.chkPersonalCodes.Name = "chkPersonalCodes"
        Me.chkPersonalCodes.Size = New System.Drawing.Size(133, 24)
        Me.chkPersonalCodes.TabIndex = 28
        Me.chkPersonalCodes.Text = "Personal codes"
        Me.chkPersonalCodes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkRSS
        '
        Me.chkRSS.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRSS.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkRSS.Image = CType(resources.GetObject("chkRSS.Image"), System.Drawing.Image)
        Me.chkRSS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkRSS.Location = New System.Drawing.Point(16, 112)
        Me.chkRSS.Name = "chkRSS"
        Me.chkRSS.Size = New System.Drawing.Size(133, 24)
        Me.chkRSS.TabIndex = 27
        Me.chkRSS.Text = "RSS"
        Me.chkRSS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRSS.UseVisualStyleBackColor = True
        '
        'chkMisc
        '
        Me.chkMisc.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMisc.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkMisc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkMisc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkMisc.Location = New System.Drawing.Point(16, 208)
        Me.chkMisc.Name = "chkMisc"
        Me.chkMisc.Size = New System.Drawing.Size(133, 24)
        Me.chkMisc.TabIndex = 26
        Me.chkMisc.Text = "Misc."
        Me.chkMisc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkBtTimer
        '
        Me.chkBtTimer.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkBtTimer.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkBtTimer.Image = CType(resources.GetObject("chkBtTimer.Image"), System.Drawing.Image)
        Me.chkBtTimer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkBtTimer.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkBtTimer.Location = New System.Drawing.Point(16, 88)
        Me.chkBtTimer.Name = "chkBtTimer"
        Me.chkBtTimer.Size = New System.Drawing.Size(133, 24)
        Me.chkBtTimer.TabIndex = 6
        Me.chkBtTimer.Text = "Timer"
        Me.chkBtTimer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkDevices
        '
        Me.chkDevices.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDevices.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkDevices.Image = CType(resources.GetObject("chkDevices.Image"), System.Drawing.Image)
        Me.chkDevices.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkDevices.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkDevices.Location = New System.Drawing.Point(16, 16)
        Me.chkDevices.Name = "chkDevices"
        Me.chkDevices.Size = New System.Drawing.Size(133, 24)
        Me.chkDevices.TabIndex = 0
        Me.chkDevices.Text = "Devices"
        Me.chkDevices.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkRecSendLog
        '
        Me.chkRecSendLog.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRecSendLog.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkRecSendLog.Image = CType(resources.GetObject("chkRecSendLog.Image"), System.Drawing.Image)
        Me.chkRecSendLog.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkRecSendLog.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkRecSendLog.Location = New System.Drawing.Point(16, 64)
        Me.chkRecSendLog.Name = "chkRecSendLog"
        Me.chkRecSendLog.Size = New System.Drawing.Size(133, 24)
        Me.chkRecSendLog.TabIndex = 1
        Me.chkRecSendLog.Text = "Receive/Send log"
        Me.chkRecSendLog.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkDiscoverLog
        '
        Me.chkDiscoverLog.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDiscoverLog.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkDiscoverLog.Image = CType(resources.GetObject("chkDiscoverLog.Image"), System.Drawing.Image)
        Me.chkDiscoverLog.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkDiscoverLog.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkDiscoverLog.Location = New System.Drawing.Point(16, 40)
        Me.chkDiscoverLog.Name = "chkDiscoverLog"
        Me.chkDiscoverLog.Size = New System.Drawing.Size(133, 24)
        Me.chkDiscoverLog.TabIndex = 2
        Me.chkDiscoverLog.Text = "Discover log"
        Me.chkDiscoverLog.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnISelAll
        '
        Me.btnISelAll.BackgroundImage = CType(resources.GetObject("btnISelAll.BackgroundImage"), System.Drawing.Image)
        Me.btnISelAll.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnISelAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnISelAll.Location = New System.Drawing.Point(61, 242)
        Me.btnISelAll.Name = "btnISelAll"
        Me.btnISelAll.Size = New System.Drawing.Size(16, 16)
        Me.btnISelAll.TabIndex = 12
        '
        'btnISelNone
        '
        Me.btnISelNone.BackgroundImage = CType(resources.GetObject("btnISelNone.BackgroundImage"), System.Drawing.Image)
        Me.btnISelNone.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnISelNone.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnISelNone.Location = New System.Drawing.Point(93, 242)
        Me.btnISelNone.Name = "btnISelNone"
        Me.btnISelNone.Size = New System.Drawing.Size(16, 16)
        Me.btnISelNone.TabIndex = 13
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rbExportReg)
        Me.GroupBox4.Controls.Add(Me.rbExportXml)
        Me.GroupBox4.Controls.Add(Me.rbExportText)
        Me.GroupBox4.Location = New System.Drawing.Point(184, 24)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(96, 96)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Choose fomat"
        '
        'rbExportReg
        '
        Me.rbExportReg.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbExportReg.Image = CType(resources.GetObject("rbExportReg.Image"), System.Drawing.Image)
        Me.rbExportReg.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbExportReg.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rbExportReg.Location = New System.Drawing.Point(16, 64)
        Me.rbExportReg.Name = "rbExportReg"
        Me.rbExportReg.Size = New System.Drawing.Size(72, 24)
        Me.rbExportReg.TabIndex = 2
        Me.rbExportReg.Text = "REG"
        Me.ToolTip1.SetToolTip(Me.rbExportReg, "Only 'Settings' can be exported" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in this format type!")
        '
        'rbExportXml
        '
        Me.rbExportXml.Checked = True
        Me.rbExportXml.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbExportXml.Image = CType(resources.GetObject("rbExportXml.Image"), System.Drawing.Image)
        Me.rbExportXml.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbExportXml.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rbExportXml.Location = New System.Drawing.Point(16, 16)
        Me.rbExportXml.Name = "rbExportXml"
        Me.rbExportXml.Size = New System.Drawing.Size(72, 24)
        Me.rbExportXml.TabIndex = 1
        Me.rbExportXml.TabStop = True
        Me.rbExportXml.Text = "XML"
        '
        'rbExportText
        '
        Me.rbExportText.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbExportText.Image = CType(resources.GetObject("rbExportText.Image"), System.Drawing.Image)
        Me.rbExportText.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbExportText.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rbExportText.Location = New System.Drawing.Point(16, 40)
        Me.rbExportText.Name = "rbExportText"
        Me.rbExportText.Size = New System.Drawing.Size(72, 24)
        Me.rbExportText.TabIndex = 0
        Me.rbExportText.Text = "TXT"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ProgressBar1.Location = New System.Drawing.Point(304, 351)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(288, 8)
        Me.ProgressBar1.Step = 1
        Me.ProgressBar1.TabIndex = 10
        Me.ProgressBar1.Value = 50
        Me.ProgressBar1.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.lblLatestBackup)
        Me.GroupBox3.Controls.Add(Me.chkBackupZIP)
        Me.GroupBox3.Controls.Add(Me.btnRestore)
        Me.GroupBox3.Controls.Add(Me.btnBackup)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 254)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(288, 73)
        Me.GroupBox3.TabIndex = 11
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Backup/Restore"
        '
        'chkBackupZIP
        '
        Me.chkBackupZIP.AutoSize = True
        Me.chkBackupZIP.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkBackupZIP.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkBackupZIP.Location = New System.Drawing.Point(100, 14)
        Me.chkBackupZIP.Name = "chkBackupZIP"
        Me.chkBackupZIP.Size = New System.Drawing.Size(92, 31)
        Me.chkBackupZIP.TabIndex = 16
        Me.chkBackupZIP.Text = "with compression"
        Me.chkBackupZIP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.chkBackupZIP, "Standard backup, but compress all files!")
        Me.chkBackupZIP.UseVisualStyleBackColor = True
        '
        'lblLatestBackup
        '
        Me.lblLatestBackup.BackColor = System.Drawing.Color.Transparent
        Me.lblLatestBackup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblLatestBackup.Location = New System.Drawing.Point(16, 51)
        Me.lblLatestBackup.Name = "lblLatestBackup"
        Me.lblLatestBackup.Size = New System.Drawing.Size(256, 16)
        Me.lblLatestBackup.TabIndex = 15
        Me.lblLatestBackup.Text = "Latest backup:"
        Me.lblLatestBackup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnRestore
        '
        Me.btnRestore.BackColor = System.Drawing.SystemColors.Control
        Me.btnRestore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRestore.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnRestore.Image = CType(resources.GetObject("btnRestore.Image"), System.Drawing.Image)
        Me.btnRestore.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRestore.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRestore.Location = New System.Drawing.Point(200, 24)
        Me.btnRestore.Name = "btnRestore"
        Me.btnRestore.Size = New System.Drawing.Size(75, 23)
        Me.btnRestore.TabIndex = 1
        Me.btnRestore.Text = "Restore"
        Me.btnRestore.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnRestore, "Restore to the latest backup point")
        Me.btnRestore.UseVisualStyleBackColor = False
        '
        'btnBackup
        '
        Me.btnBackup.BackColor = System.Drawing.SystemColors.Control
        Me.btnBackup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBackup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnBackup.Image = CType(resources.GetObject("btnBackup.Image"), System.Drawing.Image)
        Me.btnBackup.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBackup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnBackup.Location = New System.Drawing.Point(16, 24)
        Me.btnBackup.Name = "btnBackup"
        Me.btnBackup.Size = New System.Drawing.Size(75, 23)
        Me.btnBackup.TabIndex = 0
        Me.btnBackup.Text = "Backup "
        Me.btnBackup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnBackup, "Backup all data. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Latest backup will be overwritten if you dont use compression!")
        Me.btnBackup.UseVisualStyleBackColor = False
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox6.Controls.Add(Me.btnDeleteData)
        Me.GroupBox6.Controls.Add(Me.GroupBox7)
        Me.GroupBox6.Location = New System.Drawing.Point(601, 8)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(184, 324)
        Me.GroupBox6.TabIndex = 12
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Delete data"
        '
        'btnDeleteData
        '
        Me.btnDeleteData.BackColor = System.Drawing.SystemColors.Control
        Me.btnDeleteData.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDeleteData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnDeleteData.Image = CType(resources.GetObject("btnDeleteData.Image"), System.Drawing.Image)
        Me.btnDeleteData.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDeleteData.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDeleteData.Location = New System.Drawing.Point(58, 295)
        Me.btnDeleteData.Name = "btnDeleteData"
        Me.btnDeleteData.Size = New System.Drawing.Size(75, 23)
        Me.btnDeleteData.TabIndex = 0
        Me.btnDeleteData.Text = "Delete "
        Me.btnDeleteData.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnDeleteData, "Delete all selected data")
        Me.btnDeleteData.UseVisualStyleBackColor = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.chkDServerErrLog)
        Me.GroupBox7.Controls.Add(Me.chkDCampaigns)
        Me.GroupBox7.Controls.Add(Me.chkDPersonalCodes)
        Me.GroupBox7.Controls.Add(Me.chkDRSS)
        Me.GroupBox7.Controls.Add(Me.chkDTimer)
        Me.GroupBox7.Controls.Add(Me.chkDDevices)
        Me.GroupBox7.Controls.Add(Me.chkDRecSendLog)
        Me.GroupBox7.Controls.Add(Me.chkDDiscoverLog)
        Me.GroupBox7.Controls.Add(Me.btnDSelAll)
        Me.GroupBox7.Controls.Add(Me.btnDSelNone)
        Me.GroupBox7.Controls.Add(Me.chkDMisc)
        Me.GroupBox7.Location = New System.Drawing.Point(16, 24)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(157, 265)
        Me.GroupBox7.TabIndex = 9
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Choose data"
        '
        'chkDServerErrLog
        '
        Me.chkDServerErrLog.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDServerErrLog.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkDServerErrLog.Image = CType(resources.GetObject("chkDServerErrLog.Image"), System.Drawing.Image)
        Me.chkDServerErrLog.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkDServerErrLog.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkDServerErrLog.Location = New System.Drawing.Point(14, 184)
        Me.chkDServerErrLog.Name = "chkDServerErrLog"
        Me.chkDServerErrLog.Size = New System.Drawing.Size(133, 24)
        Me.chkDServerErrLog.TabIndex = 31
        Me.chkDServerErrLog.Text = "Server/Error log"
        Me.chkDServerErrLog.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkDCampaigns
        '
        Me.chkDCampaigns.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDCampaigns.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkDCampaigns.Image = CType(resources.GetObject("chkDCampaigns.Image"), System.Drawing.Image)
        Me.chkDCampaigns.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkDCampaigns.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkDCampaigns.Location = New System.Drawing.Point(14, 160)
        Me.chkDCampaigns.Name = "chkDCampaigns"
        Me.chkDCampaigns.Size = New System.Drawing.Size(133, 24)
        Me.chkDCampaigns.TabIndex = 30
        Me.chkDCampaigns.Text = "Campaigns"
        Me.chkDCampaigns.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkDPersonalCodes
        '
        Me.chkDPersonalCodes.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDPersonalCodes.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkDPersonalCodes.Image = CType(resources.GetObject("chkDPersonalCodes.Image"), System.Drawing.Image)
        Me.chkDPersonalCodes.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkDPersonalCodes.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkDPersonalCodes.Location = New System.Drawing.Point(14, 136)
        Me.chkDPersonalCodes.Name = "chkDPersonalCodes"
        Me.chkDPersonalCodes.Size = New System.Drawing.Size(133, 24)
        Me.chkDPersonalCodes.TabIndex = 29
        Me.chkDPersonalCodes.Text = "Personal codes"
        Me.chkDPersonalCodes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkDRSS
        '
        Me.chkDRSS.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDRSS.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkDRSS.Image = CType(resources.GetObject("chkDRSS.Image"), System.Drawing.Image)
        Me.chkDRSS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkDRSS.Location = New System.Drawing.Point(14, 112)
        Me.chkDRSS.Name = "chkDRSS"
        Me.chkDRSS.Size = New System.Drawing.Size(133, 24)
        Me.chkDRSS.TabIndex = 28
        Me.chkDRSS.Text = "RSS"
        Me.chkDRSS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDRSS.UseVisualStyleBackColor = True
        '
        'chkDTimer
        '
        Me.chkDTimer.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDTimer.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkDTimer.Image = CType(resources.GetObject("chkDTimer.Image"), System.Drawing.Image)
        Me.chkDTimer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkDTimer.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkDTimer.Location = New System.Drawing.Point(16, 88)
        Me.chkDTimer.Name = "chkDTimer"
        Me.chkDTimer.Size = New System.Drawing.Size(131, 24)
        Me.chkDTimer.TabIndex = 3
        Me.chkDTimer.Text = "Timer"
        Me.chkDTimer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkDDevices
        '
        Me.chkDDevices.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDDevices.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkDDevices.Image = CType(resources.GetObject("chkDDevices.Image"), System.Drawing.Image)
        Me.chkDDevices.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkDDevices.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkDDevices.Location = New System.Drawing.Point(16, 16)
        Me.chkDDevices.Name = "chkDDevices"
        Me.chkDDevices.Size = New System.Drawing.Size(131, 24)
        Me.chkDDevices.TabIndex = 0
        Me.chkDDevices.Text = "Devices"
        Me.chkDDevices.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkDRecSendLog
        '
        Me.chkDRecSendLog.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDRecSendLog.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkDRecSendLog.Image = CType(resources.GetObject("chkDRecSendLog.Image"), System.Drawing.Image)
        Me.chkDRecSendLog.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkDRecSendLog.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkDRecSendLog.Location = New System.Drawing.Point(16, 64)
        Me.chkDRecSendLog.Name = "chkDRecSendLog"
        Me.chkDRecSendLog.Size = New System.Drawing.Size(131, 24)
        Me.chkDRecSendLog.TabIndex = 1
        Me.chkDRecSendLog.Text = "Receive/Send log"
        Me.chkDRecSendLog.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkDDiscoverLog
        '
        Me.chkDDiscoverLog.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDDiscoverLog.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkDDiscoverLog.Image = CType(resources.GetObject("chkDDiscoverLog.Image"), System.Drawing.Image)
        Me.chkDDiscoverLog.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkDDiscoverLog.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkDDiscoverLog.Location = New System.Drawing.Point(16, 40)
        Me.chkDDiscoverLog.Name = "chkDDiscoverLog"
        Me.chkDDiscoverLog.Size = New System.Drawing.Size(131, 24)
        Me.chkDDiscoverLog.TabIndex = 2
        Me.chkDDiscoverLog.Text = "Discover log"
        Me.chkDDiscoverLog.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnDSelAll
        '
        Me.btnDSelAll.BackgroundImage = CType(resources.GetObject("btnDSelAll.BackgroundImage"), System.Drawing.Image)
        Me.btnDSelAll.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDSelAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDSelAll.Location = New System.Drawing.Point(52, 242)
        Me.btnDSelAll.Name = "btnDSelAll"
        Me.btnDSelAll.Size = New System.Drawing.Size(16, 16)
        Me.btnDSelAll.TabIndex = 10
        '
        'btnDSelNone
        '
        Me.btnDSelNone.BackgroundImage = CType(resources.GetObject("btnDSelNone.BackgroundImage"), System.Drawing.Image)
        Me.btnDSelNone.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDSelNone.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDSelNone.Location = New System.Drawing.Point(84, 242)
        Me.btnDSelNone.Name = "btnDSelNone"
        Me.btnDSelNone.Size = New System.Drawing.Size(16, 16)
        Me.btnDSelNone.TabIndex = 11
        '
        'chkDMisc
        '
        Me.chkDMisc.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDMisc.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkDMisc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkDMisc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkDMisc.Location = New System.Drawing.Point(16, 208)
        Me.chkDMisc.Name = "chkDMisc"
        Me.chkDMisc.Size = New System.Drawing.Size(131, 24)
        Me.chkDMisc.TabIndex = 23
        Me.chkDMisc.Text = "Misc."
        Me.chkDMisc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LinkLblNextEvent
        '
        Me.LinkLblNextEvent.AutoSize = True
        Me.LinkLblNextEvent.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLblNextEvent.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LinkLblNextEvent.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLblNextEvent.LinkColor = System.Drawing.Color.Black
        Me.LinkLblNextEvent.Location = New System.Drawing.Point(12, 338)
        Me.LinkLblNextEvent.Name = "LinkLblNextEvent"
        Me.LinkLblNextEvent.Size = New System.Drawing.Size(81, 20)
        Me.LinkLblNextEvent.TabIndex = 13
        Me.LinkLblNextEvent.TabStop = True
        Me.LinkLblNextEvent.Text = "new event"
        Me.ToolTip1.SetToolTip(Me.LinkLblNextEvent, resources.GetString("LinkLblNextEvent.ToolTip"))
        '
        'frmDataImportExport
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(793, 367)
        Me.Controls.Add(Me.LinkLblNextEvent)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDataImportExport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Data Import/Export"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
