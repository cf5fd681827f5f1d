<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCampaignManager
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lvwCampaigns As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblSendingPeriod As System.Windows.Forms.Label
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents lblStop As System.Windows.Forms.Label
    Friend WithEvents lblSendingType As System.Windows.Forms.Label
    Friend WithEvents lblFileToSend As System.Windows.Forms.Label
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents cboSendingPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStop As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboSendingType As System.Windows.Forms.ComboBox
    Friend WithEvents txtFileToSend As System.Windows.Forms.TextBox
    Friend WithEvents btnFileToSend As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnChange As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lvwCampaigns = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.lblSendingPeriod = New System.Windows.Forms.Label
        Me.lblStart = New System.Windows.Forms.Label
        Me.lblStop = New System.Windows.Forms.Label
        Me.lblSendingType = New System.Windows.Forms.Label
        Me.lblFileToSend = New System.Windows.Forms.Label
        Me.chkActive = New System.Windows.Forms.CheckBox
        Me.cboSendingPeriod = New System.Windows.Forms.ComboBox
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.dtpStop = New System.Windows.Forms.DateTimePicker
        Me.cboSendingType = New System.Windows.Forms.ComboBox
        Me.txtFileToSend = New System.Windows.Forms.TextBox
        Me.btnFileToSend = New System.Windows.Forms.Button
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnChange = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lvwCampaigns
        '
        Me.lvwCampaigns.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.lvwCampaigns.FullRowSelect = True
        Me.lvwCampaigns.GridLines = True
        Me.lvwCampaigns.HideSelection = False
        Me.lvwCampaigns.Location = New System.Drawing.Point(8, 8)
        Me.lvwCampaigns.MultiSelect = False
        Me.lvwCampaigns.Name = "lvwCampaigns"
        Me.lvwCampaigns.Size = New System.Drawing.Size(696, 240)
        Me.lvwCampaigns.TabIndex = 0
        Me.lvwCampaigns.UseCompatibleStateImageBehavior = False
        Me.lvwCampaigns.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Active"
        Me.ColumnHeader1.Width = 45
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Sending period"
        Me.ColumnHeader2.Width = 95
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Start"
        Me.ColumnHeader3.Width = 105
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Stop"
        Me.ColumnHeader4.Width = 105
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Sending type"
        Me.ColumnHeader5.Width = 95
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "File to send"
        Me.ColumnHeader6.Width = 240
        '
        'lblSendingPeriod
        '
        Me.lblSendingPeriod.Location = New System.Drawing.Point(72, 256)
        Me.lblSendingPeriod.Name = "lblSendingPeriod"
        Me.lblSendingPeriod.Size = New System.Drawing.Size(96, 16)
        Me.lblSendingPeriod.TabIndex = 1
        Me.lblSendingPeriod.Text = "Sending period"
        '
        'lblStart
        '
        Me.lblStart.Location = New System.Drawing.Point(168, 256)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(120, 16)
        Me.lblStart.TabIndex = 2
        Me.lblStart.Text = "Start"
        '
        'lblStop
        '
        Me.lblStop.Location = New System.Drawing.Point(296, 256)
        Me.lblStop.Name = "lblStop"
        Me.lblStop.Size = New System.Drawing.Size(120, 16)
        Me.lblStop.TabIndex = 3
        Me.lblStop.Text = "Stop"
        '
        'lblSendingType
        '
        Me.lblSendingType.Location = New System.Drawing.Point(424, 256)
        Me.lblSendingType.Name = "lblSendingType"
        Me.lblSendingType.Size = New System.Drawing.Size(96, 16)
        Me.lblSendingType.TabIndex = 4
        Me.lblSendingType.Text = "Sending type"
        '
        'lblFileToSend
        '
        Me.lblFileToSend.Location = New System.Drawing.Point(528, 256)
        Me.lblFileToSend.Name = "lblFileToSend"
        Me.lblFileToSend.Size = New System.Drawing.Size(152, 16)
        Me.lblFileToSend.TabIndex = 5
        Me.lblFileToSend.Text = "File to send"
        '
        'chkActive
        '
        Me.chkActive.Checked = True
        Me.chkActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActive.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkActive.Location = New System.Drawing.Point(8, 274)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(60, 17)
        Me.chkActive.TabIndex = 6
        Me.chkActive.Text = "Active"
        '
        'cboSendingPeriod
        '
        Me.cboSendingPeriod.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboSendingPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSendingPeriod.Items.AddRange(New Object() {"Once", "Every day", "Every week", "Every month"})
        Me.cboSendingPeriod.Location = New System.Drawing.Point(72, 272)
        Me.cboSendingPeriod.Name = "cboSendingPeriod"
        Me.cboSendingPeriod.Size = New System.Drawing.Size(90, 21)
        Me.cboSendingPeriod.TabIndex = 7
        '
        'dtpStart
        '
        Me.dtpStart.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dtpStart.CustomFormat = "dd.MM.yyyy HH:mm"
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStart.Location = New System.Drawing.Point(168, 272)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(120, 20)
        Me.dtpStart.TabIndex = 8
        '
        'dtpStop
        '
        Me.dtpStop.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dtpStop.CustomFormat = "dd.MM.yyyy HH:mm"
        Me.dtpStop.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStop.Location = New System.Drawing.Point(296, 272)
        Me.dtpStop.Name = "dtpStop"
        Me.dtpStop.Size = New System.Drawing.Size(120, 20)
        Me.dtpStop.TabIndex = 9
        '
        'cboSendingType
        '
        Me.cboSendingType.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboSendingType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSendingType.Items.AddRange(New Object() {"Single file", "Multi file", "Random file", "SMART", "Single+Random"})
        Me.cboSendingType.Location = New System.Drawing.Point(424, 272)
        Me.cboSendingType.Name = "cboSendingType"
        Me.cboSendingType.Size = New System.Drawing.Size(96, 21)
        Me.cboSendingType.TabIndex = 10
        '
        'txtFileToSend
        '
        Me.txtFileToSend.Location = New System.Drawing.Point(528, 272)
        Me.txtFileToSend.MaxLength = 255
        Me.txtFileToSend.Name = "txtFileToSend"
        Me.txtFileToSend.Size = New System.Drawing.Size(144, 20)
        Me.txtFileToSend.TabIndex = 11
        '
        'btnFileToSend
        '
        Me.btnFileToSend.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFileToSend.Location = New System.Drawing.Point(672, 271)
        Me.btnFileToSend.Name = "btnFileToSend"
        Me.btnFileToSend.Size = New System.Drawing.Size(32, 22)
        Me.btnFileToSend.TabIndex = 12
        Me.btnFileToSend.Text = "..."
        '
        'btnRefresh
        '
        Me.btnRefresh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRefresh.Location = New System.Drawing.Point(8, 312)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(75, 23)
        Me.btnRefresh.TabIndex = 13
        Me.btnRefresh.Text = "Refresh"
        '
        'btnAdd
        '
        Me.btnAdd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAdd.Location = New System.Drawing.Point(96, 312)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnAdd.TabIndex = 14
        Me.btnAdd.Text = "Add"
        '
        'btnChange
        '
        Me.btnChange.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnChange.Location = New System.Drawing.Point(184, 312)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Size = New System.Drawing.Size(75, 23)
        Me.btnChange.TabIndex = 15
        Me.btnChange.Text = "Change"
        '
        'btnRemove
        '
        Me.btnRemove.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRemove.Location = New System.Drawing.Point(272, 312)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(75, 23)
        Me.btnRemove.TabIndex = 16
        Me.btnRemove.Text = "Remove"
        '
        'btnOK
        '
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.Location = New System.Drawing.Point(528, 312)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 17
        Me.btnOK.Text = "OK"
        '
        'btnClose
        '
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClose.Location = New System.Drawing.Point(616, 312)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 18
        Me.btnClose.Text = "Close"
        '
        'frmCampaignManager
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(714, 343)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnChange)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnFileToSend)
        Me.Controls.Add(Me.txtFileToSend)
        Me.Controls.Add(Me.cboSendingType)
        Me.Controls.Add(Me.dtpStop)
        Me.Controls.Add(Me.dtpStart)
        Me.Controls.Add(Me.cboSendingPeriod)
        Me.Controls.Add(Me.chkActive)
        Me.Controls.Add(Me.lblFileToSend)
        Me.Controls.Add(Me.lblSendingType)
        Me.Controls.Add(Me.lblStop)
        Me.Controls.Add(Me.lblStart)
        Me.Controls.Add(Me.lblSendingPeriod)
        Me.Controls.Add(Me.lvwCampaigns)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCampaignManager"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Campaign manager"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
