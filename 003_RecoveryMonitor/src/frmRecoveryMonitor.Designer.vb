<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRecoveryMonitor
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRecoveryMonitor))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblRespond = New System.Windows.Forms.Label
        Me.lblMem = New System.Windows.Forms.Label
        Me.lblCPU = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.tCpuMemUsage = New System.Windows.Forms.Timer(Me.components)
        Me.chkMonitorState = New System.Windows.Forms.CheckBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.TrackBarLevel = New System.Windows.Forms.TrackBar
        Me.lblLevel = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        CType(Me.TrackBarLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblRespond)
        Me.GroupBox1.Controls.Add(Me.lblMem)
        Me.GroupBox1.Controls.Add(Me.lblCPU)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(186, 119)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "BlueMarket pro status"
        '
        'lblRespond
        '
        Me.lblRespond.BackColor = System.Drawing.Color.White
        Me.lblRespond.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRespond.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRespond.ForeColor = System.Drawing.Color.Red
        Me.lblRespond.Location = New System.Drawing.Point(93, 22)
        Me.lblRespond.Name = "lblRespond"
        Me.lblRespond.Size = New System.Drawing.Size(67, 21)
        Me.lblRespond.TabIndex = 7
        Me.lblRespond.Text = "False"
        Me.lblRespond.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMem
        '
        Me.lblMem.BackColor = System.Drawing.Color.White
        Me.lblMem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMem.Location = New System.Drawing.Point(93, 85)
        Me.lblMem.Name = "lblMem"
        Me.lblMem.Size = New System.Drawing.Size(67, 21)
        Me.lblMem.TabIndex = 6
        Me.lblMem.Text = "0"
        Me.lblMem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCPU
        '
        Me.lblCPU.BackColor = System.Drawing.Color.White
        Me.lblCPU.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCPU.Location = New System.Drawing.Point(93, 55)
        Me.lblCPU.Name = "lblCPU"
        Me.lblCPU.Size = New System.Drawing.Size(39, 21)
        Me.lblCPU.TabIndex = 5
        Me.lblCPU.Text = "0"
        Me.lblCPU.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(138, 59)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(15, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "%"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(166, 89)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(14, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "B"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 89)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Memory usage:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "CPU usage:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Responding:"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "_Stop2.png")
        Me.ImageList1.Images.SetKeyName(1, "_Start2.png")
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "BlueMarket Recovery Monitor"
        Me.NotifyIcon1.Visible = True
        '
        'tCpuMemUsage
        '
        Me.tCpuMemUsage.Interval = 1000
        '
        'chkMonitorState
        '
        Me.chkMonitorState.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkMonitorState.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkMonitorState.ImageIndex = 1
        Me.chkMonitorState.ImageList = Me.ImageList1
        Me.chkMonitorState.Location = New System.Drawing.Point(252, 23)
        Me.chkMonitorState.Name = "chkMonitorState"
        Me.chkMonitorState.Size = New System.Drawing.Size(32, 32)
        Me.chkMonitorState.TabIndex = 6
        Me.chkMonitorState.UseVisualStyleBackColor = True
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
        Me.btnClose.Location = New System.Drawing.Point(209, 108)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Exit"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'TrackBarLevel
        '
        Me.TrackBarLevel.Location = New System.Drawing.Point(205, 12)
        Me.TrackBarLevel.Maximum = 5
        Me.TrackBarLevel.Minimum = 1
        Me.TrackBarLevel.Name = "TrackBarLevel"
        Me.TrackBarLevel.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBarLevel.Size = New System.Drawing.Size(45, 90)
        Me.TrackBarLevel.TabIndex = 7
        Me.TrackBarLevel.TickStyle = System.Windows.Forms.TickStyle.Both
        Me.ToolTip1.SetToolTip(Me.TrackBarLevel, "Recovery levels (memory max.):" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "E -   50MB" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "D -  60MB" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "C -  75MB" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "B - 100MB" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "A - 125MB")
        Me.TrackBarLevel.Value = 3
        '
        'lblLevel
        '
        Me.lblLevel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblLevel.ForeColor = System.Drawing.Color.Tomato
        Me.lblLevel.Location = New System.Drawing.Point(252, 58)
        Me.lblLevel.Name = "lblLevel"
        Me.lblLevel.Size = New System.Drawing.Size(32, 33)
        Me.lblLevel.TabIndex = 8
        Me.lblLevel.Text = "A"
        Me.lblLevel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmRecoveryMonitor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(296, 143)
        Me.Controls.Add(Me.lblLevel)
        Me.Controls.Add(Me.TrackBarLevel)
        Me.Controls.Add(Me.chkMonitorState)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmRecoveryMonitor"
        Me.Text = "BlueMarket Recovery Monitor"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.TrackBarLevel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblRespond As System.Windows.Forms.Label
    Friend WithEvents lblMem As System.Windows.Forms.Label
    Friend WithEvents lblCPU As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents tCpuMemUsage As System.Windows.Forms.Timer
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents chkMonitorState As System.Windows.Forms.CheckBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents TrackBarLevel As System.Windows.Forms.TrackBar
    Friend WithEvents lblLevel As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
