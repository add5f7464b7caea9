''' <summary>
''' Covers the timer that saves records and raises alarms. Reading ticks first give the sensors
''' values, and then save ticks write record files, play a sound, run a program or send mail to the
''' fixture's MailServer. In the fixture's bus, sensor B reads 27.25, above its upper limit of 26,
''' while sensor A's 23.5 lies inside 10 to 30. That split decides which sensors alarm.
''' </summary>
Public Class RecordAndAlarmTests
    Inherits FormMainTest

    Private Shared Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>The first column of each line of each record file in the folder, the oldest file first.</summary>
    Private Shared Function Numbers(ByVal folder As String) As String()()
        ' Files are ordered by last write time rather than by name, so the order follows when each
        ' file was written.
        Return Directory.GetFiles(folder).OrderBy(Function(name) File.GetLastWriteTimeUtc(name)).Select(Function(name) File.ReadAllLines(name).Select(Function(line) line.Split(","c)(0)).ToArray()).ToArray()
    End Function

    ''' <summary>Starts stopped, with e-mail alarms on and every mail field but the password filled in.</summary>
    Private Shared Function StartMailing(ByVal smtp As String) As FormMain
        Dim form As FormMain = Start()
        form.rabStopRead.Checked = True
        form.TabControl1.SelectedTab = form.tabAlarm
        form.chbSendEmail.Checked = True
        form.txtMailSMTP.Text = smtp
        form.txtMailEmail.Text = "sensors@example.com"
        form.txtMailUsername.Text = "sensors"
        form.txtMailReciveMail.Text = "keeper@example.com"
        Return form
    End Function

    <Fact>
    Public Sub RecordingWritesARowPerSensorEachIntervalIntoTheChosenFolderAndStartsNewFiles()
        Dim first As String = NewFolder(), second As String = NewFolder()
        Settings.RecordDirectroy = first
        Dim form As FormMain = Start()
        form.TabControl1.SelectedTab = form.tabSetting
        form.cboPerItemsNum.Text = "2"
        form.btnPerItemsAFile.PerformClick()
        Tick(form.TimerReadTemperatrue, 2)

        ' Sixteen save ticks write two records of one row per sensor, numbered 1, 1, 2, 2 under
        ' the NO header. That fills the file at the two items per file set above.
        Tick(form.timSaveFileAndAlarm, 16)
        form.txtSaveDirectory.Text = second
        Answer(Of Form)(Sub(dialog) dialog.Controls.OfType(Of Button)().First(Function(button) button.Text = "OK").PerformClick())
        ' OK on the folder dialog keeps the folder typed into txtSaveDirectory, which is then
        ' saved to RecordDirectroy.
        form.btnRecorBrowse.PerformClick()
        ' After the switch, sixteen more ticks start a new file in the second folder rather than
        ' adding to the full one in the first.
        Tick(form.timSaveFileAndAlarm, 16)
        ' The pause puts over a second between the two files in the second folder, which Numbers
        ' orders by last write time.
        Threading.Thread.Sleep(1100)
        ' Eight more ticks add one record, rows 1 and 1, to a third file.
        Tick(form.timSaveFileAndAlarm, 8)

        Assert.Equal({New String() {"NO ", "1", "1", "2", "2"}}, Numbers(first))
        Assert.Equal({New String() {"NO ", "1", "1", "2", "2"}, New String() {"NO ", "1", "1"}}, Numbers(second))
        ' The third line is sensor B's row of record 1. Column 1 holds its ID without the first
        ' two and last two characters, column 3 holds its reading, and column 4 is empty.
        Dim row() As String = File.ReadAllLines(Directory.GetFiles(first)(0))(2).Split(","c)
        Assert.Equal({"000002AB34EF", "27.25", ""}, {row(1), row(3), row(4)})
        Assert.Equal(second, Settings.RecordDirectroy)
        Assert.Equal(2, Settings.saveFileItems)
    End Sub

    <Fact>
    Public Sub ItemsPerFileOutsideOneTo65535ResetsTheBox()
        Dim form As FormMain = Start()
        form.TabControl1.SelectedTab = form.tabSetting
        form.cboPerItemsNum.Text = "70000"

        form.btnPerItemsAFile.PerformClick()

        ' Out-of-range input puts 10000 back in the box, but saveFileItems keeps the 5000 it holds
        ' after Settings.Reset.
        Assert.Equal("10000", form.cboPerItemsNum.Text)
        Assert.Equal("please input a num between 1 and 65535", Messages.Last())
        Assert.Equal(5000, Settings.saveFileItems)
    End Sub

    <Fact>
    Public Sub TheSensorJustReadOutsideItsLimitsPlaysTheSoundAndRunsTheProgram()
        Dim folder As String = NewFolder()
        Dim wave As String = Path.Combine(folder, "alarm.wav")
        Dim program As String = Path.Combine(folder, "alarm.sh")
        Dim ran As String = Path.Combine(folder, "ran")
        File.WriteAllBytes(wave, {82, 73, 70, 70, 38, 0, 0, 0, 87, 65, 86, 69, 102, 109, 116, 32, 16, 0, 0, 0, 1, 0, 1, 0, 64, 31, 0, 0, 64, 31, 0, 0, 1, 0, 8, 0, 100, 97, 116, 97, 2, 0, 0, 0, 128, 128})
        ' The script only creates the file named by ran, so that file's existence shows the
        ' program was run.
        File.WriteAllText(program, "#!/bin/sh" & vbLf & "touch '" & ran & "'" & vbLf)
        Shell("chmod +x " & program, AppWinStyle.Hide, True)
        Dim form As FormMain = Start()
        form.TabControl1.SelectedTab = form.tabAlarm

        form.chbAlarmSound.Checked = True
        form.chbAlarmExecuteApp.Checked = True
        Assert.True(form.gboxAlarmSound.Enabled And form.gboxAlamExeFile.Enabled)
        form.txtAWaveFile.Text = "alarm.wav"
        Answer(Of Form)(Sub(dialog) dialog.Controls.OfType(Of Button)().First(Function(button) button.Text = "Cancel").PerformClick())
        form.btnAWaveFileBrowse.PerformClick()
        ' Both sides are joined to the startup path, so the check holds whether the box kept the
        ' bare name or a full path under the startup folder.
        Assert.Equal(Path.Combine(Application.StartupPath, "alarm.wav"), Path.Combine(Application.StartupPath, form.txtAWaveFile.Text))
        AnswerFile(wave)
        form.btnAWaveFileBrowse.PerformClick()
        AnswerFile(program)
        form.btnAExeFileBrowse.PerformClick()
        ' The wave file's access time is set back to 2000 so that the wait below can see when the
        ' alarm has read it.
        File.SetLastAccessTime(wave, New Date(2000, 1, 1))
        ' The second read tick reads sensor B, which is above its limit, so the single save tick
        ' after it raises the alarm.
        Tick(form.TimerReadTemperatrue, 2)
        Tick(form.timSaveFileAndAlarm)

        WaitFor(Function() File.Exists(ran) And File.GetLastAccessTime(wave).Year > 2000)
        Assert.True(File.Exists(ran))
        Assert.True(File.GetLastAccessTime(wave).Year > 2000)
        Settings.Reload()
        Assert.Equal({wave, program}, {Settings.AWaveFile, Settings.AExeFile})
        Assert.True(Settings.AlarmSound And Settings.AlarmExecureFile)
    End Sub

    <Fact>
    Public Sub SeriateSendingMailsEverySensorEachIntervalAndKeepsTheMailSettings()
        Using server As New MailServer()
            Dim form As FormMain = StartMailing("127.0.0.1")
            form.txtMailPassword.Text = "secret"
            form.rabSeriateSending.Checked = True
            form.btnSaveMailConfig.PerformClick()
            Tick(form.TimerReadTemperatrue, 2)

            ' Sixty-one save ticks send exactly one mail, and in seriate mode it names both
            ' sensors, whatever their limits.
            Tick(form.timSaveFileAndAlarm, 61)

            Dim mail As String = server.Mails.Single()
            Assert.Contains("To: keeper@example.com", mail)
            Assert.Contains("Address:000002AB12CD TEMP:23.5", mail)
            Assert.Contains("Address:000002AB34EF TEMP:27.25", mail)
            Assert.Equal("send count:1", form.labSendEmailCount.Text)
            Settings.Reload()
            Assert.Equal({"127.0.0.1", "sensors", "keeper@example.com"}, {Settings.MailSMTP, Settings.MailUserName, Settings.MailReciveEmail})
            Assert.True(Settings.MailSendTypeSericeORLimite)
        End Using
    End Sub

    <Fact>
    Public Sub OverLimitSendingMailsOnlyTheSensorsOutsideTheirLimitsOnceNoFieldIsEmpty()
        Using server As New MailServer()
            Dim form As FormMain = StartMailing("")
            form.rabOverLimiteSending.Checked = True
            Tick(form.TimerReadTemperatrue, 2)

            ' With the SMTP box empty, 61 ticks set an error on it through eProviderEmail and send
            ' nothing.
            Tick(form.timSaveFileAndAlarm, 61)
            Assert.Equal("here must be input right info", form.eProviderEmail.GetError(form.txtMailSMTP))
            Assert.Empty(server.Mails)
            form.txtMailSMTP.Text = "127.0.0.1"
            ' Once the box is filled, the next 61 ticks send one mail naming only sensor B and
            ' clear the error. The password is still empty, and the fixture's server asks for no
            ' sign-in.
            Tick(form.timSaveFileAndAlarm, 61)

            Dim mail As String = server.Mails.Single()
            Assert.Contains("Address:000002AB34EF", mail)
            Assert.DoesNotContain("000002AB12CD", mail)
            Assert.Equal("", form.eProviderEmail.GetError(form.txtMailSMTP))
        End Using
    End Sub

    <Fact>
    Public Sub TheDemoMailAccountIsRefusedAfterTwentyMails()
        ' A count of 21 is past the demo account's limit of 20. Ticking chbAutoTest is therefore
        ' undone with a message, and the SMTP box stays empty.
        Settings.TestEmailCount = 21
        Dim form As FormMain = Start()
        form.TabControl1.SelectedTab = form.tabAlarm
        form.chbSendEmail.Checked = True

        form.chbAutoTest.Checked = True

        Assert.False(form.chbAutoTest.Checked)
        Assert.Equal("You can only use the test e-mail 20 times", Messages.Last())
        Assert.Equal("", form.txtMailSMTP.Text)
    End Sub
End Class
