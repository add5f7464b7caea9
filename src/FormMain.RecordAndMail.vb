' Handles the form's periodic recording, alarm and mail work, plus the settings handlers,
' list-view and chart upkeep, and numeric helpers. Each tick of timSaveFileAndAlarm may append one
' batch of readings from arrDevice to a CSV file through saveData2File. The tick also sounds the
' alarm when the current device is out of range, and it periodically emails either every lvwMain
' row or only the out-of-range devices. The tick counters saveFileTimeCount and sendMailCount, the
' batch number ListNo and the current file name dataFileName are form-level state that these
' methods share. The lvwMain column order built in cboLanguage_SelectedIndexChanged and
' updateLvwMainInfo is what the mail body and row lookups index into.
Imports System.Data.OleDb
Imports System
Imports System.Net.Mail
Imports System.Net.Mime
Imports System.IO
Imports System.Net.Sockets
Imports System.ComponentModel
Imports System.Media
Imports TEMPer1W.ConstVariable
Imports Steema.TeeChart
Imports System.Runtime.InteropServices

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing until isFormLoadOver is set. Any exception inside is caught and dropped, which
    ''' ends that tick with no message and skips the counter increments that follow the failing
    ''' step.
    ''' </summary>
    Private Sub timSaveFileAndAlarm_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timSaveFileAndAlarm.Tick
        If isFormLoadOver Then
            Try
                ' The counter is tested before it is incremented, so with numRecordInterval = 3
                ' the counts run 1, 2, 3 and the fourth tick saves and restarts at 0, giving a
                ' save every third tick after the first. Saving also needs rabRead checked.
                If saveFileTimeCount >= numRecordInterval.Value Then
                    saveFileTimeCount = 0
                    If rabRead.Checked Then
                        Call saveData2File()
                    End If
                End If
                ' Collects the addresses of every device whose TEMP is strictly above UpperLimit
                ' or strictly below LowerLimit; a reading equal to a limit does not alarm.
                ' alarmIndex ends equal to alarmAddress.Count.
                Dim alarmIndex As Integer
                alarmIndex = 0
                Dim alarmAddress As New ArrayList()
                For i As Integer = 0 To arrDevice.Count - 1
                    Dim dev As CDvice = arrDevice(i)
                    If dev.TEMP > dev.UpperLimit Or dev.TEMP < dev.LowerLimit Then
                        alarmAddress.Add(dev.DeviceAddress)
                        alarmIndex = alarmIndex + 1
                    End If
                Next
                ' Picks the device at turnNO - 1, or index 0 when turnNO is 0, so only that one
                ' device can start the alarm sound and program on this tick.
                Dim newDev As CDvice
                If turnNO = 0 Then
                    newDev = arrDevice(turnNO)
                Else
                    newDev = arrDevice(turnNO - 1)
                End If
                ' Exit For makes AlarmWavAndExeFile run at most once per tick even if the address
                ' appears more than once.
                For i As Integer = 0 To alarmIndex - 1
                    If newDev.DeviceAddress = alarmAddress(i) Then
                        AlarmWavAndExeFile()
                        Exit For
                    End If
                Next

                saveFileTimeCount = saveFileTimeCount + 1
                ' start sending mail process.
                If sendMailCount >= numSendMailInterval.Value * 60 Then
                    ' numSendMailInterval is multiplied by 60, so a value of 5 means 300 ticks
                    ' between mail attempts. The counter is reset before the checks below, so an
                    ' early Exit Sub still restarts the wait.
                    sendMailCount = 0
                    Dim tmpHtmlMessage As String = ""
                    If rabSeriateSending.Checked And chbSendEmail.Checked Then
                        If lvwMain.Items.Count < 1 Then
                            Exit Sub
                        End If
                        ' In auto-test mode, a persisted TestEmailCount of exactly 21 switches
                        ' auto-test off and shows a notice. The mail is still sent this time, but
                        ' the count stops growing afterwards.
                        If chbAutoTest.Checked And My.Settings.TestEmailCount = 21 Then
                            chbAutoTest.Checked = False
                            MessageBox.Show(indexHtValue(htShowText, "Only20Emial"), indexHtValue(htShowText, "Information"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        ' Builds the body from the displayed text of columns 0, 1, 2 and 9, so
                        ' rows shown with "-" send "-" rather than a number. Entries are separated
                        ' by "<br>" for HTML display.
                        For Each LvwItemOne As ListViewItem In lvwMain.Items
                            tmpHtmlMessage = tmpHtmlMessage & "NO:" & LvwItemOne.SubItems(0).Text & " " _
                             & "Address:" & LvwItemOne.SubItems(1).Text & " " _
                             & "TEMP:" & LvwItemOne.SubItems(2).Text & " " _
                             & "NickName:" & LvwItemOne.SubItems(9).Text & " <br> "
                        Next
                        If tmpHtmlMessage = "" Then
                            Exit Sub
                        End If

                        'end message
                        If txtMailSMTP.Text = "" Then
                            ' All three fields must be non-empty; the first blank one gets an
                            ' ErrorProvider mark and the mail is skipped. Fields that pass have
                            ' their marks cleared. The password and recipient fields are not
                            ' checked.
                            eProviderEmail.SetError(txtMailSMTP, "here must be input right info")
                            Exit Sub
                        Else
                            eProviderEmail.SetError(txtMailSMTP, "")
                        End If
                        If txtMailUsername.Text = "" Then
                            eProviderEmail.SetError(txtMailUsername, "Is null")
                            Exit Sub
                        Else
                            eProviderEmail.SetError(txtMailUsername, "")
                        End If
                        If txtMailEmail.Text = "" Then
                            eProviderEmail.SetError(txtMailEmail, "Is null")
                            Exit Sub
                        Else
                            eProviderEmail.SetError(txtMailEmail, "")
                        End If

                        ' The subject is "USB9097 " plus the user prefix. Only successful sends
                        ' raise MailSuccess and, in auto-test mode, the persisted TestEmailCount.
                        If SendEmail.sendEmail(txtMailSMTP.Text, txtMailEmail.Text, txtMailUsername.Text, txtMailPassword.Text, "USB9097 " & txtMailPerfix.Text, tmpHtmlMessage, txtMailReciveMail.Text) Then
                            MailSuccess = MailSuccess + 1
                            labSendEmailCount.Text = indexHtValue(htShowText, "sendCount") & MailSuccess
                            If chbAutoTest.Checked Then
                                My.Settings.TestEmailCount = My.Settings.TestEmailCount + 1
                            End If
                        Else
                            MsgBox(indexHtValue(htShowText, "sendFaild"))
                        End If
                    ElseIf rabOverLimiteSending.Checked And chbSendEmail.Checked Then
                        If lvwMain.Items.Count < 1 Then
                            Exit Sub
                        End If
                        ' Lists only the devices found out of range earlier in this tick. With no
                        ' alarms the body stays empty and the Exit Sub below skips the mail.
                        For i As Integer = 0 To alarmIndex - 1
                            Dim dev As CDvice
                            For j As Integer = 0 To arrDevice.Count - 1
                                dev = arrDevice(j)
                                If dev.DeviceAddress = alarmAddress(i) Then
                                    Exit For
                                End If
                            Next
                            ' Substring(2, 12) needs DeviceAddress to be at least 14 characters
                            ' and shows characters 3 through 14. The body uses the raw TEMP value,
                            ' unlike the formatted list-view text.
                            tmpHtmlMessage = tmpHtmlMessage & "Alarm NO:" & CStr(dev.DeviceNO) & " " _
                                          & "Address:" & dev.DeviceAddress.Substring(2, 12) & " " _
                                          & "TEMP:" & CStr(dev.TEMP) & " " _
                                          & "NickName:" & dev.NickName & " <br> "
                        Next
                        If tmpHtmlMessage = "" Then
                            Exit Sub
                        End If
                        ' end message 
                        If txtMailSMTP.Text = "" Then
                            eProviderEmail.SetError(txtMailSMTP, "here must be input right info")
                            Exit Sub
                        Else
                            eProviderEmail.SetError(txtMailSMTP, "")
                        End If
                        If txtMailUsername.Text = "" Then
                            eProviderEmail.SetError(txtMailUsername, "Is null")
                            Exit Sub
                        Else
                            eProviderEmail.SetError(txtMailUsername, "")
                        End If
                        If txtMailEmail.Text = "" Then
                            eProviderEmail.SetError(txtMailEmail, "Is null")
                            Exit Sub
                        Else
                            eProviderEmail.SetError(txtMailEmail, "")
                        End If

                        If SendEmail.sendEmail(txtMailSMTP.Text, txtMailEmail.Text, txtMailUsername.Text, txtMailPassword.Text, "USB9097 " & txtMailPerfix.Text, tmpHtmlMessage, txtMailReciveMail.Text) Then
                            MailSuccess = MailSuccess + 1
                            labSendEmailCount.Text = indexHtValue(htShowText, "sendCount") & MailSuccess
                            If chbAutoTest.Checked Then
                                My.Settings.TestEmailCount = My.Settings.TestEmailCount + 1
                            End If
                        Else
                            MsgBox(indexHtValue(htShowText, "sendFaild"))
                        End If
                    End If
                End If
                ' Increments after the mail check, so the interval runs from the tick that reset
                ' it.
                sendMailCount = sendMailCount + 1
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Appends one batch to the CSV file, one row per device in arrDevice order, and does nothing
    ''' while lvwMain has no rows. A batch shares one ListNo, so ListNo counts batches rather than
    ''' devices.
    ''' </summary>
    Public Sub saveData2File()
        If lvwMain.Items.Count < 1 Then
        Else
            Dim s As String
            Dim savFile As String
            savFile = String.Empty
            s = String.Empty

            savFile = saveFileDirectroy
            ' The file name is fixed on the first save and kept across calls.
            If dataFileName = String.Empty Then
                ' The parts of the name are not zero-padded, so month 3 gives "3M" rather than
                ' "03M".
                dataFileName = savFile & "\" & "USB9097_" & CStr(Date.Now.Year) & "Y" _
                                                          & CStr(Date.Now.Month) & "M" _
                                                          & CStr(Date.Now.Day) & "D" _
                                                          & CStr(Date.Now.Hour) & "h" _
                                                          & CStr(Date.Now.Minute) & "m" _
                                                          & CStr(Date.Now.Second) & "s"
                dataFileName = dataFileName & ".csv"
            End If
            If Not My.Computer.FileSystem.DirectoryExists(savFile) Then
                My.Computer.FileSystem.CreateDirectory(savFile)
            End If

            ' cboPerItemsNum caps the batches per file. With 100, batches 1 to 100 share a file
            ' and the 101st starts a new one at ListNo 1. Val returns 0 for non-numeric text,
            ' which makes every save start a new file. Two rollovers within the same second
            ' produce the same name, so the second batch is appended to the existing file without
            ' a header.
            If ListNo > Val(cboPerItemsNum.Text) Then
                ListNo = 1
                dataFileName = savFile & "\" & "USB9097_" & CStr(Date.Now.Year) & "Y" _
                                                         & CStr(Date.Now.Month) & "M" _
                                                         & CStr(Date.Now.Day) & "D" _
                                                         & CStr(Date.Now.Hour) & "h" _
                                                         & CStr(Date.Now.Minute) & "m" _
                                                         & CStr(Date.Now.Second) & "s"
                dataFileName = dataFileName & ".csv"
            End If
            ' A missing file, whether new, rolled over or deleted meanwhile, gets the header row
            ' and restarts numbering at 1.
            If Not File.Exists(dataFileName) Then
                ListNo = 1
                My.Computer.FileSystem.WriteAllText(dataFileName, "NO ,Address,Time ,TEMP,NickName" & vbCrLf, True)
            End If
            ' The header ends with CRLF while data rows end with a bare LF (Chr(10)). Date.Now is
            ' written in the current culture's format.
            For i As Integer = 0 To arrDevice.Count - 1
                Dim dev As CDvice = arrDevice(i)
                s = s & ListNo & "," _
                    & dev.DeviceAddress.Substring(2, 12) & "," _
                    & Date.Now & "," _
                    & dev.TEMP & "," _
                    & dev.NickName & Chr(10)
            Next
            My.Computer.FileSystem.WriteAllText(dataFileName, s, True)
            ListNo = ListNo + 1
        End If
    End Sub
    ''' <summary>
    ''' Cancelling the dialog leaves SelectedPath at the starting folder, so the directory stays the
    ''' same.
    ''' </summary>
    Private Sub btnRecorBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecorBrowse.Click
        Dim Dir As String = txtSaveDirectory.Text
        Dim folderDialog As FolderBrowserDialog
        folderDialog = New FolderBrowserDialog
        With folderDialog
            .Description = indexHtValue(htShowText, "selectDir")
            .SelectedPath = Dir
            .ShowDialog()
            Dir = .SelectedPath
            .Dispose()
        End With
        folderDialog = Nothing
        txtSaveDirectory.Text = Dir
        ' Clearing dataFileName makes the next save create a fresh timestamped file in the chosen
        ' folder, even when the folder did not change.
        dataFileName = String.Empty
        saveFileDirectroy = Dir
        My.Settings.RecordDirectroy = Dir
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' The dialog starts at the stored name resolved against the application folder.
    ''' </summary>
    Private Sub btnAWaveFileBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAWaveFileBrowse.Click
        Dim fileName As String = txtAWaveFile.Text
        Dim openFile As OpenFileDialog = New OpenFileDialog()
        With openFile
            .FileName = Path.Combine(Application.StartupPath, fileName)
            .Filter = "wave files|*.wav"
        End With
        openFile.ShowDialog()
        If openFile.FileName <> "" Then
            ' Removes the application folder prefix, so the stored path is relative when the wave
            ' file lies under it and absolute otherwise.
            txtAWaveFile.Text = openFile.FileName.Replace(Application.StartupPath & "\", "")
            My.Settings.AWaveFile = txtAWaveFile.Text
            My.Settings.Save()
        End If
    End Sub

    ''' <summary>
    ''' Runs on both check and uncheck, so switching to Fahrenheit arrives here with rabUnitC
    ''' unchecked and takes the C-to-F branch. Current, max, min, average and both limits are
    ''' converted in place; CalibrationTEMP is not.
    ''' </summary>
    Private Sub rabUnitC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rabUnitC.CheckedChanged
        If rabUnitC.Checked Then
            For i As Integer = 0 To arrDevice.Count - 1
                Dim dev As CDvice = arrDevice(i)
                ' Devices still waiting for their first reading keep their values unconverted.
                If Not dev.IsFirstData Then
                    dev.TEMP = TempFtoC(dev.TEMP)
                    dev.MaxTEMP = TempFtoC(dev.MaxTEMP)
                    dev.MinTEMP = TempFtoC(dev.MinTEMP)
                    dev.AvgTEMP = TempFtoC(dev.AvgTEMP)
                    dev.UpperLimit = TempFtoC(dev.UpperLimit)
                    dev.LowerLimit = TempFtoC(dev.LowerLimit)
                End If
            Next
        Else
            For i As Integer = 0 To arrDevice.Count - 1
                Dim dev As CDvice = arrDevice(i)
                If Not dev.IsFirstData Then
                    dev.TEMP = TempCtoF(dev.TEMP)
                    dev.MaxTEMP = TempCtoF(dev.MaxTEMP)
                    dev.MinTEMP = TempCtoF(dev.MinTEMP)
                    dev.AvgTEMP = TempCtoF(dev.AvgTEMP)
                    dev.UpperLimit = TempCtoF(dev.UpperLimit)
                    dev.LowerLimit = TempCtoF(dev.LowerLimit)
                End If
            Next
        End If
        updateLvwMainInfo()
        Unit_COrF = rabUnitC.Checked
        My.Settings.UnitCOrF = rabUnitC.Checked
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' Celsius to Fahrenheit, for example 100 gives 100 * 1.8 + 32 = 212.
    ''' </summary>
    Public Function TempCtoF(ByVal temp As Double) As Double
        Return temp * 1.8 + 32
    End Function
    ''' <summary>
    ''' The inverse of TempCtoF, for example 212 gives (212 - 32) / 1.8 = 100. Repeated round trips
    ''' can drift by floating-point rounding.
    ''' </summary>
    Public Function TempFtoC(ByVal temp As Double) As Double
        Return (temp - 32) / 1.8
    End Function

    ''' <summary>
    ''' Unlike the wave file, the program path is stored absolute.
    ''' </summary>
    Private Sub btnAExeFileBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAExeFileBrowse.Click
        Dim openFile As OpenFileDialog = New OpenFileDialog()
        With openFile
            .FileName = txtAExeFile.Text
            .Filter = "Exe files|*.exe"
        End With
        openFile.ShowDialog()
        If openFile.FileName <> "" Then
            txtAExeFile.Text = openFile.FileName
            My.Settings.AExeFile = openFile.FileName
            My.Settings.Save()
        End If
    End Sub

    ''' <summary>
    ''' When auto-test is on, the server and account fields are not written, so the previously saved
    ''' values stay in My.Settings.
    ''' </summary>
    Private Sub btnSaveMailConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveMailConfig.Click
        My.Settings.TestEmailFlag = chbAutoTest.Checked
        If Not chbAutoTest.Checked Then
            My.Settings.MailSMTP = txtMailSMTP.Text
            My.Settings.MailEmail = txtMailEmail.Text
            My.Settings.MailUserName = txtMailUsername.Text
            My.Settings.MailPassword = txtMailPassword.Text
            My.Settings.MailReciveEmail = txtMailReciveMail.Text
            My.Settings.MailSubjecPerfix = txtMailPerfix.Text
        End If
        My.Settings.MailSendTypeSericeORLimite = rabSeriateSending.Checked
        My.Settings.Save()
        MessageBox.Show("save success")
    End Sub

    ''' <summary>
    ''' Each change is written to My.Settings at once; the tick handler reads
    ''' numSendMailInterval.Value directly.
    ''' </summary>
    Private Sub numSendMailInterval_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numSendMailInterval.ValueChanged
        My.Settings.MailSendInterval = CInt(numSendMailInterval.Value)
        My.Settings.Save()
    End Sub

    Private Sub numRecordInterval_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numRecordInterval.ValueChanged
        My.Settings.RecordInterval = CInt(numRecordInterval.Value)
        My.Settings.Save()
    End Sub

    Private Sub rabSeriateSending_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rabSeriateSending.CheckedChanged
        My.Settings.MailSendTypeSericeORLimite = rabSeriateSending.Checked
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Ignored during form load. Rebuilds the column headers in the chosen language.
    ''' </summary>
    Private Sub cboLanguage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLanguage.SelectedIndexChanged
        If isFormLoadOver Then
            Me.Invalidate()
            WriteDefaultLanguage(cboLanguage.SelectedValue)
            getNames(Me, cboLanguage.SelectedValue)
            htShowText = ReadShowTextResource(Me.Name, cboLanguage.SelectedValue)
            ' The ten columns are added in a fixed order, and their indices 0 to 9 are the
            ' SubItems indices used by updateLvwMainInfo, the mail body and firstRefreshLvwAll.
            ' Reordering them changes what those read.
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
            ' Columns.Clear leaves the rows in place, so the list is rebuilt to match the new
            ' headers.
            updateLvwMainInfo()
            languageMenuChangeText()
        End If
    End Sub

    ''' <summary>
    ''' Removes the first row whose column 1 equals the full DeviceAddress. Rows built by
    ''' updateLvwMainInfo show a shortened address there and never match; rows added by
    ''' AddOneDeviceToLvwAll do.
    ''' </summary>
    Private Sub firstRefreshLvwAll(ByVal dev As CDvice)
        For Each lvsi As ListViewItem In lvwMain.Items
            If lvsi.SubItems(1).Text = dev.DeviceAddress Then
                lvwMain.Items.Remove(lvsi)
                ' Leaving the loop right after Remove keeps the For Each from going on over the
                ' changed collection.
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Clears and rebuilds every row from arrDevice, so any rows added by other means are replaced.
    ''' </summary>
    Public Sub updateLvwMainInfo()
        lvwMain.Items.Clear()
        For i As Integer = 0 To arrDevice.Count - 1
            Dim dev As CDvice = arrDevice(i)
            Dim lvsi As New ListViewItem(dev.DeviceNO)
            lvsi.SubItems.Add(dev.DeviceAddress.Substring(2, 12))
            ' The "00.00" format pads to two integer digits and rounds to two decimals, so 5.3
            ' shows as "05.30" and -3.456 as "-03.46".
            lvsi.SubItems.Add(Format(dev.TEMP, "00.00"))
            lvsi.SubItems.Add(Format(dev.MaxTEMP, "00.00"))
            lvsi.SubItems.Add(Format(dev.MinTEMP, "00.00"))
            lvsi.SubItems.Add(Format(dev.AvgTEMP, "00.00"))

            ' Calibration and limits use plain ToString, with no fixed decimals.
            lvsi.SubItems.Add(dev.CalibrationTEMP.ToString)
            lvsi.SubItems.Add(dev.UpperLimit.ToString)
            lvsi.SubItems.Add(dev.LowerLimit.ToString)
            If dev.NickName Is Nothing Or dev.NickName = "" Then
                lvsi.SubItems.Add("")
            Else
                lvsi.SubItems.Add(dev.NickName)
            End If

            ' Rows with AliveTime below -1 are drawn red, and every value column, nickname
            ' included, shows "-".
            If dev.AliveTime < -1 Then
                lvsi.BackColor = Color.Red
                lvsi.SubItems(2).Text = "-"
                lvsi.SubItems(3).Text = "-"
                lvsi.SubItems(4).Text = "-"
                lvsi.SubItems(5).Text = "-"

                lvsi.SubItems(6).Text = "-"
                lvsi.SubItems(7).Text = "-"
                lvsi.SubItems(8).Text = "-"
                lvsi.SubItems(9).Text = "-"
            Else
                lvsi.BackColor = Color.White
            End If
            lvwMain.Items.Add(lvsi)
        Next
    End Sub
    ''' <summary>
    ''' Builds a twelve-column row with the full address in column 1, "-" in column 9 and the
    ''' nickname in column 11. Code that reads SubItems(9), such as the list-based mail body, sees
    ''' "-" for these rows until updateLvwMainInfo rebuilds the list.
    ''' </summary>
    Public Sub AddOneDeviceToLvwAll(ByVal newDev As CDvice)

        Dim lvsi As New ListViewItem(newDev.DeviceNO.ToString)
        lvsi.SubItems.Add(newDev.DeviceAddress)
        lvsi.SubItems.Add(newDev.TEMP.ToString)
        lvsi.SubItems.Add(newDev.MaxTEMP.ToString)
        lvsi.SubItems.Add(newDev.MinTEMP.ToString)
        lvsi.SubItems.Add(newDev.AvgTEMP.ToString)

        lvsi.SubItems.Add(newDev.CalibrationTEMP.ToString)
        lvsi.SubItems.Add(newDev.UpperLimit.ToString)
        lvsi.SubItems.Add(newDev.LowerLimit.ToString)
        lvsi.SubItems.Add("-")

        lvsi.SubItems.Add("")
        lvsi.SubItems.Add(newDev.NickName)
        lvwMain.Items.Add(lvsi)

    End Sub
    ''' <summary>
    ''' Assigns the device a chart series index and gives it a title. lastCurveNO counts the series
    ''' handed out, and the index stored on the device is always the value lastCurveNO had on entry.
    ''' </summary>
    Public Sub AddCurveByType(ByVal newDev As CDvice)
        Dim dev As CDvice
        ' If no address matches, dev is left holding the last device in arrDevice.
        For i As Integer = 0 To arrDevice.Count - 1
            dev = arrDevice(i)
            If dev.DeviceAddress = newDev.DeviceAddress Then
                Exit For
            End If
        Next
        Dim rd As New Random()
        ' The first device reuses the chart's existing series 0.
        If lastCurveNO = 0 Then
            dev.CurveNOTemp = 0
            AxTChartMain.Series(dev.CurveNOTemp).Title = "NO." & newDev.DeviceNO
        Else
            ' Later devices clone series 0, and the series at index lastCurveNO is then addressed,
            ' so indices 0 to lastCurveNO - 1 must already be in use.
            AxTChartMain.Series(0).Clone()
            dev.CurveNOTemp = lastCurveNO
            ' Random colour, with red in 0 to 253 and green and blue in 0 to 254.
            AxTChartMain.Series(dev.CurveNOTemp).Color = System.Drawing.Color.FromArgb(rd.Next(254), rd.Next(255), rd.Next(255))
            AxTChartMain.Series(dev.CurveNOTemp).Title = "NO." & newDev.DeviceNO
        End If
        dev.CurveNOTemp = lastCurveNO
        lastCurveNO = lastCurveNO + 1
    End Sub

    ''' <summary>
    ''' Computes the dew point from relative humidity inHum (percent) and temperature. Let x =
    ''' 7.5T/(237.3 + T) + log10(RH) - 2; the result is 237.3x/(7.5 - x).
    ''' </summary>
    Public Function DewPoint(ByVal inHum As Double, ByVal temp As Double) As Double
        Dim dev As New Decimal(inHum)
        Dim beta As Decimal
        Dim TA As New Decimal(temp)
        ' The 0.66077 offset cancels in the return line, because 8.16077 - 0.66077 = 7.5. For RH =
        ' 100 and T = 20, x = 150/257.3 ≈ 0.583, and 237.3 × 0.583 / 6.917 ≈ 20, so saturated
        ' air's dew point equals its temperature.
        beta = 0.66077 + (7.5 * (Convert.ToDouble(TA)) / (237.3 + (Convert.ToDouble(TA)))) + (Math.Log10(Convert.ToDouble(dev)) - 2)
        Return ((Convert.ToDouble(beta) - 0.66077) * 237.3) / (8.16077 - (Convert.ToDouble(beta)))
    End Function

    ''' <summary>
    ''' Decodes a byte from the bit string produced by Dec2Bin. The first character is the sign, the
    ''' next three the whole part (0 to 7) and the last four the tenths digit. For "10110101", x1 =
    ''' 3 and x2 = 5, giving -3.5.
    ''' </summary>
    Public Function getRestoreData(ByVal data As Byte) As Double
        Dim value As String
        Dim result As Double
        Dim x1, x2 As Integer
        value = Dec2Bin(data)
        x1 = Bin2Dec("00000" & Strings.Right(Strings.Left(value, 4), 3))
        x2 = Bin2Dec("0000" & Strings.Right(value, 4))
        ' A tenths nibble above 9 is not a decimal digit. That branch never assigns the return
        ' value, so the function returns 0.
        If x2 > 9 Then
            result = 0
        Else
            result = x1 + x2 * 0.1
            If Strings.Left(value, 1) = "1" Then result = -result
            getRestoreData = result
        End If
    End Function
End Class
