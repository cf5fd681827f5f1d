Public Class frmRecoveryMonitor

    Private pMemUsg As Process
    Private pCPUusg As PerformanceCounter
    Private bCPUusgVal As Byte
    Private iNoOfTries As Int16
    Private pPro() As Process
    Private iLevel As Int16
    Private lngMemValue As Int64
#Region " Load Recovery level and control level "
    Private Function fReadRecoveryLevel() As Int16
        Dim regKey As Microsoft.Win32.RegistryKey
        regKey = Microsoft.Win32.Registry.LocalMachine
        Try
            regKey = regKey.OpenSubKey("Software\LansaVik Co\BlueMarket pro\Settings")

            Dim Value As Object = regKey.GetValue("Recovery Monitor Level")
            If Not Value Is Nothing Then
                ' A missing key leaves regKey Nothing, so the exception path also returns the
                ' default level 3.
                Return CType(Value, Int16)
            Else
                Return 3
            End If
        Catch
            Return 3
        End Try
    End Function
    Private Sub WritteAutoRecoveryLevel(ByVal level As Int16)
        Dim regKey As Microsoft.Win32.RegistryKey
        regKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\LansaVik Co\BlueMarket pro\Settings")
        Try
            regKey.SetValue("Recovery Monitor Level", level)
        Finally
            regKey.Close()
        End Try
    End Sub
#End Region


    Private Sub frmRecoveryMonitor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim reason As CloseReason = e.CloseReason
        ' Only a user close is cancelled, so Application.Exit and Windows shutdown still close the
        ' form.
        If reason = CloseReason.UserClosing Then
            ' Minimizing raises SizeChanged, which hides the taskbar button.
            Me.WindowState = FormWindowState.Minimized
            e.Cancel = True
        End If

    End Sub

    Private Sub frmRecoveryMonitor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Call InitializationUsage()
        iLevel = fReadRecoveryLevel()
        ' The track bar accepts only 1 to 5, and the registry value is not range-checked before
        ' this.
        Me.TrackBarLevel.Value = (CType(iLevel, Integer))
        lblLevel.Text = GetLevelFromNumber(CType(Me.TrackBarLevel.Value, Int16))

        lngMemValue = GetMemFromLevel(iLevel)

        Me.WindowState = FormWindowState.Minimized
    End Sub
    Private Sub InitializationUsage()
        Try
            ' The name has no ".exe". When no process matches, pPro(0) throws and monitoring is
            ' shown as stopped.
            pPro = Process.GetProcessesByName("BlueMarket pro")
            pMemUsg = pPro(0)
            pCPUusg = New PerformanceCounter
            pCPUusg.CategoryName = "Process"
            pCPUusg.CounterName = "% Processor Time"
            pCPUusg.InstanceName = "BlueMarket pro"

            'usage timer
            tCpuMemUsage.Start()

            chkMonitorState.Checked = True
            ' Image 0 is the stop image, shown while monitoring runs; image 1 is the start image.
            chkMonitorState.ImageIndex = 0
        Catch ex As Exception
            tCpuMemUsage.Stop()
            chkMonitorState.Checked = False
            chkMonitorState.ImageIndex = 1
        End Try
    End Sub
    Private Sub frmRecoveryMonitor_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Try
            If Me.WindowState = FormWindowState.Minimized Then
                Me.ShowInTaskbar = False
            End If
        Catch
        End Try
    End Sub

    Private Sub NotifyIcon1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.DoubleClick
        Try
            Me.ShowInTaskbar = True

            Me.WindowState = FormWindowState.Normal
            Me.Activate()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub tCpuMemUsage_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tCpuMemUsage.Tick
        Call CheckCpuMemUsage()
    End Sub
    Private Sub CheckCpuMemUsage()
        'cpu
        Try
            ' A failure reading the counter or refreshing the process is taken to mean the
            ' application is gone, so it is started again and this tick is skipped.
            bCPUusgVal = CType(Math.Min(pCPUusg.NextValue(), Byte.MaxValue), Byte)
            pMemUsg.Refresh()
        Catch ex As Exception
            Try
                Shell(Application.StartupPath & "\BlueMarket pro.exe", AppWinStyle.NormalFocus)
                pPro = Process.GetProcessesByName("BlueMarket pro")
                pMemUsg = pPro(0)
            Catch
            End Try
            Exit Sub
        End Try

        'automatic recovery
        Try
            ' Any one of the three conditions counts as a bad tick. All three are evaluated
            ' because Or does not short-circuit.
            If pMemUsg.Responding = False Or bCPUusgVal = 100 Or pMemUsg.PrivateMemorySize64 > lngMemValue Then
                iNoOfTries += 1
                ' The timer fires every 1000 ms, so 30 bad ticks in a row is about 30 seconds. One
                ' healthy tick resets the count at the Else branch.
                If iNoOfTries >= 30 Then
                    iNoOfTries = 0
                    ' The recovery flag is written before Kill, so it is recorded even if Kill or
                    ' the restart throws.
                    Try
                        WritteAutoRecovered(True)
                    Catch
                    End Try
                    pMemUsg.Kill()
                    Dim iNewId As Integer = Shell(Application.StartupPath & "\BlueMarket pro.exe", AppWinStyle.NormalFocus)
                    pPro = Process.GetProcessesByName("BlueMarket pro")
                    pMemUsg = Process.GetProcessById(iNewId)
                Else
                    ' Below the limit, the count is kept and execution goes on to the screen
                    ' update.
                    Exit Try
                End If
            Else
                iNoOfTries = 0
            End If
        Catch ex As Exception
        End Try

        'update screen information
        Try
            lblRespond.Text = CType(pMemUsg.Responding, String)
            lblCPU.Text = CType(bCPUusgVal, String)
            lblMem.Text = CType(pMemUsg.PrivateMemorySize64, String)
        Catch ex As Exception
            Me.chkMonitorState.Checked = False
            Me.lblRespond.Text = ""
            Me.lblCPU.Text = ""
            Me.lblMem.Text = ""
            Exit Sub
        End Try
    End Sub
    Private Sub WritteAutoRecovered(ByVal recovered As Boolean)
        Dim regKey As Microsoft.Win32.RegistryKey
        regKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\QuavoVel\BlueMarket pro\Settings")
        Try
            regKey.SetValue("Recovered", recovered)
        Finally
            regKey.Close()
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Application.Exit()
    End Sub

    Private Sub chkMonitorState_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMonitorState.Click
        If Me.chkMonitorState.Checked = False Then
            Me.chkMonitorState.ImageIndex = 1
            tCpuMemUsage.Stop()


            Me.lblRespond.Text = ""
            Me.lblCPU.Text = ""
            Me.lblMem.Text = ""
            Exit Sub
        ElseIf ((Not pMemUsg Is Nothing) And (Not pCPUusg Is Nothing)) Then

            Me.chkMonitorState.ImageIndex = 0
            tCpuMemUsage.Start()
        Else
            Call InitializationUsage()
        End If
    End Sub

    Private Sub TrackBarLevel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TrackBarLevel.MouseUp
        ' The level is saved and applied only on mouse release. Keyboard changes update the label
        ' only.
        WritteAutoRecoveryLevel(CType(Me.TrackBarLevel.Value, Int16))
        iLevel = CType(Me.TrackBarLevel.Value, Int16)
        lngMemValue = GetMemFromLevel(iLevel)
    End Sub

    Private Sub TrackBarLevel_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarLevel.ValueChanged
        lblLevel.Text = GetLevelFromNumber(CType(Me.TrackBarLevel.Value, Int16))
    End Sub

    Private Function GetLevelFromNumber(ByVal iLevNo As Int16) As String
        Select Case Me.TrackBarLevel.Value
            Case 1
                Return "A"
            Case 2
                Return "B"
            Case 3
                Return "C"
            Case 4
                Return "D"
            Case 5
                Return "E"
            Case Else
                Return "C"
        End Select
    End Function

    ''' <summary>
    ''' Limits are in bytes and are compared with PrivateMemorySize64. A higher level gives a
    ''' tighter limit, e.g. level 5 gives 50,000,000 bytes, about 50 MB.
    ''' </summary>
    Private Function GetMemFromLevel(ByVal level As Int16) As Int64
        'return memory top limitation
        Select Case level
            Case 1
                Return 125000000
            Case 2
                Return 100000000
            Case 3
                Return 75000000
            Case 4
                Return 60000000
            Case 5
                Return 50000000
            Case Else
                Return 75000000
        End Select

    End Function
End Class
