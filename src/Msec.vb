''' <summary>
''' Measures elapsed milliseconds with the Windows tick counter and builds waits and readable
''' durations on it. gClock reads the counter, TimeDiff subtracts a saved mark allowing for one wrap
''' past 2^32, and msecDelay loops on TimeDiff.
''' </summary>
Module Msec
    Public TmStart As Long

    Private Declare Function GetTickCount Lib "kernel32" () As UInteger

    Public Function gClock() As Long
        gClock = GetTickCount()
    End Function

    ''' <summary>
    ''' Example: a mark of 4294967000 read again at 200 gives 200 + 4294967296 - 4294967000 = 496
    ''' ms.
    ''' </summary>
    Public Function TimeDiff(ByVal Mark1 As Long) As Long
        'Finds the difference between given stop watch val & current time
        If Mark1 > gClock() Then
            ' A mark later than now was taken before the counter wrapped to zero.
            TimeDiff = gClock() + 4294967296 - Mark1
        Else
            TimeDiff = gClock() - Mark1
        End If
    End Function

    Public Sub msecDelay(ByVal delay As Long)
        Dim TmMark As Long
        TmMark = gClock()
        Do While TimeDiff(TmMark) < delay
            ' DoEvents runs queued window messages during the wait, so the form keeps painting and
            ' other handlers can fire.
            Application.DoEvents()
        Loop
    End Sub

    Public Function BuildTimeStr(ByVal tVal As Long) As String
        Dim hrVal As Long
        Dim minVal As Long
        Dim secVal As Long

        ' Example: 3723456 ms leaves 123456 after 1 hour, 3456 after 2 minutes and 456 after 3
        ' seconds, giving 01:02:03.456.
        hrVal = Fix(tVal / 3600000)
        If hrVal > 0 Then
            tVal = tVal - (hrVal * 3600000)
        End If

        minVal = Fix(tVal / 60000)
        If minVal > 0 Then
            tVal = tVal - ((minVal * 60) * 1000)
        End If

        secVal = Fix(tVal / 1000)
        If secVal > 0 Then
            tVal = tVal - (secVal * 1000)
        End If
        Do While tVal > 1000.0
            tVal = tVal - 1000.0
        Loop

        BuildTimeStr = Format$(hrVal, "00:") & Format$(minVal, "00:") & Format$(secVal, "00") & "." & Format$(tVal, "000")
    End Function


End Module
