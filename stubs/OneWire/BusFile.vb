' Stand-in for the 1-Wire bus itself: a text file (ONEWIRE_BUS, default onewire-bus.txt) with one device a line.
Namespace com.dalsemi.onewire

    Friend NotInheritable Class BusFile

        Private Sub New()
        End Sub

        Friend Shared Function FilePath() As String
            Dim path As String = Environment.GetEnvironmentVariable("ONEWIRE_BUS")
            If String.IsNullOrEmpty(path) Then path = "onewire-bus.txt"
            Return path
        End Function

        Private Shared Function ReadAllLines() As String()
            Try
                Return File.ReadAllLines(FilePath())
            Catch ex As IOException
                Throw New OneWireException("Cannot read the 1-Wire bus file " & FilePath(), ex)
            End Try
        End Function

        Private Shared Function SplitLine(line As String) As String()
            Return line.Split(New Char() {" "c, ChrW(9)}, StringSplitOptions.RemoveEmptyEntries)
        End Function

        ' The fields of every device line, in file order.
        Friend Shared Function ReadDevices() As List(Of String())
            Dim devices As New List(Of String())
            For Each line As String In ReadAllLines()
                Dim fields As String() = SplitLine(line)
                If fields.Length > 0 Then devices.Add(fields)
            Next
            Return devices
        End Function

        ' The fields of the device's line, or Nothing when it is not on the bus.
        Friend Shared Function FindDevice(address As String) As String()
            For Each fields As String() In ReadDevices()
                If String.Equals(fields(0), address, StringComparison.OrdinalIgnoreCase) Then Return fields
            Next
            Return Nothing
        End Function

        ' The fields of the device's line; throws when the device has left the bus.
        Friend Shared Function GetDevice(address As String) As String()
            Dim fields As String() = FindDevice(address)
            If fields Is Nothing Then
                Throw New OneWireException("Device not on the bus: " & address)
            End If
            Return fields
        End Function

        ' Replaces the high and low alarm fields of the device's line, leaving other lines as they are.
        Friend Shared Sub WriteAlarms(address As String, high As Integer, low As Integer)
            Dim lines As String() = ReadAllLines()
            For i As Integer = 0 To lines.Length - 1
                Dim fields As String() = SplitLine(lines(i))
                If fields.Length > 0 AndAlso String.Equals(fields(0), address, StringComparison.OrdinalIgnoreCase) Then
                    Dim temperature As String = If(fields.Length > 1, fields(1), "0")
                    lines(i) = String.Join(" ", fields(0), temperature,
                                           high.ToString(CultureInfo.InvariantCulture),
                                           low.ToString(CultureInfo.InvariantCulture))
                    File.WriteAllLines(FilePath(), lines)
                    Return
                End If
            Next
            Throw New OneWireException("Device not on the bus: " & address)
        End Sub

    End Class

End Namespace
