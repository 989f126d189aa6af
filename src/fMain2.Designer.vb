<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fMain2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fMain2))
        Me.panHeader = New System.Windows.Forms.Panel()
        Me.iconSettings = New System.Windows.Forms.PictureBox()
        Me.lnkLogout = New System.Windows.Forms.LinkLabel()
        Me.lblClientCode = New System.Windows.Forms.Label()
        Me.lblClient = New System.Windows.Forms.Label()
        Me.lblSTVersion = New System.Windows.Forms.Label()
        Me.lblWorking = New System.Windows.Forms.Label()
        Me.pnlAPI = New System.Windows.Forms.Panel()
        Me.lnkLocalImages = New System.Windows.Forms.LinkLabel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblDownloadImages = New System.Windows.Forms.LinkLabel()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblImagePlusCheck = New System.Windows.Forms.Label()
        Me.tmrDownloadImages = New System.Windows.Forms.Timer(Me.components)
        Me.menuSysTray = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OpenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SysTray = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.tmrEvents = New System.Windows.Forms.Timer(Me.components)
        Me.pnlUpdates = New System.Windows.Forms.Panel()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblUpdateCheck = New System.Windows.Forms.Label()
        Me.panLogin = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.butLogin = New System.Windows.Forms.Button()
        Me.txtClientCode = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtLog = New System.Windows.Forms.RichTextBox()
        Me.panHeader.SuspendLayout()
        CType(Me.iconSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAPI.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.menuSysTray.SuspendLayout()
        Me.pnlUpdates.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panLogin.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'panHeader
        '
        Me.panHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.panHeader.Controls.Add(Me.iconSettings)
        Me.panHeader.Controls.Add(Me.lnkLogout)
        Me.panHeader.Controls.Add(Me.lblClientCode)
        Me.panHeader.Controls.Add(Me.lblClient)
        Me.panHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.panHeader.ForeColor = System.Drawing.Color.Black
        Me.panHeader.Location = New System.Drawing.Point(0, 0)
        Me.panHeader.Name = "panHeader"
        Me.panHeader.Size = New System.Drawing.Size(604, 48)
        Me.panHeader.TabIndex = 53
        '
        'iconSettings
        '
        Me.iconSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.iconSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.iconSettings.Cursor = System.Windows.Forms.Cursors.Hand
        Me.iconSettings.Image = Global.ServerTool.My.Resources.Resources.icon_settings
        Me.iconSettings.Location = New System.Drawing.Point(554, 6)
        Me.iconSettings.Name = "iconSettings"
        Me.iconSettings.Padding = New System.Windows.Forms.Padding(8, 7, 7, 7)
        Me.iconSettings.Size = New System.Drawing.Size(39, 36)
        Me.iconSettings.TabIndex = 81
        Me.iconSettings.TabStop = False
        '
        'lnkLogout
        '
        Me.lnkLogout.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkLogout.AutoSize = True
        Me.lnkLogout.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkLogout.ForeColor = System.Drawing.Color.White
        Me.lnkLogout.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkLogout.LinkColor = System.Drawing.Color.White
        Me.lnkLogout.Location = New System.Drawing.Point(496, 16)
        Me.lnkLogout.Name = "lnkLogout"
        Me.lnkLogout.Size = New System.Drawing.Size(52, 16)
        Me.lnkLogout.TabIndex = 24
        Me.lnkLogout.TabStop = True
        Me.lnkLogout.Text = "Logout"
        '
        'lblClientCode
        '
        Me.lblClientCode.AutoSize = True
        Me.lblClientCode.BackColor = System.Drawing.Color.Transparent
        Me.lblClientCode.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClientCode.ForeColor = System.Drawing.Color.White
        Me.lblClientCode.Location = New System.Drawing.Point(7, 27)
        Me.lblClientCode.Name = "lblClientCode"
        Me.lblClientCode.Size = New System.Drawing.Size(31, 15)
        Me.lblClientCode.TabIndex = 23
        Me.lblClientCode.Text = "Code"
        '
        'lblClient
        '
        Me.lblClient.AutoSize = True
        Me.lblClient.BackColor = System.Drawing.Color.Transparent
        Me.lblClient.Font = New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Bold)
        Me.lblClient.ForeColor = System.Drawing.Color.White
        Me.lblClient.Location = New System.Drawing.Point(4, 6)
        Me.lblClient.Margin = New System.Windows.Forms.Padding(0)
        Me.lblClient.Name = "lblClient"
        Me.lblClient.Size = New System.Drawing.Size(61, 21)
        Me.lblClient.TabIndex = 22
        Me.lblClient.Text = "Client"
        '
        'lblSTVersion
        '
        Me.lblSTVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSTVersion.AutoSize = True
        Me.lblSTVersion.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSTVersion.ForeColor = System.Drawing.Color.DarkGray
        Me.lblSTVersion.Location = New System.Drawing.Point(9, 398)
        Me.lblSTVersion.Name = "lblSTVersion"
        Me.lblSTVersion.Size = New System.Drawing.Size(48, 15)
        Me.lblSTVersion.TabIndex = 37
        Me.lblSTVersion.Text = "Version"
        '
        'lblWorking
        '
        Me.lblWorking.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblWorking.BackColor = System.Drawing.Color.Transparent
        Me.lblWorking.Image = Global.ServerTool.My.Resources.Resources.loading
        Me.lblWorking.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblWorking.Location = New System.Drawing.Point(402, 389)
        Me.lblWorking.Name = "lblWorking"
        Me.lblWorking.Size = New System.Drawing.Size(89, 31)
        Me.lblWorking.TabIndex = 14
        Me.lblWorking.Text = "        Working"
        Me.lblWorking.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblWorking.Visible = False
        '
        'pnlAPI
        '
        Me.pnlAPI.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlAPI.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlAPI.Controls.Add(Me.lnkLocalImages)
        Me.pnlAPI.Controls.Add(Me.Label15)
        Me.pnlAPI.Controls.Add(Me.lblDownloadImages)
        Me.pnlAPI.Controls.Add(Me.PictureBox7)
        Me.pnlAPI.Controls.Add(Me.Label1)
        Me.pnlAPI.Controls.Add(Me.Label4)
        Me.pnlAPI.Controls.Add(Me.lblImagePlusCheck)
        Me.pnlAPI.Location = New System.Drawing.Point(263, 65)
        Me.pnlAPI.Name = "pnlAPI"
        Me.pnlAPI.Size = New System.Drawing.Size(329, 122)
        Me.pnlAPI.TabIndex = 77
        Me.pnlAPI.Tag = "PanelBox"
        '
        'lnkLocalImages
        '
        Me.lnkLocalImages.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.lnkLocalImages.AutoSize = True
        Me.lnkLocalImages.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkLocalImages.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lnkLocalImages.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkLocalImages.LinkColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.lnkLocalImages.Location = New System.Drawing.Point(185, 80)
        Me.lnkLocalImages.Margin = New System.Windows.Forms.Padding(0)
        Me.lnkLocalImages.Name = "lnkLocalImages"
        Me.lnkLocalImages.Size = New System.Drawing.Size(14, 15)
        Me.lnkLocalImages.TabIndex = 60
        Me.lnkLocalImages.TabStop = True
        Me.lnkLocalImages.Text = "0"
        Me.lnkLocalImages.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(96, 80)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(86, 15)
        Me.Label15.TabIndex = 59
        Me.Label15.Text = "Temp Images:"
        '
        'lblDownloadImages
        '
        Me.lblDownloadImages.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.lblDownloadImages.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDownloadImages.AutoSize = True
        Me.lblDownloadImages.BackColor = System.Drawing.Color.Transparent
        Me.lblDownloadImages.Font = New System.Drawing.Font("Arial", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDownloadImages.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.lblDownloadImages.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lblDownloadImages.LinkColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.lblDownloadImages.Location = New System.Drawing.Point(219, 0)
        Me.lblDownloadImages.Name = "lblDownloadImages"
        Me.lblDownloadImages.Padding = New System.Windows.Forms.Padding(5, 10, 5, 5)
        Me.lblDownloadImages.Size = New System.Drawing.Size(110, 29)
        Me.lblDownloadImages.TabIndex = 38
        Me.lblDownloadImages.TabStop = True
        Me.lblDownloadImages.Text = "Download / Move"
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = Global.ServerTool.My.Resources.Resources.icon_imageplus
        Me.PictureBox7.Location = New System.Drawing.Point(25, 16)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(46, 43)
        Me.PictureBox7.TabIndex = 33
        Me.PictureBox7.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(95, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 22)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "Image Plus"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(96, 43)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 15)
        Me.Label4.TabIndex = 34
        Me.Label4.Text = "Last Check:"
        '
        'lblImagePlusCheck
        '
        Me.lblImagePlusCheck.AutoSize = True
        Me.lblImagePlusCheck.BackColor = System.Drawing.Color.Transparent
        Me.lblImagePlusCheck.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImagePlusCheck.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lblImagePlusCheck.Location = New System.Drawing.Point(96, 58)
        Me.lblImagePlusCheck.Name = "lblImagePlusCheck"
        Me.lblImagePlusCheck.Size = New System.Drawing.Size(128, 15)
        Me.lblImagePlusCheck.TabIndex = 15
        Me.lblImagePlusCheck.Text = "Mon 00 Jan, 00:00 pm"
        '
        'tmrDownloadImages
        '
        Me.tmrDownloadImages.Interval = 60000
        '
        'menuSysTray
        '
        Me.menuSysTray.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenMenuItem, Me.ToolStripMenuItem1, Me.ExitToolStripMenuItem})
        Me.menuSysTray.Name = "menuSysTray"
        Me.menuSysTray.Size = New System.Drawing.Size(104, 54)
        '
        'OpenMenuItem
        '
        Me.OpenMenuItem.Name = "OpenMenuItem"
        Me.OpenMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.OpenMenuItem.Text = "Open"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(100, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'SysTray
        '
        Me.SysTray.Text = "VELLABEX Server Client"
        '
        'tmrEvents
        '
        Me.tmrEvents.Interval = 30000
        '
        'pnlUpdates
        '
        Me.pnlUpdates.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlUpdates.Controls.Add(Me.PictureBox6)
        Me.pnlUpdates.Controls.Add(Me.Label3)
        Me.pnlUpdates.Controls.Add(Me.Label5)
        Me.pnlUpdates.Controls.Add(Me.lblUpdateCheck)
        Me.pnlUpdates.Location = New System.Drawing.Point(12, 65)
        Me.pnlUpdates.Name = "pnlUpdates"
        Me.pnlUpdates.Size = New System.Drawing.Size(245, 122)
        Me.pnlUpdates.TabIndex = 78
        Me.pnlUpdates.Tag = "PanelBox"
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = Global.ServerTool.My.Resources.Resources.icon_update
        Me.PictureBox6.Location = New System.Drawing.Point(25, 16)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(46, 43)
        Me.PictureBox6.TabIndex = 33
        Me.PictureBox6.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(95, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(86, 22)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "Updates"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(96, 43)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 15)
        Me.Label5.TabIndex = 34
        Me.Label5.Text = "Last Check:"
        '
        'lblUpdateCheck
        '
        Me.lblUpdateCheck.AutoSize = True
        Me.lblUpdateCheck.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdateCheck.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdateCheck.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lblUpdateCheck.Location = New System.Drawing.Point(96, 58)
        Me.lblUpdateCheck.Name = "lblUpdateCheck"
        Me.lblUpdateCheck.Size = New System.Drawing.Size(128, 15)
        Me.lblUpdateCheck.TabIndex = 15
        Me.lblUpdateCheck.Text = "Mon 00 Jan, 00:00 pm"
        '
        'panLogin
        '
        Me.panLogin.BackColor = System.Drawing.Color.White
        Me.panLogin.Controls.Add(Me.Panel1)
        Me.panLogin.ForeColor = System.Drawing.Color.Black
        Me.panLogin.Location = New System.Drawing.Point(351, 190)
        Me.panLogin.Name = "panLogin"
        Me.panLogin.Size = New System.Drawing.Size(262, 197)
        Me.panLogin.TabIndex = 80
        Me.panLogin.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.Controls.Add(Me.butLogin)
        Me.Panel1.Controls.Add(Me.txtClientCode)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.txtPassword)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Location = New System.Drawing.Point(1, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(261, 176)
        Me.Panel1.TabIndex = 0
        '
        'butLogin
        '
        Me.butLogin.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butLogin.BackColor = System.Drawing.Color.White
        Me.butLogin.Location = New System.Drawing.Point(180, 114)
        Me.butLogin.Name = "butLogin"
        Me.butLogin.Size = New System.Drawing.Size(80, 38)
        Me.butLogin.TabIndex = 2
        Me.butLogin.Text = "Login"
        Me.butLogin.UseVisualStyleBackColor = False
        '
        'txtClientCode
        '
        Me.txtClientCode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtClientCode.BackColor = System.Drawing.Color.White
        Me.txtClientCode.Font = New System.Drawing.Font("Arial", 14.25!)
        Me.txtClientCode.ForeColor = System.Drawing.Color.DimGray
        Me.txtClientCode.Location = New System.Drawing.Point(119, 27)
        Me.txtClientCode.Name = "txtClientCode"
        Me.txtClientCode.Size = New System.Drawing.Size(141, 29)
        Me.txtClientCode.TabIndex = 0
        Me.txtClientCode.Tag = ""
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 14.25!)
        Me.Label6.ForeColor = System.Drawing.Color.Gray
        Me.Label6.Location = New System.Drawing.Point(3, 71)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(94, 22)
        Me.Label6.TabIndex = 80
        Me.Label6.Text = "Password"
        '
        'txtPassword
        '
        Me.txtPassword.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPassword.BackColor = System.Drawing.Color.White
        Me.txtPassword.Font = New System.Drawing.Font("Arial", 14.25!)
        Me.txtPassword.ForeColor = System.Drawing.Color.DimGray
        Me.txtPassword.Location = New System.Drawing.Point(119, 68)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.txtPassword.Size = New System.Drawing.Size(141, 29)
        Me.txtPassword.TabIndex = 1
        Me.txtPassword.Tag = ""
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 14.25!)
        Me.Label7.ForeColor = System.Drawing.Color.Gray
        Me.Label7.Location = New System.Drawing.Point(3, 30)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(110, 22)
        Me.Label7.TabIndex = 81
        Me.Label7.Text = "Client Code"
        '
        'txtLog
        '
        Me.txtLog.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLog.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLog.Location = New System.Drawing.Point(0, 197)
        Me.txtLog.Name = "txtLog"
        Me.txtLog.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtLog.Size = New System.Drawing.Size(604, 198)
        Me.txtLog.TabIndex = 81
        Me.txtLog.Text = ""
        '
        'fMain2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(604, 418)
        Me.Controls.Add(Me.panLogin)
        Me.Controls.Add(Me.pnlUpdates)
        Me.Controls.Add(Me.pnlAPI)
        Me.Controls.Add(Me.panHeader)
        Me.Controls.Add(Me.lblSTVersion)
        Me.Controls.Add(Me.lblWorking)
        Me.Controls.Add(Me.txtLog)
        Me.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "fMain2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VELLABEX Server Tool for Image Plus"
        Me.panHeader.ResumeLayout(False)
        Me.panHeader.PerformLayout()
        CType(Me.iconSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAPI.ResumeLayout(False)
        Me.pnlAPI.PerformLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.menuSysTray.ResumeLayout(False)
        Me.pnlUpdates.ResumeLayout(False)
        Me.pnlUpdates.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panLogin.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents panHeader As System.Windows.Forms.Panel
    Friend WithEvents lblClientCode As System.Windows.Forms.Label
    Friend WithEvents lblClient As System.Windows.Forms.Label
    Friend WithEvents lblSTVersion As System.Windows.Forms.Label
    Friend WithEvents lblWorking As System.Windows.Forms.Label
    Friend WithEvents pnlAPI As System.Windows.Forms.Panel
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblImagePlusCheck As System.Windows.Forms.Label
    Friend WithEvents tmrDownloadImages As System.Windows.Forms.Timer
    Friend WithEvents menuSysTray As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents OpenMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SysTray As System.Windows.Forms.NotifyIcon
    Friend WithEvents tmrEvents As System.Windows.Forms.Timer
    Friend WithEvents pnlUpdates As System.Windows.Forms.Panel
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblUpdateCheck As System.Windows.Forms.Label
    Friend WithEvents lnkLogout As System.Windows.Forms.LinkLabel
    Friend WithEvents panLogin As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents butLogin As System.Windows.Forms.Button
    Friend WithEvents txtClientCode As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents iconSettings As System.Windows.Forms.PictureBox
    Friend WithEvents lblDownloadImages As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkLocalImages As System.Windows.Forms.LinkLabel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtLog As System.Windows.Forms.RichTextBox
End Class
