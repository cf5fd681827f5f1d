Imports System.Reflection

''' <summary>Drives a form as the program does: shown on the display, its private handlers called by name.</summary>
Module FormTestHelpers

    Public ReadOnly ProgramsFolder As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "bin"))

    Public Function CallPrivate(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Dim m As MethodInfo = target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        Try
            Return m.Invoke(target, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    Public Sub SetPrivate(ByVal target As Object, ByVal name As String, ByVal value As Object)
        target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(target, value)
    End Sub

    ''' <summary>Keeps the forms answering until the condition holds; False when the seconds run out first.</summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Double = 10) As Boolean
        Dim until As Date = Date.Now.AddSeconds(seconds)
        Do Until condition()
            If Date.Now > until Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return True
    End Function

    Public Function GetPrivate(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(target)
    End Function

    ''' <summary>Starts one of the programs as its README start command does: through the runtime copy that bears its name.</summary>
    Public Function StartProgram(ByVal exePath As String) As Process
        Dim name As String = IO.Path.GetFileNameWithoutExtension(exePath)
        Dim runtime As String = IO.Path.Combine(IO.Path.GetDirectoryName(exePath), name)
        If Not IO.File.Exists(runtime) Then IO.File.Copy(IO.Path.Combine(ProgramsFolder, "BlueMarket Scheduler"), runtime)
        Dim psi As New ProcessStartInfo(runtime, """" & exePath & """")
        psi.UseShellExecute = False
        psi.WorkingDirectory = IO.Path.GetDirectoryName(exePath)
        Dim p As Process = Process.Start(psi)
        For i As Integer = 1 To 100
            If Process.GetProcessesByName(name).Length > 0 Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Return p
    End Function

    Public Sub DeleteRegKey(ByVal path As String)
        Try
            Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree(path)
        Catch
        End Try
    End Sub

End Module
