<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplash
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lblParent As System.Windows.Forms.Label
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents lblParentDisplay As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblVersionDisplay As System.Windows.Forms.Label
    Friend WithEvents lblLoginId As System.Windows.Forms.Label
    Friend WithEvents lblLoginIdDisplay As System.Windows.Forms.Label
    Friend WithEvents lblConnectionServer As System.Windows.Forms.Label
    Friend WithEvents lblConnectionServerDisplay As System.Windows.Forms.Label
    Friend WithEvents pctSplash As System.Windows.Forms.PictureBox
    Friend WithEvents lblHost As System.Windows.Forms.Label
    Friend WithEvents lblClientOnline As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents tmrTimerCall As System.Windows.Forms.Timer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ResourceManager = New System.ComponentModel.ResourceManager(GetType(frmSplash))
        Me.lblParent = New System.Windows.Forms.Label
        Me.lblUser = New System.Windows.Forms.Label
        Me.lblUserDisplay = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.lblParentDisplay = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblVersionDisplay = New System.Windows.Forms.Label
        Me.lblLoginId = New System.Windows.Forms.Label
        Me.lblLoginIdDisplay = New System.Windows.Forms.Label
        Me.lblConnectionServer = New System.Windows.Forms.Label
        Me.lblConnectionServerDisplay = New System.Windows.Forms.Label
        Me.pctSplash = New System.Windows.Forms.PictureBox
        Me.lblHost = New System.Windows.Forms.Label
        Me.lblClientOnline = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.tmrTimerCall = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'lblParent
        '
        Me.lblParent.BackColor = System.Drawing.Color.Transparent
        Me.lblParent.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblParent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblParent.Location = New System.Drawing.Point(10, 86)
        Me.lblParent.Name = "lblParent"
        Me.lblParent.Size = New System.Drawing.Size(176, 16)
        Me.lblParent.TabIndex = 3
        Me.lblParent.Text = "Affiliate :"
        '
        'lblUser
        '
        Me.lblUser.BackColor = System.Drawing.Color.Transparent
        Me.lblUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblUser.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblUser.Location = New System.Drawing.Point(10, 293)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(464, 16)
        Me.lblUser.TabIndex = 5
        Me.lblUser.Text = "Until you see the toolbar at the top of your screen - please be patient."
        '
        'lblUserDisplay
        '
        Me.lblUserDisplay.BackColor = System.Drawing.Color.Transparent
        Me.lblUserDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblUserDisplay.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblUserDisplay.Location = New System.Drawing.Point(194, 293)
        Me.lblUserDisplay.Name = "lblUserDisplay"
        Me.lblUserDisplay.Size = New System.Drawing.Size(163, 13)
        Me.lblUserDisplay.TabIndex = 6
        '
        'ProgressBar1
        '
        Me.ProgressBar1.BackColor = System.Drawing.Color.White
        Me.ProgressBar1.Enabled = False
        Me.ProgressBar1.Location = New System.Drawing.Point(10, 309)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(467, 15)
        Me.ProgressBar1.TabIndex = 7
        '
        'lblParentDisplay
        '
        Me.lblParentDisplay.BackColor = System.Drawing.Color.Transparent
        Me.lblParentDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblParentDisplay.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblParentDisplay.Location = New System.Drawing.Point(194, 86)
        Me.lblParentDisplay.Name = "lblParentDisplay"
        Me.lblParentDisplay.Size = New System.Drawing.Size(195, 16)
        Me.lblParentDisplay.TabIndex = 4
        '
        'lblVersion
        '
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblVersion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblVersion.Location = New System.Drawing.Point(10, 106)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(176, 16)
        Me.lblVersion.TabIndex = 8
        Me.lblVersion.Text = "Version No :"
        '
        'lblVersionDisplay
        '
        Me.lblVersionDisplay.BackColor = System.Drawing.Color.Transparent
        Me.lblVersionDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblVersionDisplay.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblVersionDisplay.Location = New System.Drawing.Point(194, 106)
        Me.lblVersionDisplay.Name = "lblVersionDisplay"
        Me.lblVersionDisplay.Size = New System.Drawing.Size(195, 16)
        Me.lblVersionDisplay.TabIndex = 9
        '
        'lblLoginId
        '
        Me.lblLoginId.BackColor = System.Drawing.Color.Transparent
        Me.lblLoginId.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblLoginId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblLoginId.Location = New System.Drawing.Point(10, 126)
        Me.lblLoginId.Name = "lblLoginId"
        Me.lblLoginId.Size = New System.Drawing.Size(176, 16)
        Me.lblLoginId.TabIndex = 10
        Me.lblLoginId.Text = "Login ID :"
        '
        'lblLoginIdDisplay
        '
        Me.lblLoginIdDisplay.BackColor = System.Drawing.Color.Transparent
        Me.lblLoginIdDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblLoginIdDisplay.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblLoginIdDisplay.Location = New System.Drawing.Point(194, 126)
        Me.lblLoginIdDisplay.Name = "lblLoginIdDisplay"
        Me.lblLoginIdDisplay.Size = New System.Drawing.Size(195, 16)
        Me.lblLoginIdDisplay.TabIndex = 11
        '
        'lblConnectionServer
        '
        Me.lblConnectionServer.BackColor = System.Drawing.Color.Transparent
        Me.lblConnectionServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblConnectionServer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblConnectionServer.Location = New System.Drawing.Point(10, 146)
        Me.lblConnectionServer.Name = "lblConnectionServer"
        Me.lblConnectionServer.Size = New System.Drawing.Size(176, 16)
        Me.lblConnectionServer.TabIndex = 12
        Me.lblConnectionServer.Text = "Connection Server :"
        '
        'lblConnectionServerDisplay
        '
        Me.lblConnectionServerDisplay.BackColor = System.Drawing.Color.Transparent
        Me.lblConnectionServerDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblConnectionServerDisplay.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblConnectionServerDisplay.Location = New System.Drawing.Point(194, 146)
        Me.lblConnectionServerDisplay.Name = "lblConnectionServerDisplay"
        Me.lblConnectionServerDisplay.Size = New System.Drawing.Size(195, 12)
        Me.lblConnectionServerDisplay.TabIndex = 13
        '
        'pctSplash
        '
        Me.pctSplash.Location = New System.Drawing.Point(0, 0)
        Me.pctSplash.Name = "pctSplash"
        Me.pctSplash.Size = New System.Drawing.Size(120, 256)
        Me.pctSplash.TabIndex = 14
        Me.pctSplash.TabStop = False
        '
        'lblHost
        '
        Me.lblHost.BackColor = System.Drawing.Color.Transparent
        Me.lblHost.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblHost.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblHost.Location = New System.Drawing.Point(177, 1)
        Me.lblHost.Name = "lblHost"
        Me.lblHost.Size = New System.Drawing.Size(308, 20)
        Me.lblHost.TabIndex = 15
        '
        'lblClientOnline
        '
        Me.lblClientOnline.BackColor = System.Drawing.Color.Transparent
        Me.lblClientOnline.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblClientOnline.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblClientOnline.Location = New System.Drawing.Point(10, 21)
        Me.lblClientOnline.Name = "lblClientOnline"
        Me.lblClientOnline.Size = New System.Drawing.Size(471, 63)
        Me.lblClientOnline.TabIndex = 16
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblStatus.Location = New System.Drawing.Point(200, 274)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(280, 16)
        Me.lblStatus.TabIndex = 17
        '
        'tmrTimerCall
        '
        Me.tmrTimerCall.Interval = 50000
        '
        'frmSplash
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(488, 329)
        Me.Controls.Add(Me.lblHost)
        Me.Controls.Add(Me.pctSplash)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.lblClientOnline)
        Me.Controls.Add(Me.lblConnectionServerDisplay)
        Me.Controls.Add(Me.lblConnectionServer)
        Me.Controls.Add(Me.lblLoginIdDisplay)
        Me.Controls.Add(Me.lblLoginId)
        Me.Controls.Add(Me.lblVersionDisplay)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblParentDisplay)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.lblUserDisplay)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.lblParent)
        Me.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "frmSplash"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub

End Class
