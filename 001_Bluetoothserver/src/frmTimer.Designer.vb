<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTimer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents dtpDateTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents txtDeviceID As System.Windows.Forms.TextBox
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents cboSendTo As System.Windows.Forms.ComboBox
    Friend WithEvents lvwBTtimer As System.Windows.Forms.ListView
    Friend WithEvents cboSendingPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents cboFileToSend As System.Windows.Forms.ComboBox
    Friend WithEvents txtFileToSend As System.Windows.Forms.TextBox
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnFileToSend As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTimer))
        Me.txtDeviceID = New System.Windows.Forms.TextBox
        Me.lvwBTtimer = New System.Windows.Forms.ListView
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.dtpDateTime = New System.Windows.Forms.DateTimePicker
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.chkEnabled = New System.Windows.Forms.CheckBox
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.cboSendTo = New System.Windows.Forms.ComboBox
        Me.cboSendingPeriod = New System.Windows.Forms.ComboBox
        Me.cboFileToSend = New System.Windows.Forms.ComboBox
        Me.txtFileToSend = New System.Windows.Forms.TextBox
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.btnFileToSend = New System.Windows.Forms.Button
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtDeviceID
        '
        Me.txtDeviceID.Location = New System.Drawing.Point(320, 280)
        Me.txtDeviceID.MaxLength = 12
        Me.txtDeviceID.Name = "txtDeviceID"
        Me.txtDeviceID.Size = New System.Drawing.Size(96, 20)
        Me.txtDeviceID.TabIndex = 33
        '
        'lvwBTtimer
        '
        Me.lvwBTtimer.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader1, Me.ColumnHeader5, Me.ColumnHeader2, Me.ColumnHeader6, Me.ColumnHeader3})
        Me.lvwBTtimer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lvwBTtimer.FullRowSelect = True
        Me.lvwBTtimer.GridLines = True
        Me.lvwBTtimer.HideSelection = False
        Me.lvwBTtimer.Location = New System.Drawing.Point(8, 8)
        Me.lvwBTtimer.MultiSelect = False
        Me.lvwBTtimer.Name = "lvwBTtimer"
        Me.lvwBTtimer.Size = New System.Drawing.Size(696, 272)
        Me.lvwBTtimer.TabIndex = 32
        Me.lvwBTtimer.UseCompatibleStateImageBehavior = False
        Me.lvwBTtimer.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Sending period"
        Me.ColumnHeader4.Width = 85
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Date/Time"
        Me.ColumnHeader1.Width = 128
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Send to"
        Me.ColumnHeader5.Width = 95
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Device ID"
        Me.ColumnHeader2.Width = 97
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Sending file type"
        Me.ColumnHeader6.Width = 103
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "File to send"
        Me.ColumnHeader3.Width = 161
        '
        'dtpDateTime
        '
        Me.dtpDateTime.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dtpDateTime.CustomFormat = "dd.MM.yyyy HH:mm:ss"
        Me.dtpDateTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateTime.Location = New System.Drawing.Point(96, 280)
        Me.dtpDateTime.Name = "dtpDateTime"
        Me.dtpDateTime.Size = New System.Drawing.Size(128, 20)
        Me.dtpDateTime.TabIndex = 31
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(368, 304)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.TabIndex = 37
        Me.PictureBox1.TabStop = False
        '
        'chkEnabled
        '
        Me.chkEnabled.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEnabled.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkEnabled.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkEnabled.Location = New System.Drawing.Point(408, 312)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Size = New System.Drawing.Size(72, 16)
        Me.chkEnabled.TabIndex = 36
        Me.chkEnabled.Text = "Enabled"
        '
        'btnDelete
        '
        Me.btnDelete.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDelete.Location = New System.Drawing.Point(184, 312)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 40
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnAdd
        '
        Me.btnAdd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdd.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnAdd.Location = New System.Drawing.Point(96, 312)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnAdd.TabIndex = 39
        Me.btnAdd.Text = "Add"
        Me.btnAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnClose
        '
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnClose.Location = New System.Drawing.Point(616, 312)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 38
        Me.btnClose.Text = "Back"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboSendTo
        '
        Me.cboSendTo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboSendTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSendTo.ItemHeight = 13
        Me.cboSendTo.Items.AddRange(New Object() {"Single device", "Devices active", "All devices"})
        Me.cboSendTo.Location = New System.Drawing.Point(224, 280)
        Me.cboSendTo.Name = "cboSendTo"
        Me.cboSendTo.Size = New System.Drawing.Size(96, 21)
        Me.cboSendTo.TabIndex = 41
        '
        'cboSendingPeriod
        '
        Me.cboSendingPeriod.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboSendingPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSendingPeriod.ItemHeight = 13
        Me.cboSendingPeriod.Items.AddRange(New Object() {"Once", "Every day"})
        Me.cboSendingPeriod.Location = New System.Drawing.Point(8, 280)
        Me.cboSendingPeriod.Name = "cboSendingPeriod"
        Me.cboSendingPeriod.Size = New System.Drawing.Size(88, 21)
        Me.cboSendingPeriod.TabIndex = 44
        '
        'cboFileToSend
        '
        Me.cboFileToSend.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboFileToSend.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFileToSend.ItemHeight = 13
        Me.cboFileToSend.Items.AddRange(New Object() {"Selected file", "Server selected"})
        Me.cboFileToSend.Location = New System.Drawing.Point(416, 280)
        Me.cboFileToSend.Name = "cboFileToSend"
        Me.cboFileToSend.Size = New System.Drawing.Size(104, 21)
        Me.cboFileToSend.TabIndex = 46
        '
        'txtFileToSend
        '
        Me.txtFileToSend.Location = New System.Drawing.Point(520, 280)
        Me.txtFileToSend.Name = "txtFileToSend"
        Me.txtFileToSend.Size = New System.Drawing.Size(160, 20)
        Me.txtFileToSend.TabIndex = 47
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRefresh.Location = New System.Drawing.Point(8, 312)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(75, 23)
        Me.btnRefresh.TabIndex = 48
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnFileToSend
        '
        Me.btnFileToSend.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFileToSend.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnFileToSend.Location = New System.Drawing.Point(680, 280)
        Me.btnFileToSend.Name = "btnFileToSend"
        Me.btnFileToSend.Size = New System.Drawing.Size(24, 20)
        Me.btnFileToSend.TabIndex = 49
        Me.btnFileToSend.Text = "..."
        '
        'frmTimer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(714, 343)
        Me.Controls.Add(Me.btnFileToSend)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.txtFileToSend)
        Me.Controls.Add(Me.cboFileToSend)
        Me.Controls.Add(Me.cboSendingPeriod)
        Me.Controls.Add(Me.cboSendTo)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.chkEnabled)
        Me.Controls.Add(Me.txtDeviceID)
        Me.Controls.Add(Me.lvwBTtimer)
        Me.Controls.Add(Me.dtpDateTime)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmTimer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BT Timer"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
