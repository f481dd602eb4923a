<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ePref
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ePref))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtMailServer = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.txtUsername = New System.Windows.Forms.TextBox
        Me.chkDefaultCred = New System.Windows.Forms.CheckBox
        Me.txtMailRecpt = New System.Windows.Forms.TextBox
        Me.chkEnabled = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Save = New System.Windows.Forms.Button
        Me.Cancel = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.EventLog1 = New System.Diagnostics.EventLog
        Me.GroupBox1.SuspendLayout()
        CType(Me.EventLog1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtMailServer)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtPassword)
        Me.GroupBox1.Controls.Add(Me.txtUsername)
        Me.GroupBox1.Controls.Add(Me.chkDefaultCred)
        Me.GroupBox1.Controls.Add(Me.txtMailRecpt)
        Me.GroupBox1.Controls.Add(Me.chkEnabled)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(268, 290)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "eMail Notification Settings"
        '
        'txtMailServer
        '
        Me.txtMailServer.Location = New System.Drawing.Point(40, 87)
        Me.txtMailServer.Name = "txtMailServer"
        Me.txtMailServer.Size = New System.Drawing.Size(179, 20)
        Me.txtMailServer.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtMailServer, "Enter the smtp email server to route outgoing emai thru. For a port other than 25" & _
                " add "":port#"" to use to the end of the server.")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(37, 109)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(0, 9)
        Me.Label5.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(39, 234)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(169, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Password or blank for anonymous."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(39, 193)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(171, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Username or blank for anonymous."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(39, 129)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(169, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Recipient: i.e. name@domain.com"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(40, 71)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(164, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "eMail Server FQDN or IP address"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(39, 250)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(179, 20)
        Me.txtPassword.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtPassword, "Enter your smtp email server login password.")
        '
        'txtUsername
        '
        Me.txtUsername.Location = New System.Drawing.Point(39, 209)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(179, 20)
        Me.txtUsername.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtUsername, "If your smtp email server requires a username enter it here.")
        '
        'chkDefaultCred
        '
        Me.chkDefaultCred.AutoSize = True
        Me.chkDefaultCred.Location = New System.Drawing.Point(39, 171)
        Me.chkDefaultCred.Name = "chkDefaultCred"
        Me.chkDefaultCred.Size = New System.Drawing.Size(179, 17)
        Me.chkDefaultCred.TabIndex = 3
        Me.chkDefaultCred.Text = "Use cached network credentials"
        Me.ToolTip1.SetToolTip(Me.chkDefaultCred, "This will use your cached username and password to authenticate with the smtp serv" & _
                "er.")
        Me.chkDefaultCred.UseVisualStyleBackColor = True
        '
        'txtMailRecpt
        '
        Me.txtMailRecpt.Location = New System.Drawing.Point(39, 145)
        Me.txtMailRecpt.Name = "txtMailRecpt"
        Me.txtMailRecpt.Size = New System.Drawing.Size(179, 20)
        Me.txtMailRecpt.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtMailRecpt, "Enter the receipients email address you want to send the results to. Email multip" & _
                "le people using , as a seperator.")
        '
        'chkEnabled
        '
        Me.chkEnabled.AutoSize = True
        Me.chkEnabled.Location = New System.Drawing.Point(40, 37)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Size = New System.Drawing.Size(143, 17)
        Me.chkEnabled.TabIndex = 0
        Me.chkEnabled.Text = "Enable eMail Notification"
        Me.ToolTip1.SetToolTip(Me.chkEnabled, "Enable email notifcation of soloBackup results.")
        Me.chkEnabled.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.4!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label6.Location = New System.Drawing.Point(43, 109)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(178, 12)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "i.e. emailserver.com:3395 for special port)"
        '
        'Save
        '
        Me.Save.Location = New System.Drawing.Point(65, 308)
        Me.Save.Name = "Save"
        Me.Save.Size = New System.Drawing.Size(75, 23)
        Me.Save.TabIndex = 1
        Me.Save.Text = "&Save"
        Me.Save.UseVisualStyleBackColor = True
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(146, 308)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Cancel.TabIndex = 2
        Me.Cancel.Text = "&Cancel"
        Me.Cancel.UseVisualStyleBackColor = True
        '
        'EventLog1
        '
        Me.EventLog1.SynchronizingObject = Me
        '
        'ePref
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(292, 336)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.Save)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(300, 370)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(300, 370)
        Me.Name = "ePref"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "eMail Preferences"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.EventLog1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents txtMailRecpt As System.Windows.Forms.TextBox
    Friend WithEvents txtMailServer As System.Windows.Forms.TextBox
    Friend WithEvents txtUsername As System.Windows.Forms.TextBox
    Friend WithEvents chkDefaultCred As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents Save As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents EventLog1 As System.Diagnostics.EventLog
End Class
