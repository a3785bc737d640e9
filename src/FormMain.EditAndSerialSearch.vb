' Edits a selected sensor's settings, discovers sensors on the serial port SP, and keeps
' per-device nicknames, calibrations and recent addresses in application settings. A search sends
' the 6-byte &H81 query frame to each address and polls BytesToRead. A reply of 39 to 42 bytes
' goes to addSearchDeviceInfo, which appends a new CDvice to arrDevice and the list view unless
' that address is already known. Progress is shown in frmLoading, and the search sets the shared
' isSearchOver flag, which TimerAfterSearchRead polls on the UI thread to switch back to reading.
' The calibration byte is read and written by getRestoreData and getConverResualt, which build on
' the Dec2Bin and Bin2Dec string helpers. The nickname and calibration lists are text of
' "address+value" lines, merged through Hashtables.
Imports System.Threading
Imports System.IO.Ports
Imports System.Collections
Imports System.ComponentModel

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Decodes one sign-magnitude byte into a value with one decimal: bit 7 is the sign, bits 6–4
    ''' the whole part (0–7) and bits 3–0 a tenths digit. Example: &amp;HB5 is "10110101", so d =
    ''' 011 = 3, c = 0101 = 5, and the result is -3.5. A low nibble above 9 is not a decimal digit
    ''' and gives 0.0.
    ''' </summary>
    Public Function getRestoreData(ByVal data As Byte) As Double
        'if it's (-)32768 ,data="10000000" 
        Dim strByte As String = Dec2Bin(data)

        Dim c As Integer
        Dim d As Integer
        Dim e As Double
        ' Left 4 then Right 3 picks characters 2 to 4 of the eight-character string, skipping the
        ' sign; the zero prefixes only pad the field for Bin2Dec.
        d = Bin2Dec("00000" + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Left(strByte, 4), 3))
        c = Bin2Dec("0000" + Microsoft.VisualBasic.Right(strByte, 4))
        If (c > 9) Then
            e = 0.0
            Return e
        Else
            e = d + c * 0.1
            If (Microsoft.VisualBasic.Left(strByte, 1) = "1") Then
                e = -e
            End If
            Return e
        End If

    End Function

    ''' <summary>
    ''' Encodes the number in txt into the byte layout getRestoreData reads. Example: "-3.5" gives x
    ''' = -3.5, d = -3 from the text before the point, and g = 5 from its final character. The sign
    ''' sets bit 7 and d becomes 3, so protoData is "1" &amp; "011" &amp; "0101" = "10110101", which
    ''' Bin2Dec turns into 181 (&amp;HB5).
    ''' </summary>
    Public Function getConverResualt(ByVal txt As String) As Byte
        'if it's (-)32768 ,data="10000000" 
        Dim x As Double
        Dim c As Integer
        Dim d As Integer

        Dim g As Integer
        Dim protoData As String = ""

        x = Val(txt)
        g = 1
        ' Scans the text form of x for a decimal point; g takes only the last character, so one
        ' decimal digit is what the layout carries.
        For c = 1 To Microsoft.VisualBasic.Len(x.ToString)
            If (Microsoft.VisualBasic.Mid(x.ToString, c, 1) = ".") Then
                d = Microsoft.VisualBasic.Val(Microsoft.VisualBasic.Left(x.ToString, c - 1))
                g = Convert.ToInt32(Microsoft.VisualBasic.Right(x.ToString, 1))
                Exit For
            End If
        Next
        ' A completed For loop leaves c one past its end value, so this detects text without a
        ' point: the whole value goes to d and the tenths field is 0.
        If (c = Microsoft.VisualBasic.Len(x.ToString) + 1) Then
            d = x
            g = 0
        End If

        ' The sign comes from x, as d is 0 for a value between -1 and 0.
        If (x >= 0 And d <= 8) Then
            protoData = protoData + "0"
        ElseIf (x < 0) Then
            protoData = protoData + "1"
            d = -d
        End If
        ' Right keeps only the low three bits of d and the low four bits of g, so a whole part
        ' above 7 is cut to its low bits.
        protoData = protoData + Microsoft.VisualBasic.Right(Dec2Bin(d), 3)
        protoData = protoData + Microsoft.VisualBasic.Right(Dec2Bin(g), 4)
        getConverResualt = Bin2Dec(protoData)
    End Function
    ''' <summary>
    ''' Turns a value from 0 to 255 into an eight-character binary string by repeated halving, with
    ''' the most significant bit first. Above 255 it returns "-1", and an error returns "0".
    ''' Example: 5 builds "101" and is padded to "00000101"; zero or a negative value skips the loop
    ''' and pads to "00000000".
    ''' </summary>
    Public Function Dec2Bin(ByVal bDec As Double) As String
        On Error GoTo Err_Trap

        If (bDec > 255) Then
            Dec2Bin = "-1"
            Exit Function
        End If

        Dim strBin As String
        strBin = ""

        ' 当不为0的时候，循环继续
        Do While bDec > 0
            strBin = CStr(bDec Mod 2) & strBin      ' 将余数加入字符
            bDec = Fix(bDec / 2)                    ' 整数部分继续参与运算
        Loop

        If (Microsoft.VisualBasic.Len(strBin) < 9) Then
            While (Microsoft.VisualBasic.Len(strBin) < 8)
                strBin = "0" & strBin
            End While
        End If
        ' 返回计算结果
        Dec2Bin = strBin
        Exit Function
Err_Trap:
        Dec2Bin = "0"
    End Function

    ''' <summary>
    ''' Sums each character times the power of two for its position, taking and dropping the
    ''' leftmost character on each pass, so "0101" gives 0*8 + 1*4 + 0*2 + 1*1 = 5. Empty text
    ''' counts as "0". A character that cannot convert to a number raises an error, and the trap
    ''' returns -1.
    ''' </summary>
    Public Function Bin2Dec(ByVal strBin As String) As Double
        On Error GoTo Err_Trap

        Dim i As Double     ' 循环控制变量
        Dim j As Double     ' 指数变量
        Dim bDec As Double  ' 中间计算结果

        bDec = 0            ' 初始化中间计算结果
        If strBin = "" Then strBin = "0"
        ' 求二进制位数
        j = Len(strBin)

        ' 整数部分
        For i = 1 To j
            ' 累加
            bDec = bDec + Microsoft.VisualBasic.Left(strBin, 1) * (2 ^ (Len(strBin) - 1))
            ' 删除已经计算的位数
            strBin = Microsoft.VisualBasic.Right(strBin, Len(strBin) - 1)
        Next i

        ' 返回计算结果
        Bin2Dec = bDec
        Exit Function

        ' 出错处理
Err_Trap:
        Bin2Dec = -1
    End Function

    ''' <summary>
    ''' Splits source into two bytes through its hex text: the last two hex digits become lower and
    ''' any digits before them become hight. Example: 300 is "12c", giving hight &amp;H01 and lower
    ''' &amp;H2C; 5 is "5", giving hight 0 and lower 5.
    ''' </summary>
    Public Sub convertToHex(ByVal source As Integer, ByRef hight As Byte, ByRef lower As Byte)
        Dim hexDigits As String = Convert.ToString(source, 16)
        ' Convert.ToString gives a negative Int32 as eight two's-complement hex digits, so keeping
        ' four leaves the low 16 bits: -2 becomes "fffe", giving hight &HFF and lower &HFE.
        If (source < 0) Then hexDigits = Microsoft.VisualBasic.Right(hexDigits, 4)
        lower = Convert.ToByte(Microsoft.VisualBasic.Right(hexDigits, 2), 16)
        ' A positive source above &HFFFF leaves three or more digits for hight, which
        ' Convert.ToByte rejects with an OverflowException.
        If (hexDigits.Length >= 3) Then
            hight = Convert.ToByte(hexDigits.Substring(0, hexDigits.Length - 2), 16)
        Else
            hight = &H0
        End If
    End Sub

    ''' <summary>
    ''' Writes the edited alarm limits to the sensor whose CDvice is chosen by txtNO. It then copies
    ''' calibration, limits and nickname into that CDvice, into the last selected list row and into
    ''' the stored settings lists. It stops early unless a row is selected and the upper limit is
    ''' not below the lower one.
    ''' </summary>
    Private Sub btnUpdateOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateOK.Click
        Dim dev As CDvice
        Try
            Dim lvwItemCollection = lvwMain.SelectedItems
            If (lvwItemCollection.Count = 0) Then
                MessageBox.Show(indexHtValue(htShowText, "NotSelected"))
                Return
            End If
            Dim rowNum As Integer
            ' txtNO indexes arrDevice. The row edited is the one selected, as in the alarm-only
            ' view the rows are not in the order of arrDevice.
            rowNum = CInt(txtNO.Text)
            dev = arrDevice.Item(rowNum)

            If (Val(txtUpper.Text) < Val(txtLower.Text)) Then
                MessageBox.Show(indexHtValue(htShowText, "LimitError"))
                Return
            End If

            ' The periodic read timer is paused so that it does not use the sensor while the alarm
            ' bytes are written. isColoseTime records that this handler paused it, so Finally
            ' restarts the timer only in that case.
            If (TimerReadTemperatrue.Enabled) Then
                TimerReadTemperatrue.Enabled = False
                isColoseTime = True
            End If

            If (adapter.isPresent(dev.DeviceAddress)) Then
                owd_18B20 = adapter.getDeviceContainer(dev.DeviceAddress)
                ' Both alarm limits are applied to the same state buffer and written back to the
                ' sensor in one call, in °C as the sensor holds them.
                state = owd_18B20.readDevice()
                owd_18B20.setTemperatureAlarm(com.dalsemi.onewire.container.TemperatureContainer.ALARM_HIGH, If(Unit_COrF, Val(txtUpper.Text), TempFtoC(Val(txtUpper.Text))), state)
                owd_18B20.setTemperatureAlarm(com.dalsemi.onewire.container.TemperatureContainer.ALARM_LOW, If(Unit_COrF, Val(txtLower.Text), TempFtoC(Val(txtLower.Text))), state)
                owd_18B20.writeDevice(state)

                dev.ClibrationTEMP = txtCalibration.Text
                dev.UpperLimit = txtUpper.Text
                dev.LowerLimit = txtLower.Text
                dev.NickName = txtNickName.Text
                MessageBox.Show("setting success")
                ' Columns 6 to 9 of the row hold calibration, upper limit, lower limit and
                ' nickname; the last selected item is the one updated.
                lvwItemCollection(lvwItemCollection.Count - 1).SubItems(6).Text = txtCalibration.Text
                lvwItemCollection(lvwItemCollection.Count - 1).SubItems(7).Text = txtUpper.Text
                lvwItemCollection(lvwItemCollection.Count - 1).SubItems(8).Text = txtLower.Text
                lvwItemCollection(lvwItemCollection.Count - 1).SubItems(9).Text = txtNickName.Text
                ' Both settings lists are rewritten from arrDevice, so the new calibration and
                ' nickname are kept for the next run.
                setCalibration()
                setNickName()

            Else
                MessageBox.Show(indexHtValue(htShowText, "DeviceError"))
            End If
        Catch ex As Exception
            MessageBox.Show("setting fail")

            ' Finally still runs after Exit Sub, so the timer is restored after a failure too.
            Exit Sub
        Finally
            If (isColoseTime) Then
                TimerReadTemperatrue.Enabled = True
                isColoseTime = False
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Checking the box swaps in a fixed test mail account and locks its fields. Once the stored
    ''' counter reaches 21, the box is cleared again and a notice is shown; this handler reads the
    ''' counter but does not change it. Unchecking reloads the user's own account from settings and
    ''' unlocks the fields.
    ''' </summary>
    Private Sub chbAutoTest_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbAutoTest.CheckedChanged
        If (chbAutoTest.Checked) Then
            If (My.Settings.TestEmailCount >= 21) Then
                chbAutoTest.Checked = False
                MessageBox.Show("You can only use the test e-mail 20 times", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            txtMailSMTP.Text = "mail.devicemaker.example"
            txtMailEmail.Text = "test@devicemaker.example"
            txtMailUsername.Text = "test"
            txtMailPassword.Text = "<password>"
            txtMailSMTP.ReadOnly = True
            txtMailEmail.ReadOnly = True
            txtMailUsername.ReadOnly = True
            txtMailPassword.ReadOnly = True

        Else
            emailConfig()
            txtMailSMTP.ReadOnly = False
            txtMailEmail.ReadOnly = False
            txtMailUsername.ReadOnly = False
            txtMailPassword.ReadOnly = False

        End If
    End Sub

    ''' <summary>
    ''' Copies the stored mail settings into the form's fields and send-type radio buttons.
    ''' </summary>
    Private Sub emailConfig()
        txtMailSMTP.Text = My.Settings.MailSMTP
        txtMailEmail.Text = My.Settings.MailEmail
        txtMailUsername.Text = My.Settings.MailUserName
        txtMailPassword.Text = My.Settings.MailPassword
        txtMailReciveMail.Text = My.Settings.MailReciveEmail
        txtMailPerfix.Text = My.Settings.MailSubjecPerfix
        rabSeriateSending.Checked = My.Settings.MailSendTypeSericeORLimite
        ' Setting a radio button's Checked to False does not check its partner, so the other
        ' button is checked explicitly when the stored choice is False.
        If (My.Settings.MailSendTypeSericeORLimite) Then
            rabSeriateSending.Checked = True

        Else
            rabOverLimiteSending.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Parses a search reply. Byte 0 is the address, bytes 1 and 2 must be &amp;HDD and &amp;HF,
    ''' and byte 18 must be &amp;HAA; byte 3 holds the calibration in getRestoreData's layout. A new
    ''' address becomes a CDvice numbered from 1, is appended to arrDevice and the list view, and
    ''' True is returned. A known address jumps to the end label, so the function returns its
    ''' default, False, just as for a frame that fails the checks.
    ''' </summary>
    Public Function addSearchDeviceInfo(ByVal myReciveBuffer As Byte(), ByVal byteLen As Integer) As Boolean
        ' For a 40-byte reply the frame is taken to start one byte later, so the first 21 bytes
        ' are shifted down by one, which moves index 19 to 18. Other accepted lengths are read in
        ' place.
        If (byteLen = 40) Then
            For i = 0 To 20
                myReciveBuffer(i) = myReciveBuffer(i + 1)
            Next
        End If

        If (myReciveBuffer(1) = &HDD And myReciveBuffer(2) = &HF And myReciveBuffer(18) = &HAA) Then
            Dim dev, devLoop As CDvice
            dev = New CDvice
            dev.DeviceAddress = myReciveBuffer(0)
            dev.ClibrationTEMP = getRestoreData(myReciveBuffer(3))
            dev.IsFirstData = True
            dev.AliveTiem = 10
            ' Default limits are offset by the calibration, then converted to Fahrenheit when
            ' Unit_COrF is False.
            dev.UpperLimit = dev.UpperLimit + dev.ClibrationTEMP
            dev.LowerLimit = dev.LowerLimit + dev.ClibrationTEMP

            If (Unit_COrF = False) Then
                dev.UpperLimit = TempCtoF(dev.UpperLimit)
                dev.LowerLimit = TempCtoF(dev.LowerLimit)
            End If

            ' Skips an address that is already in arrDevice.
            For m = 0 To arrDevice.Count - 1
                devLoop = arrDevice.Item(m)
                If (devLoop.DeviceAddress = dev.DeviceAddress) Then GoTo findAddressSuc
            Next
            dev.DeviceNO = arrDevice.Count + 1
            ' The nickname comes from the stored list, so a known sensor keeps its name after a
            ' new search.
            dev.NickName = getNickName(dev)

            arrDevice.Add(dev)
            AddOneDeviceToLvwAll(dev)


            Return True

        End If
        Return False
findAddressSuc:
    End Function

    ''' <summary>
    ''' Checks the stop-read option before opening the port selection dialog modally.
    ''' </summary>
    Private Sub SearchToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        rabStopRead.Checked = True
        Dim selPort As New FormSelectPort()
        selPort.ShowDialog()

    End Sub


    ''' <summary>
    ''' Queries one address and adds the sensor if it answers; the frame is &amp;H55, address,
    ''' &amp;H81, 1, 0, &amp;HAA. It polls three times, 50 ms apart. A reply of 39 to 42 bytes goes
    ''' to addSearchDeviceInfo, and that result is returned. A reply of 1 to 12 bytes or more than
    ''' 42 bytes is discarded and ends the wait, and any other outcome returns False.
    ''' </summary>
    Public Function addNewDevice(ByVal address As Byte) As Boolean
        Dim tmpBuffer(5) As Byte
        tmpBuffer(0) = &H55
        tmpBuffer(2) = &H81
        tmpBuffer(3) = 1
        tmpBuffer(4) = 0
        tmpBuffer(5) = &HAA
        Dim myReciveBuffer(42) As Byte
        If (SP.IsOpen = False) Then
            SP.Open()
        End If

        Dim recLen As Integer
        ' Stale bytes are cleared so that BytesToRead counts only this reply.
        SP.DiscardInBuffer()
        SP.DiscardOutBuffer()

        tmpBuffer(1) = address
        setDtrState(1)
        SP.Write(tmpBuffer, 0, 6)

        For j = 0 To 2
            Thread.Sleep(50)
            setDtrState(0)
            recLen = SP.BytesToRead()
            ' Lengths from 13 to 38 match no branch, so the next poll checks again.
            If (recLen >= 39 And recLen < 43) Then
                SP.Read(myReciveBuffer, 0, recLen)
                Return addSearchDeviceInfo(myReciveBuffer, recLen)
            ElseIf ((recLen <> 0) And (recLen < 13)) Then
                SP.DiscardInBuffer()
                Exit For
            ElseIf (recLen > 42) Then
                SP.DiscardInBuffer()
                Exit For
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Queries only the addresses saved by saveRecentDevice, shows progress in frmLoading, and sets
    ''' isSearchOver at the end so TimerAfterSearchRead resumes reading. Each address gets up to
    ''' three polls 100 ms apart, and an address that stays silent on all three is tried once more
    ''' before the search moves on.
    ''' </summary>
    Public Sub searchRecentDevice()
        frmLoading = New FormSearchDevice
        frmLoading.Show()
        frmLoading.initSearchDevice()

        frmLoading.Focus()
        ' Allows the progress form to be updated from the thread that runs the search.
        Control.CheckForIllegalCrossThreadCalls = False

        Dim tmpBuffer(5) As Byte
        tmpBuffer(0) = &H55
        tmpBuffer(2) = &H81       '0x81 command - get sensor's info
        tmpBuffer(3) = 1
        tmpBuffer(4) = 0
        tmpBuffer(5) = &HAA
        Dim myReciveBuffer(42) As Byte
        If (SP.IsOpen = False) Then
            SP.Open()
        End If

        Dim recLen As Integer
        SP.DiscardInBuffer()
        SP.DiscardOutBuffer()

        Dim recv As String = My.Settings.RecentDevice
        ' RecentDevice holds addresses that are each followed by "!", so the split ends with an
        ' empty element; the loop stops at GetUpperBound - 1 to skip it. Example: "3!12!" splits
        ' into three elements, and only 3 and 12 are queried.
        Dim arr() As String = recv.Split("!")
        Dim i As Integer
        Dim j As Integer
        ' Marks list positions that have already been repeated, so each silent address gets at
        ' most one extra attempt.
        Dim isSearchDevice(256) As Boolean


        For i = 0 To arr.GetUpperBound(0) - 1
            If (arr(i) = "") Then Continue For
            Thread.Sleep(100)
            tmpBuffer(1) = Val(arr(i))
            setDtrState(1)
            SP.Write(tmpBuffer, 0, 6)
            For j = 0 To 2
                Thread.Sleep(100)
                If (SP.IsOpen() = False) Then
                    ' Closing the port ends the search by aborting the thread that runs it.
                    Thread.CurrentThread.Abort()
                End If
                setDtrState(0)
                recLen = SP.BytesToRead()


                If (i = &H5) Then
                    i = i
                End If

                If (recLen >= 39 And recLen < 43) Then
                    SP.Read(myReciveBuffer, 0, recLen)
                    If (addSearchDeviceInfo(myReciveBuffer, recLen)) Then
                        ' The percent divides by the number of entries: with two addresses, the
                        ' first found shows 50 and the second shows 100.
                        frmLoading.showProgress(i.ToString + indexHtValue(htShowText, "IsFind"), (((i + 1) * 100 / arr.GetUpperBound(0))))
                    End If
                    '   ///check next==================================
                    Thread.Sleep(80)
                    ' The i = 255 checks end the search at the 256th list entry, disposing the
                    ' progress form and returning.
                    If (i = 255) Then
                        frmLoading.disposeForm()
                        Return
                    End If
                    Exit For
                ElseIf ((recLen <> 0) And (recLen < 13)) Then
                    If (i = 255) Then
                        frmLoading.disposeForm()
                        Return
                    End If

                    Thread.Sleep(100)

                ElseIf (recLen > 42) Then
                    SP.DiscardInBuffer()
                    If (i = 255) Then
                        frmLoading.disposeForm()
                        Return
                    End If
                    Exit For
                End If
                If ((i = 255) And (j = 2)) Then
                    frmLoading.disposeForm()
                    Return
                End If
                ' After the third silent poll, the index is stepped back once so that the outer
                ' Next returns to the same address for a second attempt; the flag prevents a
                ' third.
                If ((j = 2) And (recLen = 0)) Then

                    If (Not isSearchDevice(i)) Then
                        isSearchDevice(i) = True
                        i = i - 1
                    End If
                    frmLoading.showProgress(i.ToString + indexHtValue(htShowText, "IsNOResponse"), (((i + 1) * 100 / arr.GetUpperBound(0))))
                End If
            Next

        Next
        frmLoading.disposeForm()
        isSearchOver = True
    End Sub

    ''' <summary>
    ''' Scans addresses 0 to 127 with the same query frame. Before each send it clears the buffers,
    ''' and after a 20 ms pause it polls up to three times, 80 ms apart. Each address is reported as
    ''' found or not responding in frmLoading, with no retry. Reaching address 127 disposes the
    ''' progress form, sets isSearchOver and returns.
    ''' </summary>
    Public Sub searchDevice()

        Control.CheckForIllegalCrossThreadCalls = False

        Dim tmpBuffer(5) As Byte
        tmpBuffer(0) = &H55
        tmpBuffer(2) = &H81       '0x81 command - get sensor's info
        tmpBuffer(3) = 1
        tmpBuffer(4) = 0
        tmpBuffer(5) = &HAA
        Dim myReciveBuffer(42) As Byte
        If (SP.IsOpen = False) Then
            SP.Open()
        End If

        Dim i As Integer
        Dim j As Integer
        Dim recLen As Integer

        For i = 0 To 127    'max sensor to connect is 127
            tmpBuffer(1) = i
            Try
                SP.DiscardInBuffer()
                SP.DiscardOutBuffer()
                Thread.Sleep(10)
                setDtrState(1)
                SP.Write(tmpBuffer, 0, 6)
            Catch ex As Exception
                ' A failed clear or write ends the search by aborting the thread.
                Thread.CurrentThread.Abort()
                Exit Sub
            End Try
            Thread.Sleep(20)
            For j = 0 To 2

                Thread.Sleep(80)
                ' frmLoadingIsDispose set means the progress form has been closed, which ends the
                ' search.
                If (frmLoadingIsDispose) Then

                    Thread.CurrentThread.Abort()
                End If
                If (SP.IsOpen() = False) Then
                    Thread.CurrentThread.Abort()
                End If
                setDtrState(0)
                recLen = SP.BytesToRead()

                If (i = &H7D) Then
                    i = i
                End If

                If (recLen >= 39 And recLen < 43) Then
                    Try
                        SP.Read(myReciveBuffer, 0, recLen)
                    Catch ex As Exception
                        Return
                    End Try

                    If (addSearchDeviceInfo(myReciveBuffer, recLen)) Then
                        ' The percent is (i + 1) * 100 / 127, so address 63 shows 50.4.
                        frmLoading.showProgress(i.ToString + indexHtValue(htShowText, "IsFind"), (((i + 1) * 100 / 127)))
                    Else
                        frmLoading.showProgress(i.ToString + indexHtValue(htShowText, "IsNOResponse"), (((i + 1) * 100 / 127)))
                    End If
                    '   ///check next==================================
                    Thread.Sleep(80)
                    If (i = 127) Then
                        frmLoading.disposeForm()
                        isSearchOver = True
                        Return
                    End If
                    Exit For
                ElseIf ((recLen <> 0) And (recLen < 13)) Then
                    If (i = 127) Then
                        frmLoading.disposeForm()
                        isSearchOver = True
                        Return
                    End If

                    Thread.Sleep(100)

                ElseIf (recLen > 42) Then
                    SP.DiscardInBuffer()
                    If (i = 127) Then
                        frmLoading.disposeForm()
                        isSearchOver = True
                        Return
                    End If
                    Exit For
                End If

                ' Every path through the last address returns by its third poll, so clean-up
                ' happens here or in the branches above.
                If ((i = 127) And (j = 2)) Then
                    frmLoading.disposeForm()
                    isSearchOver = True
                    Return
                End If
                ' Reported after the third poll when no complete reply has arrived.
                If ((j = 2) And (recLen < 40)) Then
                    frmLoading.showProgress(i.ToString + indexHtValue(htShowText, "IsNOResponse"), (((i + 1) * 100 / 127)))
                End If
            Next

        Next
        isSearchOver = True
    End Sub


    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Application.Exit()
    End Sub

    Private Sub AddNewDeviceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        rabStopRead.Checked = True
        Dim selPort As New FormAddNewDev()
        selPort.ShowDialog()
    End Sub

    ''' <summary>
    ''' Empties every chart series but keeps the series themselves.
    ''' </summary>
    Private Sub btnClearSeries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearSeries.Click
        Dim i As Integer
        For i = 0 To AxTChartMain.SeriesCount - 1
            AxTChartMain.Series(i).Clear()
        Next
    End Sub

    ''' <summary>
    ''' Stores the items-per-file count only when it is between 1 and 65535; otherwise the combo box
    ''' goes back to its second entry.
    ''' </summary>
    Private Sub btnPerItemsAFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPerItemsAFile.Click
        If (Val(cboPerItemsNum.Text) > 0 And Val(cboPerItemsNum.Text) < 65536) Then
            My.Settings.saveFileItems = Val(cboPerItemsNum.Text)
            My.Settings.Save()

        Else
            cboPerItemsNum.SelectedIndex = 1
            MessageBox.Show("please input a num between 1 and 65535")
        End If
    End Sub


    ''' <summary>
    ''' Sends a 7-byte &amp;HA2 command to addresss with a flag byte: 0 when temp and hum are both
    ''' True, 1 for temp only, 2 for hum only and 3 for neither. The address goes in byte 2, and
    ''' byte 1 stays 0. It polls four times, 40 ms apart, for a 7-byte reply starting &amp;H55 with
    ''' &amp;H91 at byte 2 and &amp;HAA at byte 6. That reply only ends the polling, and nothing is
    ''' returned.
    ''' </summary>
    Private Sub RelayStatusControl(ByVal addresss As Byte, ByVal temp As Boolean, ByVal hum As Boolean)
        Dim flag As Byte = 0
        If (temp = True And hum = True) Then
            flag = 0
        ElseIf (temp = True) Then
            flag = 1
        ElseIf (hum = True) Then
            flag = 2
        Else
            flag = 3
        End If
        Dim tmpBuffer(6) As Byte
        tmpBuffer(0) = &H55
        tmpBuffer(2) = addresss
        tmpBuffer(3) = &HA2
        tmpBuffer(4) = 1
        tmpBuffer(5) = flag
        tmpBuffer(6) = &HAA

        Dim myReciveBuffer(10) As Byte

        Dim recLen As Integer
        SP.DiscardInBuffer()
        SP.DiscardOutBuffer()

        setDtrState(1)
        SP.Write(tmpBuffer, 0, 7)

        For j = 0 To 3
            Thread.Sleep(40)
            setDtrState(0)
            recLen = SP.BytesToRead()
            If (recLen = 7) Then
                SP.Read(myReciveBuffer, 0, recLen)
                If ((myReciveBuffer(0) = &H55) And (myReciveBuffer(2) = &H91) And (myReciveBuffer(6) = &HAA)) Then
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
    ''' On close, writes the nickname and calibration lists from arrDevice and then saves all
    ''' settings.
    ''' </summary>
    Private Sub frmTEMPerHUM16_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        setNickName()
        setCalibration()
        My.Settings.Save()

    End Sub

    ''' <summary>
    ''' Merges the current nicknames into nickNameList. Stored lines are parsed into a Hashtable
    ''' keyed by address, each device in arrDevice replaces or adds its entry, and the whole table
    ''' is written back. Entries for addresses not in arrDevice are kept.
    ''' </summary>
    Private Sub setNickName()
        Dim keyV As String = String.Empty
        Dim hsDevice As Hashtable = New Hashtable
        Dim dev As CDvice
        Dim nickNamePare As DictionaryEntry
        Dim tmpStr() As String
        Dim recv As String = My.Settings.nickNameList
        ' Entries are written with a trailing carriage return below; the settings file gives it
        ' back as a line feed, so both separate. The last element after the trailing separator is
        ' empty, so the loop stops one short of it. A stored line without "+" fails on tmpStr(1),
        ' and a repeated address fails on Hashtable.Add.
        For m = 0 To recv.Split(vbCrLf.ToCharArray()).GetUpperBound(0) - 1
            Dim nickname As String = recv.Split(vbCrLf.ToCharArray())(m)
            tmpStr = nickname.Split("+")
            hsDevice.Add(tmpStr(0), tmpStr(1))
        Next
        Dim bFind As Boolean
        bFind = False
        For i = 0 To arrDevice.Count - 1

            bFind = False
            dev = arrDevice.Item(i)
            For Each nickNamePare In hsDevice
                Dim item As DictionaryEntry = nickNamePare
                ' The key is an Object, so it is compared with the address string by late binding.
                If (item.Key = dev.DeviceAddress) Then
                    bFind = True
                    ' DictionaryEntry is a copy, so setting Value does not change the table; the
                    ' entry is removed and re-added instead. Exit For leaves the enumeration
                    ' before the changed table is read again.
                    item.Value = dev.NickName
                    hsDevice.Remove(item.Key)
                    hsDevice.Add(item.Key, item.Value)
                    Exit For
                End If
            Next
            If (bFind = False) Then
                ' The output follows Hashtable order, not device order.
                hsDevice.Add(dev.DeviceAddress, dev.NickName)
            End If
        Next
        Dim myItem As DictionaryEntry
        For Each myItem In hsDevice
            Dim item As DictionaryEntry = myItem
            ' Example: addresses 3 and 12 named A and B give "3+A" and "12+B", each followed by a
            ' carriage return.
            keyV = keyV & item.Key & "+" & item.Value & ControlChars.Cr
        Next
        My.Settings.nickNameList = keyV
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' Same merge as setNickName, but for CalibrationList, storing each device's ClibrationTEMP; a
    ''' stored line without "+" or a repeated address fails in the same way.
    ''' </summary>
    Private Sub setCalibration()
        Dim keyV As String = String.Empty
        Dim hsDevice As Hashtable = New Hashtable
        Dim dev As CDvice
        Dim calibrationPair As DictionaryEntry
        Dim tmpStr() As String
        Dim recv As String = My.Settings.CalibrationList
        For m = 0 To recv.Split(vbCrLf.ToCharArray()).GetUpperBound(0) - 1
            Dim calibration As String = recv.Split(vbCrLf.ToCharArray())(m)
            tmpStr = calibration.Split("+")
            hsDevice.Add(tmpStr(0), tmpStr(1))
        Next
        Dim bFind As Boolean
        bFind = False
        For i = 0 To arrDevice.Count - 1

            bFind = False
            dev = arrDevice.Item(i)
            For Each calibrationPair In hsDevice
                Dim item As DictionaryEntry = calibrationPair
                If (item.Key = dev.DeviceAddress) Then
                    bFind = True
                    item.Value = dev.ClibrationTEMP
                    hsDevice.Remove(item.Key)
                    hsDevice.Add(item.Key, item.Value)
                    Exit For
                End If
            Next
            If (bFind = False) Then
                hsDevice.Add(dev.DeviceAddress, dev.ClibrationTEMP)
            End If
        Next
        Dim myItem As DictionaryEntry
        For Each myItem In hsDevice
            Dim item As DictionaryEntry = myItem
            keyV = keyV & item.Key & "+" & item.Value & ControlChars.Cr
        Next
        My.Settings.CalibrationList = keyV
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' Finds the stored nickname for inDev's address by parsing nickNameList into a Hashtable and
    ''' scanning it. An address not in the list gives an empty string.
    ''' </summary>
    Private Function getNickName(ByVal inDev As CDvice) As String
        Dim hsDevice As Hashtable = New Hashtable
        Dim nickNamePare As DictionaryEntry
        Dim tmpStr() As String
        Dim recv As String = My.Settings.nickNameList
        For m = 0 To recv.Split(vbCrLf.ToCharArray()).GetUpperBound(0) - 1
            Dim nickname As String = recv.Split(vbCrLf.ToCharArray())(m)
            tmpStr = nickname.Split("+")
            hsDevice.Add(tmpStr(0), tmpStr(1))
        Next

        For Each nickNamePare In hsDevice
            Dim item As DictionaryEntry = nickNamePare
            If (item.Key = inDev.DeviceAddress) Then
                Return CStr(item.Value)
            End If
        Next

        Return ""
    End Function

    ''' <summary>
    ''' Returns the stored calibration for inDev's address as Val of its text, or 0 when the address
    ''' is not in the list.
    ''' </summary>
    Private Function getCalibration(ByVal inDev As CDvice) As Double
        Dim hsDevice As Hashtable = New Hashtable
        Dim calibrationPair As DictionaryEntry
        Dim tmpStr() As String
        Dim recv As String = My.Settings.CalibrationList
        For m = 0 To recv.Split(vbCrLf.ToCharArray()).GetUpperBound(0) - 1
            Dim calibration As String = recv.Split(vbCrLf.ToCharArray())(m)
            tmpStr = calibration.Split("+")
            hsDevice.Add(tmpStr(0), tmpStr(1))
        Next

        For Each calibrationPair In hsDevice
            Dim item As DictionaryEntry = calibrationPair
            If (item.Key = inDev.DeviceAddress) Then
                Return Val(item.Value)
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Writes each address in arrDevice followed by "!", in list order, which is the form
    ''' searchRecentDevice splits and walks.
    ''' </summary>
    Private Sub saveRecentDevice()
        Dim keyV As String = String.Empty
        Dim dev As CDvice
        For i = 0 To arrDevice.Count - 1
            dev = arrDevice.Item(i)
            keyV = keyV + dev.DeviceAddress + "!"
        Next
        My.Settings.RecentDevice = keyV
        My.Settings.Save()
    End Sub


    ''' <summary>
    ''' Runs on the UI thread and picks up isSearchOver from the search. It clears the flag first,
    ''' so the switch to reading happens once per search.
    ''' </summary>
    Private Sub TimerAfterSearchRead_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerAfterSearchRead.Tick
        If (isSearchOver) Then
            isSearchOver = False
            rabRead.Checked = True
        End If
    End Sub

    Private Sub checkRealyThermocoupControl(ByVal address As Byte)

    End Sub


    ''' <summary>
    ''' Sends &amp;H55, address, &amp;H11, 1, &amp;H20, &amp;HAA; byte 4 is set to 0 and then
    ''' overwritten with &amp;H20 before sending. It polls four times, 20 ms apart, for a 6-byte
    ''' reply with &amp;H55 first, &amp;H11 at byte 2 and &amp;HAA at byte 5, which only ends the
    ''' polling.
    ''' </summary>
    Private Sub openRealyThermocoupleControl(ByVal address As Byte)

        Dim tmpBuffer(5) As Byte
        tmpBuffer(0) = &H55
        tmpBuffer(1) = address
        tmpBuffer(2) = &H11
        'time is 2 byte
        tmpBuffer(3) = 1
        tmpBuffer(4) = 0
        tmpBuffer(5) = &HAA

        Dim myReciveBuffer(10) As Byte
        Dim recLen As Integer

        tmpBuffer(4) = &H20
        SP.DiscardInBuffer()
        SP.DiscardOutBuffer()

        setDtrState(1)
        SP.Write(tmpBuffer, 0, 6)

        For j = 0 To 3
            Thread.Sleep(20)
            setDtrState(0)
            recLen = SP.BytesToRead()
            If (recLen = 6) Then
                SP.Read(myReciveBuffer, 0, recLen)
                If ((myReciveBuffer(0) = &H55) And (myReciveBuffer(2) = &H11) And (myReciveBuffer(5) = &HAA)) Then
                    Exit For

                End If
            End If

        Next
    End Sub


    Public Sub setDtrState(ByVal state As Byte)

    End Sub

    Private Sub nudInterval_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudInterval.ValueChanged
        ' The NumericUpDown holds seconds and the timer takes milliseconds, so 5 becomes 5000.
        TimerReadTemperatrue.Interval = nudInterval.Value * 1000
    End Sub
End Class
