' Stand-in for the 1-Wire API's TemperatureContainer: a device that measures temperature and holds alarm limits.
Namespace com.dalsemi.onewire.container

    ''' <summary>
    ''' Abstract class here; in the library TemperatureContainer is an interface with more methods.
    ''' </summary>
    Public MustInherit Class TemperatureContainer
        Inherits OneWireContainer

        Public Const ALARM_HIGH As Integer = 1
        Public Const ALARM_LOW As Integer = 0

        Friend Sub New(address As String)
            MyBase.New(address)
        End Sub

        Public MustOverride Function readDevice() As SByte()

        Public MustOverride Function getTemperatureAlarm(alarmType As Integer, state As SByte()) As Double

        Public MustOverride Sub doTemperatureConvert(state As SByte())

        Public MustOverride Function getTemperature(state As SByte()) As Double

        Public MustOverride Sub setTemperatureAlarm(alarmType As Integer, alarmValue As Double, state As SByte())

        Public MustOverride Sub writeDevice(state As SByte())

    End Class

End Namespace
