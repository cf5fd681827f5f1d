Imports Microsoft.Win32
Imports Recovery_Monitor
Imports Xunit

''' <summary>
''' All three test classes share the xUnit collection "Registry", so xUnit runs them one after
''' another rather than in parallel. This matters because they read and write the same registry
''' settings and start and kill real processes.
''' </summary>
<Collection("Registry")>
Public Class RecoveryMonitorTests

    <Fact>
    Public Sub WithNoServerRunningTheMonitorShowsItselfStopped()
        Using f As New frmRecoveryMonitor
            f.Show()
            Assert.False(f.chkMonitorState.Checked)
            ' With no watched process found at start-up, the monitor unticks its state box and
            ' leaves the sampling timer disabled.
            Assert.False(f.tCpuMemUsage.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub TheLevelIsStoredOnReleaseAndSetsTheMemoryLimitOnTheNextStart()
        Using f As New frmRecoveryMonitor
            f.Show()
            ' Setting Value raises no mouse event, so the release handler is invoked directly. The
            ' level is stored only in that handler.
            f.TrackBarLevel.Value = 5
            CallPrivate(f, "TrackBarLevel_MouseUp", f, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            ' At level 5 the memory limit comes out as 50000000 bytes.
            Assert.Equal(50000000L, GetPrivate(f, "lngMemValue"))
        End Using
        ' A second form reads the stored level back at start-up, showing it as 5 with the letter
        ' "E" and the same 50000000 limit.
        Using f As New frmRecoveryMonitor
            f.Show()
            Assert.Equal(5, f.TrackBarLevel.Value)
            Assert.Equal("E", f.lblLevel.Text)
            Assert.Equal(50000000L, GetPrivate(f, "lngMemValue"))
            f.TrackBarLevel.Value = 1
            Assert.Equal("A", f.lblLevel.Text)
            ' Moving to level 1 changes the letter at once ("A"), but the limit only follows on
            ' release: 125000000.
            CallPrivate(f, "TrackBarLevel_MouseUp", f, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            Assert.Equal(125000000L, GetPrivate(f, "lngMemValue"))
        End Using
        ' Removes the level value so later starts don't inherit level 1.
        Registry.LocalMachine.CreateSubKey("Software\LansaVik Co\BlueMarket pro\Settings").DeleteValue("Recovery Monitor Level")
    End Sub

    ''' <summary>
    ''' Under Mono a process never reports Responding, so every tick is a bad one: after 30 the
    ''' watched program is ended and the Recovered flag is left where the server reads it.
    ''' </summary>
    <Fact>
    Public Sub AfterThirtyBadTicksTheWatchedProgramIsEndedAndMarkedRecovered()
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "recovery-test")
        IO.Directory.CreateDirectory(folder)
        Dim exe As String = IO.Path.Combine(folder, "BlueMarket pro.exe")
        ' Copies an existing executable under the watched program's file name, so a process with
        ' that name is running when the form opens.
        IO.File.Copy(IO.Path.Combine(ProgramsFolder, "BlueMarket Recovery Monitor.exe"), exe, True)
        ' Resets Recovered to False first, so the True read at the end can only have been written
        ' by this run.
        Registry.LocalMachine.CreateSubKey("Software\QuavoVel\BlueMarket pro\Settings").SetValue("Recovered", False)
        Dim watched As Process = StartProgram(exe)
        Try
            Using f As New frmRecoveryMonitor
                f.Show()
                Assert.True(f.chkMonitorState.Checked)
                ' Stops the form's own timer so that only the explicit calls below count as ticks.
                ' Otherwise timer ticks could reach 30 before the count is checked.
                f.tCpuMemUsage.Stop()
                ' 29 bad ticks are one short of the limit: the process must still be alive, and
                ' lblRespond shows "False".
                For i As Integer = 1 To 29
                    CallPrivate(f, "CheckCpuMemUsage")
                Next
                Assert.False(watched.HasExited)
                Assert.Equal("False", f.lblRespond.Text)
                ' The 30th bad tick ends the watched process, which then has up to 10 seconds to
                ' exit.
                CallPrivate(f, "CheckCpuMemUsage")
                Assert.True(watched.WaitForExit(10000))
            End Using
            Assert.True(CBool(Registry.LocalMachine.OpenSubKey("Software\QuavoVel\BlueMarket pro\Settings").GetValue("Recovered")))
        Finally
            ' Kills the copy if an assertion failed before the monitor ended it, so no stray
            ' process outlives the test.
            If Not watched.HasExited Then watched.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub TurningMonitoringOffStopsTheTimerAndClearsTheReadings()
        Using f As New frmRecoveryMonitor
            f.Show()
            f.lblMem.Text = "123"
            ' Setting Checked does not raise Click, so the click handler is called after it. The
            ' handler stops the timer, empties the readings such as lblMem and switches the box to
            ' image index 1.
            f.chkMonitorState.Checked = False
            CallPrivate(f, "chkMonitorState_Click", f, EventArgs.Empty)
            Assert.False(f.tCpuMemUsage.Enabled)
            Assert.Equal("", f.lblMem.Text)
            Assert.Equal(1, f.chkMonitorState.ImageIndex)
        End Using
    End Sub

End Class
