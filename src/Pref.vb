' Runs a preferences window whose settings are each stored as the string "Checked" or "Unchecked"
' and shown as check boxes. Pref_Load copies every setting into a field and then sets each box,
' letting the Licensed setting override the weekly, monthly and always-full boxes. Each box change
' calls ButtonState to enable Button1, which checks the weekly and monthly pair, writes all seven
' boxes back to My.Settings and saves them. Errors in load, save or the yearly prompt go through
' LogEvent, and then the form closes.
Imports System
Imports System.ServiceProcess.ServiceController
Public Class Pref
    ''' <summary>
    ''' Copies of the settings taken in Pref_Load; Button1_Click saves from the check boxes, not
    ''' from these fields, and DestD is used to build the folder named in the yearly prompt.
    ''' </summary>
    Dim noDailyVal As String
    Dim noMonthVal As String
    Dim noSunVal As String
    Dim noYearVal As String
    Dim AlwaysFullVal As String
    Dim ShutdownVal As String
    Dim showAboutVal As String
    Dim DestD As String
    Dim licVal As String
    Dim msgResp As MsgBoxResult
    ''' <summary>
    ''' The product name is the event source for every entry LogEvent writes.
    ''' </summary>
    Dim MySource As String = My.Application.Info.ProductName
    Dim MyLog As String = "Application"
    ''' <summary>
    ''' Shows the text and the exception message joined directly, then logs them joined by ": " as
    ''' an Error entry; callers already end their text with ": ", so "Preferences Save Error: " is
    ''' logged as "Preferences Save Error: : " followed by the message.
    ''' </summary>
    Sub LogEvent(ByVal sourceTxt As String, ByVal exTxt As Exception)
        ' Write out errors to the event log.
        MsgBox(sourceTxt & exTxt.Message)
        EventLog1.Source = MySource
        EventLog.WriteEntry(MySource, sourceTxt & ": " & exTxt.Message, EventLogEntryType.Error)
    End Sub
    Private Sub Pref_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            noDailyVal = My.Settings.noDaily
            noSunVal = My.Settings.noSunday
            noMonthVal = My.Settings.noMonthly
            noYearVal = My.Settings.NoYear
            AlwaysFullVal = My.Settings.AlwaysFull
            ShutdownVal = My.Settings.shutdown
            showAboutVal = My.Settings.showAbout
            DestD = My.Settings.DestFolder
            licVal = My.Settings.Licensed
            ' Save stays disabled until ButtonState runs, and Cancel keeps its label until
            ' Button1_Click relabels it Close after saving.
            Button1.Enabled = False
            Button2.Text = "&Cancel"
            ' Any value other than the exact string "Checked", including an empty setting, leaves
            ' the box unchecked.
            If noDailyVal = "Checked" Then
                chkDaily.CheckState = CheckState.Checked
            ElseIf noDailyVal = "Unchecked" Then
                chkDaily.CheckState = CheckState.Unchecked
            Else
                chkDaily.CheckState = CheckState.Unchecked
            End If
            ' When unlicensed, the weekly box is forced checked and locked, and the setting is
            ' changed in memory only until Save is called; if licVal is neither "Unlicensed" nor
            ' "Licensed", the box keeps whatever checked and enabled state it already had.
            If licVal = "Unlicensed" Then
                GroupBox1.Text += " Unlicensed"
                GroupBox1.ForeColor = Color.DarkRed
                chkWeekly.CheckState = CheckState.Checked
                chkWeekly.Enabled = False
                My.Settings.noSunday = "Checked"
            ElseIf licVal = "Licensed" Then
                chkWeekly.Enabled = True
                If noSunVal = "Checked" Then
                    chkWeekly.CheckState = CheckState.Checked
                ElseIf noSunVal = "Unchecked" Then
                    chkWeekly.CheckState = CheckState.Unchecked
                Else
                    chkWeekly.CheckState = CheckState.Unchecked
                End If
            End If
            ' Same licence rule as the weekly box: unlicensed forces it checked and locked.
            If licVal = "Unlicensed" Then
                chkMonthly.CheckState = CheckState.Checked
                chkMonthly.Enabled = False
                My.Settings.noMonthly = "Checked"
            ElseIf licVal = "Licensed" Then
                chkMonthly.Enabled = True
                If noMonthVal = "Checked" Then
                    chkMonthly.CheckState = CheckState.Checked
                ElseIf noMonthVal = "Unchecked" Then
                    chkMonthly.CheckState = CheckState.Unchecked
                Else
                    chkMonthly.CheckState = CheckState.Unchecked
                End If
            End If
            If noYearVal = "Checked" Then
                chkYearly.CheckState = CheckState.Checked
            ElseIf noYearVal = "Unchecked" Then
                chkYearly.CheckState = CheckState.Unchecked
            Else
                chkYearly.CheckState = CheckState.Unchecked
            End If
            ' Unlicensed clears and locks always-full instead of forcing it on.
            If licVal = "Unlicensed" Then
                chkAlwaysFull.CheckState = CheckState.Unchecked
                chkAlwaysFull.Enabled = False
                ' This stores "UnChecked", and every reader here tests only for "Checked", so on
                ' the next load it still reads as unchecked.
                My.Settings.AlwaysFull = "UnChecked"
            ElseIf licVal = "Licensed" Then
                chkAlwaysFull.Enabled = True
                If AlwaysFullVal = "Checked" Then
                    chkAlwaysFull.CheckState = CheckState.Checked
                ElseIf AlwaysFullVal = "Unchecked" Then
                    chkAlwaysFull.CheckState = CheckState.Unchecked
                Else
                    chkAlwaysFull.CheckState = CheckState.Unchecked
                End If
            End If
            If ShutdownVal = "Checked" Then
                chkShutdown.CheckState = CheckState.Checked
            ElseIf ShutdownVal = "Unchecked" Then
                chkShutdown.CheckState = CheckState.Unchecked
            Else
                chkShutdown.CheckState = CheckState.Unchecked
            End If
            If showAboutVal = "Checked" Then
                chkAbout.CheckState = CheckState.Checked
            ElseIf showAboutVal = "Unchecked" Then
                chkAbout.CheckState = CheckState.Unchecked
            Else
                chkAbout.CheckState = CheckState.Unchecked
            End If
        Catch ex As Exception
            LogEvent("Preferences Form Load Error: ", ex)
            Me.Close()
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Both boxes checked means neither weekly nor monthly runs, per the warning text; when
        ' unlicensed both are forced on, so the warning is skipped and the save goes ahead.
        If chkWeekly.CheckState = CheckState.Checked And chkMonthly.CheckState = CheckState.Checked Then
            If My.Settings.Licensed = "Unlicensed" Then
            Else
                msgResp = MsgBox("You have chosen to NOT perform Weekly & Montly backups!" & vbCrLf & _
                "This will result in NO normal (Full) backups being performed." & vbCrLf & _
                "Do you want to undo this?", MsgBoxStyle.YesNo, "Warning")
                ' Answering Yes clears only the monthly box and returns before anything is
                ' written, so the settings stay as they were; No falls through and saves.
                If msgResp = vbYes Then
                    chkMonthly.CheckState = CheckState.Unchecked
                    chkWeekly.Focus()
                    ButtonState()
                    Exit Sub
                End If
            End If
        End If
        ' Each box maps to one setting string, with "Checked" for a checked box and "Unchecked"
        ' otherwise.
        Try
            If chkDaily.CheckState = CheckState.Checked Then
                My.Settings.noDaily = "Checked"
            Else
                My.Settings.noDaily = "Unchecked"
            End If
            If chkWeekly.CheckState = CheckState.Checked Then
                My.Settings.noSunday = "Checked"
            Else
                My.Settings.noSunday = "Unchecked"
            End If
            If chkMonthly.CheckState = CheckState.Checked Then
                My.Settings.noMonthly = "Checked"
            Else
                My.Settings.noMonthly = "Unchecked"
            End If
            If chkYearly.CheckState = CheckState.Checked Then
                My.Settings.NoYear = "Checked"
            Else
                My.Settings.NoYear = "Unchecked"
            End If
            If chkAlwaysFull.CheckState = CheckState.Checked Then
                My.Settings.AlwaysFull = "Checked"
            Else
                My.Settings.AlwaysFull = "Unchecked"
            End If
            If chkShutdown.CheckState = CheckState.Checked Then
                My.Settings.shutdown = "Checked"
            Else
                My.Settings.shutdown = "Unchecked"
            End If
            If chkAbout.CheckState = CheckState.Checked Then
                My.Settings.showAbout = "Checked"
            Else
                My.Settings.showAbout = "Unchecked"
            End If
            ' Save writes the changed values out, and Reload then reads the stored values back
            ' into My.Settings.
            My.Settings.Save()
            My.Settings.Reload()
        Catch ex As Exception
            ' On a failed save the error is shown and logged, and the form is closed.
            LogEvent("Preferences Save Error: ", ex)
            Button2.Text = "&Close"
            Me.Close()
        End Try
        ' After a save the changes are committed, so Cancel becomes Close, and Save stays enabled.
        Button2.Text = "&Close"
        ButtonState()
    End Sub

    Private Sub chkYearly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkYearly.CheckedChanged
        ' This local shadows the form's msgResp field.
        Dim msgResp As MsgBoxResult
        Try
            ' The prompt appears only when the box becomes unchecked. Answering No re-checks it,
            ' which raises CheckedChanged again, but the state is then Checked, so no second
            ' prompt appears. For example, with DestD "D:\Backup" the prompt names
            ' "D:\Backup\Monthly Full".
            If chkYearly.CheckState = CheckState.Unchecked Then
                msgResp = MsgBox("Enabling Yearly backups will override your normal backup selections and perform a backup of" & vbCrLf &
                "your montly full backups located in " & DestD & "\Monthly Full." & vbCrLf &
                "It is recomended that you then move this backup set off site to a safe location!" & vbCrLf &
                "On completion of this backup your normal Jan 1st job will run as usual." & vbCrLf &
                "Do you want to proceed?", MsgBoxStyle.YesNo, "Attention:")
                If msgResp = MsgBoxResult.Yes Then
                    chkYearly.CheckState = CheckState.Unchecked
                ElseIf msgResp = MsgBoxResult.No Then
                    chkYearly.CheckState = CheckState.Checked
                End If
            End If
            ButtonState()
        Catch ex As Exception
            LogEvent("Yearly Backup: ", ex)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Every check box handler only enables Save; none of them writes settings.
    ''' </summary>
    Private Sub chkAlwaysFull_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAlwaysFull.CheckedChanged
        ButtonState()
    End Sub
    ''' <summary>
    ''' Only ever enables Button1; the button is disabled again only when Pref_Load runs.
    ''' </summary>
    Public Sub ButtonState()
        Button1.Enabled = True
    End Sub


    Private Sub chkDaily_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDaily.CheckedChanged
        ButtonState()
    End Sub

    Private Sub chkWeekly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWeekly.CheckedChanged
        ButtonState()
    End Sub

    Private Sub chkMonthly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMonthly.CheckedChanged
        ButtonState()
    End Sub

    Private Sub chkShutdown_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShutdown.CheckedChanged
        ButtonState()
    End Sub

    ''' <summary>
    ''' Changing the about box enables Save like the other boxes, and its value is written only when
    ''' Button1 is clicked.
    ''' </summary>
    Private Sub chkAbout_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAbout.CheckedChanged
        ButtonState()
    End Sub
End Class
