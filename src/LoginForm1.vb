Public Class LoginForm1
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

    Private Sub LoginForm1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TimeTextBox.Text = My.Settings.schTime.ToString
    End Sub

    ''' <summary>
    ''' Creates the daily Task Scheduler job that starts soloBackup.exe /B at the chosen time, as
    ''' the chosen user, and keeps the time in schTime.
    ''' </summary>
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        If UsernameTextBox.Text = "" Or TimeTextBox.Text = "" Then
            MsgBox("Please enter the user name and the start time of the job.", , "Scheduled Job")
            Exit Sub
        End If
        Try
            Shell("schtasks.exe /create /tn soloBackup /tr """ & My.Application.Info.DirectoryPath & "\soloBackup.exe /B""" _
                  & " /sc daily /st " & TimeTextBox.Text & " /ru " & UsernameTextBox.Text & " /rp " & PasswordTextBox.Text, AppWinStyle.Hide, True)
            My.Settings.schTime = TimeTextBox.Text
            My.Settings.Save()
            MsgBox("The soloBackup scheduled job has been created." & vbCrLf & "It will run every day at " & TimeTextBox.Text & ".", , "Scheduled Job")
        Catch ex As Exception
            LogEvent("Create Scheduled Job Error: ", ex)
        End Try
        Me.Close()
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

End Class
