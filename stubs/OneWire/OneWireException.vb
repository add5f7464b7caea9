' Stand-in for the 1-Wire API's OneWireException: raised when a bus operation fails.
Namespace com.dalsemi.onewire

    Public Class OneWireException
        Inherits Exception

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(message As String, inner As Exception)
            MyBase.New(message, inner)
        End Sub

    End Class

End Namespace
