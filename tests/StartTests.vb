Imports Xunit

Public Class StartTests

    <Fact>
    Public Sub StartShowsTheSplashStartsQuickLinkAndEnds()
        ' Runs StartQL.exe as the README starts it, with the stand-ins beside it.
        Dim info As New ProcessStartInfo("mono", "StartQL.exe")
        ' Runs in the test output folder, so StartQL.exe and the program it starts are found
        ' there.
        info.WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        Dim watch = Stopwatch.StartNew()
        Using started = Process.Start(info)
            ' Reads all output before WaitForExit, so a full redirected pipe cannot block the
            ' child.
            Dim output = started.StandardOutput.ReadToEnd()
            started.WaitForExit()
            Assert.Equal(0, started.ExitCode)
            Assert.Contains("Quick Link started", output)
        End Using
        ' The whole run, splash included, must last at least 3000 ms.
        Assert.True(watch.ElapsedMilliseconds >= 3000)
    End Sub
End Class
