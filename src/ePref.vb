' Edits the email-report settings in a Windows Forms dialog: on load it copies the stored settings
' into the checkboxes and text boxes, and on Save it writes them back and persists them. The load
' routine and the two checkbox handlers keep the server, recipient and credential fields enabled
' only while email is enabled, and keep the username and password fields enabled only while
' default credentials are off. The password goes through UnprotectPassword on load and
' ProtectPassword on save, so the stored value is a per-user encrypted Base64 string. An error on
' load or save is shown, written to the Application event log, and closes the form.
Imports Microsoft.VisualBasic
Imports System
Imports System.Windows.Forms
Imports System.Diagnostics
Imports System.Net.Mail
Imports System.Security.Cryptography

Public Class ePref
    ''' <summary>
    ''' String copies of the settings, filled by ePref_Load. The two checkbox settings are held as
    ''' the text "Checked" or "Unchecked".
    ''' </summary>
    Dim emailOptionVal, emailServerVal, emailRecptVal, emailUsernameVal, emailPasswordVal, emailNetworkVal As String
    Dim MySource As String = My.Application.Info.ProductName
    Dim MyLog As String = "Application"

    ''' <summary>
    ''' Shows the error in a message box, then records it as an Error entry in the Application log
    ''' under the product name as event source.
    ''' </summary>
    Sub LogEvent(ByVal sourceTxt As String, ByVal exTxt As Exception)
        MsgBox(sourceTxt & exTxt.Message)
        EventLog1.Source = MySource
        EventLog.WriteEntry(MySource, sourceTxt & ": " & exTxt.Message, EventLogEntryType.Error)
    End Sub

    ''' <summary>
    ''' The mail password is kept in the settings encrypted for the current user (DPAPI), as
    ''' Base64. A password saved in plain text before that is read as it stands.
    ''' </summary>
    Friend Shared Function ProtectPassword(ByVal plain As String) As String
        Return Convert.ToBase64String(ProtectedData.Protect(System.Text.Encoding.UTF8.GetBytes(plain), Nothing, DataProtectionScope.CurrentUser))
    End Function

    ''' <summary>
    ''' Reverses ProtectPassword. Text that is not valid Base64 raises FormatException, and Base64
    ''' that this user cannot decrypt raises CryptographicException. Either way the input comes back
    ''' unchanged. A plain password that happens to be valid Base64 still reaches Unprotect, fails
    ''' there, and is returned as is.
    ''' </summary>
    Friend Shared Function UnprotectPassword(ByVal stored As String) As String
        Try
            Return System.Text.Encoding.UTF8.GetString(ProtectedData.Unprotect(Convert.FromBase64String(stored), Nothing, DataProtectionScope.CurrentUser))
        Catch ex As FormatException
            Return stored
        Catch ex As CryptographicException
            Return stored
        End Try
    End Function

    Private Sub ePref_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cancel.Text = "&Cancel"
            emailOptionVal = My.Settings.emailOption.ToString
            emailServerVal = My.Settings.emailServer.ToString
            emailRecptVal = My.Settings.emailRecpt.ToString
            emailUsernameVal = My.Settings.emailUserName.ToString
            emailPasswordVal = UnprotectPassword(My.Settings.emailPassword.ToString)
            emailNetworkVal = My.Settings.chkDefaultCred.ToString

            ' Any value other than the two expected strings, such as an empty setting, leaves the
            ' box unchecked.
            If emailOptionVal = "Checked" Then
                chkEnabled.CheckState = CheckState.Checked
            ElseIf emailOptionVal = "Unchecked" Then
                chkEnabled.CheckState = CheckState.Unchecked
            Else : chkEnabled.CheckState = CheckState.Unchecked
            End If

            ' In VB, comparing a string with Nothing treats Nothing as an empty string. An empty
            ' setting therefore takes the Else branch, and the box shows as empty.
            If emailServerVal <> Nothing Then
                txtMailServer.Text = emailServerVal
            Else : txtMailServer.Text = Nothing
            End If

            If emailRecptVal <> Nothing Then
                txtMailRecpt.Text = emailRecptVal
            Else : txtMailRecpt.Text = Nothing
            End If

            If emailNetworkVal = "Checked" Then
                chkDefaultCred.CheckState = CheckState.Checked
            ElseIf emailNetworkVal = "Unchecked" Then
                chkDefaultCred.CheckState = CheckState.Unchecked
            Else : chkDefaultCred.CheckState = CheckState.Unchecked
            End If

            If emailUsernameVal <> Nothing Then
                txtUsername.Text = emailUsernameVal
            Else : txtUsername.Text = Nothing
            End If

            If emailPasswordVal <> Nothing Then
                txtPassword.Text = emailPasswordVal
            Else : txtPassword.Text = Nothing
            End If

            ' Setting CheckState above may already have raised the CheckedChanged handlers. This
            ' block fixes the final enabled state for whatever was loaded. An Indeterminate
            ' credential box counts as unchecked here.
            If chkEnabled.CheckState = CheckState.Checked Then   ' - If checked show the options
                txtMailServer.Enabled = True
                txtMailRecpt.Enabled = True
                If chkDefaultCred.CheckState = CheckState.Checked Then
                    txtUsername.Enabled = False
                    txtPassword.Enabled = False
                ElseIf chkDefaultCred.CheckState = CheckState.Unchecked Then
                    txtUsername.Enabled = True
                    txtPassword.Enabled = True
                ElseIf chkDefaultCred.CheckState = CheckState.Indeterminate Then
                    txtUsername.Enabled = True : txtPassword.Enabled = True
                End If
                chkDefaultCred.Enabled = True
            Else           ' - If unchecked hide the options
                txtMailServer.Enabled = False
                txtMailRecpt.Enabled = False
                txtUsername.Enabled = False
                txtPassword.Enabled = False
                chkDefaultCred.Enabled = False
            End If
        Catch ex As Exception
            Call LogEvent("Email Settings Form Load Error: ", ex)
            Me.Close()
        End Try
    End Sub
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        ' - Abort - don't save anything
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on user clicks and also when Load sets the state. Indeterminate changes nothing.
    ''' </summary>
    Private Sub chkEnabled_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnabled.CheckedChanged
        If chkEnabled.CheckState = CheckState.Checked Then   ' - If checked show the options
            txtMailRecpt.Enabled = True
            txtMailServer.Enabled = True
            If chkDefaultCred.CheckState = CheckState.Checked Then
                txtPassword.Enabled = False
                txtUsername.Enabled = False
            Else
                txtPassword.Enabled = True
                txtUsername.Enabled = True
            End If
            chkDefaultCred.Enabled = True
        ElseIf chkEnabled.CheckState = CheckState.Unchecked Then
            txtMailRecpt.Enabled = False
            txtMailServer.Enabled = False
            txtPassword.Enabled = False
            txtUsername.Enabled = False
            chkDefaultCred.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Ignores chkEnabled. That is enough for clicks, because this box is itself disabled while
    ''' email is off.
    ''' </summary>
    Private Sub chkDefaultCred_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDefaultCred.CheckedChanged
        If chkDefaultCred.CheckState = CheckState.Checked Then
            txtUsername.Enabled = False
            txtPassword.Enabled = False
        ElseIf chkDefaultCred.CheckState = CheckState.Unchecked Then
            txtUsername.Enabled = True
            txtPassword.Enabled = True
        End If
    End Sub

    Private Sub Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Save.Click
        ' Recipients are kept as one string. A semicolon rejects the whole save before any setting
        ' changes, so two addresses must be joined by a comma.
        If txtMailRecpt.Text.Contains(";") Then
            MsgBox("You can email the report to multiple email address" & vbCrLf _
            & "but you must use ',' as the seperator!" & vbCrLf & vbCrLf & _
            "Invalid character ';'. Replace ';' with ',' excluding the quotes!", , _
            "Syntax Error...")
            txtMailRecpt.Focus()
        Else
            Try
                ' States are saved as the same strings that ePref_Load compares against.
                If chkEnabled.CheckState = CheckState.Checked Then
                    My.Settings.emailOption = "Checked"
                Else : My.Settings.emailOption = "Unchecked"
                End If
                If chkDefaultCred.CheckState = CheckState.Checked Then
                    My.Settings.chkDefaultCred = "Checked"
                Else : My.Settings.chkDefaultCred = "Unchecked"
                End If
                My.Settings.emailServer = txtMailServer.Text
                My.Settings.emailRecpt = txtMailRecpt.Text
                My.Settings.emailUserName = txtUsername.Text
                ' The password is always saved through ProtectPassword. A setting written here is
                ' therefore always encrypted for the current Windows user, and another user's
                ' profile will fall back to reading it as plain text.
                My.Settings.emailPassword = ProtectPassword(txtPassword.Text)
                My.Settings.Save()
                ' Reload re-reads the values that were just persisted, so later reads of
                ' My.Settings see the saved state.
                My.Settings.Reload()
            Catch ex As Exception
                Call LogEvent("Email Settings Save Error: ", ex)
                Me.Close()
            End Try
            ' Relabels the button once the save path has run. This also happens after a save error
            ' has already asked the form to close.
            Cancel.Text = "&Close"
        End If
    End Sub

End Class
