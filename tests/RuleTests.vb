Imports System.Security.Cryptography
Imports soloBackup

''' <summary>The rules and error paths the jobs rest on.</summary>
Public Class RuleTests

    <Fact>
    Public Sub CryptoModRefusesAWrongPasswordAndLeavesTheFile()
        Dim files = Fresh()
        Dim record = Path.Combine(files, "sbl.dat")
        File.WriteAllText(record, "12/16/2026" & vbCrLf & "Unlicensed")
        Dim crypto As New CryptoMod("Rijndael")
        crypto.SaltIVFile = InFolder("soloBackup.exe")
        crypto.SourceFileName = record
        crypto.Password = "*12/16/2026"
        crypto.EncryptFile()
        Dim encrypted = File.ReadAllBytes(record)
        crypto.Password = "*12/17/2026"
        Assert.Throws(Of CryptographicException)(Sub() crypto.DecryptFile())
        Assert.Equal(encrypted, File.ReadAllBytes(record))
    End Sub

    <Fact>
    Public Sub DailyRunIsNormalWhenAlwaysFullAndSkippedWhenNoDaily()
        Dim files = Fresh()
        Settings.AlwaysFull = "Checked"
        Dim day = Now.DayOfWeek.ToString
        ' The NTBackup log under HOME is named for today's weekday incremental set.
        Dim log = Path.Combine(Home, ".local/share/Microsoft/Windows NT/NTBackup/data", day & " Incremental Backup.log")
        JobTests.RunBackupNow(files)
        ' AlwaysFull turns the daily run into a normal backup; with noDaily checked, a run writes
        ' no log at all.
        Assert.Contains("Backup type: normal", File.ReadAllText(log))
        File.Delete(log)
        Settings.noDaily = "Checked"
        Click(Start().RunBackupNowToolStripMenuItem)
        Assert.False(File.Exists(log))
    End Sub

    <Fact>
    Public Sub BackupWithoutADestinationStopsWithAMessage()
        Fresh()
        Dim form = Start()
        ' Without a destination the run shows "Error..." and the form still closes.
        Assert.Equal({"Error..."}, Click(form.RunBackupNowToolStripMenuItem))
        Assert.False(form.Visible)
    End Sub

End Class
