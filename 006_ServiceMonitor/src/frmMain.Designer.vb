Imports SelreTor.Settings

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.svc = New System.ServiceProcess.ServiceController
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.picBox = New System.Windows.Forms.PictureBox
        Me.txtStatus = New System.Windows.Forms.Label
        Me.btnHide = New System.Windows.Forms.Button
        Me.notify = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.notifyMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.picStart = New System.Windows.Forms.PictureBox
        Me.picStop = New System.Windows.Forms.PictureBox
        Me.picRestart = New System.Windows.Forms.PictureBox
        Me.lblStart = New System.Windows.Forms.LinkLabel
        Me.lblStop = New System.Windows.Forms.LinkLabel
        Me.lblRestart = New System.Windows.Forms.LinkLabel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cmbService = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.DividerLabel2 = New SelreTor.Settings.DividerLabel
        Me.DividerLabel3 = New SelreTor.Settings.DividerLabel
        Me.LoadEditorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.notifyMenu.SuspendLayout()
        CType(Me.picStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picStop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRestart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "gear_run.png")
        Me.ImageList1.Images.SetKeyName(1, "gear_stop.png")
        Me.ImageList1.Images.SetKeyName(2, "gear_refresh.png")
        Me.ImageList1.Images.SetKeyName(3, "component_view.png")
        Me.ImageList1.Images.SetKeyName(4, "delete2.png")
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "check2.png")
        Me.ImageList2.Images.SetKeyName(1, "stop.png")
        Me.ImageList2.Images.SetKeyName(2, "media_pause.png")
        '
        'picBox
        '
        Me.picBox.Location = New System.Drawing.Point(439, 48)
        Me.picBox.Name = "picBox"
        Me.picBox.Size = New System.Drawing.Size(96, 96)
        Me.picBox.TabIndex = 7
        Me.picBox.TabStop = False
        '
        'txtStatus
        '
        Me.txtStatus.AutoEllipsis = True
        Me.txtStatus.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtStatus.Location = New System.Drawing.Point(404, 147)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(168, 20)
        Me.txtStatus.TabIndex = 8
        Me.txtStatus.Text = "Service status."
        Me.txtStatus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnHide
        '
        Me.btnHide.Image = CType(resources.GetObject("btnHide.Image"), System.Drawing.Image)
        Me.btnHide.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHide.Location = New System.Drawing.Point(5, 267)
        Me.btnHide.Name = "btnHide"
        Me.btnHide.Size = New System.Drawing.Size(62, 23)
        Me.btnHide.TabIndex = 3
        Me.btnHide.Text = "Hide"
        Me.btnHide.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnHide.UseVisualStyleBackColor = True
        '
        'notify
        '
        Me.notify.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.notify.BalloonTipTitle = "Status"
        Me.notify.ContextMenuStrip = Me.notifyMenu
        Me.notify.Icon = CType(resources.GetObject("notify.Icon"), System.Drawing.Icon)
        Me.notify.Text = "BRILETEC Service Monitor"
        '
        'notifyMenu
        '
        Me.notifyMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoadEditorToolStripMenuItem, Me.mnuOpen, Me.ToolStripMenuItem1, Me.mnuExit})
        Me.notifyMenu.Name = "notifyMenu"
        Me.notifyMenu.Size = New System.Drawing.Size(153, 98)
        '
        'mnuOpen
        '
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.Size = New System.Drawing.Size(152, 22)
        Me.mnuOpen.Text = "&Open"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(149, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(152, 22)
        Me.mnuExit.Text = "E&xit"
        '
        'Timer
        '
        Me.Timer.Interval = 60000
        '
        'picStart
        '
        Me.picStart.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picStart.ErrorImage = CType(resources.GetObject("picStart.ErrorImage"), System.Drawing.Image)
        Me.picStart.Image = CType(resources.GetObject("picStart.Image"), System.Drawing.Image)
        Me.picStart.Location = New System.Drawing.Point(5, 10)
        Me.picStart.Name = "picStart"
        Me.picStart.Size = New System.Drawing.Size(53, 53)
        Me.picStart.TabIndex = 7
        Me.picStart.TabStop = False
        '
        'picStop
        '
        Me.picStop.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picStop.ErrorImage = CType(resources.GetObject("picStop.ErrorImage"), System.Drawing.Image)
        Me.picStop.Image = CType(resources.GetObject("picStop.Image"), System.Drawing.Image)
        Me.picStop.Location = New System.Drawing.Point(5, 69)
        Me.picStop.Name = "picStop"
        Me.picStop.Size = New System.Drawing.Size(53, 53)
        Me.picStop.TabIndex = 7
        Me.picStop.TabStop = False
        '
        'picRestart
        '
        Me.picRestart.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picRestart.ErrorImage = CType(resources.GetObject("picRestart.ErrorImage"), System.Drawing.Image)
        Me.picRestart.Image = CType(resources.GetObject("picRestart.Image"), System.Drawing.Image)
        Me.picRestart.Location = New System.Drawing.Point(5, 128)
        Me.picRestart.Name = "picRestart"
        Me.picRestart.Size = New System.Drawing.Size(53, 53)
        Me.picRestart.TabIndex = 7
        Me.picRestart.TabStop = False
        '
        'lblStart
        '
        Me.lblStart.AutoSize = True
        Me.lblStart.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStart.Location = New System.Drawing.Point(64, 10)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(96, 16)
        Me.lblStart.TabIndex = 9
        Me.lblStart.TabStop = True
        Me.lblStart.Text = "Start Service"
        '
        'lblStop
        '
        Me.lblStop.AutoSize = True
        Me.lblStop.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStop.Location = New System.Drawing.Point(64, 69)
        Me.lblStop.Name = "lblStop"
        Me.lblStop.Size = New System.Drawing.Size(93, 16)
        Me.lblStop.TabIndex = 9
        Me.lblStop.TabStop = True
        Me.lblStop.Text = "Stop Service"
        '
        'lblRestart
        '
        Me.lblRestart.AutoSize = True
        Me.lblRestart.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRestart.Location = New System.Drawing.Point(64, 128)
        Me.lblRestart.Name = "lblRestart"
        Me.lblRestart.Size = New System.Drawing.Size(110, 16)
        Me.lblRestart.TabIndex = 9
        Me.lblRestart.TabStop = True
        Me.lblRestart.Text = "Restart Service"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(64, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(257, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Start the selected service if it is not running"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(64, 90)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(239, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Stops the selected service if it is running"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(64, 149)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(259, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Stops and then restarts the selected service"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.picStart)
        Me.Panel1.Controls.Add(Me.picStop)
        Me.Panel1.Controls.Add(Me.picRestart)
        Me.Panel1.Controls.Add(Me.picBox)
        Me.Panel1.Controls.Add(Me.txtStatus)
        Me.Panel1.Controls.Add(Me.lblStart)
        Me.Panel1.Controls.Add(Me.lblStop)
        Me.Panel1.Controls.Add(Me.lblRestart)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 65)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(594, 189)
        Me.Panel1.TabIndex = 12
        '
        'cmbService
        '
        Me.cmbService.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbService.FormattingEnabled = True
        Me.cmbService.Items.AddRange(New Object() {"BRILETEC Main Scheduler", "BRILETEC Monitor"})
        Me.cmbService.Location = New System.Drawing.Point(8, 25)
        Me.cmbService.Name = "cmbService"
        Me.cmbService.Size = New System.Drawing.Size(318, 21)
        Me.cmbService.TabIndex = 11
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(164, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Select Service to monitor..."
        '
        'Panel2
        '
        Me.Panel2.BackgroundImage = My.Resources.Resources.strip
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel2.Controls.Add(Me.cmbService)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(594, 52)
        Me.Panel2.TabIndex = 14
        '
        'DividerLabel2
        '
        Me.DividerLabel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.DividerLabel2.LineStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.DividerLabel2.Location = New System.Drawing.Point(0, 254)
        Me.DividerLabel2.Name = "DividerLabel2"
        Me.DividerLabel2.Size = New System.Drawing.Size(594, 10)
        Me.DividerLabel2.Spacing = 0
        Me.DividerLabel2.TabIndex = 13
        '
        'DividerLabel3
        '
        Me.DividerLabel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.DividerLabel3.LineStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.DividerLabel3.Location = New System.Drawing.Point(0, 52)
        Me.DividerLabel3.Name = "DividerLabel3"
        Me.DividerLabel3.Size = New System.Drawing.Size(594, 13)
        Me.DividerLabel3.Spacing = 0
        Me.DividerLabel3.TabIndex = 15
        '
        'LoadEditorToolStripMenuItem
        '
        Me.LoadEditorToolStripMenuItem.Name = "LoadEditorToolStripMenuItem"
        Me.LoadEditorToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.LoadEditorToolStripMenuItem.Text = "&Load Editor"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(594, 297)
        Me.Controls.Add(Me.DividerLabel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.DividerLabel3)
        Me.Controls.Add(Me.btnHide)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BRILETEC Service Monitor"
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.notifyMenu.ResumeLayout(False)
        CType(Me.picStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picStop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRestart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents svc As System.ServiceProcess.ServiceController
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents picBox As System.Windows.Forms.PictureBox
    Friend WithEvents txtStatus As System.Windows.Forms.Label
    Friend WithEvents notify As System.Windows.Forms.NotifyIcon
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents btnHide As System.Windows.Forms.Button
    Friend WithEvents picStart As System.Windows.Forms.PictureBox
    Friend WithEvents picStop As System.Windows.Forms.PictureBox
    Friend WithEvents picRestart As System.Windows.Forms.PictureBox
    Friend WithEvents lblStart As System.Windows.Forms.LinkLabel
    Friend WithEvents lblStop As System.Windows.Forms.LinkLabel
    Friend WithEvents lblRestart As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmbService As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents notifyMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents DividerLabel3 As SelreTor.Settings.DividerLabel
    Friend WithEvents DividerLabel2 As SelreTor.Settings.DividerLabel
    Friend WithEvents LoadEditorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
