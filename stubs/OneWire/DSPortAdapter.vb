' Stand-in for the 1-Wire API's DSPortAdapter: the serial adapter, whose bus is read from the bus file.
Namespace com.dalsemi.onewire.adapter

    Public Class DSPortAdapter

        Public Const SPEED_REGULAR As Integer = 0

        Friend Const AdapterName As String = "{DS9097U_DS9480}"

        Private ReadOnly _portName As String

        Friend Sub New(portName As String)
            _portName = portName
        End Sub

        Public Sub reset()
            ' Nothing to do for the file bus.
        End Sub

        Public Sub setSearchAllDevices()
            ' Nothing to do for the file bus.
        End Sub

        Public Sub targetAllFamilies()
            ' Nothing to do for the file bus.
        End Sub

        Public Sub setSpeed(speed As Integer)
            ' Nothing to do for the file bus.
        End Sub

        Public Function getAllDeviceContainers() As Enumeration
            Dim containers As New List(Of Object)
            For Each fields As String() In BusFile.ReadDevices()
                containers.Add(getDeviceContainer(fields(0)))
            Next
            Return New ListEnumeration(containers)
        End Function

        Public Function getDeviceContainer(address As String) As container.OneWireContainer
            If address.EndsWith("28", StringComparison.Ordinal) Then
                Return New container.OneWireContainer28(address)
            End If
            Return New container.OneWireContainer(address)
        End Function

        Public Function isPresent(address As String) As Boolean
            Return BusFile.FindDevice(address) IsNot Nothing
        End Function

        Public Function beginExclusive(blocking As Boolean) As Boolean
            System.Threading.Monitor.Enter(Me)
            Return True
        End Function

        Public Sub endExclusive()
            System.Threading.Monitor.Exit(Me)
        End Sub

        Public Function getAdapterName() As String
            Return AdapterName
        End Function

        Public Function getPortName() As String
            Return _portName
        End Function

        Public Function getPortNames() As Enumeration
            Return New ListEnumeration(New List(Of Object)(SerialPort.GetPortNames()))
        End Function

    End Class

End Namespace
