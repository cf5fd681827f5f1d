Option Strict On
Option Explicit On

Imports Microsoft.Win32
Public Class frmScheduler

    Private Sub ReadRegValues()
        ReadRegSchedulerState()
        ReadRegSchedulerStart()
        ReadRegSchedulerStop()
    End Sub

    Private Sub WritteRegValues()
        WritteRegSchedulerState()
        WritteRegSchedulerStart()
        WritteRegSchedulerStop()
    End Sub

    Private Sub ReadRegSchedulerState()
        Dim objReg As RegistryKey = Registry.LocalMachine
        Try
            objReg = objReg.OpenSubKey("Software\QuavoVel\BlueMarket pro\Scheduler")
            ' A missing key leaves objReg as Nothing, and the Catch turns the scheduler off.
            ' SetValue stores the Boolean as "True" or "False" text, which CBool reads back.
            chkSchedulerState.Checked = CBool(objReg.GetValue("Enabled"))
        Catch
            chkSchedulerState.Checked = False
        End Try
    End Sub

    Private Sub WritteRegSchedulerState()
        Dim objReg As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\QuavoVel\BlueMarket pro\Scheduler")
        objReg.SetValue("Enabled", chkSchedulerState.Checked)
    End Sub

    Private Sub ReadRegSchedulerStart()
        Dim objReg As RegistryKey = Registry.LocalMachine
        Try
            objReg = objReg.OpenSubKey("Software\QuavoVel\BlueMarket pro\Scheduler")
            dtpStart.Text = CStr(objReg.GetValue("Start"))
        Catch
            dtpStart.Value = Date.Now
        End Try
    End Sub

    Private Sub WritteRegSchedulerStart()
        Dim objReg As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\QuavoVel\BlueMarket pro\Scheduler")
        ' Stored as the picker's HH:mm:ss text and parsed back through Text when read.
        objReg.SetValue("Start", dtpStart.Text)
    End Sub

    Private Sub ReadRegSchedulerStop()
        Dim objReg As RegistryKey = Registry.LocalMachine
        Try
            objReg = objReg.OpenSubKey("Software\QuavoVel\BlueMarket pro\Scheduler")
            dtpStop.Text = CStr(objReg.GetValue("Stop"))
        Catch
            dtpStop.Value = Date.Now
        End Try
    End Sub

    Private Sub WritteRegSchedulerStop()
        Dim objReg As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\QuavoVel\BlueMarket pro\Scheduler")
        objReg.SetValue("Stop", dtpStop.Text)
    End Sub

    Private Sub frmScheduler_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case e.CloseReason
            ' Closing the window only minimizes it, so the timer keeps running. Exit goes through
            ' Application.Exit, whose close reason falls through and lets the form close.
            Case CloseReason.UserClosing
                Me.WindowState = FormWindowState.Minimized
                e.Cancel = True
            Case Else
        End Select
    End Sub

    Private Sub frmScheduler_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ReadRegValues()
        If chkSchedulerState.Checked = True Then
            tTimer.Start()
            ' Image 0 is the stop image, shown while running; image 1 is the start image.
            chkSchedulerState.ImageIndex = 0
        Else : tTimer.Stop()
            chkSchedulerState.ImageIndex = 1
        End If
        GroupBox1.Enabled = Not chkSchedulerState.Checked
    End Sub

    Private Sub frmScheduler_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        Try
            ' Hidden from the taskbar; double-clicking the tray icon brings it back.
            If WindowState = FormWindowState.Minimized Then
                ShowInTaskbar = False
            End If
        Catch
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Application.Exit()
    End Sub

    Private Sub NotifyIcon1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.DoubleClick
        Try
            ShowInTaskbar = True
            WindowState = FormWindowState.Normal
            Me.Activate()
        Catch ex As Exception

        End Try
    End Sub

    ' The time of the previous tick, or of the timer's start.
    Private dtLastTick As Date = Date.Now

    ' True when dtTime's time of day has come since the previous tick, past midnight too.
    Private Function Due(ByVal dtTime As Date, ByVal dtNow As Date) As Boolean
        Dim dtDue As Date = dtLastTick.Date.Add(dtTime.TimeOfDay)
        If dtDue <= dtLastTick Then dtDue = dtDue.AddDays(1)
        Return dtDue <= dtNow
    End Function

    ''' <summary>
    ''' Runs about once a second while enabled. An action fires once when the picker's time of day
    ''' falls after the previous tick and no later than this one, so a late or skipped tick still
    ''' fires it; the picker's date is ignored and each action repeats daily.
    ''' </summary>
    Private Sub tTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tTimer.Tick
        Dim dtNow As Date = Date.Now
        'Scheduler for start
        If Due(dtpStart.Value, dtNow) Then
            Try
                Shell(Application.StartupPath & "\BlueMarket pro.exe", AppWinStyle.NormalFocus)
            Catch ex As Exception
            End Try
        End If

        'Scheduler for stop
        If Due(dtpStop.Value, dtNow) Then
            Try
                Dim objProcessList As System.Diagnostics.Process()
                Dim objProcess As System.Diagnostics.Process
                objProcessList = System.Diagnostics.Process.GetProcessesByName("BlueMarket Recovery Monitor")
                ' Only the first process with this name is killed; if none runs, indexing
                ' the empty array throws and the Catch ignores it.
                objProcess = objProcessList(0)
                objProcess.Kill()
            Catch ex As Exception
            End Try
            ' A separate Try, so a failure stopping the monitor still lets the program be
            ' stopped.
            Try
                Dim objProcessList As System.Diagnostics.Process()
                Dim objProcess As System.Diagnostics.Process
                objProcessList = System.Diagnostics.Process.GetProcessesByName("BlueMarket pro")
                objProcess = objProcessList(0)
                objProcess.Kill()
            Catch ex As Exception
            End Try
        End If
        dtLastTick = dtNow
    End Sub

    ''' <summary>
    ''' Checked already holds the new state here. Enabling saves both times with the state;
    ''' disabling saves only the state, so the stored times stay. The times can be edited only while
    ''' the scheduler is off.
    ''' </summary>
    Private Sub chkSchedulerState_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSchedulerState.Click
        GroupBox1.Enabled = Not chkSchedulerState.Checked
        ' A key the user may not write (the machine-wide key without administrative rights) is
        ' reported; the scheduler still runs or stops until the program ends.
        If chkSchedulerState.Checked = True Then
            Try
                WritteRegValues()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Scheduler")
            End Try
            dtLastTick = Date.Now
            tTimer.Start()
            chkSchedulerState.ImageIndex = 0
        Else : tTimer.Stop()
            chkSchedulerState.ImageIndex = 1
            Try
                WritteRegSchedulerState()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Scheduler")
            End Try
        End If
    End Sub

End Class
