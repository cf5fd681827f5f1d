Imports System.IO
Imports Bluetooth_server
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' The server's data windows (devices list and type, Inbox/Outbox Explorer, personal codes, RSS
''' Explorer, both log viewers and their reports) as the program opens them, each over the database
''' that the settings name (NewServerFolder's copy of the build's blank database). Message boxes,
''' file dialogs and modal windows are answered from timers, as a user would click them.
''' </summary>
<Collection("Registry")>
Public Class DataWindowsTests
    Implements IDisposable

    Private ReadOnly m_Timers As New List(Of Timer)

    <Fact>
    Public Sub DevicesListShowsTheDevicesOfTheDatabaseTheSettingsNameWithTheirClassByName()
        Dim folder As String = NewServerFolder()
        Exec(folder, "INSERT INTO tblBTDevices (ID,Name,Class,[Ignore]) VALUES ('" & Phones(0) & "','Nokia 6300',516,1)")
        Dim f As New frmDevicesList
        f.Show()
        Try
            Assert.Equal("1", f.lblListCount.Text)
            Dim row As ListViewItem = f.lvwLogDevs.Items(0)
            Assert.Equal({"", "1", Phones(0), "Nokia 6300", "CellPhone", "True"}, row.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
            Exec(folder, "INSERT INTO tblBTDevices (ID,Name,Class) VALUES ('" & Phones(2) & "','SE K800i',524)")
            f.btnRefresh.PerformClick()
            Assert.Equal("2", f.lblListCount.Text)
            Assert.Equal("SmartPhone", f.lvwLogDevs.Items(1).SubItems(4).Text)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DevicesListFromTheMenuAddsAnIgnoredDeviceThatTheServerThenIgnores()
        Dim folder As String = NewServerFolder()
        Dim main As frmBluetoothServer = OpenServer()
        Try
            Run(Inside(Of frmDevicesList)(Sub(f)
                                              f.txtBTAddress.Text = Phones(1)
                                              f.txtBTName.Text = "Samsung D900"
                                              f.chkBTIgnore.Checked = True
                                              f.btnAdd.PerformClick()
                                              f.btnClose.PerformClick()
                                          End Sub), Answer("Yes"))
            main.mnuBtDevicesList.PerformClick()
            Assert.Equal("Samsung D900|5243404|1", QueryScalar(folder, "SELECT Name || '|' || Class || '|' || [Ignore] FROM tblBTDevices WHERE ID = '" & Phones(1) & "'"))
            Assert.Equal({Phones(1)}, main.lstIgnoreDevices.Items.Cast(Of Object).Select(Function(o) o.ToString()))
        Finally
            CloseServer(main)
        End Try
    End Sub

    <Fact>
    Public Sub DevicesListChangesTheNameAndIgnoreFlagOfTheChosenDeviceAndDeletesAnother()
        Dim folder As String = NewServerFolder()
        Exec(folder, "INSERT INTO tblBTDevices (ID,Name,Class,[Ignore]) VALUES ('" & Phones(0) & "','Nokia',516,1), ('" & Phones(1) & "','Samsung',516,0)")
        Dim f As New frmDevicesList
        f.Show()
        Try
            f.lvwLogDevs.Items(0).Selected = True
            Assert.Equal(Phones(0), f.txtBTAddress.Text)
            Assert.True(f.chkBTIgnore.Checked)
            f.txtBTName.Text = "Nokia 6300"
            f.chkBTIgnore.Checked = False
            Run(Answer("Yes"))
            f.btnChange.PerformClick()
            Assert.Equal("Nokia 6300|516|0", QueryScalar(folder, "SELECT Name || '|' || Class || '|' || [Ignore] FROM tblBTDevices WHERE ID = '" & Phones(0) & "'"))

            f.lvwLogDevs.Items(1).Selected = True
            Run(Answer("Yes"))
            f.btnDelete.PerformClick()
            Assert.Equal(0L, QueryScalar(folder, "SELECT COUNT(*) FROM tblBTDevices WHERE ID = '" & Phones(1) & "'"))
            Assert.Equal(1, f.lvwLogDevs.Items.Count)
        Finally
            f.Close()
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each t As Timer In m_Timers
            t.Stop()
        Next
    End Sub

    Private Sub Exec(ByVal folder As String, ByVal sql As String)
        QueryScalar(folder, sql)
    End Sub

    ' Runs the steps one after another while the test waits in a modal window: each step waits for
    ' its window to be up, then acts in it. A step's action may open the next modal window itself, so
    ' the next step gets a timer of its own before the action runs.
    Private Sub Run(ByVal ParamArray steps() As Func(Of Action))
        If steps.Length = 0 Then Return
        Dim t As New Timer With {.Interval = 50}
        m_Timers.Add(t)
        AddHandler t.Tick, Sub(sender, e)
                               Dim act As Action = steps(0)()
                               If act Is Nothing Then Return
                               t.Stop()
                               Run(steps.Skip(1).ToArray())
                               act()
                           End Sub
        t.Start()
    End Sub

    ' The message box up now, answered with the button of that text.
    Private Function Answer(ByVal button As String) As Func(Of Action)
        Return Function()
                   Dim box As Form = OpenForms().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                   If box Is Nothing Then Return Nothing
                   Return AddressOf box.Controls.OfType(Of Button)().First(Function(b) b.Text = button).PerformClick
               End Function
    End Function

    ' The open window of that type, acted on.
    Private Function Inside(Of T As Form)(ByVal act As Action(Of T)) As Func(Of Action)
        Return Function()
                   Dim f As T = OpenForms().OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                   If f Is Nothing Then Return Nothing
                   Return Sub() act(f)
               End Function
    End Function

    Private Function OpenForms() As Form()
        Return Application.OpenForms.Cast(Of Form)().ToArray()
    End Function

End Class
