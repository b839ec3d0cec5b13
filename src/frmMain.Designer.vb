<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.pnlCounters = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtQueueMax = New System.Windows.Forms.TextBox()
        Me.txtQueueNow = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDroppedPackets = New System.Windows.Forms.TextBox()
        Me.txtTotalPackets = New System.Windows.Forms.TextBox()
        Me.btnResetQueueMax = New System.Windows.Forms.Button()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RestoreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmrStartup = New System.Windows.Forms.Timer(Me.components)
        Me.Qtimer = New System.Windows.Forms.Timer(Me.components)
        Me.lstLog = New System.Windows.Forms.ListBox()
        Me.lblDebugOn = New System.Windows.Forms.Label()
        Me.grdChannels = New System.Windows.Forms.DataGridView()
        Me.btnOptions = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblClosing = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pnlCounters.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.grdChannels, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlCounters
        '
        Me.pnlCounters.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCounters.Controls.Add(Me.Label9)
        Me.pnlCounters.Controls.Add(Me.Label1)
        Me.pnlCounters.Controls.Add(Me.Label6)
        Me.pnlCounters.Controls.Add(Me.txtQueueMax)
        Me.pnlCounters.Controls.Add(Me.txtQueueNow)
        Me.pnlCounters.Controls.Add(Me.Label8)
        Me.pnlCounters.Controls.Add(Me.Label7)
        Me.pnlCounters.Controls.Add(Me.Label4)
        Me.pnlCounters.Controls.Add(Me.Label5)
        Me.pnlCounters.Controls.Add(Me.txtDroppedPackets)
        Me.pnlCounters.Controls.Add(Me.txtTotalPackets)
        Me.pnlCounters.Location = New System.Drawing.Point(12, 12)
        Me.pnlCounters.Name = "pnlCounters"
        Me.pnlCounters.Size = New System.Drawing.Size(230, 62)
        Me.pnlCounters.TabIndex = 133
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Location = New System.Drawing.Point(130, 18)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(27, 13)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "Max"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(99, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Queue"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Location = New System.Drawing.Point(82, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 13)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Now"
        '
        'txtQueueMax
        '
        Me.txtQueueMax.Enabled = False
        Me.txtQueueMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQueueMax.ForeColor = System.Drawing.Color.Red
        Me.txtQueueMax.Location = New System.Drawing.Point(124, 32)
        Me.txtQueueMax.Name = "txtQueueMax"
        Me.txtQueueMax.Size = New System.Drawing.Size(43, 20)
        Me.txtQueueMax.TabIndex = 22
        Me.txtQueueMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtQueueNow
        '
        Me.txtQueueNow.Enabled = False
        Me.txtQueueNow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQueueNow.ForeColor = System.Drawing.Color.Red
        Me.txtQueueNow.Location = New System.Drawing.Point(75, 32)
        Me.txtQueueNow.Name = "txtQueueNow"
        Me.txtQueueNow.Size = New System.Drawing.Size(43, 20)
        Me.txtQueueNow.TabIndex = 21
        Me.txtQueueNow.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(173, 5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 13)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Dropped"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 13)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Received"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(174, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Packets"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Packets"
        '
        'txtDroppedPackets
        '
        Me.txtDroppedPackets.Enabled = False
        Me.txtDroppedPackets.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDroppedPackets.ForeColor = System.Drawing.Color.Red
        Me.txtDroppedPackets.Location = New System.Drawing.Point(176, 32)
        Me.txtDroppedPackets.Name = "txtDroppedPackets"
        Me.txtDroppedPackets.Size = New System.Drawing.Size(43, 20)
        Me.txtDroppedPackets.TabIndex = 4
        Me.txtDroppedPackets.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTotalPackets
        '
        Me.txtTotalPackets.Enabled = False
        Me.txtTotalPackets.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalPackets.Location = New System.Drawing.Point(6, 32)
        Me.txtTotalPackets.Name = "txtTotalPackets"
        Me.txtTotalPackets.Size = New System.Drawing.Size(63, 20)
        Me.txtTotalPackets.TabIndex = 0
        Me.txtTotalPackets.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnResetQueueMax
        '
        Me.btnResetQueueMax.Location = New System.Drawing.Point(248, 51)
        Me.btnResetQueueMax.Name = "btnResetQueueMax"
        Me.btnResetQueueMax.Size = New System.Drawing.Size(116, 23)
        Me.btnResetQueueMax.TabIndex = 135
        Me.btnResetQueueMax.Text = "Reset Queue Max"
        Me.btnResetQueueMax.UseVisualStyleBackColor = True
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipText = "Running"
        Me.NotifyIcon1.BalloonTipTitle = "tenLannovioClient"
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "tenLannovioClient"
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RestoreToolStripMenuItem, Me.ToolStripSeparator1, Me.OptionsToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(117, 76)
        '
        'RestoreToolStripMenuItem
        '
        Me.RestoreToolStripMenuItem.Name = "RestoreToolStripMenuItem"
        Me.RestoreToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.RestoreToolStripMenuItem.Text = "Restore"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(113, 6)
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'tmrStartup
        '
        '
        'Qtimer
        '
        Me.Qtimer.Interval = 250
        '
        'lstLog
        '
        Me.lstLog.BackColor = System.Drawing.SystemColors.Control
        Me.lstLog.FormattingEnabled = True
        Me.lstLog.HorizontalScrollbar = True
        Me.lstLog.Location = New System.Drawing.Point(12, 486)
        Me.lstLog.Name = "lstLog"
        Me.lstLog.Size = New System.Drawing.Size(513, 108)
        Me.lstLog.TabIndex = 137
        '
        'lblDebugOn
        '
        Me.lblDebugOn.AutoSize = True
        Me.lblDebugOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDebugOn.ForeColor = System.Drawing.Color.Red
        Me.lblDebugOn.Location = New System.Drawing.Point(248, 25)
        Me.lblDebugOn.Name = "lblDebugOn"
        Me.lblDebugOn.Size = New System.Drawing.Size(118, 13)
        Me.lblDebugOn.TabIndex = 138
        Me.lblDebugOn.Text = "Debug File Enabled"
        '
        'grdChannels
        '
        Me.grdChannels.AllowUserToAddRows = False
        Me.grdChannels.AllowUserToDeleteRows = False
        Me.grdChannels.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdChannels.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdChannels.Location = New System.Drawing.Point(12, 106)
        Me.grdChannels.Name = "grdChannels"
        Me.grdChannels.ReadOnly = True
        Me.grdChannels.Size = New System.Drawing.Size(513, 358)
        Me.grdChannels.TabIndex = 139
        '
        'btnOptions
        '
        Me.btnOptions.Location = New System.Drawing.Point(429, 31)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(62, 23)
        Me.btnOptions.TabIndex = 140
        Me.btnOptions.Text = "Options"
        Me.btnOptions.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(189, 85)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(141, 20)
        Me.Label2.TabIndex = 141
        Me.Label2.Text = "Virtual Channels"
        '
        'lblClosing
        '
        Me.lblClosing.AutoSize = True
        Me.lblClosing.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClosing.ForeColor = System.Drawing.Color.Red
        Me.lblClosing.Location = New System.Drawing.Point(364, 465)
        Me.lblClosing.Name = "lblClosing"
        Me.lblClosing.Size = New System.Drawing.Size(127, 20)
        Me.lblClosing.TabIndex = 142
        Me.lblClosing.Text = "Shutting Down"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 471)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(108, 13)
        Me.Label3.TabIndex = 143
        Me.Label3.Text = "tenLannovioClient Log"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(535, 601)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblClosing)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnOptions)
        Me.Controls.Add(Me.grdChannels)
        Me.Controls.Add(Me.lblDebugOn)
        Me.Controls.Add(Me.lstLog)
        Me.Controls.Add(Me.btnResetQueueMax)
        Me.Controls.Add(Me.pnlCounters)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.Text = "tenLannovioClient"
        Me.pnlCounters.ResumeLayout(false)
        Me.pnlCounters.PerformLayout
        Me.ContextMenuStrip1.ResumeLayout(false)
        CType(Me.grdChannels,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents pnlCounters As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtQueueMax As System.Windows.Forms.TextBox
    Friend WithEvents txtQueueNow As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDroppedPackets As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalPackets As System.Windows.Forms.TextBox
    Friend WithEvents btnResetQueueMax As System.Windows.Forms.Button
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RestoreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrStartup As System.Windows.Forms.Timer
    Friend WithEvents Qtimer As System.Windows.Forms.Timer
    Friend WithEvents lstLog As System.Windows.Forms.ListBox
    Friend WithEvents lblDebugOn As System.Windows.Forms.Label
    Friend WithEvents grdChannels As System.Windows.Forms.DataGridView
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblClosing As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
