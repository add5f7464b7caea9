' Stand-in for the 1-Wire API's OneWireContainer: a device on the bus, known by its address.
Namespace com.dalsemi.onewire.container

    Public Class OneWireContainer

        Private ReadOnly _address As String

        Friend Sub New(address As String)
            _address = address.ToUpperInvariant()
        End Sub

        Public Function getAddressAsString() As String
            Return _address
        End Function

    End Class

End Namespace
