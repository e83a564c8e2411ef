' Stand-in for the team maker's updater (./update.exe, started by ヘルプ > 最新版にアップデート): it
' updates nothing; it only records that it was started, in which folder and with what arguments,
' as a line in update.log in its working folder.
Module Updater
    Sub Main(ByVal args() As String)
        IO.File.AppendAllText("update.log", DateTime.Now.ToString("s") & " update.exe started in " & Environment.CurrentDirectory &
                              " with [" & String.Join(" ", args) & "]" & Environment.NewLine)
    End Sub
End Module
