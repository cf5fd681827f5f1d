Option Strict Off
Option Explicit On
Partial Class frmDevicesList
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDevicesList))
		Me.btnClose = New System.Windows.Forms.Button
		Me.lvwLogDevs = New System.Windows.Forms.ListView
		Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
		Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
		Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
		Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader
		Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader
		Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
		Me.btnRefresh = New System.Windows.Forms.Button
		Me.txtBTAddress = New System.Windows.Forms.TextBox
		Me.txtBTName = New System.Windows.Forms.TextBox
		Me.txtBTClass = New System.Windows.Forms.TextBox
		Me.chkBTIgnore = New System.Windows.Forms.CheckBox
		Me.pbLog = New System.Windows.Forms.ProgressBar
		Me.btnAdd = New System.Windows.Forms.Button
		Me.btnChange = New System.Windows.Forms.Button
		Me.btnDelete = New System.Windows.Forms.Button
		Me.Label1 = New System.Windows.Forms.Label
		Me.lblListCount = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'btnClose
		'
		Me.btnClose.Cursor = System.Windows.Forms.Cursors.Hand
		Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
		Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnClose.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.btnClose.Location = New System.Drawing.Point(528, 440)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.Size = New System.Drawing.Size(75, 23)
		Me.btnClose.TabIndex = 16
		Me.btnClose.Text = "Back"
		Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'lvwLogDevs
		'
		Me.lvwLogDevs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader9, Me.ColumnHeader12, Me.ColumnHeader13, Me.ColumnHeader3})
		Me.lvwLogDevs.FullRowSelect = True
		Me.lvwLogDevs.GridLines = True
		Me.lvwLogDevs.Location = New System.Drawing.Point(8, 8)
		Me.lvwLogDevs.MultiSelect = False
		Me.lvwLogDevs.Name = "lvwLogDevs"
		Me.lvwLogDevs.Size = New System.Drawing.Size(592, 400)
		Me.lvwLogDevs.TabIndex = 15
		Me.lvwLogDevs.UseCompatibleStateImageBehavior = False
		Me.lvwLogDevs.View = System.Windows.Forms.View.Details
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
		Me.ColumnHeader2.Width = 38
		'
		'ColumnHeader9
		'
		Me.ColumnHeader9.Text = "Address"
		Me.ColumnHeader9.Width = 111
		'
		'ColumnHeader12
		'
		Me.ColumnHeader12.Text = "Name"
		Me.ColumnHeader12.Width = 144
		'
		'ColumnHeader13
		'
		Me.ColumnHeader13.Text = "Class"
		Me.ColumnHeader13.Width = 215
		'
		'ColumnHeader3
		'
		Me.ColumnHeader3.Text = "Ignore"
		Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.ColumnHeader3.Width = 59
		'
		'btnRefresh
		'
		Me.btnRefresh.Cursor = System.Windows.Forms.Cursors.Hand
		Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
		Me.btnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnRefresh.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.btnRefresh.Location = New System.Drawing.Point(8, 440)
		Me.btnRefresh.Name = "btnRefresh"
		Me.btnRefresh.Size = New System.Drawing.Size(75, 23)
		Me.btnRefresh.TabIndex = 17
		Me.btnRefresh.Text = "Refresh"
		Me.btnRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'txtBTAddress
		'
		Me.txtBTAddress.Location = New System.Drawing.Point(48, 408)
		Me.txtBTAddress.MaxLength = 12
		Me.txtBTAddress.Name = "txtBTAddress"
		Me.txtBTAddress.Size = New System.Drawing.Size(112, 20)
		Me.txtBTAddress.TabIndex = 18
		'
		'txtBTName
		'
		Me.txtBTName.Location = New System.Drawing.Point(160, 408)
		Me.txtBTName.MaxLength = 50
		Me.txtBTName.Name = "txtBTName"
		Me.txtBTName.Size = New System.Drawing.Size(144, 20)
		Me.txtBTName.TabIndex = 19
		'
		'txtBTClass
		'
		Me.txtBTClass.BackColor = System.Drawing.SystemColors.Window
		Me.txtBTClass.Location = New System.Drawing.Point(304, 408)
		Me.txtBTClass.Name = "txtBTClass"
		Me.txtBTClass.Size = New System.Drawing.Size(216, 20)
		Me.txtBTClass.TabIndex = 20
		'
		'chkBTIgnore
		'
		Me.chkBTIgnore.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.chkBTIgnore.Cursor = System.Windows.Forms.Cursors.Hand
		Me.chkBTIgnore.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.chkBTIgnore.Location = New System.Drawing.Point(520, 408)
		Me.chkBTIgnore.Name = "chkBTIgnore"
		Me.chkBTIgnore.Size = New System.Drawing.Size(56, 24)
		Me.chkBTIgnore.TabIndex = 21
		'
		'pbLog
		'
		Me.pbLog.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.pbLog.Location = New System.Drawing.Point(8, 430)
		Me.pbLog.Name = "pbLog"
		Me.pbLog.Size = New System.Drawing.Size(592, 8)
		Me.pbLog.TabIndex = 22
		Me.pbLog.Visible = False
		'
		'btnAdd
		'
		Me.btnAdd.Cursor = System.Windows.Forms.Cursors.Hand
		Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
		Me.btnAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnAdd.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.btnAdd.Location = New System.Drawing.Point(89, 440)
		Me.btnAdd.Name = "btnAdd"
		Me.btnAdd.Size = New System.Drawing.Size(75, 23)
		Me.btnAdd.TabIndex = 23
		Me.btnAdd.Text = "Add"
		Me.btnAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'btnChange
		'
		Me.btnChange.Cursor = System.Windows.Forms.Cursors.Hand
		Me.btnChange.Image = CType(resources.GetObject("btnChange.Image"), System.Drawing.Image)
		Me.btnChange.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnChange.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.btnChange.Location = New System.Drawing.Point(170, 440)
		Me.btnChange.Name = "btnChange"
		Me.btnChange.Size = New System.Drawing.Size(75, 23)
		Me.btnChange.TabIndex = 24
		Me.btnChange.Text = "Change"
		Me.btnChange.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'btnDelete
		'
		Me.btnDelete.Cursor = System.Windows.Forms.Cursors.Hand
		Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
		Me.btnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnDelete.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.btnDelete.Location = New System.Drawing.Point(251, 440)
		Me.btnDelete.Name = "btnDelete"
		Me.btnDelete.Size = New System.Drawing.Size(75, 23)
		Me.btnDelete.TabIndex = 25
		Me.btnDelete.Text = "Delete"
		Me.btnDelete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(380, 445)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(56, 13)
		Me.Label1.TabIndex = 26
		Me.Label1.Text = "List count:"
		'
		'lblListCount
		'
		Me.lblListCount.AutoSize = True
		Me.lblListCount.Location = New System.Drawing.Point(442, 445)
		Me.lblListCount.Name = "lblListCount"
		Me.lblListCount.Size = New System.Drawing.Size(13, 13)
		Me.lblListCount.TabIndex = 27
		Me.lblListCount.Text = "0"
		'
		'frmDevicesList
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.btnClose
		Me.ClientSize = New System.Drawing.Size(610, 471)
		Me.Controls.Add(Me.lblListCount)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.btnDelete)
		Me.Controls.Add(Me.btnChange)
		Me.Controls.Add(Me.btnAdd)
		Me.Controls.Add(Me.pbLog)
		Me.Controls.Add(Me.chkBTIgnore)
		Me.Controls.Add(Me.txtBTClass)
		Me.Controls.Add(Me.txtBTName)
		Me.Controls.Add(Me.txtBTAddress)
		Me.Controls.Add(Me.btnRefresh)
		Me.Controls.Add(Me.btnClose)
		Me.Controls.Add(Me.lvwLogDevs)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.Name = "frmDevicesList"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Devices list"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents lvwLogDevs As System.Windows.Forms.ListView
	Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
	Friend WithEvents btnClose As System.Windows.Forms.Button
	Friend WithEvents btnRefresh As System.Windows.Forms.Button
	Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
	Friend WithEvents txtBTAddress As System.Windows.Forms.TextBox
	Friend WithEvents txtBTName As System.Windows.Forms.TextBox
	Friend WithEvents txtBTClass As System.Windows.Forms.TextBox
	Friend WithEvents chkBTIgnore As System.Windows.Forms.CheckBox
	Friend WithEvents pbLog As System.Windows.Forms.ProgressBar
	Friend WithEvents btnAdd As System.Windows.Forms.Button
	Friend WithEvents btnChange As System.Windows.Forms.Button
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents lblListCount As System.Windows.Forms.Label
	Friend WithEvents btnDelete As System.Windows.Forms.Button
#End Region
End Class
