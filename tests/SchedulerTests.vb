Imports Microsoft.Win32
Imports Scheduler_for_BT_server
Imports Xunit

<Collection("Registry")>
Public Class SchedulerTests
    ''' <summary>
    ''' All scheduler settings live in values under this one key.
    ''' </summary>
    Private Const KeyPath As String = "Software\QuavoVel\BlueMarket pro\Scheduler"

    <Fact>
    Public Sub TurningTheSchedulerOnStoresTheTimesAndTheNextStartRunsWithThem()
        ' Deletes the key so every value read afterwards was written by this test.
        DeleteRegKey(KeyPath)
        Using f As New frmScheduler
            f.Show()
            ' Only the time of day is kept: 8:15 on any date is stored as the string "08:15:00".
            f.dtpStart.Value = New Date(2026, 1, 1, 8, 15, 0)
            f.dtpStop.Value = New Date(2026, 1, 1, 20, 30, 0)
            f.chkSchedulerState.Checked = True
            ' As with the monitor, the Click handler is called by hand because setting Checked
            ' does not fire it. Turning on enables tTimer, disables GroupBox1 and writes Enabled,
            ' Start and Stop.
            CallPrivate(f, "chkSchedulerState_Click", f, EventArgs.Empty)
            Assert.True(f.tTimer.Enabled)
            Assert.False(f.GroupBox1.Enabled)
        End Using
        Dim key As RegistryKey = Registry.LocalMachine.OpenSubKey(KeyPath)
        Assert.True(CBool(key.GetValue("Enabled")))
        Assert.Equal("08:15:00", key.GetValue("Start"))
        Assert.Equal("20:30:00", key.GetValue("Stop"))

        ' A new form reads Enabled, Start and Stop at start-up, so the scheduler comes back on
        ' with the timer already running.
        Using f As New frmScheduler
            f.Show()
            Assert.True(f.chkSchedulerState.Checked)
            Assert.True(f.tTimer.Enabled)
            Assert.Equal("08:15:00", f.dtpStart.Text)
            Assert.Equal("20:30:00", f.dtpStop.Text)
            ' Turning it off stores only the state; the times stay for the next start.
            f.chkSchedulerState.Checked = False
            CallPrivate(f, "chkSchedulerState_Click", f, EventArgs.Empty)
            Assert.False(f.tTimer.Enabled)
        End Using
        ' The key is reopened to read the values the second form stored as it was switched off.
        key = Registry.LocalMachine.OpenSubKey(KeyPath)
        Assert.False(CBool(key.GetValue("Enabled")))
        Assert.Equal("08:15:00", key.GetValue("Start"))
    End Sub

    <Fact>
    Public Sub AFirstStartWithNoStoredTimesShowsTheCurrentTimeAndStaysOff()
        ' With the key gone, the pickers fall back to now and the scheduler stays off; the start
        ' time must be within one minute of the clock.
        DeleteRegKey(KeyPath)
        Using f As New frmScheduler
            f.Show()
            Assert.False(f.chkSchedulerState.Checked)
            Assert.False(f.tTimer.Enabled)
            Assert.True(Math.Abs((f.dtpStart.Value.TimeOfDay - Date.Now.TimeOfDay).TotalMinutes) < 1)
        End Using
    End Sub

    <Fact>
    Public Sub AtTheStopTimeTheMonitorIsEndedAndOnlyThen()
        ' A real monitor process is started for the scheduler to end.
        Dim monitor As Process = StartProgram(IO.Path.Combine(ProgramsFolder, "BlueMarket Recovery Monitor.exe"))
        Try
            Using f As New frmScheduler
                f.Show()
                ' Now lies between a start two hours back and a stop two hours ahead, so this tick
                ' must leave the monitor running for at least one second.
                f.dtpStart.Value = Date.Now.AddHours(-2)
                f.dtpStop.Value = Date.Now.AddHours(2)
                CallPrivate(f, "tTimer_Tick", f, EventArgs.Empty)
                Assert.False(monitor.WaitForExit(1000))
                ' The next tick comes late, after the stop time's second has passed.
                f.dtpStop.Value = Date.Now.AddSeconds(1)
                Threading.Thread.Sleep(2000)
                CallPrivate(f, "tTimer_Tick", f, EventArgs.Empty)
                Assert.True(monitor.WaitForExit(10000))
            End Using
        Finally
            ' Kills the monitor if the scheduler failed to end it.
            If Not monitor.HasExited Then monitor.Kill()
        End Try
    End Sub

End Class
