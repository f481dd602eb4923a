Imports System.Net
Imports System.Net.Sockets
Imports soloBackup

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers the modal boxes that open while it lives: a box that offers the next answer (a button
''' text, or a folder path for the folder dialog) takes it, any other gets OK. The captions it saw
''' are kept.
''' </summary>
Friend Class ModalAnswerer
    Implements IDisposable
    Private WithEvents ticker As New Timer With {.Interval = 100}
    Private ReadOnly answers As Queue(Of String)
    Private ReadOnly answered As New HashSet(Of Form)
    Public ReadOnly Captions As New List(Of String)

    Public Sub New(ParamArray answers() As String)
        Me.answers = New Queue(Of String)(answers)
        ticker.Start()
    End Sub

    Private Sub ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles ticker.Tick
        For Each box As Form In Application.OpenForms.Cast(Of Form).ToList
            If box.Modal AndAlso box.Visible AndAlso answered.Add(box) Then
                Captions.Add(box.Text)
                Dim answer As String = If(answers.Count > 0, answers.Peek, "OK")
                If answer.StartsWith("/") AndAlso box.GetType.Name = "DialogForm" Then
                    soloBackup.My.MyProject.Forms.Form1.FolderBrowserDialog1.SelectedPath = answer
                    answer = "OK"
                End If
                Dim button = Find(box, answer)
                If button IsNot Nothing AndAlso answers.Count > 0 Then
                    answers.Dequeue()
                Else
                    button = Find(box, "OK")
                End If
                If button Is Nothing Then box.Close() Else button.PerformClick()
            End If
        Next
    End Sub

    Private Shared Function Find(ByVal box As Form, ByVal text As String) As Button
        Return box.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = text)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ticker.Dispose()
    End Sub
End Class

''' <summary>A local SMTP server that accepts every message and keeps the whole conversation.</summary>
Friend Class SmtpSink
    Implements IDisposable
    Private ReadOnly listener As New TcpListener(IPAddress.Loopback, 0)
    Public ReadOnly Port As Integer
    Private received As String = ""

    Public Sub New()
        listener.Start()
        Port = CType(listener.LocalEndpoint, IPEndPoint).Port
        Dim serving As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        serving.Start()
    End Sub

    Public ReadOnly Property Conversation As String
        Get
            SyncLock Me
                Return received
            End SyncLock
        End Get
    End Property

    Private Sub Serve()
        Try
            Do
                Using client = listener.AcceptTcpClient(), stream = client.GetStream(), reader As New StreamReader(stream), writer As New StreamWriter(stream)
                    writer.NewLine = vbCrLf : writer.AutoFlush = True
                    writer.WriteLine("220 sink")
                    Dim inData As Boolean, authLeft As Integer
                    Do
                        Dim line = reader.ReadLine()
                        If line Is Nothing Then Exit Do
                        SyncLock Me
                            received &= line & vbLf
                        End SyncLock
                        If inData Then
                            If line = "." Then inData = False : writer.WriteLine("250 queued")
                        ElseIf authLeft > 0 Then
                            authLeft -= 1 : writer.WriteLine(If(authLeft > 0, "334 UGFzc3dvcmQ6", "235 accepted"))
                        ElseIf line.StartsWith("EHLO") Then
                            writer.WriteLine("250-sink") : writer.WriteLine("250 AUTH LOGIN")
                        ElseIf line.StartsWith("AUTH") Then
                            authLeft = If(line.Split(" "c).Length > 2, 1, 2) : writer.WriteLine(If(authLeft > 1, "334 VXNlcm5hbWU6", "334 UGFzc3dvcmQ6"))
                        ElseIf line = "DATA" Then
                            inData = True : writer.WriteLine("354 go on")
                        ElseIf line = "QUIT" Then
                            writer.WriteLine("221 bye") : Exit Do
                        Else
                            writer.WriteLine("250 ok")
                        End If
                    Loop
                End Using
            Loop
        Catch ex As SocketException
        Catch ex As ObjectDisposedException
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        listener.Stop()
    End Sub
End Class

''' <summary>The program as a user starts it: its folder, its settings and its main form.</summary>
Friend Module Program
    Public ReadOnly Folder As String = soloBackup.My.MyProject.Application.Info.DirectoryPath
    Public ReadOnly Home As String = Environment.GetEnvironmentVariable("HOME")
    ''' <summary>The captions of the boxes the last Start answered.</summary>
    Public Shown As New List(Of String)
    Private exeSettingsFile As String

    Public ReadOnly Property Settings As soloBackup.My.MySettings
        Get
            Return soloBackup.My.MySettings.Default
        End Get
    End Property

    Public Function InFolder(ByVal name As String) As String
        Return Path.Combine(Folder, name)
    End Function

    ''' <summary>
    ''' A first start: no window open, default settings, no licence record or request, and the
    ''' selection file as it ships. Returns a new empty folder for the test's files.
    ''' </summary>
    Public Function Fresh() As String
        For Each open As Form In Application.OpenForms.Cast(Of Form).ToList
            open.Close()
        Next
        For Each saved In Directory.GetFiles(Home, "user.config", SearchOption.AllDirectories)
            File.Delete(saved)
        Next
        Settings.Reload()
        For Each name In {"sbl.dat", "lr.dat", "lr.txt"}
            File.Delete(InFolder(name))
        Next
        File.WriteAllBytes(InFolder("soloBackup.bks"), Form1.ConvertStringToByteArray(vbCrLf & "SystemState"))
        Dim files As String = Path.Combine(Path.GetTempPath, "soloBackup-test-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(files)
        Return files
    End Function

    ''' <summary>Shows the main form as My.Application does, answering the boxes its start opens.</summary>
    Public Function Start(ParamArray answers() As String) As Form1
        Dim form = soloBackup.My.MyProject.Forms.Form1
        Using answerer As New ModalAnswerer(answers)
            form.Show()
            Shown = answerer.Captions
        End Using
        Return form
    End Function

    ''' <summary>Clicks a button or menu item and answers the boxes it opens; returns their captions.</summary>
    Public Function Click(ByVal target As Object, ParamArray answers() As String) As List(Of String)
        Using answerer As New ModalAnswerer(answers)
            target.PerformClick()
            Return answerer.Captions
        End Using
    End Function

    ''' <summary>Waits, handling window messages, until done() holds or 20 seconds pass.</summary>
    Public Function WaitFor(ByVal done As Func(Of Boolean)) As Boolean
        Dim until = Now.AddSeconds(20)
        While Not done() And Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        Return done()
    End Function

    ''' <summary>
    ''' Starts soloBackup.exe /B as the scheduled job does, at the given date, with the settings this
    ''' test saved, and waits for it to end. The exe keeps its settings in a file of its own: a first
    ''' run that stops at its "no destination" message shows where.
    ''' </summary>
    Public Sub RunScheduled(ByVal fakeDate As String)
        Settings.Save()
        Dim dataHome = Path.Combine(Home, ".local", "share")
        If Not File.Exists(InFolder("sbl.dat")) Then File.WriteAllText(InFolder("sbl.dat"), "")
        If exeSettingsFile Is Nothing Then
            Using first = Process.Start(New ProcessStartInfo("mono", "soloBackup.exe /B") With {.WorkingDirectory = Folder, .UseShellExecute = False})
                WaitFor(Function() Directory.GetFiles(dataHome, "user.config", SearchOption.AllDirectories).Any(Function(f) f.Contains("soloBackup.exe")))
                first.Kill()
            End Using
            exeSettingsFile = Directory.GetFiles(dataHome, "user.config", SearchOption.AllDirectories).First(Function(f) f.Contains("soloBackup.exe"))
        End If
        File.Copy(Directory.GetFiles(dataHome, "user.config", SearchOption.AllDirectories).First(Function(f) f.Contains("soloBackup.Tests")), exeSettingsFile, True)
        Using run = Process.Start(New ProcessStartInfo("faketime", """" & fakeDate & """ mono soloBackup.exe /B") With {.WorkingDirectory = Folder, .UseShellExecute = False})
            Assert.True(run.WaitForExit(60000), "the scheduled run did not end")
        End Using
    End Sub
End Module
