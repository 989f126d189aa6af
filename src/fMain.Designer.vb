<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fMain))
        Me.tmrUpdateInfo = New System.Windows.Forms.Timer(Me.components)
        Me.SysTray = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.menuSysTray = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OpenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LaunchBririFenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.panMenu = New System.Windows.Forms.Panel()
        Me.lstPPInstances = New System.Windows.Forms.ComboBox()
        Me.lblClientCode = New System.Windows.Forms.Label()
        Me.flowMenu = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblUpdateSubscription = New System.Windows.Forms.Label()
        Me.lblSendDatabase = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblService = New System.Windows.Forms.Label()
        Me.lblVersions = New System.Windows.Forms.Label()
        Me.lblWorking = New System.Windows.Forms.Label()
        Me.tmrEvents = New System.Windows.Forms.Timer(Me.components)
        Me.panHeader = New System.Windows.Forms.Panel()
        Me.iconHome = New System.Windows.Forms.PictureBox()
        Me.iconEventLog = New System.Windows.Forms.PictureBox()
        Me.iconSettings = New System.Windows.Forms.PictureBox()
        Me.lblSubscriptionStatus = New System.Windows.Forms.Label()
        Me.lblClient = New System.Windows.Forms.Label()
        Me.tmrRetryConnect = New System.Windows.Forms.Timer(Me.components)
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lnkLastBackup = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblAppVersion = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lnkCloudSync = New System.Windows.Forms.LinkLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblLastCloudSync = New System.Windows.Forms.Label()
        Me.panTracker = New System.Windows.Forms.Panel()
        Me.lblTrackerNA = New System.Windows.Forms.Label()
        Me.lnkPushToTracker = New System.Windows.Forms.LinkLabel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblLastTrackerPush = New System.Windows.Forms.Label()
        Me.picTrackerIcon = New System.Windows.Forms.PictureBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.panUpdates = New System.Windows.Forms.Panel()
        Me.lnkCheckUpdates = New System.Windows.Forms.LinkLabel()
        Me.picUpdateIcon = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblLastUpdateCheck = New System.Windows.Forms.Label()
        Me.panSMS = New System.Windows.Forms.Panel()
        Me.lblSMSNA = New System.Windows.Forms.Label()
        Me.lnkCheckSMS = New System.Windows.Forms.LinkLabel()
        Me.picSMSIcon = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblLastSmsCheck = New System.Windows.Forms.Label()
        Me.panImagePlus = New System.Windows.Forms.Panel()
        Me.lblLastImagePlusCheck = New System.Windows.Forms.Label()
        Me.lblImagePlusNA = New System.Windows.Forms.Label()
        Me.lnkLocalImages = New System.Windows.Forms.LinkLabel()
        Me.lnkDownloadImages = New System.Windows.Forms.LinkLabel()
        Me.picImagePlusIcon = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.panBackups = New System.Windows.Forms.Panel()
        Me.lnkNumBackups = New System.Windows.Forms.LinkLabel()
        Me.lnkRestoreDatabase = New System.Windows.Forms.LinkLabel()
        Me.lnkBackupDatabase = New System.Windows.Forms.LinkLabel()
        Me.picBackupIcon = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtLog = New System.Windows.Forms.RichTextBox()
        Me.panAppversion = New System.Windows.Forms.Panel()
        Me.picApplicationIcon = New System.Windows.Forms.PictureBox()
        Me.panDbversion = New System.Windows.Forms.Panel()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.lblDBVersion = New System.Windows.Forms.Label()
        Me.panActiveUsers = New System.Windows.Forms.Panel()
        Me.lnkResetUsers = New System.Windows.Forms.LinkLabel()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.lblActiveUsers = New System.Windows.Forms.Label()
        Me.MenuPush = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PushRelevantJobsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Push1MonthBackMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Push3MonthsBackMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Push6MonthsBackMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.panForm = New System.Windows.Forms.Panel()
        Me.menuSysTray.SuspendLayout()
        Me.panMenu.SuspendLayout()
        Me.flowMenu.SuspendLayout()
        Me.panHeader.SuspendLayout()
        CType(Me.iconHome, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iconEventLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iconSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panTracker.SuspendLayout()
        CType(Me.picTrackerIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panUpdates.SuspendLayout()
        CType(Me.picUpdateIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panSMS.SuspendLayout()
        CType(Me.picSMSIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panImagePlus.SuspendLayout()
        CType(Me.picImagePlusIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panBackups.SuspendLayout()
        CType(Me.picBackupIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.panAppversion.SuspendLayout()
        CType(Me.picApplicationIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panDbversion.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panActiveUsers.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuPush.SuspendLayout()
        Me.panForm.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrUpdateInfo
        '
        Me.tmrUpdateInfo.Interval = 5000
        '
        'SysTray
        '
        Me.SysTray.Text = "PPS Server Client"
        '
        'menuSysTray
        '
        Me.menuSysTray.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenMenuItem, Me.LaunchBririFenToolStripMenuItem, Me.ToolStripMenuItem1, Me.ExitToolStripMenuItem})
        Me.menuSysTray.Name = "menuSysTray"
        Me.menuSysTray.Size = New System.Drawing.Size(189, 76)
        '
        'OpenMenuItem
        '
        Me.OpenMenuItem.Name = "OpenMenuItem"
        Me.OpenMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.OpenMenuItem.Text = "Open"
        '
        'LaunchBririFenToolStripMenuItem
        '
        Me.LaunchBririFenToolStripMenuItem.Name = "LaunchBririFenToolStripMenuItem"
        Me.LaunchBririFenToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.LaunchBririFenToolStripMenuItem.Text = "Launch BririFen"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(185, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'panMenu
        '
        Me.panMenu.BackColor = System.Drawing.Color.White
        Me.panMenu.Controls.Add(Me.lstPPInstances)
        Me.panMenu.Controls.Add(Me.lblClientCode)
        Me.panMenu.Controls.Add(Me.flowMenu)
        Me.panMenu.Controls.Add(Me.lblVersions)
        Me.panMenu.Controls.Add(Me.lblWorking)
        Me.panMenu.Dock = System.Windows.Forms.DockStyle.Left
        Me.panMenu.Location = New System.Drawing.Point(0, 48)
        Me.panMenu.Name = "panMenu"
        Me.panMenu.Size = New System.Drawing.Size(155, 513)
        Me.panMenu.TabIndex = 50
        '
        'lstPPInstances
        '
        Me.lstPPInstances.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstPPInstances.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstPPInstances.FormattingEnabled = True
        Me.lstPPInstances.Location = New System.Drawing.Point(3, 37)
        Me.lstPPInstances.Name = "lstPPInstances"
        Me.lstPPInstances.Size = New System.Drawing.Size(152, 22)
        Me.lstPPInstances.TabIndex = 66
        '
        'lblClientCode
        '
        Me.lblClientCode.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClientCode.ForeColor = System.Drawing.Color.DarkGray
        Me.lblClientCode.Location = New System.Drawing.Point(0, 5)
        Me.lblClientCode.Name = "lblClientCode"
        Me.lblClientCode.Size = New System.Drawing.Size(155, 29)
        Me.lblClientCode.TabIndex = 65
        Me.lblClientCode.Text = "-"
        Me.lblClientCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'flowMenu
        '
        Me.flowMenu.BackColor = System.Drawing.Color.Transparent
        Me.flowMenu.Controls.Add(Me.lblUpdateSubscription)
        Me.flowMenu.Controls.Add(Me.lblSendDatabase)
        Me.flowMenu.Controls.Add(Me.Panel1)
        Me.flowMenu.Controls.Add(Me.lblService)
        Me.flowMenu.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flowMenu.Location = New System.Drawing.Point(0, 65)
        Me.flowMenu.Margin = New System.Windows.Forms.Padding(0)
        Me.flowMenu.Name = "flowMenu"
        Me.flowMenu.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.flowMenu.Size = New System.Drawing.Size(155, 224)
        Me.flowMenu.TabIndex = 64
        '
        'lblUpdateSubscription
        '
        Me.lblUpdateSubscription.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblUpdateSubscription.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblUpdateSubscription.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdateSubscription.ForeColor = System.Drawing.Color.DimGray
        Me.lblUpdateSubscription.Location = New System.Drawing.Point(0, 10)
        Me.lblUpdateSubscription.Margin = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.lblUpdateSubscription.Name = "lblUpdateSubscription"
        Me.lblUpdateSubscription.Padding = New System.Windows.Forms.Padding(6, 10, 6, 10)
        Me.lblUpdateSubscription.Size = New System.Drawing.Size(155, 42)
        Me.lblUpdateSubscription.TabIndex = 6
        Me.lblUpdateSubscription.Tag = "BUTTON"
        Me.lblUpdateSubscription.Text = "Update Subscription"
        Me.lblUpdateSubscription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSendDatabase
        '
        Me.lblSendDatabase.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSendDatabase.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSendDatabase.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSendDatabase.ForeColor = System.Drawing.Color.DimGray
        Me.lblSendDatabase.Location = New System.Drawing.Point(0, 54)
        Me.lblSendDatabase.Margin = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.lblSendDatabase.Name = "lblSendDatabase"
        Me.lblSendDatabase.Padding = New System.Windows.Forms.Padding(6, 10, 6, 10)
        Me.lblSendDatabase.Size = New System.Drawing.Size(155, 42)
        Me.lblSendDatabase.TabIndex = 5
        Me.lblSendDatabase.Tag = "BUTTON"
        Me.lblSendDatabase.Text = "Send Database to PPS"
        Me.lblSendDatabase.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(3, 101)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(152, 20)
        Me.Panel1.TabIndex = 8
        '
        'lblService
        '
        Me.lblService.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblService.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblService.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblService.ForeColor = System.Drawing.Color.DimGray
        Me.lblService.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblService.Location = New System.Drawing.Point(0, 124)
        Me.lblService.Margin = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.lblService.Name = "lblService"
        Me.lblService.Padding = New System.Windows.Forms.Padding(6, 10, 6, 10)
        Me.lblService.Size = New System.Drawing.Size(155, 42)
        Me.lblService.TabIndex = 7
        Me.lblService.Tag = "BUTTON"
        Me.lblService.Text = "Start Service"
        Me.lblService.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblService.Visible = False
        '
        'lblVersions
        '
        Me.lblVersions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblVersions.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersions.ForeColor = System.Drawing.Color.DarkGray
        Me.lblVersions.Location = New System.Drawing.Point(0, 469)
        Me.lblVersions.Name = "lblVersions"
        Me.lblVersions.Size = New System.Drawing.Size(155, 44)
        Me.lblVersions.TabIndex = 37
        Me.lblVersions.Text = "Version"
        Me.lblVersions.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblWorking
        '
        Me.lblWorking.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblWorking.BackColor = System.Drawing.Color.Transparent
        Me.lblWorking.Image = My.Resources.Resources.loading
        Me.lblWorking.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblWorking.Location = New System.Drawing.Point(28, 425)
        Me.lblWorking.Name = "lblWorking"
        Me.lblWorking.Size = New System.Drawing.Size(97, 31)
        Me.lblWorking.TabIndex = 14
        Me.lblWorking.Text = "        Working"
        Me.lblWorking.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblWorking.Visible = False
        '
        'tmrEvents
        '
        Me.tmrEvents.Interval = 3000
        '
        'panHeader
        '
        Me.panHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.panHeader.Controls.Add(Me.iconHome)
        Me.panHeader.Controls.Add(Me.iconEventLog)
        Me.panHeader.Controls.Add(Me.iconSettings)
        Me.panHeader.Controls.Add(Me.lblSubscriptionStatus)
        Me.panHeader.Controls.Add(Me.lblClient)
        Me.panHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.panHeader.ForeColor = System.Drawing.Color.Black
        Me.panHeader.Location = New System.Drawing.Point(0, 0)
        Me.panHeader.Name = "panHeader"
        Me.panHeader.Size = New System.Drawing.Size(834, 48)
        Me.panHeader.TabIndex = 51
        '
        'iconHome
        '
        Me.iconHome.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.iconHome.BackColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.iconHome.Image = My.Resources.Resources.home
        Me.iconHome.Location = New System.Drawing.Point(702, 6)
        Me.iconHome.Name = "iconHome"
        Me.iconHome.Padding = New System.Windows.Forms.Padding(8, 7, 7, 7)
        Me.iconHome.Size = New System.Drawing.Size(39, 36)
        Me.iconHome.TabIndex = 26
        Me.iconHome.TabStop = False
        Me.iconHome.Tag = ""
        '
        'iconEventLog
        '
        Me.iconEventLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.iconEventLog.BackColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.iconEventLog.Image = My.Resources.Resources.icon_log
        Me.iconEventLog.Location = New System.Drawing.Point(745, 6)
        Me.iconEventLog.Name = "iconEventLog"
        Me.iconEventLog.Padding = New System.Windows.Forms.Padding(8, 7, 7, 7)
        Me.iconEventLog.Size = New System.Drawing.Size(39, 36)
        Me.iconEventLog.TabIndex = 25
        Me.iconEventLog.TabStop = False
        Me.iconEventLog.Tag = ""
        '
        'iconSettings
        '
        Me.iconSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.iconSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(25, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.iconSettings.Image = My.Resources.Resources.icon_settings
        Me.iconSettings.Location = New System.Drawing.Point(790, 6)
        Me.iconSettings.Name = "iconSettings"
        Me.iconSettings.Padding = New System.Windows.Forms.Padding(8, 7, 7, 7)
        Me.iconSettings.Size = New System.Drawing.Size(39, 36)
        Me.iconSettings.TabIndex = 24
        Me.iconSettings.TabStop = False
        Me.iconSettings.Tag = ""
        '
        'lblSubscriptionStatus
        '
        Me.lblSubscriptionStatus.AutoSize = True
        Me.lblSubscriptionStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblSubscriptionStatus.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubscriptionStatus.ForeColor = System.Drawing.Color.White
        Me.lblSubscriptionStatus.Location = New System.Drawing.Point(7, 27)
        Me.lblSubscriptionStatus.Name = "lblSubscriptionStatus"
        Me.lblSubscriptionStatus.Size = New System.Drawing.Size(35, 15)
        Me.lblSubscriptionStatus.TabIndex = 23
        Me.lblSubscriptionStatus.Text = "Status"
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
        'tmrRetryConnect
        '
        Me.tmrRetryConnect.Interval = 15000
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(85, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(66, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(92, 22)
        Me.Label7.TabIndex = 32
        Me.Label7.Text = "Backups"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(10, 64)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(70, 14)
        Me.Label9.TabIndex = 34
        Me.Label9.Text = "Last Backup:"
        '
        'lnkLastBackup
        '
        Me.lnkLastBackup.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.lnkLastBackup.AutoSize = True
        Me.lnkLastBackup.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lnkLastBackup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lnkLastBackup.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkLastBackup.LinkColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.lnkLastBackup.Location = New System.Drawing.Point(83, 63)
        Me.lnkLastBackup.Margin = New System.Windows.Forms.Padding(0)
        Me.lnkLastBackup.Name = "lnkLastBackup"
        Me.lnkLastBackup.Size = New System.Drawing.Size(39, 14)
        Me.lnkLastBackup.TabIndex = 52
        Me.lnkLastBackup.TabStop = True
        Me.lnkLastBackup.Text = "Never"
        Me.lnkLastBackup.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(10, 81)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 14)
        Me.Label2.TabIndex = 54
        Me.Label2.Text = "Backups:"
        '
        'lblAppVersion
        '
        Me.lblAppVersion.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAppVersion.AutoSize = True
        Me.lblAppVersion.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAppVersion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.lblAppVersion.Location = New System.Drawing.Point(60, 24)
        Me.lblAppVersion.Name = "lblAppVersion"
        Me.lblAppVersion.Size = New System.Drawing.Size(70, 24)
        Me.lblAppVersion.TabIndex = 20
        Me.lblAppVersion.Text = "0.00.0"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel2.Controls.Add(Me.lnkCloudSync)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.lblLastCloudSync)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(457, 81)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(5)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(217, 118)
        Me.Panel2.TabIndex = 65
        Me.Panel2.Tag = "PanelBox"
        '
        'lnkCloudSync
        '
        Me.lnkCloudSync.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.lnkCloudSync.AutoSize = True
        Me.lnkCloudSync.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkCloudSync.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.lnkCloudSync.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkCloudSync.LinkColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.lnkCloudSync.Location = New System.Drawing.Point(67, 37)
        Me.lnkCloudSync.Margin = New System.Windows.Forms.Padding(0)
        Me.lnkCloudSync.Name = "lnkCloudSync"
        Me.lnkCloudSync.Padding = New System.Windows.Forms.Padding(1)
        Me.lnkCloudSync.Size = New System.Drawing.Size(35, 16)
        Me.lnkCloudSync.TabIndex = 58
        Me.lnkCloudSync.TabStop = True
        Me.lnkCloudSync.Text = "Sync"
        Me.lnkCloudSync.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox1.Image = My.Resources.Resources.icon_sync
        Me.PictureBox1.Location = New System.Drawing.Point(13, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(41, 41)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 33
        Me.PictureBox1.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(66, 11)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(117, 22)
        Me.Label11.TabIndex = 32
        Me.Label11.Text = "Cloud Sync"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(9, 65)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(64, 14)
        Me.Label14.TabIndex = 34
        Me.Label14.Text = "Last Check:"
        '
        'lblLastCloudSync
        '
        Me.lblLastCloudSync.AutoSize = True
        Me.lblLastCloudSync.BackColor = System.Drawing.Color.Transparent
        Me.lblLastCloudSync.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblLastCloudSync.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lblLastCloudSync.Location = New System.Drawing.Point(79, 65)
        Me.lblLastCloudSync.Name = "lblLastCloudSync"
        Me.lblLastCloudSync.Size = New System.Drawing.Size(36, 14)
        Me.lblLastCloudSync.TabIndex = 15
        Me.lblLastCloudSync.Text = "Never"
        '
        'panTracker
        '
        Me.panTracker.BackColor = System.Drawing.Color.WhiteSmoke
        Me.panTracker.Controls.Add(Me.lblTrackerNA)
        Me.panTracker.Controls.Add(Me.lnkPushToTracker)
        Me.panTracker.Controls.Add(Me.Label10)
        Me.panTracker.Controls.Add(Me.lblLastTrackerPush)
        Me.panTracker.Controls.Add(Me.picTrackerIcon)
        Me.panTracker.Controls.Add(Me.Label13)
        Me.panTracker.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panTracker.Location = New System.Drawing.Point(457, 209)
        Me.panTracker.Margin = New System.Windows.Forms.Padding(5)
        Me.panTracker.Name = "panTracker"
        Me.panTracker.Size = New System.Drawing.Size(217, 118)
        Me.panTracker.TabIndex = 63
        Me.panTracker.Tag = "PanelBox"
        '
        'lblTrackerNA
        '
        Me.lblTrackerNA.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrackerNA.ForeColor = System.Drawing.Color.DarkGray
        Me.lblTrackerNA.Location = New System.Drawing.Point(3, 4)
        Me.lblTrackerNA.Name = "lblTrackerNA"
        Me.lblTrackerNA.Size = New System.Drawing.Size(145, 16)
        Me.lblTrackerNA.TabIndex = 60
        Me.lblTrackerNA.Text = "Track Plus Not Enabled"
        Me.lblTrackerNA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTrackerNA.Visible = False
        '
        'lnkPushToTracker
        '
        Me.lnkPushToTracker.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.lnkPushToTracker.AutoSize = True
        Me.lnkPushToTracker.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkPushToTracker.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.lnkPushToTracker.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkPushToTracker.LinkColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.lnkPushToTracker.Location = New System.Drawing.Point(70, 37)
        Me.lnkPushToTracker.Margin = New System.Windows.Forms.Padding(0)
        Me.lnkPushToTracker.Name = "lnkPushToTracker"
        Me.lnkPushToTracker.Padding = New System.Windows.Forms.Padding(1)
        Me.lnkPushToTracker.Size = New System.Drawing.Size(37, 16)
        Me.lnkPushToTracker.TabIndex = 58
        Me.lnkPushToTracker.TabStop = True
        Me.lnkPushToTracker.Text = "Push"
        Me.lnkPushToTracker.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(9, 65)
        Me.Label10.Margin = New System.Windows.Forms.Padding(0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 14)
        Me.Label10.TabIndex = 38
        Me.Label10.Text = "Last Push:"
        '
        'lblLastTrackerPush
        '
        Me.lblLastTrackerPush.AutoSize = True
        Me.lblLastTrackerPush.BackColor = System.Drawing.Color.Transparent
        Me.lblLastTrackerPush.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblLastTrackerPush.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lblLastTrackerPush.Location = New System.Drawing.Point(70, 65)
        Me.lblLastTrackerPush.Name = "lblLastTrackerPush"
        Me.lblLastTrackerPush.Size = New System.Drawing.Size(36, 14)
        Me.lblLastTrackerPush.TabIndex = 37
        Me.lblLastTrackerPush.Text = "Never"
        '
        'picTrackerIcon
        '
        Me.picTrackerIcon.Cursor = System.Windows.Forms.Cursors.Default
        Me.picTrackerIcon.Image = My.Resources.Resources.icon_globe
        Me.picTrackerIcon.Location = New System.Drawing.Point(13, 12)
        Me.picTrackerIcon.Name = "picTrackerIcon"
        Me.picTrackerIcon.Size = New System.Drawing.Size(41, 41)
        Me.picTrackerIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picTrackerIcon.TabIndex = 33
        Me.picTrackerIcon.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(69, 11)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(109, 22)
        Me.Label13.TabIndex = 32
        Me.Label13.Text = "Track Plus"
        '
        'panUpdates
        '
        Me.panUpdates.BackColor = System.Drawing.Color.WhiteSmoke
        Me.panUpdates.Controls.Add(Me.lnkCheckUpdates)
        Me.panUpdates.Controls.Add(Me.picUpdateIcon)
        Me.panUpdates.Controls.Add(Me.Label3)
        Me.panUpdates.Controls.Add(Me.Label5)
        Me.panUpdates.Controls.Add(Me.lblLastUpdateCheck)
        Me.panUpdates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panUpdates.Location = New System.Drawing.Point(231, 81)
        Me.panUpdates.Margin = New System.Windows.Forms.Padding(5)
        Me.panUpdates.Name = "panUpdates"
        Me.panUpdates.Size = New System.Drawing.Size(216, 118)
        Me.panUpdates.TabIndex = 59
        Me.panUpdates.Tag = "PanelBox"
        '
        'lnkCheckUpdates
        '
        Me.lnkCheckUpdates.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.lnkCheckUpdates.AutoSize = True
        Me.lnkCheckUpdates.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkCheckUpdates.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.lnkCheckUpdates.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkCheckUpdates.LinkColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.lnkCheckUpdates.Location = New System.Drawing.Point(67, 37)
        Me.lnkCheckUpdates.Margin = New System.Windows.Forms.Padding(0)
        Me.lnkCheckUpdates.Name = "lnkCheckUpdates"
        Me.lnkCheckUpdates.Padding = New System.Windows.Forms.Padding(1)
        Me.lnkCheckUpdates.Size = New System.Drawing.Size(44, 16)
        Me.lnkCheckUpdates.TabIndex = 57
        Me.lnkCheckUpdates.TabStop = True
        Me.lnkCheckUpdates.Text = "Check"
        Me.lnkCheckUpdates.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'picUpdateIcon
        '
        Me.picUpdateIcon.Cursor = System.Windows.Forms.Cursors.Default
        Me.picUpdateIcon.Image = CType(resources.GetObject("picUpdateIcon.Image"), System.Drawing.Image)
        Me.picUpdateIcon.Location = New System.Drawing.Point(14, 11)
        Me.picUpdateIcon.Name = "picUpdateIcon"
        Me.picUpdateIcon.Size = New System.Drawing.Size(44, 41)
        Me.picUpdateIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picUpdateIcon.TabIndex = 33
        Me.picUpdateIcon.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(66, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(86, 22)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "Updates"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(10, 65)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 14)
        Me.Label5.TabIndex = 34
        Me.Label5.Text = "Last Check:"
        '
        'lblLastUpdateCheck
        '
        Me.lblLastUpdateCheck.AutoSize = True
        Me.lblLastUpdateCheck.BackColor = System.Drawing.Color.Transparent
        Me.lblLastUpdateCheck.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblLastUpdateCheck.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lblLastUpdateCheck.Location = New System.Drawing.Point(80, 65)
        Me.lblLastUpdateCheck.Name = "lblLastUpdateCheck"
        Me.lblLastUpdateCheck.Size = New System.Drawing.Size(36, 14)
        Me.lblLastUpdateCheck.TabIndex = 15
        Me.lblLastUpdateCheck.Text = "Never"
        '
        'panSMS
        '
        Me.panSMS.BackColor = System.Drawing.Color.WhiteSmoke
        Me.panSMS.Controls.Add(Me.lblSMSNA)
        Me.panSMS.Controls.Add(Me.lnkCheckSMS)
        Me.panSMS.Controls.Add(Me.picSMSIcon)
        Me.panSMS.Controls.Add(Me.Label1)
        Me.panSMS.Controls.Add(Me.Label4)
        Me.panSMS.Controls.Add(Me.lblLastSmsCheck)
        Me.panSMS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panSMS.Location = New System.Drawing.Point(231, 209)
        Me.panSMS.Margin = New System.Windows.Forms.Padding(5)
        Me.panSMS.Name = "panSMS"
        Me.panSMS.Size = New System.Drawing.Size(216, 118)
        Me.panSMS.TabIndex = 60
        Me.panSMS.Tag = "PanelBox"
        '
        'lblSMSNA
        '
        Me.lblSMSNA.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSMSNA.ForeColor = System.Drawing.Color.DarkGray
        Me.lblSMSNA.Location = New System.Drawing.Point(0, 4)
        Me.lblSMSNA.Name = "lblSMSNA"
        Me.lblSMSNA.Size = New System.Drawing.Size(101, 16)
        Me.lblSMSNA.TabIndex = 60
        Me.lblSMSNA.Text = "SMS Replies Not Enabled"
        Me.lblSMSNA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblSMSNA.Visible = False
        '
        'lnkCheckSMS
        '
        Me.lnkCheckSMS.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.lnkCheckSMS.AutoSize = True
        Me.lnkCheckSMS.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkCheckSMS.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.lnkCheckSMS.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkCheckSMS.LinkColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.lnkCheckSMS.Location = New System.Drawing.Point(67, 37)
        Me.lnkCheckSMS.Margin = New System.Windows.Forms.Padding(0)
        Me.lnkCheckSMS.Name = "lnkCheckSMS"
        Me.lnkCheckSMS.Padding = New System.Windows.Forms.Padding(1)
        Me.lnkCheckSMS.Size = New System.Drawing.Size(44, 16)
        Me.lnkCheckSMS.TabIndex = 58
        Me.lnkCheckSMS.TabStop = True
        Me.lnkCheckSMS.Text = "Check"
        Me.lnkCheckSMS.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'picSMSIcon
        '
        Me.picSMSIcon.Cursor = System.Windows.Forms.Cursors.Default
        Me.picSMSIcon.Image = My.Resources.Resources.icon_sms
        Me.picSMSIcon.Location = New System.Drawing.Point(13, 12)
        Me.picSMSIcon.Name = "picSMSIcon"
        Me.picSMSIcon.Size = New System.Drawing.Size(41, 41)
        Me.picSMSIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picSMSIcon.TabIndex = 33
        Me.picSMSIcon.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(66, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 22)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "SMS"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(9, 65)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 14)
        Me.Label4.TabIndex = 34
        Me.Label4.Text = "Last Check:"
        '
        'lblLastSmsCheck
        '
        Me.lblLastSmsCheck.AutoSize = True
        Me.lblLastSmsCheck.BackColor = System.Drawing.Color.Transparent
        Me.lblLastSmsCheck.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblLastSmsCheck.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lblLastSmsCheck.Location = New System.Drawing.Point(79, 65)
        Me.lblLastSmsCheck.Name = "lblLastSmsCheck"
        Me.lblLastSmsCheck.Size = New System.Drawing.Size(36, 14)
        Me.lblLastSmsCheck.TabIndex = 15
        Me.lblLastSmsCheck.Text = "Never"
        '
        'panImagePlus
        '
        Me.panImagePlus.BackColor = System.Drawing.Color.WhiteSmoke
        Me.panImagePlus.Controls.Add(Me.lblLastImagePlusCheck)
        Me.panImagePlus.Controls.Add(Me.lblImagePlusNA)
        Me.panImagePlus.Controls.Add(Me.lnkLocalImages)
        Me.panImagePlus.Controls.Add(Me.lnkDownloadImages)
        Me.panImagePlus.Controls.Add(Me.picImagePlusIcon)
        Me.panImagePlus.Controls.Add(Me.Label6)
        Me.panImagePlus.Controls.Add(Me.Label12)
        Me.panImagePlus.Controls.Add(Me.Label15)
        Me.panImagePlus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panImagePlus.Location = New System.Drawing.Point(5, 209)
        Me.panImagePlus.Margin = New System.Windows.Forms.Padding(5)
        Me.panImagePlus.Name = "panImagePlus"
        Me.panImagePlus.Size = New System.Drawing.Size(216, 118)
        Me.panImagePlus.TabIndex = 59
        Me.panImagePlus.Tag = "PanelBox"
        '
        'lblLastImagePlusCheck
        '
        Me.lblLastImagePlusCheck.AutoSize = True
        Me.lblLastImagePlusCheck.BackColor = System.Drawing.Color.Transparent
        Me.lblLastImagePlusCheck.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblLastImagePlusCheck.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lblLastImagePlusCheck.Location = New System.Drawing.Point(88, 63)
        Me.lblLastImagePlusCheck.Name = "lblLastImagePlusCheck"
        Me.lblLastImagePlusCheck.Size = New System.Drawing.Size(36, 14)
        Me.lblLastImagePlusCheck.TabIndex = 60
        Me.lblLastImagePlusCheck.Text = "Never"
        '
        'lblImagePlusNA
        '
        Me.lblImagePlusNA.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImagePlusNA.ForeColor = System.Drawing.Color.DarkGray
        Me.lblImagePlusNA.Location = New System.Drawing.Point(3, 4)
        Me.lblImagePlusNA.Name = "lblImagePlusNA"
        Me.lblImagePlusNA.Size = New System.Drawing.Size(141, 16)
        Me.lblImagePlusNA.TabIndex = 59
        Me.lblImagePlusNA.Text = "Image Plus Not Enabled"
        Me.lblImagePlusNA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblImagePlusNA.Visible = False
        '
        'lnkLocalImages
        '
        Me.lnkLocalImages.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.lnkLocalImages.AutoSize = True
        Me.lnkLocalImages.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lnkLocalImages.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lnkLocalImages.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkLocalImages.LinkColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.lnkLocalImages.Location = New System.Drawing.Point(88, 81)
        Me.lnkLocalImages.Margin = New System.Windows.Forms.Padding(0)
        Me.lnkLocalImages.Name = "lnkLocalImages"
        Me.lnkLocalImages.Size = New System.Drawing.Size(13, 14)
        Me.lnkLocalImages.TabIndex = 58
        Me.lnkLocalImages.TabStop = True
        Me.lnkLocalImages.Text = "0"
        Me.lnkLocalImages.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'lnkDownloadImages
        '
        Me.lnkDownloadImages.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.lnkDownloadImages.AutoSize = True
        Me.lnkDownloadImages.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkDownloadImages.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.lnkDownloadImages.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkDownloadImages.LinkColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.lnkDownloadImages.Location = New System.Drawing.Point(71, 37)
        Me.lnkDownloadImages.Margin = New System.Windows.Forms.Padding(0)
        Me.lnkDownloadImages.Name = "lnkDownloadImages"
        Me.lnkDownloadImages.Padding = New System.Windows.Forms.Padding(1)
        Me.lnkDownloadImages.Size = New System.Drawing.Size(44, 16)
        Me.lnkDownloadImages.TabIndex = 56
        Me.lnkDownloadImages.TabStop = True
        Me.lnkDownloadImages.Text = "Check"
        Me.lnkDownloadImages.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'picImagePlusIcon
        '
        Me.picImagePlusIcon.Cursor = System.Windows.Forms.Cursors.Default
        Me.picImagePlusIcon.Image = My.Resources.Resources.icon_imageplus
        Me.picImagePlusIcon.Location = New System.Drawing.Point(13, 12)
        Me.picImagePlusIcon.Name = "picImagePlusIcon"
        Me.picImagePlusIcon.Size = New System.Drawing.Size(41, 41)
        Me.picImagePlusIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picImagePlusIcon.TabIndex = 33
        Me.picImagePlusIcon.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(85, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(70, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(112, 22)
        Me.Label6.TabIndex = 32
        Me.Label6.Text = "Image Plus"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(10, 64)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 14)
        Me.Label12.TabIndex = 34
        Me.Label12.Text = "Last Check:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(10, 81)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(72, 14)
        Me.Label15.TabIndex = 54
        Me.Label15.Text = "Temp Images:"
        '
        'panBackups
        '
        Me.panBackups.BackColor = System.Drawing.Color.WhiteSmoke
        Me.panBackups.Controls.Add(Me.lnkNumBackups)
        Me.panBackups.Controls.Add(Me.lnkRestoreDatabase)
        Me.panBackups.Controls.Add(Me.lnkBackupDatabase)
        Me.panBackups.Controls.Add(Me.picBackupIcon)
        Me.panBackups.Controls.Add(Me.Label7)
        Me.panBackups.Controls.Add(Me.Label9)
        Me.panBackups.Controls.Add(Me.lnkLastBackup)
        Me.panBackups.Controls.Add(Me.Label2)
        Me.panBackups.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panBackups.Location = New System.Drawing.Point(5, 81)
        Me.panBackups.Margin = New System.Windows.Forms.Padding(5)
        Me.panBackups.Name = "panBackups"
        Me.panBackups.Size = New System.Drawing.Size(216, 118)
        Me.panBackups.TabIndex = 58
        Me.panBackups.Tag = "PanelBox"
        '
        'lnkNumBackups
        '
        Me.lnkNumBackups.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.lnkNumBackups.AutoSize = True
        Me.lnkNumBackups.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lnkNumBackups.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lnkNumBackups.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkNumBackups.LinkColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.lnkNumBackups.Location = New System.Drawing.Point(83, 80)
        Me.lnkNumBackups.Margin = New System.Windows.Forms.Padding(0)
        Me.lnkNumBackups.Name = "lnkNumBackups"
        Me.lnkNumBackups.Size = New System.Drawing.Size(13, 14)
        Me.lnkNumBackups.TabIndex = 57
        Me.lnkNumBackups.TabStop = True
        Me.lnkNumBackups.Text = "0"
        Me.lnkNumBackups.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'lnkRestoreDatabase
        '
        Me.lnkRestoreDatabase.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.lnkRestoreDatabase.AutoSize = True
        Me.lnkRestoreDatabase.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkRestoreDatabase.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.lnkRestoreDatabase.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkRestoreDatabase.LinkColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.lnkRestoreDatabase.Location = New System.Drawing.Point(125, 37)
        Me.lnkRestoreDatabase.Margin = New System.Windows.Forms.Padding(0)
        Me.lnkRestoreDatabase.Name = "lnkRestoreDatabase"
        Me.lnkRestoreDatabase.Padding = New System.Windows.Forms.Padding(1)
        Me.lnkRestoreDatabase.Size = New System.Drawing.Size(53, 16)
        Me.lnkRestoreDatabase.TabIndex = 56
        Me.lnkRestoreDatabase.TabStop = True
        Me.lnkRestoreDatabase.Text = "Restore"
        Me.lnkRestoreDatabase.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'lnkBackupDatabase
        '
        Me.lnkBackupDatabase.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.lnkBackupDatabase.AutoSize = True
        Me.lnkBackupDatabase.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkBackupDatabase.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.lnkBackupDatabase.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkBackupDatabase.LinkColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.lnkBackupDatabase.Location = New System.Drawing.Point(67, 37)
        Me.lnkBackupDatabase.Margin = New System.Windows.Forms.Padding(0)
        Me.lnkBackupDatabase.Name = "lnkBackupDatabase"
        Me.lnkBackupDatabase.Padding = New System.Windows.Forms.Padding(1)
        Me.lnkBackupDatabase.Size = New System.Drawing.Size(49, 16)
        Me.lnkBackupDatabase.TabIndex = 55
        Me.lnkBackupDatabase.TabStop = True
        Me.lnkBackupDatabase.Text = "Backup"
        Me.lnkBackupDatabase.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'picBackupIcon
        '
        Me.picBackupIcon.Cursor = System.Windows.Forms.Cursors.Default
        Me.picBackupIcon.Image = My.Resources.Resources.icon_backups
        Me.picBackupIcon.Location = New System.Drawing.Point(13, 12)
        Me.picBackupIcon.Name = "picBackupIcon"
        Me.picBackupIcon.Size = New System.Drawing.Size(44, 41)
        Me.picBackupIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picBackupIcon.TabIndex = 33
        Me.picBackupIcon.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtLog, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.panAppversion, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.panDbversion, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.panTracker, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.panSMS, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.panImagePlus, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.panActiveUsers, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.panUpdates, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.panBackups, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 2, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(679, 513)
        Me.TableLayoutPanel1.TabIndex = 61
        '
        'txtLog
        '
        Me.txtLog.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtLog, 3)
        Me.txtLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLog.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLog.Location = New System.Drawing.Point(3, 335)
        Me.txtLog.Name = "txtLog"
        Me.txtLog.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtLog.Size = New System.Drawing.Size(673, 175)
        Me.txtLog.TabIndex = 66
        Me.txtLog.Text = ""
        '
        'panAppversion
        '
        Me.panAppversion.BackColor = System.Drawing.Color.Honeydew
        Me.panAppversion.Controls.Add(Me.picApplicationIcon)
        Me.panAppversion.Controls.Add(Me.lblAppVersion)
        Me.panAppversion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panAppversion.Location = New System.Drawing.Point(5, 5)
        Me.panAppversion.Margin = New System.Windows.Forms.Padding(5)
        Me.panAppversion.Name = "panAppversion"
        Me.panAppversion.Size = New System.Drawing.Size(216, 66)
        Me.panAppversion.TabIndex = 55
        Me.panAppversion.Tag = "PanelBox"
        '
        'picApplicationIcon
        '
        Me.picApplicationIcon.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.picApplicationIcon.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picApplicationIcon.Image = My.Resources.Resources.icon_appversion
        Me.picApplicationIcon.Location = New System.Drawing.Point(13, 18)
        Me.picApplicationIcon.Name = "picApplicationIcon"
        Me.picApplicationIcon.Size = New System.Drawing.Size(33, 28)
        Me.picApplicationIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picApplicationIcon.TabIndex = 0
        Me.picApplicationIcon.TabStop = False
        '
        'panDbversion
        '
        Me.panDbversion.BackColor = System.Drawing.Color.Honeydew
        Me.panDbversion.Controls.Add(Me.PictureBox3)
        Me.panDbversion.Controls.Add(Me.lblDBVersion)
        Me.panDbversion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panDbversion.Location = New System.Drawing.Point(231, 5)
        Me.panDbversion.Margin = New System.Windows.Forms.Padding(5)
        Me.panDbversion.Name = "panDbversion"
        Me.panDbversion.Size = New System.Drawing.Size(216, 66)
        Me.panDbversion.TabIndex = 56
        Me.panDbversion.Tag = "PanelBox"
        '
        'PictureBox3
        '
        Me.PictureBox3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PictureBox3.Image = My.Resources.Resources.icon_dbversion
        Me.PictureBox3.Location = New System.Drawing.Point(13, 16)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(25, 30)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 21
        Me.PictureBox3.TabStop = False
        '
        'lblDBVersion
        '
        Me.lblDBVersion.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDBVersion.AutoSize = True
        Me.lblDBVersion.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDBVersion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.lblDBVersion.Location = New System.Drawing.Point(60, 24)
        Me.lblDBVersion.Name = "lblDBVersion"
        Me.lblDBVersion.Size = New System.Drawing.Size(52, 24)
        Me.lblDBVersion.TabIndex = 22
        Me.lblDBVersion.Text = "0.00"
        '
        'panActiveUsers
        '
        Me.panActiveUsers.BackColor = System.Drawing.Color.Honeydew
        Me.panActiveUsers.Controls.Add(Me.lnkResetUsers)
        Me.panActiveUsers.Controls.Add(Me.PictureBox4)
        Me.panActiveUsers.Controls.Add(Me.lblActiveUsers)
        Me.panActiveUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panActiveUsers.Location = New System.Drawing.Point(457, 5)
        Me.panActiveUsers.Margin = New System.Windows.Forms.Padding(5)
        Me.panActiveUsers.Name = "panActiveUsers"
        Me.panActiveUsers.Size = New System.Drawing.Size(217, 66)
        Me.panActiveUsers.TabIndex = 57
        Me.panActiveUsers.Tag = "PanelBox"
        '
        'lnkResetUsers
        '
        Me.lnkResetUsers.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.lnkResetUsers.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkResetUsers.AutoSize = True
        Me.lnkResetUsers.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkResetUsers.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.lnkResetUsers.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkResetUsers.LinkColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.lnkResetUsers.Location = New System.Drawing.Point(172, 8)
        Me.lnkResetUsers.Margin = New System.Windows.Forms.Padding(0)
        Me.lnkResetUsers.Name = "lnkResetUsers"
        Me.lnkResetUsers.Size = New System.Drawing.Size(39, 14)
        Me.lnkResetUsers.TabIndex = 53
        Me.lnkResetUsers.TabStop = True
        Me.lnkResetUsers.Text = "Reset"
        Me.lnkResetUsers.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'PictureBox4
        '
        Me.PictureBox4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PictureBox4.Image = My.Resources.Resources.icon_activeusers
        Me.PictureBox4.Location = New System.Drawing.Point(13, 16)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(31, 28)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 23
        Me.PictureBox4.TabStop = False
        '
        'lblActiveUsers
        '
        Me.lblActiveUsers.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblActiveUsers.AutoSize = True
        Me.lblActiveUsers.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActiveUsers.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.lblActiveUsers.Location = New System.Drawing.Point(60, 24)
        Me.lblActiveUsers.Name = "lblActiveUsers"
        Me.lblActiveUsers.Size = New System.Drawing.Size(52, 24)
        Me.lblActiveUsers.TabIndex = 24
        Me.lblActiveUsers.Text = "0 / 0"
        '
        'MenuPush
        '
        Me.MenuPush.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PushRelevantJobsMenuItem, Me.Push1MonthBackMenuItem, Me.Push3MonthsBackMenuItem, Me.Push6MonthsBackMenuItem})
        Me.MenuPush.Name = "MenuPush"
        Me.MenuPush.Size = New System.Drawing.Size(153, 92)
        '
        'PushRelevantJobsMenuItem
        '
        Me.PushRelevantJobsMenuItem.Name = "PushRelevantJobsMenuItem"
        Me.PushRelevantJobsMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.PushRelevantJobsMenuItem.Text = "Relevant Jobs"
        '
        'Push1MonthBackMenuItem
        '
        Me.Push1MonthBackMenuItem.Name = "Push1MonthBackMenuItem"
        Me.Push1MonthBackMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.Push1MonthBackMenuItem.Text = "1 Month Back"
        '
        'Push3MonthsBackMenuItem
        '
        Me.Push3MonthsBackMenuItem.Name = "Push3MonthsBackMenuItem"
        Me.Push3MonthsBackMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.Push3MonthsBackMenuItem.Text = "3 Months Back"
        '
        'Push6MonthsBackMenuItem
        '
        Me.Push6MonthsBackMenuItem.Name = "Push6MonthsBackMenuItem"
        Me.Push6MonthsBackMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.Push6MonthsBackMenuItem.Text = "6 Months Back"
        '
        'panForm
        '
        Me.panForm.Controls.Add(Me.TableLayoutPanel1)
        Me.panForm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panForm.Location = New System.Drawing.Point(155, 48)
        Me.panForm.Name = "panForm"
        Me.panForm.Size = New System.Drawing.Size(679, 513)
        Me.panForm.TabIndex = 55
        '
        'fMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(834, 561)
        Me.Controls.Add(Me.panForm)
        Me.Controls.Add(Me.panMenu)
        Me.Controls.Add(Me.panHeader)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(750, 525)
        Me.Name = "fMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PPS Server Tool for BririFen 2"
        Me.menuSysTray.ResumeLayout(False)
        Me.panMenu.ResumeLayout(False)
        Me.flowMenu.ResumeLayout(False)
        Me.panHeader.ResumeLayout(False)
        Me.panHeader.PerformLayout()
        CType(Me.iconHome, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iconEventLog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iconSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panTracker.ResumeLayout(False)
        Me.panTracker.PerformLayout()
        CType(Me.picTrackerIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panUpdates.ResumeLayout(False)
        Me.panUpdates.PerformLayout()
        CType(Me.picUpdateIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panSMS.ResumeLayout(False)
        Me.panSMS.PerformLayout()
        CType(Me.picSMSIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panImagePlus.ResumeLayout(False)
        Me.panImagePlus.PerformLayout()
        CType(Me.picImagePlusIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panBackups.ResumeLayout(False)
        Me.panBackups.PerformLayout()
        CType(Me.picBackupIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.panAppversion.ResumeLayout(False)
        Me.panAppversion.PerformLayout()
        CType(Me.picApplicationIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panDbversion.ResumeLayout(False)
        Me.panDbversion.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panActiveUsers.ResumeLayout(False)
        Me.panActiveUsers.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuPush.ResumeLayout(False)
        Me.panForm.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tmrUpdateInfo As System.Windows.Forms.Timer
    Friend WithEvents SysTray As System.Windows.Forms.NotifyIcon
    Friend WithEvents menuSysTray As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents OpenMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LaunchBririFenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents panMenu As System.Windows.Forms.Panel
    Friend WithEvents tmrEvents As System.Windows.Forms.Timer
    Friend WithEvents lblSendDatabase As System.Windows.Forms.Label
    Friend WithEvents lblUpdateSubscription As System.Windows.Forms.Label
    Friend WithEvents panHeader As System.Windows.Forms.Panel
    Friend WithEvents lblClient As System.Windows.Forms.Label
    Friend WithEvents lblSubscriptionStatus As System.Windows.Forms.Label
    Friend WithEvents tmrRetryConnect As System.Windows.Forms.Timer
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lnkLastBackup As System.Windows.Forms.LinkLabel
    Friend WithEvents lblWorking As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblAppVersion As System.Windows.Forms.Label
    Friend WithEvents lblVersions As System.Windows.Forms.Label
    Friend WithEvents iconSettings As System.Windows.Forms.PictureBox
    Friend WithEvents panAppversion As System.Windows.Forms.Panel
    Friend WithEvents panActiveUsers As System.Windows.Forms.Panel
    Friend WithEvents panDbversion As System.Windows.Forms.Panel
    Friend WithEvents picApplicationIcon As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents lblDBVersion As System.Windows.Forms.Label
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents lblActiveUsers As System.Windows.Forms.Label
    Friend WithEvents panBackups As System.Windows.Forms.Panel
    Friend WithEvents picBackupIcon As System.Windows.Forms.PictureBox
    Friend WithEvents panUpdates As System.Windows.Forms.Panel
    Friend WithEvents picUpdateIcon As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblLastUpdateCheck As System.Windows.Forms.Label
    Friend WithEvents panSMS As System.Windows.Forms.Panel
    Friend WithEvents picSMSIcon As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblLastSmsCheck As System.Windows.Forms.Label
    Friend WithEvents lblLastTrackerPush As System.Windows.Forms.Label
    Friend WithEvents flowMenu As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lnkResetUsers As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkRestoreDatabase As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkBackupDatabase As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkCheckUpdates As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkCheckSMS As System.Windows.Forms.LinkLabel
    Friend WithEvents panTracker As System.Windows.Forms.Panel
    Friend WithEvents lnkPushToTracker As System.Windows.Forms.LinkLabel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents picTrackerIcon As System.Windows.Forms.PictureBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents panImagePlus As System.Windows.Forms.Panel
    Friend WithEvents lnkDownloadImages As System.Windows.Forms.LinkLabel
    Friend WithEvents picImagePlusIcon As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lnkLocalImages As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkNumBackups As System.Windows.Forms.LinkLabel
    Friend WithEvents lblTrackerNA As System.Windows.Forms.Label
    Friend WithEvents lblSMSNA As System.Windows.Forms.Label
    Friend WithEvents lblImagePlusNA As System.Windows.Forms.Label
    Friend WithEvents lblLastImagePlusCheck As System.Windows.Forms.Label
    Friend WithEvents MenuPush As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PushRelevantJobsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Push1MonthBackMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Push3MonthsBackMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Push6MonthsBackMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblService As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lnkCloudSync As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblLastCloudSync As System.Windows.Forms.Label
    Friend WithEvents panForm As System.Windows.Forms.Panel
    Friend WithEvents iconEventLog As System.Windows.Forms.PictureBox
    Friend WithEvents txtLog As System.Windows.Forms.RichTextBox
    Friend WithEvents lstPPInstances As ComboBox
    Friend WithEvents lblClientCode As Label
    Friend WithEvents iconHome As PictureBox
End Class
