''' <summary>
''' Drives the main window's curve chart from the fixture's bus file. Reading ticks add one line per
''' DS18B20 sensor, titled by its row number. The clear button empties every line, and a refresh
''' afterwards leaves a single line. The 3D toolbar button switches the chart's view and saves that
''' choice for the next start.
''' </summary>
Public Class CurveTests
    Inherits FormMainTest

    <Fact>
    Public Sub EachSensorReadGrowsItsOwnCurveWhichClearEmptiesAndASearchDrops()
        Dim form As FormMain = Start()
        Dim chart As Steema.TeeChart.TChart = form.AxTChartMain

        ' Four ticks read each of the two sensors twice, one sensor a tick, so each line holds two
        ' points of its sensor's bus temperature.
        Tick(form.TimerReadTemperatrue, 4)
        Assert.Equal({"NO.0", "NO.1"}, chart.Series.Select(Function(line) line.Title))
        Assert.Equal({23.5, 23.5}, chart.Series(0).YValues)
        Assert.Equal({27.25, 27.25}, chart.Series(1).YValues)

        form.TabControl1.SelectedTab = form.tabCurve
        form.btnClearSeries.PerformClick()
        Assert.All(chart.Series, Sub(line) Assert.Empty(line.XValues))
        form.TabControl1.SelectedTab = form.tabRealData
        form.btnRefresh.PerformClick()
        Assert.Equal(1, chart.Series.Count)
    End Sub

    <Fact>
    Public Sub The3DButtonTogglesTheViewAndTheChoiceIsKept()
        Dim form As FormMain = Start()
        Dim button As ToolStripItem = form.AxTCmdA.Items.Cast(Of ToolStripItem)().Single(Function(item) "bView3D".Equals(item.Tag))

        GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form.AxTCmdA, {New ToolStripItemClickedEventArgs(button)})
        Assert.True(form.AxTChartMain.Aspect.View3D)
        WaitFor(Function() Settings.Is3D)
        Threading.Thread.Sleep(500)

        form = Restart(form)
        Assert.True(form.AxTChartMain.Aspect.View3D)
    End Sub
End Class
