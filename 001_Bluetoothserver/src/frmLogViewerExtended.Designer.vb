<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogViewerExtended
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogViewerExtended))
        Me.btnClose = New System.Windows.Forms.Button
        Me.lvwLogD = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader15 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.pbLog = New System.Windows.Forms.ProgressBar
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.lblListCountDis = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.nudDevFound = New System.Windows.Forms.NumericUpDown
        Me.cboDevFound = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.dtpTo = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboSMSdate = New System.Windows.Forms.ComboBox
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker
        Me.btnClose2 = New System.Windows.Forms.Button
        Me.btnViewD = New System.Windows.Forms.Button
        Me.btnReportD = New System.Windows.Forms.Button
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.lblListCountRS = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.btnReportRS = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.cboFileName = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.cboResultRS = New System.Windows.Forms.ComboBox
        Me.cboRS = New System.Windows.Forms.ComboBox
        Me.txtDevID = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.dtpToRS = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboDTrs = New System.Windows.Forms.ComboBox
        Me.dtpFromRS = New System.Windows.Forms.DateTimePicker
        Me.btnViewRS = New System.Windows.Forms.Button
        Me.lvwLogRS = New System.Windows.Forms.ListView
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader16 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.ImageListRS = New System.Windows.Forms.ImageList(Me.components)
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.lblListCountDev = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.btnClose3 = New System.Windows.Forms.Button
        Me.btnViewDevs = New System.Windows.Forms.Button
        Me.btnReportDevs = New System.Windows.Forms.Button
        Me.lvwLogDevs = New System.Windows.Forms.ListView
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudDevFound, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnClose.Location = New System.Drawing.Point(504, 385)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Back"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lvwLogD
        '
        Me.lvwLogD.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader15, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lvwLogD.FullRowSelect = True
        Me.lvwLogD.GridLines = True
        Me.lvwLogD.Location = New System.Drawing.Point(8, 8)
        Me.lvwLogD.Name = "lvwLogD"
        Me.lvwLogD.Size = New System.Drawing.Size(440, 400)
        Me.lvwLogD.TabIndex = 7
        Me.lvwLogD.UseCompatibleStateImageBehavior = False
        Me.lvwLogD.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Date/Time"
        Me.ColumnHeader1.Width = 110
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Result"
        Me.ColumnHeader15.Width = 50
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Devices found"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader2.Width = 83
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Active devices"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader3.Width = 83
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Inactive devices"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader4.Width = 90
        '
        'pbLog
        '
        Me.pbLog.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbLog.Location = New System.Drawing.Point(8, 448)
        Me.pbLog.Name = "pbLog"
        Me.pbLog.Size = New System.Drawing.Size(624, 8)
        Me.pbLog.TabIndex = 9
        Me.pbLog.Value = 100
        Me.pbLog.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.ItemSize = New System.Drawing.Size(66, 18)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(624, 440)
        Me.TabControl1.TabIndex = 10
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.lblListCountDis)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.btnClose2)
        Me.TabPage1.Controls.Add(Me.btnViewD)
        Me.TabPage1.Controls.Add(Me.btnReportD)
        Me.TabPage1.Controls.Add(Me.lvwLogD)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(616, 414)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Discovered"
        '
        'lblListCountDis
        '
        Me.lblListCountDis.AutoSize = True
        Me.lblListCountDis.Location = New System.Drawing.Point(549, 193)
        Me.lblListCountDis.Name = "lblListCountDis"
        Me.lblListCountDis.Size = New System.Drawing.Size(13, 13)
        Me.lblListCountDis.TabIndex = 52
        Me.lblListCountDis.Text = "0"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(487, 193)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 13)
        Me.Label12.TabIndex = 51
        Me.Label12.Text = "List count:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.nudDevFound)
        Me.GroupBox1.Controls.Add(Me.cboDevFound)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.dtpTo)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cboSMSdate)
        Me.GroupBox1.Controls.Add(Me.dtpFrom)
        Me.GroupBox1.Location = New System.Drawing.Point(456, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(152, 170)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Filter"
        '
        'nudDevFound
        '
        Me.nudDevFound.Location = New System.Drawing.Point(70, 139)
        Me.nudDevFound.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudDevFound.Name = "nudDevFound"
        Me.nudDevFound.Size = New System.Drawing.Size(74, 20)
        Me.nudDevFound.TabIndex = 31
        Me.nudDevFound.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboDevFound
        '
        Me.cboDevFound.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboDevFound.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDevFound.FormattingEnabled = True
        Me.cboDevFound.Items.AddRange(New Object() {"", "<", "=", ">"})
        Me.cboDevFound.Location = New System.Drawing.Point(8, 139)
        Me.cboDevFound.Name = "cboDevFound"
        Me.cboDevFound.Size = New System.Drawing.Size(56, 21)
        Me.cboDevFound.TabIndex = 30
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 123)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(79, 13)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "Devices found:"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(8, 96)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 16)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "to:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(8, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "from:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtpTo
        '
        Me.dtpTo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dtpTo.CustomFormat = "dd/MM/yyyy"
        Me.dtpTo.Enabled = False
        Me.dtpTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpTo.Location = New System.Drawing.Point(64, 88)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.ShowUpDown = True
        Me.dtpTo.Size = New System.Drawing.Size(80, 20)
        Me.dtpTo.TabIndex = 23
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(8, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 16)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "date:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboSMSdate
        '
        Me.cboSMSdate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboSMSdate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSMSdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboSMSdate.ItemHeight = 13
        Me.cboSMSdate.Items.AddRange(New Object() {"ALL", "Today", "This month", "This year", "Custom"})
        Me.cboSMSdate.Location = New System.Drawing.Point(8, 40)
        Me.cboSMSdate.Name = "cboSMSdate"
        Me.cboSMSdate.Size = New System.Drawing.Size(136, 21)
        Me.cboSMSdate.TabIndex = 21
        '
        'dtpFrom
        '
        Me.dtpFrom.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dtpFrom.CustomFormat = "dd/MM/yyyy"
        Me.dtpFrom.Enabled = False
        Me.dtpFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFrom.Location = New System.Drawing.Point(64, 64)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.ShowUpDown = True
        Me.dtpFrom.Size = New System.Drawing.Size(80, 20)
        Me.dtpFrom.TabIndex = 22
        '
        'btnClose2
        '
        Me.btnClose2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClose2.Image = CType(resources.GetObject("btnClose2.Image"), System.Drawing.Image)
        Me.btnClose2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnClose2.Location = New System.Drawing.Point(504, 385)
        Me.btnClose2.Name = "btnClose2"
        Me.btnClose2.Size = New System.Drawing.Size(75, 23)
        Me.btnClose2.TabIndex = 11
        Me.btnClose2.Text = "Back"
        Me.btnClose2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnViewD
        '
        Me.btnViewD.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnViewD.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnViewD.Image = CType(resources.GetObject("btnViewD.Image"), System.Drawing.Image)
        Me.btnViewD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnViewD.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnViewD.Location = New System.Drawing.Point(504, 291)
        Me.btnViewD.Name = "btnViewD"
        Me.btnViewD.Size = New System.Drawing.Size(75, 23)
        Me.btnViewD.TabIndex = 10
        Me.btnViewD.Text = "Display"
        Me.btnViewD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnReportD
        '
        Me.btnReportD.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnReportD.Image = CType(resources.GetObject("btnReportD.Image"), System.Drawing.Image)
        Me.btnReportD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnReportD.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnReportD.Location = New System.Drawing.Point(504, 320)
        Me.btnReportD.Name = "btnReportD"
        Me.btnReportD.Size = New System.Drawing.Size(75, 23)
        Me.btnReportD.TabIndex = 8
        Me.btnReportD.Text = "Report"
        Me.btnReportD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lblListCountRS)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.btnReportRS)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.btnViewRS)
        Me.TabPage2.Controls.Add(Me.lvwLogRS)
        Me.TabPage2.Controls.Add(Me.btnClose)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(616, 414)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Received/Sent"
        '
        'lblListCountRS
        '
        Me.lblListCountRS.AutoSize = True
        Me.lblListCountRS.Location = New System.Drawing.Point(554, 317)
        Me.lblListCountRS.Name = "lblListCountRS"
        Me.lblListCountRS.Size = New System.Drawing.Size(13, 13)
        Me.lblListCountRS.TabIndex = 52
        Me.lblListCountRS.Text = "0"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(492, 317)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(56, 13)
        Me.Label13.TabIndex = 51
        Me.Label13.Text = "List count:"
        '
        'btnReportRS
        '
        Me.btnReportRS.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnReportRS.Image = CType(resources.GetObject("btnReportRS.Image"), System.Drawing.Image)
        Me.btnReportRS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnReportRS.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnReportRS.Location = New System.Drawing.Point(533, 347)
        Me.btnReportRS.Name = "btnReportRS"
        Me.btnReportRS.Size = New System.Drawing.Size(75, 23)
        Me.btnReportRS.TabIndex = 14
        Me.btnReportRS.Text = "Report"
        Me.btnReportRS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.cboFileName)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.cboResultRS)
        Me.GroupBox2.Controls.Add(Me.cboRS)
        Me.GroupBox2.Controls.Add(Me.txtDevID)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.dtpToRS)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.cboDTrs)
        Me.GroupBox2.Controls.Add(Me.dtpFromRS)
        Me.GroupBox2.Location = New System.Drawing.Point(456, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(152, 297)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Filter"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 254)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(52, 13)
        Me.Label11.TabIndex = 36
        Me.Label11.Text = "file name:"
        '
        'cboFileName
        '
        Me.cboFileName.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboFileName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFileName.FormattingEnabled = True
        Me.cboFileName.Location = New System.Drawing.Point(8, 270)
        Me.cboFileName.Name = "cboFileName"
        Me.cboFileName.Size = New System.Drawing.Size(136, 21)
        Me.cboFileName.TabIndex = 35
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 206)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(35, 13)
        Me.Label10.TabIndex = 34
        Me.Label10.Text = "result:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 111)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(30, 13)
        Me.Label9.TabIndex = 32
        Me.Label9.Text = "type:"
        '
        'cboResultRS
        '
        Me.cboResultRS.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboResultRS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboResultRS.FormattingEnabled = True
        Me.cboResultRS.Items.AddRange(New Object() {"*ALL*", "OK", "Forbidden", "Gone", "Request Timeout", "Bad Request", "Internal Server Error"})
        Me.cboResultRS.Location = New System.Drawing.Point(8, 222)
        Me.cboResultRS.Name = "cboResultRS"
        Me.cboResultRS.Size = New System.Drawing.Size(136, 21)
        Me.cboResultRS.TabIndex = 33
        '
        'cboRS
        '
        Me.cboRS.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboRS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRS.FormattingEnabled = True
        Me.cboRS.Items.AddRange(New Object() {"*ALL*", "Received", "Sent"})
        Me.cboRS.Location = New System.Drawing.Point(8, 127)
        Me.cboRS.Name = "cboRS"
        Me.cboRS.Size = New System.Drawing.Size(100, 21)
        Me.cboRS.TabIndex = 31
        '
        'txtDevID
        '
        Me.txtDevID.Location = New System.Drawing.Point(8, 174)
        Me.txtDevID.Name = "txtDevID"
        Me.txtDevID.Size = New System.Drawing.Size(136, 20)
        Me.txtDevID.TabIndex = 30
        '
        'Label7
        '
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(8, 158)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 16)
        Me.Label7.TabIndex = 29
        Me.Label7.Text = "device address:"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(24, 85)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 16)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "to:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(24, 61)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 16)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "from:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtpToRS
        '
        Me.dtpToRS.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dtpToRS.CustomFormat = "dd/MM/yyyy"
        Me.dtpToRS.Enabled = False
        Me.dtpToRS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dtpToRS.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpToRS.Location = New System.Drawing.Point(64, 81)
        Me.dtpToRS.Name = "dtpToRS"
        Me.dtpToRS.ShowUpDown = True
        Me.dtpToRS.Size = New System.Drawing.Size(80, 20)
        Me.dtpToRS.TabIndex = 23
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(8, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 16)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "date:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboDTrs
        '
        Me.cboDTrs.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboDTrs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDTrs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboDTrs.ItemHeight = 13
        Me.cboDTrs.Items.AddRange(New Object() {"*ALL*", "Today", "This month", "This year", "Custom"})
        Me.cboDTrs.Location = New System.Drawing.Point(8, 33)
        Me.cboDTrs.Name = "cboDTrs"
        Me.cboDTrs.Size = New System.Drawing.Size(136, 21)
        Me.cboDTrs.TabIndex = 21
        '
        'dtpFromRS
        '
        Me.dtpFromRS.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dtpFromRS.CustomFormat = "dd/MM/yyyy"
        Me.dtpFromRS.Enabled = False
        Me.dtpFromRS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dtpFromRS.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFromRS.Location = New System.Drawing.Point(64, 57)
        Me.dtpFromRS.Name = "dtpFromRS"
        Me.dtpFromRS.ShowUpDown = True
        Me.dtpFromRS.Size = New System.Drawing.Size(80, 20)
        Me.dtpFromRS.TabIndex = 22
        '
        'btnViewRS
        '
        Me.btnViewRS.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnViewRS.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnViewRS.Image = CType(resources.GetObject("btnViewRS.Image"), System.Drawing.Image)
        Me.btnViewRS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnViewRS.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnViewRS.Location = New System.Drawing.Point(454, 347)
        Me.btnViewRS.Name = "btnViewRS"
        Me.btnViewRS.Size = New System.Drawing.Size(75, 23)
        Me.btnViewRS.TabIndex = 9
        Me.btnViewRS.Text = "Display"
        Me.btnViewRS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lvwLogRS
        '
        Me.lvwLogRS.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader11, Me.ColumnHeader5, Me.ColumnHeader16, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader10})
        Me.lvwLogRS.FullRowSelect = True
        Me.lvwLogRS.GridLines = True
        Me.lvwLogRS.Location = New System.Drawing.Point(8, 8)
        Me.lvwLogRS.MultiSelect = False
        Me.lvwLogRS.Name = "lvwLogRS"
        Me.lvwLogRS.Size = New System.Drawing.Size(440, 400)
        Me.lvwLogRS.SmallImageList = Me.ImageListRS
        Me.lvwLogRS.TabIndex = 8
        Me.lvwLogRS.UseCompatibleStateImageBehavior = False
        Me.lvwLogRS.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = ""
        Me.ColumnHeader11.Width = 20
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Date/Time"
        Me.ColumnHeader5.Width = 111
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Result"
        Me.ColumnHeader16.Width = 90
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Device address"
        Me.ColumnHeader6.Width = 94
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Device name"
        Me.ColumnHeader7.Width = 92
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "File name"
        Me.ColumnHeader8.Width = 127
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "File size"
        Me.ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader10.Width = 65
        '
        'ImageListRS
        '
        Me.ImageListRS.ImageStream = CType(resources.GetObject("ImageListRS.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListRS.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListRS.Images.SetKeyName(0, "")
        Me.ImageListRS.Images.SetKeyName(1, "")
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.lblListCountDev)
        Me.TabPage3.Controls.Add(Me.Label15)
        Me.TabPage3.Controls.Add(Me.btnClose3)
        Me.TabPage3.Controls.Add(Me.btnViewDevs)
        Me.TabPage3.Controls.Add(Me.btnReportDevs)
        Me.TabPage3.Controls.Add(Me.lvwLogDevs)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(616, 414)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Devices"
        '
        'lblListCountDev
        '
        Me.lblListCountDev.AutoSize = True
        Me.lblListCountDev.Location = New System.Drawing.Point(550, 246)
        Me.lblListCountDev.Name = "lblListCountDev"
        Me.lblListCountDev.Size = New System.Drawing.Size(13, 13)
        Me.lblListCountDev.TabIndex = 54
        Me.lblListCountDev.Text = "0"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(488, 246)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 13)
        Me.Label15.TabIndex = 53
        Me.Label15.Text = "List count:"
        '
        'btnClose3
        '
        Me.btnClose3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClose3.Image = CType(resources.GetObject("btnClose3.Image"), System.Drawing.Image)
        Me.btnClose3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnClose3.Location = New System.Drawing.Point(504, 385)
        Me.btnClose3.Name = "btnClose3"
        Me.btnClose3.Size = New System.Drawing.Size(75, 23)
        Me.btnClose3.TabIndex = 14
        Me.btnClose3.Text = "Back"
        Me.btnClose3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnViewDevs
        '
        Me.btnViewDevs.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnViewDevs.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnViewDevs.Image = CType(resources.GetObject("btnViewDevs.Image"), System.Drawing.Image)
        Me.btnViewDevs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnViewDevs.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnViewDevs.Location = New System.Drawing.Point(504, 291)
        Me.btnViewDevs.Name = "btnViewDevs"
        Me.btnViewDevs.Size = New System.Drawing.Size(75, 23)
        Me.btnViewDevs.TabIndex = 13
        Me.btnViewDevs.Text = "Display"
        Me.btnViewDevs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnReportDevs
        '
        Me.btnReportDevs.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnReportDevs.Image = CType(resources.GetObject("btnReportDevs.Image"), System.Drawing.Image)
        Me.btnReportDevs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnReportDevs.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnReportDevs.Location = New System.Drawing.Point(504, 320)
        Me.btnReportDevs.Name = "btnReportDevs"
        Me.btnReportDevs.Size = New System.Drawing.Size(75, 23)
        Me.btnReportDevs.TabIndex = 12
        Me.btnReportDevs.Text = "Report"
        Me.btnReportDevs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lvwLogDevs
        '
        Me.lvwLogDevs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader9, Me.ColumnHeader12, Me.ColumnHeader13, Me.ColumnHeader14})
        Me.lvwLogDevs.FullRowSelect = True
        Me.lvwLogDevs.GridLines = True
        Me.lvwLogDevs.Location = New System.Drawing.Point(8, 8)
        Me.lvwLogDevs.Name = "lvwLogDevs"
        Me.lvwLogDevs.Size = New System.Drawing.Size(440, 400)
        Me.lvwLogDevs.TabIndex = 8
        Me.lvwLogDevs.UseCompatibleStateImageBehavior = False
        Me.lvwLogDevs.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Address"
        Me.ColumnHeader9.Width = 103
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Name"
        Me.ColumnHeader12.Width = 96
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Class"
        Me.ColumnHeader13.Width = 156
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Ignore"
        Me.ColumnHeader14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'frmLogViewerExtended
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(642, 455)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.pbLog)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmLogViewerExtended"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Log viewer (extended,mdb)"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudDevFound, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwLogD As System.Windows.Forms.ListView
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwLogRS As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents pbLog As System.Windows.Forms.ProgressBar
    Friend WithEvents btnViewRS As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnReportD As System.Windows.Forms.Button
    Friend WithEvents btnViewD As System.Windows.Forms.Button
    Friend WithEvents btnClose2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboSMSdate As System.Windows.Forms.ComboBox
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpToRS As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboDTrs As System.Windows.Forms.ComboBox
    Friend WithEvents dtpFromRS As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnReportRS As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtDevID As System.Windows.Forms.TextBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnClose3 As System.Windows.Forms.Button
    Friend WithEvents lvwLogDevs As System.Windows.Forms.ListView
    Friend WithEvents btnViewDevs As System.Windows.Forms.Button
    Friend WithEvents btnReportDevs As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cboDevFound As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents nudDevFound As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboRS As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cboResultRS As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cboFileName As System.Windows.Forms.ComboBox
    Friend WithEvents lblListCountDis As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblListCountRS As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblListCountDev As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ImageListRS As System.Windows.Forms.ImageList
End Class
