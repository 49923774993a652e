<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplash
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSplash))
		Me.pAppOwner_3 = New System.Windows.Forms.PictureBox
		Me.pAppOwner_1 = New System.Windows.Forms.PictureBox
		Me._lblCopyright_1 = New System.Windows.Forms.Label
		Me.Box = New System.Windows.Forms.Panel
		Me._lblCopyright_0 = New System.Windows.Forms.Label
		Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
		Me.lblUserDisplay = New System.Windows.Forms.Label
		Me.pAppOwner_5 = New System.Windows.Forms.PictureBox
		Me.pAppOwner_10 = New System.Windows.Forms.PictureBox
		Me.pAppOwner_8 = New System.Windows.Forms.PictureBox
		Me.pAppOwner_11 = New System.Windows.Forms.PictureBox
		Me.pAppOwner_9 = New System.Windows.Forms.PictureBox
		Me.pAppOwner_12 = New System.Windows.Forms.PictureBox
		Me.pAppOwner_13 = New System.Windows.Forms.PictureBox
		Me.pAppOwner_18 = New System.Windows.Forms.PictureBox
		Me.lblParent = New System.Windows.Forms.Label
		Me.lblUser = New System.Windows.Forms.Label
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
		CType(Me.pAppOwner_3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.pAppOwner_1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Box.SuspendLayout()
		CType(Me.pAppOwner_5, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.pAppOwner_10, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.pAppOwner_8, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.pAppOwner_11, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.pAppOwner_9, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.pAppOwner_12, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.pAppOwner_13, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.pAppOwner_18, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'pAppOwner_3
		'
		Me.pAppOwner_3.BackColor = System.Drawing.SystemColors.Window
		Me.pAppOwner_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.pAppOwner_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pAppOwner_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pAppOwner_3.Image = CType(resources.GetObject("pAppOwner_3.Image"), System.Drawing.Image)
		Me.pAppOwner_3.Location = New System.Drawing.Point(1, 0)
		Me.pAppOwner_3.Name = "pAppOwner_3"
		Me.pAppOwner_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pAppOwner_3.Size = New System.Drawing.Size(314, 77)
		Me.pAppOwner_3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.pAppOwner_3.TabIndex = 2
		Me.pAppOwner_3.TabStop = False
		Me.pAppOwner_3.Visible = False
		'
		'pAppOwner_1
		'
		Me.pAppOwner_1.BackColor = System.Drawing.SystemColors.Window
		Me.pAppOwner_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.pAppOwner_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pAppOwner_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pAppOwner_1.Image = CType(resources.GetObject("pAppOwner_1.Image"), System.Drawing.Image)
		Me.pAppOwner_1.Location = New System.Drawing.Point(0, 0)
		Me.pAppOwner_1.Name = "pAppOwner_1"
		Me.pAppOwner_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pAppOwner_1.Size = New System.Drawing.Size(315, 77)
		Me.pAppOwner_1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.pAppOwner_1.TabIndex = 3
		Me.pAppOwner_1.TabStop = False
		Me.pAppOwner_1.Visible = False
		'
		'_lblCopyright_1
		'
		Me._lblCopyright_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCopyright_1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCopyright_1.ForeColor = System.Drawing.Color.Gainsboro
		Me._lblCopyright_1.Location = New System.Drawing.Point(2, 92)
		Me._lblCopyright_1.Name = "_lblCopyright_1"
		Me._lblCopyright_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCopyright_1.Size = New System.Drawing.Size(309, 121)
		Me._lblCopyright_1.TabIndex = 4
		Me._lblCopyright_1.Text = "Copyright 2002 RallaVo, L.L.C. (c)"
		Me._lblCopyright_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Box
		'
		Me.Box.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
		Me.Box.Controls.Add(Me._lblCopyright_0)
		Me.Box.Controls.Add(Me.ProgressBar1)
		Me.Box.Controls.Add(Me.lblUserDisplay)
		Me.Box.Cursor = System.Windows.Forms.Cursors.Default
		Me.Box.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Box.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Box.Location = New System.Drawing.Point(0, 216)
		Me.Box.Name = "Box"
		Me.Box.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Box.Size = New System.Drawing.Size(315, 47)
		Me.Box.TabIndex = 5
		Me.Box.TabStop = True
		'
		'_lblCopyright_0
		'
		Me._lblCopyright_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCopyright_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCopyright_0.ForeColor = System.Drawing.Color.White
		Me._lblCopyright_0.Location = New System.Drawing.Point(2, 1)
		Me._lblCopyright_0.Name = "_lblCopyright_0"
		Me._lblCopyright_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCopyright_0.Size = New System.Drawing.Size(313, 15)
		Me._lblCopyright_0.TabIndex = 5
		Me._lblCopyright_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'ProgressBar1
		'
		Me.ProgressBar1.Location = New System.Drawing.Point(0, 32)
		Me.ProgressBar1.Name = "ProgressBar1"
		Me.ProgressBar1.Size = New System.Drawing.Size(317, 15)
		Me.ProgressBar1.TabIndex = 7
		'
		'lblUserDisplay
		'
		Me.lblUserDisplay.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUserDisplay.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblUserDisplay.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.lblUserDisplay.Location = New System.Drawing.Point(2, 16)
		Me.lblUserDisplay.Name = "lblUserDisplay"
		Me.lblUserDisplay.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUserDisplay.Size = New System.Drawing.Size(317, 17)
		Me.lblUserDisplay.TabIndex = 6
		Me.lblUserDisplay.Text = "User Display"
		'
		'pAppOwner_5
		'
		Me.pAppOwner_5.BackColor = System.Drawing.SystemColors.Window
		Me.pAppOwner_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.pAppOwner_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pAppOwner_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pAppOwner_5.Image = CType(resources.GetObject("pAppOwner_5.Image"), System.Drawing.Image)
		Me.pAppOwner_5.Location = New System.Drawing.Point(0, 0)
		Me.pAppOwner_5.Name = "pAppOwner_5"
		Me.pAppOwner_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pAppOwner_5.Size = New System.Drawing.Size(315, 77)
		Me.pAppOwner_5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.pAppOwner_5.TabIndex = 6
		Me.pAppOwner_5.TabStop = False
		Me.pAppOwner_5.Visible = False
		'
		'pAppOwner_10
		'
		Me.pAppOwner_10.BackColor = System.Drawing.SystemColors.Window
		Me.pAppOwner_10.Cursor = System.Windows.Forms.Cursors.Default
		Me.pAppOwner_10.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pAppOwner_10.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pAppOwner_10.Image = CType(resources.GetObject("pAppOwner_10.Image"), System.Drawing.Image)
		Me.pAppOwner_10.Location = New System.Drawing.Point(0, 0)
		Me.pAppOwner_10.Name = "pAppOwner_10"
		Me.pAppOwner_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pAppOwner_10.Size = New System.Drawing.Size(315, 77)
		Me.pAppOwner_10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.pAppOwner_10.TabIndex = 7
		Me.pAppOwner_10.TabStop = False
		Me.pAppOwner_10.Visible = False
		'
		'pAppOwner_8
		'
		Me.pAppOwner_8.BackColor = System.Drawing.SystemColors.Window
		Me.pAppOwner_8.Cursor = System.Windows.Forms.Cursors.Default
		Me.pAppOwner_8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pAppOwner_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pAppOwner_8.Image = CType(resources.GetObject("pAppOwner_8.Image"), System.Drawing.Image)
		Me.pAppOwner_8.Location = New System.Drawing.Point(0, 0)
		Me.pAppOwner_8.Name = "pAppOwner_8"
		Me.pAppOwner_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pAppOwner_8.Size = New System.Drawing.Size(315, 77)
		Me.pAppOwner_8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.pAppOwner_8.TabIndex = 8
		Me.pAppOwner_8.TabStop = False
		Me.pAppOwner_8.Visible = False
		'
		'pAppOwner_11
		'
		Me.pAppOwner_11.BackColor = System.Drawing.SystemColors.Window
		Me.pAppOwner_11.Cursor = System.Windows.Forms.Cursors.Default
		Me.pAppOwner_11.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pAppOwner_11.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pAppOwner_11.Image = CType(resources.GetObject("pAppOwner_11.Image"), System.Drawing.Image)
		Me.pAppOwner_11.Location = New System.Drawing.Point(0, 0)
		Me.pAppOwner_11.Name = "pAppOwner_11"
		Me.pAppOwner_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pAppOwner_11.Size = New System.Drawing.Size(315, 77)
		Me.pAppOwner_11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.pAppOwner_11.TabIndex = 9
		Me.pAppOwner_11.TabStop = False
		Me.pAppOwner_11.Visible = False
		'
		'pAppOwner_9
		'
		Me.pAppOwner_9.BackColor = System.Drawing.SystemColors.Window
		Me.pAppOwner_9.Cursor = System.Windows.Forms.Cursors.Default
		Me.pAppOwner_9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pAppOwner_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pAppOwner_9.Image = CType(resources.GetObject("pAppOwner_9.Image"), System.Drawing.Image)
		Me.pAppOwner_9.Location = New System.Drawing.Point(0, 0)
		Me.pAppOwner_9.Name = "pAppOwner_9"
		Me.pAppOwner_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pAppOwner_9.Size = New System.Drawing.Size(314, 77)
		Me.pAppOwner_9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.pAppOwner_9.TabIndex = 10
		Me.pAppOwner_9.TabStop = False
		Me.pAppOwner_9.Visible = False
		'
		'pAppOwner_12
		'
		Me.pAppOwner_12.BackColor = System.Drawing.SystemColors.Window
		Me.pAppOwner_12.Cursor = System.Windows.Forms.Cursors.Default
		Me.pAppOwner_12.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pAppOwner_12.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pAppOwner_12.Image = CType(resources.GetObject("pAppOwner_12.Image"), System.Drawing.Image)
		Me.pAppOwner_12.Location = New System.Drawing.Point(0, 0)
		Me.pAppOwner_12.Name = "pAppOwner_12"
		Me.pAppOwner_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pAppOwner_12.Size = New System.Drawing.Size(314, 77)
		Me.pAppOwner_12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.pAppOwner_12.TabIndex = 11
		Me.pAppOwner_12.TabStop = False
		Me.pAppOwner_12.Visible = False
		'
		'pAppOwner_13
		'
		Me.pAppOwner_13.BackColor = System.Drawing.SystemColors.Window
		Me.pAppOwner_13.Cursor = System.Windows.Forms.Cursors.Default
		Me.pAppOwner_13.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pAppOwner_13.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pAppOwner_13.Image = CType(resources.GetObject("pAppOwner_13.Image"), System.Drawing.Image)
		Me.pAppOwner_13.Location = New System.Drawing.Point(0, 0)
		Me.pAppOwner_13.Name = "pAppOwner_13"
		Me.pAppOwner_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pAppOwner_13.Size = New System.Drawing.Size(315, 77)
		Me.pAppOwner_13.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.pAppOwner_13.TabIndex = 8
		Me.pAppOwner_13.TabStop = False
		Me.pAppOwner_13.Visible = False
		'
		'pAppOwner_18
		'
		Me.pAppOwner_18.BackColor = System.Drawing.SystemColors.Window
		Me.pAppOwner_18.Cursor = System.Windows.Forms.Cursors.Default
		Me.pAppOwner_18.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pAppOwner_18.ForeColor = System.Drawing.SystemColors.WindowText
		Me.pAppOwner_18.Image = CType(resources.GetObject("pAppOwner_18.Image"), System.Drawing.Image)
		Me.pAppOwner_18.Location = New System.Drawing.Point(0, 0)
		Me.pAppOwner_18.Name = "pAppOwner_18"
		Me.pAppOwner_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pAppOwner_18.Size = New System.Drawing.Size(315, 77)
		Me.pAppOwner_18.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.pAppOwner_18.TabIndex = 12
		Me.pAppOwner_18.TabStop = False
		Me.pAppOwner_18.Visible = False
		'
		'lblParent
		'
		Me.lblParent.BackColor = System.Drawing.Color.Transparent
		Me.lblParent.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
		Me.lblParent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.lblParent.Location = New System.Drawing.Point(325, 86)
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
		Me.lblUser.Location = New System.Drawing.Point(325, 293)
		Me.lblUser.Name = "lblUser"
		Me.lblUser.Size = New System.Drawing.Size(464, 16)
		Me.lblUser.TabIndex = 5
		Me.lblUser.Text = "Until you see the toolbar at the top of your screen - please be patient."
		'
		'lblParentDisplay
		'
		Me.lblParentDisplay.BackColor = System.Drawing.Color.Transparent
		Me.lblParentDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
		Me.lblParentDisplay.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.lblParentDisplay.Location = New System.Drawing.Point(509, 86)
		Me.lblParentDisplay.Name = "lblParentDisplay"
		Me.lblParentDisplay.Size = New System.Drawing.Size(195, 16)
		Me.lblParentDisplay.TabIndex = 4
		'
		'lblVersion
		'
		Me.lblVersion.BackColor = System.Drawing.Color.Transparent
		Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
		Me.lblVersion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.lblVersion.Location = New System.Drawing.Point(325, 106)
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
		Me.lblVersionDisplay.Location = New System.Drawing.Point(509, 106)
		Me.lblVersionDisplay.Name = "lblVersionDisplay"
		Me.lblVersionDisplay.Size = New System.Drawing.Size(195, 16)
		Me.lblVersionDisplay.TabIndex = 9
		'
		'lblLoginId
		'
		Me.lblLoginId.BackColor = System.Drawing.Color.Transparent
		Me.lblLoginId.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
		Me.lblLoginId.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.lblLoginId.Location = New System.Drawing.Point(325, 126)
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
		Me.lblLoginIdDisplay.Location = New System.Drawing.Point(509, 126)
		Me.lblLoginIdDisplay.Name = "lblLoginIdDisplay"
		Me.lblLoginIdDisplay.Size = New System.Drawing.Size(195, 16)
		Me.lblLoginIdDisplay.TabIndex = 11
		'
		'lblConnectionServer
		'
		Me.lblConnectionServer.BackColor = System.Drawing.Color.Transparent
		Me.lblConnectionServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
		Me.lblConnectionServer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.lblConnectionServer.Location = New System.Drawing.Point(325, 146)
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
		Me.lblConnectionServerDisplay.Location = New System.Drawing.Point(509, 146)
		Me.lblConnectionServerDisplay.Name = "lblConnectionServerDisplay"
		Me.lblConnectionServerDisplay.Size = New System.Drawing.Size(195, 12)
		Me.lblConnectionServerDisplay.TabIndex = 13
		'
		'pctSplash
		'
		Me.pctSplash.Location = New System.Drawing.Point(315, 0)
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
		Me.lblHost.Location = New System.Drawing.Point(492, 1)
		Me.lblHost.Name = "lblHost"
		Me.lblHost.Size = New System.Drawing.Size(308, 20)
		Me.lblHost.TabIndex = 15
		'
		'lblClientOnline
		'
		Me.lblClientOnline.BackColor = System.Drawing.Color.Transparent
		Me.lblClientOnline.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
		Me.lblClientOnline.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.lblClientOnline.Location = New System.Drawing.Point(325, 21)
		Me.lblClientOnline.Name = "lblClientOnline"
		Me.lblClientOnline.Size = New System.Drawing.Size(471, 63)
		Me.lblClientOnline.TabIndex = 16
		'
		'lblStatus
		'
		Me.lblStatus.BackColor = System.Drawing.Color.Transparent
		Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
		Me.lblStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.lblStatus.Location = New System.Drawing.Point(515, 274)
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
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(115, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(124, Byte), Integer))
		Me.ClientSize = New System.Drawing.Size(803, 329)
		Me.ControlBox = False
		Me.Controls.Add(Me.Box)
		Me.Controls.Add(Me._lblCopyright_1)
		Me.Controls.Add(Me.pAppOwner_5)
		Me.Controls.Add(Me.pAppOwner_3)
		Me.Controls.Add(Me.pAppOwner_12)
		Me.Controls.Add(Me.pAppOwner_1)
		Me.Controls.Add(Me.pAppOwner_8)
		Me.Controls.Add(Me.pAppOwner_10)
		Me.Controls.Add(Me.pAppOwner_9)
		Me.Controls.Add(Me.pAppOwner_11)
		Me.Controls.Add(Me.pAppOwner_18)
		Me.Controls.Add(Me.pAppOwner_13)
		Me.Controls.Add(Me.lblHost)
		Me.Controls.Add(Me.lblStatus)
		Me.Controls.Add(Me.lblClientOnline)
		Me.Controls.Add(Me.lblConnectionServerDisplay)
		Me.Controls.Add(Me.lblConnectionServer)
		Me.Controls.Add(Me.lblLoginIdDisplay)
		Me.Controls.Add(Me.lblLoginId)
		Me.Controls.Add(Me.lblVersionDisplay)
		Me.Controls.Add(Me.lblVersion)
		Me.Controls.Add(Me.lblParentDisplay)
		Me.Controls.Add(Me.lblUser)
		Me.Controls.Add(Me.lblParent)
		Me.Controls.Add(Me.pctSplash)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmSplash"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		CType(Me.pAppOwner_3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.pAppOwner_1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Box.ResumeLayout(False)
		CType(Me.pAppOwner_5, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.pAppOwner_10, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.pAppOwner_8, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.pAppOwner_11, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.pAppOwner_9, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.pAppOwner_12, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.pAppOwner_13, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.pAppOwner_18, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Public WithEvents pAppOwner_3 As System.Windows.Forms.PictureBox
	Public WithEvents pAppOwner_1 As System.Windows.Forms.PictureBox
	Public WithEvents _lblCopyright_1 As System.Windows.Forms.Label
	Public WithEvents Box As System.Windows.Forms.Panel
	Public WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
	Public WithEvents lblUserDisplay As System.Windows.Forms.Label
	Public WithEvents _lblCopyright_0 As System.Windows.Forms.Label
	Public WithEvents pAppOwner_5 As System.Windows.Forms.PictureBox
	Public WithEvents pAppOwner_10 As System.Windows.Forms.PictureBox
	Public WithEvents pAppOwner_8 As System.Windows.Forms.PictureBox
	Public WithEvents pAppOwner_11 As System.Windows.Forms.PictureBox
	Public WithEvents pAppOwner_9 As System.Windows.Forms.PictureBox
	Public WithEvents pAppOwner_12 As System.Windows.Forms.PictureBox
	Public WithEvents pAppOwner_13 As System.Windows.Forms.PictureBox
	Public WithEvents pAppOwner_18 As System.Windows.Forms.PictureBox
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
#End Region
End Class
