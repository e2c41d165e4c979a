Imports BK

''' <summary>
''' The scheduler as the main form's timer runs it, its interval cut from 30 s to 0.1 s.
''' </summary>
Public Class ScheduleTests
    ''' <summary>
    ''' Saves a scheduled job (start hour and minute now unless given), starts BK and lets the timer
    ''' tick for at most two seconds. True when the job ran.
    ''' </summary>
    Private Function RunsOnSchedule(ByVal ParamArray schedule() As String) As Boolean
        If Now.Second > 55 Then Threading.Thread.Sleep((61 - Now.Second) * 1000)
        WriteJob("sched", "Backup", MakeFolder("a.txt", "a"), MakeFolder(),
                 schedule.Concat({"JobSchedule=True", "StartHour=" & Now.Hour, "StartMinute=" & Now.Minute}).ToArray())
        Dim main = StartBK()
        main.TSchedule.Interval = 100
        Return Pump(Function() ReadLog("sched").Contains("Verify errors"), 2)
    End Function

    <Fact>
    Public Sub EachTriggerRunsTheJob()
        Dim watched = MakeFolder("w.txt", "w")
        For Each trigger In {New String() {"EveryHour=True", "StartHour=0"},
                             New String() {"EveryDay=True"},
                             New String() {"EveryWeek=True", "StartDate=" & Today.AddDays(-14)},
                             New String() {"EveryMonth=True", "StartDate=" & Today.AddMonths(-12)},
                             New String() {"WhenAFileIsModified=True", "MonitorFile=" & watched & "/w.txt"},
                             New String() {"WhenDirectoryContentChanges=True", "MonitorFolder=" & watched}}
            OnNewThread(Sub() Assert.True(RunsOnSchedule(trigger), String.Join(" ", trigger)))
        Next
    End Sub

    <Fact>
    Public Sub AtSpecifiedTimeRunsOnce()
        OnNewThread(Sub()
                        Assert.True(RunsOnSchedule("AtSpecifiedTime=True"))
                        Assert.Contains("AtSpecifiedTime=False", File.ReadAllText(Path.Combine(JobsPath, "sched.job")))
                    End Sub)
    End Sub

    <Fact>
    Public Sub EveryDayDoesNotRunAgainAnHourLater()
        OnNewThread(Sub() Assert.False(RunsOnSchedule("EveryDay=True", "StartHour=" & (Now.Hour + 23) Mod 24)))
    End Sub

    ''' <summary>
    ''' An hour typed as 99 fails each pass of its job; the timer goes on for the other jobs.
    ''' </summary>
    <Fact>
    Public Sub AFailingPassLeavesTheTimerRunning()
        OnNewThread(Sub()
                        WriteJob("bad", "Backup", "/tmp/a", "/tmp/b", "JobSchedule=True", "EveryDay=True", "StartHour=99")
                        Dim main = StartBK()
                        main.TSchedule.Interval = 100
                        Assert.False(Pump(Function() Not main.TSchedule.Enabled, 1))
                    End Sub)
    End Sub

    ''' <summary>
    ''' Thirty weeks after its start date, off its weekly day, a weekly and hourly job runs every hour.
    ''' </summary>
    <Fact>
    Public Sub WeeklyAndHourlyJobRunsEveryHour()
        OnNewThread(Sub() Assert.True(RunsOnSchedule("EveryWeek=True", "EveryHour=True", "StartHour=0", "StartDate=" & Today.AddDays(-213))))
    End Sub
End Class
