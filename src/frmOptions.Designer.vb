<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
        Me.chkDebugEnabled = New System.Windows.Forms.CheckBox()
        Me.btnSaveReceiveTimeout = New System.Windows.Forms.Button()
        Me.txtReceiveTimeout = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnSavePort = New System.Windows.Forms.Button()
        Me.btnSaveInterfaces = New System.Windows.Forms.Button()
        Me.cboNetworkInterfaces = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtUdpPort = New System.Windows.Forms.TextBox()
        Me.lblUdpPort = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'chkDebugEnabled
        '
        Me.chkDebugEnabled.AutoSize = True
        Me.chkDebugEnabled.Location = New System.Drawing.Point(19, 118)
        Me.chkDebugEnabled.Name = "chkDebugEnabled"
        Me.chkDebugEnabled.Size = New System.Drawing.Size(113, 17)
        Me.chkDebugEnabled.TabIndex = 26
        Me.chkDebugEnabled.Text = "Enable Debug File"
        Me.chkDebugEnabled.UseVisualStyleBackColor = True
        '
        'btnSaveReceiveTimeout
        '
        Me.btnSaveReceiveTimeout.Location = New System.Drawing.Point(242, 82)
        Me.btnSaveReceiveTimeout.Name = "btnSaveReceiveTimeout"
        Me.btnSaveReceiveTimeout.Size = New System.Drawing.Size(94, 23)
        Me.btnSaveReceiveTimeout.TabIndex = 25
        Me.btnSaveReceiveTimeout.Text = "Save Timeout"
        Me.btnSaveReceiveTimeout.UseVisualStyleBackColor = True
        '
        'txtReceiveTimeout
        '
        Me.txtReceiveTimeout.Location = New System.Drawing.Point(195, 84)
        Me.txtReceiveTimeout.Name = "txtReceiveTimeout"
        Me.txtReceiveTimeout.Size = New System.Drawing.Size(41, 20)
        Me.txtReceiveTimeout.TabIndex = 24
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(52, 87)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(137, 13)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Recieve Timeout (seconds)"
        '
        'btnSavePort
        '
        Me.btnSavePort.Location = New System.Drawing.Point(242, 17)
        Me.btnSavePort.Name = "btnSavePort"
        Me.btnSavePort.Size = New System.Drawing.Size(94, 23)
        Me.btnSavePort.TabIndex = 22
        Me.btnSavePort.Text = "Save Port"
        Me.btnSavePort.UseVisualStyleBackColor = True
        '
        'btnSaveInterfaces
        '
        Me.btnSaveInterfaces.Location = New System.Drawing.Point(242, 49)
        Me.btnSaveInterfaces.Name = "btnSaveInterfaces"
        Me.btnSaveInterfaces.Size = New System.Drawing.Size(94, 23)
        Me.btnSaveInterfaces.TabIndex = 21
        Me.btnSaveInterfaces.Text = "Save Interface"
        Me.btnSaveInterfaces.UseVisualStyleBackColor = True
        '
        'cboNetworkInterfaces
        '
        Me.cboNetworkInterfaces.FormattingEnabled = True
        Me.cboNetworkInterfaces.Location = New System.Drawing.Point(115, 51)
        Me.cboNetworkInterfaces.Name = "cboNetworkInterfaces"
        Me.cboNetworkInterfaces.Size = New System.Drawing.Size(121, 21)
        Me.cboNetworkInterfaces.TabIndex = 20
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 13)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Network Interface"
        '
        'txtUdpPort
        '
        Me.txtUdpPort.Location = New System.Drawing.Point(136, 19)
        Me.txtUdpPort.Name = "txtUdpPort"
        Me.txtUdpPort.Size = New System.Drawing.Size(100, 20)
        Me.txtUdpPort.TabIndex = 18
        '
        'lblUdpPort
        '
        Me.lblUdpPort.AutoSize = True
        Me.lblUdpPort.Location = New System.Drawing.Point(78, 22)
        Me.lblUdpPort.Name = "lblUdpPort"
        Me.lblUdpPort.Size = New System.Drawing.Size(52, 13)
        Me.lblUdpPort.TabIndex = 17
        Me.lblUdpPort.Text = "UDP Port"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(115, 150)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 27
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(349, 185)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.chkDebugEnabled)
        Me.Controls.Add(Me.btnSaveReceiveTimeout)
        Me.Controls.Add(Me.txtReceiveTimeout)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSavePort)
        Me.Controls.Add(Me.btnSaveInterfaces)
        Me.Controls.Add(Me.cboNetworkInterfaces)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtUdpPort)
        Me.Controls.Add(Me.lblUdpPort)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmOptions"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkDebugEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents btnSaveReceiveTimeout As System.Windows.Forms.Button
    Friend WithEvents txtReceiveTimeout As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSavePort As System.Windows.Forms.Button
    Friend WithEvents btnSaveInterfaces As System.Windows.Forms.Button
    Friend WithEvents cboNetworkInterfaces As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtUdpPort As System.Windows.Forms.TextBox
    Friend WithEvents lblUdpPort As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
