Option Compare Text

Imports System.IO
Imports System.Threading
Imports System.Data.OleDb

Imports Bluetooth.Net
Imports Bluetooth.Net.Sockets
Imports Bluetooth.Net.Internals
Imports Bluetooth.Net.Services
Imports Bluetooth.Net.Services.Primitives

Partial Public Class frmBluetoothServer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws strCopyright2 near the bottom and strCopyright1 near the top, both with a black shadow
    ''' under semi-transparent white. An optional image is placed top-right. An empty
    ''' strWatermarkImage skips the image step. The result is saved under strAppPath as "tmp" plus
    ''' the source file name, so the source file itself is not written.
    ''' </summary>
    Private Sub AddWatermark(ByVal strOrigImage As String, ByVal strCopyright1 As String, ByVal strCopyright2 As String, Optional ByVal strWatermarkImage As String = "")
        'add watermark

        'Pass in your original image with path
        'Pass in your copyright
        'Pass in your optional watermark image with path

        'Open orginal image
        Dim objOrigImage As Image = Image.FromFile(strOrigImage)

        Dim intWidth As Integer = objOrigImage.Width
        Dim intHeight As Integer = objOrigImage.Height
        Dim ImageType As System.Drawing.Imaging.ImageFormat = Imaging.ImageFormat.Jpeg

        Dim bmSource As Bitmap
        Dim bmDest As Bitmap
        Dim grDest As Graphics
        Dim Brush As SolidBrush
        Dim BrushShadow As SolidBrush

        ''Your image can be .jpeg, .gif, .bmp, ect so we
        ''choose which image type to use when it comes time to save the image
        Dim ext As String = IO.Path.GetExtension(strOrigImage)
        ' Option Compare Text makes these comparisons case-insensitive, so ".JPG" matches ".jpg".
        ' Any other extension, including ".jpeg", keeps the Jpeg format set above.
        If ext = ".jpg" Then
            ImageType = System.Drawing.Imaging.ImageFormat.Jpeg
        ElseIf ext = ".bmp" Then
            ImageType = System.Drawing.Imaging.ImageFormat.Bmp
        ElseIf ext = ".gif" Then
            ImageType = System.Drawing.Imaging.ImageFormat.Gif
        End If

        ''Create a new bitmap the same size as the original we opened earlier
        bmSource = New Bitmap(intWidth, intHeight, Imaging.PixelFormat.Format24bppRgb)
        ''When creating a new bitmap you lose it's resolution so we will grab
        ''the original resolution to a variable "imgRes"
        Dim imgRes As Single = objOrigImage.HorizontalResolution
        ''Set resolution of new image bitmap to the original resolution
        bmSource.SetResolution(imgRes, objOrigImage.VerticalResolution)

        ''Now lets draw our image onto the graphics
        ''object of our original size
        grDest = Graphics.FromImage(bmSource)
        grDest.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        grDest.DrawImage(objOrigImage, New Rectangle(0, 0, intWidth, intHeight), _
        0, 0, intWidth, intHeight, GraphicsUnit.Pixel)

        ''Let's draw two shades of letters to create a shadow
        ''behind the bottom layer of letters
        ''The black letters will be drawn slightly down and right
        ''of the white letters. This will give the illusion of a shadow

        Dim f As Font = Nothing
        Dim fs As SizeF = Nothing

        '(1) Loop until we find the copyright text size that fits into the image width
        Dim iCopyright2Size(12) As Integer
        iCopyright2Size(0) = 28
        iCopyright2Size(1) = 26
        iCopyright2Size(2) = 24
        iCopyright2Size(3) = 22
        iCopyright2Size(4) = 20
        iCopyright2Size(5) = 18
        iCopyright2Size(6) = 16
        iCopyright2Size(7) = 14
        iCopyright2Size(8) = 12
        iCopyright2Size(9) = 10
        iCopyright2Size(10) = 8
        iCopyright2Size(11) = 6
        iCopyright2Size(12) = 4

        ' Sizes are tried from 28 down to 4 in steps of 2, and the first one narrower than the
        ' image wins. For example, on a 300 px wide image, 320 px at 28 and 290 px at 26 gives 26.
        ' If none fits, f is left at size 4.
        For i As Integer = 0 To 12
            If f IsNot Nothing Then f.Dispose()
            f = New Font("arial", iCopyright2Size(i), FontStyle.Regular)
            fs = grDest.MeasureString(strCopyright2, f)
            If CUShort(fs.Width) < CUShort(intWidth) Then
                Exit For
            End If
        Next

        'Define the point we want to start drawing (5% up from the bottom)
        Dim intCopyright2YPositioin As Integer = CInt(intHeight * 0.05)
        ' The bottom line starts 5% of the height above the bottom edge, less half the text
        ' height. For example, with a 400 px image and 30 px text: 400 - 20 - 15 = 365.
        Dim floatCopyright2YPositioin As Single = (intHeight - intCopyright2YPositioin) - (fs.Height / 2)
        Dim floatCopyright2XPositioin As Single = intWidth / 2

        Dim format1 As StringFormat = New StringFormat
        format1.Alignment = StringAlignment.Center

        ''First let's do the drop shadowed bottom layer
        BrushShadow = New SolidBrush(Color.FromArgb(255, 0, 0, 0))
        'Draw the letters, black, to create the shadow effect
        grDest.DrawString(strCopyright2, f, BrushShadow, New PointF(floatCopyright2XPositioin + 1, floatCopyright2YPositioin + 1), format1)

        '(2) Draw the white letters a little up and to the left over the shadow
        Brush = New SolidBrush(Color.FromArgb(153, 255, 255, 255))
        'Draw the letters, Semi-Transparent White. The transparency helps to create the drop shadow affect
        grDest.DrawString(strCopyright2, f, BrushShadow, New PointF(floatCopyright2XPositioin + 2, floatCopyright2YPositioin + 2), format1)
        ' The white layer is drawn last so it sits on top of both black offsets, which are 1 and 2
        ' px down-right.
        grDest.DrawString(strCopyright2, f, Brush, New PointF(floatCopyright2XPositioin, floatCopyright2YPositioin), format1)

        '(3) Loop until we find the copyright text size that fits into the image width
        Dim iCopyright1Size(12) As Integer
        iCopyright1Size(0) = 28
        iCopyright1Size(1) = 26
        iCopyright1Size(2) = 24
        iCopyright1Size(3) = 22
        iCopyright1Size(4) = 20
        iCopyright1Size(5) = 18
        iCopyright1Size(6) = 16
        iCopyright1Size(7) = 14
        iCopyright1Size(8) = 12
        iCopyright1Size(9) = 10
        iCopyright1Size(10) = 8
        iCopyright1Size(11) = 6
        iCopyright1Size(12) = 4

        Dim f1 As Font = Nothing
        Dim fs1 As SizeF = Nothing

        ' This is the same fitting rule for the top line, measured on its own, so the two lines
        ' can end up with different font sizes.
        For i As Integer = 0 To 12
            If f1 IsNot Nothing Then f1.Dispose()
            f1 = New Font("arial", iCopyright1Size(i), FontStyle.Regular)
            fs1 = grDest.MeasureString(strCopyright1, f1)
            If CUShort(fs1.Width) < CUShort(intWidth) Then
                Exit For
            End If
        Next

        'Define the point we want to start drawing
        Dim intCopyright1YPositioin As Integer = CInt(intHeight * 0.05)
        ' The expression intHeight - (intHeight - fs1.Height / 2) reduces to fs1.Height / 2. The
        ' top line therefore starts half its own height below the top edge. For example, a 20 px
        ' high line starts at Y = 10.
        Dim floatCopyright1YPositioin As Single = intHeight - (intHeight - (fs1.Height / 2))

        '(4) Draw the black letters a little down and to the right of the white letters
        'Draw the letters, black, to create the drop shadow affect
        grDest.DrawString(strCopyright1, f1, BrushShadow, New PointF(floatCopyright2XPositioin + 1, floatCopyright1YPositioin + 1), format1)
        grDest.DrawString(strCopyright1, f1, BrushShadow, New PointF(floatCopyright2XPositioin + 2, floatCopyright1YPositioin + 2), format1)

        '(5) Draw the white letters a little up and to the left over the black letters
        'Draw the letters, Semi-Transparent White. The transparency helps to create the drop shadow affect
        grDest.DrawString(strCopyright1, f1, Brush, New PointF(floatCopyright2XPositioin, floatCopyright1YPositioin), format1)

        ' The copy is taken after all text is drawn, so the watermark image is painted over the
        ' text version and not onto bmSource.
        bmDest = New Bitmap(bmSource)
        ''Set resolution of new image bitmap to the original resolution
        bmDest.SetResolution(imgRes, objOrigImage.VerticalResolution)

        ''Lets setup the watermark
        If strWatermarkImage.Length > 0 Then
            'watermark on is not 0
            Dim bmWatermark As New Bitmap(strWatermarkImage)
            ''We will need the image size to create the position of the image watermark
            Dim intImageWidth As Integer = bmWatermark.Width
            ' NewX below is intWidth - intImageWidth - 10. For example, 640 - 100 - 10 = 530. A
            ' watermark wider than the image gives a negative X and is cut off on the left.
            Dim intImageHeight As Integer = bmWatermark.Height
            Dim grDest2 As Graphics = Graphics.FromImage(bmDest)

            ''Lets use the ability to change colors on the image to our advantage
            Dim imageAttributes As New System.Drawing.Imaging.ImageAttributes
            ''We will use a color map to set the color that we will want converted
            Dim colorMap As New Imaging.ColorMap
            ''Opaque green (A255 R0 G255 B0) is the color that will be made transparent
            colorMap.OldColor = Color.FromArgb(255, 0, 255, 0)
            ''Here we set the new color we want to appear to make
            ''the drawn image look transparent. A0 is the alpha channel
            colorMap.NewColor = Color.FromArgb(0, 0, 0, 0)
            ' Only pixels exactly equal to opaque pure green are remapped. Near-green pixels stay
            ' visible.
            Dim remapTable() As Imaging.ColorMap = {colorMap}
            ''Next set the imageAttributes objects color map,
            ''we tell it to use the Bitmap color adjust type
            imageAttributes.SetRemapTable(remapTable, Drawing.Imaging.ColorAdjustType.Bitmap)

            ''The color matrix keeps R, G and B as they are and sets
            ''the alpha channel or "trancluscency" of the watermark to 0.3
            Dim matrixItems As Single()() = { _
                New Single() {1.0F, 0.0F, 0.0F, 0.0F, 0.0F}, _
                New Single() {0.0F, 1.0F, 0.0F, 0.0F, 0.0F}, _
                New Single() {0.0F, 0.0F, 1.0F, 0.0F, 0.0F}, _
                New Single() {0.0F, 0.0F, 0.0F, 0.3F, 0.0F}, _
                New Single() {0.0F, 0.0F, 0.0F, 0.0F, 1.0F}}
            ' The fourth row scales alpha only. An opaque pixel (alpha 255) ends at about 77, and
            ' R, G and B pass through unchanged.
            Dim ColorMatrix As New Imaging.ColorMatrix(matrixItems)
            imageAttributes.SetColorMatrix(ColorMatrix, Imaging.ColorMatrixFlag.Default, System.Drawing.Imaging.ColorAdjustType.Bitmap)
            ''Lets use the width of the source bitmap and the Image Width
            ''and use that to give a good position for the watermark image
            Dim NewX As Integer = intWidth - intImageWidth - 10
            ''This will make our starting point from the top to be 10 Pixels
            Dim NewY As Integer = 10
            ''Here is our second drawing graphics area for the watermark
            ''we will want to dispose of it as soon as we are done with it
            ' and we will use our new color map that makes green transparent
            grDest2.DrawImage(bmWatermark, New Rectangle(NewX, NewY, intImageWidth, intImageHeight), _
            0, 0, intImageWidth, intImageHeight, GraphicsUnit.Pixel, imageAttributes)
            ' Both objects are disposed inside the If, because they exist only when a watermark
            ' image was given.
            grDest2.Dispose()
            bmWatermark.Dispose()
        End If

        ''Replace our original image with the watermarked bitmap
        objOrigImage.Dispose()
        objOrigImage = bmDest

        ' grDest may be disposed only after bmDest was copied from bmSource, since everything was
        ' drawn through it.
        grDest.Dispose()
        bmSource.Dispose()
        f.Dispose()
        f1.Dispose()
        Brush.Dispose()
        BrushShadow.Dispose()

        ''Here we save the file as the type that was determined earlier as ImageType
        ' Image.Save writes through the native imaging library, which takes no backslash paths.
        objOrigImage.Save(Path.Combine(strAppPath, "tmp" & Path.GetFileName(strOrigImage)), ImageType)
        ''Dispose of the Image object
        objOrigImage.Dispose()
    End Sub

    Private boolLoaded As Boolean = False
    Private Sub frmBluetoothServer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Mono raises Load again each time the window is re-created, as the tray's ShowInTaskbar
        ' changes do; the start-up below runs once, as under .NET.
        If boolLoaded Then Exit Sub
        boolLoaded = True
        Cursor.Current = Cursors.AppStarting

        ' The form stays hidden while the splash screen reports progress. It becomes visible only
        ' after loading finishes.
        Me.Visible = False

        'load & display splash screen
        Dim frmSplash As New frmSplashScreen
        frmSplash.Show()
        frmSplash.pbMain.Value = 20
        frmSplash.lblStatus.Text = "...loading"
        frmSplash.lblStatus.Refresh()
        'set/check database folder
        strDatabaseFolder = BTsettings.DatabasePath
        'read registry
        ReadAllReg()
        'clear / set no. of connections
        frmSplash.lblStatus.Text = "...reading settings"
        frmSplash.lblStatus.Refresh()
        ' All open counters start at 0. Discovery is fixed at one process. Receive and send limits
        ' come from the settings.
        BTConnections.Discover.Open = 0 'always one,no need in registry
        BTConnections.Discover.Max = 1 'set default max discovering processes =1, no need in registry
        BTConnections.Receive.Open = 0
        BTConnections.Receive.Max = BTsettings.ConnsReceiveMax
        BTConnections.Send.Open = 0
        BTConnections.Send.Max = BTsettings.ConnsSendMax
        lblRMconns.Text = CStr(BTConnections.Receive.Max)
        lblSMconns.Text = CStr(BTConnections.Send.Max)
        'set connection
        frmSplash.lblStatus.Text = "...checking database"
        frmSplash.lblStatus.Refresh()
        Try
            ' strDatabaseFolder is tested as a file, so it must hold the full database file path.
            ' Returning from here, or from the Catch, skips everything below: making the form
            ' visible, radio setup and server start.
            If File.Exists(strDatabaseFolder) Then
                strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strDatabaseFolder & ";Jet OLEDB:Database Password=DATABASE_PASSWORD;Mode=ReadWrite"
                sqlConn = New OleDbConnection(strConn)
                sqlConnT = New OleDbConnection(strConn)
            Else
                AddToList("Database path WRONG! Please check your database path & restart application!", ObexStatusCode.NoContent)
                AddToLog(eBTStatus.NotConnected, "Database path WRONG!", "")
                Exit Sub
            End If
        Catch ex As Exception
            AddToList("Database path WRONG! Please check your database path & restart application!", ObexStatusCode.NoContent)
            AddToLog(eBTStatus.NotConnected, "Database path WRONG!", "")
            Exit Sub
        End Try

        frmSplash.pbMain.Value = 40
        'set help folder path

        Try
            HelpProvider1.HelpNamespace = strAppPath & "/BlueMarket Help.chm"
        Catch ex As Exception
        End Try


        'check password protection
        If boolMoveToTray = False Then
            ' Asked only when not starting in the tray and only at levelA. Cancel and wrong
            ' credentials both end the process through End, after ExitCleanout.
            If boolPasswordProtected = True And BTsettings.ProtectionLevel = clsBT.eProtectionLevel.levelA Then
                Dim frmPasswordW As New frmPassword()
                Dim returnValue As DialogResult = frmPasswordW.ShowDialog()
                If returnValue = DialogResult.OK Then
                    ' Option Compare Text makes the user name check case-insensitive; the password
                    ' is compared exactly.
                    If strPassUserName = frmPasswordW.txtUserName.Text = True And String.Equals(strPassPassword, frmPasswordW.txtPassword.Text) = True Then
                    Else
                        MsgBox("Invalid user name or password!", MsgBoxStyle.Critical, "Password protection!")
                        ExitCleanout()
                        Application.Exit()
                        End
                    End If
                Else
                    ExitCleanout()
                    Application.Exit()
                    End
                End If
            End If
        End If

        frmSplash.pbMain.Value = 60

        'check BT initialization
        If BTsettings.BtInitalizationDelay > 0 Then
            ' The setting is in seconds and blocks the UI thread while loading. For example, 5
            ' waits 5000 ms.
            Threading.Thread.Sleep(BTsettings.BtInitalizationDelay * 1000)
        End If

        frmSplash.lblStatus.Text = "...initialisation"
        frmSplash.lblStatus.Refresh()

        'radio initialization
        RadioInitialization()
        'read ignore devices
        ReadIgnoreDevList()
        'show time counters
        lblTdiscover.Text = BTsettings.DiscoverDevicesTimer / 1000
        lblTremember.Text = BTsettings.RememberDevicesTimer / 1000
        lblTdiscoverL.Text = BTsettings.QueryLength.Seconds
        'if remember devices function is active, upload not active devices list.
        If BTsettings.RememberDevicesAddresses = True Then
            PopulateNotActiveList()
        End If

        frmSplash.pbMain.Value = 80

        'display version & information
        Dim infoVersion As New AssemblyInfo()
        AddToLog(eBTStatus.NotConnected, infoVersion.Title & " " & infoVersion.Version & " loaded!", "")
        infoVersion = Nothing

        frmSplash.lblStatus.Text = "...network synchronizing"
        frmSplash.lblStatus.Refresh()

        'if starting on loading is on, start network
        If BTsettings.NetworkStart = True Then
            BTnetworkStart()
        End If
        'network synchronisation
        If BTsettings.NetSyncStart = True And BTsettings.NetSyncOption <> 1 Then
            'start network synchronisation
            BTnetworkSyncContents()
        End If
        frmSplash.pbMain.Value = 100
        frmSplash.lblStatus.Text = "...finishing"
        frmSplash.lblStatus.Refresh()
        frmSplash.Close()

        'is start maximized is on
        If BTsettings.StartMaximized = True Then
            Me.WindowState = FormWindowState.Maximized
        End If

        Me.Visible = True
        Me.Activate()

        'tooltip
        mnuShowHints.Checked = BTsettings.ShowHelpHints
        ToolTip1.Active = mnuShowHints.Checked

        If boolMoveToTray = True Then
            Me.WindowState = FormWindowState.Minimized
        End If

        ' This property is false by default in .NET Framework version 2.0.
        Control.CheckForIllegalCrossThreadCalls = False

        'lottery ticket
        If BTsettings.LottaryTicketActive = True Then
            iNextLottaryTicket = BTsettings.LottaryNoDevDisc
        End If

        'if timer start
        If boolTimerEnabled = True Then
            BtTimerCheck()
        End If

        'start server + autorecovery
        If AutoRecovered() = True Then
            AddToList("Auto recovery: Server restarted!", ObexStatusCode.NoContent)
            AddToLog(eBTStatus.na, "Auto recovery: Server restarted!", "")
            ' The flag is cleared before ServerStart runs, so one recorded recovery causes exactly
            ' one automatic start.
            WritteAutoRecovered(False)
            ServerStart()
        Else
            'if server start is on - after interfaces settings are loaded
            If boolServerStart = True Then ServerStart()
        End If

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub frmBluetoothServer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        ' A disabled Start menu means ServerStart completed, so only a running server is stopped.
        If mnuServerStart.Enabled = False Then
            ServerStop()
        End If
        'remember not active bt devices
        If BTsettings.RememberDevicesAddresses = True Then
            ' In Server working type the not-active devices are not written to the sent list.
            ' Every item must be a BluetoothDeviceInfo or DirectCast throws.
            If BTsettings.WorkingType <> clsBT.eWorkingType.Server Then
                Dim index As Integer
                For index = 0 To alNotActiveBTdevices.Count - 1 Step 1
                    AddBTdevInSentList(DirectCast(alNotActiveBTdevices.Item(index), BluetoothDeviceInfo).DeviceAddress)
                Next

            End If
        End If
        'hide tray icon
        NotifyIcon1.Visible = False
        ExitCleanout()
        End
    End Sub

    ''' <summary>
    ''' On Error Resume Next lets every step run even when a thread, timer or connection was never
    ''' created. Timers stop first so no tick runs against the objects cleared below.
    ''' </summary>
    Private Sub ExitCleanout()
        On Error Resume Next
        'stop timers
        tDiscoverDevices.Stop()
        tRememberDevices.Stop()
        tDiscoverPause.Stop()
        tRememberPause.Stop()
        tCpuMemUsage.Stop()

        'terminate thread
        thrListener.Abort()
        thrDiscovering.Abort()
        thrSending.Abort()
        thrReceiving.Abort()
        thrReadRSSfeeds.Abort()
        thrSendLottary.Abort()
        thrSendTimer.Abort()
        thrSendHack.Abort()
        ol.Stop()

        'clear threads
        thrListener = Nothing
        thrDiscovering = Nothing
        thrSending = Nothing
        thrReceiving = Nothing
        thrReadRSSfeeds = Nothing
        thrSendLottary = Nothing
        thrSendTimer = Nothing
        thrSendHack = Nothing
        ol = Nothing

        'clear BT connections 
        bc = Nothing
        br = Nothing
        bdi = Nothing
        BTsettings = Nothing

        requestProgress = Nothing

        'clear arraylists
        alActiveBTdevices = Nothing
        alNotActiveBTdevices = Nothing
        alIgnoreBTdevices = Nothing

        'clear ignore devs
        dsIgnoreDevs = Nothing
        aIgnoreDevs = Nothing

        'clear BTtimer
        dsBTtimer = Nothing
        aBTtimer = Nothing

        'clear device type
        aTypeDevs = Nothing

        'clear RSS menu
        aRSSMenu = Nothing
        dsRSSmenu = Nothing

        'clear RSSfeeds
        aRSSFeeds = Nothing
        dsRSSfeeds = Nothing

        'clear client list
        dsClientSentList = Nothing
        aClientSentList = Nothing

        'clear campaign
        dsBTcampaign = Nothing
        aBTcampaign = Nothing

        'RSS feeds / get category names
        alRSSfeedsCategory = Nothing
        alRSSfeedsDOC = Nothing

        'clear BTpersonal sending
        aPersonalSending = Nothing
        dsPersonalSending = Nothing

        'clear registry
        Reg = Nothing
        'close winsock
        AxWinsock1.Close()
        AxWinsock1 = Nothing

        'auto-recovery
        pMemUsg.Close()
        pCPUusg.Close()

        'close connection
        sqlConn.Close()
        sqlConnT.Close()

    End Sub

    Private Sub RadioInitialization()
        Try
            ' A Nothing radio is treated as no usable stack or dongle. bc is created only when a
            ' radio exists.
            br = Bluetooth.Net.Bluetooth.BluetoothRadio.PrimaryRadio
            If br Is Nothing Then
                StatusChanged(eBTStatus.NotConnected)
                AddToList("Your device uses an unsupported Bluetooth software stack or Bluetooth dongle is not connected!", ObexStatusCode.NoContent)
                ClearRadioInfoBoxes()
            Else
                bc = New BluetoothClient
                'show the radio's current mode in the menu
                Select Case br.Mode
                    Case Bluetooth.Net.Bluetooth.RadioMode.Discoverable
                        mnuBtRadioModeDiscoverable.Checked = True
                        mnuBtRadioModeConnectable.Checked = False
                        mnuBtRadioModePowerOff.Checked = False
                    Case Bluetooth.Net.Bluetooth.RadioMode.Connectable
                        mnuBtRadioModeDiscoverable.Checked = False
                        mnuBtRadioModeConnectable.Checked = True
                        mnuBtRadioModePowerOff.Checked = False
                    Case Bluetooth.Net.Bluetooth.RadioMode.PowerOff
                        mnuBtRadioModeDiscoverable.Checked = False
                        mnuBtRadioModeConnectable.Checked = False
                        mnuBtRadioModePowerOff.Checked = True
                End Select
                StatusChanged(eBTStatus.Connected)
                AddToList("Device connected!", ObexStatusCode.NoContent)
                BtRadioReadInfo()
                AddBTRadio()

                'dongle start
                DongleInit()
            End If
        Catch ex As Exception
            StatusChanged(eBTStatus.NotConnected)
            AddToList("Error in BT radio initialization!", ObexStatusCode.NoContent)
            ClearRadioInfoBoxes()
            ErrorLogger("frmBluetoothServer_RadioInitialization", Err)
        End Try

        Try
            boolRegd = CheckReged()
            If boolRegd = True Then
                Me.Text = Application.ProductName & "   * Demo *"
                mnuRegister.Visible = False
            Else
                AddToList("You are using UNREGISTERED version!", ObexStatusCode.NoContent)
                Me.Text = Application.ProductName & "   * Demo *"
                mnuRegister.Visible = True
            End If
        Catch ex As Exception
            AddToList("You are using UNREGISTERED version!", ObexStatusCode.NoContent)
            Me.Text = Application.ProductName & "   * Unregistered *"
            mnuRegister.Visible = True
        End Try

    End Sub

    ''' <summary>
    ''' This only re-reads br. It does not recreate bc or refresh the menu and radio info.
    ''' </summary>
    Private Sub RadioReInitialization()
        Try
            br = Bluetooth.Net.Bluetooth.BluetoothRadio.PrimaryRadio
            If br Is Nothing Then
                StatusChanged(eBTStatus.NotConnected)
                AddToList("Bluetooth dongle is not connected!", ObexStatusCode.NoContent)
                ClearRadioInfoBoxes()
            End If
        Catch ex As Exception
            StatusChanged(eBTStatus.NotConnected)
            AddToList("Error in BT radio initialization!", ObexStatusCode.NoContent)
            ClearRadioInfoBoxes()
            ErrorLogger("frmBluetoothServer_RadioReInitialization", Err)
        End Try
    End Sub

    ''' <summary>
    ''' Settings are reset to defaults unless the executable's length equals iCheck * 512 bytes. A
    ''' missing or unreadable file also resets them. ServerStart runs this again on every start.
    ''' </summary>
    Private Sub DongleInit()
        Try
            Dim iCheck As Int32 = 2857
            Dim appFile As FileInfo = New FileInfo(strAppPath & "\BlueMarket pro.exe")
            If appFile.Length = iCheck * 512 Then
            Else
                BTsettings.SetDefaultServerOptionsValues()
                BTsettings.SetDefaultSettingsValues()
            End If
        Catch ex As Exception
            BTsettings.SetDefaultServerOptionsValues()
            BTsettings.SetDefaultSettingsValues()
        End Try
    End Sub

    Private Sub ServerStart()
        'begin dongle init
        DongleInit()

        'if radio not connected, radio init is checked
        If br Is Nothing Then
            AddToList("Device not connected! Try to initialize radio again (click Refresh button)...", ObexStatusCode.NoContent)
            ' Returning here leaves the menus untouched, so Start stays enabled.
            Exit Sub
        End If

        Try
            'play beep - starting server
            If BTsettings.SoundEffects = True Then
                ' A sound failure is logged on its own so it does not abort the server start.
                Try
                    Dim player As System.Media.SoundPlayer = New System.Media.SoundPlayer
                    player.SoundLocation = BTsettings.SoundServerOnPath
                    player.Play()
                Catch ex As Exception
                    ErrorLogger("frmBluetoothServer_ServerStart_SoundEffect", Err)
                End Try
            End If

            'clear counters lbl
            lblTdiscover.Text = BTsettings.DiscoverDevicesTimer / 1000
            lblTdiscoverL.Text = BTsettings.QueryLength.Seconds

            'pause bars
            pbDiscoverPause.Maximum = BTsettings.DiscoverDevicesTimer / 1000
            pbRememberPause.Maximum = BTsettings.RememberDevicesTimer / 1000
            pbDiscoverL.Maximum = BTsettings.QueryLength.Seconds

            'device type counter
            lblNokia.Text = 0
            lblSamsung.Text = 0
            lblSony.Text = 0
            lblOthers.Text = 0

            'start autorecovery
            Try
                If BTsettings.AutoRecovery = True Then
                    ' Type 3 launches the external monitor. Any other type uses the in-process CPU
                    ' and memory counters. ServerStop uses the same split with iRecoveryType < 3.
                    iRecoveryType = BTsettings.RecoveryType
                    'check recovery type
                    If iRecoveryType = 3 Then
                        'start recovery application
                        Shell(strAppPath & "\BlueMarket Recovery Monitor.exe", AppWinStyle.MinimizedNoFocus)
                    Else
                        'start internal recovery
                        'get the process of the local machine
                        pMemUsg = Process.GetCurrentProcess()
                        'create performance Counter objects
                        pCPUusg = New PerformanceCounter()
                        'assign to category & counter
                        pCPUusg.CategoryName = "Process"
                        pCPUusg.CounterName = "% Processor Time"
                        pCPUusg.InstanceName = Application.ProductName
                        'show labels
                        ToolStripStatusCpu1.Visible = True
                        ToolStripStatusCpu2.Visible = True
                        ToolStripStatusMem1.Visible = True
                        ToolStripStatusMem2.Visible = True
                        'show status bar
                        sbpCPUusage.Visible = True
                        sbpMEMusage.Visible = True
                        'start timer
                        tCpuMemUsage.Start()
                    End If
                    AddToList("Auto recovery started.", ObexStatusCode.NoContent)
                End If
            Catch ex As Exception
                ErrorLogger("frmBluetoothServer_ServerStart_AutoRecovery", Err)
                AddToList("Auto recovery NOT started.", ObexStatusCode.NoContent)
            End Try

            'start discovering
            tDiscoverPause.Start()
            thrDiscovering = New Thread(AddressOf BtDeviceDiscover)
            thrDiscovering.Name = "Discovering"
            ' The interval covers the pause plus the query itself. For example, 30000 ms + 10 s *
            ' 1000 = 40000 ms, so a tick does not fall inside a running query.
            tDiscoverDevices.Interval = BTsettings.DiscoverDevicesTimer + (BTsettings.QueryLength.Seconds * 1000)
            tDiscoverDevices.Start()
            thrDiscovering.Start()

            'check: remember timer
            If BTsettings.RememberDevicesTimer > 0 Then
                'start timer
                lblTremember.Text = BTsettings.RememberDevicesTimer / 1000
                ' A RememberDevicesTimer of 0 disables remembering, and the label then shows 0.
                tRememberDevices.Interval = BTsettings.RememberDevicesTimer
                tRememberPause.Start()
                tRememberDevices.Start()
            Else
                lblTremember.Text = 0
            End If

        Catch ex As Exception
            ErrorLogger("frmBluetoothServer_ServerStart", Err)
        End Try

        'if file ordering, RE-initialize listener
        If BTsettings.OrderingFilesActive = True Then
            BtListenerActive()
        End If

        'start campaign
        If BTsettings.CampaignSending = True Then
            BtCampaignCheck(True)
        End If

        ' The menu state is set even when the Try above logged an error. FormClosing reads
        ' mnuServerStart.Enabled = False as "server running".
        mnuServerStart.Enabled = False
        mnuServerStop.Enabled = True
        lblActServer.ImageIndex = 1
        If BTsettings.LottaryTicketActive = True Then
            lblActLottery.ImageIndex = 1
        End If
        Me.Update()
    End Sub

    Private Sub ServerStop()
        On Error Resume Next

        'play beep - stopping server
        If BTsettings.SoundEffects = True Then
            Dim player As System.Media.SoundPlayer = New System.Media.SoundPlayer
            player.SoundLocation = BTsettings.SoundServerOffPath
            player.Play()
        End If

        'close auto-recovery
        If BTsettings.AutoRecovery = True Then
            If iRecoveryType < 3 Then
                'hide cpu & mem usage
                ToolStripStatusCpu1.Visible = False
                ToolStripStatusCpu2.Visible = False
                ToolStripStatusMem1.Visible = False
                ToolStripStatusMem2.Visible = False
                'clear status bar
                sbpCPUusage.Text = ""
                sbpMEMusage.Text = ""
                sbpCPUusage.Visible = False
                sbpMEMusage.Visible = False
                'stop timer
                tCpuMemUsage.Stop()
                'close    
                pMemUsg.Close()
                pCPUusg.Close()
            End If

            ' With On Error Resume Next, if no monitor process exists, arrNmProcces(0) raises and
            ' execution continues to the next line.
            Dim arrNmProcces() As Process
            Dim progGetProcess As Process
            ' Check whether application is open
            arrNmProcces = System.Diagnostics.Process.GetProcessesByName("BlueMarket Recovery Monitor")
            progGetProcess = arrNmProcces(0)
            ' Kill the process if it exists and still open
            progGetProcess.Kill()
            AddToList("Auto recovery stopped.", ObexStatusCode.NoContent)
        End If

        'counter stop
        tDiscoverPause.Stop()
        tRememberPause.Stop()
        tDiscoverDevices.Stop()
        tRememberDevices.Stop()

        'abort discovering and sending threads
        thrDiscovering.Abort()

        thrSending.Abort()

        'if file ordering, terminate listener
        If BTsettings.OrderingFilesActive = True Then
            BtListenerStop()
        End If

        'end campaign
        If BTsettings.CampaignSending = True Then
            'disable timer
            tCampaign.Stop()
            BTsettings.SendingType = tmpSendingType
            BTsettings.WelcomeFile = tmpSendingFile
        End If

        'reset lottery counter
        iTotalLottaryTickets = 0

        mnuServerStart.Enabled = True
        mnuServerStop.Enabled = False
        lblActServer.ImageIndex = 0
        lblActLottery.ImageIndex = 0
        lblActCampaign.ImageIndex = 0

    End Sub

    ''' <summary>
    ''' Both lists are cleared first so repeated calls do not append duplicates. The Finally closes
    ''' sqlConn even if it was already open when this was called.
    ''' </summary>
    Private Sub ReadIgnoreDevList()
        'clear ignors for reading everytime
        dsIgnoreDevs.Clear()
        alIgnoreBTdevices.Clear()

        Try
            'open connection
            If sqlConn.State = ConnectionState.Closed Then sqlConn.Open()

            Dim sqlCmd As New OleDbCommand("SELECT ID FROM tblBTDevices WHERE [Ignore] = True", sqlConn)
            sqlCmd.CommandType = CommandType.Text
            aIgnoreDevs.SelectCommand = sqlCmd
            aIgnoreDevs.Fill(dsIgnoreDevs)

            RefreshIgnoreArray()
            RefreshIgnoreList()
        Catch ex As Exception
            ErrorLogger("frmBluetoothServer_ReadIgnoreDevList", Err)
        Finally
            'close connection
            If sqlConn.State = ConnectionState.Open Then
                sqlConn.Close()
            End If
        End Try
    End Sub

End Class
