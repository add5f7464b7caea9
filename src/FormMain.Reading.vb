' Finds the 1-Wire temperature sensors on the saved adapter when the main form loads, then polls
' them one at a time on a timer and shows each reading in the list view and on the chart.
' FormMain_Load restores settings and builds arrDevice with one list row per sensor.
' TimerReadTemperatrue_Tick reads the next sensor in turn and passes it to timerReadRefresh, which
' applies the unit and calibration, keeps max, min and average, and colours the row against its
' limits. List rows and arrDevice entries are matched by a 12-character slice of the device
' address. The other handlers fill the detail boxes, save alarm options and switch the timers.
Imports com.dalsemi.onewire
Imports com.dalsemi.onewire.adapter
Imports com.dalsemi.onewire.container
Imports Steema.TeeChart.Styles
Imports java.util
Imports Steema.TeeChart
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.String
Imports System.IO
Imports com.dalsemi.onewire.application.monitor

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    Private Sub FormMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The language dialog runs before any text is loaded, so the language it stores can be
        ' read a few lines below.
        If My.MySettings.Default.firstRunProgramer = True Then
            Dim frm As New FormFirsSelectLanguage
            frm.ShowDialog()
        End If
        ' The timers are held off while the form loads. The radio buttons set below may switch
        ' them on early, but the tick handler returns until isFormLoadOver is set at the end of
        ' this method.
        TimerAfterSearchRead.Enabled = False
        TimerReadTemperatrue.Enabled = False
        timSaveFileAndAlarm.Enabled = False

        Dim defaultLanguage As String = LanguageSwitch.ReadDefaultLanguage
        LanguageSwitch.getNames(Me, defaultLanguage)

        htShowText = LanguageSwitch.ReadShowTextResource(Me.Name, defaultLanguage)

        ' Column 1 of the language table holds the value. The loop below matches it against the
        ' default language and selects that entry, which requires the DataSource to be a
        ' DataTable.
        cboLanguage.DataSource = LanguageSwitch.GetLanguageList
        cboLanguage.DisplayMember = "languageName"
        cboLanguage.ValueMember = "languageValue"

        lvwMain.Columns.Clear()
        lvwMain.Columns.Add(indexHtValue(htShowText, "NO"), 50, HorizontalAlignment.Center)
        lvwMain.Columns.Add(indexHtValue(htShowText, "Address"), 150, HorizontalAlignment.Center)
        lvwMain.Columns.Add(indexHtValue(htShowText, "Temperature"), 85, HorizontalAlignment.Center)
        lvwMain.Columns.Add(indexHtValue(htShowText, "Max"), 60, HorizontalAlignment.Center)
        lvwMain.Columns.Add(indexHtValue(htShowText, "Min"), 60, HorizontalAlignment.Center)
        lvwMain.Columns.Add(indexHtValue(htShowText, "Avg"), 60, HorizontalAlignment.Center)
        lvwMain.Columns.Add(indexHtValue(htShowText, "Celibration"), 85, HorizontalAlignment.Center)
        lvwMain.Columns.Add(indexHtValue(htShowText, "Upper"), 50, HorizontalAlignment.Center)
        lvwMain.Columns.Add(indexHtValue(htShowText, "Lower"), 50, HorizontalAlignment.Center)
        lvwMain.Columns.Add(indexHtValue(htShowText, "NickName"), 90, HorizontalAlignment.Center)

        languageMenuChangeText()

        For i = 0 To cboLanguage.Items.Count - 1
            If (CType(cboLanguage.DataSource, DataTable)).Rows(i).Item(1) = defaultLanguage Then
                cboLanguage.SelectedIndex = i
                Exit For
            End If
        Next i


        '邮件设置属性更新
        emailConfig()

        ''初始化界面参数
        If My.MySettings.Default.TestEmailFlag Then
            chbAutoTest.Checked = True
        End If

        ''rabReadOrStop
        If My.MySettings.Default.rabReadOrStop Then
            rabRead.Checked = True
        Else
            rabStopRead.Checked = True
        End If

        '' CorF
        If My.MySettings.Default.UnitCOrF = True Then
            rabUnitC.Checked = True
        Else
            ' Only the Fahrenheit branch writes the field, so the Celsius branch keeps the field's
            ' initial value.
            Unit_COrF = False
            rabUnitF.Checked = True
        End If

        '文件保存路径
        txtSaveDirectory.Text = My.MySettings.Default.RecordDirectroy
        saveFileDirectroy = txtSaveDirectory.Text

        '报警声音文件
        txtAWaveFile.Text = My.MySettings.Default.AWaveFile
        '报警可执行文件
        txtAExeFile.Text = My.MySettings.Default.AExeFile
        '统计是否3D图
        is3D = My.Settings.Is3D
        '    报警时是否执行声音
        chbAlarmSound.Checked = My.MySettings.Default.AlarmSound
        ' 报警时是否执行可执行程序
        chbAlarmExecuteApp.Checked = My.MySettings.Default.AlarmExecureFile
        '报警时是否发送邮件
        chbSendEmail.Checked = My.MySettings.Default.AlarmSendMail

        '记录记录条目
        cboPerItemsNum.Text = My.MySettings.Default.saveFileItems
        '邮件发送间隔
        numSendMailInterval.Value = CDec(My.MySettings.Default.MailSendInterval)
        '记录间隔
        numRecordInterval.Value = CDec(My.MySettings.Default.RecordInterval)
        '设置TEECHART界面参数
        AxTCmdA.Chart = AxTChartMain
        AxTChartMain.Aspect.View3D = is3D


        '打开程序，总是默认显示实时曲线
        TabControl1.SelectedIndex = 0


        '获取上次打开的Adapter及Port

        If My.MySettings.Default.Adapter_Port = "" Then
            enumComPort()
        End If

        Try

            Dim tempAdapter = My.MySettings.Default.Adapter_Name
            Dim tempPort = My.MySettings.Default.Adapter_Port

            ' If either setting is missing, the library's default adapter is opened instead of a
            ' named one.
            If tempAdapter = Nothing Or tempPort = Nothing Then
                adapter = OneWireAccessProvider.getDefaultAdapter
            Else

                adapter = OneWireAccessProvider.getAdapter(tempAdapter, tempPort)
            End If
        Catch err As Exception
            ' If opening the stored adapter throws, the port dialog is shown. The name and port
            ' are then read back from settings, and an empty value again falls back to the default
            ' adapter.
            Try
                Dim formSelectPort As New FormSelectPort
                formSelectPort.ShowDialog()
                Dim AdapterName = My.MySettings.Default.Adapter_Name
                Dim AdapterPort = My.MySettings.Default.Adapter_Port
                If AdapterName = Nothing Or AdapterName.Length = 0 Or AdapterPort = Nothing Or AdapterPort.Length = 0 Then
                    adapter = OneWireAccessProvider.getDefaultAdapter
                Else
                    adapter = OneWireAccessProvider.getAdapter(AdapterName, AdapterPort)
                End If
            Catch ex As Exception
                MessageBox.Show(indexHtValue(htShowText, "DeviceError"))
            End Try
        Finally
            ' If no adapter was obtained, the first call here throws and the catch reports it with
            ' the list empty. The timers start below only when Reading is chosen.
            Try
                ' The adapter that was actually opened is saved, so the next start tries it first.
                My.MySettings.Default.Adapter_Name = adapter.getAdapterName()
                My.MySettings.Default.Adapter_Port = adapter.getPortName()
                My.MySettings.Default.Save()
                ' The search is set to cover every device and every family code at regular speed.
                ' Devices that are not temperature containers are passed over in the loop.
                adapter.setSearchAllDevices()
                adapter.targetAllFamilies()
                adapter.setSpeed(DSPortAdapter.SPEED_REGULAR)
                owd_enum = adapter.getAllDeviceContainers()

                ' i numbers the visible rows from 0 for this scan, while deviceNO is a field that
                ' keeps counting across calls.
                Dim i As Integer = 0
                Dim iTempHighLimit As Double = 0
                Dim iTempLowLimit As Double = 0
                While owd_enum.hasMoreElements()

                    owd = owd_enum.nextElement()
                    If TypeOf owd Is TemperatureContainer Then

                        tc = owd
                        ' readDevice returns the device state. Both alarm limits are read from
                        ' that single state.
                        state = tc.readDevice()

                        iTempHighLimit = tc.getTemperatureAlarm(TemperatureContainer.ALARM_HIGH, state)
                        iTempLowLimit = tc.getTemperatureAlarm(TemperatureContainer.ALARM_LOW, state)
                        ' In Fahrenheit mode the limits are converted, so they share a unit with
                        ' the temperatures shown in the list. For example, a high limit of 30
                        ' becomes 86.
                        If Not My.MySettings.Default.UnitCOrF = True Then
                            iTempHighLimit = convertToFahrenheit(iTempHighLimit)
                            iTempLowLimit = convertToFahrenheit(iTempLowLimit)

                        End If

                        Dim DeviceNode As New CDvice
                        DeviceNode.DeviceNO = deviceNO
                        DeviceNode.DeviceAddress = owd.getAddressAsString()

                        DeviceNode.CalibrationTEMP = getCalibration(DeviceNode)
                        DeviceNode.UpperLimit = iTempHighLimit
                        DeviceNode.LowerLimit = iTempLowLimit
                        DeviceNode.NickName = getNickName(DeviceNode)
                        DeviceNode.IsFirstData = True

                        arrDevice.Add(DeviceNode)

                        deviceNO = deviceNO + 1

                        ' A high limit below the low limit is replaced by 52 and 0. These values
                        ' are written to the device through a fresh container and state, and
                        ' stored in the node as well.
                        If iTempHighLimit < iTempLowLimit Then
                            iTempHighLimit = 52
                            iTempLowLimit = 0
                            owd_18B20 = adapter.getDeviceContainer(DeviceNode.DeviceAddress)


                            state = owd_18B20.readDevice()
                            owd_18B20.setTemperatureAlarm(TemperatureContainer.ALARM_HIGH, iTempHighLimit, state)
                            owd_18B20.setTemperatureAlarm(TemperatureContainer.ALARM_LOW, iTempLowLimit, state)
                            owd_18B20.writeDevice(state)
                            DeviceNode.UpperLimit = iTempHighLimit
                            DeviceNode.LowerLimit = iTempLowLimit

                        End If

                        Dim lvwItems As New ListViewItem(CStr(i))
                        ' Characters 2 to 13 of the address string are the key by which every
                        ' other method finds this row.
                        lvwItems.SubItems.Add(DeviceNode.DeviceAddress.Substring(2, 12))
                        ' The four reading columns start as "-" until the first reading of this
                        ' sensor arrives.
                        lvwItems.SubItems.Add("-")
                        lvwItems.SubItems.Add("-")
                        lvwItems.SubItems.Add("-")
                        lvwItems.SubItems.Add("-")
                        lvwItems.SubItems.Add(DeviceNode.CalibrationTEMP)
                        lvwItems.SubItems.Add(DeviceNode.UpperLimit)
                        lvwItems.SubItems.Add(DeviceNode.LowerLimit)
                        lvwItems.SubItems.Add(DeviceNode.NickName)

                        lvwMain.Items.Add(lvwItems)
                        i = i + 1
                    End If

                End While

                ' The monitor is only created here with the same adapter. Nothing in this method
                ' starts it.
                deviceMonitor = New DeviceMonitor(adapter)
                '初始化状态为正常检测状态
                rabNormal.Checked = True
            Catch ex As Exception
                MessageBox.Show(indexHtValue(htShowText, "DeviceError"))
            End Try
        End Try
        isFormLoadOver = True
        ' The timers follow the Read/Stop choice only now, after the devices and rows exist.
        TimerReadTemperatrue.Enabled = rabRead.Checked
        timSaveFileAndAlarm.Enabled = rabRead.Checked

    End Sub


    ''' <summary>
    ''' Convert Celsius to Fahrenheit
    ''' </summary>
    Private Shared Function convertToFahrenheit(ByVal celsiusTemperature As Double) As Double

        ' For example, 25 °C gives 25 × 9 / 5 + 32 = 77 °F.
        Return celsiusTemperature * 9 / 5 + 32
    End Function

    ''' <summary>
    ''' 转换华氏温度到摄氏温度
    ''' </summary>
    Private Shared Function convertToCelsius(ByVal fahrenheitTemperature As Double) As Double
        ' For example, 77 °F gives (77 − 32) × 5 / 9 = 25 °C.
        Return (fahrenheitTemperature - 32) * 5 / 9
    End Function

    ''' <summary>
    ''' 刷新界面上的温度数值
    ''' </summary>
    Private Sub timerReadRefresh(ByVal dev As CDvice)
        ' The raw reading goes through TempCtoF in Fahrenheit mode before calibration is added.
        ' The calibration offset therefore acts in the display unit.
        If Unit_COrF = False Then
            dev.TEMP = TempCtoF(dev.TEMP)   '温度 
        End If


        Dim devMatch As CDvice
        Dim alarmFlag As Boolean

        Dim i As Integer
        ' Finds the stored entry with the same address. If none matches, the loop ends leaving
        ' devMatch on the last entry.
        For i = 0 To arrDevice.Count - 1 Step 1
            devMatch = CType(arrDevice(i), CDvice)
            If devMatch.DeviceAddress = dev.DeviceAddress Then
                Exit For

            End If
        Next

        ' The calibrated value is written into both objects, so the chart and the list show the
        ' same number.
        dev.TEMP += devMatch.CalibrationTEMP
        devMatch.TEMP = dev.TEMP
        ' The first reading sets max, min and average all to that value and calls AddCurveByType,
        ' before the chart series is used below.
        If devMatch.IsFirstData Then

            devMatch.IsFirstData = False
            devMatch.MaxTEMP = dev.TEMP
            devMatch.MinTEMP = dev.TEMP
            devMatch.AvgTEMP = dev.TEMP
            AddCurveByType(dev)
        Else
            Dim temp = devMatch.TEMP

            ' Because of ElseIf, one reading can change either the max or the min but not both.
            ' This is enough once the first reading has set both to the same value.
            If (temp > devMatch.MaxTEMP) Then
                devMatch.MaxTEMP = temp
            ElseIf temp < devMatch.MinTEMP Then
                devMatch.MinTEMP = temp
            End If
            ' Each new reading is averaged with the previous average, not with all readings. For
            ' example, an average of 20 followed by readings of 24 and 24 gives 22 and then 23.
            devMatch.AvgTEMP = (temp + devMatch.AvgTEMP) / 2

        End If
        ' ChartxA is the x position. It rises by one on each tick of any sensor, so points from
        ' different sensors share one axis.
        AxTChartMain.Series(devMatch.CurveNOTemp).Add(ChartxA, devMatch.TEMP, FormatDateTime(Now, DateFormat.ShortDate) + FormatDateTime(Now, DateFormat.LongTime))

        '在listview上更新实时数值
        For Each item1 As ListViewItem In lvwMain.Items
            ' On every refresh, each row still without a reading is painted red and every other
            ' row is reset to white. The row just read is coloured after that.
            If item1.SubItems(2).Text = "-" Then
                item1.BackColor = Color.Red
            Else
                item1.BackColor = Color.White
            End If
            If item1.SubItems(1).Text = dev.DeviceAddress.Substring(2, 12) Then
                item1.SubItems(2).Text = Format(dev.TEMP, "00.00")
                item1.SubItems(3).Text = Format(devMatch.MaxTEMP, "00.00")
                item1.SubItems(4).Text = Format(devMatch.MinTEMP, "00.00")
                item1.SubItems(5).Text = Format(devMatch.AvgTEMP, "00.00")
                item1.BackColor = Color.LightBlue
                Dim tempValue As Double
                Dim upperValue As Double
                Dim lowerValue As Double


                Try
                    ' The value is parsed back from the "00.00" text and compared with the limit
                    ' columns 7 and 8. If any of them fails to parse, the catch leaves the row
                    ' light blue.
                    tempValue = Convert.ToDouble(item1.SubItems(2).Text)
                    upperValue = Convert.ToDouble(item1.SubItems(7).Text)
                    lowerValue = Convert.ToDouble(item1.SubItems(8).Text)
                    If tempValue > upperValue Then
                        alarmFlag = True
                    End If
                    If (tempValue < lowerValue) Then
                        alarmFlag = True
                    End If

                    If alarmFlag Then
                        item1.BackColor = Color.Red   '判断是否报警，报警，显示为红色

                    Else
                        item1.BackColor = Color.Green  '未报警，显示为绿色

                    End If
                    ' The flag is reset after each row, so one row's alarm cannot colour a later
                    ' row.
                    alarmFlag = False

                Catch ex As Exception

                End Try

            End If
        Next

        Dim lvwSelectItem As ListView.SelectedListViewItemCollection
        lvwSelectItem = lvwMain.SelectedItems
        ' Only the temperature box follows the live value of the last selected row. With nothing
        ' selected, all detail boxes are cleared.
        If lvwSelectItem.Count <> 0 Then
            txtTemp.Text = lvwSelectItem(lvwSelectItem.Count - 1).SubItems(2).Text
        Else

            txtNO.Text = ""
            txtAddress.Text = ""
            txtTemp.Text = ""
            txtCalibration.Text = ""
            txtUpper.Text = ""
            txtLower.Text = ""
            txtNickName.Text = ""
        End If


    End Sub


    ''' <summary>
    ''' 读温度型使用未切换值
    ''' </summary>
    Private Sub TimerReadTemperatrue_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerReadTemperatrue.Tick
        ' Needed because setting rabRead in FormMain_Load can enable this timer before the device
        ' list exists.
        If Not (isFormLoadOver) Then
            Exit Sub
        End If

        Try
            ' Exclusive use of the adapter is held for the whole read. endExclusive in Finally
            ' releases it on every path once the adapter exists.
            adapter.beginExclusive(True)

            ' Each tick reads one sensor, moving round the list in turn. With an empty list, the
            ' index below throws and the outer catch shows the error, so turnNO does not move.
            If turnNO >= arrDevice.Count Then
                turnNO = 0
            End If
            ChartxA = ChartxA + 1
            Dim dev = CType(arrDevice(turnNO), CDvice)

            Try
                owd_18B20 = CType(adapter.getDeviceContainer(dev.DeviceAddress), TemperatureContainer)
                If (TypeOf owd_18B20 Is TemperatureContainer) Then

                    tc = owd_18B20
                    ' The order matters: the first readDevice gets the state, doTemperatureConvert
                    ' starts a conversion, and the second readDevice fetches the state that
                    ' getTemperature then reads.
                    state = tc.readDevice()

                    tc.doTemperatureConvert(state)

                    state = tc.readDevice()
                    dev.TEMP = tc.getTemperature(state)
                    Dim warningN, warningM As Boolean

                    ' Here TEMP is the raw reading in Celsius, before timerReadRefresh applies unit
                    ' conversion and calibration, so it is compared in the unit of the limits.
                    Dim shownTEMP As Double = IIf(Unit_COrF, dev.TEMP, TempCtoF(dev.TEMP))
                    If shownTEMP > dev.UpperLimit Then
                        warningM = True
                    End If
                    If shownTEMP < dev.LowerLimit Then
                        warningN = True
                    End If
                    ' In Alarming mode the list shows only sensors outside their limits. A sensor
                    ' back within limits loses its row, and a sensor newly out of limits gets a
                    ' row added.
                    If rabAlarming.Checked Then
                        If warningM = False And warningN = False Then
                            Dim item1 As ListViewItem
                            If LvwMain.Items.Count > 0 Then
                                For iRemove As Integer = 0 To LvwMain.Items.Count - 1
                                    item1 = LvwMain.Items(iRemove)
                                    If item1.SubItems(1).Text = dev.DeviceAddress.Substring(2, 12) Then
                                        LvwMain.Items.Remove(item1)
                                        Exit For
                                    End If
                                Next
                            End If

                        End If
                        If warningM Or warningN Then
                            Dim isListed As Boolean = False
                            For Each item2 As ListViewItem In lvwMain.Items
                                If item2.SubItems(1).Text = dev.DeviceAddress.Substring(2, 12) Then
                                    isListed = True
                                End If
                            Next
                            If Not isListed Then
                                Dim lvwItems As New ListViewItem(CStr(dev.DeviceNO))
                                lvwItems.SubItems.Add(dev.DeviceAddress.Substring(2, 12))
                                lvwItems.SubItems.Add("-")
                                lvwItems.SubItems.Add("-")
                                lvwItems.SubItems.Add("-")
                                lvwItems.SubItems.Add("-")
                                lvwItems.SubItems.Add(dev.CalibrationTEMP)
                                lvwItems.SubItems.Add(dev.UpperLimit)
                                lvwItems.SubItems.Add(dev.LowerLimit)
                                lvwItems.SubItems.Add(dev.NickName)
                                lvwMain.Items.Add(lvwItems)
                                ' The list is re-sorted after each added row, and a comparer on
                                ' column 0 is set for later sorts.
                                lvwMain.Sorting = SortOrder.Ascending
                                lvwMain.Sort()
                                Me.lvwMain.ListViewItemSorter = New ListViewItemComparer(0)

                            End If


                        End If
                    End If
                    ' The refresh runs in both modes. A sensor without a row still updates its
                    ' statistics and chart point.
                    timerReadRefresh(dev)
                End If
            Catch err As Exception

                ' Marks the row of the device being read, found by its address.
                For Each item1 As ListViewItem In lvwMain.Items
                    If item1.SubItems(1).Text = dev.DeviceAddress.Substring(2, 12) Then
                        item1.BackColor = Color.Red
                        item1.SubItems(2).Text = "-"
                    End If
                Next
            End Try
            ' The next sensor is picked only after a read ends without an outer exception, whether
            ' or not the inner read failed.
            turnNO = turnNO + 1
        Catch err As Exception
            labErorrMsg.Text = err.ToString
        Finally
            If adapter IsNot Nothing Then adapter.endExclusive()
        End Try
    End Sub
    ''' <summary>
    ''' 播放声音文件
    ''' </summary>
    Public Sub AlarmWavAndExeFile()
        '播放声音文件
        If chbAlarmSound.Checked Then
            ' A wave file name is taken relative to the program folder, a full path as it is. A
            ' file that does not exist is skipped without notice.
            PlaySound(Path.Combine(System.Windows.Forms.Application.StartupPath, txtAWaveFile.Text))
        End If
        '运行可执行文件
        If chbAlarmExecuteApp.Checked Then
            ' Both actions can run for one alarm. Each is skipped if its file is missing.
            executeFile(txtAExeFile.Text)
        End If
    End Sub
    ''' <summary>
    ''' 报警时，采用声音方式进行提示
    ''' </summary>
    Sub PlaySound(ByVal soundFile As String) '播放wav Sub
        If File.Exists(soundFile) Then
            Dim p As New PlaySound
            p.Play(soundFile)
        End If
    End Sub

    ''' <summary>
    ''' 当报警时，可以执行可执行文件
    ''' </summary>
    Sub executeFile(ByVal filePath As String)
        If File.Exists(filePath) Then
            ' Shell starts the program minimized with focus and returns without waiting for it to
            ' finish.
            Shell(filePath, AppWinStyle.MinimizedFocus)
        End If
    End Sub




    ''' <summary>
    ''' 选择ListView中的列表项显示到txt中
    ''' </summary>
    Private Sub lvwMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMain.SelectedIndexChanged
        Dim lvwSelectItem As ListView.SelectedListViewItemCollection
        lvwSelectItem = lvwMain.SelectedItems
        If lvwSelectItem.Count = 0 Then
            Exit Sub
        End If
        ' Details always come from the last item in the selection. The box order follows the
        ' column order set up in FormMain_Load.
        txtNO.Text = lvwSelectItem(lvwSelectItem.Count - 1).SubItems(0).Text
        txtAddress.Text = lvwSelectItem(lvwSelectItem.Count - 1).SubItems(1).Text
        txtTemp.Text = lvwSelectItem(lvwSelectItem.Count - 1).SubItems(2).Text
        txtCalibration.Text = lvwSelectItem(lvwSelectItem.Count - 1).SubItems(6).Text
        txtUpper.Text = lvwSelectItem(lvwSelectItem.Count - 1).SubItems(7).Text
        txtLower.Text = lvwSelectItem(lvwSelectItem.Count - 1).SubItems(8).Text
        txtNickName.Text = lvwSelectItem(lvwSelectItem.Count - 1).SubItems(9).Text
    End Sub
    ''' <summary>
    ''' 选择了不同的listview列表项，将之前的更改的昵称不过来，如果没有此判断将没有成功更改。
    ''' </summary>
    Private Sub txtNickName_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNickName.Leave
        ' With no selected row the index is −1, and the resulting error is ignored, so the edited
        ' name is dropped.
        On Error Resume Next
        Dim lvwSelectItem As ListView.SelectedListViewItemCollection
        lvwSelectItem = lvwMain.SelectedItems
        ' Only the list row is changed. The NickName held in arrDevice is not updated here.
        lvwSelectItem(lvwSelectItem.Count - 1).SubItems(9).Text = txtNickName.Text

    End Sub
    ''' <summary>
    ''' 是否开启报警声音
    ''' </summary>
    Private Sub chbAlarmSound_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbAlarmSound.CheckedChanged
        ' The option is saved as soon as it changes. When FormMain_Load sets it from the stored
        ' value and it differs from the designer value, this handler saves that same value again.
        gboxAlarmSound.Enabled = chbAlarmSound.Checked
        My.MySettings.Default.AlarmSound = chbAlarmSound.Checked
        My.MySettings.Default.Save()
    End Sub
    ''' <summary>
    '''  是否开启执行可执行文件
    ''' </summary>
    Private Sub chbAlarmExecuteApp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbAlarmExecuteApp.CheckedChanged
        ' The group box for the program path is usable only while the option is on, and the choice
        ' is saved at once.
        gboxAlamExeFile.Enabled = chbAlarmExecuteApp.Checked
        My.MySettings.Default.AlarmExecureFile = chbAlarmExecuteApp.Checked
        My.MySettings.Default.Save()
    End Sub
    Private Sub chbSendEmail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbSendEmail.CheckedChanged
        ' The email settings can be edited only while sending mail is enabled, and the choice is
        ' saved at once.
        gboxEmailConfig.Enabled = chbSendEmail.Checked
        My.MySettings.Default.AlarmSendMail = chbSendEmail.Checked
        My.MySettings.Default.Save()
    End Sub
    Private Sub rabRead_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rabRead.CheckedChanged
        ' Both timers are switched together, so reading, saving and alarms stop as one when Stop
        ' is chosen.
        TimerReadTemperatrue.Enabled = rabRead.Checked
        timSaveFileAndAlarm.Enabled = rabRead.Checked

    End Sub


End Class
