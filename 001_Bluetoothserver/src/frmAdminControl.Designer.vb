<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdminControl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdminControl))
        Me.btnClose = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cboServerAddress = New System.Windows.Forms.ComboBox
        Me.btnServerSet = New System.Windows.Forms.Button
        Me.btnServerFind = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnSettingsRefresh = New System.Windows.Forms.Button
        Me.btnSettingsDownload = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.LinkLblOrdering = New System.Windows.Forms.LinkLabel
        Me.LinkLblPersonalSend = New System.Windows.Forms.LinkLabel
        Me.LinkLblLottery = New System.Windows.Forms.LinkLabel
        Me.LinkLblCampaignSend = New System.Windows.Forms.LinkLabel
        Me.LinkLblDiscoveryLength = New System.Windows.Forms.LinkLabel
        Me.LinkLblRememberDevsTimer = New System.Windows.Forms.LinkLabel
        Me.LinkLblDiscoverDevsTimer = New System.Windows.Forms.LinkLabel
        Me.LinkLblSendingType = New System.Windows.Forms.LinkLabel
        Me.cboDiscoverDevsTimer = New System.Windows.Forms.ComboBox
        Me.cboRememberDevsTimer = New System.Windows.Forms.ComboBox
        Me.cboDiscoveryLength = New System.Windows.Forms.ComboBox
        Me.cboSendingType = New System.Windows.Forms.ComboBox
        Me.chkOrdering = New System.Windows.Forms.CheckBox
        Me.chkPersonalSend = New System.Windows.Forms.CheckBox
        Me.chkLottery = New System.Windows.Forms.CheckBox
        Me.chkCampaignSend = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.btnDownload = New System.Windows.Forms.Button
        Me.cboDownloadFiles = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.btnSelectUploadFile = New System.Windows.Forms.Button
        Me.txtFileUpload = New System.Windows.Forms.TextBox
        Me.btnUpload = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtDeleteFileName = New System.Windows.Forms.TextBox
        Me.btnDeleteFile = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.btnSendingStart = New System.Windows.Forms.Button
        Me.btnSendingStop = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnClose.Location = New System.Drawing.Point(385, 399)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 50
        Me.btnClose.Text = "Back"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboServerAddress)
        Me.GroupBox1.Controls.Add(Me.btnServerSet)
        Me.GroupBox1.Controls.Add(Me.btnServerFind)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(275, 53)
        Me.GroupBox1.TabIndex = 51
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Server"
        '
        'cboServerAddress
        '
        Me.cboServerAddress.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboServerAddress.FormattingEnabled = True
        Me.cboServerAddress.Location = New System.Drawing.Point(87, 19)
        Me.cboServerAddress.MaxLength = 12
        Me.cboServerAddress.Name = "cboServerAddress"
        Me.cboServerAddress.Size = New System.Drawing.Size(100, 21)
        Me.cboServerAddress.Sorted = True
        Me.cboServerAddress.TabIndex = 2
        '
        'btnServerSet
        '
        Me.btnServerSet.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnServerSet.Image = CType(resources.GetObject("btnServerSet.Image"), System.Drawing.Image)
        Me.btnServerSet.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnServerSet.Location = New System.Drawing.Point(194, 19)
        Me.btnServerSet.Name = "btnServerSet"
        Me.btnServerSet.Size = New System.Drawing.Size(75, 23)
        Me.btnServerSet.TabIndex = 1
        Me.btnServerSet.Text = "Set"
        Me.btnServerSet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnServerSet.UseVisualStyleBackColor = True
        '
        'btnServerFind
        '
        Me.btnServerFind.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnServerFind.Image = CType(resources.GetObject("btnServerFind.Image"), System.Drawing.Image)
        Me.btnServerFind.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnServerFind.Location = New System.Drawing.Point(6, 19)
        Me.btnServerFind.Name = "btnServerFind"
        Me.btnServerFind.Size = New System.Drawing.Size(75, 23)
        Me.btnServerFind.TabIndex = 0
        Me.btnServerFind.Text = "Find"
        Me.btnServerFind.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnServerFind.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnSettingsRefresh)
        Me.GroupBox2.Controls.Add(Me.btnSettingsDownload)
        Me.GroupBox2.Location = New System.Drawing.Point(293, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(169, 53)
        Me.GroupBox2.TabIndex = 52
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Settings"
        '
        'btnSettingsRefresh
        '
        Me.btnSettingsRefresh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSettingsRefresh.Image = CType(resources.GetObject("btnSettingsRefresh.Image"), System.Drawing.Image)
        Me.btnSettingsRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSettingsRefresh.Location = New System.Drawing.Point(87, 19)
        Me.btnSettingsRefresh.Name = "btnSettingsRefresh"
        Me.btnSettingsRefresh.Size = New System.Drawing.Size(75, 23)
        Me.btnSettingsRefresh.TabIndex = 1
        Me.btnSettingsRefresh.Text = "Refresh"
        Me.btnSettingsRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSettingsRefresh.UseVisualStyleBackColor = True
        '
        'btnSettingsDownload
        '
        Me.btnSettingsDownload.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSettingsDownload.Image = CType(resources.GetObject("btnSettingsDownload.Image"), System.Drawing.Image)
        Me.btnSettingsDownload.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSettingsDownload.Location = New System.Drawing.Point(6, 19)
        Me.btnSettingsDownload.Name = "btnSettingsDownload"
        Me.btnSettingsDownload.Size = New System.Drawing.Size(75, 23)
        Me.btnSettingsDownload.TabIndex = 0
        Me.btnSettingsDownload.Text = "Download"
        Me.btnSettingsDownload.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSettingsDownload.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.LinkLblOrdering)
        Me.GroupBox3.Controls.Add(Me.LinkLblPersonalSend)
        Me.GroupBox3.Controls.Add(Me.LinkLblLottery)
        Me.GroupBox3.Controls.Add(Me.LinkLblCampaignSend)
        Me.GroupBox3.Controls.Add(Me.LinkLblDiscoveryLength)
        Me.GroupBox3.Controls.Add(Me.LinkLblRememberDevsTimer)
        Me.GroupBox3.Controls.Add(Me.LinkLblDiscoverDevsTimer)
        Me.GroupBox3.Controls.Add(Me.LinkLblSendingType)
        Me.GroupBox3.Controls.Add(Me.cboDiscoverDevsTimer)
        Me.GroupBox3.Controls.Add(Me.cboRememberDevsTimer)
        Me.GroupBox3.Controls.Add(Me.cboDiscoveryLength)
        Me.GroupBox3.Controls.Add(Me.cboSendingType)
        Me.GroupBox3.Controls.Add(Me.chkOrdering)
        Me.GroupBox3.Controls.Add(Me.chkPersonalSend)
        Me.GroupBox3.Controls.Add(Me.chkLottery)
        Me.GroupBox3.Controls.Add(Me.chkCampaignSend)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 71)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(450, 143)
        Me.GroupBox3.TabIndex = 53
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Options"
        '
        'LinkLblOrdering
        '
        Me.LinkLblOrdering.AutoSize = True
        Me.LinkLblOrdering.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLblOrdering.Location = New System.Drawing.Point(400, 29)
        Me.LinkLblOrdering.Name = "LinkLblOrdering"
        Me.LinkLblOrdering.Size = New System.Drawing.Size(30, 13)
        Me.LinkLblOrdering.TabIndex = 19
        Me.LinkLblOrdering.TabStop = True
        Me.LinkLblOrdering.Text = "send"
        '
        'LinkLblPersonalSend
        '
        Me.LinkLblPersonalSend.AutoSize = True
        Me.LinkLblPersonalSend.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLblPersonalSend.Location = New System.Drawing.Point(400, 56)
        Me.LinkLblPersonalSend.Name = "LinkLblPersonalSend"
        Me.LinkLblPersonalSend.Size = New System.Drawing.Size(30, 13)
        Me.LinkLblPersonalSend.TabIndex = 18
        Me.LinkLblPersonalSend.TabStop = True
        Me.LinkLblPersonalSend.Text = "send"
        '
        'LinkLblLottery
        '
        Me.LinkLblLottery.AutoSize = True
        Me.LinkLblLottery.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLblLottery.Location = New System.Drawing.Point(400, 83)
        Me.LinkLblLottery.Name = "LinkLblLottery"
        Me.LinkLblLottery.Size = New System.Drawing.Size(30, 13)
        Me.LinkLblLottery.TabIndex = 17
        Me.LinkLblLottery.TabStop = True
        Me.LinkLblLottery.Text = "send"
        '
        'LinkLblCampaignSend
        '
        Me.LinkLblCampaignSend.AutoSize = True
        Me.LinkLblCampaignSend.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLblCampaignSend.Location = New System.Drawing.Point(400, 110)
        Me.LinkLblCampaignSend.Name = "LinkLblCampaignSend"
        Me.LinkLblCampaignSend.Size = New System.Drawing.Size(30, 13)
        Me.LinkLblCampaignSend.TabIndex = 16
        Me.LinkLblCampaignSend.TabStop = True
        Me.LinkLblCampaignSend.Text = "send"
        '
        'LinkLblDiscoveryLength
        '
        Me.LinkLblDiscoveryLength.AutoSize = True
        Me.LinkLblDiscoveryLength.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLblDiscoveryLength.Location = New System.Drawing.Point(204, 110)
        Me.LinkLblDiscoveryLength.Name = "LinkLblDiscoveryLength"
        Me.LinkLblDiscoveryLength.Size = New System.Drawing.Size(30, 13)
        Me.LinkLblDiscoveryLength.TabIndex = 15
        Me.LinkLblDiscoveryLength.TabStop = True
        Me.LinkLblDiscoveryLength.Text = "send"
        '
        'LinkLblRememberDevsTimer
        '
        Me.LinkLblRememberDevsTimer.AutoSize = True
        Me.LinkLblRememberDevsTimer.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLblRememberDevsTimer.Location = New System.Drawing.Point(204, 83)
        Me.LinkLblRememberDevsTimer.Name = "LinkLblRememberDevsTimer"
        Me.LinkLblRememberDevsTimer.Size = New System.Drawing.Size(30, 13)
        Me.LinkLblRememberDevsTimer.TabIndex = 14
        Me.LinkLblRememberDevsTimer.TabStop = True
        Me.LinkLblRememberDevsTimer.Text = "send"
        '
        'LinkLblDiscoverDevsTimer
        '
        Me.LinkLblDiscoverDevsTimer.AutoSize = True
        Me.LinkLblDiscoverDevsTimer.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLblDiscoverDevsTimer.Location = New System.Drawing.Point(204, 56)
        Me.LinkLblDiscoverDevsTimer.Name = "LinkLblDiscoverDevsTimer"
        Me.LinkLblDiscoverDevsTimer.Size = New System.Drawing.Size(30, 13)
        Me.LinkLblDiscoverDevsTimer.TabIndex = 13
        Me.LinkLblDiscoverDevsTimer.TabStop = True
        Me.LinkLblDiscoverDevsTimer.Text = "send"
        '
        'LinkLblSendingType
        '
        Me.LinkLblSendingType.AutoSize = True
        Me.LinkLblSendingType.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLblSendingType.Location = New System.Drawing.Point(204, 29)
        Me.LinkLblSendingType.Name = "LinkLblSendingType"
        Me.LinkLblSendingType.Size = New System.Drawing.Size(30, 13)
        Me.LinkLblSendingType.TabIndex = 12
        Me.LinkLblSendingType.TabStop = True
        Me.LinkLblSendingType.Text = "send"
        '
        'cboDiscoverDevsTimer
        '
        Me.cboDiscoverDevsTimer.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboDiscoverDevsTimer.FormattingEnabled = True
        Me.cboDiscoverDevsTimer.Items.AddRange(New Object() {"30", "60", "120", "180", "300"})
        Me.cboDiscoverDevsTimer.Location = New System.Drawing.Point(142, 53)
        Me.cboDiscoverDevsTimer.Name = "cboDiscoverDevsTimer"
        Me.cboDiscoverDevsTimer.Size = New System.Drawing.Size(56, 21)
        Me.cboDiscoverDevsTimer.TabIndex = 11
        '
        'cboRememberDevsTimer
        '
        Me.cboRememberDevsTimer.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboRememberDevsTimer.FormattingEnabled = True
        Me.cboRememberDevsTimer.Items.AddRange(New Object() {"10", "20", "30", "45", "60"})
        Me.cboRememberDevsTimer.Location = New System.Drawing.Point(142, 80)
        Me.cboRememberDevsTimer.Name = "cboRememberDevsTimer"
        Me.cboRememberDevsTimer.Size = New System.Drawing.Size(56, 21)
        Me.cboRememberDevsTimer.TabIndex = 10
        '
        'cboDiscoveryLength
        '
        Me.cboDiscoveryLength.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboDiscoveryLength.FormattingEnabled = True
        Me.cboDiscoveryLength.Items.AddRange(New Object() {"4", "8", "12", "16"})
        Me.cboDiscoveryLength.Location = New System.Drawing.Point(142, 107)
        Me.cboDiscoveryLength.Name = "cboDiscoveryLength"
        Me.cboDiscoveryLength.Size = New System.Drawing.Size(56, 21)
        Me.cboDiscoveryLength.TabIndex = 9
        '
        'cboSendingType
        '
        Me.cboSendingType.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboSendingType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSendingType.FormattingEnabled = True
        Me.cboSendingType.Items.AddRange(New Object() {"Single file", "Multi file", "Random file", "SMART", "Single+Random"})
        Me.cboSendingType.Location = New System.Drawing.Point(94, 26)
        Me.cboSendingType.Name = "cboSendingType"
        Me.cboSendingType.Size = New System.Drawing.Size(104, 21)
        Me.cboSendingType.TabIndex = 8
        '
        'chkOrdering
        '
        Me.chkOrdering.AutoSize = True
        Me.chkOrdering.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkOrdering.Location = New System.Drawing.Point(281, 28)
        Me.chkOrdering.Name = "chkOrdering"
        Me.chkOrdering.Size = New System.Drawing.Size(87, 17)
        Me.chkOrdering.TabIndex = 7
        Me.chkOrdering.Text = "Ordering files"
        Me.chkOrdering.UseVisualStyleBackColor = True
        '
        'chkPersonalSend
        '
        Me.chkPersonalSend.AutoSize = True
        Me.chkPersonalSend.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkPersonalSend.Location = New System.Drawing.Point(281, 55)
        Me.chkPersonalSend.Name = "chkPersonalSend"
        Me.chkPersonalSend.Size = New System.Drawing.Size(107, 17)
        Me.chkPersonalSend.TabIndex = 6
        Me.chkPersonalSend.Text = "Personal sending"
        Me.chkPersonalSend.UseVisualStyleBackColor = True
        '
        'chkLottery
        '
        Me.chkLottery.AutoSize = True
        Me.chkLottery.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkLottery.Location = New System.Drawing.Point(281, 82)
        Me.chkLottery.Name = "chkLottery"
        Me.chkLottery.Size = New System.Drawing.Size(58, 17)
        Me.chkLottery.TabIndex = 5
        Me.chkLottery.Text = "Lottary"
        Me.chkLottery.UseVisualStyleBackColor = True
        '
        'chkCampaignSend
        '
        Me.chkCampaignSend.AutoSize = True
        Me.chkCampaignSend.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkCampaignSend.Location = New System.Drawing.Point(281, 109)
        Me.chkCampaignSend.Name = "chkCampaignSend"
        Me.chkCampaignSend.Size = New System.Drawing.Size(113, 17)
        Me.chkCampaignSend.TabIndex = 4
        Me.chkCampaignSend.Text = "Campaign sending"
        Me.chkCampaignSend.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 29)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Sending type:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(121, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Discover devs every (s):"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 83)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(121, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Remember period (min.):"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 110)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Discovery length(s):"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btnDownload)
        Me.GroupBox4.Controls.Add(Me.cboDownloadFiles)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 220)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(215, 100)
        Me.GroupBox4.TabIndex = 54
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Downloader"
        '
        'btnDownload
        '
        Me.btnDownload.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDownload.Image = CType(resources.GetObject("btnDownload.Image"), System.Drawing.Image)
        Me.btnDownload.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDownload.Location = New System.Drawing.Point(70, 68)
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.Size = New System.Drawing.Size(75, 23)
        Me.btnDownload.TabIndex = 2
        Me.btnDownload.Text = "Download"
        Me.btnDownload.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDownload.UseVisualStyleBackColor = True
        '
        'cboDownloadFiles
        '
        Me.cboDownloadFiles.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboDownloadFiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDownloadFiles.FormattingEnabled = True
        Me.cboDownloadFiles.Items.AddRange(New Object() {"Database.mdb", "ServerLog.txt", "ErrorLog.txt", "Log_DLOG.xml", "Log_RSLOG.xml"})
        Me.cboDownloadFiles.Location = New System.Drawing.Point(15, 41)
        Me.cboDownloadFiles.Name = "cboDownloadFiles"
        Me.cboDownloadFiles.Size = New System.Drawing.Size(183, 21)
        Me.cboDownloadFiles.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(117, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Select file to download:"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.btnSelectUploadFile)
        Me.GroupBox5.Controls.Add(Me.txtFileUpload)
        Me.GroupBox5.Controls.Add(Me.btnUpload)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Location = New System.Drawing.Point(247, 220)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(215, 100)
        Me.GroupBox5.TabIndex = 55
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Uploader"
        '
        'btnSelectUploadFile
        '
        Me.btnSelectUploadFile.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSelectUploadFile.Location = New System.Drawing.Point(182, 39)
        Me.btnSelectUploadFile.Name = "btnSelectUploadFile"
        Me.btnSelectUploadFile.Size = New System.Drawing.Size(27, 23)
        Me.btnSelectUploadFile.TabIndex = 7
        Me.btnSelectUploadFile.Text = "..."
        Me.btnSelectUploadFile.UseVisualStyleBackColor = True
        '
        'txtFileUpload
        '
        Me.txtFileUpload.Location = New System.Drawing.Point(20, 41)
        Me.txtFileUpload.Name = "txtFileUpload"
        Me.txtFileUpload.Size = New System.Drawing.Size(161, 20)
        Me.txtFileUpload.TabIndex = 6
        '
        'btnUpload
        '
        Me.btnUpload.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUpload.Image = CType(resources.GetObject("btnUpload.Image"), System.Drawing.Image)
        Me.btnUpload.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUpload.Location = New System.Drawing.Point(72, 68)
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.Size = New System.Drawing.Size(75, 23)
        Me.btnUpload.TabIndex = 5
        Me.btnUpload.Text = "Upload"
        Me.btnUpload.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUpload.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(17, 25)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(103, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Select file to upload:"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 436)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(472, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 56
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripStatusLabel2.Image = CType(resources.GetObject("ToolStripStatusLabel2.Image"), System.Drawing.Image)
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(16, 17)
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(19, 17)
        Me.ToolStripStatusLabel1.Text = "..."
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 31)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(116, 13)
        Me.Label7.TabIndex = 57
        Me.Label7.Text = "Select file to delete file:"
        '
        'txtDeleteFileName
        '
        Me.txtDeleteFileName.Location = New System.Drawing.Point(13, 47)
        Me.txtDeleteFileName.Name = "txtDeleteFileName"
        Me.txtDeleteFileName.Size = New System.Drawing.Size(185, 20)
        Me.txtDeleteFileName.TabIndex = 58
        '
        'btnDeleteFile
        '
        Me.btnDeleteFile.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDeleteFile.Image = CType(resources.GetObject("btnDeleteFile.Image"), System.Drawing.Image)
        Me.btnDeleteFile.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDeleteFile.Location = New System.Drawing.Point(70, 73)
        Me.btnDeleteFile.Name = "btnDeleteFile"
        Me.btnDeleteFile.Size = New System.Drawing.Size(75, 23)
        Me.btnDeleteFile.TabIndex = 59
        Me.btnDeleteFile.Text = "Delete"
        Me.btnDeleteFile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDeleteFile.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label7)
        Me.GroupBox6.Controls.Add(Me.btnDeleteFile)
        Me.GroupBox6.Controls.Add(Me.txtDeleteFileName)
        Me.GroupBox6.Location = New System.Drawing.Point(12, 326)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(215, 106)
        Me.GroupBox6.TabIndex = 60
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Eraser"
        '
        'btnSendingStart
        '
        Me.btnSendingStart.Location = New System.Drawing.Point(267, 344)
        Me.btnSendingStart.Name = "btnSendingStart"
        Me.btnSendingStart.Size = New System.Drawing.Size(84, 23)
        Me.btnSendingStart.TabIndex = 61
        Me.btnSendingStart.Text = "Start sending"
        Me.btnSendingStart.UseVisualStyleBackColor = True
        Me.btnSendingStart.Visible = False
        '
        'btnSendingStop
        '
        Me.btnSendingStop.Location = New System.Drawing.Point(267, 373)
        Me.btnSendingStop.Name = "btnSendingStop"
        Me.btnSendingStop.Size = New System.Drawing.Size(84, 23)
        Me.btnSendingStop.TabIndex = 62
        Me.btnSendingStop.Text = "Stop sending"
        Me.btnSendingStop.UseVisualStyleBackColor = True
        Me.btnSendingStop.Visible = False
        '
        'frmAdminControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(472, 458)
        Me.Controls.Add(Me.btnSendingStop)
        Me.Controls.Add(Me.btnSendingStart)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAdminControl"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Admin Control"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboServerAddress As System.Windows.Forms.ComboBox
    Friend WithEvents btnServerSet As System.Windows.Forms.Button
    Friend WithEvents btnServerFind As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSettingsRefresh As System.Windows.Forms.Button
    Friend WithEvents btnSettingsDownload As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboDiscoverDevsTimer As System.Windows.Forms.ComboBox
    Friend WithEvents cboRememberDevsTimer As System.Windows.Forms.ComboBox
    Friend WithEvents cboDiscoveryLength As System.Windows.Forms.ComboBox
    Friend WithEvents cboSendingType As System.Windows.Forms.ComboBox
    Friend WithEvents chkOrdering As System.Windows.Forms.CheckBox
    Friend WithEvents chkPersonalSend As System.Windows.Forms.CheckBox
    Friend WithEvents chkLottery As System.Windows.Forms.CheckBox
    Friend WithEvents chkCampaignSend As System.Windows.Forms.CheckBox
    Friend WithEvents LinkLblOrdering As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLblPersonalSend As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLblLottery As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLblCampaignSend As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLblDiscoveryLength As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLblRememberDevsTimer As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLblDiscoverDevsTimer As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLblSendingType As System.Windows.Forms.LinkLabel
    Friend WithEvents btnDownload As System.Windows.Forms.Button
    Friend WithEvents cboDownloadFiles As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnUpload As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtDeleteFileName As System.Windows.Forms.TextBox
    Friend WithEvents btnDeleteFile As System.Windows.Forms.Button
    Friend WithEvents btnSelectUploadFile As System.Windows.Forms.Button
    Friend WithEvents txtFileUpload As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSendingStart As System.Windows.Forms.Button
    Friend WithEvents btnSendingStop As System.Windows.Forms.Button
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
End Class
