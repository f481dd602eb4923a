<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Pref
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Pref))
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.chkShutdown = New System.Windows.Forms.CheckBox
        Me.chkAbout = New System.Windows.Forms.CheckBox
        Me.chkDaily = New System.Windows.Forms.CheckBox
        Me.chkWeekly = New System.Windows.Forms.CheckBox
        Me.chkMonthly = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkYearly = New System.Windows.Forms.CheckBox
        Me.chkAlwaysFull = New System.Windows.Forms.CheckBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.EventLog1 = New System.Diagnostics.EventLog
        Me.GroupBox1.SuspendLayout()
        CType(Me.EventLog1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(16, 161)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(230, 65)
        Me.TextBox1.TabIndex = 5
        Me.TextBox1.TabStop = False
        Me.TextBox1.Text = resources.GetString("TextBox1.Text")
        '
        'chkShutdown
        '
        Me.chkShutdown.AutoSize = True
        Me.chkShutdown.Location = New System.Drawing.Point(16, 138)
        Me.chkShutdown.Name = "chkShutdown"
        Me.chkShutdown.Size = New System.Drawing.Size(242, 17)
        Me.chkShutdown.TabIndex = 5
        Me.chkShutdown.Text = "6. Shutdown the PC after the backup is done."
        Me.chkShutdown.UseVisualStyleBackColor = True
        '
        'chkAbout
        '
        Me.chkAbout.AutoSize = True
        Me.chkAbout.Checked = True
        Me.chkAbout.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAbout.Location = New System.Drawing.Point(28, 258)
        Me.chkAbout.Name = "chkAbout"
        Me.chkAbout.Size = New System.Drawing.Size(174, 17)
        Me.chkAbout.TabIndex = 6
        Me.chkAbout.Text = "Show the about box on startup."
        Me.chkAbout.UseVisualStyleBackColor = True
        '
        'chkDaily
        '
        Me.chkDaily.AutoSize = True
        Me.chkDaily.Location = New System.Drawing.Point(16, 19)
        Me.chkDaily.Name = "chkDaily"
        Me.chkDaily.Size = New System.Drawing.Size(228, 17)
        Me.chkDaily.TabIndex = 0
        Me.chkDaily.Text = "1. Don't perform Daily Incremental Backup."
        Me.chkDaily.UseVisualStyleBackColor = True
        '
        'chkWeekly
        '
        Me.chkWeekly.AutoSize = True
        Me.chkWeekly.Location = New System.Drawing.Point(16, 43)
        Me.chkWeekly.Name = "chkWeekly"
        Me.chkWeekly.Size = New System.Drawing.Size(234, 17)
        Me.chkWeekly.TabIndex = 1
        Me.chkWeekly.Text = "2. Don't perform weekly Sunday full backup."
        Me.chkWeekly.UseVisualStyleBackColor = True
        '
        'chkMonthly
        '
        Me.chkMonthly.AutoSize = True
        Me.chkMonthly.Location = New System.Drawing.Point(16, 67)
        Me.chkMonthly.Name = "chkMonthly"
        Me.chkMonthly.Size = New System.Drawing.Size(199, 17)
        Me.chkMonthly.TabIndex = 2
        Me.chkMonthly.Text = "3. Don't perform Monthly full backup."
        Me.ToolTip1.SetToolTip(Me.chkMonthly, "If checked soloBackup will not perform 1st day of month full backups.")
        Me.chkMonthly.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.chkShutdown)
        Me.GroupBox1.Controls.Add(Me.chkDaily)
        Me.GroupBox1.Controls.Add(Me.chkYearly)
        Me.GroupBox1.Controls.Add(Me.chkWeekly)
        Me.GroupBox1.Controls.Add(Me.chkMonthly)
        Me.GroupBox1.Controls.Add(Me.chkAlwaysFull)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(268, 228)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Backup Options:"
        '
        'chkYearly
        '
        Me.chkYearly.AutoSize = True
        Me.chkYearly.Location = New System.Drawing.Point(16, 91)
        Me.chkYearly.Name = "chkYearly"
        Me.chkYearly.Size = New System.Drawing.Size(225, 17)
        Me.chkYearly.TabIndex = 3
        Me.chkYearly.Text = "4. Don't perform Jan. 1st. Backup archive."
        Me.chkYearly.UseVisualStyleBackColor = True
        '
        'chkAlwaysFull
        '
        Me.chkAlwaysFull.AutoSize = True
        Me.chkAlwaysFull.Location = New System.Drawing.Point(16, 115)
        Me.chkAlwaysFull.Name = "chkAlwaysFull"
        Me.chkAlwaysFull.Size = New System.Drawing.Size(190, 17)
        Me.chkAlwaysFull.TabIndex = 4
        Me.chkAlwaysFull.Text = "5. Always perform normal backups."
        Me.ToolTip1.SetToolTip(Me.chkAlwaysFull, "This will cause soloBackup to perform normal backups Mon-Sat instead of Increment" & _
                "al’s and will consume more backup storage space. This has no effect if option 1 i" & _
                "s selected.")
        Me.chkAlwaysFull.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(59, 281)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "Save"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(140, 281)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 8
        Me.Button2.Text = "Cancel"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'EventLog1
        '
        Me.EventLog1.SynchronizingObject = Me
        '
        'Pref
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 316)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.chkAbout)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(300, 350)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(300, 350)
        Me.Name = "Pref"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Backup Preferences"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.EventLog1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents chkShutdown As System.Windows.Forms.CheckBox
    Friend WithEvents chkAbout As System.Windows.Forms.CheckBox
    Friend WithEvents chkDaily As System.Windows.Forms.CheckBox
    Friend WithEvents chkWeekly As System.Windows.Forms.CheckBox
    Friend WithEvents chkMonthly As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkYearly As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents chkAlwaysFull As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents EventLog1 As System.Diagnostics.EventLog
End Class
