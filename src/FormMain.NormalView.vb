' Manages the main form's list and chart of 1-Wire temperature sensors in normal mode. Checking
' the normal radio button, or pressing refresh, pauses the read timer, enumerates the adapter's
' devices, rebuilds arrDevice, the list view and the chart series, and then restarts the timer if
' it had been running. Each temperature container found is read once, and its stored alarm limits
' become the record's upper and lower limits, converted to Fahrenheit when the unit setting asks
' for it. A relay command is framed and sent over the serial port with a short read-back loop.
' Small handlers save addresses, the 3D flag and the read interval, and CDvice holds the
' per-device values these routines share.
Imports com.dalsemi.onewire.container
Imports com.dalsemi.onewire.utils
Imports Steema.TeeChart
Imports System.Threading
Imports System.IO.Ports

Imports com.dalsemi.onewire.adapter.OneWireIOException
Imports com.dalsemi.onewire.adapter
Imports com.dalsemi.onewire
Imports com.dalsemi.onewire.container.OneWireContainer28

Imports TemperatureTable

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents nudInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents rabRead As System.Windows.Forms.RadioButton
    Friend WithEvents rabNormal As System.Windows.Forms.RadioButton
    Friend WithEvents AxTChartMain As Steema.TeeChart.TChart

#Region "接口代码，方便程序员使用"
    ''' <summary>
    ''' The adapter must be assigned before the search handler runs; owd_enum, owd, tc and state are
    ''' scratch variables reused by each pass of the device search.
    ''' </summary>
    Dim adapter As DSPortAdapter
    Dim owd_enum As java.util.Enumeration
    Dim owd As OneWireContainer
    Dim owd_18B20 As TemperatureContainer
    ''' <summary>
    ''' Holds the raw register state from the last readDevice call; it is cast to SByte() and passed
    ''' back to the alarm getters, the setters and writeDevice, so they all work on the same buffer.
    ''' </summary>
    Dim state As Object
    Dim tc As TemperatureContainer
#End Region

#Region "一些声明属性"
    Dim is3D As Boolean '是否是3D图
#End Region

    ''' <summary>
    ''' 保存所有设备的地址
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub saveRecentDevice()
        Dim oneDevice As CDvice
        Dim strResult As String = String.Empty
        For i As Integer = 0 To arrDevice.Count - 1
            oneDevice = CType(arrDevice.Item(i), CDvice)
            ' Each address is followed by "!", so devices A and B give "A!B!", and an empty list
            ' stores an empty string.
            strResult += oneDevice.DeviceAddress + "!"
        Next
        My.Settings.RecentDevice = strResult
        My.Settings.Save()
    End Sub

    Private Sub TimerAfterSearchRead_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerAfterSearchRead.Tick
        ' isSearchOver is raised elsewhere when a search finishes; clearing it first means each
        ' finished search switches to read mode once, on the next tick.
        If FormMain.isSearchOver Then
            FormMain.isSearchOver = False
            Me.rabRead.Checked = True
        End If
    End Sub

    Private Sub checkRelayThermocoupleControl(ByVal address As Byte)

    End Sub
    ''' <summary>
    ''' Builds a six-byte frame of 0x55, the address, 0x11, two data bytes and 0xAA, writes it, and
    ''' then polls for a reply of the same shape.
    ''' </summary>
    Private Sub openRelayThermocoupleControl(ByVal address As Byte)
        Dim cmd(5) As Byte
        cmd(0) = &H55
        cmd(1) = address
        cmd(2) = &H11

        cmd(3) = &H1  '1
        cmd(4) = &H0  '0
        cmd(5) = &HAA

        Dim relayCheck(10) As Byte
        ' The fourth byte sent is 32, which replaces the 0 set above; the third data position
        ' keeps 1.
        cmd(4) = 32
        ' Stale bytes are discarded in both directions so that the byte count read below reflects
        ' only this command.
        SP.DiscardInBuffer()
        SP.DiscardOutBuffer()
        setDtrState(1)
        SP.Write(cmd, 0, cmd.Length)

        Dim i As Integer = 0
        Dim bytes As Integer
        ' Each pass sleeps 20 ms and accepts the buffer only if exactly 6 bytes are waiting,
        ' starting with 0x55, with 0x11 third and 0xAA last; i runs from 0 to 3, so there are up
        ' to four polls, and the method returns nothing either way.
        While i <= 3     '尝试3次读数
            Threading.Thread.Sleep(20)
            setDtrState(0)
            bytes = SP.BytesToRead    '获取缓冲区字节数
            If bytes = 6 Then  '返回的数字为6
                SP.Read(relayCheck, 0, bytes) '读取数据
                If relayCheck(0) = &H55 And relayCheck(2) = &H11 And relayCheck(5) = &HAA Then
                    Exit While
                End If
            End If
            i += 1
        End While
    End Sub
    Sub setDtrState(ByVal state As Byte)
    End Sub

    ''' <summary>
    ''' Converts seconds to milliseconds, so 2.5 becomes 2500; CInt rounds to the nearest whole
    ''' number, with halves going to even.
    ''' </summary>
    Private Sub nudInterval_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudInterval.ValueChanged
        '更新任务
        Me.TimerReadTemperatrue.Interval = CInt(nudInterval.Value * 1000)
    End Sub

    ''' <summary>
    ''' Runs a full device search only when the button becomes checked and the form has finished
    ''' loading; btnRefresh_Click also calls it directly to search again while the button is already
    ''' checked.
    ''' </summary>
    Private Sub rabNormal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rabNormal.CheckedChanged
        If Me.rabNormal.Checked Then
            If isFormLoadOver Then
                Dim temp_max As Double
                Dim temp_min As Double

                ' Timed reads pause during the search, and isTimerClosed records that the timer was
                ' running so it can be restarted afterwards.
                If Me.TimerReadTemperatrue.Enabled Then
                    Me.TimerReadTemperatrue.Enabled = False
                    isTimerClosed = True
                End If

                ' Before getAllDeviceContainers builds the enumeration, the adapter is reset and
                ' set to search all devices of every family at regular speed.
                adapter.reset()
                adapter.setSearchAllDevices()
                adapter.targetAllFamilies()
                adapter.setSpeed(DSPortAdapter.SPEED_REGULAR)
                owd_enum = adapter.getAllDeviceContainers()

                ' Removes series from the last index down to index 1 and keeps series 0; with four
                ' series it removes indexes 3, 2 and 1, and with one series or none the loop does
                ' not run.
                Dim seriesCount As Integer = Me.AxTChartMain.Series.Count
                For i As Integer = 1 To seriesCount - 1 '①首先清除原来的
                    Me.AxTChartMain.Series.RemoveAt(seriesCount - i)
                Next
                ' The device list, list view and counters are reset together so that DeviceNO and
                ' list position start from zero for the new search.
                Me.arrDevice.Clear()
                Me.lvwMain.Items.Clear()
                turnNO = 0
                deviceNO = 0
                Me.lastCurveNO = 0

                Dim rowIndex As Integer = 0
                temp_max = 0.0
                temp_min = 0.0
                Dim newDevice As CDvice

                Dim blnFind As Boolean
                Dim oneDevice As CDvice
                While owd_enum.hasMoreElements
                    owd = CType(owd_enum.nextElement, OneWireContainer)
                    ' Only temperature containers are recorded; other 1-Wire devices are skipped
                    ' and take no DeviceNO and no row.
                    If TypeOf owd Is TemperatureContainer Then

                        tc = CType(owd, TemperatureContainer)
                        ' The state read here is reused for both alarm limits.
                        state = tc.readDevice()
                        temp_max = tc.getTemperatureAlarm(TemperatureContainer.ALARM_HIGH, CType(state, SByte()))
                        temp_min = tc.getTemperatureAlarm(TemperatureContainer.ALARM_LOW, CType(state, SByte()))

                        ' A False UnitCOrF means Fahrenheit, so the limits stored on CDvice and
                        ' shown in the list are in the display unit.
                        If Not My.Settings.UnitCOrF Then
                            '华氏
                            temp_max = convertToFahrenheit(temp_max)
                            temp_min = convertToFahrenheit(temp_min)
                        End If

                        blnFind = False
                        For Each oneDevice In Me.arrDevice
                            If oneDevice.DeviceAddress = owd.getAddressAsString() Then
                                blnFind = True
                            End If
                        Next

                        '先获取
                        newDevice = New CDvice
                        ' CByte throws OverflowException once deviceNO passes 255.
                        newDevice.DeviceNO = CByte(deviceNO)
                        newDevice.DeviceAddress = owd.getAddressAsString()
                        '设置校准值
                        newDevice.CalibrationTEMP = Me.getCalibration(newDevice)
                        newDevice.UpperLimit = temp_max
                        newDevice.LowerLimit = temp_min

                        newDevice.NickName = Me.getNickName(newDevice)
                        newDevice.IsFirstData = True
                        arrDevice.Add(newDevice)
                        deviceNO += 1


                        ' When the high limit read is below the low limit, fixed limits of 52 and
                        ' 0 replace them on both the device and this record; the comparison runs
                        ' on converted values, and the conversion keeps the order the same in
                        ' either unit.
                        If temp_max < temp_min Then
                            temp_max = 52
                            temp_min = 0
                            owd_18B20 = owd
                            owd_18B20.setTemperatureAlarm(TemperatureContainer.ALARM_HIGH, temp_max, CType(state, SByte()))
                            owd_18B20.setTemperatureAlarm(TemperatureContainer.ALARM_LOW, temp_min, CType(state, SByte()))
                            ' writeDevice commits both alarm changes to the sensor, since
                            ' setTemperatureAlarm only changed the state buffer.
                            owd_18B20.writeDevice(CType(state, SByte()))
                            newDevice.UpperLimit = temp_max
                            newDevice.LowerLimit = temp_min

                        End If
                        ' The row shows its index, 12 address characters starting at the third,
                        ' "-" placeholders for four readings, and then calibration, limits and
                        ' nickname.
                        Dim newItem As New ListViewItem(CStr(rowIndex))
                        newItem.SubItems.Add(newDevice.DeviceAddress.Substring(2, 12))
                        newItem.SubItems.Add("-")
                        newItem.SubItems.Add("-")
                        newItem.SubItems.Add("-")
                        newItem.SubItems.Add("-")
                        newItem.SubItems.Add(CStr(newDevice.CalibrationTEMP))
                        newItem.SubItems.Add(CStr(newDevice.UpperLimit))
                        newItem.SubItems.Add(CStr(newDevice.LowerLimit))
                        newItem.SubItems.Add(newDevice.NickName)
                        Me.lvwMain.Items.Add(newItem)
                        rowIndex += 1
                    End If
                End While

                ' Restarts the timer only if this handler stopped it, so a timer that was off
                ' before the search stays off.
                If Me.isTimerClosed Then
                    '遍历完强制通道后，还原定时器
                    Me.TimerReadTemperatrue.Enabled = True
                    Me.isTimerClosed = False
                End If
            End If
        End If
    End Sub

    Private Sub rabAlarming_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rabAlarming.CheckedChanged
    End Sub

    ''' <summary>
    ''' In normal mode, refresh re-runs the search handler directly, because setting an already
    ''' checked button to checked raises no event; otherwise GetAllDevice handles the alarm mode.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        If Me.rabNormal.Checked Then
            rabNormal_CheckedChanged(sender, e)
        Else '报警状态
            GetAllDevice()
        End If
    End Sub

    ''' <summary>
    ''' Empties the points of every series but keeps the series themselves, unlike the search, which
    ''' removes all series except the first.
    ''' </summary>
    Private Sub btnClearSeries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearSeries.Click
        For i As Integer = 0 To Me.AxTChartMain.Series.Count - 1
            Me.AxTChartMain.Series.Item(i).Clear()
        Next
    End Sub

    ''' <summary>
    ''' Flips the flag and saves the setting; the chart's own 3D button has already switched the view.
    ''' </summary>
    Sub toggle3D()
        is3D = Not is3D
        My.Settings.Is3D = is3D
        My.Settings.Save()
    End Sub

    Private Sub AxTCmdA_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles AxTCmdA.ItemClicked
        ' Only the item tagged bView3D is acted on; any other toolbar item falls through with no
        ' effect.
        Select Case e.ClickedItem.Tag.ToString
            Case "bView3D"
                toggle3D()
            Case Else
        End Select

    End Sub
End Class

''' <summary>
''' Holds one sensor's address, sequence number, calibration, alarm limits, nickname and reading
''' statistics; the search creates one per temperature container and stores it in arrDevice.
''' </summary>
Public Class CDvice

    Private _deviceNO As Byte
    Private _nickName As String
    Public Property NickName() As String
        Get
            Return _nickName
        End Get
        Set(ByVal value As String)
            _nickName = value
        End Set
    End Property


    ''' <summary>
    ''' 如果是多通道设备，则每个通道被记录1次
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DeviceNO() As Byte
        Get
            Return _deviceNO
        End Get
        Set(ByVal value As Byte)
            _deviceNO = value
        End Set
    End Property

    Dim _curveNOTemp As Integer

    ''' <summary>
    ''' 显示在TChart中的温度通道号
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CurveNOTemp() As Integer
        Get
            Return _curveNOTemp
        End Get
        Set(ByVal value As Integer)
            _curveNOTemp = value
        End Set
    End Property

    Dim _aliveTime As Integer

    Public Property AliveTime() As Integer
        Get
            Return _aliveTime
        End Get
        Set(ByVal value As Integer)
            _aliveTime = value
        End Set
    End Property

    Private _deviceAddress As String
    Public Property DeviceAddress() As String
        Get
            Return _deviceAddress
        End Get
        Set(ByVal value As String)
            _deviceAddress = value
        End Set
    End Property

    Private _calibrationTEMP As Double = 0.0
    Public Property CalibrationTEMP() As Double
        Get
            Return _calibrationTEMP
        End Get
        Set(ByVal value As Double)
            _calibrationTEMP = value
        End Set
    End Property

    ''' <summary>
    ''' The search sets the upper and lower limits in the display unit chosen at that time.
    ''' </summary>
    Private _upperLimit As Double = 0.0
    Public Property UpperLimit() As Double
        Get
            Return _upperLimit
        End Get
        Set(ByVal value As Double)
            _upperLimit = value
        End Set
    End Property

    Private _lowerLimit As Double = 0.0
    Public Property LowerLimit() As Double
        Get
            Return _lowerLimit
        End Get
        Set(ByVal value As Double)
            _lowerLimit = value
        End Set
    End Property

    Private _temp As Double
    Public Property TEMP() As Double
        Get
            Return _temp
        End Get
        Set(ByVal value As Double)
            _temp = value
        End Set
    End Property

    Private _maxTemp As Double
    Public Property MaxTEMP() As Double
        Get
            Return _maxTemp
        End Get
        Set(ByVal value As Double)
            _maxTemp = value
        End Set
    End Property

    Private _avgTemp As Double
    Public Property AvgTEMP() As Double
        Get
            Return _avgTemp
        End Get
        Set(ByVal value As Double)
            _avgTemp = value
        End Set
    End Property

    Private _minTemp As Double
    Public Property MinTEMP() As Double
        Get
            Return _minTemp
        End Get
        Set(ByVal value As Double)
            _minTemp = value
        End Set
    End Property


    ''' <summary>
    ''' The search sets this to True on every new record.
    ''' </summary>
    Private _isFirstData As Boolean
    Public Property IsFirstData() As Boolean
        Get
            Return _isFirstData
        End Get
        Set(ByVal value As Boolean)
            _isFirstData = value
        End Set
    End Property
End Class
