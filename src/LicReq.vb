''' <summary>
''' Collects the user's name and email, identifies the machine by the physical address of its first
''' Ethernet adapter, and sends a license request by SMTP. Load finds that address and stores it in
''' settings, and closes the form if none is found. The three TextChanged handlers keep the send
''' button disabled until every field has text. The click handler writes the request details to
''' lr.dat beside the executable and emails them using the server, port and credentials from
''' settings. Failures go through LogEvent, which shows a message box and writes to the Application
''' event log.
''' </summary>
Public Class LicReq
    Private crpSample As CryptoMod
    Private strRijndaelSaltIVFile As String
    Private cryptoFileContent As String

    Private strTripleDESSaltIVFile As String
    Private strCurrentKeyFile As String
    Private strSourcePath As String
    Private currentDirectory As String = My.Application.Info.DirectoryPath
    Private InstallDate As String
    Private computerProperties As System.Net.NetworkInformation.IPGlobalProperties = System.Net.NetworkInformation.IPGlobalProperties.GetIPGlobalProperties()
    Private nics() As System.Net.NetworkInformation.NetworkInterface = System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
    Private adapter As System.Net.NetworkInformation.NetworkInterface
    Private strMAC As String
    Private macType As String
    Private svrVal As String
    Private portVal As String
    Private emailNetworkVal As String
    Private intMAC As Object
    Private recpt As String
    Private from As String
    Private subject As String
    Private body As String
    Private server As String
    Private username As String
    Private password As String
    Private msgBody As String
    Private emailserverVal As String

    Private MySource As String = My.Application.Info.ProductName
    Private MyLog As String = "Application"
    ''' <summary>
    ''' Shows the error to the user first, then records it as an Error entry under the product name;
    ''' the text combines the caller's context with the exception message.
    ''' </summary>
    Public Sub LogEvent(ByVal sourceTxt As String, ByVal exTxt As Exception)
        MsgBox(sourceTxt & exTxt.Message)
        EventLog1.Source = MySource
        'Use the following line to write source text to the event log.
        EventLog.WriteEntry(MySource, sourceTxt & ": " & exTxt.Message, EventLogEntryType.Error)
    End Sub
    Private Sub LicReq_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Button1.Enabled = False
            txtEmail.Text = My.Settings.emailRecpt.ToString
            txtLastName.Focus()
            ' Marker value: physical address strings contain only hexadecimal digits, so "Z"
            ' cannot appear in a real one, and the check after the loop detects that no adapter
            ' matched.
            strMAC = "00000000000Z"
            For Each adapter In nics
                Dim properties As System.Net.NetworkInformation.IPInterfaceProperties = adapter.GetIPProperties()
                macType = adapter.NetworkInterfaceType
                ' 6 is the NetworkInterfaceType value for Ethernet, and only the first such
                ' adapter in enumeration order is used; for example, address 00-1A-2B-3C-4D-5E
                ' becomes "001A2B3C4D5E".
                If macType = 6 Then
                    strMAC = (adapter.GetPhysicalAddress()).ToString
                    ' Saved and reloaded so the click handler, which reads My.Settings.MAC, sees
                    ' the persisted value.
                    My.Settings.MAC = strMAC.ToString
                    My.Settings.Save()
                    My.Settings.Reload()
                    Exit For
                End If
            Next
            If strMAC = "00000000000Z" Then
                MsgBox("Error finding your PC's MAC address..." & vbCrLf & _
                "Licensing can not proceed!")
                Me.Close()
            End If
        Catch ex As Exception
            LogEvent("License Request Form Load: ", ex)
            Me.Close()
        End Try
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try

            My.Settings.FirstName = txtFirstName.Text
            My.Settings.LastName = txtLastName.Text
            My.Settings.userEmailAddress = txtEmail.Text
            emailNetworkVal = My.Settings.chkDefaultCred.ToString
            emailserverVal = My.Settings.emailServer.ToString
            username = My.Settings.emailUserName.ToString
            ' The password is kept protected in settings and must be unprotected before the
            ' NetworkCredential below is built.
            password = ePref.UnprotectPassword(My.Settings.emailPassword.ToString)
            Dim strCurInfo As String = currentDirectory & "\lr.dat"
            ' One item per line: MAC, install date, version, the fixed status "Unlicensed",
            ' computer name, OS platform, full name and email; WriteAllText replaces any earlier
            ' request file.
            Dim strCurInfoTXT As String = "MAC:" & My.Settings.MAC.ToString & vbCrLf & _
            My.Settings.InstallDate.ToShortDateString & vbCrLf & _
            My.Application.Info.Version.ToString & vbCrLf & _
            "Unlicensed" & vbCrLf & _
             My.Computer.Name.ToString & vbCrLf & _
             My.Computer.Info.OSPlatform & vbCrLf & _
            txtFirstName.Text & " " & _
            txtLastName.Text & vbCrLf & _
            txtEmail.Text
            System.IO.File.WriteAllText(strCurInfo, strCurInfoTXT)

            ' Carries the same details as the file, but puts name and email first and uses the
            ' stored Licensed setting instead of the fixed status.
            msgBody = txtFirstName.Text & " " & _
                                    txtLastName.Text & vbCrLf & _
                                    txtEmail.Text & vbCrLf & vbCrLf & _
                                    "MAC:" & My.Settings.MAC.ToString & vbCrLf & _
                                    My.Settings.InstallDate.ToShortDateString & vbCrLf & _
                                    My.Application.Info.Version.ToString & vbCrLf & _
                                    My.Settings.Licensed & vbCrLf & _
                                     My.Computer.Name.ToString & vbCrLf & _
                                     My.Computer.Info.OSPlatform & vbCrLf
            ' Made visible before sending, so the license entry menu appears even if the send
            ' fails.
            Form1.EnterLicenseToolStripMenuItem.Visible = True

            subject = "soloBackup License Request"

            body = msgBody
            from = txtEmail.Text
            recpt = My.Settings.supportEmail.ToString
            ' Example: "host:587" gives server "host" and port "587", while "host" alone takes the
            ' Else branch with port 25; with more colons only the first two parts are used.
            Dim arr As String() = emailserverVal.Split(New Char() {":"c})
            Dim server As String
            Dim portVal As String
            ' Determine whether the string contains a port separator.
            If emailserverVal.Contains(":") Then
                server = arr(0)
                portVal = arr(1)
            Else
                server = emailserverVal
                portVal = "25"
            End If


            Dim smtp As New Net.Mail.SmtpClient(server)
            ' CInt throws on a non-numeric port, which the Catch below logs.
            smtp.Port = CInt(portVal) 'EMAIL SETTINGS
            ' Timeout is in milliseconds, so the send gives up after 10 seconds.
            smtp.Timeout = 10000

            ' Picks one of three credential modes: the current Windows user when the setting reads
            ' "Checked"; none when the user name is empty, because in VB comparing to Nothing also
            ' matches ""; otherwise the stored user name and password.
            If emailNetworkVal = "Checked" Then
                smtp.Credentials = System.Net.CredentialCache.DefaultNetworkCredentials
            ElseIf username = Nothing Then
                smtp.UseDefaultCredentials = False
            Else
                Dim basicAuth As New System.Net.NetworkCredential(username, password)
                smtp.Credentials = basicAuth
            End If

            ' Shows what will be sent before Send blocks.
            MsgBox("From: " & from & vbCrLf & _
            "Recpt: " & recpt & vbCrLf & _
           "Subj: " & subject & vbCrLf & _
            "Body: " & body & vbCrLf & _
            "eMail Server: " & server & vbCrLf & _
            "Server Port: " & portVal, , "Email Preview...")
            smtp.Send(from, recpt, subject, body)

            MsgBox("Your license request has been sent to ralviBex(c)," & vbCrLf & _
           "We will contact you and provide you with payment instructions.", , "Notice:")
        Catch ex As Exception
            LogEvent("License Request: ", ex)
            Me.Close()
        End Try
        ' Reached after both a successful send and a logged failure.
        Me.Close()
    End Sub


    ''' <summary>
    ''' The same check runs in all three TextChanged handlers, so the button reflects whichever
    ''' field changed; in VB comparing a string to "" and to Nothing gives the same result, and And
    ''' evaluates every operand.
    ''' </summary>
    Private Sub txtFirstName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFirstName.TextChanged
        If txtFirstName.Text <> "" And txtFirstName.Text <> Nothing And _
            txtLastName.Text <> "" And txtLastName.Text <> Nothing And _
        txtEmail.Text <> "" And txtEmail.Text <> Nothing _
         Then
            Button1.Enabled = True
        Else
            Button1.Enabled = False
        End If

    End Sub
    Private Sub txtLastName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLastName.TextChanged
        If txtFirstName.Text <> "" And txtFirstName.Text <> Nothing And _
            txtLastName.Text <> "" And txtLastName.Text <> Nothing And _
        txtEmail.Text <> "" And txtEmail.Text <> Nothing _
         Then
            Button1.Enabled = True
        Else
            Button1.Enabled = False
        End If


    End Sub
    ''' <summary>
    ''' Also fires when Load fills txtEmail with the default address before either name is typed, so
    ''' the button stays disabled at that point.
    ''' </summary>
    Private Sub txtEmail_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmail.TextChanged
        If txtFirstName.Text <> "" And txtFirstName.Text <> Nothing And _
            txtLastName.Text <> "" And txtLastName.Text <> Nothing And _
        txtEmail.Text <> "" And txtEmail.Text <> Nothing _
         Then
            Button1.Enabled = True
        Else
            Button1.Enabled = False
        End If
    End Sub
End Class
