' Drives a Windows Forms front end that edits a backup selection list, stores it in user settings
' and in a UTF-16 .bks file, and runs ntbackup.exe on a rotation of yearly, monthly, Sunday and
' daily jobs. On load it records the first matching network adapter's MAC, keeps an encrypted
' sbl.dat state file through CryptoMod, and copies settings into string fields. It then compares
' the .bks file with those settings and offers ImportFile when they differ. A /I or /B
' command-line argument starts RunJob on a worker thread; RunJob shells each ntbackup run
' synchronously, collects today's NTBackup logs, optionally emails them and schedules a shutdown,
' then closes the form. cmdSave_Click writes the .bks file and the settings in the layout that
' Form1_Load and ImportFile read back, and buttonStatus sets the Save/Close caption that
' cmdSave_Click branches on.
Imports System
Imports System.IO
Imports System.Diagnostics
Imports Microsoft.Win32
Imports System.Threading
Imports System.Reflection.Assembly
Imports System.Security.Cryptography
Imports System.ServiceProcess
Imports System.Text.RegularExpressions
Imports System.Net.Mail
Imports System.Net


Partial Public Class Form1

    Private configurationAppSettings As System.Configuration.AppSettingsReader = New System.Configuration.AppSettingsReader
    ''' <summary>
    ''' These fields hold settings as text. Check options are compared with the literal "Checked",
    ''' so any other value, including Nothing, counts as off.
    ''' </summary>
    Private SelectVal, SysStateVal, ExclVal, DestFolderVal, schTimeVal, noDailyVal As String
    Private noMonthVal, noSunVal, noYearVal, ShutdownVal, AlwaysFullVal As String
    Private backupType, showAboutVal, emailOptionVal, emailServerVal, emailRecptVal As String
    Private emailUsernameVal, emailPasswordVal, emailNetworkVal As String
    Private systemDirectory As String = System.Environment.SystemDirectory
    ''' <summary>
    ''' Base folder for the NTBackup log directory that RunJob reads after the backups have run.
    ''' </summary>
    Private localAppData As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)
    ''' <summary>
    ''' Set in RunJob from DestFolderVal to the Monthly Full, Weekly Full, Incremental and Yearly
    ''' subfolders that the ntbackup runs write under.
    ''' </summary>
    Private MF, WF, DI, YF As String
    Private passwordVal, readLineVal As String
    Private msgResp As MsgBoxResult
    Private regSub, regWord As String
    Private reg As RegistryKey
    Private LicenseFile As String = My.Application.Info.DirectoryPath & "\"
    Private opSys = My.Computer.Info.OSFullName
    Private Message As SmtpClient = New SmtpClient
    Private recpt, from, subject, body, server, username, password As String
 
    ''' <summary>
    ''' One slot per worker thread started by Form1_Load for a command-line run; Load sizes both
    ''' arrays to a single entry.
    ''' </summary>
    Private ActiveThreads() As Threading.Thread
    Private ActiveThreadsState() As Integer
    Private formHasLoaded As Boolean
    Private exists As Boolean
    ''' <summary>
    ''' Created in Form1_Load and reused by its catch block, together with the strCurrentKeyFile and
    ''' strSourcePath values assigned before the failure.
    ''' </summary>
    Private crpSample As CryptoMod
    Private strRijndaelSaltIVFile, cryptoFileContent, strTripleDESSaltIVFile As String
    Private strCurrentKeyFile, strSourcePath As String
    Private currentDirectory As String = My.Application.Info.DirectoryPath
    Private InstallDate As String
    ''' <summary>
    ''' The adapter list is captured once, when the form is constructed, and Form1_Load scans it for
    ''' the MAC.
    ''' </summary>
    Private nics() As Net.NetworkInformation.NetworkInterface = Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces
    Private adapter As Net.NetworkInformation.NetworkInterface
    Private strMAC, macType As String
    Private impFile As String = Nothing
    Private intMAC
    Private computerName As String = My.Computer.Name
    Private MySource As String = My.Application.Info.ProductName
    Private MyLog As String = "Application"
    Private MyDate As Date
    Private MyWeekDay As String
    ''' <summary>
    ''' Path of the selection list passed to ntbackup with "@". RunJob points it at soloBackupY.bks
    ''' for the yearly run and then back again, and clears it when finished; cmdSave_Click sets it
    ''' again before writing.
    ''' </summary>
    Private bksFile As String = My.Application.Info.DirectoryPath & "\soloBackup.bks"

    ''' <summary>
    ''' Formats value as uppercase hexadecimal, trimmed or padded to digits when digits is positive.
    ''' Hex(255, 4) gives "00FF". Hex(4096, 2) keeps the last two characters, "00". Hex(-1, 4)
    ''' starts from the 16-character two's-complement text and keeps "FFFF". Padding with F applies
    ''' only to negatives when digits exceeds that length, which preserves the sign extension.
    ''' </summary>
    Public Function Hex(ByVal value As Long, Optional ByVal digits As Short = -1) As String
        Hex = Convert.ToString(value, 16).ToUpper
        If digits > 0 Then
            If digits < Hex.Length Then
                Hex = Hex.Substring(Hex.Length - digits)
            ElseIf digits > Hex.Length Then
                If value >= 0 Then
                    Hex = Hex.PadLeft(digits, "0"c)
                Else
                    Hex = Hex.PadLeft(digits, "F"c)
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Reports a failure twice: first a blocking message box showing sourceTxt directly followed by
    ''' the exception text, then an Error entry in the event log under the product name as source.
    ''' Every handler here calls it before closing the form, so the box is dismissed before the
    ''' window goes away.
    ''' </summary>
    Public Sub LogEvent(ByVal sourceTxt As String, ByVal exTxt As Exception)
        MsgBox(sourceTxt & exTxt.Message, , "soloBackup Error:")
        EventLog1.Source = MySource
        EventLog.WriteEntry(MySource, sourceTxt & ": " & exTxt.Message, EventLogEntryType.Error)
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles MyBase.Load
        Try
            ' Lets RunJob, started on a worker thread further down, change controls and
            ' WindowState without the cross-thread check being raised.
            Form.CheckForIllegalCrossThreadCalls = False


            ' The license request menu is enabled only once an email server is set;
            ' HelpToolStripMenuItem_Click re-evaluates this after the settings change.
            If My.Settings.emailServer = "" Or My.Settings.emailServer = Nothing Then
                RequestALicenseToolStripMenuItem.Enabled = False
            ElseIf Not My.Settings.emailServer = "" Or My.Settings.emailServer = Nothing Then
                RequestALicenseToolStripMenuItem.Enabled = True
            End If

            ' Sentinel that remains if no adapter qualifies; the test after the loop uses it to
            ' disable both license menu items.
            strMAC = "00000000000Z"
            For Each adapter In nics
                Dim ipProps As Net.NetworkInformation.IPInterfaceProperties = adapter.GetIPProperties
                ' The interface type's numeric value, converted to text, is compared with 6. The
                ' first adapter that matches supplies the MAC, which is saved to settings, and the
                ' loop stops there.
                macType = CType(adapter.NetworkInterfaceType, String)
                If macType = 6 Then
                    strMAC = adapter.GetPhysicalAddress.ToString
                    My.Settings.MAC = strMAC
                    My.Settings.Save()
                    My.Settings.Reload()
                    intMAC = strMAC
                    Exit For
                End If
            Next adapter
            If strMAC = "00000000000Z" Then
                MsgBox("Error finding your PC's MAC address..." & vbCrLf & "This system is not licensable!", , )
                RequestALicenseToolStripMenuItem.Enabled = False
                EnterLicenseToolStripMenuItem.Enabled = False
            End If

            ' MyDate is read once here and seeds InstallDate on the first run, so the install date
            ' persists in settings from then on.
            MyDate = Now()
            MyWeekDay = WeekDay(MyDate, FirstDayOfWeek.Sunday).ToString
            If My.Settings.InstallDate = Nothing Then
                My.Settings.InstallDate = MyDate
            End If
            My.Settings.hostVal = My.Computer.Name.ToString
            My.Settings.Save()
            ' GenerateLicenseRequestFileToolStripMenuItem_Click writes lr.dat, and its presence is
            ' what enables the Enter License menu on later starts.
            If System.IO.File.Exists(currentDirectory & "\lr.dat") = True Then
                EnterLicenseToolStripMenuItem.Enabled = True
                EnterLicenseToolStripMenuItem.Visible = True
            Else

                EnterLicenseToolStripMenuItem.Enabled = False
            End If
            crpSample = New CryptoMod("Rijndael")

            strRijndaelSaltIVFile = currentDirectory & "\soloBackup.exe"
            strCurrentKeyFile = strRijndaelSaltIVFile
            strSourcePath = currentDirectory & "\sbl.dat"
            ' First run, when there is no sbl.dat: writes a plain-text state file with the install
            ' date, version, "Unlicensed", computer name and platform, and marks settings
            ' unlicensed. It then has CryptoMod encrypt the file in place, keyed on the install
            ' date, with the executable as SaltIVFile.
            If System.IO.File.Exists(currentDirectory & "\sbl.dat") = False Then
                System.IO.File.WriteAllText(currentDirectory & "\sbl.dat", My.Settings.InstallDate.ToShortDateString & vbCr & vbLf & My.Application.Info.Version.ToString & vbCrLf & "Unlicensed" & vbCrLf & My.Computer.Name.ToString & vbCrLf & My.Computer.Info.OSPlatform)
                My.Settings.hostVal = My.Computer.Name.ToString
                My.Settings.InstallDate = MyDate
                My.Settings.Licensed = "Unlicensed"
                Dim sr As New System.IO.StreamReader(currentDirectory & "\sbl.dat")
                cryptoFileContent =
                    My.Computer.FileSystem.ReadAllText(strSourcePath)
                sr.Close()

                crpSample.SaltIVFile = strCurrentKeyFile
                crpSample.Password = "*" & My.Settings.InstallDate.ToShortDateString
                crpSample.SourceFileName = strSourcePath
                crpSample.EncryptFile()

                ' This message appears on every first run, because this branch is taken whenever
                ' the state file is absent.
                MsgBox("Error reading license file: " & vbCrLf & "Reverting to unlicensed mode.", , "License Error...")
                My.Settings.Save()
                My.Settings.Reload()
            Else
                ' An existing file with the Unlicensed setting leaves this block at once, so
                ' strSourcePath stays unset and IsValid will then refuse.
                If My.Settings.Licensed.ToString = "Unlicensed" Then
                    Exit Try
                ElseIf My.Settings.Licensed.ToString = "Licensed" Then
                    intMAC = My.Settings.MAC
                    Dim licencedDate As String = Nothing
                    crpSample = New CryptoMod("Rijndael")
                    strRijndaelSaltIVFile = currentDirectory & "\soloBackup.exe"
                    strCurrentKeyFile = strRijndaelSaltIVFile
                    strSourcePath = currentDirectory & "\sbl.dat"

                    Dim testDate As String = My.Settings.InstallDate.ToShortDateString.ToString
                    Dim dateValues() As String = testDate.Split("/")
                    For Each dateVal As String In dateValues
                        If dateVal.Trim = "" Then
                        Else
                            licencedDate = licencedDate & dateVal.ToString
                        End If
                    Next

                    Dim psw As String = My.Settings.LicenseNumber.ToString & "*" & My.Computer.Name.ToString
                    crpSample.SaltIVFile = strCurrentKeyFile
                    crpSample.Password = psw
                    crpSample.SourceFileName = strSourcePath

                    crpSample.DecryptFile()
                    crpSample.EncryptFile()
                End If
            End If
        Catch ex As Exception
            ' Any failure in the block above resets to unlicensed. The handler rewrites sbl.dat
            ' and encrypts it as on a first run, saves settings and closes the form.
            LogEvent("Load error 1: " & vbCrLf & "Reverting to unlicensed mode.", ex)
            My.Settings.Licensed = "Unlicensed"
            System.IO.File.WriteAllText(currentDirectory & "\sbl.dat", My.Settings.InstallDate.ToShortDateString & vbCr & vbLf & My.Application.Info.Version.ToString & vbCrLf & "Unlicensed" & vbCrLf & My.Computer.Name.ToString & vbCrLf & My.Computer.Info.OSPlatform)
            My.Settings.hostVal = My.Computer.Name.ToString
            My.Settings.InstallDate = MyDate
            Dim sr As New System.IO.StreamReader(currentDirectory & "\sbl.dat")
            cryptoFileContent =
                My.Computer.FileSystem.ReadAllText(strSourcePath)
            sr.Close()
            crpSample.SaltIVFile = strCurrentKeyFile
            crpSample.Password = "*" & My.Settings.InstallDate.ToShortDateString
            crpSample.SourceFileName = strSourcePath
            crpSample.EncryptFile()
            My.Settings.Save()
            Me.Close()
        End Try
        
        Try
            ' Second stage: copies every setting into the string fields that RunJob and the
            ' controls use.
            SelectVal = My.Settings.Selections.ToString

            ExclVal = My.Settings.Exclude.ToString
            SysStateVal = My.Settings.SysState.ToString

            DestFolderVal = My.Settings.DestFolder.ToString
            schTimeVal = My.Settings.schTime.ToString
            noDailyVal = My.Settings.noDaily.ToString
            noMonthVal = My.Settings.noMonthly.ToString
            noSunVal = My.Settings.noSunday.ToString
            noYearVal = My.Settings.NoYear.ToString
            AlwaysFullVal = My.Settings.AlwaysFull.ToString()
            ShutdownVal = My.Settings.shutdown.ToString
            showAboutVal = My.Settings.showAbout.ToString
            emailOptionVal = My.Settings.emailOption.ToString
            emailServerVal = My.Settings.emailServer.ToString
            emailRecptVal = My.Settings.emailRecpt.ToString
            emailUsernameVal = My.Settings.emailUserName.ToString
            ' The stored email password goes through ePref.UnprotectPassword before it is used as
            ' the SMTP credential.
            emailPasswordVal = ePref.UnprotectPassword(My.Settings.emailPassword.ToString)
            emailNetworkVal = My.Settings.chkDefaultCred.ToString

            ' The first recipient address is also used as the sender.
            If emailOptionVal = "Checked" Then
                recpt = emailRecptVal
                from = emailRecptVal.Split(","c)(0).Trim
                ' The subject takes Now.Date at load time; for a command-line run that is the day
                ' the backup starts.
                subject = "soloBackup Results for: " & My.Computer.Name & " on " & Now.Date
                server = emailServerVal
                username = emailUsernameVal
                password = emailPasswordVal
            End If

            ' AlwaysFull switches the daily job in RunJob from incremental to normal mode.
            If AlwaysFullVal = "Checked" Then
                backupType = "normal"
            Else
                backupType = "incremental"
            End If


            formHasLoaded = True

            ' Read as UTF-16 to match ConvertStringToByteArray, which writes the file without a
            ' byte order mark.
            Dim sr2 As New StreamReader(bksFile, System.Text.Encoding.Unicode, True)
            Dim strLine As String = sr2.ReadLine()

            Dim bksDataTot As String = Nothing
            Dim importYesNo As String = Nothing
            Dim strResp As String = Nothing
            Dim fromVars As String
            Dim sysState As String
            sysState = Nothing
            fromVars = Nothing
            Dim endOfStream As String = "No"

            ' fromVars rebuilds, from settings, the text the file is expected to hold, so it can
            ' be compared with what is on disk.
            If My.Settings.SysState.ToString = "Checked" Then
                sysState = "SystemState"
            Else
                sysState = Nothing
            End If

            ' cmdSave_Click writes no exclusion line when there are no exclusions.
            If sysState = "SystemState" And ExclVal = Nothing Then
                fromVars = SelectVal & vbCrLf & sysState
            ElseIf sysState = "SystemState" Then
                ' Example: selections "C:\" and "D:\Data", exclusion "D:\Data\Temp /Exclude" and
                ' system state on give the three parts joined by CrLf with "SystemState" last,
                ' matching the line order cmdSave_Click writes.
                fromVars = SelectVal & vbCrLf & ExclVal & vbCrLf & sysState
            Else
                fromVars = SelectVal & vbCrLf & ExclVal
            End If

            ' Joins the file's lines with CrLf. The first line is read before the loop; when a
            ' read reaches end of stream the flag is set, and the next pass appends that last line
            ' and exits. For lines "C:\" and "SystemState", pass one stores "C:\", reads
            ' "SystemState" and sets the flag, and pass two appends it and leaves.
            While True
                If endOfStream = "Yes" Then
                    bksDataTot = bksDataTot & vbCrLf & strLine
                Else
                    If bksDataTot = "" Then
                        bksDataTot = strLine
                    Else
                        bksDataTot = bksDataTot & vbCrLf & strLine
                    End If
                End If
                If endOfStream = "Yes" Then
                    Exit While
                Else
                    strLine = sr2.ReadLine()
                    If sr2.EndOfStream Then
                        endOfStream = "Yes"
                    End If
                End If

            End While
            sr2.Close()

            ' Any textual difference between the file and the rebuilt text counts as an outside
            ' edit and prompts the user.
            If bksDataTot <> fromVars Then
                Dim importResp As MsgBoxResult = MsgBox("It appears that your backup selection file '" & bksFile & "'" _
            & vbCrLf & "has been changed outside of soloBackup! Do you want to" _
            & " import these changes? Yes/No", MsgBoxStyle.YesNo, "File Import!")
                ' Yes loads the file into the controls through ImportFile and returns early. This
                ' skips the command-line check and the settings-to-controls step below, so the
                ' imported values stay on screen.
                If importResp = vbYes Then
                    strResp = "Yes"
                Else
                    ' No restores the controls from settings and jumps past the command-line
                    ' check, so a scheduled run does not start while the file disagrees. The
                    ' caption and tooltip at the end then tell the user to save.
                    importYesNo = "No"

                    txtSelections.Text = Nothing
                    txtSelections.Refresh()
                    txtSelections.Text = My.Settings.Selections.ToString
                    txtExclude.Text = Nothing
                    txtExclude.Refresh()
                    txtExclude.Text = My.Settings.Exclude.ToString
                    txtDest.Text = Nothing
                    txtDest.Refresh()
                    txtDest.Text = My.Settings.DestFolder.ToString
                    If My.Settings.SysState = "Checked" Then
                        chkSysState.CheckState = CheckState.Checked
                    Else
                        chkSysState.CheckState = CheckState.Unchecked
                    End If
                    txtSelections.Refresh()
                    txtExclude.Refresh()
                    chkSysState.Refresh()
                    txtDest.Refresh()
                    Me.Refresh()
                    GoTo done
                End If
                If strResp = "Yes" Then
                    ImportFile()
                    cmdSave.Text = "&Save"
                    txtDest.Text = DestFolderVal
                    Exit Sub
                End If
                
            End If

            ' The loop only repeats the same Contains checks and runs only when arguments exist.
            ' /I or /B in either case starts the backup; anything else opens the form normally.
            For Each ta As String In My.Application.CommandLineArgs
                If My.Application.CommandLineArgs.Contains("/I") Or My.Application.CommandLineArgs.Contains("/i") Then
                    GoTo runJob
                ElseIf My.Application.CommandLineArgs.Contains("/B") Or My.Application.CommandLineArgs.Contains("/b") Then
                    GoTo runJob
                End If
            Next

            GoTo Skiprunjob

runJob:


            ' Minimises the window and starts RunJob on a single worker thread. Loading of the
            ' controls then continues while the backup runs, and RunJob closes the form when it
            ' finishes.
            WindowState = FormWindowState.Minimized
            Dim thrdNo As Integer = 1
            Dim i As Integer

            ReDim ActiveThreads(0 To thrdNo - 1)
            ReDim ActiveThreadsState(0 To thrdNo - 1)

            For i = 0 To thrdNo - 1
                Dim starter As ThreadStart
                starter = New ThreadStart(AddressOf RunJob)
                ActiveThreads(i) = New Threading.Thread(starter)
                ActiveThreads(i).Name = i.ToString
                ActiveThreadsState(i) = 0
                ActiveThreads(i).Start()
            Next

Skiprunjob:
done:

            ' The About box is shown only when the setting is exactly "Checked".
            If showAboutVal = Nothing Then
            ElseIf showAboutVal = "Checked" Then

                AboutBox1.Show()
            End If

            ' Empty settings leave the designer text in place instead of writing blanks.
            If SelectVal = Nothing Then
            Else
                txtSelections.Text = SelectVal
            End If
            If SysStateVal = "Checked" Then
                chkSysState.CheckState = CheckState.Checked
            Else
                chkSysState.CheckState = CheckState.Unchecked
            End If
            If ExclVal = Nothing Then
            Else
                txtExclude.Text = ExclVal
            End If
            If DestFolderVal = Nothing Then
            Else
                txtDest.Text = DestFolderVal
            End If
            ' The caption set here replaces the one buttonStatus chose while the fields above were
            ' filled. With no import prompt, the button therefore reads Close until the user edits
            ' something.
            If importYesNo = "No" Then
                cmdSave.Text = "&Save"
                ToolTip1.SetToolTip(cmdSave, "Save Changes, Schedule and Close soloBackup!" & vbCrLf & "You must save changes to overwrite the .bks file" _
                                    & vbCrLf & "since you selected to NOT import the new file!" _
                                    & vbCrLf & "If soloBackup has already been scheduled you" _
                                    & vbCrLf & "don't need to schedule it again.")
                cmdSave.Refresh()
                Me.Refresh()
            ElseIf importYesNo = "Yes" Then
                cmdSave.Text = "&Save"
                ToolTip1.SetToolTip(cmdSave, "Save Changes, Schedule and Close soloBackup!" & vbCrLf & "You must save changes to save the new settings" _
                                    & vbCrLf & "since you selected 'YES' to import the new file!" _
                                    & vbCrLf & "If soloBackup has already been scheduled you" _
                                    & vbCrLf & "don't need to schedule it again.")
                cmdSave.Refresh()
                Me.Refresh()
            Else
                cmdSave.Text = "&Close"
                ToolTip1.SetToolTip(cmdSave, "Close soloBackup")
            End If
        Catch ex As Exception
            LogEvent("Load error 2: ", ex)
            Me.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the Selections, Exclude and System State controls from the .bks file. Lines holding
    ''' "/Exclude" become exclusions, a line holding "SystemState" ticks the checkbox, and every
    ''' other line is a selection. Errors set the caption to Close so that a save is not offered.
    ''' </summary>
    Public Sub ImportFile()
        Try
            Dim sr3 As New StreamReader(bksFile, System.Text.Encoding.Unicode, True)
            Dim strLine3 As String = sr3.ReadLine()

            Dim selLines As String = Nothing
            Dim xcludLines As String = Nothing
            Dim endOfStream As String = "No"
            Dim sysState As String = "NoSystemState"

            While True
                ' An empty line, or the Nothing returned after the last line, ends the scan. A
                ' blank line in the middle of the file therefore drops everything after it.
                If strLine3 = "" Then
                    Exit While
                ElseIf strLine3.Contains("/Exclude") Then
                    If xcludLines = "" Then
                        xcludLines = strLine3
                    Else
                        xcludLines = xcludLines & vbCrLf & strLine3
                    End If
                ElseIf strLine3.Contains("SystemState") Then
                    sysState = "SystemState"
                Else
                    If selLines = "" Then
                        selLines = strLine3
                    Else
                        selLines = selLines & vbCrLf & strLine3
                    End If
                    ' The end flag is checked only after a selection line. When the last line is
                    ' an exclusion or SystemState, the next ReadLine returns Nothing and the
                    ' empty-line test ends the loop instead.
                    If endOfStream = "Yes" Then
                        Exit While
                    End If
                End If
                strLine3 = sr3.ReadLine()
                If sr3.EndOfStream Then
                    endOfStream = "Yes"
                End If
            End While
            sr3.Close()

            txtSelections.Text = selLines
            txtExclude.Text = xcludLines
            If sysState = "SystemState" Then
                chkSysState.CheckState = CheckState.Checked
            Else
                chkSysState.CheckState = CheckState.Unchecked
            End If
            txtSelections.Refresh()
            txtExclude.Refresh()
            chkSysState.Refresh()
            Me.Refresh()
            impFile = "Yes"

        Catch ex As Exception
            MsgBox("An Error has occured: " & ex.Message)
            EventLog1.Source = MySource
            EventLog.WriteEntry(MySource, "An Error has occured: " & ex.Message)
            ' On failure the button becomes Close, so the partly loaded controls are not saved.
            cmdSave.Text = "&Close"
        End Try
    End Sub

    '================================Backup Now=====================================
    Public Sub RunJob()
        ' Runs the rotation in a fixed order: the yearly job, then the monthly job, which skips
        ' the rest, then the Sunday job, which skips the daily one, then the daily job. Next it
        ' collects today's logs, optionally emails them and schedules a shutdown. It always closes
        ' the form at the end.
        Dim currYear, dayOfMonth, currMonth As Integer
        Dim lastYear, currDay, currDOW, monthName, sundayName As String
        Dim fullCommand, reportDate As String
        ' Existence of the file is checked once, up front; a missing file stops the run at
        ' quitApp.
        Dim soloBackupFile As Boolean = File.Exists(bksFile)

        Try

            If soloBackupFile = False Then
                MsgBox("Error finding soloBackup.bks file." & vbCrLf & "You may not have completed setting up a soloBackup set." _
                       & vbCrLf & "Exitting program!", , "Error...")
                GoTo quitApp
            End If

            ' Without a destination there is nowhere to write the .bkf files, so the run stops at
            ' quitApp, which skips logs, email and shutdown.
            If DestFolderVal = Nothing Then
                MsgBox("Error finding Destinaton folder." & vbCrLf & "You may not have complete setting up a soloBackup set." _
                       & vbCrLf & "Exitting program!", , "Error...")
                GoTo quitApp
            End If
            
            ' Layout under the destination: a Tuesday daily run, for example, writes
            ' <dest>\Incremental\Tuesday\Tuesday Incremental Backup.bkf.
            DI = DestFolderVal & "\Incremental"
            WF = DestFolderVal & "\Weekly Full"
            MF = DestFolderVal & "\Monthly Full"
            YF = DestFolderVal & "\Yearly"

            currYear = Now.Year
            ' lastYear names both the yearly folder and the set description.
            lastYear = (currYear - 1).ToString
            currDay = Now.Day.ToString
            dayOfMonth = Now.Day
            ' currDOW is the English DayOfWeek name, such as "Sunday". It is used both in the
            ' Sunday test and in the daily folder and job names.
            currDOW = Now.DayOfWeek.ToString
            currMonth = Now.Month

            reportDate = Nothing
            monthName = "UnKnown"

            ' Maps the month number to the three-letter name used in folder and job names;
            ' "UnKnown" remains only if Month falls outside 1 to 12.
            If currMonth = 1 Then
                monthName = "Jan"
            ElseIf currMonth = 2 Then
                monthName = "Feb"
            ElseIf currMonth = 3 Then
                monthName = "Mar"
            ElseIf currMonth = 4 Then
                monthName = "Apr"
            ElseIf currMonth = 5 Then
                monthName = "May"
            ElseIf currMonth = 6 Then
                monthName = "Jun"
            ElseIf currMonth = 7 Then
                monthName = "Jul"
            ElseIf currMonth = 8 Then
                monthName = "Aug"
            ElseIf currMonth = 9 Then
                monthName = "Sep"
            ElseIf currMonth = 10 Then
                monthName = "Oct"
            ElseIf currMonth = 11 Then
                monthName = "Nov"
            ElseIf currMonth = 12 Then
                monthName = "Dec"
            End If

            If monthName = "UnKnown" Then
                MsgBox("Error determining the month of the year!" & vbCrLf & "Exiting Program!", , "ERROR:")
                GoTo quitApp
            End If

            ' Yearly step, unless turned off. On 1 January a one-line list naming the Monthly Full
            ' folder is written to soloBackupY.bks and backed up in normal mode to YF\<previous
            ' year>\<previous year> Full Backup.bkf. bksFile is switched back afterwards for the
            ' steps that follow.
            If noYearVal = "Checked" Then
            Else
                ' currDay is compared as text; Now.Day.ToString has no leading zero, so "1"
                ' matches only the first of the month.
                If monthName = "Jan" And currDay = "1" Then
                    Dim jobs(0) As String
                    bksFile = My.Application.Info.DirectoryPath & "\soloBackupY.bks"
                    jobs(0) = MF
                    Dim jobDetails As String = ""
                    For Each jd As String In jobs
                        jobDetails = jobDetails & jd
                    Next
                    Dim bytes As Byte() = ConvertStringToByteArray(jobDetails)
                    My.Computer.FileSystem.WriteAllBytes(bksFile, bytes, False)
                    fullCommand = "ntbackup.exe backup " & """@" & bksFile & """" _
                    & " /n " & """" & lastYear & " Full Backup of your montly backup sets" & """" _
                    & " /d " & """" & lastYear & " Full Backup of your montly backup sets" & """" _
                    & " /n " & """" & lastYear & " Full Backup of your montly backup sets" & """" _
                    & " /v:no /r:no /rs:no /hc:off /m normal /j " & """" & lastYear & " Full Backup of your montly backup sets" & """" _
                    & " /l:s /f " & """" & YF & "\" & lastYear & "\" & lastYear & " Full Backup.bkf" & """"
                    ' Shell with Wait set to True blocks until ntbackup exits. Each job therefore
                    ' finishes before the next one starts and before the logs are read.
                    Shell(fullCommand, AppWinStyle.NormalNoFocus, True)
                    bksFile = My.Application.Info.DirectoryPath & "\soloBackup.bks"
                End If
            End If

            ' Monthly step, unless turned off. On the 1st of any month a normal backup goes to
            ' MF\<Mon>\<Mon> Full Backup.bkf, and the Sunday and daily steps are skipped. A run on
            ' the 1st of March writes MF\Mar\Mar Full Backup.bkf. On 1 January this runs after the
            ' yearly job.
            If noMonthVal = "Checked" Then
            Else
                If currDay = "1" Then
                    fullCommand = "ntbackup.exe backup " & """@" & bksFile & """" _
                    & " /n " & """" & monthName & " Full Backup" & """" _
                    & " /d " & """" & monthName & " Full Backup" & """" _
                    & " /n " & """" & monthName & " Full Backup" & """" _
                    & " /v:no /r:no /rs:no /hc:off /m normal /j " & """" & monthName & "  Full Backup" & """" _
                    & " /l:s /f " & """" & MF & "\" & monthName & "\" & monthName & " Full Backup.bkf" & """"
                    Shell(fullCommand, AppWinStyle.NormalNoFocus, True)
                    GoTo skipper
                End If
            End If

            ' With weekly fulls turned off, control drops straight into the daily step, even on
            ' Sundays.
            If noSunVal = "Checked" Then
                'If the user selected to skip sunday full backups
                'then just go to the daily no matter what day
            Else 'If no sunday
                ' A Sunday that is not the 1st gets a normal backup in its weekly slot and skips
                ' the daily job; other days go on to the daily step.
                If currDOW = "Sunday" Then
                    ' Sunday slot from day of month: days 1–7 are Sunday1, 8–14 Sunday2, 15–21
                    ' Sunday3, 22–28 Sunday4 and 29–31 Sunday5. For example, Sunday the 16th
                    ' writes WF\Sunday3\Sunday3 Full Backup.bkf.
                    If dayOfMonth > 0 And dayOfMonth < 8 Then
                        sundayName = "Sunday1"
                    ElseIf dayOfMonth > 7 And dayOfMonth < 15 Then
                        sundayName = "Sunday2"
                    ElseIf dayOfMonth > 14 And dayOfMonth < 22 Then
                        sundayName = "Sunday3"
                    ElseIf dayOfMonth > 21 And dayOfMonth < 29 Then
                        sundayName = "Sunday4"
                    ElseIf dayOfMonth > 28 And dayOfMonth < 32 Then
                        sundayName = "Sunday5"
                    End If
                    fullCommand = "ntbackup.exe backup " & """@" & bksFile & """" _
                    & " /n " & """" & sundayName & " Full Backup" & """" _
                    & " /d " & """" & sundayName & " Full Backup" & """" _
                    & " /n " & """" & sundayName & " Full Backup" & """" _
                    & " /v:no /r:no /rs:no /hc:off /m normal /j " & """" & sundayName & " Full Backup" & """" _
                    & " /l:s /f " & """" & WF & "\" & sundayName & "\" & sundayName & " Full Backup.bkf" & """"
                    Shell(fullCommand, AppWinStyle.NormalNoFocus, True)
                    GoTo skipper
                Else
                    GoTo Incremental
                End If
            End If
Incremental:

            ' Daily step. With daily jobs turned off the run goes to quitApp, skipping the log
            ' email and the shutdown. Otherwise the job runs in backupType mode, which is normal
            ' when AlwaysFull is set and incremental otherwise, into a folder named after the
            ' weekday.
            If noDailyVal = "Checked" Then
                'skip daily program
                GoTo quitApp
            Else
                fullCommand = "ntbackup.exe backup " & """@" & bksFile & """" _
                & " /n " & """" & currDOW & " Incremental Backup" & """" _
                & " /d " & """" & currDOW & " Incremental Backup" & """" _
                & " /n " & """" & currDOW & " Incremental Backup" & """" _
                & " /v:no /r:no /rs:no /hc:off /m " & backupType & " /j " & """" _
                & currDOW & " Incremental Backup" & """" _
                & " /l:s /f " & """" & DI & "\" & currDOW & "\" _
                & currDOW & " Incremental Backup.bkf" & """"
                Shell(fullCommand, AppWinStyle.NormalNoFocus, True)
            End If


        Catch ex As Exception
            ' The form is asked to close, but execution still continues past End Try into the log
            ' and email step.
            LogEvent("soloBackup Backup Error: ", ex)
            Me.Close()
        End Try
skipper:
        Try
            ' Reached through GoTo skipper after a monthly or Sunday job, after the daily job, or
            ' after an error above.
            Dim readLine As String = Nothing
            reportDate = Nothing
            Dim strLine2 As String
            ' NTBackup's log folder under local application data. Only top-level .log files last
            ' written today are joined into the email body, so every run made today is included.
            Dim readLogFile As String = localAppData & "\Microsoft\Windows NT\NTBackup\data"

            For Each foundFile As String In My.Computer.FileSystem.GetFiles(readLogFile, FileIO.SearchOption.SearchTopLevelOnly, "*.log")

                Dim logFileInfo As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(foundFile)
                If logFileInfo.LastWriteTime.Date = Now.Date Then
                    Dim strFile() As String = System.IO.File.ReadAllLines(foundFile)
                    For Each strLine2 In strFile
                        readLine = readLine & strLine2 & vbCrLf
                    Next
                End If
            Next


            If emailOptionVal = "Checked" Then

                ' A server written as name:587 yields host "name" and port 587; without a colon
                ' the port defaults to 25.
                Dim serverParts() As String = emailServerVal.Split(":"c)
                Dim mailServer, portNo As String
                If emailServerVal.Contains(":") Then
                    mailServer = serverParts(0)
                    portNo = serverParts(1)
                Else
                    mailServer = emailServerVal
                    portNo = "25"
                End If

                'Assiging the scheduled Backup.log file to the body of the file
                'which will be used in the email
                body = readLine
                Using mailClient As SmtpClient = New SmtpClient(mailServer)
                    ' Port is a String assigned to an Integer property and converted implicitly; a
                    ' non-numeric port after the colon throws into the handler below.
                    mailClient.Port = portNo

                    'Depending on the settings the user chooses the type of authentication used 
                    'in sending the email.  Defult is no Authentication.
                    mailClient.Timeout = 10000
                    If emailNetworkVal = "Checked" Then
                        mailClient.Credentials = CredentialCache.DefaultNetworkCredentials
                    Else
                        ' With no username the client sends without credentials; otherwise the
                        ' saved username and unprotected password are used.
                        If username = Nothing Then
                            mailClient.UseDefaultCredentials = False
                        Else
                            Dim mailCred As New NetworkCredential(username, password)
                            mailClient.Credentials = mailCred
                        End If
                    End If

                    'Send the email
                    mailClient.Send(from, recpt, subject, body)
                End Using

            End If
            ' Restores the window that was minimised when the run started.
            WindowState = FormWindowState.Normal

            ' Shutdown is scheduled with a 120-second delay in a hidden window. The email above
            ' has already been sent by this point, so the notice goes out first.
            If ShutdownVal = "Checked" Then
                Shell("shutdown.exe -s -t 120", AppWinStyle.Hide)
            End If

        Catch ex As Exception
            LogEvent("Backup Log/eMail Notice: ", ex)
            Me.Close()
        End Try
quitApp:
        ' Every path ends here. bksFile is cleared, and cmdSave_Click sets it back to
        ' soloBackup.bks.
        bksFile = Nothing

        Me.Close()

    End Sub
    '================================End Backup Now=====================================

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Adds one browsed path per click to Selections. A duplicate is detected only by an exact,
        ' case-sensitive match with an existing line.
        Try

            Dim myDescription As String = "Select one backup item (DISK, FOLDER, FILE) at a time!"
            FolderBrowserDialog1.RootFolder = System.Environment.SpecialFolder.MyComputer
            FolderBrowserDialog1.ShowNewFolderButton = False
            FolderBrowserDialog1.Description = myDescription
            If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If txtSelections.Text = "" Then
                    txtSelections.Text = FolderBrowserDialog1.SelectedPath
                Else
                    If txtSelections.Lines.Contains(FolderBrowserDialog1.SelectedPath) Then
                        MsgBox("You selected an item that is already in the Selections list.", , "Duplication:")
                    Else
                        txtSelections.Text += vbCrLf & FolderBrowserDialog1.SelectedPath
                    End If
                End If
            End If
        Catch ex As Exception
            LogEvent("License Request: ", ex)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Sets the destination to the chosen folder plus soloBackup\&lt;computer name&gt;. A drive
    ''' root already ends in a backslash, so "D:\" becomes "D:\soloBackup\&lt;computer name&gt;",
    ''' while "D:\Backups" becomes "D:\Backups\soloBackup\&lt;computer name&gt;". The folder is
    ''' created only later, in cmdSave_Click.
    ''' </summary>
    Private Sub ButtonDest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDest.Click
        Try

            FolderBrowserDialog1.Reset()
            FolderBrowserDialog1.Description = "Select a desination drive/folder to store the backup to." & vbCrLf _
            & vbCrLf & "'\soloBackup\" & computerName & "' will be appended to the path!"
            FolderBrowserDialog1.RootFolder = System.Environment.SpecialFolder.Desktop
            If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtDest.Text = FolderBrowserDialog1.SelectedPath
                If txtDest.Text.EndsWith(":\") Then
                    txtDest.Text = FolderBrowserDialog1.SelectedPath & "soloBackup\" & computerName
                Else
                    txtDest.Text = FolderBrowserDialog1.SelectedPath & _
                            "\soloBackup\" & computerName
                End If
            End If

        Catch ex As Exception
            LogEvent("Select Destination Error: ", ex)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Exclusions are stored as "&lt;path&gt; /Exclude" lines, the form ImportFile recognises, and
    ''' the duplicate check includes that suffix. Only an exact Selections line is refused, so a
    ''' subfolder of a selection is accepted.
    ''' </summary>
    Private Sub butExlude_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butExlude.Click
        Try
            FolderBrowserDialog1.Reset()
            FolderBrowserDialog1.RootFolder = System.Environment.SpecialFolder.MyComputer
            FolderBrowserDialog1.ShowNewFolderButton = False
            FolderBrowserDialog1.Description = "Select one (FOLDER, FILE) to exclude at a time." & vbCrLf & _
            "Note: All sub folders/files will also be excluded."
            If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

                If txtExclude.Lines.Contains(FolderBrowserDialog1.SelectedPath & " /Exclude") Then
                    MsgBox("The item you selected is already in the Exclude list.", , "Duplicate:")
                Else
                    ' A path that is a line of the Selections list is refused as an exclusion.
                    If txtSelections.Lines.Contains(FolderBrowserDialog1.SelectedPath) Then
                        MsgBox("You are trying to exclude an item that's listed" _
                               & vbCrLf & "in the Selections list. If you don't want to backup" _
                               & vbCrLf & "this selection then remove it from the Selections list.", , "Error:")
                        Exit Sub
                    Else

                        If txtExclude.Text = "" Then
                            txtExclude.Text = FolderBrowserDialog1.SelectedPath & " /Exclude"
                        Else
                            txtExclude.Text = txtExclude.Text & vbCrLf & FolderBrowserDialog1.SelectedPath & " /Exclude"
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            LogEvent("Exclusion Selection Error: ", ex)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' With the Close caption the button only closes the form. Otherwise it writes the .bks file,
    ''' then the settings, then creates the destination and offers scheduling, stopping at the first
    ''' step that fails. Form1_Load compares the file with the settings and prompts on any
    ''' difference, so both must be written together.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Dim strArray(2) As String
        bksFile = My.Application.Info.DirectoryPath & "\soloBackup.bks"
        Dim destFolder = txtDest.Text


        If cmdSave.Text = "&Close" Then
            Me.Close()
        Else

            Try
                Dim selectVars, exclVars, sysVars As String
                ' Selections and a destination are required; exclusions and system state are
                ' optional.
                If txtSelections.Text = Nothing Then
                    MsgBox("Selections can not be blank!" & vbCrLf & vbCrLf _
                            & "Pleas use the Browse button and select at least one drive.", , "Settings not saved!")
                    Exit Sub
                Else
                    selectVars = (txtSelections.Text) & vbCrLf
                    strArray(0) = selectVars
                End If

                If txtDest.Text = Nothing Then
                    MsgBox("You have not selected a destination" & vbCrLf & "for your backups.  Please select a" _
                           & vbCrLf & "destination using the Browse button.", , "Settings not saved!")
                    Exit Sub
                End If

                If txtExclude.Text = Nothing Then
                    exclVars = Nothing
                Else
                    exclVars = (txtExclude.Text) & vbCrLf
                End If
                ' A part that is Nothing adds no text to the join, so the file never gets an empty
                ' line for missing exclusions or system state, which would stop ImportFile early.
                strArray(1) = exclVars

                If chkSysState.CheckState = CheckState.Checked Then
                    sysVars = "SystemState"
                Else
                    sysVars = Nothing
                End If

                strArray(2) = sysVars
                Dim jobDetails As String = ""
                For Each jd As String In strArray
                    jobDetails = jobDetails & jd
                Next

                Dim bytes As Byte() = ConvertStringToByteArray(jobDetails)
                ' Overwritten, not appended, as UTF-16 without a byte order mark; the readers open
                ' it as Unicode.
                My.Computer.FileSystem.WriteAllBytes(bksFile, bytes, False)
            Catch ex As Exception
                LogEvent("Write soloBacku.bks file error: ", ex)
                Me.Close()
                cmdSave.Text = "&Close"
                Exit Sub
            End Try

            Try
                'Write my seetings info
                My.Settings.Selections = txtSelections.Text
                If chkSysState.CheckState = CheckState.Checked Then
                    My.Settings.SysState = "Checked"
                Else
                    My.Settings.SysState = "Unchecked"
                End If
                My.Settings.Exclude = txtExclude.Text
                My.Settings.DestFolder = txtDest.Text

                My.Settings.Save()
            Catch ex As Exception
                LogEvent("Save My Settings error: ", ex)
                Me.Close()
                cmdSave.Text = "&Close"
                Exit Sub

            End Try

            Try
                ' CreateDirectory also creates missing parent folders and does nothing when the
                ' folder already exists.
                System.IO.Directory.CreateDirectory(destFolder)
                cmdSave.Text = "&Close"

                Dim msgResponse As MsgBoxResult

                ' Yes opens LoginForm1 and jumps to skipClose so the form stays open for it; No
                ' closes the form.
                msgResponse = MsgBox("Would you like to create a soloBackup scheduled job now?", MsgBoxStyle.YesNo, "")
                If msgResponse = vbYes Then
                    LoginForm1.Show()
                    GoTo skipClose
                End If
            Catch ex As Exception
                LogEvent("Save Error 3: ", ex)
                Me.Close()
                txtDest.Focus()
                cmdSave.Text = "&Close"
                Exit Sub
            End Try
            Me.Close()
        End If
skipClose:
        cmdSave.Text = "&Close"
    End Sub

    ''' <summary>
    ''' UnicodeEncoding defaults to little-endian UTF-16, and GetBytes emits no byte order mark. For
    ''' example, "C:" becomes the four bytes 43 00 3A 00.
    ''' </summary>
    Public Shared Function ConvertStringToByteArray(ByVal OutputString As String) As Byte()
        Dim Encode As New System.Text.UnicodeEncoding
        Return Encode.GetBytes(OutputString)
    End Function


    ''' <summary>
    ''' Clearing the text raises TextChanged, so buttonStatus switches the button to Close.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        txtSelections.Text = ""
    End Sub

    ''' <summary>
    ''' Clearing exclusions leaves the caption at Save as long as selections and destination remain.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        txtExclude.Text = Nothing
    End Sub

    ''' <summary>
    ''' An empty destination makes buttonStatus switch the button to Close.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        txtDest.Text = Nothing
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        Try
            AboutBox1.Show()
        Catch ex As Exception
            LogEvent("Show About Form Errro: ", ex)
            Me.Close()
        End Try
    End Sub

    Private Sub InstructionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InstructionsToolStripMenuItem.Click
        Try
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\Instructions.mht")
        Catch ex As Exception
            LogEvent("Show Instructions Errro: ", ex)
            Me.Close()
        End Try
    End Sub

    Private Sub ReleaseNotesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReleaseNotesToolStripMenuItem.Click
        Try
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\Release Notes.txt")
        Catch ex As Exception
            LogEvent("Show Release Notes Error: ", ex)
            Me.Close()
        End Try
    End Sub

    Private Sub PreferencesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreferencesToolStripMenuItem.Click
        Try
            Pref.Show()
        Catch ex As Exception
            LogEvent("Show Preferences Form Error: ", ex)
            Me.Close()
        End Try
    End Sub

    Private Sub EMailSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EMailSettingsToolStripMenuItem.Click
        Try
            ePref.Show()
        Catch ex As Exception
            LogEvent("Show eMail Setting Form Error: ", ex)
            Me.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Accepts exactly eight word characters (letters, digits or underscore) with optional
    ''' surrounding whitespace. "ab12cd34" passes, while "ab12cd3" and "ab12-d34" fail. passwordVal
    ''' must be set first, because Regex.IsMatch throws on Nothing.
    ''' </summary>
    Private Function PasswordIsValid() As Boolean
        If Not Regex.IsMatch(passwordVal, _
        "^\s*(\w){8}\s*$") Then
            MsgBox("You must enter an 8-digit password consisting of numbers" & _
            " and/or letters.", MsgBoxStyle.Exclamation Or _
            MsgBoxStyle.OkOnly, Me.Text)
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Checks the password first, then checks that strSourcePath was set; in VB "" equals Nothing,
    ''' so an unset path fails. Form1_Load sets strSourcePath only on a first run or in the Licensed
    ''' branch.
    ''' </summary>
    Private Function IsValid() As Boolean
        If Not PasswordIsValid() Then : Return False
        ElseIf strSourcePath = "" Then
            MsgBox("You must first load a source file!", _
            MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub RequestALicenseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RequestALicenseToolStripMenuItem.Click
        Try
            LicReq.Show()
        Catch ex As Exception
            LogEvent("Show License Request Form Error: ", ex)
            Me.Close()
        End Try
    End Sub

    Private Sub EnterLicenseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnterLicenseToolStripMenuItem.Click
        Try
            EnterLic.Show()
        Catch ex As Exception
            LogEvent("Show Enter License Form Error: ", ex)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the Help menu is clicked. It reloads settings from disk, picking up an email
    ''' server saved from the eMail settings form, and enables license requests once a server
    ''' exists; it never disables the item. Reload also discards unsaved in-memory setting changes.
    ''' </summary>
    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click
        My.Settings.Reload()
        If My.Settings.emailServer.ToString <> "" Then
            RequestALicenseToolStripMenuItem.Enabled = True
        End If
    End Sub

    Private Sub LaunchWindowsBackupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LaunchWindowsBackupToolStripMenuItem.Click
        Try
            ' Shell without waiting returns immediately, so the form closes while ntbackup stays
            ' open.
            Shell("ntbackup.exe", AppWinStyle.NormalFocus)
            Me.Close()
        Catch ex As Exception
            LogEvent("Load Windows Backup Error: ", ex)
            Me.Close()
        End Try
    End Sub


    Private Sub ExploreBackupFilesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExploreBackupFilesToolStripMenuItem.Click
        Try
            ' Reads the saved destination, not txtDest, so unsaved edits are not explored. Quotes
            ' are stripped before the path is wrapped in quotes for explorer.exe.
            DestFolderVal = My.Settings.DestFolder.ToString
            If DestFolderVal = "" Or DestFolderVal = Nothing Then
                MsgBox("No backup file location has been defined!", , "soloBackup")
            Else
                Shell("explorer.exe """ & DestFolderVal.Replace("""", "") & """", AppWinStyle.MaximizedFocus)
            End If
        Catch ex As Exception
            LogEvent("Explore Backup Files Error: ", ex)
            Me.Close()
        End Try
    End Sub

    Private Sub GenerateLicenseRequestFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GenerateLicenseRequestFileToolStripMenuItem.Click
        Try
            ' The same request text goes to lr.txt, which is then opened for the user, and to
            ' lr.dat, whose presence enables Enter License on later starts.
            System.IO.File.WriteAllText(currentDirectory & "\lr.txt", "MAC:" & My.Settings.MAC.ToString & vbCrLf & My.Settings.InstallDate.ToShortDateString() & _
                                        vbCrLf & My.Application.Info.Version.ToString & vbCrLf & My.Computer.Name.ToString & vbCrLf & My.Computer.Info.OSPlatform & _
                                        vbCrLf & "First Name: Enter your fist name here" & vbCrLf & "Last Name: Enter your last name here" & vbCrLf & "Email Address:" & _
                                        " Enter your email address here" & vbCrLf & vbCrLf & "Create an email addressed to " & My.Settings.supportEmail & " and attach this file to it.")
            System.IO.File.WriteAllText(currentDirectory & "\lr.dat", "MAC:" & My.Settings.MAC.ToString & vbCrLf _
                                        & My.Settings.InstallDate.ToShortDateString() _
                                        & vbCrLf & My.Application.Info.Version.ToString & vbCrLf & My.Computer.Name.ToString _
                                        & vbCrLf & My.Computer.Info.OSPlatform & _
                                        vbCrLf & "First Name: Enter your fist name here" & vbCrLf & "Last Name: Enter your last name here" & vbCrLf & "Email Address:" & _
                                        " Enter your email address here" & vbCrLf & vbCrLf & "Create an email addressed to " & My.Settings.supportEmail & " and attach this file to it.")
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\lr.txt")
            EnterLicenseToolStripMenuItem.Visible = True
        Catch ex As Exception
            LogEvent("Create License Request File Error: ", ex)
            Me.Close()
        End Try

    End Sub

    Private Sub RunBackupNowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunBackupNowToolStripMenuItem.Click
        Try
            Me.WindowState = FormWindowState.Minimized
            ' RunJob runs here on the UI thread, so the form is unresponsive until every ntbackup
            ' run has ended; RunJob then closes the form.
            RunJob()
        Catch ex As Exception
            LogEvent("Run Backup Now Error: ", ex)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The button stays enabled either way; only its caption, which cmdSave_Click branches on,
    ''' changes. It reads Close when Selections or the destination is empty and Save otherwise, and
    ''' the tooltip follows the caption.
    ''' </summary>
    Private Sub buttonStatus()
        If txtSelections.Text = Nothing Or txtDest.Text = Nothing Then
            cmdSave.Enabled = True
            cmdSave.Text = "&Close"
        Else
            cmdSave.Enabled = True
            cmdSave.Text = "&Save"
        End If
        If cmdSave.Text = "&Close" Then
            ToolTip1.SetToolTip(cmdSave, "Close soloBackup")
        ElseIf cmdSave.Text = "&Save" Then
            ToolTip1.SetToolTip(cmdSave, "Save Changes, Schedule and Close soloBackup!" _
                                  & vbCrLf & "If soloBackup has already been scheduled you" _
                                  & vbCrLf & "don't need to schedule it again.")
        End If
    End Sub
    ''' <summary>
    ''' All four change events share buttonStatus, so the programmatic changes made during Load also
    ''' set the caption until Load's final caption step replaces it.
    ''' </summary>
    Private Sub txtSelections_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSelections.TextChanged
        buttonStatus()
    End Sub

    Private Sub txtExclude_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtExclude.TextChanged
        buttonStatus()
    End Sub

    Private Sub chkSysState_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSysState.CheckedChanged
        buttonStatus()
    End Sub

    Private Sub txtDest_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDest.TextChanged
        buttonStatus()
    End Sub

End Class
