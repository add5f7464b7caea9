''' <summary>
''' Checks the two ways the interface language is chosen: the dialog shown at start while
''' firstRunProgramer is set, and the language box on the settings tab. Either must relabel the main
''' window at once and leave its sensor rows in place. Either must also be kept in the settings, so
''' that a restart opens in the chosen language.
''' </summary>
Public Class LanguageTests
    Inherits FormMainTest

    <Fact>
    Public Sub FirstStartAsksForTheLanguageOfTheMainWindow()
        Settings.firstRunProgramer = True
        Dim listed As New List(Of String)
        Answer(Of FormFirsSelectLanguage)(Sub(dialog)
                                              listed.AddRange(dialog.cboLanguageList.Items.Cast(Of DataRowView)().Select(Function(row) CStr(row("languageName"))))
                                              dialog.cboLanguageList.SelectedIndex = 1
                                              ' Return, as Mono handles it: a key press in the combo's text box drops the selection.
                                              Dim textBox As Object = GetType(ComboBox).GetField("textbox_ctrl", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog.cboLanguageList)
                                              GetType(TextBox).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(textBox, {New KeyPressEventArgs(ChrW(13))})
                                              dialog.btnLanguageOk.PerformClick()
                                          End Sub)

        Dim form As FormMain = Start()

        ' The dialog lists English first and Chinese second, so the index 1 picked in the answer
        ' is Chinese.
        Assert.Equal({"English", "简体中文"}, listed)
        Assert.Equal("实时数据", form.tabRealData.Text)
        Assert.Equal("编号", form.lvwMain.Columns(0).Text)
        ' With no row selected, OK gives the select-a-device message, which must already be in the
        ' chosen language.
        form.btnUpdateOK.PerformClick()
        Assert.Equal("请先选择一个设备", Messages.Last())
        ' The first-start dialog clears firstRunProgramer, so the restart goes straight to the
        ' main window, still in Chinese.
        Assert.False(Settings.firstRunProgramer)
        Assert.Equal("实时数据", Restart(form).tabRealData.Text)
    End Sub

    <Fact>
    Public Sub TheSettingsTabSwitchesTheLanguageAtOnceAndForTheNextStart()
        Dim form As FormMain = Start()
        form.TabControl1.SelectedTab = form.tabSetting

        form.cboLanguage.SelectedIndex = 1
        Assert.Equal({"设置", "昵称"}, {form.tabSetting.Text, form.lvwMain.Columns(9).Text})
        Assert.Equal(2, form.lvwMain.Items.Count)
        form.cboLanguage.SelectedIndex = 0
        Assert.Equal({"Setting", "NickName"}, {form.tabSetting.Text, form.lvwMain.Columns(9).Text})
        form.cboLanguage.SelectedIndex = 1

        form = Restart(form)
        Assert.Equal("实时数据", form.tabRealData.Text)
        Assert.Equal(1, form.cboLanguage.SelectedIndex)
    End Sub
End Class
