''' <summary>
''' Starts FormMain through the base class helpers and checks its tabs, icon and listed sensor IDs,
''' then that a sensor's edited calibration and nickname return after a restart.
''' </summary>
Public Class StartAndCloseTests
    Inherits FormMainTest

    <Fact>
    Public Sub StartListsTheBusSensorsUnderFiveTabsAndTheIcon()
        Dim form As FormMain = Start()

        Assert.Equal(5, form.TabControl1.TabPages.Count)
        Assert.NotNull(form.Icon)
        Assert.Equal({"000002AB12CD", "000002AB34EF"}, form.lvwMain.Items.Cast(Of ListViewItem)().Select(Function(row) row.SubItems(1).Text))
    End Sub

    <Fact>
    Public Sub CloseStoresNickNamesAndCalibrationsForTheNextStart()
        Dim form As FormMain = Start()
        EditSensor(form, 1, "-0.5", "26", "15", "cellar")
        ' Blanking both settings lists before the restart means the values checked afterwards can
        ' only come from what closing the form stores.
        Settings.nickNameList = ""
        Settings.CalibrationList = ""

        form = Restart(form)

        ' The four edited values are expected after the first six cells of row 1.
        Assert.Equal({"-0.5", "26", "15", "cellar"}, Cells(form, 1).Skip(6))
    End Sub
End Class
