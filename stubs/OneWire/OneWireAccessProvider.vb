' Stand-in for the 1-Wire API's OneWireAccessProvider: hands out the one adapter, on one of this machine's serial ports.
Namespace com.dalsemi.onewire

    ''' <summary>
    ''' Unlike the real provider, which takes its default adapter and port from its settings, this
    ''' stub opens the first serial port the machine lists.
    ''' </summary>
    Public Class OneWireAccessProvider

        Public Shared Function getDefaultAdapter() As adapter.DSPortAdapter
            Dim ports As String() = SerialPort.GetPortNames()
            If ports.Length = 0 Then
                Throw New OneWireException("No serial port for the default adapter")
            End If
            Return New adapter.DSPortAdapter(ports(0))
        End Function

        Public Shared Function getAdapter(adapterName As String, portName As String) As adapter.DSPortAdapter
            If adapterName <> adapter.DSPortAdapter.AdapterName Then
                Throw New OneWireException("Adapter not found: " & adapterName)
            End If
            If Array.IndexOf(SerialPort.GetPortNames(), portName) < 0 Then
                Throw New OneWireException("Port not found: " & portName)
            End If
            Return New adapter.DSPortAdapter(portName)
        End Function

        ''' <summary>
        ''' Lists only one adapter, whose port is Nothing when no serial port exists.
        ''' </summary>
        Public Shared Function enumerateAllAdapters() As Enumeration
            Dim ports As String() = SerialPort.GetPortNames()
            Dim portName As String = If(ports.Length > 0, ports(0), Nothing)
            Return New ListEnumeration(New List(Of Object) From {New adapter.DSPortAdapter(portName)})
        End Function

    End Class

End Namespace
