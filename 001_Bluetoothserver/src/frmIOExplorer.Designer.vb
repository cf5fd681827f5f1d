<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIOExplorer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lstInbox As System.Windows.Forms.ListBox
    Friend WithEvents lstOutbox As System.Windows.Forms.ListBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnIRemove As System.Windows.Forms.Button
    Friend WithEvents btnIAdd As System.Windows.Forms.Button
    Friend WithEvents btnIRefresh As System.Windows.Forms.Button
    Friend WithEvents btnORefresh As System.Windows.Forms.Button
    Friend WithEvents btnOAdd As System.Windows.Forms.Button
    Friend WithEvents btnORemove As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cboPhonesList As System.Windows.Forms.ComboBox
    Friend WithEvents btnAddPhone As System.Windows.Forms.Button
    Friend WithEvents btnRemovePhone As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIOExplorer))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lstInbox = New System.Windows.Forms.ListBox()
        Me.btnIRefresh = New System.Windows.Forms.Button()
        Me.btnIAdd = New System.Windows.Forms.Button()
        Me.btnIRemove = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnAddPhone = New System.Windows.Forms.Button()
        Me.btnRemovePhone = New System.Windows.Forms.Button()
        Me.cboPhonesList = New System.Windows.Forms.ComboBox()
        Me.btnORefresh = New System.Windows.Forms.Button()
        Me.btnOAdd = New System.Windows.Forms.Button()
        Me.btnORemove = New System.Windows.Forms.Button()
        Me.lstOutbox = New System.Windows.Forms.ListBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lstInbox)
        Me.GroupBox1.Controls.Add(Me.btnIRefresh)
        Me.GroupBox1.Controls.Add(Me.btnIAdd)
        Me.GroupBox1.Controls.Add(Me.btnIRemove)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(272, 382)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Inbox"
        '
        'lstInbox
        '
        Me.lstInbox.HorizontalScrollbar = True
        Me.lstInbox.Location = New System.Drawing.Point(16, 24)
        Me.lstInbox.Name = "lstInbox"
        Me.lstInbox.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstInbox.Size = New System.Drawing.Size(240, 316)
        Me.lstInbox.Sorted = True
        Me.lstInbox.TabIndex = 0
        '
        'btnIRefresh
        '
        Me.btnIRefresh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIRefresh.Image = CType(resources.GetObject("btnIRefresh.Image"), System.Drawing.Image)
        Me.btnIRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnIRefresh.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnIRefresh.Location = New System.Drawing.Point(16, 347)
        Me.btnIRefresh.Name = "btnIRefresh"
        Me.btnIRefresh.Size = New System.Drawing.Size(75, 23)
        Me.btnIRefresh.TabIndex = 5
        Me.btnIRefresh.Text = "Refresh"
        Me.btnIRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnIRefresh, "Re-read inbox folder")
        '
        'btnIAdd
        '
        Me.btnIAdd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIAdd.Image = CType(resources.GetObject("btnIAdd.Image"), System.Drawing.Image)
        Me.btnIAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnIAdd.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnIAdd.Location = New System.Drawing.Point(96, 347)
        Me.btnIAdd.Name = "btnIAdd"
        Me.btnIAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnIAdd.TabIndex = 4
        Me.btnIAdd.Text = "Add"
        Me.btnIAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnIAdd, "Add files into inbox folder")
        '
        'btnIRemove
        '
        Me.btnIRemove.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnIRemove.Image = CType(resources.GetObject("btnIRemove.Image"), System.Drawing.Image)
        Me.btnIRemove.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnIRemove.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnIRemove.Location = New System.Drawing.Point(176, 347)
        Me.btnIRemove.Name = "btnIRemove"
        Me.btnIRemove.Size = New System.Drawing.Size(75, 23)
        Me.btnIRemove.TabIndex = 3
        Me.btnIRemove.Text = "Remove"
        Me.btnIRemove.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnIRemove, "Remove files from inbox folder")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.btnORefresh)
        Me.GroupBox2.Controls.Add(Me.btnOAdd)
        Me.GroupBox2.Controls.Add(Me.btnORemove)
        Me.GroupBox2.Controls.Add(Me.lstOutbox)
        Me.GroupBox2.Location = New System.Drawing.Point(296, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(272, 411)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Outbox"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnAddPhone)
        Me.GroupBox3.Controls.Add(Me.btnRemovePhone)
        Me.GroupBox3.Controls.Add(Me.cboPhonesList)
        Me.GroupBox3.Location = New System.Drawing.Point(14, 20)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(241, 80)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Phones/folders"
        '
        'btnAddPhone
        '
        Me.btnAddPhone.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAddPhone.Image = CType(resources.GetObject("btnAddPhone.Image"), System.Drawing.Image)
        Me.btnAddPhone.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddPhone.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnAddPhone.Location = New System.Drawing.Point(67, 46)
        Me.btnAddPhone.Name = "btnAddPhone"
        Me.btnAddPhone.Size = New System.Drawing.Size(75, 23)
        Me.btnAddPhone.TabIndex = 9
        Me.btnAddPhone.Text = "Add"
        Me.btnAddPhone.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnAddPhone, "Add phone name into outbox folder")
        '
        'btnRemovePhone
        '
        Me.btnRemovePhone.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRemovePhone.Image = CType(resources.GetObject("btnRemovePhone.Image"), System.Drawing.Image)
        Me.btnRemovePhone.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRemovePhone.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRemovePhone.Location = New System.Drawing.Point(147, 46)
        Me.btnRemovePhone.Name = "btnRemovePhone"
        Me.btnRemovePhone.Size = New System.Drawing.Size(75, 23)
        Me.btnRemovePhone.TabIndex = 8
        Me.btnRemovePhone.Text = "Remove"
        Me.btnRemovePhone.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnRemovePhone, "Remove phone name from outbox folder")
        '
        'cboPhonesList
        '
        Me.cboPhonesList.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboPhonesList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPhonesList.FormattingEnabled = True
        Me.cboPhonesList.Location = New System.Drawing.Point(19, 19)
        Me.cboPhonesList.MaxDropDownItems = 16
        Me.cboPhonesList.Name = "cboPhonesList"
        Me.cboPhonesList.Size = New System.Drawing.Size(203, 21)
        Me.cboPhonesList.Sorted = True
        Me.cboPhonesList.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cboPhonesList, "Choose folder/phone")
        '
        'btnORefresh
        '
        Me.btnORefresh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnORefresh.Image = CType(resources.GetObject("btnORefresh.Image"), System.Drawing.Image)
        Me.btnORefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnORefresh.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnORefresh.Location = New System.Drawing.Point(19, 376)
        Me.btnORefresh.Name = "btnORefresh"
        Me.btnORefresh.Size = New System.Drawing.Size(75, 23)
        Me.btnORefresh.TabIndex = 8
        Me.btnORefresh.Text = "Refresh"
        Me.btnORefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnORefresh, "Re-read outbox folder")
        '
        'btnOAdd
        '
        Me.btnOAdd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOAdd.Image = CType(resources.GetObject("btnOAdd.Image"), System.Drawing.Image)
        Me.btnOAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOAdd.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnOAdd.Location = New System.Drawing.Point(99, 376)
        Me.btnOAdd.Name = "btnOAdd"
        Me.btnOAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnOAdd.TabIndex = 7
        Me.btnOAdd.Text = "Add"
        Me.btnOAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnOAdd, "Add files into selected folder")
        '
        'btnORemove
        '
        Me.btnORemove.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnORemove.Image = CType(resources.GetObject("btnORemove.Image"), System.Drawing.Image)
        Me.btnORemove.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnORemove.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnORemove.Location = New System.Drawing.Point(179, 376)
        Me.btnORemove.Name = "btnORemove"
        Me.btnORemove.Size = New System.Drawing.Size(75, 23)
        Me.btnORemove.TabIndex = 6
        Me.btnORemove.Text = "Remove"
        Me.btnORemove.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnORemove, "Remove files from selected folder")
        '
        'lstOutbox
        '
        Me.lstOutbox.HorizontalScrollbar = True
        Me.lstOutbox.Location = New System.Drawing.Point(15, 106)
        Me.lstOutbox.Name = "lstOutbox"
        Me.lstOutbox.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstOutbox.Size = New System.Drawing.Size(240, 264)
        Me.lstOutbox.Sorted = True
        Me.lstOutbox.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnClose.Location = New System.Drawing.Point(103, 404)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Back"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnClose, "Close window")
        '
        'frmIOExplorer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(580, 439)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmIOExplorer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Inbox/Outbox Explorer"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
