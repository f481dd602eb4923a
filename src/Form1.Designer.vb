<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.txtSelections = New System.Windows.Forms.TextBox
        Me.txtDest = New System.Windows.Forms.TextBox
        Me.LabelSelection = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.ButtonDest = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.chkSysState = New System.Windows.Forms.CheckBox
        Me.txtExclude = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.butExlude = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PreferencesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.EMailSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExploreBackupFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LaunchWindowsBackupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RunBackupNowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InstructionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReleaseNotesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RequestALicenseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnterLicenseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GenerateLicenseRequestFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EventLog1 = New System.Diagnostics.EventLog
        Me.MenuStrip1.SuspendLayout()
        CType(Me.EventLog1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtSelections
        '
        Me.txtSelections.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSelections.Location = New System.Drawing.Point(8, 48)
        Me.txtSelections.Multiline = True
        Me.txtSelections.Name = "txtSelections"
        Me.txtSelections.ReadOnly = True
        Me.txtSelections.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtSelections.Size = New System.Drawing.Size(276, 47)
        Me.txtSelections.TabIndex = 0
        Me.txtSelections.TabStop = False
        Me.ToolTip1.SetToolTip(Me.txtSelections, "List of drive/files that will be backed up.")
        '
        'txtDest
        '
        Me.txtDest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtDest.Location = New System.Drawing.Point(8, 269)
        Me.txtDest.Name = "txtDest"
        Me.txtDest.ReadOnly = True
        Me.txtDest.Size = New System.Drawing.Size(276, 20)
        Me.txtDest.TabIndex = 6
        Me.txtDest.TabStop = False
        Me.ToolTip1.SetToolTip(Me.txtDest, "Location that the backup will be saved to.")
        '
        'LabelSelection
        '
        Me.LabelSelection.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelSelection.Location = New System.Drawing.Point(8, 32)
        Me.LabelSelection.Name = "LabelSelection"
        Me.LabelSelection.Size = New System.Drawing.Size(113, 13)
        Me.LabelSelection.TabIndex = 2
        Me.LabelSelection.Text = "Selections for backup:"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 253)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Destination:"
        '
        'Button1
        '
        Me.Button1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(8, 101)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(76, 24)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "&Browse"
        Me.ToolTip1.SetToolTip(Me.Button1, "Make one selection from the browse window, click OK and to select additional driv" & _
                "es or files click Browes again.")
        '
        'FolderBrowserDialog1
        '
        Me.FolderBrowserDialog1.RootFolder = System.Environment.SpecialFolder.DesktopDirectory
        '
        'ButtonDest
        '
        Me.ButtonDest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonDest.Location = New System.Drawing.Point(8, 295)
        Me.ButtonDest.Name = "ButtonDest"
        Me.ButtonDest.Size = New System.Drawing.Size(76, 24)
        Me.ButtonDest.TabIndex = 7
        Me.ButtonDest.Text = "B&rowse"
        Me.ToolTip1.SetToolTip(Me.ButtonDest, "Using the browse window select where you want your backups to be saved.")
        '
        'cmdSave
        '
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Location = New System.Drawing.Point(196, 329)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(88, 24)
        Me.cmdSave.TabIndex = 10
        Me.cmdSave.Text = "&Close"
        '
        'chkSysState
        '
        Me.chkSysState.Checked = True
        Me.chkSysState.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSysState.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSysState.Location = New System.Drawing.Point(8, 128)
        Me.chkSysState.Name = "chkSysState"
        Me.chkSysState.Size = New System.Drawing.Size(76, 31)
        Me.chkSysState.TabIndex = 1
        Me.chkSysState.TabStop = False
        Me.chkSysState.Text = "System State"
        Me.ToolTip1.SetToolTip(Me.chkSysState, "Perform a full system state backup.")
        '
        'txtExclude
        '
        Me.txtExclude.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtExclude.Location = New System.Drawing.Point(8, 175)
        Me.txtExclude.Multiline = True
        Me.txtExclude.Name = "txtExclude"
        Me.txtExclude.ReadOnly = True
        Me.txtExclude.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtExclude.Size = New System.Drawing.Size(276, 43)
        Me.txtExclude.TabIndex = 3
        Me.txtExclude.TabStop = False
        Me.ToolTip1.SetToolTip(Me.txtExclude, "Directories, their sub directories and files to exclude from the backup.")
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 159)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(113, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Exclude from Backup:"
        '
        'butExlude
        '
        Me.butExlude.ForeColor = System.Drawing.SystemColors.ControlText
        Me.butExlude.Location = New System.Drawing.Point(8, 224)
        Me.butExlude.Name = "butExlude"
        Me.butExlude.Size = New System.Drawing.Size(76, 24)
        Me.butExlude.TabIndex = 4
        Me.butExlude.Text = "E&xclusions"
        Me.ToolTip1.SetToolTip(Me.butExlude, "Make one selection from the browse window, click OK and to select additional driv" & _
                "es or files click Browse again.")
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        '
        'Button3
        '
        Me.Button3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button3.Location = New System.Drawing.Point(90, 101)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(71, 24)
        Me.Button3.TabIndex = 22
        Me.Button3.TabStop = False
        Me.Button3.Text = "Clear"
        Me.ToolTip1.SetToolTip(Me.Button3, "Clear the current Selections.")
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button4.Location = New System.Drawing.Point(90, 225)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(71, 23)
        Me.Button4.TabIndex = 5
        Me.Button4.TabStop = False
        Me.Button4.Text = "Clear"
        Me.ToolTip1.SetToolTip(Me.Button4, "Clear the current exclusions.")
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(90, 296)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(71, 23)
        Me.Button5.TabIndex = 8
        Me.Button5.TabStop = False
        Me.Button5.Text = "Clear"
        Me.ToolTip1.SetToolTip(Me.Button5, "Clear the destination.")
        Me.Button5.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.OptionsToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(292, 24)
        Me.MenuStrip1.TabIndex = 23
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PreferencesToolStripMenuItem, Me.ToolStripSeparator1, Me.EMailSettingsToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(56, 20)
        Me.OptionsToolStripMenuItem.Text = "&Options"
        '
        'PreferencesToolStripMenuItem
        '
        Me.PreferencesToolStripMenuItem.Name = "PreferencesToolStripMenuItem"
        Me.PreferencesToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.PreferencesToolStripMenuItem.Text = "&Preferences"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(148, 6)
        '
        'EMailSettingsToolStripMenuItem
        '
        Me.EMailSettingsToolStripMenuItem.Name = "EMailSettingsToolStripMenuItem"
        Me.EMailSettingsToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.EMailSettingsToolStripMenuItem.Text = "&eMail Settings"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExploreBackupFilesToolStripMenuItem, Me.LaunchWindowsBackupToolStripMenuItem, Me.RunBackupNowToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ToolsToolStripMenuItem.Text = "&Tools"
        '
        'ExploreBackupFilesToolStripMenuItem
        '
        Me.ExploreBackupFilesToolStripMenuItem.Name = "ExploreBackupFilesToolStripMenuItem"
        Me.ExploreBackupFilesToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.ExploreBackupFilesToolStripMenuItem.Text = "&Explore Backup Files"
        '
        'LaunchWindowsBackupToolStripMenuItem
        '
        Me.LaunchWindowsBackupToolStripMenuItem.Name = "LaunchWindowsBackupToolStripMenuItem"
        Me.LaunchWindowsBackupToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.LaunchWindowsBackupToolStripMenuItem.Text = "Launch Windows &Backup"
        '
        'RunBackupNowToolStripMenuItem
        '
        Me.RunBackupNowToolStripMenuItem.Name = "RunBackupNowToolStripMenuItem"
        Me.RunBackupNowToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.RunBackupNowToolStripMenuItem.Text = "Run Backup Now"
        Me.RunBackupNowToolStripMenuItem.ToolTipText = "Run a backup job now!"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem, Me.InstructionsToolStripMenuItem, Me.ReleaseNotesToolStripMenuItem, Me.RequestALicenseToolStripMenuItem, Me.EnterLicenseToolStripMenuItem, Me.GenerateLicenseRequestFileToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.AboutToolStripMenuItem.Text = "&About"
        '
        'InstructionsToolStripMenuItem
        '
        Me.InstructionsToolStripMenuItem.Name = "InstructionsToolStripMenuItem"
        Me.InstructionsToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.InstructionsToolStripMenuItem.Text = "&Instructions"
        '
        'ReleaseNotesToolStripMenuItem
        '
        Me.ReleaseNotesToolStripMenuItem.Name = "ReleaseNotesToolStripMenuItem"
        Me.ReleaseNotesToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.ReleaseNotesToolStripMenuItem.Text = "Release &Notes"
        '
        'RequestALicenseToolStripMenuItem
        '
        Me.RequestALicenseToolStripMenuItem.Name = "RequestALicenseToolStripMenuItem"
        Me.RequestALicenseToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.RequestALicenseToolStripMenuItem.Text = "&Request a License"
        Me.RequestALicenseToolStripMenuItem.ToolTipText = "A valid email server (‘Options’, ‘Email Settings’) must be configured in order to" & _
            " request a license."
        '
        'EnterLicenseToolStripMenuItem
        '
        Me.EnterLicenseToolStripMenuItem.Name = "EnterLicenseToolStripMenuItem"
        Me.EnterLicenseToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.EnterLicenseToolStripMenuItem.Text = "&Enter License"
        '
        'GenerateLicenseRequestFileToolStripMenuItem
        '
        Me.GenerateLicenseRequestFileToolStripMenuItem.Name = "GenerateLicenseRequestFileToolStripMenuItem"
        Me.GenerateLicenseRequestFileToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.GenerateLicenseRequestFileToolStripMenuItem.Text = "Generate License Request File"
        Me.GenerateLicenseRequestFileToolStripMenuItem.ToolTipText = "Use this if you don't have email options configure. You can manually attach the l" & _
            "r.txt to and email and send it to support@ralvibex.example"
        '
        'EventLog1
        '
        Me.EventLog1.SynchronizingObject = Me
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(292, 366)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.butExlude)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtExclude)
        Me.Controls.Add(Me.chkSysState)
        Me.Controls.Add(Me.txtDest)
        Me.Controls.Add(Me.txtSelections)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.ButtonDest)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LabelSelection)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(300, 400)
        Me.MinimumSize = New System.Drawing.Size(300, 400)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "soloBackup"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.EventLog1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ButtonDest As System.Windows.Forms.Button
    Friend WithEvents txtDest As System.Windows.Forms.TextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents chkSysState As System.Windows.Forms.CheckBox
    Friend WithEvents txtSelections As System.Windows.Forms.TextBox
    Friend WithEvents LabelSelection As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtExclude As System.Windows.Forms.TextBox
    Friend WithEvents butExlude As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InstructionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReleaseNotesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreferencesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EventLog1 As System.Diagnostics.EventLog
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EMailSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RequestALicenseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnterLicenseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LaunchWindowsBackupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExploreBackupFilesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GenerateLicenseRequestFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RunBackupNowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
