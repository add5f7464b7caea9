' Rebuilds the main form's list of 1-Wire temperature sensors, with helpers for localized text
' lookup and choosing a COM port. GetAllDevice pauses the temperature-reading timer and resets the
' adapter for a full search. It then strips all but the first chart series and fills arrDevice
' with one CDvice per temperature container found. Each CDvice gets its alarm limits, calibration
' and nickname. The timer is restarted only if this call stopped it, so the counters, device
' fields and arrDevice shared with the reading code are never used mid-search.
Imports com.dalsemi.onewire
Imports com.dalsemi.onewire.container
Imports com.dalsemi.onewire.adapter
Imports com.dalsemi.onewire.utils

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    Public Shared htShowText As New Hashtable
    Public Shared Function indexHtValueText(ByVal key As String) As String
        Return FormMain.indexHtValue(FormMain.htShowText, key)
    End Function
    ''' <summary>
    ''' Scans every entry one by one rather than indexing the table, and returns Nothing when no key
    ''' matches.
    ''' </summary>
    Public Shared Function indexHtValue(ByVal ht As Hashtable, ByVal key As String) As String
        For Each entry As DictionaryEntry In ht
            If entry.Key = key Then
                Return entry.Value
            End If
        Next
        Return Nothing
    End Function
    Public Shared isSearchOver As Boolean = False
    Private Sub enumComPort()
        '枚举可选的COM EnumProps()组建没有见过。

        Dim recentCOM As String = My.Settings.recentCOM

        Dim availableCOM() As String = System.IO.Ports.SerialPort.GetPortNames()
        ' With no ports present, the saved Adapter_Port setting is left unchanged.
        If availableCOM.Length = 0 Then Exit Sub

        '将可选择的最后一个端口
        Dim lastCOM As String = availableCOM(availableCOM.GetUpperBound(0))
        ' Takes whichever name GetPortNames lists last, whose order is not guaranteed, and saves
        ' it at once.
        My.Settings.Adapter_Port = lastCOM
        My.Settings.Save()
    End Sub

    Private Sub languageMenuChangeText()
        '更改语言时触发事件
        Me.FileToolStripMenuItem.Text = indexHtValue(htShowText, "MenuFile") '"文件"
        Me.ExitToolStripMenuItem.Text = indexHtValue(htShowText, "MenuExit") '"退出"
    End Sub

    Public Sub GetAllDevice()
        ' Calls made before the form finishes loading do nothing.
        If (isFormLoadOver) Then '窗体已经加载完毕
            If (Me.TimerReadTemperatrue.Enabled) Then
                Me.TimerReadTemperatrue.Enabled = False
                ' Records that this call stopped the timer, so only then is it re-enabled at the
                ' end.
                isTimerClosed = True '关闭后读取数据时钟。
            End If

            '看看适配器的断电事件情况，不行就睡眠1秒。
            '不行。还是断电了。
            '终极解决方案 ：查找过程中不读取数据！！！
            '这样可以解决断电情况！！！！

            adapter.reset()
            ' Searches every device of every family, not just those in an alarm state.
            adapter.setSearchAllDevices()
            adapter.targetAllFamilies()

            '尝试设置成0速度，看看是否可以解决断电情况。
            '不行
            adapter.setSpeed(DSPortAdapter.SPEED_REGULAR)

            '这里是为了查找设备，画出表格，而不是为了更新数据
            owd_enum = adapter.getAllDeviceContainers()

            Dim seriesCount As Integer = AxTChartMain.Series.Count '获取已存在数量
            Dim i As Integer

            '有可能这个数组为空，再次刷新，需要移除全部series
            For i = 1 To seriesCount - 1
                ' Removes indexes from seriesCount-1 down to 1, keeping series 0; with 4 series it
                ' removes 3, 2 and 1, and with 0 or 1 series the loop is skipped.
                AxTChartMain.Series.RemoveAt(seriesCount - i)
            Next
            '通过原码考证出来的结果： 移除数据不能是( seriesCount - 0)，
            'i也不能从seriesCount开始从0开始是 (seriesCount-0) 时候会提示报错，报错信息：
            '不能从零开始设置失效范围，必须是1到值之间的数，


            '每次Get Device完毕，重新赋值arrlist。
            arrDevice.Clear()
            ' Numbering restarts from zero on each rebuild.
            turnNO = 0
            deviceNO = 0
            lastCurveNO = 0
            Dim upperLimit As Double = 0
            Dim lowerLimit As Double = 0

            While (owd_enum.hasMoreElements())
                owd = owd_enum.nextElement()

                ' Other device types are skipped and use up no deviceNO.
                If TypeOf (owd) Is TemperatureContainer Then
                    tc = DirectCast(owd, TemperatureContainer)
                    ' Both limits come from the same register snapshot.
                    state = tc.readDevice()
                    upperLimit = tc.getTemperatureAlarm(TemperatureContainer.ALARM_HIGH, state)
                    lowerLimit = tc.getTemperatureAlarm(TemperatureContainer.ALARM_LOW, state)

                    ' A False UnitCOrF means Fahrenheit, so the limits are stored already
                    ' converted.
                    If (Not My.Settings.UnitCOrF) Then
                        upperLimit = convertToFahrenheit(upperLimit)
                        lowerLimit = convertToFahrenheit(lowerLimit)
                    End If

                    Dim isAlreadyExistInArr As Boolean = False
                    '不同条件下
                    For Each item As CDvice In arrDevice
                        If item.DeviceAddress = owd.getAddressAsString Then
                            isAlreadyExistInArr = True '已经存在。仍然执行继续下一行
                        End If
                    Next
                    '初始化一个Device
                    Dim cDevice As New CDvice
                    ' Matches the device's position in the cleared arrDevice, so the third sensor
                    ' found gets 2.
                    cDevice.DeviceNO = deviceNO '每次添加一个Device dteviceNO自增1
                    cDevice.DeviceAddress = owd.getAddressAsString
                    ' The address is set first because the calibration and nickname lookups
                    ' receive this partly filled object.
                    cDevice.CalibrationTEMP = Me.getCalibration(cDevice)
                    cDevice.UpperLimit = upperLimit
                    cDevice.LowerLimit = lowerLimit

                    cDevice.NickName = Me.getNickName(cDevice) '根据DeviceAddress获取昵称
                    cDevice.IsFirstData = True
                    arrDevice.Add(cDevice)

                    deviceNO += 1
                End If
            End While

            '恢复开始读取状态
            If (isTimerClosed) Then '关闭之后才能重新开始
                TimerReadTemperatrue.Enabled = True
                isTimerClosed = False
            End If

        End If

    End Sub

End Class
