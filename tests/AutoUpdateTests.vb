Public Class AutoUpdateTests

    ReadOnly ProgramFolder As String = AppDomain.CurrentDomain.BaseDirectory
    ''' <summary>
    ''' If UPDATE_DOWNLOADS is unset, Path.Combine gets Nothing and throws, so every test in this
    ''' class fails while the instance is being built.
    ''' </summary>
    ReadOnly VersionFile As String = IO.Path.Combine(Environment.GetEnvironmentVariable("UPDATE_DOWNLOADS"), "File Length Checker.txt")

    <Fact>
    Public Sub VersionNotNewerLetsTheProgramGoOn()
        Dim OwnVersion As String = Diagnostics.FileVersionInfo.GetVersionInfo(ProgramFolder & "File Length Checker.exe").FileVersion
        IO.File.WriteAllText(VersionFile, OwnVersion)
        ' Deleted first, so that the later check proves the program did not fetch the updater.
        IO.File.Delete(ProgramFolder & "Auto Update.exe")

        Using Form As frmMain = ShowForm()
            Assert.True(Form.Visible)
            Assert.False(IO.File.Exists(ProgramFolder & "Auto Update.exe"))
        End Using
    End Sub

    <Fact>
    Public Sub NewerVersionStartsTheUpdaterAndExits()
        Dim OldVersion As String = IO.File.ReadAllText(VersionFile)
        IO.File.WriteAllText(VersionFile, "99.0.0.0")
        Try
            Using Program As New Process()
                Program.StartInfo.FileName = ProgramFolder & "File Length Checker.exe"
                Program.StartInfo.UseShellExecute = False
                Program.StartInfo.RedirectStandardOutput = True
                Program.Start()
                ' Output is read asynchronously before waiting, so a full output pipe cannot block
                ' the child while the test waits for it to exit.
                Dim Output = Program.StandardOutput.ReadToEndAsync()
                Dim Exited As Boolean = Program.WaitForExit(60000)
                ' A program that hangs is killed, so it does not outlive the failed test.
                If Not Exited Then Program.Kill()

                Assert.True(Exited)
                Assert.True(Output.Wait(10000))
                Assert.Contains("""File Length Checker"" from ""http://updates.example/downloads/File%20Length%20Checker.zip""", Output.Result)
            End Using
        Finally
            ' The original version is written back even when an assertion fails, so the next test
            ' starts from it.
            IO.File.WriteAllText(VersionFile, OldVersion)
        End Try
    End Sub

End Class
