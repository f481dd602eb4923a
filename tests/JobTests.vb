Imports soloBackup

''' <summary>One test a job of the program, run through its own forms as a user runs them.</summary>
Public Class JobTests

    ''' <summary>
    ''' Gives the bytes Form1's own converter makes from text, so selection files written or
    ''' compared here match what the program writes and reads.
    ''' </summary>
    Private Shared Function Unicode(ByVal text As String) As Byte()
        Return Form1.ConvertStringToByteArray(text)
    End Function

    ''' <summary>
    ''' Set up as EnterLic.OK_Click sets up its CryptoMod: Rijndael, salt and IV from soloBackup.exe
    ''' in the program folder, and sbl.dat as the file. DecryptFile with any password other than the
    ''' one the record was encrypted with throws CryptographicException and leaves the file as it
    ''' was.
    ''' </summary>
    Private Shared Function Licence(ByVal password As String) As CryptoMod
        Dim crypto As New CryptoMod("Rijndael")
        crypto.SaltIVFile = InFolder("soloBackup.exe")
        crypto.SourceFileName = InFolder("sbl.dat")
        crypto.Password = password
        Return crypto
    End Function

    ''' <summary>Saves a backup set of one folder (with a "skip" folder excluded) to dest.</summary>
    Private Shared Function SavedSet(ByVal files As String) As String
        ' Creating the "skip" path also creates "data". keep.txt and left.txt later show in an
        ' archive listing which side of the exclusion a file fell on.
        Directory.CreateDirectory(Path.Combine(files, "data", "skip"))
        File.WriteAllText(Path.Combine(files, "data", "keep.txt"), "keep")
        File.WriteAllText(Path.Combine(files, "data", "skip", "left.txt"), "left")
        Dim form = Start()
        form.txtSelections.Text = Path.Combine(files, "data")
        ' An exclusion line is the folder followed by " /Exclude", the same form the exclusion
        ' browse button writes.
        form.txtExclude.Text = Path.Combine(files, "data", "skip") & " /Exclude"
        form.txtDest.Text = Path.Combine(files, "dest") & "\soloBackup\pc"
        ' "No" declines the scheduled job that Save offers; "Yes" would open LoginForm1 instead.
        Click(form.cmdSave, "No")
        Return Path.Combine(files, "dest", "soloBackup", "pc")
    End Function

    ''' <summary>
    ''' Reads the member list of a .bkf archive through "tar tf". ReadToEnd returns only once tar
    ''' closes its output, so the listing is whole.
    ''' </summary>
    Private Shared Function Archived(ByVal archive As String) As String
        Using tar = Process.Start(New ProcessStartInfo("tar", "tf """ & archive & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Return tar.StandardOutput.ReadToEnd
        End Using
    End Function

    ''' <summary>
    ''' Saves a set, checks noSunday and noMonthly, and saves the settings before the second Start
    ''' so the new form reads them. The hidden form afterwards is the sign that the run finished.
    ''' </summary>
    Friend Shared Function RunBackupNow(ByVal files As String) As String
        Dim dest = SavedSet(files)
        Settings.noSunday = "Checked"
        Settings.noMonthly = "Checked"
        Settings.Save()
        Dim form = Start()
        Click(form.RunBackupNowToolStripMenuItem)
        Assert.False(form.Visible)
        Return dest
    End Function

    <Fact>
    Public Sub FirstStartEncryptsTheLicenceRecordAndFillsTheWindow()
        ' Fresh deletes sbl.dat, so this start meets no licence record; "License Error..." is
        ' expected to be the only box.
        Fresh()
        Settings.DestFolder = "/backups\soloBackup\pc"
        Dim form = Start()
        Assert.Equal({"License Error..."}, Shown)
        Assert.Equal("/backups\soloBackup\pc", form.txtDest.Text)
        Assert.Equal(CheckState.Checked, form.chkSysState.CheckState)
        Assert.Equal("Unlicensed", Settings.Licensed)
        ' Reload reads the stored settings back, so showAbout is checked as saved by the start and
        ' not as held in memory.
        Settings.Reload()
        Assert.Equal("Checked", Settings.showAbout)
        ' The plain "Unlicensed" text must not be readable, which shows the record was written
        ' encrypted.
        Assert.DoesNotContain("Unlicensed", File.ReadAllText(InFolder("sbl.dat")))
        ' An unlicensed record opens with "*" followed by InstallDate's short date; line index 2
        ' holds the licence state, the same line EnterLic reads.
        Licence("*" & Settings.InstallDate.ToShortDateString).DecryptFile()
        Assert.Equal("Unlicensed", File.ReadAllLines(InFolder("sbl.dat"))(2))
    End Sub

    <Fact>
    Public Sub LicensedCopyWhoseRecordDoesNotOpenReverts()
        Fresh()
        ' This text is not a record the licence password can open, yet the settings claim a
        ' licensed copy.
        File.WriteAllText(InFolder("sbl.dat"), "not a licence")
        Settings.Licensed = "Licensed"
        Settings.LicenseNumber = "12345"
        Start()
        ' Contains rather than Equal, so other boxes the start shows don't matter; the copy must
        ' drop to Unlicensed and leave a new unlicensed record.
        Assert.Contains("soloBackup Error:", Shown)
        Assert.Equal("Unlicensed", Settings.Licensed)
        Licence("*" & Settings.InstallDate.ToShortDateString).DecryptFile()
        Assert.Equal("Unlicensed", File.ReadAllLines(InFolder("sbl.dat"))(2))
    End Sub

    <Fact>
    Public Sub BrowseAddsSelectionsRefusesDuplicatesAndClears()
        Dim files = Fresh()
        ' "a" and "ab" are chosen so one name begins with the other: adding "a" after "ab" must
        ' not count as a duplicate, while adding "a" a second time must.
        Dim a = Directory.CreateDirectory(Path.Combine(files, "a")).FullName
        Dim b = Directory.CreateDirectory(Path.Combine(files, "ab")).FullName
        Dim form = Start()
        ' A path answer starting with "/" goes into FolderBrowserDialog1.SelectedPath, and the
        ' dialog then gets OK.
        Click(form.Button1, b)
        Click(form.Button1, a)
        Assert.Equal(b & vbCrLf & a, form.txtSelections.Text)
        ' The captions come in order: the folder dialog first, then the duplicate warning; the
        ' selections stay as they were.
        Assert.Equal({"Browse For Folder", "Duplication:"}, Click(form.Button1, a))
        Assert.Equal(b & vbCrLf & a, form.txtSelections.Text)
        form.Button3.PerformClick()
        Assert.Equal("", form.txtSelections.Text)
    End Sub

    <Fact>
    Public Sub ExclusionsRefuseSelectionsAndDuplicatesAndClear()
        Dim files = Fresh()
        Dim data = Directory.CreateDirectory(Path.Combine(files, "data")).FullName
        Dim skip = Directory.CreateDirectory(Path.Combine(data, "skip")).FullName
        Dim form = Start()
        ' The second selection is the skip folder's name with "2" added, so it begins with the
        ' skip path but is a different folder.
        form.txtSelections.Text = data & vbCrLf & skip & "2"
        ' A folder that is itself a selection can't be excluded; the skip folder can, and a second
        ' try at it is refused as a duplicate.
        Assert.Equal({"Browse For Folder", "Error:"}, Click(form.butExlude, data))
        Click(form.butExlude, skip)
        Assert.Equal(skip & " /Exclude", form.txtExclude.Text)
        Assert.Equal({"Browse For Folder", "Duplicate:"}, Click(form.butExlude, skip))
        form.Button4.PerformClick()
        Assert.Equal("", form.txtExclude.Text)
    End Sub

    <Fact>
    Public Sub DestinationGetsTheComputerFolderAndClears()
        Dim files = Fresh()
        Dim form = Start()
        Click(form.ButtonDest, files)
        ' The chosen folder gets "\soloBackup\" and the machine name appended.
        Assert.Equal(files & "\soloBackup\" & Environment.MachineName, form.txtDest.Text)
        form.Button5.PerformClick()
        Assert.Equal("", form.txtDest.Text)
    End Sub

    <Fact>
    Public Sub SaveWritesTheSetAndTheNextStartAsksNothing()
        Dim files = Fresh()
        ' A selection file that differs from the saved settings, answered "No" at start so the
        ' settings are kept.
        File.WriteAllBytes(InFolder("soloBackup.bks"), Unicode("/old"))
        Dim form = Start("No")
        Assert.Equal("&Save", form.cmdSave.Text)
        ' With no selections or destination, Save only shows "Settings not saved!".
        Assert.Equal({"Settings not saved!"}, Click(form.cmdSave))
        form.txtSelections.Text = "/data"
        form.txtDest.Text = files & "\dest"
        ' The box opened after a save has an empty caption. The file then holds the selections and
        ' a "SystemState" line, because the system state box starts checked.
        Assert.Equal({""}, Click(form.cmdSave, "No"))
        Assert.Equal(Unicode("/data" & vbCrLf & "SystemState"), File.ReadAllBytes(InFolder("soloBackup.bks")))
        Assert.Equal("/data", Settings.Selections)
        Assert.True(Directory.Exists(Path.Combine(files, "dest")))
        Assert.False(form.Visible)
        Start()
        ' By now the first start has written sbl.dat and the selection file matches the settings,
        ' so this start opens no box at all.
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub SaveThenYesCreatesTheDailyScheduledJob()
        Dim files = Fresh()
        Dim form = Start()
        form.txtSelections.Text = "/data"
        form.txtDest.Text = files & "\dest"
        Click(form.cmdSave, "Yes")
        Dim login = Application.OpenForms.OfType(Of LoginForm1).Single
        ' schtasks.exe is expected to record what it was asked in schtasks.log under HOME;
        ' deleting it first means its presence comes from this click alone.
        Dim records = Path.Combine(Home, "schtasks.log")
        File.Delete(records)
        ' With an empty user name and time, OK shows only the "Scheduled Job" reminder and runs
        ' nothing, so no record appears.
        Assert.Equal({"Scheduled Job"}, Click(login.OK))
        Assert.False(File.Exists(records))
        login.UsernameTextBox.Text = "bob"
        login.PasswordTextBox.Text = "secret"
        login.TimeTextBox.Text = "02:30"
        ' The same caption again, now as the success box; an exception would have shown LogEvent's
        ' box, under a different caption.
        Assert.Equal({"Scheduled Job"}, Click(login.OK))
        Dim record = File.ReadAllText(records)
        Assert.Contains("command=" & Folder & "\soloBackup.exe /B schedule=daily time=02:30 user=bob", record)
        ' The record is expected to carry the command, the schedule, the time and the user, but
        ' not the password typed.
        Assert.DoesNotContain("secret", record)
        Assert.Equal("02:30", Settings.schTime)
    End Sub

    <Fact>
    Public Sub SelectionFileChangedOutsideIsImportedOrKept()
        Fresh()
        ' A selection file with a selection, an exclusion and the SystemState line, none of them
        ' in the default settings.
        File.WriteAllBytes(InFolder("soloBackup.bks"), Unicode("/x/a" & vbCrLf & "/x/a/skip /Exclude" & vbCrLf & "SystemState"))
        Dim form = Start("Yes")
        ' "Yes" imports the file: the selection line fills txtSelections, the " /Exclude" line
        ' fills txtExclude, and Save reads "&Save" because the imported values are not yet saved.
        Assert.Equal({"License Error...", "File Import!"}, Shown)
        Assert.Equal("/x/a", form.txtSelections.Text)
        Assert.Equal("/x/a/skip /Exclude", form.txtExclude.Text)
        Assert.Equal("&Save", form.cmdSave.Text)
        form.Close()
        Settings.Selections = "/kept"
        ' "No" keeps the stored settings; txtExclude stays empty. No licence box this time, since
        ' the first start wrote sbl.dat.
        form = Start("No")
        Assert.Equal({"File Import!"}, Shown)
        Assert.Equal("/kept", form.txtSelections.Text)
        Assert.Equal("", form.txtExclude.Text)
    End Sub

    ''' <summary>
    ''' Each case pairs the date the run is given with the archive it must write under dest: a
    ''' weekday run writes the weekday's incremental set; a run on the 20th, the month's third
    ''' Sunday, writes Sunday3's weekly full set; a run on the first of a month writes that month's
    ''' full set; a run on the first of a year writes a yearly archive named for the year before.
    ''' </summary>
    <Theory>
    <InlineData("2026-12-16 10:00:00", "Incremental/Wednesday/Wednesday Incremental Backup.bkf")>
    <InlineData("2026-12-20 10:00:00", "Weekly Full/Sunday3/Sunday3 Full Backup.bkf")>
    <InlineData("2026-12-01 10:00:00", "Monthly Full/Dec/Dec Full Backup.bkf")>
    <InlineData("2027-01-01 10:00:00", "Yearly/2026/2026 Full Backup.bkf")>
    Public Sub ScheduledRunBacksUpTheDaysSet(ByVal day As String, ByVal archive As String)
        Dim dest = SavedSet(Fresh())
        ' A plain-text file sits where the Dec monthly archive goes. The Dec case can only list
        ' keep.txt if the run replaced it, and the yearly case has an older monthly set to gather.
        Directory.CreateDirectory(Path.Combine(dest, "Monthly Full", "Dec"))
        File.WriteAllText(Path.Combine(dest, "Monthly Full", "Dec", "Dec Full Backup.bkf"), "last year")
        ' The yearly set is expected only with NoYear unchecked.
        Settings.NoYear = "Unchecked"
        RunScheduled(day)
        Dim listing = Archived(Path.Combine(dest, archive))
        ' The yearly archive must hold the Monthly Full folder, and because the first of a year is
        ' also a month start, the Jan monthly archive must exist too.
        If archive.StartsWith("Yearly") Then
            Assert.Contains("Monthly Full", listing)
            Assert.True(File.Exists(Path.Combine(dest, "Monthly Full/Jan/Jan Full Backup.bkf")))
        Else
            Assert.Contains("data/keep.txt", listing)
            Assert.DoesNotContain("left.txt", listing)
        End If
    End Sub

    <Fact>
    Public Sub RunBackupNowBacksUpTodaysDailySetAndCloses()
        Dim dest = RunBackupNow(Fresh())
        ' DayOfWeek.ToString gives the English weekday name that names both the folder and the
        ' archive.
        Dim day = Now.DayOfWeek.ToString
        Dim listing = Archived(Path.Combine(dest, "Incremental", day, day & " Incremental Backup.bkf"))
        Assert.Contains("data/keep.txt", listing)
        Assert.DoesNotContain("left.txt", listing)
    End Sub

    <Fact>
    Public Sub ResultsAreMailedAfterTheBackup()
        ' The sink listens on a free loopback port, and the mail server setting points there with
        ' "localhost:" and that port.
        Using sink As New SmtpSink
            Dim files = Fresh()
            Settings.emailOption = "Checked"
            Settings.emailServer = "localhost:" & sink.Port
            ' Two recipients separated by a comma: the first is expected as the sender, and each
            ' one as a RCPT TO line.
            Settings.emailRecpt = "admin@example.com, boss@example.com"
            RunBackupNow(files)
            Assert.Contains("MAIL FROM:<admin@example.com>", sink.Conversation)
            Assert.Contains("RCPT TO:<admin@example.com>", sink.Conversation)
            Assert.Contains("RCPT TO:<boss@example.com>", sink.Conversation)
            Assert.Contains("Subject: soloBackup Results for: ", sink.Conversation)
            Assert.Contains("Backup type: incremental", sink.Conversation)
        End Using
    End Sub

    <Fact>
    Public Sub ShutdownIsRequestedAfterTheBackup()
        Dim requests = Path.Combine(Home, "shutdown.log")
        File.Delete(requests)
        Dim files = Fresh()
        Settings.shutdown = "Checked"
        RunBackupNow(files)
        ' The request is polled with WaitFor rather than checked at once, so it may be written
        ' after RunBackupNow returns. "-s -t 120" asks for a shutdown after 120 seconds.
        Assert.True(WaitFor(Function() File.Exists(requests)))
        Assert.Contains("shutdown -s -t 120", File.ReadAllText(requests))
    End Sub

    <Fact>
    Public Sub ExploreBackupFilesNeedsADestination()
        Dim files = Fresh()
        Dim form = Start()
        ' With no destination set, the menu item only shows a box captioned "soloBackup"; once
        ' DestFolder is set it opens no box and the main form stays open.
        Assert.Equal({"soloBackup"}, Click(form.ExploreBackupFilesToolStripMenuItem))
        Settings.DestFolder = files
        Assert.Empty(Click(form.ExploreBackupFilesToolStripMenuItem))
        Assert.True(form.Visible)
    End Sub

    <Fact>
    Public Sub LaunchWindowsBackupStartsItAndCloses()
        Fresh()
        Dim form = Start()
        Assert.Empty(Click(form.LaunchWindowsBackupToolStripMenuItem))
        Assert.False(form.Visible)
    End Sub

    <Fact>
    Public Sub PreferencesLockUnlicensedOptionsAndSave()
        Fresh()
        Dim form = Start()
        form.PreferencesToolStripMenuItem.PerformClick()
        Dim prefs = Application.OpenForms.OfType(Of Pref).Single
        ' An unlicensed copy can't change the weekly, monthly or always-full options, yet weekly
        ' and monthly start checked.
        Assert.False(prefs.chkWeekly.Enabled Or prefs.chkMonthly.Enabled Or prefs.chkAlwaysFull.Enabled)
        Assert.True(prefs.chkWeekly.Checked And prefs.chkMonthly.Checked)
        prefs.chkShutdown.Checked = True
        Assert.Empty(Click(prefs.Button1))
        Assert.Equal("Checked", Settings.shutdown)
        Assert.Equal("Checked", Settings.noSunday)
        ' After a save the second button reads "&Close", as the e-mail form's does.
        Assert.Equal("&Close", prefs.Button2.Text)
    End Sub

    <Fact>
    Public Sub PreferencesWarnWithoutFullBackupsAndConfirmTheYearlySet()
        Fresh()
        Dim form = Start()
        ' Licensed is set after Start, so the preferences form opened next sees a licensed copy
        ' and its locked options are free.
        Settings.Licensed = "Licensed"
        form.PreferencesToolStripMenuItem.PerformClick()
        Dim prefs = Application.OpenForms.OfType(Of Pref).Single
        prefs.chkWeekly.Checked = True
        prefs.chkMonthly.Checked = True
        ' Checking both weekly and monthly brings a "Warning" box; "Yes" leaves monthly unchecked
        ' and stores noSunday as "Unchecked".
        Assert.Equal({"Warning"}, Click(prefs.Button1, "Yes"))
        Assert.False(prefs.chkMonthly.Checked)
        Assert.Equal("Unchecked", Settings.noSunday)
        ' Unchecking Yearly opens its box from the property change itself, not from a click, so a
        ' ModalAnswerer is run by hand; "No" puts the check back.
        Using answerer As New ModalAnswerer("No")
            prefs.chkYearly.Checked = False
            Assert.Equal({"Attention:"}, answerer.Captions)
        End Using
        Assert.True(prefs.chkYearly.Checked)
    End Sub

    <Fact>
    Public Sub EmailSettingsEnableTheirFieldsRefuseSemicolonsAndSave()
        Fresh()
        Dim form = Start()
        form.EMailSettingsToolStripMenuItem.PerformClick()
        Dim mail = Application.OpenForms.OfType(Of ePref).Single
        ' The server field stays disabled until e-mail is enabled, and default credentials disable
        ' the user name again.
        Assert.False(mail.txtMailServer.Enabled)
        mail.chkEnabled.Checked = True
        Assert.True(mail.txtMailServer.Enabled And mail.txtUsername.Enabled)
        mail.chkDefaultCred.Checked = True
        Assert.False(mail.txtUsername.Enabled)
        mail.txtMailServer.Text = "localhost:2525"
        mail.txtMailRecpt.Text = "a@example.com;b@example.com"
        ' Semicolons between recipients are refused with "Syntax Error..." and nothing is stored;
        ' commas are accepted.
        Assert.Equal({"Syntax Error..."}, Click(mail.Save))
        Assert.Equal("", Settings.emailServer)
        mail.txtMailRecpt.Text = "a@example.com,b@example.com"
        mail.txtPassword.Text = "mailpass"
        Assert.Empty(Click(mail.Save))
        Assert.Equal("Checked", Settings.emailOption)
        Assert.Equal("localhost:2525", Settings.emailServer)
        Assert.Equal("a@example.com,b@example.com", Settings.emailRecpt)
        ' The password is stored in another form, yet reopening the form shows it again as typed,
        ' so the stored form can be turned back.
        Assert.DoesNotContain("mailpass", Settings.emailPassword)
        Assert.Equal("&Close", mail.Cancel.Text)
        mail.Close()
        form.EMailSettingsToolStripMenuItem.PerformClick()
        Assert.Equal("mailpass", Application.OpenForms.OfType(Of ePref).Single.txtPassword.Text)
    End Sub

    <Fact>
    Public Sub AboutBoxAtStartAndFromHelp()
        Fresh()
        Dim form = Start()
        Dim about = Application.OpenForms.OfType(Of AboutBox1).Single
        Assert.Equal(soloBackup.My.MyProject.Application.Info.ProductName, about.LabelProductName.Text)
        Assert.StartsWith("Version ", about.LabelVersion.Text)
        about.OKButton.PerformClick()
        Assert.Empty(Application.OpenForms.OfType(Of AboutBox1))
        form.Close()
        Settings.showAbout = "Unchecked"
        form = Start()
        Assert.Empty(Application.OpenForms.OfType(Of AboutBox1))
        form.AboutToolStripMenuItem.PerformClick()
        Assert.Single(Application.OpenForms.OfType(Of AboutBox1))
    End Sub

    <Fact>
    Public Sub InstructionsAndReleaseNotesShipBesideTheProgram()
        Assert.Contains("Preferences", File.ReadAllText(InFolder("Instructions.mht")))
        Assert.Contains("Version", File.ReadAllText(InFolder("Release Notes.txt")))
    End Sub

    <Fact>
    Public Sub RequestALicenseByEmail()
        Using sink As New SmtpSink
            Fresh()
            Dim form = Start()
            ' Request A License starts disabled and is expected to follow the mail settings once
            ' the Help menu opens.
            Assert.False(form.RequestALicenseToolStripMenuItem.Enabled)
            Settings.emailServer = "localhost:" & sink.Port
            Settings.emailRecpt = "ada@example.com"
            Settings.emailUserName = "mailuser"
            ' The password is stored through ePref.ProtectPassword, as the e-mail form stores it,
            ' so the program has to turn it back before it logs in.
            Settings.emailPassword = ePref.ProtectPassword("mailpass")
            Settings.Save()
            form.HelpToolStripMenuItem.PerformClick()
            form.RequestALicenseToolStripMenuItem.PerformClick()
            Dim request = Application.OpenForms.OfType(Of LicReq).Single
            request.txtFirstName.Text = "Ada"
            ' Both name fields are needed before the send button enables.
            Assert.False(request.Button1.Enabled)
            request.txtLastName.Text = "Lovelace"
            Assert.Equal({"Email Preview...", "Notice:"}, Click(request.Button1))
            Assert.Contains("RCPT TO:<support@backupvendor.example>", sink.Conversation)
            Assert.Contains("Ada Lovelace", sink.Conversation)
            ' AUTH LOGIN sends the user name and the password in Base64, so both show in the
            ' conversation in that form; lr.dat keeps the name.
            Assert.Contains(Convert.ToBase64String(Text.Encoding.ASCII.GetBytes("mailuser")), sink.Conversation)
            Assert.Contains(Convert.ToBase64String(Text.Encoding.ASCII.GetBytes("mailpass")), sink.Conversation)
            Assert.Contains("Ada Lovelace", File.ReadAllText(InFolder("lr.dat")))
        End Using
    End Sub

    <Fact>
    Public Sub GenerateLicenseRequestFileEnablesEnterLicense()
        Fresh()
        Dim form = Start()
        Assert.False(form.EnterLicenseToolStripMenuItem.Enabled)
        ' The request file lr.txt carries the MAC line and lr.dat the support address; at the next
        ' start Enter License is enabled, as the next test gets it by writing lr.dat itself.
        Click(form.GenerateLicenseRequestFileToolStripMenuItem)
        Assert.Contains("MAC:" & Settings.MAC, File.ReadAllText(InFolder("lr.txt")))
        Assert.Contains(Settings.supportEmail, File.ReadAllText(InFolder("lr.dat")))
        form.Close()
        Assert.True(Start().EnterLicenseToolStripMenuItem.Enabled)
    End Sub

    <Fact>
    Public Sub EnterLicenseAcceptsOnlyANumberThatOpensALicensedRecord()
        Fresh()
        File.WriteAllText(InFolder("lr.dat"), "request")
        Dim form = Start()
        Dim record = File.ReadAllBytes(InFolder("sbl.dat"))
        form.EnterLicenseToolStripMenuItem.PerformClick()
        Dim enter = Application.OpenForms.OfType(Of EnterLic).Single
        ' An empty number shows only the "Enter License" prompt.
        Assert.Equal({"Enter License"}, Click(enter.OK))
        enter.txtLicense.Text = "WRONG-NUMBER"
        ' A wrong number makes DecryptFile throw before it writes, so the settings stay Unlicensed
        ' and sbl.dat stays the same byte for byte.
        Assert.Equal({"Enter License"}, Click(enter.OK))
        Assert.Equal("Unlicensed", Settings.Licensed)
        Assert.Equal(record, File.ReadAllBytes(InFolder("sbl.dat")))
        ' Line index 2 reads "Licensed", and the record is encrypted with the number, "*" and the
        ' machine name, the password EnterLic builds from what was typed.
        File.WriteAllText(InFolder("sbl.dat"), "date" & vbCrLf & "1.0" & vbCrLf & "Licensed" & vbCrLf & Environment.MachineName & vbCrLf & "Unix")
        Licence("GOOD-NUMBER*" & Environment.MachineName).EncryptFile()
        enter.txtLicense.Text = "GOOD-NUMBER"
        Assert.Equal({"Enter License"}, Click(enter.OK))
        Assert.Equal("Licensed", Settings.Licensed)
        ' EnterLic encrypts the record again after reading it, so the accepted number is stored
        ' and sbl.dat stays encrypted.
        Assert.Equal("GOOD-NUMBER", Settings.LicenseNumber)
    End Sub

    <Fact>
    Public Sub ExitAndCloseEndTheProgram()
        Fresh()
        Dim form = Start()
        form.ExitToolStripMenuItem.PerformClick()
        Assert.False(form.Visible)
        form = Start()
        ' With nothing to save, the button reads "&Close", and clicking it closes the window as
        ' Exit does.
        Assert.Equal("&Close", form.cmdSave.Text)
        form.cmdSave.PerformClick()
        Assert.False(form.Visible)
    End Sub

End Class
