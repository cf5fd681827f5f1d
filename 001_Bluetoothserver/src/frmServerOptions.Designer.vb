<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmServerOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnDefault As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents nudDiscoverTimer As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtWelcomeFile As System.Windows.Forms.TextBox
    Friend WithEvents btnWelcomeFile As System.Windows.Forms.Button
    Friend WithEvents nudRememberTimer As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkFilesOrdering As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents lblDiscoveryLength As System.Windows.Forms.Label
    Friend WithEvents lvwWelcomeFiles As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents rbSendSingle As System.Windows.Forms.RadioButton
    Friend WithEvents rbSendMulti As System.Windows.Forms.RadioButton
    Friend WithEvents rbSendRandom As System.Windows.Forms.RadioButton
    Friend WithEvents lblConnTimeout As System.Windows.Forms.Label
    Friend WithEvents TrackBarConn As System.Windows.Forms.TrackBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDevDiscNo As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents nudDevDiscoverNo As System.Windows.Forms.NumericUpDown
    Friend WithEvents rbSendSmart As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents nudConnSend As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudConnReceive As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudConnDiscover As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents chkSendRSSfeed As System.Windows.Forms.CheckBox
    Friend WithEvents nudRSSfeedTimer As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents nudReceiveFileSizeMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents nudLottaryDiscNo As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkLottaryTicket As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btnLottaryWinFile As System.Windows.Forms.Button
    Friend WithEvents txtLottaryWinFile As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents mtxtPIN As System.Windows.Forms.MaskedTextBox
    Friend WithEvents chkRequestPIN As System.Windows.Forms.CheckBox
    Friend WithEvents chkWatermarked As System.Windows.Forms.CheckBox
    Friend WithEvents chkReceiveUnique As System.Windows.Forms.CheckBox
    Friend WithEvents chkDiscoverDelay As System.Windows.Forms.CheckBox
    Friend WithEvents cboDefSet As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents nudMaxTickets As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents rbSendSingleRandom As System.Windows.Forms.RadioButton
    Friend WithEvents chkPersonalSending As System.Windows.Forms.CheckBox
    Friend WithEvents LinkLblPersonalSending As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLblCampaignManager As System.Windows.Forms.LinkLabel
    Friend WithEvents chkSendCampaign As System.Windows.Forms.CheckBox
    Friend WithEvents chkChat As System.Windows.Forms.CheckBox
    Friend WithEvents txtChatText As System.Windows.Forms.TextBox
    Friend WithEvents chkPPCactivation As System.Windows.Forms.CheckBox
    Friend WithEvents txtPPCadminAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cboLotteryType As System.Windows.Forms.ComboBox
    Friend WithEvents chkRememberDevs As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmServerOptions))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudDiscoverTimer = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnDefault = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkRememberDevs = New System.Windows.Forms.CheckBox()
        Me.chkDiscoverDelay = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.nudDevDiscoverNo = New System.Windows.Forms.NumericUpDown()
        Me.chkDevDiscNo = New System.Windows.Forms.CheckBox()
        Me.lblDiscoveryLength = New System.Windows.Forms.Label()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.nudRememberTimer = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkSendCampaign = New System.Windows.Forms.CheckBox()
        Me.LinkLblCampaignManager = New System.Windows.Forms.LinkLabel()
        Me.txtWelcomeFile = New System.Windows.Forms.TextBox()
        Me.rbSendSingleRandom = New System.Windows.Forms.RadioButton()
        Me.rbSendSmart = New System.Windows.Forms.RadioButton()
        Me.rbSendRandom = New System.Windows.Forms.RadioButton()
        Me.lvwWelcomeFiles = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.rbSendMulti = New System.Windows.Forms.RadioButton()
        Me.rbSendSingle = New System.Windows.Forms.RadioButton()
        Me.btnWelcomeFile = New System.Windows.Forms.Button()
        Me.chkFilesOrdering = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TrackBarConn = New System.Windows.Forms.TrackBar()
        Me.nudConnDiscover = New System.Windows.Forms.NumericUpDown()
        Me.nudConnReceive = New System.Windows.Forms.NumericUpDown()
        Me.nudConnSend = New System.Windows.Forms.NumericUpDown()
        Me.chkSendRSSfeed = New System.Windows.Forms.CheckBox()
        Me.nudRSSfeedTimer = New System.Windows.Forms.NumericUpDown()
        Me.nudReceiveFileSizeMax = New System.Windows.Forms.NumericUpDown()
        Me.chkLottaryTicket = New System.Windows.Forms.CheckBox()
        Me.nudLottaryDiscNo = New System.Windows.Forms.NumericUpDown()
        Me.btnLottaryWinFile = New System.Windows.Forms.Button()
        Me.txtLottaryWinFile = New System.Windows.Forms.TextBox()
        Me.mtxtPIN = New System.Windows.Forms.MaskedTextBox()
        Me.chkRequestPIN = New System.Windows.Forms.CheckBox()
        Me.chkWatermarked = New System.Windows.Forms.CheckBox()
        Me.chkReceiveUnique = New System.Windows.Forms.CheckBox()
        Me.nudMaxTickets = New System.Windows.Forms.NumericUpDown()
        Me.LinkLblPersonalSending = New System.Windows.Forms.LinkLabel()
        Me.chkPersonalSending = New System.Windows.Forms.CheckBox()
        Me.txtChatText = New System.Windows.Forms.TextBox()
        Me.chkChat = New System.Windows.Forms.CheckBox()
        Me.chkPPCactivation = New System.Windows.Forms.CheckBox()
        Me.txtPPCadminAddress = New System.Windows.Forms.TextBox()
        Me.cboLotteryType = New System.Windows.Forms.ComboBox()
        Me.lblConnTimeout = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.cboDefSet = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        CType(Me.nudDiscoverTimer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudDevDiscoverNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRememberTimer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.TrackBarConn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudConnDiscover, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudConnReceive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudConnSend, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRSSfeedTimer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudReceiveFileSizeMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLottaryDiscNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMaxTickets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(16, 62)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(121, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Discover devices every:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudDiscoverTimer
        '
        Me.nudDiscoverTimer.Location = New System.Drawing.Point(143, 57)
        Me.nudDiscoverTimer.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.nudDiscoverTimer.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudDiscoverTimer.Name = "nudDiscoverTimer"
        Me.nudDiscoverTimer.Size = New System.Drawing.Size(48, 20)
        Me.nudDiscoverTimer.TabIndex = 15
        Me.nudDiscoverTimer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.nudDiscoverTimer, "Pause between two discoveries")
        Me.nudDiscoverTimer.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(196, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "seconds."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnDefault
        '
        Me.btnDefault.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDefault.Image = CType(resources.GetObject("btnDefault.Image"), System.Drawing.Image)
        Me.btnDefault.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDefault.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDefault.Location = New System.Drawing.Point(525, 510)
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.Size = New System.Drawing.Size(75, 23)
        Me.btnDefault.TabIndex = 24
        Me.btnDefault.Text = "Default"
        Me.btnDefault.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnDefault, "Set default values")
        '
        'btnCancel
        '
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCancel.Location = New System.Drawing.Point(641, 510)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 23
        Me.btnCancel.Text = "Back"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnCancel, "Close window")
        '
        'btnOK
        '
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnOK.Location = New System.Drawing.Point(407, 510)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 22
        Me.btnOK.Text = "OK"
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnOK, "Save changes and close window")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkRememberDevs)
        Me.GroupBox1.Controls.Add(Me.chkDiscoverDelay)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.nudDevDiscoverNo)
        Me.GroupBox1.Controls.Add(Me.chkDevDiscNo)
        Me.GroupBox1.Controls.Add(Me.lblDiscoveryLength)
        Me.GroupBox1.Controls.Add(Me.TrackBar1)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.nudRememberTimer)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.nudDiscoverTimer)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(360, 154)
        Me.GroupBox1.TabIndex = 25
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Discovering"
        '
        'chkRememberDevs
        '
        Me.chkRememberDevs.AutoSize = True
        Me.chkRememberDevs.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkRememberDevs.Location = New System.Drawing.Point(271, 89)
        Me.chkRememberDevs.Name = "chkRememberDevs"
        Me.chkRememberDevs.Size = New System.Drawing.Size(83, 17)
        Me.chkRememberDevs.TabIndex = 27
        Me.chkRememberDevs.Text = "save on exit"
        Me.ToolTip1.SetToolTip(Me.chkRememberDevs, "Save not-active devices list on application exit.")
        Me.chkRememberDevs.UseVisualStyleBackColor = True
        '
        'chkDiscoverDelay
        '
        Me.chkDiscoverDelay.AutoSize = True
        Me.chkDiscoverDelay.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkDiscoverDelay.Location = New System.Drawing.Point(252, 58)
        Me.chkDiscoverDelay.Name = "chkDiscoverDelay"
        Me.chkDiscoverDelay.Size = New System.Drawing.Size(98, 17)
        Me.chkDiscoverDelay.TabIndex = 26
        Me.chkDiscoverDelay.Text = "1 second delay"
        Me.ToolTip1.SetToolTip(Me.chkDiscoverDelay, "Add 1 second delay in discovering," & vbCrLf & "to let all current sendings finish first!")
        Me.chkDiscoverDelay.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(182, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(128, 20)
        Me.Label7.TabIndex = 25
        Me.Label7.Text = "devices in every search."
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudDevDiscoverNo
        '
        Me.nudDevDiscoverNo.Location = New System.Drawing.Point(123, 26)
        Me.nudDevDiscoverNo.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.nudDevDiscoverNo.Name = "nudDevDiscoverNo"
        Me.nudDevDiscoverNo.Size = New System.Drawing.Size(53, 20)
        Me.nudDevDiscoverNo.TabIndex = 24
        Me.nudDevDiscoverNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.nudDevDiscoverNo, "Number of devices to discover (max).")
        Me.nudDevDiscoverNo.Value = New Decimal(New Integer() {99, 0, 0, 0})
        '
        'chkDevDiscNo
        '
        Me.chkDevDiscNo.AutoSize = True
        Me.chkDevDiscNo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkDevDiscNo.Location = New System.Drawing.Point(19, 29)
        Me.chkDevDiscNo.Name = "chkDevDiscNo"
        Me.chkDevDiscNo.Size = New System.Drawing.Size(99, 17)
        Me.chkDevDiscNo.TabIndex = 23
        Me.chkDevDiscNo.Text = "Discover (max):"
        Me.ToolTip1.SetToolTip(Me.chkDevDiscNo, "If checked, maximum devices discover is enabled!" & vbCrLf & "If not checked, it will discover all devices in range!")
        Me.chkDevDiscNo.UseVisualStyleBackColor = True
        '
        'lblDiscoveryLength
        '
        Me.lblDiscoveryLength.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDiscoveryLength.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDiscoveryLength.Location = New System.Drawing.Point(320, 113)
        Me.lblDiscoveryLength.Name = "lblDiscoveryLength"
        Me.lblDiscoveryLength.Size = New System.Drawing.Size(24, 23)
        Me.lblDiscoveryLength.TabIndex = 22
        Me.lblDiscoveryLength.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TrackBar1
        '
        Me.TrackBar1.AutoSize = False
        Me.TrackBar1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TrackBar1.LargeChange = 8
        Me.TrackBar1.Location = New System.Drawing.Point(111, 113)
        Me.TrackBar1.Maximum = 64
        Me.TrackBar1.Minimum = 4
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(199, 32)
        Me.TrackBar1.TabIndex = 21
        Me.TrackBar1.TickFrequency = 4
        Me.ToolTip1.SetToolTip(Me.TrackBar1, "Length in seconds for how long device discovery will last")
        Me.TrackBar1.Value = 16
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(16, 122)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(89, 13)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "Discovery length:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudRememberTimer
        '
        Me.nudRememberTimer.Location = New System.Drawing.Point(155, 89)
        Me.nudRememberTimer.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.nudRememberTimer.Name = "nudRememberTimer"
        Me.nudRememberTimer.Size = New System.Drawing.Size(48, 20)
        Me.nudRememberTimer.TabIndex = 18
        Me.nudRememberTimer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.nudRememberTimer, "Period in time for remembering discovered devices." & vbCrLf & "Put 0 (zero) if you want all devices to be permamently remembered!")
        Me.nudRememberTimer.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(209, 91)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 13)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "minutes."
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(16, 91)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(133, 13)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Remember devices period:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkSendCampaign)
        Me.GroupBox2.Controls.Add(Me.LinkLblCampaignManager)
        Me.GroupBox2.Controls.Add(Me.txtWelcomeFile)
        Me.GroupBox2.Controls.Add(Me.rbSendSingleRandom)
        Me.GroupBox2.Controls.Add(Me.rbSendSmart)
        Me.GroupBox2.Controls.Add(Me.rbSendRandom)
        Me.GroupBox2.Controls.Add(Me.lvwWelcomeFiles)
        Me.GroupBox2.Controls.Add(Me.rbSendMulti)
        Me.GroupBox2.Controls.Add(Me.rbSendSingle)
        Me.GroupBox2.Controls.Add(Me.btnWelcomeFile)
        Me.GroupBox2.Location = New System.Drawing.Point(374, 134)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(360, 320)
        Me.GroupBox2.TabIndex = 26
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Sending"
        '
        'chkSendCampaign
        '
        Me.chkSendCampaign.AutoSize = True
        Me.chkSendCampaign.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkSendCampaign.Location = New System.Drawing.Point(16, 292)
        Me.chkSendCampaign.Name = "chkSendCampaign"
        Me.chkSendCampaign.Size = New System.Drawing.Size(113, 17)
        Me.chkSendCampaign.TabIndex = 29
        Me.chkSendCampaign.Text = "Campaign sending"
        Me.ToolTip1.SetToolTip(Me.chkSendCampaign, "Build specific time sending," & vbCrLf & "with choosing different sending type," & vbCrLf & "file, and posibility of repeating in time.")
        Me.chkSendCampaign.UseVisualStyleBackColor = True
        '
        'LinkLblCampaignManager
        '
        Me.LinkLblCampaignManager.AutoSize = True
        Me.LinkLblCampaignManager.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLblCampaignManager.Location = New System.Drawing.Point(139, 295)
        Me.LinkLblCampaignManager.Name = "LinkLblCampaignManager"
        Me.LinkLblCampaignManager.Size = New System.Drawing.Size(24, 13)
        Me.LinkLblCampaignManager.TabIndex = 28
        Me.LinkLblCampaignManager.TabStop = True
        Me.LinkLblCampaignManager.Text = "edit"
        Me.ToolTip1.SetToolTip(Me.LinkLblCampaignManager, "Manage campaigns.")
        '
        'txtWelcomeFile
        '
        Me.txtWelcomeFile.Location = New System.Drawing.Point(32, 41)
        Me.txtWelcomeFile.Name = "txtWelcomeFile"
        Me.txtWelcomeFile.Size = New System.Drawing.Size(280, 20)
        Me.txtWelcomeFile.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.txtWelcomeFile, "Welcome file path")
        '
        'rbSendSingleRandom
        '
        Me.rbSendSingleRandom.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbSendSingleRandom.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rbSendSingleRandom.Location = New System.Drawing.Point(16, 232)
        Me.rbSendSingleRandom.Name = "rbSendSingleRandom"
        Me.rbSendSingleRandom.Size = New System.Drawing.Size(227, 18)
        Me.rbSendSingleRandom.TabIndex = 25
        Me.rbSendSingleRandom.Text = "Single + Random sending"
        Me.ToolTip1.SetToolTip(Me.rbSendSingleRandom, "Sending single file + one random file" & vbCrLf & "to discovered devices")
        '
        'rbSendSmart
        '
        Me.rbSendSmart.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbSendSmart.Location = New System.Drawing.Point(16, 262)
        Me.rbSendSmart.Name = "rbSendSmart"
        Me.rbSendSmart.Size = New System.Drawing.Size(152, 18)
        Me.rbSendSmart.TabIndex = 24
        Me.rbSendSmart.TabStop = True
        Me.rbSendSmart.Text = "SMART sending"
        Me.ToolTip1.SetToolTip(Me.rbSendSmart, "SMART sending type - send different files" & vbCrLf & "to correspodent phone models." & vbCrLf & "Define phone models and files in I/O Explorer.")
        Me.rbSendSmart.UseVisualStyleBackColor = True
        '
        'rbSendRandom
        '
        Me.rbSendRandom.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbSendRandom.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rbSendRandom.Location = New System.Drawing.Point(16, 202)
        Me.rbSendRandom.Name = "rbSendRandom"
        Me.rbSendRandom.Size = New System.Drawing.Size(227, 18)
        Me.rbSendRandom.TabIndex = 23
        Me.rbSendRandom.Text = "Random sending (from Outbox folder)"
        Me.ToolTip1.SetToolTip(Me.rbSendRandom, "Sending random file to discovered devices")
        '
        'lvwWelcomeFiles
        '
        Me.lvwWelcomeFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lvwWelcomeFiles.FullRowSelect = True
        Me.lvwWelcomeFiles.GridLines = True
        Me.lvwWelcomeFiles.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwWelcomeFiles.Location = New System.Drawing.Point(32, 92)
        Me.lvwWelcomeFiles.Name = "lvwWelcomeFiles"
        Me.lvwWelcomeFiles.Size = New System.Drawing.Size(312, 104)
        Me.lvwWelcomeFiles.TabIndex = 21
        Me.lvwWelcomeFiles.UseCompatibleStateImageBehavior = False
        Me.lvwWelcomeFiles.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = ""
        Me.ColumnHeader1.Width = 0
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "No."
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader2.Width = 29
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "File name"
        Me.ColumnHeader3.Width = 203
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "File length"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'rbSendMulti
        '
        Me.rbSendMulti.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbSendMulti.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rbSendMulti.Location = New System.Drawing.Point(16, 71)
        Me.rbSendMulti.Name = "rbSendMulti"
        Me.rbSendMulti.Size = New System.Drawing.Size(152, 18)
        Me.rbSendMulti.TabIndex = 20
        Me.rbSendMulti.Text = "Multi file sending"
        Me.ToolTip1.SetToolTip(Me.rbSendMulti, "Sending multiple files to all devices discovered")
        '
        'rbSendSingle
        '
        Me.rbSendSingle.Checked = True
        Me.rbSendSingle.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbSendSingle.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rbSendSingle.Location = New System.Drawing.Point(16, 22)
        Me.rbSendSingle.Name = "rbSendSingle"
        Me.rbSendSingle.Size = New System.Drawing.Size(160, 18)
        Me.rbSendSingle.TabIndex = 19
        Me.rbSendSingle.TabStop = True
        Me.rbSendSingle.Text = "Single file sending"
        Me.ToolTip1.SetToolTip(Me.rbSendSingle, "Sending welcome file to all devices discovered")
        '
        'btnWelcomeFile
        '
        Me.btnWelcomeFile.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnWelcomeFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnWelcomeFile.Location = New System.Drawing.Point(320, 41)
        Me.btnWelcomeFile.Name = "btnWelcomeFile"
        Me.btnWelcomeFile.Size = New System.Drawing.Size(24, 23)
        Me.btnWelcomeFile.TabIndex = 17
        Me.btnWelcomeFile.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnWelcomeFile, "Select welcome file")
        '
        'chkFilesOrdering
        '
        Me.chkFilesOrdering.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkFilesOrdering.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFilesOrdering.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkFilesOrdering.Location = New System.Drawing.Point(19, 19)
        Me.chkFilesOrdering.Name = "chkFilesOrdering"
        Me.chkFilesOrdering.Size = New System.Drawing.Size(144, 24)
        Me.chkFilesOrdering.TabIndex = 18
        Me.chkFilesOrdering.Text = "Ordering files activate"
        Me.ToolTip1.SetToolTip(Me.chkFilesOrdering, "Ordering files: " & vbCrLf & "send text that include file name " & vbCrLf & "from outbox folder, to receive it")
        '
        'TrackBarConn
        '
        Me.TrackBarConn.AutoSize = False
        Me.TrackBarConn.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TrackBarConn.Location = New System.Drawing.Point(126, 16)
        Me.TrackBarConn.Maximum = 60
        Me.TrackBarConn.Minimum = 5
        Me.TrackBarConn.Name = "TrackBarConn"
        Me.TrackBarConn.Size = New System.Drawing.Size(184, 32)
        Me.TrackBarConn.TabIndex = 1
        Me.TrackBarConn.TickFrequency = 5
        Me.ToolTip1.SetToolTip(Me.TrackBarConn, "Length in seconds for how long to wait " & vbCrLf & "for connection accept by user")
        Me.TrackBarConn.Value = 20
        '
        'nudConnDiscover
        '
        Me.nudConnDiscover.BackColor = System.Drawing.Color.White
        Me.nudConnDiscover.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudConnDiscover.ForeColor = System.Drawing.Color.DeepPink
        Me.nudConnDiscover.Location = New System.Drawing.Point(74, 25)
        Me.nudConnDiscover.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudConnDiscover.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudConnDiscover.Name = "nudConnDiscover"
        Me.nudConnDiscover.ReadOnly = True
        Me.nudConnDiscover.Size = New System.Drawing.Size(48, 20)
        Me.nudConnDiscover.TabIndex = 28
        Me.nudConnDiscover.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.nudConnDiscover, "Number of connections to discover." & vbCrLf & "This is limited by default to 1!")
        Me.nudConnDiscover.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudConnReceive
        '
        Me.nudConnReceive.BackColor = System.Drawing.Color.White
        Me.nudConnReceive.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudConnReceive.ForeColor = System.Drawing.Color.Orange
        Me.nudConnReceive.Location = New System.Drawing.Point(195, 25)
        Me.nudConnReceive.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudConnReceive.Name = "nudConnReceive"
        Me.nudConnReceive.Size = New System.Drawing.Size(48, 20)
        Me.nudConnReceive.TabIndex = 29
        Me.nudConnReceive.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.nudConnReceive, "Number of connections to receive" & vbCrLf & "(how many devices can send files to server at once)." & vbCrLf & "Choice is limited to 0,1 or 2 connections.")
        Me.nudConnReceive.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudConnSend
        '
        Me.nudConnSend.BackColor = System.Drawing.Color.White
        Me.nudConnSend.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudConnSend.ForeColor = System.Drawing.Color.Green
        Me.nudConnSend.Location = New System.Drawing.Point(306, 25)
        Me.nudConnSend.Maximum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.nudConnSend.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudConnSend.Name = "nudConnSend"
        Me.nudConnSend.Size = New System.Drawing.Size(48, 20)
        Me.nudConnSend.TabIndex = 30
        Me.nudConnSend.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.nudConnSend, "Number of connections to send" & vbCrLf & "(how many devices can receive files from server at once)." & vbCrLf & "You can select between 1 to 6.")
        Me.nudConnSend.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'chkSendRSSfeed
        '
        Me.chkSendRSSfeed.AutoSize = True
        Me.chkSendRSSfeed.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkSendRSSfeed.Location = New System.Drawing.Point(39, 49)
        Me.chkSendRSSfeed.Name = "chkSendRSSfeed"
        Me.chkSendRSSfeed.Size = New System.Drawing.Size(260, 17)
        Me.chkSendRSSfeed.TabIndex = 26
        Me.chkSendRSSfeed.Text = "RSS feeds sending (Internet connection needed!)"
        Me.ToolTip1.SetToolTip(Me.chkSendRSSfeed, "Send news directly from your RSS feeds database.")
        Me.chkSendRSSfeed.UseVisualStyleBackColor = True
        '
        'nudRSSfeedTimer
        '
        Me.nudRSSfeedTimer.Location = New System.Drawing.Point(160, 72)
        Me.nudRSSfeedTimer.Maximum = New Decimal(New Integer() {7200, 0, 0, 0})
        Me.nudRSSfeedTimer.Minimum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.nudRSSfeedTimer.Name = "nudRSSfeedTimer"
        Me.nudRSSfeedTimer.Size = New System.Drawing.Size(48, 20)
        Me.nudRSSfeedTimer.TabIndex = 28
        Me.nudRSSfeedTimer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.nudRSSfeedTimer, "RSS feeds reader will execute after " & vbCrLf & "specified number of seconds.")
        Me.nudRSSfeedTimer.Value = New Decimal(New Integer() {3600, 0, 0, 0})
        '
        'nudReceiveFileSizeMax
        '
        Me.nudReceiveFileSizeMax.Location = New System.Drawing.Point(180, 164)
        Me.nudReceiveFileSizeMax.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.nudReceiveFileSizeMax.Name = "nudReceiveFileSizeMax"
        Me.nudReceiveFileSizeMax.Size = New System.Drawing.Size(68, 20)
        Me.nudReceiveFileSizeMax.TabIndex = 31
        Me.nudReceiveFileSizeMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.nudReceiveFileSizeMax, "Leave 0 to allow receiving of big files!" & vbCrLf & "To receive text files only, " & vbCrLf & "recommended value is 10000.")
        '
        'chkLottaryTicket
        '
        Me.chkLottaryTicket.AutoSize = True
        Me.chkLottaryTicket.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkLottaryTicket.Location = New System.Drawing.Point(19, 26)
        Me.chkLottaryTicket.Name = "chkLottaryTicket"
        Me.chkLottaryTicket.Size = New System.Drawing.Size(183, 17)
        Me.chkLottaryTicket.TabIndex = 0
        Me.chkLottaryTicket.Text = "Enable grand prize win on every: "
        Me.ToolTip1.SetToolTip(Me.chkLottaryTicket, "Giving special prize for every n-th device discovered.")
        Me.chkLottaryTicket.UseVisualStyleBackColor = True
        '
        'nudLottaryDiscNo
        '
        Me.nudLottaryDiscNo.Location = New System.Drawing.Point(40, 46)
        Me.nudLottaryDiscNo.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudLottaryDiscNo.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudLottaryDiscNo.Name = "nudLottaryDiscNo"
        Me.nudLottaryDiscNo.Size = New System.Drawing.Size(62, 20)
        Me.nudLottaryDiscNo.TabIndex = 1
        Me.nudLottaryDiscNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.nudLottaryDiscNo, "Choose lottary winning number of devices discovered.")
        Me.nudLottaryDiscNo.Value = New Decimal(New Integer() {500, 0, 0, 0})
        '
        'btnLottaryWinFile
        '
        Me.btnLottaryWinFile.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLottaryWinFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnLottaryWinFile.Location = New System.Drawing.Point(305, 70)
        Me.btnLottaryWinFile.Name = "btnLottaryWinFile"
        Me.btnLottaryWinFile.Size = New System.Drawing.Size(24, 23)
        Me.btnLottaryWinFile.TabIndex = 19
        Me.btnLottaryWinFile.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnLottaryWinFile, "Select lottary win file")
        '
        'txtLottaryWinFile
        '
        Me.txtLottaryWinFile.Location = New System.Drawing.Point(19, 72)
        Me.txtLottaryWinFile.Name = "txtLottaryWinFile"
        Me.txtLottaryWinFile.Size = New System.Drawing.Size(280, 20)
        Me.txtLottaryWinFile.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.txtLottaryWinFile, "Lottay winner file path")
        '
        'mtxtPIN
        '
        Me.mtxtPIN.Culture = New System.Globalization.CultureInfo("")
        Me.mtxtPIN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtxtPIN.Location = New System.Drawing.Point(286, 17)
        Me.mtxtPIN.Mask = "0000"
        Me.mtxtPIN.Name = "mtxtPIN"
        Me.mtxtPIN.Size = New System.Drawing.Size(68, 20)
        Me.mtxtPIN.TabIndex = 33
        Me.mtxtPIN.Text = "1111"
        Me.mtxtPIN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.mtxtPIN, "Select 4 numbers PIN code." & vbCrLf & "Some devices require this code " & vbCrLf & "when receiving files!")
        '
        'chkRequestPIN
        '
        Me.chkRequestPIN.AutoSize = True
        Me.chkRequestPIN.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkRequestPIN.Location = New System.Drawing.Point(16, 19)
        Me.chkRequestPIN.Name = "chkRequestPIN"
        Me.chkRequestPIN.Size = New System.Drawing.Size(233, 17)
        Me.chkRequestPIN.TabIndex = 34
        Me.chkRequestPIN.Text = "Choose PIN code (for devices that support):"
        Me.ToolTip1.SetToolTip(Me.chkRequestPIN, "Enable PIN request " & vbCrLf & "(for devices that support).")
        Me.chkRequestPIN.UseVisualStyleBackColor = True
        '
        'chkWatermarked
        '
        Me.chkWatermarked.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkWatermarked.Location = New System.Drawing.Point(257, 11)
        Me.chkWatermarked.Name = "chkWatermarked"
        Me.chkWatermarked.Size = New System.Drawing.Size(97, 44)
        Me.chkWatermarked.TabIndex = 20
        Me.chkWatermarked.Text = "Unique (watermarked) win"
        Me.chkWatermarked.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.chkWatermarked, resources.GetString("chkWatermarked.ToolTip"))
        Me.chkWatermarked.UseVisualStyleBackColor = True
        '
        'chkReceiveUnique
        '
        Me.chkReceiveUnique.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkReceiveUnique.Location = New System.Drawing.Point(257, 11)
        Me.chkReceiveUnique.Name = "chkReceiveUnique"
        Me.chkReceiveUnique.Size = New System.Drawing.Size(97, 34)
        Me.chkReceiveUnique.TabIndex = 33
        Me.chkReceiveUnique.Text = "Unique receiving"
        Me.chkReceiveUnique.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.chkReceiveUnique, resources.GetString("chkReceiveUnique.ToolTip"))
        Me.chkReceiveUnique.UseVisualStyleBackColor = True
        '
        'nudMaxTickets
        '
        Me.nudMaxTickets.Location = New System.Drawing.Point(221, 102)
        Me.nudMaxTickets.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudMaxTickets.Name = "nudMaxTickets"
        Me.nudMaxTickets.Size = New System.Drawing.Size(52, 20)
        Me.nudMaxTickets.TabIndex = 22
        Me.nudMaxTickets.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.nudMaxTickets, "Leave 0 to allow any number of tickets!" & vbCrLf & "When you stop server, number will be restored.")
        '
        'LinkLblPersonalSending
        '
        Me.LinkLblPersonalSending.AutoSize = True
        Me.LinkLblPersonalSending.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLblPersonalSending.Location = New System.Drawing.Point(152, 100)
        Me.LinkLblPersonalSending.Name = "LinkLblPersonalSending"
        Me.LinkLblPersonalSending.Size = New System.Drawing.Size(24, 13)
        Me.LinkLblPersonalSending.TabIndex = 27
        Me.LinkLblPersonalSending.TabStop = True
        Me.LinkLblPersonalSending.Text = "edit"
        Me.ToolTip1.SetToolTip(Me.LinkLblPersonalSending, "Manage personal sending codes.")
        '
        'chkPersonalSending
        '
        Me.chkPersonalSending.AutoSize = True
        Me.chkPersonalSending.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkPersonalSending.Location = New System.Drawing.Point(39, 99)
        Me.chkPersonalSending.Name = "chkPersonalSending"
        Me.chkPersonalSending.Size = New System.Drawing.Size(107, 17)
        Me.chkPersonalSending.TabIndex = 26
        Me.chkPersonalSending.Text = "Personal sending"
        Me.ToolTip1.SetToolTip(Me.chkPersonalSending, "Build special codes, and use personalized" & vbCrLf & "sending to cover specific group of users.")
        Me.chkPersonalSending.UseVisualStyleBackColor = True
        '
        'txtChatText
        '
        Me.txtChatText.Location = New System.Drawing.Point(188, 116)
        Me.txtChatText.MaxLength = 12
        Me.txtChatText.Name = "txtChatText"
        Me.txtChatText.Size = New System.Drawing.Size(114, 20)
        Me.txtChatText.TabIndex = 35
        Me.ToolTip1.SetToolTip(Me.txtChatText, "Text that will be used in chating." & vbCrLf & vbCrLf & "For example: " & vbCrLf & "If you set 'Chat', to be able to chat, user must" & vbCrLf & "type 'Chat' on your device, then 'space', then" & vbCrLf & "chat text, and send it to server.")
        '
        'chkChat
        '
        Me.chkChat.AutoSize = True
        Me.chkChat.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkChat.Location = New System.Drawing.Point(19, 119)
        Me.chkChat.Name = "chkChat"
        Me.chkChat.Size = New System.Drawing.Size(163, 17)
        Me.chkChat.TabIndex = 34
        Me.chkChat.Text = "Chat activate - with start text:"
        Me.ToolTip1.SetToolTip(Me.chkChat, "Chat - will be active in new window, and " & vbCrLf & "can be used on different devices." & vbCrLf & "Supported: Text files, Note files, Contact files.")
        Me.chkChat.UseVisualStyleBackColor = True
        '
        'chkPPCactivation
        '
        Me.chkPPCactivation.AutoSize = True
        Me.chkPPCactivation.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkPPCactivation.Location = New System.Drawing.Point(19, 143)
        Me.chkPPCactivation.Name = "chkPPCactivation"
        Me.chkPPCactivation.Size = New System.Drawing.Size(123, 17)
        Me.chkPPCactivation.TabIndex = 36
        Me.chkPPCactivation.Text = "PocketPC activation"
        Me.ToolTip1.SetToolTip(Me.chkPPCactivation, "If you want to allow interaction with " & vbCrLf & "PPC devices, enable this checkmark." & vbCrLf & vbCrLf & "MoR for PPC required on client device!")
        Me.chkPPCactivation.UseVisualStyleBackColor = True
        '
        'txtPPCadminAddress
        '
        Me.txtPPCadminAddress.Location = New System.Drawing.Point(238, 138)
        Me.txtPPCadminAddress.MaxLength = 12
        Me.txtPPCadminAddress.Name = "txtPPCadminAddress"
        Me.txtPPCadminAddress.Size = New System.Drawing.Size(106, 20)
        Me.txtPPCadminAddress.TabIndex = 37
        Me.ToolTip1.SetToolTip(Me.txtPPCadminAddress, "Your PPC admin bluetooth address")
        '
        'cboLotteryType
        '
        Me.cboLotteryType.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboLotteryType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLotteryType.FormattingEnabled = True
        Me.cboLotteryType.Items.AddRange(New Object() {"discovered", "sent"})
        Me.cboLotteryType.Location = New System.Drawing.Point(156, 45)
        Me.cboLotteryType.Name = "cboLotteryType"
        Me.cboLotteryType.Size = New System.Drawing.Size(96, 21)
        Me.cboLotteryType.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.cboLotteryType, "- discovered: " & vbCrLf & "     send lottery based on discovered devices number" & vbCrLf & vbCrLf & "- sent: " & vbCrLf & "     send lottery based on devices received content number")
        '
        'lblConnTimeout
        '
        Me.lblConnTimeout.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblConnTimeout.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblConnTimeout.Location = New System.Drawing.Point(320, 20)
        Me.lblConnTimeout.Name = "lblConnTimeout"
        Me.lblConnTimeout.Size = New System.Drawing.Size(24, 23)
        Me.lblConnTimeout.TabIndex = 23
        Me.lblConnTimeout.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(16, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(106, 19)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Connection timeout:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblConnTimeout)
        Me.GroupBox3.Controls.Add(Me.TrackBarConn)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Location = New System.Drawing.Point(374, 72)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(360, 56)
        Me.GroupBox3.TabIndex = 30
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Connecting"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.nudConnSend)
        Me.GroupBox5.Controls.Add(Me.nudConnReceive)
        Me.GroupBox5.Controls.Add(Me.nudConnDiscover)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Location = New System.Drawing.Point(374, 12)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(360, 54)
        Me.GroupBox5.TabIndex = 32
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Connections (threads, 7 in total)"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(265, 29)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(35, 13)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Send:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(139, 29)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(50, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Receive:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 29)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(52, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Discover:"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.txtPPCadminAddress)
        Me.GroupBox6.Controls.Add(Me.Label16)
        Me.GroupBox6.Controls.Add(Me.chkPPCactivation)
        Me.GroupBox6.Controls.Add(Me.txtChatText)
        Me.GroupBox6.Controls.Add(Me.chkChat)
        Me.GroupBox6.Controls.Add(Me.LinkLblPersonalSending)
        Me.GroupBox6.Controls.Add(Me.chkPersonalSending)
        Me.GroupBox6.Controls.Add(Me.chkReceiveUnique)
        Me.GroupBox6.Controls.Add(Me.Label14)
        Me.GroupBox6.Controls.Add(Me.nudReceiveFileSizeMax)
        Me.GroupBox6.Controls.Add(Me.Label13)
        Me.GroupBox6.Controls.Add(Me.nudRSSfeedTimer)
        Me.GroupBox6.Controls.Add(Me.Label12)
        Me.GroupBox6.Controls.Add(Me.Label11)
        Me.GroupBox6.Controls.Add(Me.chkSendRSSfeed)
        Me.GroupBox6.Controls.Add(Me.chkFilesOrdering)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 172)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(360, 190)
        Me.GroupBox6.TabIndex = 33
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Receiving"
        '
        'Label16
        '
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(148, 141)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(100, 18)
        Me.Label16.TabIndex = 38
        Me.Label16.Text = "& admin address:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label16.UseMnemonic = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(254, 166)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(48, 13)
        Me.Label14.TabIndex = 32
        Me.Label14.Text = "B (bytes)"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(16, 166)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(159, 13)
        Me.Label13.TabIndex = 30
        Me.Label13.Text = "Maximize receiving file length to:"
        '
        'Label12
        '
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(216, 71)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 18)
        Me.Label12.TabIndex = 29
        Me.Label12.Text = "seconds."
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(88, 74)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(69, 13)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "check every:"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.cboLotteryType)
        Me.GroupBox7.Controls.Add(Me.nudMaxTickets)
        Me.GroupBox7.Controls.Add(Me.Label18)
        Me.GroupBox7.Controls.Add(Me.chkWatermarked)
        Me.GroupBox7.Controls.Add(Me.btnLottaryWinFile)
        Me.GroupBox7.Controls.Add(Me.txtLottaryWinFile)
        Me.GroupBox7.Controls.Add(Me.nudLottaryDiscNo)
        Me.GroupBox7.Controls.Add(Me.Label15)
        Me.GroupBox7.Controls.Add(Me.chkLottaryTicket)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 368)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(360, 136)
        Me.GroupBox7.TabIndex = 34
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Lottery tickets"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(87, 104)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(118, 13)
        Me.Label18.TabIndex = 21
        Me.Label18.Text = "Maximum no. of tickets:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(108, 49)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(44, 13)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "devices"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.chkRequestPIN)
        Me.GroupBox8.Controls.Add(Me.mtxtPIN)
        Me.GroupBox8.Location = New System.Drawing.Point(374, 460)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(360, 44)
        Me.GroupBox8.TabIndex = 35
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "PIN"
        '
        'cboDefSet
        '
        Me.cboDefSet.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.cboDefSet.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboDefSet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefSet.FormattingEnabled = True
        Me.cboDefSet.Items.AddRange(New Object() {"= Custom (user defined) =", "(1) Small crowd, sitting", "(2) Small crowd, sit/walk", "(3) Small crowd, walking", "(4) Middle crowd, sitting", "(5) Middle crowd, sit/walk", "(6) Middle crowd, walking", "(7) Big crowd, sitting", "(8) Big crowd, sit/walk", "(9) Big crowd, walking", "= Default ="})
        Me.cboDefSet.Location = New System.Drawing.Point(154, 510)
        Me.cboDefSet.Name = "cboDefSet"
        Me.cboDefSet.Size = New System.Drawing.Size(162, 21)
        Me.cboDefSet.TabIndex = 36
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(48, 513)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(100, 13)
        Me.Label17.TabIndex = 37
        Me.Label17.Text = "Predefined settings:"
        '
        'frmServerOptions
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(741, 545)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.cboDefSet)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnDefault)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmServerOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Server Options"
        CType(Me.nudDiscoverTimer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudDevDiscoverNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRememberTimer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.TrackBarConn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudConnDiscover, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudConnReceive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudConnSend, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRSSfeedTimer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudReceiveFileSizeMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLottaryDiscNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMaxTickets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
