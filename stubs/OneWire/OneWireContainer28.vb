' Stand-in for the 1-Wire API's OneWireContainer28: a DS18B20 thermometer whose state is its scratchpad.
' State bytes: 0..1 temperature in 1/16 degC (signed, little-endian), 2 high alarm, 3 low alarm (signed whole degC).
Namespace com.dalsemi.onewire.container

    Public Class OneWireContainer28
        Inherits TemperatureContainer

        Friend Sub New(address As String)
            MyBase.New(address)
        End Sub

        Public Overrides Function readDevice() As SByte()
            Dim fields As String() = BusFile.GetDevice(getAddressAsString())
            Dim state(3) As SByte
            SetTemperature(state, fields)
            state(2) = CSByte(Integer.Parse(fields(2), CultureInfo.InvariantCulture))
            state(3) = CSByte(Integer.Parse(fields(3), CultureInfo.InvariantCulture))
            Return state
        End Function

        ''' <summary>
        ''' Copies the bus file's temperature into the state at once. The real DS18B20 container
        ''' starts a conversion on the device and waits for it to finish before the state is
        ''' updated.
        ''' </summary>
        Public Overrides Sub doTemperatureConvert(state As SByte())
            SetTemperature(state, BusFile.GetDevice(getAddressAsString()))
        End Sub

        Public Overrides Function getTemperature(state As SByte()) As Double
            Dim raw As Integer = CInt(state(1)) * 256 + (CInt(state(0)) And &HFF)
            Return raw / 16.0
        End Function

        Public Overrides Function getTemperatureAlarm(alarmType As Integer, state As SByte()) As Double
            Return state(AlarmIndex(alarmType))
        End Function

        Public Overrides Sub setTemperatureAlarm(alarmType As Integer, alarmValue As Double, state As SByte())
            state(AlarmIndex(alarmType)) = CSByte(Math.Round(alarmValue, MidpointRounding.AwayFromZero))
        End Sub

        Public Overrides Sub writeDevice(state As SByte())
            BusFile.WriteAlarms(getAddressAsString(), state(2), state(3))
        End Sub

        Private Shared Function AlarmIndex(alarmType As Integer) As Integer
            Return If(alarmType = ALARM_HIGH, 2, 3)
        End Function

        ' Puts the line's temperature into state bytes 0..1.
        Private Shared Sub SetTemperature(state As SByte(), fields As String())
            Dim celsius As Double = Double.Parse(fields(1), CultureInfo.InvariantCulture)
            Dim raw As Integer = CInt(Math.Round(celsius * 16)) And &HFFFF
            state(0) = ToSByte(raw And &HFF)
            state(1) = ToSByte(raw >> 8)
        End Sub

        Private Shared Function ToSByte(value As Integer) As SByte
            Return CSByte(If(value >= 128, value - 256, value))
        End Function

    End Class

End Namespace
