''' <summary>ヘルプ > 最新版にアップデート against the stand-in update server and updater (stubs/).</summary>
Public Class UpdateTests
    ''' <summary>
    ''' Five directories above the test output folder, from which the server and updater executable
    ''' paths are built.
    ''' </summary>
    Private Shared ReadOnly Root As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../.."))
    Private Shared ReadOnly VersionFile As String = IO.Path.Combine(Ui.NewFolder(), "version.txt")
    Private Shared Server As Process

    ''' <summary>Starts the stand-in server once, on a free port that http_proxy names.</summary>
    Private Shared Sub Serve(ByVal version As String)
        ' Rewritten on every call, even when the server is already running, so each test sets the
        ' version it reports. Deleting this file later makes the next version check fail.
        IO.File.WriteAllText(VersionFile, version & vbLf)
        ' The server process is shared by all tests, so only the first call starts it.
        If Server IsNot Nothing Then Return
        ' Binding port 0 lets the OS pick a free port, which is freed again so the server can take
        ' it.
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Server = Process.Start(New ProcessStartInfo("mono", """" & Root & "/stubs/UpdateServer/bin/Debug/net48/UpdateServer.exe"" " & port & " """ & VersionFile & """") With {
                               .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        AddHandler AppDomain.CurrentDomain.DomainUnload, Sub() Server.Kill()
        ' Waits for the server's first output line before any request is sent.
        Server.StandardOutput.ReadLine()
        ' Set process-wide, so later requests through http_proxy reach this server.
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & port)
    End Sub

    <Fact>
    Public Sub Same_version_says_it_is_current()
        Ui.Run(Sub()
                   Serve("1.0.2.4")
                   Ui.Start()
                   Ui.Answer(Sub() Form1.最新版にアップデートToolStripMenuItem.PerformClick())
                   Assert.Equal({"最新のバージョンです。|アップデートは不要です。"}, Ui.Seen)
                   Assert.True(Form1.Visible)
                   Assert.False(IO.File.Exists("version.txt"))
                   IO.File.Delete(VersionFile)
                   Ui.Seen.Clear()
                   Ui.Answer(Sub() Form1.最新版にアップデートToolStripMenuItem.PerformClick())
                   Assert.Equal({"通信エラー|バージョン情報を取得できませんでした。"}, Ui.Seen)
                   Assert.True(Form1.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub Newer_version_answered_OK_starts_the_updater_and_closes()
        Ui.Run(Sub()
                   Serve("1.0.3.0")
                   Ui.Start()
                   IO.File.Copy(Root & "/stubs/Updater/bin/Debug/net48/update.exe", "update.exe")
                   ' OK accepts the update prompt.
                   Ui.Answer(Sub() Form1.最新版にアップデートToolStripMenuItem.PerformClick(), DialogResult.OK)
                   Assert.Equal({"新しいバージョンがあります。|1.0.2.4 → 1.0.3.0" & vbLf & "アップデートしますか？"}, Ui.Seen)
                   Assert.False(Form1.Visible)
                   Assert.False(IO.File.Exists("version.txt"))
                   Dim waited = Stopwatch.StartNew()
                   ' The updater writes update.log itself, so poll every 100 ms for up to 20
                   ' seconds.
                   Do Until IO.File.Exists("update.log") OrElse waited.Elapsed.TotalSeconds > 20
                       Threading.Thread.Sleep(100)
                   Loop
                   ' The updater must have started in the app's working directory.
                   Assert.Contains("update.exe started in " & Environment.CurrentDirectory, IO.File.ReadAllText("update.log"))
               End Sub)
    End Sub
End Class
