<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class fEventLog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.txtLog = New System.Windows.Forms.RichTextBox()
        Me.chkLogAll = New System.Windows.Forms.CheckBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.chkDebugMode = New System.Windows.Forms.CheckBox()
        Me.chkPauseAutoScroll = New System.Windows.Forms.CheckBox()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtLog
        '
        Me.txtLog.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLog.ForeColor = System.Drawing.Color.Black
        Me.txtLog.Location = New System.Drawing.Point(12, 31)
        Me.txtLog.Name = "txtLog"
        Me.txtLog.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtLog.Size = New System.Drawing.Size(262, 256)
        Me.txtLog.TabIndex = 0
        Me.txtLog.Text = ""
        '
        'chkLogAll
        '
        Me.chkLogAll.AutoSize = True
        Me.chkLogAll.Location = New System.Drawing.Point(3, 3)
        Me.chkLogAll.Name = "chkLogAll"
        Me.chkLogAll.Padding = New System.Windows.Forms.Padding(0, 10, 10, 10)
        Me.chkLogAll.Size = New System.Drawing.Size(67, 38)
        Me.chkLogAll.TabIndex = 1
        Me.chkLogAll.Text = "Log all"
        Me.chkLogAll.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.chkLogAll)
        Me.FlowLayoutPanel1.Controls.Add(Me.chkDebugMode)
        Me.FlowLayoutPanel1.Controls.Add(Me.chkPauseAutoScroll)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(10, 346)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(409, 46)
        Me.FlowLayoutPanel1.TabIndex = 2
        '
        'chkDebugMode
        '
        Me.chkDebugMode.AutoSize = True
        Me.chkDebugMode.Location = New System.Drawing.Point(76, 3)
        Me.chkDebugMode.Name = "chkDebugMode"
        Me.chkDebugMode.Padding = New System.Windows.Forms.Padding(0, 10, 10, 10)
        Me.chkDebugMode.Size = New System.Drawing.Size(96, 38)
        Me.chkDebugMode.TabIndex = 2
        Me.chkDebugMode.Text = "Debug mode"
        Me.chkDebugMode.UseVisualStyleBackColor = True
        '
        'chkPauseAutoScroll
        '
        Me.chkPauseAutoScroll.AutoSize = True
        Me.chkPauseAutoScroll.Location = New System.Drawing.Point(178, 3)
        Me.chkPauseAutoScroll.Name = "chkPauseAutoScroll"
        Me.chkPauseAutoScroll.Padding = New System.Windows.Forms.Padding(0, 10, 10, 10)
        Me.chkPauseAutoScroll.Size = New System.Drawing.Size(119, 38)
        Me.chkPauseAutoScroll.TabIndex = 3
        Me.chkPauseAutoScroll.Text = "Pause auto scroll"
        Me.chkPauseAutoScroll.UseVisualStyleBackColor = True
        '
        'fEventLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(429, 402)
        Me.Controls.Add(Me.txtLog)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "fEventLog"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "fEventLog"
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtLog As System.Windows.Forms.RichTextBox
    Friend WithEvents chkLogAll As System.Windows.Forms.CheckBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents chkDebugMode As System.Windows.Forms.CheckBox
    Friend WithEvents chkPauseAutoScroll As System.Windows.Forms.CheckBox
End Class
