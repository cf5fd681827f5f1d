''' <summary>
''' Raised when a device refuses the pairing that a send needs; the timer sending code logs its
''' message and passes it on.
''' </summary>
Public Class ExceptionAuthentication
    Inherits Exception

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class
