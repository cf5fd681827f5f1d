<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnDefault = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblLogoName = New System.Windows.Forms.Label
        Me.btnSetLogo = New System.Windows.Forms.Button
        Me.chkAutoStart = New System.Windows.Forms.CheckBox
        Me.chkMoveToTray = New System.Windows.Forms.CheckBox
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.chkPassProtection = New System.Windows.Forms.CheckBox
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnOutboxFolderPath = New System.Windows.Forms.Button
        Me.btnInboxFolderPath = New System.Windows.Forms.Button
        Me.cboWorkingMode = New System.Windows.Forms.ComboBox
        Me.cboAppSelection = New System.Windows.Forms.ComboBox
        Me.chkAutoRecovery = New System.Windows.Forms.CheckBox
        Me.cboRecovery = New System.Windows.Forms.ComboBox
        Me.btnSoundServerStop = New System.Windows.Forms.Button
        Me.btnSoundServerStart = New System.Windows.Forms.Button
        Me.rbProtectionA = New System.Windows.Forms.RadioButton
        Me.rbProtectionB = New System.Windows.Forms.RadioButton
        Me.nudInitalizationDelay = New System.Windows.Forms.NumericUpDown
        Me.chkStartMaximized = New System.Windows.Forms.CheckBox
        Me.chkHackPrevention = New System.Windows.Forms.CheckBox
        Me.txtNetSyncHostName = New System.Windows.Forms.TextBox
        Me.txtNetSyncRemoteDir = New System.Windows.Forms.TextBox
        Me.txtNetSyncPassword = New System.Windows.Forms.TextBox
        Me.chkNetSyncStart = New System.Windows.Forms.CheckBox
        Me.cboNetSyncOption = New System.Windows.Forms.ComboBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.txtTitleDiscover = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtTitleMain = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.chkServerStart = New System.Windows.Forms.CheckBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.btnChangeHackFile = New System.Windows.Forms.Button
        Me.txtHackPrevention = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtTitlePersonalCodes = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtTitleDevs = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtTitleRS = New System.Windows.Forms.TextBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.txtOutboxFolderPath = New System.Windows.Forms.TextBox
        Me.txtInboxFolderPath = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.chkSoundEffects = New System.Windows.Forms.CheckBox
        Me.txtSoundServerStop = New System.Windows.Forms.TextBox
        Me.txtSoundServerStart = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.TabPageClient = New System.Windows.Forms.TabPage
        Me.txtDatabaseFolder = New System.Windows.Forms.TextBox
        Me.lblDatabaseStatus = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnDatabaseFolder = New System.Windows.Forms.Button
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtNetSyncUserName = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.chkNetStart = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.nudLocalPort = New System.Windows.Forms.NumericUpDown
        Me.txtRemoteHost = New System.Windows.Forms.TextBox
        Me.nudRemotePort = New System.Windows.Forms.NumericUpDown
        Me.Label12 = New System.Windows.Forms.Label
        CType(Me.nudInitalizationDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPageClient.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudLocalPort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRemotePort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnOK.Location = New System.Drawing.Point(60, 204)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 19
        Me.btnOK.Text = "OK"
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnOK, "Save changes and close window")
        '
        'btnCancel
        '
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCancel.Location = New System.Drawing.Point(281, 204)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 20
        Me.btnCancel.Text = "Back"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnCancel, "Close window")
        '
        'btnDefault
        '
        Me.btnDefault.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDefault.Image = CType(resources.GetObject("btnDefault.Image"), System.Drawing.Image)
        Me.btnDefault.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDefault.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDefault.Location = New System.Drawing.Point(170, 204)
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.Size = New System.Drawing.Size(75, 23)
        Me.btnDefault.TabIndex = 21
        Me.btnDefault.Text = "Default"
        Me.btnDefault.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnDefault, "Set default values")
        '
        'lblLogoName
        '
        Me.lblLogoName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblLogoName.Location = New System.Drawing.Point(238, 132)
        Me.lblLogoName.Name = "lblLogoName"
        Me.lblLogoName.Size = New System.Drawing.Size(156, 23)
        Me.lblLogoName.TabIndex = 17
        Me.lblLogoName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblLogoName, "Logo name")
        '
        'btnSetLogo
        '
        Me.btnSetLogo.BackColor = System.Drawing.SystemColors.Control
        Me.btnSetLogo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSetLogo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnSetLogo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSetLogo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSetLogo.Location = New System.Drawing.Point(157, 132)
        Me.btnSetLogo.Name = "btnSetLogo"
        Me.btnSetLogo.Size = New System.Drawing.Size(75, 23)
        Me.btnSetLogo.TabIndex = 15
        Me.btnSetLogo.Text = "Set logo"
        Me.ToolTip1.SetToolTip(Me.btnSetLogo, "Set new logo (not bigger than 100KB)")
        Me.btnSetLogo.UseVisualStyleBackColor = False
        '
        'chkAutoStart
        '
        Me.chkAutoStart.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAutoStart.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkAutoStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkAutoStart.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkAutoStart.Location = New System.Drawing.Point(26, 17)
        Me.chkAutoStart.Name = "chkAutoStart"
        Me.chkAutoStart.Size = New System.Drawing.Size(227, 21)
        Me.chkAutoStart.TabIndex = 24
        Me.chkAutoStart.Text = "Automatic start with Windows"
        Me.ToolTip1.SetToolTip(Me.chkAutoStart, "Check this option to auto-start with Windows. Make sure to uncheck it before uninstalling application!")
        '
        'chkMoveToTray
        '
        Me.chkMoveToTray.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMoveToTray.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkMoveToTray.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMoveToTray.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkMoveToTray.Location = New System.Drawing.Point(26, 44)
        Me.chkMoveToTray.Name = "chkMoveToTray"
        Me.chkMoveToTray.Size = New System.Drawing.Size(227, 21)
        Me.chkMoveToTray.TabIndex = 25
        Me.chkMoveToTray.Text = "Hide to taskbar after application is loaded"
        Me.ToolTip1.SetToolTip(Me.chkMoveToTray, "Auto hide to taskbar")
        '
        'txtUserName
        '
        Me.txtUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUserName.Location = New System.Drawing.Point(82, 56)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(112, 20)
        Me.txtUserName.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.txtUserName, "Type user name. Recommended not less than 4 chars")
        '
        'txtPassword
        '
        Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtPassword.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtPassword.Location = New System.Drawing.Point(82, 82)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(112, 20)
        Me.txtPassword.TabIndex = 27
        Me.ToolTip1.SetToolTip(Me.txtPassword, "Type password. Recommended not less than 4 chars")
        '
        'chkPassProtection
        '
        Me.chkPassProtection.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPassProtection.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkPassProtection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkPassProtection.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkPassProtection.ImageIndex = 1
        Me.chkPassProtection.ImageList = Me.ImageList1
        Me.chkPassProtection.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkPassProtection.Location = New System.Drawing.Point(48, 108)
        Me.chkPassProtection.Name = "chkPassProtection"
        Me.chkPassProtection.Size = New System.Drawing.Size(112, 48)
        Me.chkPassProtection.TabIndex = 28
        Me.chkPassProtection.Text = "Enable protection"
        Me.chkPassProtection.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.chkPassProtection, "Check to enable password protection")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'btnOutboxFolderPath
        '
        Me.btnOutboxFolderPath.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOutboxFolderPath.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnOutboxFolderPath.Location = New System.Drawing.Point(307, 114)
        Me.btnOutboxFolderPath.Name = "btnOutboxFolderPath"
        Me.btnOutboxFolderPath.Size = New System.Drawing.Size(24, 23)
        Me.btnOutboxFolderPath.TabIndex = 24
        Me.btnOutboxFolderPath.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnOutboxFolderPath, "Choose your outbox folder")
        '
        'btnInboxFolderPath
        '
        Me.btnInboxFolderPath.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnInboxFolderPath.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnInboxFolderPath.Location = New System.Drawing.Point(307, 50)
        Me.btnInboxFolderPath.Name = "btnInboxFolderPath"
        Me.btnInboxFolderPath.Size = New System.Drawing.Size(24, 23)
        Me.btnInboxFolderPath.TabIndex = 21
        Me.btnInboxFolderPath.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnInboxFolderPath, "Choose your inbox folder")
        '
        'cboWorkingMode
        '
        Me.cboWorkingMode.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboWorkingMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWorkingMode.FormattingEnabled = True
        Me.cboWorkingMode.Items.AddRange(New Object() {"* Stand alone", "SERVER", "CLIENT"})
        Me.cboWorkingMode.Location = New System.Drawing.Point(238, 98)
        Me.cboWorkingMode.Name = "cboWorkingMode"
        Me.cboWorkingMode.Size = New System.Drawing.Size(132, 21)
        Me.cboWorkingMode.TabIndex = 28
        Me.ToolTip1.SetToolTip(Me.cboWorkingMode, "If you change working mode, " & vbCrLf & "please restart application!")
        '
        'cboAppSelection
        '
        Me.cboAppSelection.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboAppSelection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAppSelection.FormattingEnabled = True
        Me.cboAppSelection.Items.AddRange(New Object() {"Main app.", "Scheduler"})
        Me.cboAppSelection.Location = New System.Drawing.Point(291, 17)
        Me.cboAppSelection.Name = "cboAppSelection"
        Me.cboAppSelection.Size = New System.Drawing.Size(79, 21)
        Me.cboAppSelection.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.cboAppSelection, "Select application to " & vbCrLf & "start with Windows.")
        '
        'chkAutoRecovery
        '
        Me.chkAutoRecovery.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAutoRecovery.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkAutoRecovery.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkAutoRecovery.Location = New System.Drawing.Point(26, 125)
        Me.chkAutoRecovery.Name = "chkAutoRecovery"
        Me.chkAutoRecovery.Size = New System.Drawing.Size(227, 21)
        Me.chkAutoRecovery.TabIndex = 30
        Me.chkAutoRecovery.Text = "Auto recovery"
        Me.ToolTip1.SetToolTip(Me.chkAutoRecovery, "Auto recovery offers you ability to automaticaly" & vbCrLf & "recover after possible error, or any application " & vbCrLf & "freezeing/crash due to longer period of activity!")
        '
        'cboRecovery
        '
        Me.cboRecovery.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboRecovery.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRecovery.FormattingEnabled = True
        Me.cboRecovery.Items.AddRange(New Object() {"Low", "Medium", "High", "Real-Time"})
        Me.cboRecovery.Location = New System.Drawing.Point(291, 125)
        Me.cboRecovery.Name = "cboRecovery"
        Me.cboRecovery.Size = New System.Drawing.Size(79, 21)
        Me.cboRecovery.TabIndex = 31
        Me.ToolTip1.SetToolTip(Me.cboRecovery, resources.GetString("cboRecovery.ToolTip"))
        '
        'btnSoundServerStop
        '
        Me.btnSoundServerStop.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSoundServerStop.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSoundServerStop.Location = New System.Drawing.Point(307, 107)
        Me.btnSoundServerStop.Name = "btnSoundServerStop"
        Me.btnSoundServerStop.Size = New System.Drawing.Size(24, 23)
        Me.btnSoundServerStop.TabIndex = 30
        Me.btnSoundServerStop.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnSoundServerStop, "Choose your server stop sound")
        '
        'btnSoundServerStart
        '
        Me.btnSoundServerStart.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSoundServerStart.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSoundServerStart.Location = New System.Drawing.Point(307, 60)
        Me.btnSoundServerStart.Name = "btnSoundServerStart"
        Me.btnSoundServerStart.Size = New System.Drawing.Size(24, 23)
        Me.btnSoundServerStart.TabIndex = 27
        Me.btnSoundServerStart.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnSoundServerStart, "Choose your server start sound")
        '
        'rbProtectionA
        '
        Me.rbProtectionA.AutoSize = True
        Me.rbProtectionA.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbProtectionA.Checked = True
        Me.rbProtectionA.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbProtectionA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbProtectionA.Location = New System.Drawing.Point(96, 33)
        Me.rbProtectionA.Name = "rbProtectionA"
        Me.rbProtectionA.Size = New System.Drawing.Size(33, 17)
        Me.rbProtectionA.TabIndex = 32
        Me.rbProtectionA.TabStop = True
        Me.rbProtectionA.Text = "A"
        Me.ToolTip1.SetToolTip(Me.rbProtectionA, "Full Protection")
        Me.rbProtectionA.UseVisualStyleBackColor = True
        '
        'rbProtectionB
        '
        Me.rbProtectionB.AutoSize = True
        Me.rbProtectionB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbProtectionB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbProtectionB.Location = New System.Drawing.Point(149, 33)
        Me.rbProtectionB.Name = "rbProtectionB"
        Me.rbProtectionB.Size = New System.Drawing.Size(33, 17)
        Me.rbProtectionB.TabIndex = 33
        Me.rbProtectionB.Text = "B"
        Me.ToolTip1.SetToolTip(Me.rbProtectionB, "Server Options & Settings " & vbCrLf & "Protection")
        Me.rbProtectionB.UseVisualStyleBackColor = True
        '
        'nudInitalizationDelay
        '
        Me.nudInitalizationDelay.Location = New System.Drawing.Point(283, 72)
        Me.nudInitalizationDelay.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.nudInitalizationDelay.Name = "nudInitalizationDelay"
        Me.nudInitalizationDelay.Size = New System.Drawing.Size(37, 20)
        Me.nudInitalizationDelay.TabIndex = 33
        Me.nudInitalizationDelay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.nudInitalizationDelay, "Numbers of seconds to wait before " & vbCrLf & "bluetooth dongle initialization.")
        '
        'chkStartMaximized
        '
        Me.chkStartMaximized.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkStartMaximized.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkStartMaximized.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkStartMaximized.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkStartMaximized.Location = New System.Drawing.Point(269, 44)
        Me.chkStartMaximized.Name = "chkStartMaximized"
        Me.chkStartMaximized.Size = New System.Drawing.Size(111, 21)
        Me.chkStartMaximized.TabIndex = 35
        Me.chkStartMaximized.Text = "Start maximized"
        Me.ToolTip1.SetToolTip(Me.chkStartMaximized, "Automaticaly start maximized")
        '
        'chkHackPrevention
        '
        Me.chkHackPrevention.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkHackPrevention.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkHackPrevention.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkHackPrevention.ImageIndex = 1
        Me.chkHackPrevention.ImageList = Me.ImageList1
        Me.chkHackPrevention.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkHackPrevention.Location = New System.Drawing.Point(252, 108)
        Me.chkHackPrevention.Name = "chkHackPrevention"
        Me.chkHackPrevention.Size = New System.Drawing.Size(112, 48)
        Me.chkHackPrevention.TabIndex = 39
        Me.chkHackPrevention.Text = "Enable prevention"
        Me.chkHackPrevention.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.chkHackPrevention, "Check to enable hack prevention")
        '
        'txtNetSyncHostName
        '
        Me.txtNetSyncHostName.Location = New System.Drawing.Point(73, 19)
        Me.txtNetSyncHostName.Name = "txtNetSyncHostName"
        Me.txtNetSyncHostName.Size = New System.Drawing.Size(127, 20)
        Me.txtNetSyncHostName.TabIndex = 4
        Me.txtNetSyncHostName.Text = "ftp://ftp."
        Me.ToolTip1.SetToolTip(Me.txtNetSyncHostName, "FTP host name")
        '
        'txtNetSyncRemoteDir
        '
        Me.txtNetSyncRemoteDir.Location = New System.Drawing.Point(73, 45)
        Me.txtNetSyncRemoteDir.Name = "txtNetSyncRemoteDir"
        Me.txtNetSyncRemoteDir.Size = New System.Drawing.Size(127, 20)
        Me.txtNetSyncRemoteDir.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtNetSyncRemoteDir, "Client remote folder." & vbCrLf & "You MUST have that folder created on web!")
        '
        'txtNetSyncPassword
        '
        Me.txtNetSyncPassword.Location = New System.Drawing.Point(73, 96)
        Me.txtNetSyncPassword.Name = "txtNetSyncPassword"
        Me.txtNetSyncPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNetSyncPassword.Size = New System.Drawing.Size(127, 20)
        Me.txtNetSyncPassword.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtNetSyncPassword, "Password will be well secured (crypted)!")
        '
        'chkNetSyncStart
        '
        Me.chkNetSyncStart.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkNetSyncStart.AutoSize = True
        Me.chkNetSyncStart.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNetSyncStart.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkNetSyncStart.Location = New System.Drawing.Point(147, 122)
        Me.chkNetSyncStart.Name = "chkNetSyncStart"
        Me.chkNetSyncStart.Size = New System.Drawing.Size(53, 23)
        Me.chkNetSyncStart.TabIndex = 22
        Me.chkNetSyncStart.Text = "START"
        Me.ToolTip1.SetToolTip(Me.chkNetSyncStart, "If you start network sync, you will enable its" & vbCrLf & "network synchronisation. Server will try to" & vbCrLf & "connect to host, and sync contents!")
        Me.chkNetSyncStart.UseVisualStyleBackColor = True
        '
        'cboNetSyncOption
        '
        Me.cboNetSyncOption.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboNetSyncOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNetSyncOption.FormattingEnabled = True
        Me.cboNetSyncOption.Items.AddRange(New Object() {"on software load", "from Control Platform", "* soft load/CP *"})
        Me.cboNetSyncOption.Location = New System.Drawing.Point(6, 124)
        Me.cboNetSyncOption.Name = "cboNetSyncOption"
        Me.cboNetSyncOption.Size = New System.Drawing.Size(124, 21)
        Me.cboNetSyncOption.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.cboNetSyncOption, "Choose type for network sync:" & vbCrLf & "- on software load; whenever BlueMarket starts" & vbCrLf & "- from Control Platform; when receive signal from CP" & vbCrLf & "- * soft load/CP * ; in both situations")
        '
        'Label30
        '
        Me.Label30.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label30.Location = New System.Drawing.Point(39, 132)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(112, 24)
        Me.Label30.TabIndex = 16
        Me.Label30.Text = "Header logo (80*80):"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTitleDiscover
        '
        Me.txtTitleDiscover.Location = New System.Drawing.Point(158, 29)
        Me.txtTitleDiscover.Name = "txtTitleDiscover"
        Me.txtTitleDiscover.Size = New System.Drawing.Size(193, 20)
        Me.txtTitleDiscover.TabIndex = 21
        '
        'Label18
        '
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(40, 29)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(112, 24)
        Me.Label18.TabIndex = 20
        Me.Label18.Text = "Discover title:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTitleMain
        '
        Me.txtTitleMain.Location = New System.Drawing.Point(158, 5)
        Me.txtTitleMain.Name = "txtTitleMain"
        Me.txtTitleMain.Size = New System.Drawing.Size(193, 20)
        Me.txtTitleMain.TabIndex = 19
        '
        'Label17
        '
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(40, 5)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(112, 24)
        Me.Label17.TabIndex = 18
        Me.Label17.Text = "Main title:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPageClient)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.ItemSize = New System.Drawing.Size(64, 18)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(414, 190)
        Me.TabControl1.TabIndex = 25
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.chkStartMaximized)
        Me.TabPage1.Controls.Add(Me.Label20)
        Me.TabPage1.Controls.Add(Me.nudInitalizationDelay)
        Me.TabPage1.Controls.Add(Me.Label19)
        Me.TabPage1.Controls.Add(Me.cboRecovery)
        Me.TabPage1.Controls.Add(Me.chkAutoRecovery)
        Me.TabPage1.Controls.Add(Me.cboAppSelection)
        Me.TabPage1.Controls.Add(Me.cboWorkingMode)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.chkServerStart)
        Me.TabPage1.Controls.Add(Me.chkAutoStart)
        Me.TabPage1.Controls.Add(Me.chkMoveToTray)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(406, 164)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Application"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(324, 74)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(78, 13)
        Me.Label20.TabIndex = 34
        Me.Label20.Text = "seconds delay."
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(254, 74)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(26, 13)
        Me.Label19.TabIndex = 32
        Me.Label19.Text = "with"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(27, 103)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 13)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "Working mode"
        '
        'chkServerStart
        '
        Me.chkServerStart.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkServerStart.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkServerStart.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkServerStart.Location = New System.Drawing.Point(26, 71)
        Me.chkServerStart.Name = "chkServerStart"
        Me.chkServerStart.Size = New System.Drawing.Size(227, 21)
        Me.chkServerStart.TabIndex = 26
        Me.chkServerStart.Text = "Start server upon loading"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.chkHackPrevention)
        Me.TabPage3.Controls.Add(Me.btnChangeHackFile)
        Me.TabPage3.Controls.Add(Me.txtHackPrevention)
        Me.TabPage3.Controls.Add(Me.Label23)
        Me.TabPage3.Controls.Add(Me.Label22)
        Me.TabPage3.Controls.Add(Me.Label21)
        Me.TabPage3.Controls.Add(Me.rbProtectionB)
        Me.TabPage3.Controls.Add(Me.rbProtectionA)
        Me.TabPage3.Controls.Add(Me.Label15)
        Me.TabPage3.Controls.Add(Me.Label4)
        Me.TabPage3.Controls.Add(Me.txtUserName)
        Me.TabPage3.Controls.Add(Me.txtPassword)
        Me.TabPage3.Controls.Add(Me.chkPassProtection)
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(406, 164)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Protection"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'btnChangeHackFile
        '
        Me.btnChangeHackFile.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnChangeHackFile.Location = New System.Drawing.Point(378, 66)
        Me.btnChangeHackFile.Name = "btnChangeHackFile"
        Me.btnChangeHackFile.Size = New System.Drawing.Size(25, 23)
        Me.btnChangeHackFile.TabIndex = 38
        Me.btnChangeHackFile.Text = "..."
        Me.btnChangeHackFile.UseVisualStyleBackColor = True
        '
        'txtHackPrevention
        '
        Me.txtHackPrevention.BackColor = System.Drawing.Color.White
        Me.txtHackPrevention.Location = New System.Drawing.Point(228, 56)
        Me.txtHackPrevention.Multiline = True
        Me.txtHackPrevention.Name = "txtHackPrevention"
        Me.txtHackPrevention.ReadOnly = True
        Me.txtHackPrevention.Size = New System.Drawing.Size(144, 46)
        Me.txtHackPrevention.TabIndex = 37
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(253, 35)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(110, 13)
        Me.Label23.TabIndex = 36
        Me.Label23.Text = "Send this warning file:"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(257, 11)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(110, 15)
        Me.Label22.TabIndex = 35
        Me.Label22.Text = "Hack prevention"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(78, 11)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(78, 15)
        Me.Label21.TabIndex = 34
        Me.Label21.Text = "Application"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(4, 30)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(72, 23)
        Me.Label15.TabIndex = 31
        Me.Label15.Text = "Level:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(4, 82)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 23)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "Password:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(4, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 23)
        Me.Label7.TabIndex = 29
        Me.Label7.Text = "User name:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.txtTitlePersonalCodes)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.txtTitleDevs)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.txtTitleMain)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Controls.Add(Me.btnSetLogo)
        Me.TabPage2.Controls.Add(Me.Label30)
        Me.TabPage2.Controls.Add(Me.txtTitleDiscover)
        Me.TabPage2.Controls.Add(Me.lblLogoName)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.txtTitleRS)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(406, 164)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Reports"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(40, 101)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(112, 24)
        Me.Label16.TabIndex = 26
        Me.Label16.Text = "Personal codes title:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTitlePersonalCodes
        '
        Me.txtTitlePersonalCodes.Location = New System.Drawing.Point(158, 101)
        Me.txtTitlePersonalCodes.Name = "txtTitlePersonalCodes"
        Me.txtTitlePersonalCodes.Size = New System.Drawing.Size(193, 20)
        Me.txtTitlePersonalCodes.TabIndex = 27
        '
        'Label8
        '
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(40, 77)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(112, 24)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "Devices title:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTitleDevs
        '
        Me.txtTitleDevs.Location = New System.Drawing.Point(158, 77)
        Me.txtTitleDevs.Name = "txtTitleDevs"
        Me.txtTitleDevs.Size = New System.Drawing.Size(193, 20)
        Me.txtTitleDevs.TabIndex = 25
        '
        'Label3
        '
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(40, 53)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 24)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "Receive/Send title:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTitleRS
        '
        Me.txtTitleRS.Location = New System.Drawing.Point(158, 53)
        Me.txtTitleRS.Name = "txtTitleRS"
        Me.txtTitleRS.Size = New System.Drawing.Size(193, 20)
        Me.txtTitleRS.TabIndex = 23
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.txtOutboxFolderPath)
        Me.TabPage4.Controls.Add(Me.txtInboxFolderPath)
        Me.TabPage4.Controls.Add(Me.Label1)
        Me.TabPage4.Controls.Add(Me.Label2)
        Me.TabPage4.Controls.Add(Me.btnOutboxFolderPath)
        Me.TabPage4.Controls.Add(Me.btnInboxFolderPath)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(406, 164)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "IO Paths"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'txtOutboxFolderPath
        '
        Me.txtOutboxFolderPath.Location = New System.Drawing.Point(75, 114)
        Me.txtOutboxFolderPath.Name = "txtOutboxFolderPath"
        Me.txtOutboxFolderPath.Size = New System.Drawing.Size(224, 20)
        Me.txtOutboxFolderPath.TabIndex = 23
        '
        'txtInboxFolderPath
        '
        Me.txtInboxFolderPath.Location = New System.Drawing.Point(75, 50)
        Me.txtInboxFolderPath.Name = "txtInboxFolderPath"
        Me.txtInboxFolderPath.Size = New System.Drawing.Size(224, 20)
        Me.txtInboxFolderPath.TabIndex = 20
        '
        'Label1
        '
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(75, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 23)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Inbox folder path:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(75, 90)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 23)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Outbox folder path:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.chkSoundEffects)
        Me.TabPage6.Controls.Add(Me.txtSoundServerStop)
        Me.TabPage6.Controls.Add(Me.txtSoundServerStart)
        Me.TabPage6.Controls.Add(Me.Label13)
        Me.TabPage6.Controls.Add(Me.Label14)
        Me.TabPage6.Controls.Add(Me.btnSoundServerStop)
        Me.TabPage6.Controls.Add(Me.btnSoundServerStart)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(406, 164)
        Me.TabPage6.TabIndex = 6
        Me.TabPage6.Text = "Sound paths"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'chkSoundEffects
        '
        Me.chkSoundEffects.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkSoundEffects.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSoundEffects.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkSoundEffects.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkSoundEffects.Location = New System.Drawing.Point(321, 16)
        Me.chkSoundEffects.Name = "chkSoundEffects"
        Me.chkSoundEffects.Size = New System.Drawing.Size(59, 23)
        Me.chkSoundEffects.TabIndex = 33
        Me.chkSoundEffects.Text = "SOUND"
        Me.chkSoundEffects.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSoundServerStop
        '
        Me.txtSoundServerStop.Location = New System.Drawing.Point(75, 107)
        Me.txtSoundServerStop.Name = "txtSoundServerStop"
        Me.txtSoundServerStop.Size = New System.Drawing.Size(224, 20)
        Me.txtSoundServerStop.TabIndex = 29
        '
        'txtSoundServerStart
        '
        Me.txtSoundServerStart.Location = New System.Drawing.Point(75, 60)
        Me.txtSoundServerStart.Name = "txtSoundServerStart"
        Me.txtSoundServerStart.Size = New System.Drawing.Size(224, 20)
        Me.txtSoundServerStart.TabIndex = 26
        '
        'Label13
        '
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(75, 36)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(104, 23)
        Me.Label13.TabIndex = 25
        Me.Label13.Text = "Server start file path:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(75, 83)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(104, 23)
        Me.Label14.TabIndex = 28
        Me.Label14.Text = "Server stop file path:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPageClient
        '
        Me.TabPageClient.Controls.Add(Me.txtDatabaseFolder)
        Me.TabPageClient.Controls.Add(Me.lblDatabaseStatus)
        Me.TabPageClient.Controls.Add(Me.Label5)
        Me.TabPageClient.Controls.Add(Me.btnDatabaseFolder)
        Me.TabPageClient.Location = New System.Drawing.Point(4, 22)
        Me.TabPageClient.Name = "TabPageClient"
        Me.TabPageClient.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageClient.Size = New System.Drawing.Size(406, 164)
        Me.TabPageClient.TabIndex = 4
        Me.TabPageClient.Text = "Database"
        Me.TabPageClient.UseVisualStyleBackColor = True
        '
        'txtDatabaseFolder
        '
        Me.txtDatabaseFolder.BackColor = System.Drawing.Color.White
        Me.txtDatabaseFolder.ForeColor = System.Drawing.Color.Black
        Me.txtDatabaseFolder.Location = New System.Drawing.Point(59, 33)
        Me.txtDatabaseFolder.Multiline = True
        Me.txtDatabaseFolder.Name = "txtDatabaseFolder"
        Me.txtDatabaseFolder.ReadOnly = True
        Me.txtDatabaseFolder.Size = New System.Drawing.Size(266, 99)
        Me.txtDatabaseFolder.TabIndex = 3
        '
        'lblDatabaseStatus
        '
        Me.lblDatabaseStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDatabaseStatus.ForeColor = System.Drawing.Color.Firebrick
        Me.lblDatabaseStatus.Location = New System.Drawing.Point(106, 135)
        Me.lblDatabaseStatus.Name = "lblDatabaseStatus"
        Me.lblDatabaseStatus.Size = New System.Drawing.Size(121, 18)
        Me.lblDatabaseStatus.TabIndex = 2
        Me.lblDatabaseStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(56, 17)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Database path:"
        '
        'btnDatabaseFolder
        '
        Me.btnDatabaseFolder.Location = New System.Drawing.Point(331, 93)
        Me.btnDatabaseFolder.Name = "btnDatabaseFolder"
        Me.btnDatabaseFolder.Size = New System.Drawing.Size(24, 23)
        Me.btnDatabaseFolder.TabIndex = 0
        Me.btnDatabaseFolder.Text = "..."
        Me.btnDatabaseFolder.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.GroupBox2)
        Me.TabPage5.Controls.Add(Me.GroupBox1)
        Me.TabPage5.Controls.Add(Me.Label12)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(406, 164)
        Me.TabPage5.TabIndex = 5
        Me.TabPage5.Text = "Network"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cboNetSyncOption)
        Me.GroupBox2.Controls.Add(Me.chkNetSyncStart)
        Me.GroupBox2.Controls.Add(Me.txtNetSyncPassword)
        Me.GroupBox2.Controls.Add(Me.txtNetSyncUserName)
        Me.GroupBox2.Controls.Add(Me.txtNetSyncRemoteDir)
        Me.GroupBox2.Controls.Add(Me.txtNetSyncHostName)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Location = New System.Drawing.Point(194, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(206, 152)
        Me.GroupBox2.TabIndex = 23
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Sync"
        '
        'txtNetSyncUserName
        '
        Me.txtNetSyncUserName.Location = New System.Drawing.Point(73, 70)
        Me.txtNetSyncUserName.Name = "txtNetSyncUserName"
        Me.txtNetSyncUserName.Size = New System.Drawing.Size(127, 20)
        Me.txtNetSyncUserName.TabIndex = 6
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(11, 99)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(56, 13)
        Me.Label27.TabIndex = 3
        Me.Label27.Text = "Password:"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(6, 73)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(61, 13)
        Me.Label26.TabIndex = 2
        Me.Label26.Text = "User name:"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(6, 48)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(61, 13)
        Me.Label25.TabIndex = 1
        Me.Label25.Text = "Remote dir:"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(6, 22)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(61, 13)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "Host name:"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.chkNetStart)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.nudLocalPort)
        Me.GroupBox1.Controls.Add(Me.txtRemoteHost)
        Me.GroupBox1.Controls.Add(Me.nudRemotePort)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(182, 133)
        Me.GroupBox1.TabIndex = 22
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Control"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(19, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(70, 13)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "Remote host:"
        '
        'chkNetStart
        '
        Me.chkNetStart.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkNetStart.AutoSize = True
        Me.chkNetStart.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNetStart.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkNetStart.Location = New System.Drawing.Point(65, 104)
        Me.chkNetStart.Name = "chkNetStart"
        Me.chkNetStart.Size = New System.Drawing.Size(53, 23)
        Me.chkNetStart.TabIndex = 21
        Me.chkNetStart.Text = "START"
        Me.chkNetStart.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(32, 73)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(57, 13)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Local port:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(21, 47)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(68, 13)
        Me.Label11.TabIndex = 18
        Me.Label11.Text = "Remote port:"
        '
        'nudLocalPort
        '
        Me.nudLocalPort.Location = New System.Drawing.Point(95, 71)
        Me.nudLocalPort.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudLocalPort.Name = "nudLocalPort"
        Me.nudLocalPort.Size = New System.Drawing.Size(54, 20)
        Me.nudLocalPort.TabIndex = 15
        Me.nudLocalPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudLocalPort.Value = New Decimal(New Integer() {1001, 0, 0, 0})
        '
        'txtRemoteHost
        '
        Me.txtRemoteHost.Location = New System.Drawing.Point(95, 19)
        Me.txtRemoteHost.Name = "txtRemoteHost"
        Me.txtRemoteHost.Size = New System.Drawing.Size(76, 20)
        Me.txtRemoteHost.TabIndex = 13
        Me.txtRemoteHost.Text = "127.0.0.1"
        '
        'nudRemotePort
        '
        Me.nudRemotePort.Location = New System.Drawing.Point(95, 45)
        Me.nudRemotePort.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudRemotePort.Name = "nudRemotePort"
        Me.nudRemotePort.Size = New System.Drawing.Size(54, 20)
        Me.nudRemotePort.TabIndex = 14
        Me.nudRemotePort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudRemotePort.Value = New Decimal(New Integer() {1501, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Firebrick
        Me.Label12.Location = New System.Drawing.Point(10, 142)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(163, 13)
        Me.Label12.TabIndex = 19
        Me.Label12.Text = "LAN / WAN connection needed!"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmSettings
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(428, 232)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnDefault)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Settings"
        CType(Me.nudInitalizationDelay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPageClient.ResumeLayout(False)
        Me.TabPageClient.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudLocalPort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRemotePort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnDefault As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblLogoName As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents btnSetLogo As System.Windows.Forms.Button
    Friend WithEvents txtTitleDiscover As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtTitleMain As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTitleRS As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoStart As System.Windows.Forms.CheckBox
    Friend WithEvents chkMoveToTray As System.Windows.Forms.CheckBox
    Friend WithEvents chkServerStart As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkPassProtection As System.Windows.Forms.CheckBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents txtOutboxFolderPath As System.Windows.Forms.TextBox
    Friend WithEvents txtInboxFolderPath As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnOutboxFolderPath As System.Windows.Forms.Button
    Friend WithEvents btnInboxFolderPath As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtTitleDevs As System.Windows.Forms.TextBox
    Friend WithEvents TabPageClient As System.Windows.Forms.TabPage
    Friend WithEvents btnDatabaseFolder As System.Windows.Forms.Button
    Friend WithEvents txtDatabaseFolder As System.Windows.Forms.TextBox
    Friend WithEvents lblDatabaseStatus As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboWorkingMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents nudLocalPort As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudRemotePort As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtRemoteHost As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents chkNetStart As System.Windows.Forms.CheckBox
    Friend WithEvents cboAppSelection As System.Windows.Forms.ComboBox
    Friend WithEvents chkAutoRecovery As System.Windows.Forms.CheckBox
    Friend WithEvents cboRecovery As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents txtSoundServerStop As System.Windows.Forms.TextBox
    Friend WithEvents txtSoundServerStart As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents btnSoundServerStop As System.Windows.Forms.Button
    Friend WithEvents btnSoundServerStart As System.Windows.Forms.Button
    Friend WithEvents chkSoundEffects As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents rbProtectionB As System.Windows.Forms.RadioButton
    Friend WithEvents rbProtectionA As System.Windows.Forms.RadioButton
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtTitlePersonalCodes As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents nudInitalizationDelay As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents chkStartMaximized As System.Windows.Forms.CheckBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtHackPrevention As System.Windows.Forms.TextBox
    Friend WithEvents chkHackPrevention As System.Windows.Forms.CheckBox
    Friend WithEvents btnChangeHackFile As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents chkNetSyncStart As System.Windows.Forms.CheckBox
    Friend WithEvents txtNetSyncPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtNetSyncUserName As System.Windows.Forms.TextBox
    Friend WithEvents txtNetSyncRemoteDir As System.Windows.Forms.TextBox
    Friend WithEvents txtNetSyncHostName As System.Windows.Forms.TextBox
    Friend WithEvents cboNetSyncOption As System.Windows.Forms.ComboBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
End Class
