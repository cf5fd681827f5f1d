' Sends one file to the Bluetooth device selected in cbDevices over OBEX, then reports the
' progress, timing and result to the form's list, log and counters. BtRadioSending runs on a
' thread whose Name holds the full path of the file to send. It keeps the open-send count in
' BTConnections raised for the whole transfer. The request is kept in the shared requestProgress
' field so LinkLblAbort_Click can abort it while GetResponse is still blocking. The field is
' cleared once the transfer ends.
Option Explicit On 
Imports Bluetooth.Net.Bluetooth
Imports Bluetooth.Net.Sockets
Imports System.Threading
Imports System.IO
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Bluetooth.Net

Partial Public Class frmBluetoothServer

    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The current thread's Name must be the file path: it supplies the object name in the URI and
    ''' is the file read by ReadFile.
    ''' </summary>
    Private Sub BtRadioSending()

        ' When boolRegd is False and the total exceeds 500000, the method returns before any
        ' status change or connection counting.
        If boolRegd = False Then
            If CLng(lblFilesSizeTotal.Text) > 500000 Then
                AddToList("Demo version allow only 500KB of file transfer. Register to get full version!", Bluetooth.Net.ObexStatusCode.NoContent)
                Exit Sub
            End If
        End If
        StatusChanged(eBTStatus.Sending)

        Dim bt As Bluetooth.Net.Bluetooth.BluetoothWin32Authentication

        Try
            ' Raised inside the Try so that the Finally decrement always balances it, whether the
            ' send succeeds or fails.
            BTConnections.Send.Open += 1
            UpdateLblSOconns(BTConnections.Send.Open)


            Dim ss As Uri
            ss = New Uri("obex://" & bdi(cbDevices.SelectedIndex).DeviceAddress.ToString & _
                         "/" & Path.GetFileName(Thread.CurrentThread.Name))

            requestProgress = New Bluetooth.Net.ObexWebRequest(ss)
            ' The setting is in seconds and the request takes milliseconds, so a setting of 30
            ' becomes 30000.
            requestProgress.Timeout = BTsettings.ConnectionTimeout * 1000

            requestProgress.ReadFile(System.Threading.Thread.CurrentThread.Name)

            'initialize the progressbar to 0
            UpdateprogressRSValue(0)
            'and set max value
            UpdateprogressRSMax(requestProgress.ContentLength)
            'and set KB to the label
            UpdatelblProgress2(Math.Round(requestProgress.ContentLength / 1024, 0) & " KB")

            ' bt stays Nothing unless a PIN is requested; the Catch block checks for Nothing
            ' before disposing it.
            bt = Nothing
            '---pass in the PIN
            If BTsettings.PINrequest = True Then
                bt = New Bluetooth.Net.Bluetooth. _
                    BluetoothWin32Authentication(bdi(cbDevices.SelectedIndex).DeviceAddress, BTsettings.PIN)
            End If

            'once user agree, we can start uploading the file to the corresponding device
            Dim starttime As Date

            starttime = Date.Now

            'here the progress bar is show
            Dim ow As ObexWebResponse = CType(requestProgress.GetResponse(), ObexWebResponse)

            Dim diff As Long
            ' Whole seconds elapsed across the blocking GetResponse call, which performs the
            ' actual upload.
            diff = DateDiff(DateInterval.Second, starttime, Date.Now)

            ' Speed is bytes / seconds / 1024, so 2,097,152 bytes sent in 4 s gives 512 KB/s.
            ' Math.Max turns a 0-second transfer into 1 to avoid dividing by zero.
            AddToList("Sending to: " & bdi(cbDevices.SelectedIndex).DeviceName.ToString & _
                      " (" & bdi(cbDevices.SelectedIndex).DeviceAddress.ToString & ")" & _
                      " - " & Path.GetFileName(Thread.CurrentThread.Name) & _
                      " in: " & diff & " sec. with speed: " & _
                      CInt(requestProgress.ContentLength / Math.Max(diff, 1) / 1024) & " KB/s", ow.StatusCode)

            AddToLog(eBTStatus.Sending, bdi(cbDevices.SelectedIndex).DeviceAddress.ToString, _
                     Path.GetFileName(Thread.CurrentThread.Name) & " = " & ow.StatusCode.ToString)
            AddBTLogRS(eBTStatus.Sending, bdi(cbDevices.SelectedIndex).DeviceAddress.ToString, _
                       (Path.GetFileName(Thread.CurrentThread.Name)), _
                       requestProgress.ContentLength, ow.StatusCode, "client")
            StatusCounter(eBTStatus.Sending, requestProgress.ContentLength, ow.StatusCode)

            ow.Close() 'close the response

            ' When a PIN was used, the authentication handler is disposed and the device pairing
            ' is removed after each send.
            If BTsettings.PINrequest = True Then
                bt.Dispose()
                Bluetooth.Net.Bluetooth.BluetoothSecurity.RemoveDevice(bdi(cbDevices.SelectedIndex).DeviceAddress)
            End If
           
        Catch ex As Exception
            ' A failure is counted as a zero-byte send with InternalServerError.
            StatusCounter(eBTStatus.Sending, 0, ObexStatusCode.InternalServerError)
            AddToList("Error sending.", Bluetooth.Net.ObexStatusCode.NoContent)
            AddToLog(eBTStatus.Sending, "Error sending.", ObexStatusCode.BadRequest.ToString)
            If Not bdi Is Nothing Then
                AddBTLogRS(eBTStatus.Sending, bdi(cbDevices.SelectedIndex).DeviceAddress.ToString, _
                           (Path.GetFileName(Thread.CurrentThread.Name)), _
                           0, ObexStatusCode.BadRequest, "client error sending")
            End If
            ExLogger("frmBluetoothServer_BtRadioSending", Err, ex)
            If Not bt Is Nothing Then
                bt.Dispose()
                Bluetooth.Net.Bluetooth.BluetoothSecurity.RemoveDevice(bdi(cbDevices.SelectedIndex).DeviceAddress)
            End If
        Finally
            BTConnections.Send.Open -= 1
            UpdateLblSOconns(BTConnections.Send.Open)
            ' Cleared so that an abort click after the transfer finds no request;
            ' LinkLblAbort_Click then ends in its Catch and logs.
            requestProgress = Nothing
        End Try

        StatusChanged(eBTStatus.Connected)

        ' The progress controls are hidden after every attempt, and any error while hiding them is
        ' ignored.
        Try
            '---added progress code
            tRSprogress.Stop()
            progressRS.Visible = False
            lblProgress.Visible = False
            lblProgress2.Visible = False
            LinkLblAbort.Visible = False
        Catch ex As Exception

        End Try

    End Sub


    Private Sub LinkLblAbort_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLblAbort.Click

        Try
            ' requestProgress is Nothing outside a transfer, so this call throws then and the
            ' exception is logged.
            requestProgress.Abort()
        Catch ex As Exception
            ExLogger("frmBluetoothServer_LinkLblAbort_Click", Err, ex)
        End Try

    End Sub


End Class
