' Stand-in for the outside licence check (Registration). The real check is not available here, and
' the check stays in force: this one always refuses, since it holds no registered radio address.
Namespace Registration

    Public Class Registration
        Private ReadOnly m_Addresses As New System.Collections.ObjectModel.ReadOnlyCollection(Of String)(New String() {})

        Public Sub New(ByVal productId As String)
        End Sub

        ' Radio addresses registered for the product: none, so Contains is False for every address.
        Public ReadOnly Property BTaddress() As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
            Get
                Return m_Addresses
            End Get
        End Property
    End Class

End Namespace
