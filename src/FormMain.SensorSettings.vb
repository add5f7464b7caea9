' Handles the sensor-settings side of the main form: writing alarm limits, calibration and
' nicknames for a selected temperature device, finding devices on a serial bus, switching a relay,
' and keeping per-device nickname and calibration lists in application settings. Discovery sends a
' six-byte frame 85, address, 129, 1, 0, 170 on SP and polls BytesToRead. A reply of 39 to 42
' bytes goes to addSearchDeviceInfo, which adds a new CDvice to arrDevice and the list view. Alarm
' limits go through the 1-Wire adapter instead: the device container's state is read, changed and
' written back. Nicknames and calibration values are stored as "address+value" lines, which
' setNickName, setCalibration, getNickName and getCalibration each rebuild into a Hashtable, and
' the form-closing handler writes both lists back before saving settings.
Imports System.Threading
Imports com.dalsemi.onewire
Imports com.dalsemi.onewire.container


Partial Public Class FormMain

    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Packs a calibration offset typed as text into one byte: a sign digit, the integer part in
    ''' three bits and one decimal digit in four bits. For "2.5" the loop finds "." at position 2,
    ''' giving higher 2 and lower 5, so the bits are 0, 010 and 0101, i.e. 00100101 = 37; "-1.5"
    ''' gives 1, 001, 0101 = 149. Only the last character after the point is kept, so "2.25" packs
    ''' like "2.5".
    ''' </summary>
    Function getConvertResult(ByVal txt As String) As Byte
        Dim intValue As Double
        Dim strBin As String
        Dim i As Integer

        Dim lowerCalibra As Integer
        Dim higherCalibra As Integer

        strBin = ""
        intValue = Val(txt)
        i = 1
        ' Searching intValue.ToString() rather than txt means text Val cannot read, such as "abc",
        ' has already become 0 and takes the whole-number path.
        For i = 1 To Len(intValue.ToString())
            If Mid(intValue.ToString(), i, 1) = "." Then
                higherCalibra = Val(Microsoft.VisualBasic.Left(intValue.ToString(), i - 1))
                lowerCalibra = Convert.ToInt32(Microsoft.VisualBasic.Right(intValue.ToString(), 1))
                Exit For
            End If
        Next
        ' When no point was found the loop runs to completion and leaves i one past the length,
        ' which is how this test picks the whole-number case; "3" gives higher 3 and lower 0.
        If (i = Len(intValue.ToString()) + 1) Then
            higherCalibra = intValue
            lowerCalibra = 0
        End If
        ' Only -8 to 8 gets a sign digit; other integer parts add nothing here and leave a
        ' seven-digit string. Negative parts are made positive so Dec2Bin, which yields zeros
        ' below 0, can encode their size.
        If (higherCalibra >= 0 And higherCalibra <= 8) Then
            strBin &= "0"
        ElseIf (higherCalibra >= -8 And higherCalibra <= -1) Then
            strBin &= "1"
            higherCalibra = 0 - higherCalibra
        End If
        strBin &= Microsoft.VisualBasic.Right(Dec2Bin(higherCalibra), 3) 'the first 3 bit 
        strBin &= Microsoft.VisualBasic.Right(Dec2Bin(lowerCalibra), 4) 'the last 4 bit

        ' Bin2Dec returns a Double that is converted to Byte on return; for integer parts from -8
        ' to 8 the eight digits keep it within 0 to 255.
        Return Bin2Dec(strBin)

    End Function

    ''' <summary>
    ''' Builds the binary text of a whole number by taking bDec Mod 2 as the next digit from the
    ''' right and halving with Fix until zero, then pads to eight digits; 5 gives 101 and then
    ''' 00000101. Zero and negative inputs skip the loop and come back as 00000000, and values over
    ''' 255 return "-1".
    ''' </summary>
    Function Dec2Bin(ByVal bDec As Double) As String
        On Error GoTo L0
        Dim strBin As String
        Dim Y As Double
        If (bDec > 255) Then
            Return ("-1")
        End If
        strBin = ""
        While bDec > 0
            Y = bDec Mod 2
            bDec = Fix(bDec / 2)
            ' Y is a Double of 0 or 1, so concatenation adds a single digit character.
            strBin = Y & strBin
        End While
        If Len(strBin) < 9 Then
            While Len(strBin) < 8
                strBin = "0" & strBin
            End While
        End If
        Return (strBin)
' The Return above keeps normal flow out of this handler, which runs only when a line raises an
' error.
L0:
        Return ("0")
    End Function

    ''' <summary>
    ''' Turns a string of digits into its value by taking the leftmost character, weighting it by 2
    ''' to the power of the characters still after it, then dropping it; "0101" sums 0*8, 1*4, 0*2
    ''' and 1*1 to 5. Each character is read with CInt, so a digit other than 0 or 1 is still
    ''' multiplied by its weight, and a non-digit raises an error that returns -1.
    ''' </summary>
    Function Bin2Dec(ByVal strBin As String) As Double
        On Error GoTo L0
        Dim LenStr As Double
        Dim I As Double
        Dim iDec As Double
        iDec = 0
        If strBin = "" Then strBin = "0"
        LenStr = Len(strBin)
        For I = 1 To LenStr
            ' Len(strBin) is re-read after each shortening, so the exponent falls by one per pass
            ' even though LenStr stays fixed.
            iDec = iDec + CInt(Microsoft.VisualBasic.Left(strBin, 1)) * 2 ^ (Len(strBin) - 1)
            strBin = Microsoft.VisualBasic.Right(strBin, Len(strBin) - 1)
        Next
        Return iDec
L0:
        Return -1
    End Function
    ''' <summary>
    ''' Splits the low 16 bits of source into two bytes. For example, 4660 (0x1234) gives high 0x12
    ''' and lower 0x34.
    ''' </summary>
    Public Sub convertToHex(ByVal source As Integer, ByRef high As Byte, ByRef lower As Byte)
        Dim HexStr As String
        HexStr = Convert.ToString(source, 16)
        ' Negative values come out as 8 hex digits of two's complement, so only the last 4 are
        ' kept, and -1 gives 255 and 255. From 65536 up, high gets 3 or more digits and
        ' Convert.ToByte throws OverflowException.
        If source < 0 Then
            HexStr = Microsoft.VisualBasic.Right(HexStr, 4)
        End If
        ' Right returns the whole string when it is shorter than two characters, so a one-digit
        ' value such as 10 ("a") still parses into lower.
        lower = Convert.ToByte(Microsoft.VisualBasic.Right(HexStr, 2), 16)
        If HexStr.Length >= 3 Then
            high = Convert.ToByte(HexStr.Substring(0, (HexStr.Length - 2)), 16)
        Else
            high = 0
        End If
        'Get Hex 
    End Sub

    ''' <summary>
    ''' Applies the edit fields to the selected device: it validates them, writes the alarm limits
    ''' to the device, then copies all four fields into the CDvice, the list view row and the saved
    ''' settings. Any exception, including non-numeric text in txtNO, ends in the "setting fail"
    ''' message.
    ''' </summary>
    Private Sub btnUpdateOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateOK.Click
        Try

            Dim selectedItems As ListView.SelectedListViewItemCollection
            Dim selectDevice As CDvice
            Dim Index As Integer

            selectedItems = Me.lvwMain.SelectedItems
            If selectedItems.Count = 0 Then
                MessageBox.Show(indexHtValue(htShowText, "NotSelected"))
                Exit Sub
            End If

            ' txtNO holds the device's position in arrDevice; the row below is the selected one.
            Index = Me.txtNO.Text
            selectDevice = Me.arrDevice(Index)
            ' Limits are compared as numbers through Val, so equal limits pass, while an upper
            ' limit of 10 with a lower limit of 20 is refused before anything is written.
            If Val(Me.txtUpper.Text) < Val(Me.txtLower.Text) Then
                MessageBox.Show(indexHtValue(htShowText, "LimitError"))
                Exit Sub
            End If
            ' The reading timer is stopped while the device is accessed, and isTimerClosed records
            ' that this handler stopped it, so it is restarted below only if it was running
            ' before.
            If Me.TimerReadTemperatrue.Enabled Then
                Me.TimerReadTemperatrue.Enabled = False
                isTimerClosed = True
            End If

            If (adapter.isPresent(selectDevice.DeviceAddress)) Then
                Me.owd_18B20 = adapter.getDeviceContainer(selectDevice.DeviceAddress)
                ' readDevice returns the device's state bytes; both setTemperatureAlarm calls
                ' change only that buffer, and nothing reaches the device until writeDevice.
                state = owd_18B20.readDevice()

                ' When Unit_COrF is False the typed limits are passed through TempFtoC before they
                ' reach the device; IIf evaluates both branches, so the conversion runs in either
                ' case.
                owd_18B20.setTemperatureAlarm(TemperatureContainer.ALARM_HIGH, IIf(Unit_COrF, Val(Me.txtUpper.Text), TempFtoC(Val(Me.txtUpper.Text))), state)
                owd_18B20.setTemperatureAlarm(TemperatureContainer.ALARM_LOW, IIf(Unit_COrF, Val(Me.txtLower.Text), TempFtoC(Val(Me.txtLower.Text))), state)
                owd_18B20.writeDevice(state)

                ' The CDvice and the list view get the field text unconverted, in the unit shown
                ' on screen.
                selectDevice.CalibrationTEMP = Me.txtCalibration.Text
                selectDevice.UpperLimit = Me.txtUpper.Text
                selectDevice.LowerLimit = Me.txtLower.Text
                selectDevice.NickName = Me.txtNickName.Text

                MessageBox.Show("setting success")

                ' Columns 6 to 9 of the last selected row show calibration, upper limit, lower
                ' limit and nickname, in that order.
                selectedItems(selectedItems.Count - 1).SubItems(6).Text = Me.txtCalibration.Text
                selectedItems(selectedItems.Count - 1).SubItems(7).Text = Me.txtUpper.Text
                selectedItems(selectedItems.Count - 1).SubItems(8).Text = Me.txtLower.Text
                selectedItems(selectedItems.Count - 1).SubItems(9).Text = Me.txtNickName.Text

                ' Both calls rebuild their lists from arrDevice, so they must follow the CDvice
                ' updates above for the new calibration and nickname to be saved.
                setCalibration()
                setNickName()

            Else
                MessageBox.Show(indexHtValue(htShowText, "DeviceError"))
            End If
            If isTimerClosed Then
                Me.TimerReadTemperatrue.Enabled = True
                isTimerClosed = False
            End If

        Catch ex As Exception
            MessageBox.Show("setting fail")
        End Try


    End Sub



    ''' <summary>
    ''' Checking the box fills in a fixed test mail account and locks the four fields, but only
    ''' while TestEmailCount is 20 or less. Unchecking restores the saved account through
    ''' emailConfig and unlocks the fields.
    ''' </summary>
    Private Sub chbAutoTest_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbAutoTest.CheckedChanged

        If Me.chbAutoTest.Checked Then
            If My.Settings.TestEmailCount < 21 Then


                txtMailSMTP.Text = "mail.vendor.example"
                txtMailEmail.Text = "test@vendor.example"
                txtMailUsername.Text = "test"
                txtMailPassword.Text = "PASSWORD_PLACEHOLDER"

                Me.txtMailSMTP.ReadOnly = True
                Me.txtMailEmail.ReadOnly = True
                Me.txtMailUsername.ReadOnly = True
                Me.txtMailPassword.ReadOnly = True
            Else
                ' Setting Checked to False here raises CheckedChanged again, and that nested run
                ' takes the Else branch, so the saved settings are reloaded and unlocked before
                ' the message appears.
                Me.chbAutoTest.Checked = False
                MessageBox.Show("You can only use the test e-mail 20 times", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

        Else
            emailConfig()
            Me.txtMailSMTP.ReadOnly = False
            Me.txtMailEmail.ReadOnly = False
            Me.txtMailUsername.ReadOnly = False
            Me.txtMailPassword.ReadOnly = False
        End If
    End Sub

    ''' <summary>
    ''' Copies the saved mail settings into the mail tab. The If after the direct assignment makes
    ''' sure a False setting still ends with rabOverLimiteSending checked instead of leaving both
    ''' buttons clear.
    ''' </summary>
    Private Sub emailConfig()
        txtMailSMTP.Text = My.Settings.MailSMTP
        txtMailEmail.Text = My.Settings.MailEmail
        txtMailUsername.Text = My.Settings.MailUserName
        txtMailPassword.Text = My.Settings.MailPassword
        txtMailReciveMail.Text = My.Settings.MailReciveEmail
        txtMailPerfix.Text = My.Settings.MailSubjecPerfix
        rabSeriateSending.Checked = My.Settings.MailSendTypeSericeORLimite
        If My.Settings.MailSendTypeSericeORLimite Then
            rabSeriateSending.Checked = True
        Else
            rabOverLimiteSending.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Turns a search reply into a new device. A frame counts only if bytes 1, 2 and 18 hold 221,
    ''' 15 and 170; then byte 0 is the address and byte 3 is decoded by getRestoreData into the
    ''' calibration. Returns True only when the device is new and has been added; a foreign frame or
    ''' an address already in arrDevice gives False.
    ''' </summary>
    Public Function addSearchDeviceInfo(ByVal myReciveBuffer() As Byte, ByVal byteLen As Integer) As Boolean

        ' A 40-byte reply carries one extra leading byte, so bytes 1 to 21 are shifted down by one
        ' to line the frame up at index 0; replies of 39, 41 or 42 bytes are used as they are, and
        ' only indexes 0 to 18 are read afterwards.
        If byteLen = 40 Then
            Dim i As Integer
            For i = 0 To 20
                myReciveBuffer(i) = myReciveBuffer(i + 1)
            Next
        End If
        If myReciveBuffer(1) = 221 And myReciveBuffer(2) = 15 And myReciveBuffer(18) = 170 Then
            Dim tempDev As New CDvice
            tempDev.DeviceAddress = myReciveBuffer(0)
            tempDev.CalibrationTEMP = getRestoreData(myReciveBuffer(3))
            tempDev.IsFirstData = True
            tempDev.AliveTime = 10

            If True = False Then
                tempDev.UpperLimit = tempDev.UpperLimit - tempDev.CalibrationTEMP
                tempDev.LowerLimit = tempDev.LowerLimit - tempDev.CalibrationTEMP
            Else
                ' The new device's limits are moved by its calibration offset, then passed through
                ' TempCtoF when Unit_COrF is False.
                tempDev.UpperLimit = tempDev.UpperLimit + tempDev.CalibrationTEMP
                tempDev.LowerLimit = tempDev.LowerLimit + tempDev.CalibrationTEMP

            End If
            If Not Unit_COrF Then
                tempDev.UpperLimit = TempCtoF(tempDev.UpperLimit)
                tempDev.LowerLimit = TempCtoF(tempDev.LowerLimit)
            End If

            Dim i As Integer
            Dim tempD As CDvice
            For i = 0 To arrDevice.Count - 1
                tempD = arrDevice.Item(i)
                If tempD.DeviceAddress = tempDev.DeviceAddress Then
                    ' Exit Function returns the Boolean default, False, so a repeated search never
                    ' adds the same address twice.
                    Exit Function
                End If
            Next

            ' DeviceNO is a one-based position in arrDevice; the conversion to Byte throws
            ' OverflowException once the list already holds 255 devices.
            tempDev.DeviceNO = CType(arrDevice.Count + 1, Byte)
            tempDev.NickName = getNickName(tempDev)
            arrDevice.Add(tempDev)
            AddOneDeviceToLvwAll(tempDev)
            Return True

        End If
        Return False
    End Function

    Private Sub SearchToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.rabStopRead.Checked = True
        Dim formSelectPort As New FormSelectPort
        formSelectPort.ShowDialog()

    End Sub

    ''' <summary>
    ''' Probes one address with the search frame and registers it if it answers. DTR is raised
    ''' around the write and dropped before each check of BytesToRead.
    ''' </summary>
    Public Function addNewDevice(ByVal address As Byte) As Boolean

        Dim mysendBuffer(5) As Byte
        mysendBuffer(0) = 85
        mysendBuffer(2) = 129
        mysendBuffer(3) = 1
        mysendBuffer(4) = 0
        mysendBuffer(5) = 170
        ' Upper bound 42 gives 43 slots, enough for the largest accepted reply of 42 bytes.
        Dim myReciveBuffer(42) As Byte
        Dim ByteLen As Integer
        If Not SP.IsOpen Then
            SP.Open()
        End If
        SP.DiscardInBuffer()
        SP.DiscardOutBuffer()
        mysendBuffer(1) = address 'the select
        setDtrState(1)
        SP.Write(mysendBuffer, 0, 6)
        ' Polls up to three times, 50 ms apart: 39 to 42 bytes is a full reply and is parsed at
        ' once; 1 to 12 bytes or more than 42 is discarded and ends the wait; none, or 13 to 38
        ' bytes, waits for another poll. Without a full reply the result is False.
        For i As Integer = 0 To 2
            System.Threading.Thread.Sleep(50)
            setDtrState(0)
            ByteLen = SP.BytesToRead
            If ByteLen >= 39 And ByteLen < 43 Then

                SP.Read(myReciveBuffer, 0, ByteLen)

                Return addSearchDeviceInfo(myReciveBuffer, ByteLen)

            ElseIf (ByteLen <> 0) And (ByteLen < 13) Then
                SP.DiscardInBuffer()
                Exit For
            ElseIf (ByteLen > 42) Then
                SP.DiscardInBuffer()
                Exit For
            End If
        Next

        Return False

    End Function

    ''' <summary>
    ''' Re-probes the addresses saved in RecentDevice, separated by "!", while FormSearchDevice
    ''' shows progress, and sets isSearchOver when the list is done. Each address gets the same
    ''' frame as addNewDevice, with 100 ms waits.
    ''' </summary>
    Public Sub searchRecentDevice()
        Me.frmLoading = New FormSearchDevice
        Me.frmLoading.Show()

        Me.frmLoading.initSearchDevice()
        Me.frmLoading.Focus()
        ' Turning off the cross-thread check lets this method update form controls even when it
        ' runs off the UI thread, without an InvalidOperationException.
        Control.CheckForIllegalCrossThreadCalls = False
        Dim mysendBuffer(5) As Byte
        mysendBuffer(0) = 85
        mysendBuffer(2) = 129
        mysendBuffer(3) = 1
        mysendBuffer(4) = 0
        mysendBuffer(5) = 170
        Dim myReciveBuffer(42) As Byte
        Dim ByteLen As Integer
        Dim i, j As Integer


        If Not SP.IsOpen Then
            SP.Open()
        End If

        SP.DiscardInBuffer()
        SP.DiscardOutBuffer()

        Dim RecentDevice As String = My.Settings.RecentDevice
        Dim Recent() As String
        Recent = RecentDevice.Split(CChar("!"))
        Dim searchARF(256) As Boolean 'record this address

        ' The loop stops one short of the last piece, which is the empty text after a trailing
        ' "!"; "3!7!" splits into "3", "7" and "" and probes 3 and 7. Empty pieces in between are
        ' skipped.
        For i = 0 To Recent.GetUpperBound(0) - 1
            If Recent(i) = "" Then
            Else
                System.Threading.Thread.Sleep(100)
                mysendBuffer(1) = Val(Recent(i))
                setDtrState(1)

                SP.Write(mysendBuffer, 0, 6)

                For j = 0 To 2
                    System.Threading.Thread.Sleep(100)
                    If Not SP.IsOpen Then
                        ' Aborting the current thread ends the search at once with a
                        ' ThreadAbortException if the port has been closed meanwhile.
                        Thread.CurrentThread.Abort()

                    End If
                    setDtrState(0)
                    ByteLen = SP.BytesToRead

                    If ByteLen >= 39 And ByteLen < 43 Then
                        SP.Read(myReciveBuffer, 0, ByteLen)
                        If addSearchDeviceInfo(myReciveBuffer, ByteLen) Then

                            ' Progress is (i + 1) * 100 over the split's upper bound; for "3!7!"
                            ' the second address gives 2 * 100 / 2 = 100.
                            Me.frmLoading.showProgress(i.ToString + indexHtValue(htShowText, "IsFind"), (i + 1) * 100 / CDbl(Recent.GetUpperBound(0)))

                        End If
                        System.Threading.Thread.Sleep(80)

                        If (i = 255) Then
                            Me.frmLoading.disposeForm()
                            Exit Sub
                        End If
                        Exit For
                    ElseIf (ByteLen <> 0) And (ByteLen < 13) Then
                        If (i = 255) Then
                            Me.frmLoading.disposeForm()
                            Exit Sub
                        End If
                        System.Threading.Thread.Sleep(100)

                    ElseIf (ByteLen > 42) Then
                        SP.DiscardInBuffer()

                        If (i = 255) Then
                            Me.frmLoading.disposeForm()
                            Exit Sub
                        End If
                        Exit For
                    End If
                    If ((i = 255) And (j = 2)) Then
                        Me.frmLoading.disposeForm()
                        Exit Sub
                    End If
                    ' After three empty polls an address is retried once: searchARF marks it, and
                    ' lowering i makes the outer Next land on the same index again. A second
                    ' silent round finds the mark set and moves on.
                    If j = 2 And ByteLen = 0 Then
                        If Not searchARF(i) Then
                            searchARF(i) = True
                            i = i - 1
                        End If
                        Me.frmLoading.showProgress(i.ToString + indexHtValue(htShowText, "IsNOResponse"), (i + 1) * 100 / CDbl(Recent.GetUpperBound(0)))
                    End If

                Next
            End If

        Next

        isSearchOver = True


    End Sub

    ''' <summary>
    ''' Scans bus addresses from 0 upward with the search frame, adding each device that answers and
    ''' reporting each address on frmLoading. It ends early by aborting its own thread when the
    ''' progress form has been disposed, the port is closed or a write fails.
    ''' </summary>
    Public Sub searchDevice()
        Control.CheckForIllegalCrossThreadCalls = False
        Dim mysendBuffer(5) As Byte
        mysendBuffer(0) = 85
        mysendBuffer(2) = 129
        mysendBuffer(3) = 1
        mysendBuffer(4) = 0
        mysendBuffer(5) = 170

        Dim myReciveBuffer(42) As Byte
        Dim ByteLen As Integer
        Dim i As Integer
        If Not SP.IsOpen Then
            SP.Open()
        End If

        ' Every path through address 126 closes the progress form, sets isSearchOver and returns,
        ' so the scan finishes at that address.
        For i = 0 To 127

            mysendBuffer(1) = i 'the select
            Try
                SP.DiscardInBuffer()
                SP.DiscardOutBuffer()
                ' Buffers are cleared before each address so a late reply from the previous
                ' address is not read as this one's.
                System.Threading.Thread.Sleep(10)
                setDtrState(1)
                SP.Write(mysendBuffer, 0, 6)

            Catch ex As Exception

                Thread.CurrentThread.Abort()
                Exit Sub
            End Try

            System.Threading.Thread.Sleep(20)


            ' Up to three polls 80 ms apart, with the same byte-count rules as addNewDevice,
            ' except that a short reply of 1 to 12 bytes waits 100 ms and polls again instead of
            ' giving up.
            For j As Integer = 0 To 2

                System.Threading.Thread.Sleep(80)
                If frmLoadingIsDispose Then
                    Thread.CurrentThread.Abort()
                End If
                If Not SP.IsOpen Then
                    Thread.CurrentThread.Abort()
                End If
                setDtrState(0)
                ByteLen = SP.BytesToRead
                If ByteLen >= 39 And ByteLen < 43 Then
                    Try
                        SP.Read(myReciveBuffer, 0, ByteLen)
                    Catch
                        Exit Sub
                    End Try

                    If addSearchDeviceInfo(myReciveBuffer, ByteLen) Then
                        ' Progress is (i + 1) * 100 / 127 percent; address 63 shows 6400 / 127,
                        ' about 50.4.
                        frmLoading.showProgress(i.ToString + indexHtValue(htShowText, "IsFind"), (i + 1) * 100 / 127)
                    Else
                        frmLoading.showProgress(i.ToString + indexHtValue(htShowText, "IsNOResponse"), ((i + 1) * 100) / 127)

                    End If
                    System.Threading.Thread.Sleep(80)
                    If (i = 126) Then
                        frmLoading.disposeForm()
                        isSearchOver = True
                        Exit Sub
                    End If
                    Exit For
                ElseIf (ByteLen <> 0) And (ByteLen < 13) Then
                    If (i = 126) Then
                        frmLoading.disposeForm()
                        isSearchOver = True

                        Exit Sub
                    End If
                    System.Threading.Thread.Sleep(100)

                ElseIf (ByteLen > 42) Then
                    SP.DiscardInBuffer()
                    If (i = 126) Then
                        frmLoading.disposeForm()
                        isSearchOver = True
                        Exit Sub
                    End If
                    Exit For
                End If
                If ((i = 126) And (j = 2)) Then

                    frmLoading.disposeForm()
                    isSearchOver = True
                    Exit Sub
                End If
                ' A full reply has already left the loop, so this reports an address that stayed
                ' silent or gave only a partial reply through all three polls.
                If j = 2 And ByteLen < 40 Then

                    frmLoading.showProgress(i.ToString + indexHtValue(htShowText, "IsNOResponse"), ((i + 1) * 100) / 127)
                End If

            Next
        Next
        isSearchOver = True

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        System.Windows.Forms.Application.Exit()
    End Sub

    Private Sub AddNewDeviceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.rabStopRead.Checked = True
        Dim formAddNewDev As New FormAddNewDev
        formAddNewDev.ShowDialog()
    End Sub

    Private Sub btnPerItemsAFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPerItemsAFile.Click

        ' Val reads the leading number of the text, so "100 items" is accepted as 100; 0,
        ' negatives and anything from 65536 up reset the box to its second entry.
        If (Val(cboPerItemsNum.Text) > 0 And Val(cboPerItemsNum.Text) < 65536) Then
            My.Settings.saveFileItems = Val(cboPerItemsNum.Text)
        Else

            cboPerItemsNum.SelectedIndex = 1
            MessageBox.Show("please input a num between 1 and 65535")

        End If
    End Sub

    ''' <summary>
    ''' Sends the relay state for one address and waits for an acknowledgement. The two flags map to
    ''' a code: both give 0, temp only 1, hum only 2, neither 3. Byte 1 of the frame stays 0 and the
    ''' address goes in byte 2.
    ''' </summary>
    Private Sub RelayStatusControl(ByVal address As Byte, ByVal temp As Boolean, ByVal hum As Boolean)
        Dim RelayStatus As Byte = 0


        If temp And hum Then
            RelayStatus = 0
        ElseIf temp Then
            RelayStatus = 1
        ElseIf hum Then
            RelayStatus = 2
        Else
            RelayStatus = 3
        End If

        Dim mysendBuffer(6) As Byte
        mysendBuffer(0) = 85
        mysendBuffer(2) = address
        mysendBuffer(3) = 162
        mysendBuffer(4) = 1
        mysendBuffer(5) = RelayStatus
        mysendBuffer(6) = 170

        Dim myReciveBuffer(10) As Byte

        Dim ByteLen As Integer
        ' Unlike the search methods, the port is not opened here, so SP must already be open; the
        ' discard calls and Write throw InvalidOperationException on a closed port.
        SP.DiscardInBuffer()
        SP.DiscardOutBuffer()

        setDtrState(1)
        SP.Write(mysendBuffer, 0, 7)
        ' Up to four polls 40 ms apart; only a 7-byte reply with 85, 145 and 170 at bytes 0, 2 and
        ' 6 ends the wait early. Nothing is returned, so the caller learns nothing about the
        ' outcome.
        For i As Integer = 0 To 3

            System.Threading.Thread.Sleep(40)
            setDtrState(0)
            ByteLen = SP.BytesToRead

            If ByteLen = 7 Then
                SP.Read(myReciveBuffer, 0, ByteLen)
                If myReciveBuffer(0) = 85 And myReciveBuffer(2) = 145 And myReciveBuffer(6) = 170 Then
                    Exit For
                End If
            End If
        Next

    End Sub

    Private Sub chbAlarmItemsHUMTemp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        configAlarmItems()

    End Sub

    Private Sub configAlarmItems()


    End Sub

    Private Sub chbAlarmItemsHUMHUM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        configAlarmItems()
    End Sub

    Private Sub chbAlarmItemThTemp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        configAlarmItems()

    End Sub


    ''' <summary>
    ''' Writes the current nicknames and calibrations into their settings lists before the form
    ''' closes; each call saves as well, and the final Save also covers any other changed settings.
    ''' </summary>
    Private Sub FormMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing


        setNickName()
        setCalibration()
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Merges the nickname of each device in arrDevice into the saved nickname list and saves it.
    ''' Entries for addresses not currently loaded are kept, and the list is written in Hashtable
    ''' order, not device order.
    ''' </summary>
    Private Sub setNickName()
        Dim nickNameStr As String = String.Empty

        Dim dicNickName As New System.Collections.Hashtable
        Dim devNickName() As String
        Dim pair(3) As String

        ' Entries are split on the Cr written after each entry below. Empty pieces are dropped, since
        ' the saved settings file loses the last Cr and may turn the others into Lf.
        devNickName = My.Settings.nickNameList.Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
        For i As Integer = 0 To devNickName.GetUpperBound(0)
            pair = devNickName(i).Split(CChar("+"))
            ' pair(0) is the address text and pair(1) the nickname; "5+Lab+A" keeps only "Lab". A
            ' piece without "+" throws IndexOutOfRangeException, and a repeated address makes Add
            ' throw ArgumentException.
            dicNickName.Add(pair(0), pair(1))
        Next

        Dim get_pair As DictionaryEntry
        Dim has_the_key As Boolean = False

        Dim j As Integer
        For j = 0 To Me.arrDevice.Count - 1
            has_the_key = False
            Dim selectDev As CDvice = Me.arrDevice(j)
            For Each get_pair In dicNickName
                ' The key is the stored text and DeviceAddress a Byte; with late binding, =
                ' compares them as numbers, so "5" matches address 5.
                If get_pair.Key = selectDev.DeviceAddress Then
                    has_the_key = True

                    ' DictionaryEntry is a copy, so the new value takes effect only through Remove
                    ' and Add. Changing the Hashtable invalidates its enumerator, which is why
                    ' Exit For must follow straight away; another pass would throw
                    ' InvalidOperationException.
                    get_pair.Value = selectDev.NickName
                    dicNickName.Remove(get_pair.Key)
                    dicNickName.Add(get_pair.Key, get_pair.Value)
                    Exit For
                End If
            Next

            If Not has_the_key Then
                ' New addresses go in with the Byte as key; the text written below looks the same
                ' as a stored key, so the next load reads it back as text.
                dicNickName.Add(selectDev.DeviceAddress, selectDev.NickName)
            End If
        Next

        For Each get_pair In dicNickName
            ' Each entry ends with Cr, the separator the split at the top expects.
            nickNameStr &= get_pair.Key & "+" & get_pair.Value & ControlChars.Cr

        Next

        My.Settings.nickNameList = nickNameStr
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Same merge as setNickName, applied to the calibration list with CalibrationTEMP as the
    ''' value.
    ''' </summary>
    Private Sub setCalibration()
        Dim CalibrationStr As String = String.Empty

        Dim dicCalibration As New System.Collections.Hashtable
        Dim devCalibration() As String
        Dim pair(3) As String

        ' Uses the same "address+value" format as the nickname list, with the same split and
        ' the same throw on a malformed or repeated entry.
        devCalibration = My.Settings.CalibrationList.Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
        For i As Integer = 0 To devCalibration.GetUpperBound(0)
            pair = devCalibration(i).Split(CChar("+"))
            dicCalibration.Add(pair(0), pair(1))
        Next

        Dim get_pair As DictionaryEntry
        Dim has_the_key As Boolean = False

        Dim j As Integer
        For j = 0 To Me.arrDevice.Count - 1
            has_the_key = False
            Dim selectDev As CDvice = Me.arrDevice(j)
            For Each get_pair In dicCalibration
                If get_pair.Key = selectDev.DeviceAddress Then
                    has_the_key = True

                    get_pair.Value = selectDev.CalibrationTEMP
                    dicCalibration.Remove(get_pair.Key)
                    dicCalibration.Add(get_pair.Key, get_pair.Value)
                    Exit For
                End If
            Next

            If Not has_the_key Then
                dicCalibration.Add(selectDev.DeviceAddress, selectDev.CalibrationTEMP)
            End If
        Next

        For Each get_pair In dicCalibration
            CalibrationStr &= get_pair.Key & "+" & get_pair.Value & ControlChars.Cr

        Next


        My.Settings.CalibrationList = CalibrationStr
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Looks up the saved nickname of inDev, rebuilding the table from settings on each call and
    ''' matching keys numerically as setNickName does; returns "" when the address has none.
    ''' </summary>
    Private Function getNickName(ByVal inDev As CDvice) As String
        Dim dicNickName As New System.Collections.Hashtable
        Dim devNickName() As String
        Dim pair(3) As String

        devNickName = My.Settings.nickNameList.Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
        For i As Integer = 0 To devNickName.GetUpperBound(0)
            pair = devNickName(i).Split(CChar("+"))
            dicNickName.Add(pair(0), pair(1))
        Next

        Dim get_pair As DictionaryEntry


        For Each get_pair In dicNickName
            If get_pair.Key = inDev.DeviceAddress Then
                Return get_pair.Value
            End If

        Next
        Return ""
    End Function

    ''' <summary>
    ''' Same lookup for the calibration list. Val reads the stored text with "." as the decimal
    ''' point whatever the culture, and an unknown address gives 0.
    ''' </summary>
    Private Function getCalibration(ByVal inDev As CDvice) As Double
        Dim dicCalibration As New System.Collections.Hashtable
        Dim devCalibration() As String
        Dim pair(3) As String

        devCalibration = My.Settings.CalibrationList.Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
        For i As Integer = 0 To devCalibration.GetUpperBound(0)
            pair = devCalibration(i).Split(CChar("+"))
            dicCalibration.Add(pair(0), pair(1))
        Next

        Dim get_pair As DictionaryEntry


        For Each get_pair In dicCalibration
            If get_pair.Key = inDev.DeviceAddress Then
                Return Val(get_pair.Value)
            End If

        Next
        Return 0
    End Function

End Class
