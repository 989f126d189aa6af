<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fSettings2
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lstProbeInterval = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstQuotingSoftware = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblClientCode = New System.Windows.Forms.Label()
        Me.pnlSyncPath = New System.Windows.Forms.Panel()
        Me.btnClearSyncPath = New System.Windows.Forms.Button()
        Me.btnSyncPath = New System.Windows.Forms.Button()
        Me.txtSyncPath = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pnlImagePath = New System.Windows.Forms.Panel()
        Me.btnClearImagePath = New System.Windows.Forms.Button()
        Me.btnImagePath = New System.Windows.Forms.Button()
        Me.txtImagePath = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.pnlSyncPath.SuspendLayout()
        Me.pnlImagePath.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(11, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(143, 16)
        Me.Label2.TabIndex = 82
        Me.Label2.Text = "Check for images every"
        '
        'lstProbeInterval
        '
        Me.lstProbeInterval.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstProbeInterval.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.lstProbeInterval.FormattingEnabled = True
        Me.lstProbeInterval.Items.AddRange(New Object() {"10", "15", "30", "60"})
        Me.lstProbeInterval.Location = New System.Drawing.Point(160, 51)
        Me.lstProbeInterval.Name = "lstProbeInterval"
        Me.lstProbeInterval.Size = New System.Drawing.Size(49, 24)
        Me.lstProbeInterval.TabIndex = 80
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(215, 55)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(57, 16)
        Me.Label9.TabIndex = 81
        Me.Label9.Text = "seconds"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(4, 17)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(180, 22)
        Me.Label6.TabIndex = 83
        Me.Label6.Text = "Image Plus Settings"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(11, 91)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(107, 16)
        Me.Label1.TabIndex = 84
        Me.Label1.Text = "Quoting Software"
        '
        'lstQuotingSoftware
        '
        Me.lstQuotingSoftware.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstQuotingSoftware.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.lstQuotingSoftware.FormattingEnabled = True
        Me.lstQuotingSoftware.Items.AddRange(New Object() {""})
        Me.lstQuotingSoftware.Location = New System.Drawing.Point(160, 87)
        Me.lstQuotingSoftware.Name = "lstQuotingSoftware"
        Me.lstQuotingSoftware.Size = New System.Drawing.Size(176, 24)
        Me.lstQuotingSoftware.TabIndex = 85
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(4, 203)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(153, 22)
        Me.Label5.TabIndex = 90
        Me.Label5.Text = "Account Settings"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label7.ForeColor = System.Drawing.Color.DimGray
        Me.Label7.Location = New System.Drawing.Point(11, 242)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 16)
        Me.Label7.TabIndex = 91
        Me.Label7.Text = "Client Code"
        '
        'lblClientCode
        '
        Me.lblClientCode.AutoSize = True
        Me.lblClientCode.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.lblClientCode.ForeColor = System.Drawing.Color.Black
        Me.lblClientCode.Location = New System.Drawing.Point(116, 242)
        Me.lblClientCode.Name = "lblClientCode"
        Me.lblClientCode.Size = New System.Drawing.Size(75, 16)
        Me.lblClientCode.TabIndex = 92
        Me.lblClientCode.Text = "Client Code"
        '
        'pnlSyncPath
        '
        Me.pnlSyncPath.Controls.Add(Me.btnClearSyncPath)
        Me.pnlSyncPath.Controls.Add(Me.btnSyncPath)
        Me.pnlSyncPath.Controls.Add(Me.txtSyncPath)
        Me.pnlSyncPath.Controls.Add(Me.Label3)
        Me.pnlSyncPath.Location = New System.Drawing.Point(-7, 117)
        Me.pnlSyncPath.Name = "pnlSyncPath"
        Me.pnlSyncPath.Size = New System.Drawing.Size(500, 33)
        Me.pnlSyncPath.TabIndex = 93
        '
        'btnClearSyncPath
        '
        Me.btnClearSyncPath.Image = My.Resources.Resources.icon_delete
        Me.btnClearSyncPath.Location = New System.Drawing.Point(467, 4)
        Me.btnClearSyncPath.Name = "btnClearSyncPath"
        Me.btnClearSyncPath.Size = New System.Drawing.Size(24, 24)
        Me.btnClearSyncPath.TabIndex = 97
        Me.btnClearSyncPath.UseVisualStyleBackColor = True
        '
        'btnSyncPath
        '
        Me.btnSyncPath.Image = My.Resources.Resources.icon_browse
        Me.btnSyncPath.Location = New System.Drawing.Point(442, 4)
        Me.btnSyncPath.Name = "btnSyncPath"
        Me.btnSyncPath.Size = New System.Drawing.Size(24, 24)
        Me.btnSyncPath.TabIndex = 96
        Me.btnSyncPath.UseVisualStyleBackColor = True
        '
        'txtSyncPath
        '
        Me.txtSyncPath.Location = New System.Drawing.Point(167, 5)
        Me.txtSyncPath.Name = "txtSyncPath"
        Me.txtSyncPath.Size = New System.Drawing.Size(265, 22)
        Me.txtSyncPath.TabIndex = 95
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(18, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 16)
        Me.Label3.TabIndex = 94
        Me.Label3.Text = "Sync Path"
        '
        'pnlImagePath
        '
        Me.pnlImagePath.Controls.Add(Me.btnClearImagePath)
        Me.pnlImagePath.Controls.Add(Me.btnImagePath)
        Me.pnlImagePath.Controls.Add(Me.txtImagePath)
        Me.pnlImagePath.Controls.Add(Me.Label4)
        Me.pnlImagePath.Location = New System.Drawing.Point(-7, 153)
        Me.pnlImagePath.Name = "pnlImagePath"
        Me.pnlImagePath.Size = New System.Drawing.Size(500, 33)
        Me.pnlImagePath.TabIndex = 96
        '
        'btnClearImagePath
        '
        Me.btnClearImagePath.Image = My.Resources.Resources.icon_delete
        Me.btnClearImagePath.Location = New System.Drawing.Point(467, 4)
        Me.btnClearImagePath.Name = "btnClearImagePath"
        Me.btnClearImagePath.Size = New System.Drawing.Size(24, 24)
        Me.btnClearImagePath.TabIndex = 99
        Me.btnClearImagePath.UseVisualStyleBackColor = True
        '
        'btnImagePath
        '
        Me.btnImagePath.Image = My.Resources.Resources.icon_browse
        Me.btnImagePath.Location = New System.Drawing.Point(442, 4)
        Me.btnImagePath.Name = "btnImagePath"
        Me.btnImagePath.Size = New System.Drawing.Size(24, 24)
        Me.btnImagePath.TabIndex = 98
        Me.btnImagePath.UseVisualStyleBackColor = True
        '
        'txtImagePath
        '
        Me.txtImagePath.Location = New System.Drawing.Point(167, 5)
        Me.txtImagePath.Name = "txtImagePath"
        Me.txtImagePath.Size = New System.Drawing.Size(265, 22)
        Me.txtImagePath.TabIndex = 95
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(18, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 16)
        Me.Label4.TabIndex = 94
        Me.Label4.Text = "Image Path"
        '
        'fSettings2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(500, 321)
        Me.Controls.Add(Me.pnlImagePath)
        Me.Controls.Add(Me.pnlSyncPath)
        Me.Controls.Add(Me.lblClientCode)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lstQuotingSoftware)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lstProbeInterval)
        Me.Controls.Add(Me.Label9)
        Me.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fSettings2"
        Me.Text = "fSettings2"
        Me.pnlSyncPath.ResumeLayout(False)
        Me.pnlSyncPath.PerformLayout()
        Me.pnlImagePath.ResumeLayout(False)
        Me.pnlImagePath.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstProbeInterval As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstQuotingSoftware As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents lblClientCode As Label
    Friend WithEvents pnlSyncPath As Panel
    Friend WithEvents txtSyncPath As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents pnlImagePath As Panel
    Friend WithEvents txtImagePath As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents btnSyncPath As Button
    Friend WithEvents btnClearSyncPath As Button
    Friend WithEvents btnClearImagePath As Button
    Friend WithEvents btnImagePath As Button
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
End Class
