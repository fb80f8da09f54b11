Imports Xunit

Public Class MsecTests

    <Fact>
    Public Sub BuildTimeStrGivesHoursMinutesSecondsAndMilliseconds()
        Assert.Equal("01:02:03.456", BuildTimeStr(3723456))
        Assert.Equal("00:01:01.005", BuildTimeStr(61005))
    End Sub

    <Fact>
    Public Sub TimeDiffCountsOnAcrossTheCounterWrap()
        ' A mark at the last tick before the wrap: now is the ticks after it, plus one.
        Dim before = gClock()
        Assert.InRange(TimeDiff(UInteger.MaxValue), before + 1, gClock() + 1)
    End Sub

    <Fact>
    Public Sub MsecDelayWaitsAtLeastTheGivenTime()
        Dim watch = Stopwatch.StartNew()
        msecDelay(200)
        ' GetTickCount counts whole milliseconds, so the wait may start up to one before the watch.
        Assert.True(watch.Elapsed.TotalMilliseconds >= 199)
    End Sub
End Class
