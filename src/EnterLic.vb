Public Class EnterLic
    Private crpSample As CryptoMod
    Private currentDirectory As String = My.Application.Info.DirectoryPath
    Private MySource As String = My.Application.Info.ProductName

    ''' <summary>
    ''' Shows the error to the user, then writes it to the Application event log under the product
    ''' name.
    ''' </summary>
    Public Sub LogEvent(ByVal sourceTxt As String, ByVal exTxt As Exception)
        MsgBox(sourceTxt & exTxt.Message)
        EventLog1.Source = MySource
        EventLog.WriteEntry(MySource, sourceTxt & ": " & exTxt.Message, EventLogEntryType.Error)
    End Sub

    ''' <summary>
    ''' The number is checked as Form1_Load checks a licensed copy: sbl.dat must open with the
    ''' password licence number &amp; "*" &amp; computer name, and its third line must read
    ''' "Licensed". sbl.dat is encrypted again with the same password, so it stays as it was.
    ''' </summary>
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        If txtLicense.Text = "" Then
            MsgBox("Please enter your license number.", , "Enter License")
            Exit Sub
        End If
        Dim licVal As String = Nothing
        Try
            crpSample = New CryptoMod("Rijndael")
            crpSample.SaltIVFile = currentDirectory & "\soloBackup.exe"
            crpSample.Password = txtLicense.Text & "*" & My.Computer.Name.ToString
            crpSample.SourceFileName = currentDirectory & "\sbl.dat"
            crpSample.DecryptFile()
            licVal = System.IO.File.ReadAllLines(currentDirectory & "\sbl.dat")(2)
            crpSample.EncryptFile()
        Catch ex As System.Security.Cryptography.CryptographicException
            licVal = Nothing
        Catch ex As Exception
            LogEvent("Enter License Error: ", ex)
            Me.Close()
            Exit Sub
        End Try
        If licVal = "Licensed" Then
            My.Settings.LicenseNumber = txtLicense.Text
            My.Settings.Licensed = "Licensed"
            My.Settings.Save()
            MsgBox("Your license has been accepted." & vbCrLf & "Please restart soloBackup.", , "Enter License")
            Me.Close()
        Else
            MsgBox("This license number is not valid for this PC." & vbCrLf & "soloBackup stays unlicensed.", , "Enter License")
        End If
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

End Class
