<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fSettings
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
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lstProbeInterval = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lstTrackPeriod = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dtBackupTime = New System.Windows.Forms.DateTimePicker()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.chkBackupSat = New System.Windows.Forms.CheckBox()
        Me.chkBackupFri = New System.Windows.Forms.CheckBox()
        Me.chkBackupThu = New System.Windows.Forms.CheckBox()
        Me.chkBackupWed = New System.Windows.Forms.CheckBox()
        Me.chkBackupTue = New System.Windows.Forms.CheckBox()
        Me.chkBackupMon = New System.Windows.Forms.CheckBox()
        Me.chkBackupSun = New System.Windows.Forms.CheckBox()
        Me.numBackupRetention = New System.Windows.Forms.NumericUpDown()
        Me.chkAutoBackup = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkCheckOnStartup = New System.Windows.Forms.CheckBox()
        Me.dtNextCheck = New System.Windows.Forms.DateTimePicker()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblQuotingSoftwareImagePath = New System.Windows.Forms.Label()
        Me.lblQuotingSoftware = New System.Windows.Forms.Label()
        Me.lblSQLHost = New System.Windows.Forms.Label()
        Me.lblSQLDatabase = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        CType(Me.numBackupRetention, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(12, 247)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(116, 22)
        Me.Label7.TabIndex = 33
        Me.Label7.Text = "API Settings"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label2.ForeColor = System.Drawing.Color.DimGray
        Me.Label2.Location = New System.Drawing.Point(26, 283)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(244, 16)
        Me.Label2.TabIndex = 41
        Me.Label2.Text = "Download images and SMS replies every"
        '
        'lstProbeInterval
        '
        Me.lstProbeInterval.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstProbeInterval.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.lstProbeInterval.FormattingEnabled = True
        Me.lstProbeInterval.Items.AddRange(New Object() {"10", "15", "30", "60"})
        Me.lstProbeInterval.Location = New System.Drawing.Point(276, 280)
        Me.lstProbeInterval.Name = "lstProbeInterval"
        Me.lstProbeInterval.Size = New System.Drawing.Size(49, 24)
        Me.lstProbeInterval.TabIndex = 14
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label3.ForeColor = System.Drawing.Color.DimGray
        Me.Label3.Location = New System.Drawing.Point(331, 283)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 16)
        Me.Label3.TabIndex = 43
        Me.Label3.Text = "seconds"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label4.ForeColor = System.Drawing.Color.DimGray
        Me.Label4.Location = New System.Drawing.Point(331, 315)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 16)
        Me.Label4.TabIndex = 47
        Me.Label4.Text = "minutes"
        '
        'lstTrackPeriod
        '
        Me.lstTrackPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstTrackPeriod.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.lstTrackPeriod.FormattingEnabled = True
        Me.lstTrackPeriod.Items.AddRange(New Object() {"5", "15", "30", "60"})
        Me.lstTrackPeriod.Location = New System.Drawing.Point(276, 311)
        Me.lstTrackPeriod.Name = "lstTrackPeriod"
        Me.lstTrackPeriod.Size = New System.Drawing.Size(49, 24)
        Me.lstTrackPeriod.TabIndex = 16
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label5.ForeColor = System.Drawing.Color.DimGray
        Me.Label5.Location = New System.Drawing.Point(88, 314)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(182, 16)
        Me.Label5.TabIndex = 45
        Me.Label5.Text = "Push data to Track Plus every"
        '
        'dtBackupTime
        '
        Me.dtBackupTime.CustomFormat = "h:mm tt"
        Me.dtBackupTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtBackupTime.Location = New System.Drawing.Point(117, 110)
        Me.dtBackupTime.Name = "dtBackupTime"
        Me.dtBackupTime.ShowUpDown = True
        Me.dtBackupTime.Size = New System.Drawing.Size(90, 22)
        Me.dtBackupTime.TabIndex = 8
        Me.dtBackupTime.Value = New Date(2000, 1, 1, 0, 0, 0, 0)
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.DimGray
        Me.Label12.Location = New System.Drawing.Point(27, 113)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(84, 16)
        Me.Label12.TabIndex = 61
        Me.Label12.Text = "Backup Time"
        '
        'chkBackupSat
        '
        Me.chkBackupSat.AutoSize = True
        Me.chkBackupSat.Location = New System.Drawing.Point(344, 79)
        Me.chkBackupSat.Name = "chkBackupSat"
        Me.chkBackupSat.Size = New System.Drawing.Size(47, 20)
        Me.chkBackupSat.TabIndex = 6
        Me.chkBackupSat.Text = "Sat"
        Me.chkBackupSat.UseVisualStyleBackColor = True
        '
        'chkBackupFri
        '
        Me.chkBackupFri.AutoSize = True
        Me.chkBackupFri.Location = New System.Drawing.Point(284, 79)
        Me.chkBackupFri.Name = "chkBackupFri"
        Me.chkBackupFri.Size = New System.Drawing.Size(42, 20)
        Me.chkBackupFri.TabIndex = 5
        Me.chkBackupFri.Text = "Fri"
        Me.chkBackupFri.UseVisualStyleBackColor = True
        '
        'chkBackupThu
        '
        Me.chkBackupThu.AutoSize = True
        Me.chkBackupThu.Location = New System.Drawing.Point(220, 79)
        Me.chkBackupThu.Name = "chkBackupThu"
        Me.chkBackupThu.Size = New System.Drawing.Size(48, 20)
        Me.chkBackupThu.TabIndex = 4
        Me.chkBackupThu.Text = "Thu"
        Me.chkBackupThu.UseVisualStyleBackColor = True
        '
        'chkBackupWed
        '
        Me.chkBackupWed.AutoSize = True
        Me.chkBackupWed.Location = New System.Drawing.Point(154, 79)
        Me.chkBackupWed.Name = "chkBackupWed"
        Me.chkBackupWed.Size = New System.Drawing.Size(54, 20)
        Me.chkBackupWed.TabIndex = 3
        Me.chkBackupWed.Text = "Wed"
        Me.chkBackupWed.UseVisualStyleBackColor = True
        '
        'chkBackupTue
        '
        Me.chkBackupTue.AutoSize = True
        Me.chkBackupTue.Location = New System.Drawing.Point(94, 79)
        Me.chkBackupTue.Name = "chkBackupTue"
        Me.chkBackupTue.Size = New System.Drawing.Size(48, 20)
        Me.chkBackupTue.TabIndex = 2
        Me.chkBackupTue.Text = "Tue"
        Me.chkBackupTue.UseVisualStyleBackColor = True
        '
        'chkBackupMon
        '
        Me.chkBackupMon.AutoSize = True
        Me.chkBackupMon.Location = New System.Drawing.Point(30, 79)
        Me.chkBackupMon.Name = "chkBackupMon"
        Me.chkBackupMon.Size = New System.Drawing.Size(52, 20)
        Me.chkBackupMon.TabIndex = 1
        Me.chkBackupMon.Text = "Mon"
        Me.chkBackupMon.UseVisualStyleBackColor = True
        '
        'chkBackupSun
        '
        Me.chkBackupSun.AutoSize = True
        Me.chkBackupSun.Location = New System.Drawing.Point(403, 79)
        Me.chkBackupSun.Name = "chkBackupSun"
        Me.chkBackupSun.Size = New System.Drawing.Size(50, 20)
        Me.chkBackupSun.TabIndex = 7
        Me.chkBackupSun.Text = "Sun"
        Me.chkBackupSun.UseVisualStyleBackColor = True
        '
        'numBackupRetention
        '
        Me.numBackupRetention.Location = New System.Drawing.Point(378, 110)
        Me.numBackupRetention.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.numBackupRetention.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numBackupRetention.Name = "numBackupRetention"
        Me.numBackupRetention.Size = New System.Drawing.Size(53, 22)
        Me.numBackupRetention.TabIndex = 9
        Me.numBackupRetention.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkAutoBackup
        '
        Me.chkAutoBackup.AutoSize = True
        Me.chkAutoBackup.Location = New System.Drawing.Point(30, 48)
        Me.chkAutoBackup.Name = "chkAutoBackup"
        Me.chkAutoBackup.Size = New System.Drawing.Size(181, 20)
        Me.chkAutoBackup.TabIndex = 0
        Me.chkAutoBackup.Text = "Enable automatic backups"
        Me.chkAutoBackup.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.DimGray
        Me.Label10.Location = New System.Drawing.Point(243, 113)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(129, 16)
        Me.Label10.TabIndex = 51
        Me.Label10.Text = "# of backups to keep"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(12, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(147, 22)
        Me.Label6.TabIndex = 50
        Me.Label6.Text = "Backup Settings"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(12, 158)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(264, 22)
        Me.Label1.TabIndex = 66
        Me.Label1.Text = "Planning Plus Update Settings"
        '
        'chkCheckOnStartup
        '
        Me.chkCheckOnStartup.AutoSize = True
        Me.chkCheckOnStartup.Location = New System.Drawing.Point(29, 198)
        Me.chkCheckOnStartup.Name = "chkCheckOnStartup"
        Me.chkCheckOnStartup.Size = New System.Drawing.Size(194, 20)
        Me.chkCheckOnStartup.TabIndex = 10
        Me.chkCheckOnStartup.Text = "Check for updates on startup"
        Me.chkCheckOnStartup.UseVisualStyleBackColor = True
        '
        'dtNextCheck
        '
        Me.dtNextCheck.CustomFormat = "h:mm tt"
        Me.dtNextCheck.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtNextCheck.Location = New System.Drawing.Point(338, 196)
        Me.dtNextCheck.Name = "dtNextCheck"
        Me.dtNextCheck.ShowUpDown = True
        Me.dtNextCheck.Size = New System.Drawing.Size(90, 22)
        Me.dtNextCheck.TabIndex = 11
        Me.dtNextCheck.Value = New Date(2000, 1, 1, 0, 0, 0, 0)
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.DimGray
        Me.Label8.Location = New System.Drawing.Point(250, 199)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(76, 16)
        Me.Label8.TabIndex = 63
        Me.Label8.Text = "Next Check"
        '
        'Label13
        '
        Me.Label13.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(12, 347)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(152, 22)
        Me.Label13.TabIndex = 71
        Me.Label13.Text = "Database Config"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.DimGray
        Me.Label14.Location = New System.Drawing.Point(46, 436)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(107, 16)
        Me.Label14.TabIndex = 72
        Me.Label14.Text = "Quoting Software"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.DimGray
        Me.Label15.Location = New System.Drawing.Point(79, 457)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(74, 16)
        Me.Label15.TabIndex = 73
        Me.Label15.Text = "Image Path"
        '
        'lblQuotingSoftwareImagePath
        '
        Me.lblQuotingSoftwareImagePath.AutoSize = True
        Me.lblQuotingSoftwareImagePath.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuotingSoftwareImagePath.ForeColor = System.Drawing.Color.DimGray
        Me.lblQuotingSoftwareImagePath.Location = New System.Drawing.Point(155, 459)
        Me.lblQuotingSoftwareImagePath.Name = "lblQuotingSoftwareImagePath"
        Me.lblQuotingSoftwareImagePath.Size = New System.Drawing.Size(16, 14)
        Me.lblQuotingSoftwareImagePath.TabIndex = 74
        Me.lblQuotingSoftwareImagePath.Text = "..."
        '
        'lblQuotingSoftware
        '
        Me.lblQuotingSoftware.AutoSize = True
        Me.lblQuotingSoftware.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuotingSoftware.ForeColor = System.Drawing.Color.DimGray
        Me.lblQuotingSoftware.Location = New System.Drawing.Point(155, 438)
        Me.lblQuotingSoftware.Name = "lblQuotingSoftware"
        Me.lblQuotingSoftware.Size = New System.Drawing.Size(16, 14)
        Me.lblQuotingSoftware.TabIndex = 75
        Me.lblQuotingSoftware.Text = "..."
        '
        'lblSQLHost
        '
        Me.lblSQLHost.AutoSize = True
        Me.lblSQLHost.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSQLHost.ForeColor = System.Drawing.Color.DimGray
        Me.lblSQLHost.Location = New System.Drawing.Point(155, 388)
        Me.lblSQLHost.Name = "lblSQLHost"
        Me.lblSQLHost.Size = New System.Drawing.Size(16, 14)
        Me.lblSQLHost.TabIndex = 79
        Me.lblSQLHost.Text = "..."
        '
        'lblSQLDatabase
        '
        Me.lblSQLDatabase.AutoSize = True
        Me.lblSQLDatabase.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSQLDatabase.ForeColor = System.Drawing.Color.DimGray
        Me.lblSQLDatabase.Location = New System.Drawing.Point(155, 409)
        Me.lblSQLDatabase.Name = "lblSQLDatabase"
        Me.lblSQLDatabase.Size = New System.Drawing.Size(16, 14)
        Me.lblSQLDatabase.TabIndex = 78
        Me.lblSQLDatabase.Text = "..."
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.DimGray
        Me.Label16.Location = New System.Drawing.Point(60, 407)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(93, 16)
        Me.Label16.TabIndex = 77
        Me.Label16.Text = "SQL Database"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.DimGray
        Me.Label17.Location = New System.Drawing.Point(88, 386)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(65, 16)
        Me.Label17.TabIndex = 76
        Me.Label17.Text = "SQL Host"
        '
        'fSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.AutoScrollMargin = New System.Drawing.Size(0, 25)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(481, 504)
        Me.Controls.Add(Me.lblSQLHost)
        Me.Controls.Add(Me.lblSQLDatabase)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.lblQuotingSoftware)
        Me.Controls.Add(Me.lblQuotingSoftwareImagePath)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkCheckOnStartup)
        Me.Controls.Add(Me.dtNextCheck)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.dtBackupTime)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.chkBackupSat)
        Me.Controls.Add(Me.chkBackupFri)
        Me.Controls.Add(Me.chkBackupThu)
        Me.Controls.Add(Me.chkBackupWed)
        Me.Controls.Add(Me.chkBackupTue)
        Me.Controls.Add(Me.chkBackupMon)
        Me.Controls.Add(Me.chkBackupSun)
        Me.Controls.Add(Me.numBackupRetention)
        Me.Controls.Add(Me.chkAutoBackup)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lstTrackPeriod)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lstProbeInterval)
        Me.Controls.Add(Me.Label2)
        Me.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fSettings"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "API Settings"
        CType(Me.numBackupRetention, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lstProbeInterval As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lstTrackPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dtBackupTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents chkBackupSat As System.Windows.Forms.CheckBox
    Friend WithEvents chkBackupFri As System.Windows.Forms.CheckBox
    Friend WithEvents chkBackupThu As System.Windows.Forms.CheckBox
    Friend WithEvents chkBackupWed As System.Windows.Forms.CheckBox
    Friend WithEvents chkBackupTue As System.Windows.Forms.CheckBox
    Friend WithEvents chkBackupMon As System.Windows.Forms.CheckBox
    Friend WithEvents chkBackupSun As System.Windows.Forms.CheckBox
    Friend WithEvents numBackupRetention As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkAutoBackup As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkCheckOnStartup As System.Windows.Forms.CheckBox
    Friend WithEvents dtNextCheck As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblQuotingSoftwareImagePath As System.Windows.Forms.Label
    Friend WithEvents lblQuotingSoftware As System.Windows.Forms.Label
    Friend WithEvents lblSQLHost As System.Windows.Forms.Label
    Friend WithEvents lblSQLDatabase As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
End Class
