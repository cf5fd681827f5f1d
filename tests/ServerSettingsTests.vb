Imports Bluetooth_server
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' Settings, Server Options, password protection, About/Register/Help, network sync and control
''' link, deadlock recovery and the Scheduler and Recovery Monitor with the real server.
''' </summary>
<Collection("Registry")>
Public Class ServerSettingsTests
    Implements IDisposable
    ''' <summary>
    ''' Prefix of the keys the tests read and clear. It ends in a backslash so that subkey names
    ''' such as "Settings", "Network", "Server" and "Options" can be appended directly.
    ''' </summary>
    Private Const Vendor As String = "Software\DORLALIA Software Co\BlueMarket pro\"
    ''' <summary>
    ''' Options key under a second prefix. Dispose deletes it whole, while "Reports" under the same
    ''' prefix is removed only by the first settings test.
    ''' </summary>
    Private Const Options As String = "Software\LansaVik Co\BlueMarket pro\Options"
    ''' <summary>
    ''' Holds the "Mpu" and "Mpp" values that the password test writes. Dispose deletes the key, so
    ''' a later test never meets a password.
    ''' </summary>
    Private Const PassKey As String = "Software\Microsoft\.NETFramework\PP"
    ''' <summary>
    ''' Key whose "DoReport" value the constructor sets to 0 after Dispose has deleted it.
    ''' </summary>
    Private Const ErrorReporting As String = "SOFTWARE\Microsoft\PCHealth\ErrorReporting"

    ''' <summary>
    ''' Dispose runs first so each test starts without the keys an earlier or failed test may have
    ''' left. The reporting key is then written again after being removed.
    ''' </summary>
    Public Sub New()
        Dispose()
        ' Reporting already off, as after a first "Yes": the question would block every OK.
        Registry.LocalMachine.CreateSubKey(ErrorReporting).SetValue("DoReport", 0)
    End Sub

    ''' <summary>What the tests store is taken away again, so no other test starts with it.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Each listed key is removed through DeleteRegKey. This includes ErrorReporting, which is
        ' why the constructor writes "DoReport" only after this call.
        For Each k As String In New String() {Vendor & "Settings", Vendor & "Network", Vendor & "Server", Options, PassKey, ErrorReporting}
            DeleteRegKey(k)
        Next
        ' The vendor "Options" key itself is kept and only its "Protection level" value is
        ' dropped. False lets the call pass when the value is absent.
        Registry.LocalMachine.CreateSubKey(Vendor & "Options").DeleteValue("Protection level", False)
    End Sub

    ''' <summary>Answers the dialogs the program opens, in order: each step gets the next modal form shown.</summary>
    Private Shared Function Answer(ByVal ParamArray steps() As Action(Of Form)) As List(Of String)
        ' Forms already answered, so a dialog that stays open across several ticks receives only
        ' one step.
        Dim seen As New List(Of Form)
        ' Filled only later, on timer ticks while the program's dialogs are open. The caller reads
        ' it after the menu call has returned.
        Dim titles As New List(Of String)
        ' A 50 ms Windows Forms timer, whose ticks run on the UI thread. A modal dialog's own
        ' message loop keeps them firing while the menu call is still blocked in it.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each d As Form In Application.OpenForms
                                   ' Only visible modal forms not yet seen are taken, at most one
                                   ' per tick (Exit For). The next dialog is answered on a later
                                   ' tick.
                                   If d.Visible AndAlso d.Modal AndAlso Not seen.Contains(d) Then
                                       seen.Add(d) : titles.Add(d.Text)
                                       ' The timer is stopped before the last step runs. While
                                       ' earlier steps run it keeps going, so a dialog opened by a
                                       ' step is answered by the next one. In the password test,
                                       ' for example, step 1 clicks OK, the message box that OK
                                       ' raises appears, and step 2 closes it.
                                       If seen.Count = steps.Length Then t.Stop()
                                       ' The n-th dialog seen gets step n. The first dialog gets
                                       ' steps(0), and the last step coincides with the Stop
                                       ' above.
                                       steps(seen.Count - 1)(d)
                                       Exit For
                                   End If
                               Next
                           End Sub
        ' Must be started before the menu call is made, because the call does not return until the
        ' dialog closes.
        t.Start()
        Return titles
    End Function

    ''' <summary>
    ''' Clicks the first button whose caption matches once the mnemonic "&amp;" is removed, so
    ''' "&amp;Yes" matches "Yes". If no button matches, nothing is pressed.
    ''' </summary>
    Private Shared Sub Press(ByVal box As Form, ByVal text As String)
        For Each c As Control In box.Controls
            If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = text Then CType(c, Button).PerformClick() : Exit Sub
        Next
    End Sub

    ''' <summary>Programs started from this folder that another process finds under the server's name.</summary>
    Private Shared Function Servers() As Process()
        ' Keeps only "BlueMarket pro" processes whose command line contains ProgramsFolder, so
        ' servers started from elsewhere are not counted. A process that has ended yields "" and
        ' drops out.
        Return Process.GetProcessesByName("BlueMarket pro").Where(Function(p) CommandLine(p.Id).Contains(ProgramsFolder)).ToArray()
    End Function

    ''' <summary>Whether a child of this process runs the given program; its id is left in pid.</summary>
    Private Shared Function Children(ByVal exe As String, ByRef pid As Integer) As Boolean
        ' Walks the Linux /proc directories; only numeric names are process ids. When the result
        ' is True, pid holds the matching child's id.
        For Each d As String In IO.Directory.GetDirectories("/proc")
            If Integer.TryParse(IO.Path.GetFileName(d), pid) AndAlso CommandLine(pid).Contains(exe) Then
                Try
                    ' Text after the last ")" is used so that a command name containing spaces or
                    ' parentheses cannot shift the fields. For "12 (mono) S 900 …" the rest " S
                    ' 900 …" splits into "", "S", "900", so index 2 is the parent id compared with
                    ' this process's id.
                    If IO.File.ReadAllText(d & "/stat").Split(")"c).Last().Split(" "c)(2) = CStr(Process.GetCurrentProcess().Id) Then Return True
                Catch ' gone
                End Try
            End If
        Next
        Return False
    End Function

    Private Shared Function CommandLine(ByVal pid As Integer) As String
        Try
            ' Arguments in cmdline are separated by NUL characters. They are joined with spaces
            ' and backslashes turned into slashes so paths can be found with Contains. An
            ' unreadable or vanished process gives "".
            Return IO.File.ReadAllText("/proc/" & pid & "/cmdline").Replace(ControlChars.NullChar, " ").Replace("\", "/")
        Catch
            Return ""
        End Try
    End Function

    Private Shared Function LogSince(ByVal log As String, ByVal start As Long) As String
        ' ReadWrite sharing lets the log be read while the running server still holds it open for
        ' writing.
        Using fs As New IO.FileStream(log, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
            ' Skips the length recorded before the run, so only text written since then is
            ' searched and lines from earlier runs cannot satisfy a wait.
            fs.Seek(start, IO.SeekOrigin.Begin)
            Return New IO.StreamReader(fs).ReadToEnd()
        End Using
    End Function

    ''' <summary>Under Mono a registry change reaches the files (and so another program) only seconds later.</summary>
    Private Shared Sub FlushServerKeys()
        ' Both keys are flushed before a separate program is started, so that program reads the
        ' values this process has just written.
        Registry.LocalMachine.OpenSubKey(OptionsKey, True).Flush()
        Registry.LocalMachine.OpenSubKey("Software\QuavoVel\BlueMarket pro\Settings", True).Flush()
    End Sub

    Private Shared Function Settings(ByVal f As frmBluetoothServer) As clsBT
        ' Reads the form's private "BTsettings" field, the settings object the running server
        ' works with.
        Return CType(GetPrivate(f, "BTsettings"), clsBT)
    End Function

    ''' <summary>A small FTP server on 127.0.0.1 over a folder, for user "user" / "pass": what the sync asks of one.</summary>
    Private Class FtpFolder
        Implements IDisposable
        Private ReadOnly root As String
        Private ReadOnly listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 2652)

        Public Sub New(ByVal folder As String)
            root = folder
            listener.Start()
            ' Accepts asynchronously; each accepted client re-arms the accept in Accepted.
            listener.BeginAcceptTcpClient(AddressOf Accepted, Nothing)
        End Sub

        Private Sub Accepted(ByVal ar As IAsyncResult)
            Try
                ' After Dispose stops the listener, EndAcceptTcpClient throws. The Catch then ends
                ' the accept chain quietly.
                Dim client As Net.Sockets.TcpClient = listener.EndAcceptTcpClient(ar)
                listener.BeginAcceptTcpClient(AddressOf Accepted, Nothing)
                ' One background thread per client, so an open FTP session cannot keep the test
                ' process alive.
                Dim t As New Threading.Thread(Sub() Serve(client))
                t.IsBackground = True
                t.Start()
            Catch ' stopped
            End Try
        End Sub

        Private Sub Serve(ByVal client As Net.Sockets.TcpClient)
            Using client
                Dim r As New IO.StreamReader(client.GetStream())
                ' AutoFlush sends each reply at once, and replies end in CR LF as FTP control
                ' lines do.
                Dim w As New IO.StreamWriter(client.GetStream()) With {.AutoFlush = True, .NewLine = vbCrLf}
                ' dir is the current directory relative to root, without slashes, with "" as the
                ' root. data is the passive listener opened by the last PASV.
                Dim dir As String = "", user As String = "", data As Net.Sockets.TcpListener = Nothing
                w.WriteLine("220 ready")
                Do
                    Dim line As String = r.ReadLine()
                    If line Is Nothing Then Exit Do
                    Dim cmd As String = line.Split(" "c)(0).ToUpper()
                    ' Everything after the command and one space is the argument. "CWD promo"
                    ' gives "promo", while "PWD" gives "".
                    Dim arg As String = If(line.Length > cmd.Length, line.Substring(cmd.Length + 1), "")
                    ' A path starting with "/" is taken from the root, otherwise from dir, and
                    ' outer slashes are trimmed. With dir "promo", "Backup" becomes
                    ' "promo/Backup", and "/promo/" becomes "promo".
                    Dim rel As String = If(arg.StartsWith("/"), arg, dir & "/" & arg).Trim("/"c)
                    Dim full As String = IO.Path.Combine(root, rel)
                    Select Case cmd
                        Case "USER" : user = arg : w.WriteLine("331 password")
                        ' The user is kept from USER, and PASS accepts only exactly "user" with
                        ' "pass", case included.
                        Case "PASS" : w.WriteLine(If(user = "user" And arg = "pass", "230 in", "530 no"))
                        Case "PWD" : w.WriteLine("257 ""/" & dir & """")
                        Case "CWD"
                            ' CWD changes dir only when the folder exists. Otherwise it answers
                            ' 550 and dir stays as it was.
                            If IO.Directory.Exists(full) Then dir = rel : w.WriteLine("250 ok") Else w.WriteLine("550 no")
                        Case "PASV"
                            ' Port 0 lets the system pick a free port.
                            data = New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
                            data.Start()
                            Dim port As Integer = CType(data.LocalEndpoint, Net.IPEndPoint).Port
                            ' The port goes out as two bytes, high then low. Port 50000 is sent as
                            ' 195,80, since 195 × 256 + 80 = 50000.
                            w.WriteLine("227 Entering Passive Mode (127,0,0,1," & (port \ 256) & "," & (port Mod 256) & ")")
                        ' All three transfers need a PASV first, because they accept on the
                        ' listener that PASV opened.
                        Case "NLST", "RETR", "STOR"
                            ' A missing file is refused before any data connection is accepted.
                            ' Continue Do skips the 150 reply.
                            If cmd = "RETR" And Not IO.File.Exists(full) Then w.WriteLine("550 no file") : Continue Do
                            w.WriteLine("150 data")
                            Using c As Net.Sockets.TcpClient = data.AcceptTcpClient(), s As IO.Stream = c.GetStream()
                                If cmd = "NLST" Then
                                    ' Lists the names only, files and folders alike, one per CR LF
                                    ' line.
                                    For Each e As String In IO.Directory.GetFileSystemEntries(full)
                                        Dim b() As Byte = Text.Encoding.ASCII.GetBytes(IO.Path.GetFileName(e) & vbCrLf)
                                        s.Write(b, 0, b.Length)
                                    Next
                                ElseIf cmd = "RETR" Then
                                    Dim b() As Byte = IO.File.ReadAllBytes(full)
                                    s.Write(b, 0, b.Length)
                                Else
                                    ' Creates or overwrites the target and copies until the client
                                    ' closes the data connection.
                                    Using fs As IO.FileStream = IO.File.Create(full)
                                        s.CopyTo(fs)
                                    End Using
                                End If
                            End Using
                            ' The passive listener serves one transfer only, so the next transfer
                            ' needs a new PASV.
                            data.Stop()
                            w.WriteLine("226 done")
                        Case "QUIT" : w.WriteLine("221 bye") : Exit Do
                        ' Accepted without any effect.
                        Case "TYPE", "OPTS", "MODE", "STRU", "NOOP" : w.WriteLine("200 ok")
                        Case Else : w.WriteLine("502 not here")
                    End Select
                Loop
            End Using
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Stopping the listener makes the pending accept fail, and Accepted catches that
            ' failure.
            listener.Stop()
        End Sub
    End Class

    <Fact>
    Public Sub SettingsAreStoredAppliedToTheServerAndReadBackWhileCancelKeepsThem()
        Dim folder As String = NewServerFolder()
        Dim logo As String = IO.Path.Combine(folder, "shoplogo.png")
        ' Seven bytes, which is the stored logo length the reopened dialog's check at the end
        ' expects.
        IO.File.WriteAllBytes(logo, New Byte() {137, 80, 78, 71, 1, 2, 3})
        ' Stands for the remote control end on the port the dialog sets below. Pending later shows
        ' that the server connected to it.
        Dim control As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 2651)
        control.Start()
        Dim f = OpenServer()
        Try
            Dim shown As String = ""
            Answer(Sub(d)
                       Dim s As frmSettings = CType(d, frmSettings)
                       ' Captures the values shown before any change, which are checked right
                       ' after the dialog closes.
                       shown = s.txtRemoteHost.Text & "|" & s.nudRemotePort.Value & "|" & s.cboRecovery.Text & "|" & s.txtNetSyncRemoteDir.Text
                       s.chkServerStart.Checked = True
                       s.chkAutoRecovery.Checked = True
                       ' Index 3, which the reopened dialog shows as "Real-Time" in place of the
                       ' first "Low".
                       s.cboRecovery.SelectedIndex = 3
                       s.txtTitleMain.Text = "Shop reports"
                       s.rbProtectionB.Checked = True
                       s.nudRemotePort.Value = 2651
                       s.chkNetStart.Checked = True
                       s.txtNetSyncHostName.Text = "127.0.0.1:2621"
                       ' Entered with a trailing slash. The registry is expected to hold "promo".
                       s.txtNetSyncRemoteDir.Text = "promo/"
                       s.txtNetSyncUserName.Text = "user"
                       s.txtNetSyncPassword.Text = "pass"
                       ' Calls the dialog's private "SaveLogo" with the seven-byte file.
                       CallPrivate(s, "SaveLogo", logo)
                       s.btnOK.PerformClick()
                   End Sub)
            ' Blocks until the answered dialog is closed by OK, so the asserts below see the
            ' applied settings.
            CallPrivate(f, "mnuSettings_Click", f.mnuSettings, EventArgs.Empty)
            Assert.Equal("127.0.0.1|1501|Low|/", shown)

            ' Applied to the running server: the settings are read again and the control link is up.
            Assert.True(Settings(f).AutoRecovery)
            Assert.Equal(3, CInt(Settings(f).RecoveryType))
            Assert.Equal("pass", Settings(f).NetSyncPassword)
            ' The same state value 7 is expected again after the Cancel below, and 0 where the
            ' link is switched off.
            Assert.Equal(7, CInt(f.AxWinsock1.State))
            Assert.True(control.Pending())
            ' Stored: the password only encrypted, "Start server" where the server reads it at its start.
            Dim stored As String = CStr(Registry.LocalMachine.OpenSubKey(Vendor & "Network").GetValue("Network Sync Password"))
            Assert.NotEqual("pass", stored)
            ' The stored text differs from the password but decrypts back to it.
            Assert.Equal("pass", PrivateKey.Decrypt(stored))
            Assert.Equal("promo", Registry.LocalMachine.OpenSubKey(Vendor & "Network").GetValue("Network Sync Remote Dir"))
            ' Re-reads "Start server" as the server does at its start, so the flag must now be
            ' True.
            CallPrivate(f, "ReadRegStartServer")
            Assert.True(CBool(GetPrivate(f, "boolServerStart")))

            ' Reopened: the stored values are shown; Default resets the tab shown; Cancel stores nothing.
            Dim defaults As String = ""
            Answer(Sub(d)
                       Dim s As frmSettings = CType(d, frmSettings)
                       shown = s.chkServerStart.Checked & "|" & s.cboRecovery.Text & "|" & s.txtTitleMain.Text & "|" & s.rbProtectionB.Checked & "|" &
                               s.nudRemotePort.Value & "|" & s.chkNetStart.Checked & "|" & s.txtNetSyncPassword.Text & "|" & s.lblLogoName.Text
                       ' Changed and then cancelled. The user name checks after the dialog prove
                       ' the old value is kept both in the settings object and in the registry.
                       s.txtNetSyncUserName.Text = "other"
                       ' Default acts on the tab shown. The expected defaults keep "Real-Time" in
                       ' the recovery box while host, port and network start are reset.
                       s.TabControl1.SelectedIndex = 6
                       s.btnDefault.PerformClick()
                       defaults = s.txtNetSyncHostName.Text & "|" & s.nudRemotePort.Value & "|" & s.chkNetStart.Checked & "|" & s.cboRecovery.Text
                       s.btnCancel.PerformClick()
                   End Sub)
            CallPrivate(f, "mnuSettings_Click", f.mnuSettings, EventArgs.Empty)
            Assert.Equal("ftp://ftp.|1501|False|Real-Time", defaults)
            Assert.Equal("True|Real-Time|Shop reports|True|2651|True|pass|shoplogo.png", shown)
            ' The logo was stored as seven bytes in the tblLogos row of type 'ReportsLogo'.
            Assert.Equal(7L, CLng(QueryScalar(folder, "SELECT LENGTH(oPicture) FROM tblLogos WHERE Type = 'ReportsLogo'")))
            Assert.Equal("user", Settings(f).NetSyncUserName)
            Assert.Equal("user", Registry.LocalMachine.OpenSubKey(Vendor & "Network").GetValue("Network Sync User Name"))
            Assert.Equal(7, CInt(f.AxWinsock1.State))
        Finally
            CloseServer(f)
            control.Stop()
            ' Not among the keys Dispose clears, so it is removed here.
            DeleteRegKey("Software\LansaVik Co\BlueMarket pro\Reports")
        End Try
    End Sub

    <Fact>
    Public Sub ServerOptionsAreStoredAppliedToTheServerAndDefaultAndCancelKeepTheStoredOnes()
        NewServerFolder()
        Dim f = OpenServer()
        Try
            Dim shown As String = ""
            Answer(Sub(d)
                       Dim o As frmServerOptions = CType(d, frmServerOptions)
                       shown = o.nudDiscoverTimer.Value & "|" & o.nudConnSend.Value & "|" & o.rbSendSingle.Checked
                       o.nudDiscoverTimer.Value = 30
                       o.nudRememberTimer.Value = 10
                       o.nudConnSend.Value = 3
                       o.nudConnReceive.Value = 2
                       o.rbSendRandom.Checked = True
                       o.chkChat.Checked = True
                       o.txtChatText.Text = "Talk"
                       o.btnOK.PerformClick()
                   End Sub)
            CallPrivate(f, "mnuServerOptions_Click", f.mnuServerOptions, EventArgs.Empty)
            ' The dialog's first values are discover 60, send connections 5 and single sending.
            Assert.Equal("60|5|True", shown)
            ' Applied to the running server: connection limits and timers.
            Assert.Equal("3", f.lblSMconns.Text)
            Assert.Equal("2", f.lblRMconns.Text)
            Assert.Equal("30", f.lblTdiscover.Text)
            ' Remember 10 becomes 600000 ms, which is 10 × 60 × 1000. Discover 30 is stored as
            ' 30000, which is 30 × 1000.
            Assert.Equal(600000, f.tRememberDevices.Interval)
            Assert.Equal(clsBT.eSendingType.Random, Settings(f).SendingType)
            Assert.Equal(30000, Registry.LocalMachine.OpenSubKey(Vendor & "Server").GetValue("DiscoverDevicesTimer"))

            ' Reopened: the stored values are shown; Default puts the defaults in the dialog, Cancel keeps them out.
            Dim defaults As String = ""
            Answer(Sub(d)
                       Dim o As frmServerOptions = CType(d, frmServerOptions)
                       shown = o.nudDiscoverTimer.Value & "|" & o.nudRememberTimer.Value & "|" & o.nudConnSend.Value & "|" & o.rbSendRandom.Checked & "|" & o.txtChatText.Text
                       ' Default fills in the defaults checked below, and Cancel then keeps them
                       ' out of both the server and the registry.
                       o.btnDefault.PerformClick()
                       defaults = o.nudDiscoverTimer.Value & "|" & o.nudRememberTimer.Value & "|" & o.nudConnSend.Value & "|" & o.rbSendSingle.Checked & "|" & o.txtChatText.Text
                       o.btnCancel.PerformClick()
                   End Sub)
            CallPrivate(f, "mnuServerOptions_Click", f.mnuServerOptions, EventArgs.Empty)
            Assert.Equal("30|10|3|True|Talk", shown)
            Assert.Equal("60|60|5|True|Chat", defaults)
            Assert.Equal(30000, Registry.LocalMachine.OpenSubKey(Vendor & "Server").GetValue("DiscoverDevicesTimer"))
            Assert.Equal("3", f.lblSMconns.Text)

            ' The exe-size check of a server start puts the defaults back in force (not in the registry).
            CallPrivate(f, "ServerStart")
            Assert.Equal("60", f.lblTdiscover.Text)
            Assert.Equal(30000, Registry.LocalMachine.OpenSubKey(Vendor & "Server").GetValue("DiscoverDevicesTimer"))
        Finally
            CloseServer(f)
        End Try
    End Sub

    <Fact>
    Public Sub WithAPasswordSetTheProtectedMenusAskForItAndRefuseAWrongOne()
        NewServerFolder()
        ' User name and password are written as plain values.
        Registry.LocalMachine.CreateSubKey(PassKey).SetValue("Mpu", "admin")
        Registry.LocalMachine.CreateSubKey(PassKey).SetValue("Mpp", "secret")
        Registry.LocalMachine.CreateSubKey(Vendor & "Options").SetValue("Protection level", 1)
        Dim f = OpenServer()
        Try
            ' The exe-size check at the radio's start has put level A in force: Settings opens unasked.
            Dim titles = Answer(Sub(d) CType(d, frmSettings).btnOK.PerformClick())
            CallPrivate(f, "mnuSettings_Click", f.mnuSettings, EventArgs.Empty)
            Assert.Equal({"Settings"}, titles)

            ' Its OK has read level B back: now the menus ask, and a password in another case is refused.
            titles = Answer(Sub(d)
                                CType(d, frmPassword).txtUserName.Text = "admin"
                                CType(d, frmPassword).txtPassword.Text = "SECRET"
                                CType(d, frmPassword).btnOK.PerformClick()
                            End Sub,
                            Sub(box) box.Close())
            CallPrivate(f, "mnuServerOptions_Click", f.mnuServerOptions, EventArgs.Empty)
            Assert.Equal({"Password protection", "Password protection!"}, titles)

            ' An upper-case user name with the right password is accepted, so the user name is
            ' matched without regard to case while the password is not.
            titles = Answer(Sub(d)
                                CType(d, frmPassword).txtUserName.Text = "ADMIN"
                                CType(d, frmPassword).txtPassword.Text = "secret"
                                CType(d, frmPassword).btnOK.PerformClick()
                            End Sub,
                            Sub(d) CType(d, frmServerOptions).btnCancel.PerformClick())
            CallPrivate(f, "mnuServerOptions_Click", f.mnuServerOptions, EventArgs.Empty)
            Assert.Equal({"Password protection", "Server Options"}, titles)
        Finally
            CloseServer(f)
        End Try
    End Sub

    <Fact>
    Public Sub AboutShowsTheAssemblyValuesAndRegisterReachesTheMailClient()
        NewServerFolder()
        Dim f = OpenServer()
        Try
            Dim shown As String = ""
            Dim titles = Answer(Sub(d)
                                    Dim a As frmAbout = CType(d, frmAbout)
                                    shown = a.lblTitle.Text & "|" & a.lblVersion.Text & "|" & a.lblCopyright.Text & "|" & a.lblCompany.Text & "|" & a.lblDescription.Text
                                    a.btnOK.PerformClick()
                                End Sub)
            CallPrivate(f, "mnuAbout_Click", f.mnuAbout, EventArgs.Empty)
            Assert.Equal({"About BlueMarket pro"}, titles)
            Assert.Equal("BlueMarket pro|Version 1.0.0.0|Copyright © QuavoVel|QuavoVel|Bluetooth marketing server", shown)

            ' No mail client here: both Process.Start tries fail and the program says how to register.
            titles = Answer(Sub(box) box.Close())
            CallPrivate(f, "mnuRegister_Click", f.mnuRegister, EventArgs.Empty)
            Assert.Equal({"Registration"}, titles)
        Finally
            CloseServer(f)
        End Try
    End Sub

    ''' <summary>
    ''' Without a radio the exe-size check does not run at load, so the stored Sync settings are in force
    ''' there: the option says whether the load syncs. The menus sync and upload in any case.
    ''' </summary>
    ''' <summary>
    ''' A server folder with no radio (so the exe-size check leaves the settings alone at load) that
    ''' syncs its Outbox with the FTP folder's "promo" dir, which holds offer.txt and a Backup folder.
    ''' </summary>
    Private Shared Function SyncFromFtpFolder(ByVal folder As String) As RegistryKey
        ' Without radio.txt the settings stay as stored at load.
        IO.File.Delete(IO.Path.Combine(folder, "bluetooth", "radio.txt"))
        IO.Directory.CreateDirectory(IO.Path.Combine(folder, "ftp", "promo", "Backup"))
        IO.File.WriteAllText(IO.Path.Combine(folder, "ftp", "promo", "offer.txt"), "offer")
        IO.Directory.CreateDirectory(IO.Path.Combine(folder, "Outbox"))
        ' Points the Outbox at the folder the sync fills and the tests inspect.
        Registry.LocalMachine.CreateSubKey(Vendor & "Settings").SetValue("OutboxFolderPath", IO.Path.Combine(folder, "Outbox"))
        Dim network As RegistryKey = Registry.LocalMachine.CreateSubKey(Vendor & "Network")
        ' Host and port match the FtpFolder listener, and "promo" is the folder below its root.
        network.SetValue("Network Sync Host Name", "ftp://127.0.0.1:2652")
        network.SetValue("Network Sync Remote Dir", "promo")
        network.SetValue("Network Sync User Name", "user")
        ' Stored encrypted, as the Settings dialog stores it.
        network.SetValue("Network Sync Password", PrivateKey.Encrypt("pass"))
        ' Returned so each test can add its own Start or Option values.
        Return network
    End Function

    <Fact>
    Public Sub ASignalFromTheControlPlatformRunsTheSyncUnlessTheOptionIsOnSoftwareLoad()
        Dim folder As String = NewServerFolder()
        Dim offer As String = IO.Path.Combine(folder, "Outbox", "offer.txt")
        Dim network As RegistryKey = SyncFromFtpFolder(folder)
        ' The control link starts at load and connects to port 2654 with sync option 1.
        network.SetValue("Start", True)
        network.SetValue("Remote port", 2654)
        network.SetValue("Network Sync Option", 1)
        ' A listener on this machine plays the Control Platform.
        Dim platform As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 2654)
        platform.Start()
        Using New FtpFolder(IO.Path.Combine(folder, "ftp"))
            Dim f = OpenServer()
            Try
                ' Blocks until the server connects at load.
                Using link As Net.Sockets.TcpClient = platform.AcceptTcpClient()
                    ' The signal is "SYNC" followed by CR LF.
                    Dim signal() As Byte = Text.Encoding.ASCII.GetBytes("SYNC" & vbCrLf)
                    link.GetStream().Write(signal, 0, signal.Length)
                    ' With option 1 the signal downloads offer.txt into the Outbox, and the log
                    ' reports one file.
                    Assert.True(WaitFor(Function() IO.File.Exists(offer)))
                    Assert.Contains(f.lstLog.Items.Cast(Of Object), Function(l) l.ToString.EndsWith("Network sync done, 1 files downloaded."))

                    IO.File.Delete(offer)
                    ' Set on the running settings object; with 0 a second signal must leave the
                    ' Outbox empty for 3 seconds.
                    Settings(f).NetSyncOption = 0
                    link.GetStream().Write(signal, 0, signal.Length)
                    Assert.False(WaitFor(Function() IO.File.Exists(offer), 3))
                End Using
            Finally
                CloseServer(f)
                platform.Stop()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SyncFillsTheOutboxFromTheRemoteDirAtLoadAsTheOptionSaysAndUploadSendsTheLogsToBackup()
        Dim folder As String = NewServerFolder()
        Dim remote As String = IO.Path.Combine(folder, "ftp")
        Dim outbox As String = IO.Path.Combine(folder, "Outbox")
        Dim network As RegistryKey = SyncFromFtpFolder(folder)
        ' The remote dir now holds two files plus the Backup folder.
        IO.File.WriteAllText(IO.Path.Combine(remote, "promo", "logo.jpg"), "logo")
        network.SetValue("Network Sync Start", True)
        Using New FtpFolder(remote)
            ' Option 1 runs first, on an empty Outbox, so its count of 0 shows no load sync.
            ' Option 0 then downloads both files.
            For Each syncOption As Integer In {1, 0}
                network.SetValue("Network Sync Option", syncOption)
                Dim f = OpenServer()
                CloseServer(f)
                Assert.Equal(If(syncOption = 1, 0, 2), IO.Directory.GetFiles(outbox).Length)
            Next
            Assert.Equal("offer", IO.File.ReadAllText(IO.Path.Combine(outbox, "offer.txt")))

            IO.File.Delete(IO.Path.Combine(outbox, "offer.txt"))
            ' Load sync is turned off so that only the menu can fill the Outbox again.
            network.SetValue("Network Sync Start", False)
            Dim s = OpenServer()
            Try
                ' Answers the confirmation with "Yes"; the same is done for the upload below.
                Answer(Sub(box) Press(box, "Yes"))
                CallPrivate(s, "mnuNetworkDownload_Click", s.mnuNetworkDownload, EventArgs.Empty)
                Assert.True(IO.File.Exists(IO.Path.Combine(outbox, "offer.txt")))

                ' Upload takes ServerLog.txt from strAppPath, now the test folder.
                SetPrivate(s, "strAppPath", folder)
                IO.File.WriteAllText(IO.Path.Combine(folder, "ServerLog.txt"), "log")
                Answer(Sub(box) Press(box, "Yes"))
                CallPrivate(s, "mnuNetworkUpload_Click", s.mnuNetworkUpload, EventArgs.Empty)
                ' The log arrives in the remote "promo/Backup" folder.
                Assert.Equal("log", IO.File.ReadAllText(IO.Path.Combine(remote, "promo", "Backup", "ServerLog.txt")))
            Finally
                CloseServer(s)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TheControlLinkOpensAtLoadWithoutTheExeSizeResetAndClosesWhenTheNetworkIsSwitchedOff()
        Dim folder As String = NewServerFolder()
        Dim network As RegistryKey = Registry.LocalMachine.CreateSubKey(Vendor & "Network")
        network.SetValue("Start", True)
        network.SetValue("Remote port", 2653)
        Dim control As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 2653)
        control.Start()
        Try
            ' With a radio, the exe-size check resets "Start" before the load reaches the network.
            Dim f = OpenServer()
            ' With radio.txt present the link stays closed although "Start" is stored.
            Assert.Equal(0, CInt(f.AxWinsock1.State))
            CloseServer(f)

            IO.File.Delete(IO.Path.Combine(folder, "bluetooth", "radio.txt"))
            f = OpenServer()
            Try
                Assert.Equal(7, CInt(f.AxWinsock1.State))
                Assert.True(control.Pending())
                Answer(Sub(d)
                           ' Switching the network off and pressing OK closes the link, and the
                           ' state returns to 0.
                           CType(d, frmSettings).chkNetStart.Checked = False
                           CType(d, frmSettings).btnOK.PerformClick()
                       End Sub)
                CallPrivate(f, "mnuSettings_Click", f.mnuSettings, EventArgs.Empty)
                Assert.Equal(0, CInt(f.AxWinsock1.State))
            Finally
                CloseServer(f)
            End Try
        Finally
            control.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' The exe-size check of every server start resets the settings in force before the start reads
    ''' them, so with a rebuilt exe neither the own check nor the Recovery Monitor is ever started.
    ''' </summary>
    <Fact>
    Public Sub TheExeSizeCheckOfAServerStartTurnsAutoRecoveryOffWhateverItsType()
        NewServerFolder()
        Dim f = OpenServer()
        Try
            ' Recovery types 2 and 3 behave alike.
            For Each type As Integer In {2, 3}
                Answer(Sub(d)
                           CType(d, frmSettings).chkAutoRecovery.Checked = True
                           CType(d, frmSettings).cboRecovery.SelectedIndex = type
                           CType(d, frmSettings).btnOK.PerformClick()
                       End Sub)
                CallPrivate(f, "mnuSettings_Click", f.mnuSettings, EventArgs.Empty)
                Assert.True(Settings(f).AutoRecovery)
                ' After ServerStart, auto recovery is off in force, its timer is off and nothing
                ' is logged. The registry still holds "True".
                CallPrivate(f, "ServerStart")
                Assert.False(f.mnuServerStart.Enabled)
                Assert.False(Settings(f).AutoRecovery)
                Assert.False(f.tCpuMemUsage.Enabled)
                Assert.DoesNotContain(f.lstLog.Items.Cast(Of String)(), Function(l) l.EndsWith("Auto recovery started."))
                Assert.Equal("True", Registry.LocalMachine.OpenSubKey(Vendor & "Settings").GetValue("Auto recovery"))
                ' Stops the server so the next type can start it again.
                CallPrivate(f, "ServerStop")
            Next
        Finally
            CloseServer(f)
        End Try
    End Sub

    <Fact>
    Public Sub TheSchedulerMenuStartsTheSchedulerAndRefusesASecondOne()
        NewServerFolder()
        ' Disabled and flushed so the scheduler started below does nothing by itself.
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\QuavoVel\BlueMarket pro\Scheduler")
        key.SetValue("Enabled", False)
        key.Flush()
        Dim f = OpenServer()
        ' The menu looks for the scheduler in ProgramsFolder.
        SetPrivate(f, "strAppPath", ProgramsFolder)
        ' A scheduler already running makes the menu refuse with "Can NOT start scheduler".
        Dim scheduler As Process = StartProgram(IO.Path.Combine(ProgramsFolder, "BlueMarket Scheduler.exe"))
        Try
            Dim titles = Answer(Sub(box) box.Close())
            CallPrivate(f, "mnuScheduler_Click", f.mnuScheduler, EventArgs.Empty)
            Assert.Equal({"Can NOT start scheduler"}, titles)
            ' Waiting for the exit ensures the next click finds no scheduler.
            scheduler.Kill()
            scheduler.WaitForExit()

            ' This test host runs without the launch shim, so the copy it starts finds no libraries and ends soon.
            Dim started As Integer = 0
            CallPrivate(f, "mnuScheduler_Click", f.mnuScheduler, EventArgs.Empty)
            ' Passes once this test process has a child running the scheduler, within 5 seconds.
            Assert.True(WaitFor(Function() Children("BlueMarket Scheduler.exe", started), 5))
            Try
                ' The child may have ended already, in which case Kill throws.
                Process.GetProcessById(started).Kill()
            Catch ' already gone
            End Try
        Finally
            If Not scheduler.HasExited Then scheduler.Kill()
            CloseServer(f)
        End Try
    End Sub

    <Fact>
    Public Sub TheSchedulerStartsTheRealServerAtItsStartTimeAndEndsItAtItsStopTime()
        NewServerFolder()
        FlushServerKeys()
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\QuavoVel\BlueMarket pro\Scheduler")
        key.SetValue("Enabled", True)
        ' Start is 8 s and stop 16 s from now, as HH:mm:ss.
        key.SetValue("Start", Date.Now.AddSeconds(8).ToString("HH:mm:ss"))
        key.SetValue("Stop", Date.Now.AddSeconds(16).ToString("HH:mm:ss"))
        key.Flush()
        ' Set only around this test's program starts and cleared in Finally, so later tests run
        ' without it.
        Environment.SetEnvironmentVariable("LD_PRELOAD", IO.Path.Combine(ProgramsFolder, "libnamedrun.so"))
        Dim scheduler As Process = StartProgram(IO.Path.Combine(ProgramsFolder, "BlueMarket Scheduler.exe"))
        Try
            ' The server must appear within 15 s and then disappear within 15 s.
            Assert.True(WaitFor(Function() Servers().Length > 0, 15))
            Assert.True(WaitFor(Function() Servers().Length = 0, 15))
        Finally
            Environment.SetEnvironmentVariable("LD_PRELOAD", Nothing)
            For Each p As Process In Servers()
                p.Kill()
            Next
            scheduler.Kill()
            ' Disabled and flushed so no scheduler reading this key starts a server later.
            key.SetValue("Enabled", False)
            key.Flush()
        End Try
    End Sub

    ''' <summary>
    ''' Round trip with the real server: under Mono it never "responds", so after 30 ticks the
    ''' monitor ends it and starts it again, and the new server starts itself as the Recovered flag says.
    ''' </summary>
    <Fact>
    Public Sub TheRecoveryMonitorEndsTheRealServerAndTheRestartedServerStartsItself()
        NewServerFolder()
        FlushServerKeys()
        Dim log As String = IO.Path.Combine(ProgramsFolder, "ServerLog.txt")
        ' The log length before the run, or 0 with no log, so LogSince sees only this run's lines.
        Dim before As Long = If(IO.File.Exists(log), New IO.FileInfo(log).Length, 0)
        Environment.SetEnvironmentVariable("LD_PRELOAD", IO.Path.Combine(ProgramsFolder, "libnamedrun.so"))
        Dim server As Process = StartProgram(IO.Path.Combine(ProgramsFolder, "BlueMarket pro.exe"))
        Dim monitor As Process = Nothing
        Try
            ' The monitor is started only after the server has logged "loaded!".
            Assert.True(WaitFor(Function() LogSince(log, before).Contains("loaded!"), 15))
            monitor = StartProgram(IO.Path.Combine(ProgramsFolder, "BlueMarket Recovery Monitor.exe"))
            ' Up to 45 s for the monitor to end the first server.
            Assert.True(server.WaitForExit(45000))
            Assert.True(WaitFor(Function() LogSince(log, before).Contains("Auto recovery: Server restarted!"), 20))
            ' Exactly one restarted server from this folder is running.
            Assert.Single(Servers())
        Finally
            Environment.SetEnvironmentVariable("LD_PRELOAD", Nothing)
            If Not server.HasExited Then server.Kill()
            For Each p As Process In Servers()
                p.Kill()
            Next
            If monitor IsNot Nothing Then monitor.Kill()
        End Try
    End Sub

End Class
