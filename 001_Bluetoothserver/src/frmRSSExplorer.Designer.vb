<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRSSExplorer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRSSExplorer))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnMChange = New System.Windows.Forms.Button
        Me.chkMInclude = New System.Windows.Forms.CheckBox
        Me.txtMCode = New System.Windows.Forms.TextBox
        Me.txtMName = New System.Windows.Forms.TextBox
        Me.btnMRefresh = New System.Windows.Forms.Button
        Me.btnMAdd = New System.Windows.Forms.Button
        Me.btnMRemove = New System.Windows.Forms.Button
        Me.lvwMenu = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.txtMenuName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.cboFCode = New System.Windows.Forms.ComboBox
        Me.chkFInclude = New System.Windows.Forms.CheckBox
        Me.txtFTitle = New System.Windows.Forms.TextBox
        Me.txtFURL = New System.Windows.Forms.TextBox
        Me.btnFChange = New System.Windows.Forms.Button
        Me.btnFRefresh = New System.Windows.Forms.Button
        Me.btnFAdd = New System.Windows.Forms.Button
        Me.btnFRemove = New System.Windows.Forms.Button
        Me.lvwFeeds = New System.Windows.Forms.ListView
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblFpubDate = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblFno = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblFLink = New System.Windows.Forms.Label
        Me.lblFLanguage = New System.Windows.Forms.Label
        Me.lblFDescription = New System.Windows.Forms.Label
        Me.lblFTitle = New System.Windows.Forms.Label
        Me.txtContent = New System.Windows.Forms.TextBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lvwNews = New System.Windows.Forms.ListView
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnMChange)
        Me.GroupBox1.Controls.Add(Me.chkMInclude)
        Me.GroupBox1.Controls.Add(Me.txtMCode)
        Me.GroupBox1.Controls.Add(Me.txtMName)
        Me.GroupBox1.Controls.Add(Me.btnMRefresh)
        Me.GroupBox1.Controls.Add(Me.btnMAdd)
        Me.GroupBox1.Controls.Add(Me.btnMRemove)
        Me.GroupBox1.Controls.Add(Me.lvwMenu)
        Me.GroupBox1.Controls.Add(Me.txtMenuName)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(270, 423)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Menu (category) builder"
        '
        'btnMChange
        '
        Me.btnMChange.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMChange.Image = CType(resources.GetObject("btnMChange.Image"), System.Drawing.Image)
        Me.btnMChange.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMChange.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnMChange.Location = New System.Drawing.Point(98, 387)
        Me.btnMChange.Name = "btnMChange"
        Me.btnMChange.Size = New System.Drawing.Size(75, 23)
        Me.btnMChange.TabIndex = 2
        Me.btnMChange.Text = "Change"
        Me.btnMChange.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkMInclude
        '
        Me.chkMInclude.AutoSize = True
        Me.chkMInclude.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkMInclude.Location = New System.Drawing.Point(220, 335)
        Me.chkMInclude.Name = "chkMInclude"
        Me.chkMInclude.Size = New System.Drawing.Size(15, 14)
        Me.chkMInclude.TabIndex = 11
        Me.chkMInclude.UseVisualStyleBackColor = True
        '
        'txtMCode
        '
        Me.txtMCode.Location = New System.Drawing.Point(6, 331)
        Me.txtMCode.MaxLength = 20
        Me.txtMCode.Name = "txtMCode"
        Me.txtMCode.Size = New System.Drawing.Size(66, 20)
        Me.txtMCode.TabIndex = 10
        '
        'txtMName
        '
        Me.txtMName.Location = New System.Drawing.Point(72, 332)
        Me.txtMName.MaxLength = 50
        Me.txtMName.Name = "txtMName"
        Me.txtMName.Size = New System.Drawing.Size(130, 20)
        Me.txtMName.TabIndex = 9
        '
        'btnMRefresh
        '
        Me.btnMRefresh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMRefresh.Image = CType(resources.GetObject("btnMRefresh.Image"), System.Drawing.Image)
        Me.btnMRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMRefresh.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnMRefresh.Location = New System.Drawing.Point(98, 358)
        Me.btnMRefresh.Name = "btnMRefresh"
        Me.btnMRefresh.Size = New System.Drawing.Size(75, 23)
        Me.btnMRefresh.TabIndex = 0
        Me.btnMRefresh.Text = "Refresh"
        Me.btnMRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnMAdd
        '
        Me.btnMAdd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMAdd.Image = CType(resources.GetObject("btnMAdd.Image"), System.Drawing.Image)
        Me.btnMAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMAdd.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnMAdd.Location = New System.Drawing.Point(17, 387)
        Me.btnMAdd.Name = "btnMAdd"
        Me.btnMAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnMAdd.TabIndex = 1
        Me.btnMAdd.Text = "Add"
        Me.btnMAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnMRemove
        '
        Me.btnMRemove.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMRemove.Image = CType(resources.GetObject("btnMRemove.Image"), System.Drawing.Image)
        Me.btnMRemove.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMRemove.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnMRemove.Location = New System.Drawing.Point(179, 387)
        Me.btnMRemove.Name = "btnMRemove"
        Me.btnMRemove.Size = New System.Drawing.Size(75, 23)
        Me.btnMRemove.TabIndex = 3
        Me.btnMRemove.Text = "Remove"
        Me.btnMRemove.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lvwMenu
        '
        Me.lvwMenu.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader6})
        Me.lvwMenu.FullRowSelect = True
        Me.lvwMenu.GridLines = True
        Me.lvwMenu.HideSelection = False
        Me.lvwMenu.Location = New System.Drawing.Point(6, 50)
        Me.lvwMenu.Name = "lvwMenu"
        Me.lvwMenu.Size = New System.Drawing.Size(258, 281)
        Me.lvwMenu.TabIndex = 2
        Me.lvwMenu.UseCompatibleStateImageBehavior = False
        Me.lvwMenu.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Code"
        Me.ColumnHeader1.Width = 63
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Name"
        Me.ColumnHeader2.Width = 130
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Include"
        Me.ColumnHeader6.Width = 47
        '
        'txtMenuName
        '
        Me.txtMenuName.Location = New System.Drawing.Point(50, 24)
        Me.txtMenuName.Name = "txtMenuName"
        Me.txtMenuName.Size = New System.Drawing.Size(131, 20)
        Me.txtMenuName.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Name:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.PictureBox2)
        Me.GroupBox2.Controls.Add(Me.cboFCode)
        Me.GroupBox2.Controls.Add(Me.chkFInclude)
        Me.GroupBox2.Controls.Add(Me.txtFTitle)
        Me.GroupBox2.Controls.Add(Me.txtFURL)
        Me.GroupBox2.Controls.Add(Me.btnFChange)
        Me.GroupBox2.Controls.Add(Me.btnFRefresh)
        Me.GroupBox2.Controls.Add(Me.btnFAdd)
        Me.GroupBox2.Controls.Add(Me.btnFRemove)
        Me.GroupBox2.Controls.Add(Me.lvwFeeds)
        Me.GroupBox2.Location = New System.Drawing.Point(288, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(566, 423)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Feeds database"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(123, 397)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(307, 13)
        Me.Label6.TabIndex = 32
        Me.Label6.Text = "On database changes restart receiver (menu-receive-stop-start)!"
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(515, 395)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(37, 15)
        Me.PictureBox2.TabIndex = 26
        Me.PictureBox2.TabStop = False
        '
        'cboFCode
        '
        Me.cboFCode.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboFCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFCode.FormattingEnabled = True
        Me.cboFCode.Location = New System.Drawing.Point(430, 330)
        Me.cboFCode.Name = "cboFCode"
        Me.cboFCode.Size = New System.Drawing.Size(79, 21)
        Me.cboFCode.TabIndex = 2
        '
        'chkFInclude
        '
        Me.chkFInclude.AutoSize = True
        Me.chkFInclude.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkFInclude.Location = New System.Drawing.Point(515, 334)
        Me.chkFInclude.Name = "chkFInclude"
        Me.chkFInclude.Size = New System.Drawing.Size(15, 14)
        Me.chkFInclude.TabIndex = 7
        Me.chkFInclude.UseVisualStyleBackColor = True
        '
        'txtFTitle
        '
        Me.txtFTitle.Location = New System.Drawing.Point(6, 331)
        Me.txtFTitle.Name = "txtFTitle"
        Me.txtFTitle.Size = New System.Drawing.Size(130, 20)
        Me.txtFTitle.TabIndex = 0
        '
        'txtFURL
        '
        Me.txtFURL.Location = New System.Drawing.Point(136, 331)
        Me.txtFURL.Name = "txtFURL"
        Me.txtFURL.Size = New System.Drawing.Size(294, 20)
        Me.txtFURL.TabIndex = 1
        '
        'btnFChange
        '
        Me.btnFChange.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFChange.Image = CType(resources.GetObject("btnFChange.Image"), System.Drawing.Image)
        Me.btnFChange.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFChange.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnFChange.Location = New System.Drawing.Point(296, 366)
        Me.btnFChange.Name = "btnFChange"
        Me.btnFChange.Size = New System.Drawing.Size(75, 23)
        Me.btnFChange.TabIndex = 4
        Me.btnFChange.Text = "Change"
        Me.btnFChange.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnFRefresh
        '
        Me.btnFRefresh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFRefresh.Image = CType(resources.GetObject("btnFRefresh.Image"), System.Drawing.Image)
        Me.btnFRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFRefresh.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnFRefresh.Location = New System.Drawing.Point(96, 366)
        Me.btnFRefresh.Name = "btnFRefresh"
        Me.btnFRefresh.Size = New System.Drawing.Size(75, 23)
        Me.btnFRefresh.TabIndex = 6
        Me.btnFRefresh.Text = "Refresh"
        Me.btnFRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnFAdd
        '
        Me.btnFAdd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFAdd.Image = CType(resources.GetObject("btnFAdd.Image"), System.Drawing.Image)
        Me.btnFAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFAdd.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnFAdd.Location = New System.Drawing.Point(196, 366)
        Me.btnFAdd.Name = "btnFAdd"
        Me.btnFAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnFAdd.TabIndex = 3
        Me.btnFAdd.Text = "Add"
        Me.btnFAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnFRemove
        '
        Me.btnFRemove.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFRemove.Image = CType(resources.GetObject("btnFRemove.Image"), System.Drawing.Image)
        Me.btnFRemove.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFRemove.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnFRemove.Location = New System.Drawing.Point(396, 366)
        Me.btnFRemove.Name = "btnFRemove"
        Me.btnFRemove.Size = New System.Drawing.Size(75, 23)
        Me.btnFRemove.TabIndex = 5
        Me.btnFRemove.Text = "Remove"
        Me.btnFRemove.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lvwFeeds
        '
        Me.lvwFeeds.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader7})
        Me.lvwFeeds.FullRowSelect = True
        Me.lvwFeeds.GridLines = True
        Me.lvwFeeds.HideSelection = False
        Me.lvwFeeds.Location = New System.Drawing.Point(6, 19)
        Me.lvwFeeds.Name = "lvwFeeds"
        Me.lvwFeeds.Size = New System.Drawing.Size(554, 312)
        Me.lvwFeeds.TabIndex = 0
        Me.lvwFeeds.UseCompatibleStateImageBehavior = False
        Me.lvwFeeds.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Title"
        Me.ColumnHeader3.Width = 126
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "URL"
        Me.ColumnHeader4.Width = 296
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Code"
        Me.ColumnHeader5.Width = 67
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Include"
        Me.ColumnHeader7.Width = 47
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblFpubDate)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.lblFno)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.lblFLink)
        Me.Panel1.Controls.Add(Me.lblFLanguage)
        Me.Panel1.Controls.Add(Me.lblFDescription)
        Me.Panel1.Controls.Add(Me.lblFTitle)
        Me.Panel1.Location = New System.Drawing.Point(12, 441)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(842, 54)
        Me.Panel1.TabIndex = 32
        '
        'lblFpubDate
        '
        Me.lblFpubDate.Location = New System.Drawing.Point(735, 21)
        Me.lblFpubDate.Name = "lblFpubDate"
        Me.lblFpubDate.Size = New System.Drawing.Size(101, 16)
        Me.lblFpubDate.TabIndex = 11
        Me.lblFpubDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(650, 21)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 13)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "Published date:"
        '
        'lblFno
        '
        Me.lblFno.Location = New System.Drawing.Point(736, 38)
        Me.lblFno.Name = "lblFno"
        Me.lblFno.Size = New System.Drawing.Size(42, 13)
        Me.lblFno.TabIndex = 9
        Me.lblFno.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(671, 38)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 13)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Feeds No.:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Description:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(671, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Language:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(237, 2)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Link:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 2)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Title:"
        '
        'lblFLink
        '
        Me.lblFLink.Location = New System.Drawing.Point(273, 2)
        Me.lblFLink.Name = "lblFLink"
        Me.lblFLink.Size = New System.Drawing.Size(356, 13)
        Me.lblFLink.TabIndex = 3
        Me.lblFLink.Text = "link"
        '
        'lblFLanguage
        '
        Me.lblFLanguage.Location = New System.Drawing.Point(735, 3)
        Me.lblFLanguage.Name = "lblFLanguage"
        Me.lblFLanguage.Size = New System.Drawing.Size(57, 13)
        Me.lblFLanguage.TabIndex = 2
        Me.lblFLanguage.Text = "language"
        Me.lblFLanguage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFDescription
        '
        Me.lblFDescription.AutoEllipsis = True
        Me.lblFDescription.Location = New System.Drawing.Point(72, 24)
        Me.lblFDescription.Name = "lblFDescription"
        Me.lblFDescription.Size = New System.Drawing.Size(557, 26)
        Me.lblFDescription.TabIndex = 1
        Me.lblFDescription.Text = "description"
        '
        'lblFTitle
        '
        Me.lblFTitle.Location = New System.Drawing.Point(39, 2)
        Me.lblFTitle.Name = "lblFTitle"
        Me.lblFTitle.Size = New System.Drawing.Size(162, 13)
        Me.lblFTitle.TabIndex = 0
        Me.lblFTitle.Text = "title"
        '
        'txtContent
        '
        Me.txtContent.BackColor = System.Drawing.Color.White
        Me.txtContent.ForeColor = System.Drawing.Color.Black
        Me.txtContent.Location = New System.Drawing.Point(12, 591)
        Me.txtContent.MaxLength = 2147483647
        Me.txtContent.Multiline = True
        Me.txtContent.Name = "txtContent"
        Me.txtContent.ReadOnly = True
        Me.txtContent.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtContent.Size = New System.Drawing.Size(761, 99)
        Me.txtContent.TabIndex = 1
        '
        'btnClose
        '
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnClose.Location = New System.Drawing.Point(779, 665)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "Back"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(797, 597)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(49, 49)
        Me.PictureBox1.TabIndex = 25
        Me.PictureBox1.TabStop = False
        '
        'lvwNews
        '
        Me.lvwNews.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10})
        Me.lvwNews.FullRowSelect = True
        Me.lvwNews.GridLines = True
        Me.lvwNews.HideSelection = False
        Me.lvwNews.Location = New System.Drawing.Point(12, 494)
        Me.lvwNews.Name = "lvwNews"
        Me.lvwNews.Size = New System.Drawing.Size(842, 97)
        Me.lvwNews.TabIndex = 33
        Me.lvwNews.UseCompatibleStateImageBehavior = False
        Me.lvwNews.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Title"
        Me.ColumnHeader8.Width = 264
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Link"
        Me.ColumnHeader9.Width = 276
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Published date"
        Me.ColumnHeader10.Width = 98
        '
        'frmRSSExplorer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(866, 700)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lvwNews)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtContent)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmRSSExplorer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "RSS Explorer"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lvwMenu As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtMenuName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwFeeds As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtContent As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents btnMRefresh As System.Windows.Forms.Button
    Friend WithEvents btnMAdd As System.Windows.Forms.Button
    Friend WithEvents btnMRemove As System.Windows.Forms.Button
    Friend WithEvents btnFRefresh As System.Windows.Forms.Button
    Friend WithEvents btnFAdd As System.Windows.Forms.Button
    Friend WithEvents btnFRemove As System.Windows.Forms.Button
    Friend WithEvents txtMCode As System.Windows.Forms.TextBox
    Friend WithEvents txtMName As System.Windows.Forms.TextBox
    Friend WithEvents chkMInclude As System.Windows.Forms.CheckBox
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnMChange As System.Windows.Forms.Button
    Friend WithEvents btnFChange As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkFInclude As System.Windows.Forms.CheckBox
    Friend WithEvents txtFTitle As System.Windows.Forms.TextBox
    Friend WithEvents txtFURL As System.Windows.Forms.TextBox
    Friend WithEvents cboFCode As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblFLink As System.Windows.Forms.Label
    Friend WithEvents lblFLanguage As System.Windows.Forms.Label
    Friend WithEvents lblFDescription As System.Windows.Forms.Label
    Friend WithEvents lblFTitle As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lvwNews As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblFno As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblFpubDate As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
End Class
