' Watches this process's CPU and private memory on a timer and escalates recovery when either
' crosses the limit set by the recovery type. On the first trigger it minimizes and restores the
' window. If the condition is still present on a later tick, it records an auto-recovery, starts a
' new copy of the program and closes this form. A trigger needs two readings in a row over the
' limit, because the fresh counter values and the status bar text from the previous tick are both
' tested. The enum, delegates and structures below describe connection status and per-operation
' open/max counts.
Imports System
Imports System.IO.Ports.SerialPort
Imports System.Data.SqlClient
Imports System.Threading.Thread
Imports System.Diagnostics.ProcessStartInfo
Imports System.Security.Cryptography

Imports Bluetooth.Net
Imports Bluetooth.Net.Obex

Imports FTPclient

Imports Zip.Net

Partial Public Class frmBluetoothServer
    Inherits System.Windows.Forms.Form

#Region "Deadlock Recovery"

    Private Sub CheckCpuMemUsage()
        ' Any failing statement, such as a counter read or a conversion, is skipped and execution
        ' continues with the next line.
        On Error Resume Next
        bCPUusgVal = CByte(pCPUusg.NextValue())
        pMemUsg.Refresh()

        ' Types 0, 1 and 2 use memory limits of 100,000,000, 75,000,000 and 50,000,000 bytes. Any
        ' other value skips recovery, but the reset and display steps below still run.
        Select Case iRecoveryType
            Case 0      'Advanced Recovery
                If Not bRecoveredAlready Then
                    ' Example for type 0: memory now reads 120,000,000 and the status bar still
                    ' shows 110,000,000 from the last tick, so both tests pass.
                    If bCPUusgVal = 100 Or pMemUsg.PrivateMemorySize64 > 100000000 Then 'if cpu=100 or mem>100mb
                        If Val(sbpCPUusage.Text) = 100 Or Val(sbpMEMusage.Text) > 100000000 Then
                            ' Minimizing and then restoring is the first, mild stage. Setting the
                            ' flag makes the next trigger take the restart branch instead.
                            Me.WindowState = FormWindowState.Minimized  'restore back from minimize
                            Me.WindowState = FormWindowState.Normal
                            bRecoveredAlready = True
                        End If
                    End If
                Else
                    If bCPUusgVal = 100 Or pMemUsg.PrivateMemorySize64 > 100000000 Then 'if cpu=100 or mem>100mb
                        If Val(sbpCPUusage.Text) = 100 Or Val(sbpMEMusage.Text) > 100000000 Then
                            ' The auto-recovered record is written before the new instance is
                            ' launched.
                            Call WritteAutoRecovered(True)
                            If TryRestartInstance() Then 'open again
                                ' This form closes only when Shell did not throw. If the launch
                                ' fails, this instance keeps running.
                                Me.Close()  'kill this instance once opened again
                            End If
                        End If
                    End If
                End If

            Case 1      'BestBalance
                If Not bRecoveredAlready Then
                    If bCPUusgVal = 100 Or pMemUsg.PrivateMemorySize64 > 75000000 Then 'if cpu=100 or mem>75mb
                        If Val(sbpCPUusage.Text) = 100 Or Val(sbpMEMusage.Text) > 75000000 Then
                            Me.WindowState = FormWindowState.Minimized  'restore back from minimize
                            Me.WindowState = FormWindowState.Normal
                            bRecoveredAlready = True
                        End If
                    End If
                Else
                    If bCPUusgVal = 100 Or pMemUsg.PrivateMemorySize64 > 75000000 Then 'if cpu=100 or mem>75mb
                        If Val(sbpCPUusage.Text) = 100 Or Val(sbpMEMusage.Text) > 75000000 Then
                            Call WritteAutoRecovered(True)
                            If TryRestartInstance() Then 'open again
                                Me.Close()  'kill this instance once opened again
                            End If
                        End If
                    End If
                End If

            Case 2      'ConservativeRecovery
                If Not bRecoveredAlready Then
                    If bCPUusgVal = 100 Or pMemUsg.PrivateMemorySize64 > 50000000 Then 'if cpu=100 or mem>50mb
                        If Val(sbpCPUusage.Text) = 100 Or Val(sbpMEMusage.Text) > 50000000 Then
                            Me.WindowState = FormWindowState.Minimized  'restore back from minimize
                            Me.WindowState = FormWindowState.Normal
                            bRecoveredAlready = True
                        End If
                    End If
                Else
                    If bCPUusgVal = 100 Or pMemUsg.PrivateMemorySize64 > 50000000 Then 'if cpu=100 or mem>50mb
                        If Val(sbpCPUusage.Text) = 100 Or Val(sbpMEMusage.Text) > 50000000 Then
                            Call WritteAutoRecovered(True)
                            If TryRestartInstance() Then 'open again
                                Me.Close()  'kill this instance once opened again
                            End If
                        End If
                    End If
                End If
        End Select

        If bRecoveredAlready Then
            ' The reset uses 50,000,000 for every recovery type. Under type 0, memory at
            ' 80,000,000 is under the trigger limit but keeps the flag set, so the next trigger
            ' restarts at once.
            If bCPUusgVal < 100 And pMemUsg.PrivateMemorySize64 < 50000000 Then 'return control to user for manual recovery
                bRecoveredAlready = False
            End If
        End If

        ' These texts are written after the checks, so on the next tick they hold the previous
        ' reading for the second test.
        sbpCPUusage.Text = CStr(bCPUusgVal) 'display cpu usage
        sbpMEMusage.Text = CStr(pMemUsg.PrivateMemorySize64) 'display mem usage
    End Sub

    ''' <summary>
    ''' Builds the path as strAppPath, a backslash, then the product name plus .exe, and runs it
    ''' with a normal focused window. True only means Shell raised no error.
    ''' </summary>
    Private Function TryRestartInstance() As Boolean
        Try
            Shell(Me.strAppPath & "\" & Application.ProductName & ".exe", 1)
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The timer interval sets the spacing between the two readings a trigger needs.
    ''' </summary>
    Private Sub tCpuMemUsage_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tCpuMemUsage.Tick
        CheckCpuMemUsage()
    End Sub

#End Region

#Region "Delegates"

    ''' <summary>
    ''' Stored as Short. The members take values 0 through 6 in declaration order.
    ''' </summary>
    Enum eBTStatus As Short
        NotConnected
        Connected
        Searching
        Receiving
        Sending
        Connecting
        na
    End Enum

    Delegate Sub RefreshDevLstCallback(ByVal bUpdateStats As Boolean)
    Delegate Sub progressRSMaxCallback(ByVal max As Int32)
    Delegate Sub progressRSValueCallback(ByVal value As Int32)
    Delegate Sub lblProgressCallback(ByVal [text] As String)
    Delegate Sub lblProgress2Callback(ByVal [text] As String)

#End Region

#Region "Decl"
    'Decl
    Structure sConnections
        ''' <summary>
        ''' Groups separate open and max counts for receive, send and discovery operations, each
        ''' held as Short.
        ''' </summary>
        Dim Receive As sReceive
        Dim Send As sSend
        Dim Discover As sDiscover
    End Structure
    Structure sReceive
        Dim Open As Short
        Dim Max As Short
    End Structure
    Structure sSend
        Dim Open As Short
        Dim Max As Short
    End Structure
    Structure sDiscover
        Dim Open As Short
        Dim Max As Short
    End Structure

#End Region


End Class
