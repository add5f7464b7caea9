Imports System.Drawing

''' <summary>
''' Each bus line holds a 16-character ID, a temperature, an upper limit and a lower limit. The list
''' view columns are number, address, current, maximum, minimum, average, calibration, upper, lower
''' and nickname.
''' </summary>
Public Class SensorTests
    Inherits FormMainTest

    <Fact>
    Public Sub ConnectFallsBackToThePortChosenInTheSelectionDialog()
        Settings.Adapter_Name = "{DS9097U_DS9480}"
        Settings.Adapter_Port = "/dev/no-such-port"
        Dim offered As New List(Of String)
        Answer(Of FormSelectPort)(Sub(dialog)
                                      offered.AddRange(dialog.cboPort.Items.Cast(Of String)().Skip(1))
                                      dialog.btnOK.PerformClick()
                                      ' OK with the first entry still selected leaves the dialog
                                      ' open at index 0. Only a listed port closes it.
                                      Assert.True(dialog.Visible)
                                      Assert.Equal(0, dialog.cboPort.SelectedIndex)
                                      dialog.cboPort.SelectedIndex = dialog.cboPort.Items.Count - 1
                                      dialog.btnOK.PerformClick()
                                  End Sub)

        Dim form As FormMain = Start()

        Assert.Equal(IO.Ports.SerialPort.GetPortNames(), offered)
        Assert.Equal(offered.Last(), Settings.Adapter_Port)
        ' Connecting on the chosen port then finds the two DS18B20 rows. The device of the other
        ' family gets none.
        Assert.Equal(2, form.lvwMain.Items.Count)
    End Sub

    <Fact>
    Public Sub FindGivesEachSensorARowAndMendsInvertedLimits()
        ' Both lists hold entries made of the ID, a plus sign, the value and a carriage return.
        Settings.CalibrationList = SensorB & "+-0.5" & vbCr
        Settings.nickNameList = SensorB & "+cellar" & vbCr
        WriteBus(SensorA & " 23.5 10 30", "5A00000123456701", SensorB & " 27.25 26 15")

        Dim form As FormMain = Start()

        ' Find replaces sensor A's inverted limits (upper 10, lower 30) with 52 and 0, both on the
        ' form and on the bus. Sensor B, though listed third, gets row 1 with its calibration and
        ' nickname.
        Assert.Equal({"0", "000002AB12CD", "-", "-", "-", "-", "0", "52", "0", ""}, Cells(form, 0))
        Assert.Equal({"1", "000002AB34EF", "-", "-", "-", "-", "-0.5", "26", "15", "cellar"}, Cells(form, 1))
        Assert.Equal(SensorA & " 23.5 52 0", File.ReadAllLines(Bus)(0))

        WriteBus(SensorA & " 23.5 10 30", SensorB & " 27.25 26 15")
        form.btnRefresh.PerformClick()
        Assert.Equal({"52", "0"}, Cells(form, 0).Skip(7).Take(2))
        Assert.Equal(SensorA & " 23.5 52 0", File.ReadAllLines(Bus)(0))
    End Sub

    <Fact>
    Public Sub FindReportsASensorThatCannotBeRead()
        ' The second line has a temperature but no limits. Find reports it with exactly one
        ' message and stops, so only sensor A, listed before it, gets a row.
        WriteBus(SensorA & " 23.5 30 10", "3D000002AB56EF28 20", SensorB & " 27.25 26 15")

        Dim form As FormMain = Start()

        Assert.Equal("Cannot reach the 1-Wire adapter or the device", Messages.Single())
        Assert.Equal(1, form.lvwMain.Items.Count)
    End Sub

    <Fact>
    Public Sub ASavedStopStartsWithTheTimersOff()
        Settings.rabReadOrStop = False
        ' Start is not used here, because it switches the timers off itself and would hide what
        ' the saved stop does.
        Dim form As FormMain = Global.TEMPer1W.My.MyProject.Forms.FormMain

        form.Show()

        Assert.True(form.rabStopRead.Checked)
        Assert.False(form.TimerReadTemperatrue.Enabled Or form.timSaveFileAndAlarm.Enabled)
    End Sub

    <Fact>
    Public Sub ReadingTakesOneSensorATickWithCalibrationMaxMinAndAverage()
        Settings.CalibrationList = SensorA & "+0.5" & vbCr
        Dim form As FormMain = Start()

        ' The first tick reads sensor A and the second reads sensor B. B's 27.25 is above its
        ' upper limit of 26, which turns its row red.
        Tick(form.TimerReadTemperatrue)
        Tick(form.TimerReadTemperatrue)
        Assert.Equal(Color.Red, form.lvwMain.Items(1).BackColor)
        WriteBus(SensorA & " 29 30 10", SensorB & " 27.25 26 15")
        ' The third tick reads A again. 29 plus the 0.5 calibration gives 29.5 as current and
        ' maximum, and the earlier 23.5 + 0.5 = 24 stays the minimum. The average is (24 + 29.5) /
        ' 2 = 26.75, and 29.5 lies inside 10 to 30, so the row turns green.
        Tick(form.TimerReadTemperatrue)

        Assert.Equal({"29.5", "29.5", "24", "26.75"}, Cells(form, 0).Skip(2).Take(4))
        Assert.Equal(Color.Green, form.lvwMain.Items(0).BackColor)
        Assert.Equal("27.25", Cells(form, 1)(2))
    End Sub

    <Fact>
    Public Sub ReadingAndStopSwitchTheTimersAndASensorGoneTurnsRed()
        Dim form As FormMain = Start()
        form.rabStopRead.Checked = True
        Assert.False(form.TimerReadTemperatrue.Enabled Or form.timSaveFileAndAlarm.Enabled)
        form.rabRead.Checked = True
        Assert.True(form.TimerReadTemperatrue.Enabled And form.timSaveFileAndAlarm.Enabled)
        form.nudInterval.Value = 3
        Assert.Equal(3000, form.TimerReadTemperatrue.Interval)

        WriteBus(SensorB & " 27.25 26 15")
        ' Sensor A is gone from the bus, so its tick leaves a dash and a red row.
        Tick(form.TimerReadTemperatrue)

        Assert.Equal("-", Cells(form, 0)(2))
        Assert.Equal(Color.Red, form.lvwMain.Items(0).BackColor)

        ' After a refresh and a tick on an empty bus, another thread must still be able to take
        ' and release the adapter's exclusive hold within two seconds.
        WriteBus()
        form.btnRefresh.PerformClick()
        Tick(form.TimerReadTemperatrue)
        Dim adapter As Object = GetType(FormMain).GetField("adapter", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form)
        Assert.True(Threading.Tasks.Task.Run(Sub()
                                 adapter.beginExclusive(True)
                                 adapter.endExclusive()
                             End Sub).Wait(2000))
    End Sub

    <Fact>
    Public Sub RefreshFindsAnAddedSensorAndAlarmingModeKeepsOnlyThoseOutsideTheirLimits()
        Dim form As FormMain = Start()
        WriteBus(SensorA & " 23.5 30 10", SensorB & " 27.25 26 15", "3D000002AB56EF28 20 25 5")

        form.btnRefresh.PerformClick()
        Assert.Equal(3, form.lvwMain.Items.Count)
        ' In alarming mode, three ticks read each sensor once. They drop the rows inside their
        ' limits, A at 23.5 and the new sensor at 20 within 25 to 5, and keep only B.
        form.rabAlarming.Checked = True
        Tick(form.TimerReadTemperatrue, 3)

        Assert.Equal({"000002AB34EF"}, form.lvwMain.Items.Cast(Of ListViewItem)().Select(Function(row) row.SubItems(1).Text))

        form.TabControl1.SelectedTab = form.tabSetting
        form.rabUnitF.Checked = True
        form.TabControl1.SelectedTab = form.tabRealData
        Tick(form.TimerReadTemperatrue, 3)
        Assert.Equal({"000002AB34EF"}, form.lvwMain.Items.Cast(Of ListViewItem)().Select(Function(row) row.SubItems(1).Text))
        ' With Fahrenheit chosen, the limits are entered in Fahrenheit.
        EditSensor(form, 0, "0", "80", "59", "cellar")
        Assert.Equal({"80", "59", "cellar"}, Cells(form, 0).Skip(7))
        WriteBus(SensorA & " 23.5 30 10", "3D000002AB56EF28 20 25 5")
        Tick(form.TimerReadTemperatrue, 3)
        Assert.Equal("-", Cells(form, 0)(2))
        Assert.Equal(Color.Red, form.lvwMain.Items(0).BackColor)
    End Sub

    <Fact>
    Public Sub StopHoldsThroughRefreshAndThroughASensorsOk()
        Dim form As FormMain = Start()
        form.rabStopRead.Checked = True
        form.rabRead.Checked = True
        form.btnRefresh.PerformClick()
        Assert.True(form.TimerReadTemperatrue.Enabled)

        form.rabStopRead.Checked = True
        form.btnRefresh.PerformClick()
        Assert.False(form.TimerReadTemperatrue.Enabled)
        EditSensor(form, 0, "0", "30", "10", "")
        Assert.False(form.TimerReadTemperatrue.Enabled)
    End Sub

    <Fact>
    Public Sub SensorOkWritesTheLimitsToTheSensorAndKeepsCalibrationAndNickName()
        Dim form As FormMain = Start()

        EditSensor(form, 1, "-0.5", "28", "12", "cellar")

        ' Only the two limit fields of sensor B's bus line change, and its temperature stays
        ' 27.25.
        Assert.Equal(SensorB & " 27.25 28 12", File.ReadAllLines(Bus)(1))
        Assert.Equal({"-0.5", "28", "12", "cellar"}, Cells(form, 1).Skip(6))
        Settings.Reload()
        Assert.Contains(SensorB & "+cellar", Settings.nickNameList)
        Assert.Contains(SensorB & "+-0.5", Settings.CalibrationList)
    End Sub

    <Fact>
    Public Sub SensorOkRefusesInvertedLimitsAndAMissingSelection()
        Dim form As FormMain = Start()
        form.rabStopRead.Checked = True
        form.rabRead.Checked = True

        ' Upper 5 below lower 20 is refused, the bus line is left as it was, and the reading timer
        ' stays on.
        EditSensor(form, 0, "0", "5", "20", "")
        Assert.Equal("The upper limit must not be below the lower limit", Messages.Last())
        Assert.Equal(SensorA & " 23.5 30 10", File.ReadAllLines(Bus)(0))
        Assert.True(form.TimerReadTemperatrue.Enabled)

        form.lvwMain.Items(0).Selected = False
        form.btnUpdateOK.PerformClick()
        Assert.Equal("Please select a device first", Messages.Last())
    End Sub

    <Fact>
    Public Sub FahrenheitConvertsReadingsAndLimitsBothWaysAndIsKept()
        Dim form As FormMain = Start()
        Tick(form.TimerReadTemperatrue)
        form.TabControl1.SelectedTab = form.tabSetting

        form.rabUnitF.Checked = True
        ' One tick read sensor A, and 23.5 × 1.8 + 32 = 74.3 shows with two decimals in all four
        ' reading columns. The limits 30 and 10 become 86 and 50.
        Assert.Equal({"74.30", "74.30", "74.30", "74.30", "0", "86", "50"}, Cells(form, 0).Skip(2).Take(7))
        form.rabUnitC.Checked = True
        Assert.Equal({"23.50", "23.50", "23.50", "23.50", "0", "30", "10"}, Cells(form, 0).Skip(2).Take(7))
        form.rabUnitF.Checked = True
        form.TabControl1.SelectedTab = form.tabRealData
        EditSensor(form, 0, "0", "95", "50", "")
        ' 95 °F and 50 °F are written to the sensor as 35 and 10 °C.
        Assert.Equal(SensorA & " 23.5 35 10", File.ReadAllLines(Bus)(0))

        form = Restart(form)
        Assert.True(form.rabUnitF.Checked)
        Assert.Equal({"95", "50"}, Cells(form, 0).Skip(7).Take(2))
    End Sub
End Class
