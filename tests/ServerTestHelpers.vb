Imports Bluetooth_server
Imports Microsoft.Win32

''' <summary>
''' Sets the server up as a user would on this machine: its own database copy, the Bluetooth
''' stand-in's folder with a radio and three phones in range, and the registry pointing at both.
''' </summary>
Module ServerTestHelpers
    Public Const OptionsKey As String = "Software\DORLALIA Software Co\BlueMarket pro\Options"
    Public Const RadioAddress As String = "0010DC112233"
    Public ReadOnly Phones() As String = {"001122AABBCC", "0022334455FF", "00AABBCCDDEE"}

    Public Function NewServerFolder() As String
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "bluemarket-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(IO.Path.Combine(folder, "bluetooth"))
        IO.File.Copy(IO.Path.Combine(ProgramsFolder, "Data", "blank_Database.mdb"), IO.Path.Combine(folder, "Database.mdb"))
        IO.File.WriteAllText(IO.Path.Combine(folder, "bluetooth", "radio.txt"), RadioAddress & vbLf & "BlueMarket Radio" & vbLf & "Discoverable" & vbLf)
        IO.File.WriteAllText(IO.Path.Combine(folder, "bluetooth", "devices.txt"),
            Phones(0) & ", Nokia 6300, 5243404" & vbLf & Phones(1) & ", Samsung D900, 5898764" & vbLf & Phones(2) & ", SE K800i, 5243404" & vbLf)
        Environment.SetEnvironmentVariable("BLUETOOTH_STUB_DIR", IO.Path.Combine(folder, "bluetooth"))
        Registry.LocalMachine.CreateSubKey(OptionsKey).SetValue("Database path", IO.Path.Combine(folder, "Database.mdb"))
        Registry.LocalMachine.CreateSubKey("Software\QuavoVel\BlueMarket pro\Settings").SetValue("Recovered", False)
        Return folder
    End Function

    ''' <summary>The main form as the program opens it; closing it would end the process, so tests only clean it out.</summary>
    Public Function OpenServer() As frmBluetoothServer
        Dim f As New frmBluetoothServer
        f.Show()
        ' Load runs once the window is up; the form shows itself again when it is done.
        Dim until As Date = Date.Now.AddSeconds(20)
        Do While Not f.Visible And Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return f
    End Function

    Public Sub CloseServer(ByVal f As frmBluetoothServer)
        If Not f.mnuServerStart.Enabled Then CallPrivate(f, "ServerStop")
        CallPrivate(f, "ExitCleanout")
        f.Hide()
    End Sub

    Public Function QueryScalar(ByVal folder As String, ByVal sql As String) As Object
        Using conn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & IO.Path.Combine(folder, "Database.mdb"))
            conn.Open()
            Return New Mono.Data.Sqlite.SqliteCommand(sql, conn).ExecuteScalar()
        End Using
    End Function
End Module
