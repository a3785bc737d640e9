' Keeps the main form's records, alarms, e-mail reports, unit switch, device list and per-device
' chart series in step with the shared device list arrDevice. A timer tick drives the cycle: it
' counts ticks, appends a CSV row per device at the record interval, tests every device against
' its limits, fires the sound or program alarm for one chosen device, and mails a report at the
' mail interval. The list view lvwMain is rebuilt from arrDevice, and its column order (0 number,
' 1 address, 2 temperature, 6 calibration, 7 upper, 8 lower, 9 nickname) is relied on by
' selection, nickname editing and mail text. Most user choices are written to My.Settings and
' saved as soon as they change.
Imports System.Timers
Imports System.IO
Imports System.IO.Ports
Imports System.Data.OleDb
Imports System.DateTime
Imports System.Data.Common
Imports Microsoft.Win32
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The sound path is relative to the startup folder unless it is absolute, while the program
    ''' path is used as entered.
    ''' </summary>
    Public Sub AlarmWavAndExeFile()
        If chbAlarmSound.Checked = True Then
            Me.PlaySound(IO.Path.Combine(Application.StartupPath, txtAWaveFile.Text))
        End If
        If chbAlarmExecuteApp.Checked = True Then
            executeFile(txtAExeFile.Text)
        End If

    End Sub

    Public Sub PlaySound(ByVal soundFile As String)

        ' A missing or empty sound path is skipped without any message, so a stale setting never
        ' raises an error during an alarm.
        If IO.File.Exists(soundFile) Then
            Dim ps As New PlaySound
            ps.Play(soundFile)
        End If

    End Sub

    Public Sub executeFile(ByVal filePath As String)
        ' The path is checked as entered, so a relative path is resolved against the current
        ' directory. The program starts minimized with focus, and the call does not wait for it to
        ' finish.
        If IO.File.Exists(filePath) Then
            Shell(filePath, AppWinStyle.MinimizedFocus)
        End If
    End Sub
    Private Sub lvwA_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwMain.SelectedIndexChanged

        Dim lvwsic = lvwMain.SelectedItems
        ' The event also fires when the selection is cleared, and the early exit avoids indexing
        ' at -1.
        If lvwsic.Count = 0 Then
            Exit Sub
        End If
        ' With several rows selected, the last selected one fills the boxes. Subitems 3 to 5 (max,
        ' min, avg) are not copied. An offline row shows "-" in subitems 2 to 9, so those dashes
        ' are copied too.
        txtNO.Text = lvwsic(lvwsic.Count - 1).SubItems(0).Text
        txtAddress.Text = lvwsic(lvwsic.Count - 1).SubItems(1).Text
        txtTemp.Text = lvwsic(lvwsic.Count - 1).SubItems(2).Text
        txtCalibration.Text = lvwsic(lvwsic.Count - 1).SubItems(6).Text
        txtUpper.Text = lvwsic(lvwsic.Count - 1).SubItems(7).Text
        txtLower.Text = lvwsic(lvwsic.Count - 1).SubItems(8).Text
        txtNickName.Text = lvwsic(lvwsic.Count - 1).SubItems(9).Text
    End Sub

    Private Sub txtANickname_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNickName.Leave

        ' With no row selected, Count - 1 is -1 and the indexer throws; the handler jumps to the
        ' label and ends quietly.
        On Error GoTo abc
        Dim lvwsic = lvwMain.SelectedItems
        ' Only the list row changes, not the device object. updateLvwMainInfo rebuilds rows from
        ' dev.NickName, so the edit lasts until the next rebuild, while serial mail reads subitem
        ' 9 directly.
        lvwsic(lvwsic.Count - 1).SubItems(9).Text = txtNickName.Text
abc:
    End Sub

    Private Sub chbAlarmSound_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbAlarmSound.CheckedChanged
        ' Each of these three check boxes enables its own settings group and saves its flag at
        ' once, so the choice persists after the program restarts.
        gboxAlarmSound.Enabled = chbAlarmSound.Checked
        My.Settings.AlarmSound = chbAlarmSound.Checked
        My.Settings.Save()
    End Sub

    Private Sub chbAlarmExecuteApp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbAlarmExecuteApp.CheckedChanged
        gboxAlamExeFile.Enabled = chbAlarmExecuteApp.Checked
        My.Settings.AlarmExecureFile = chbAlarmExecuteApp.Checked
        My.Settings.Save()
    End Sub

    Private Sub chbAlarmSendEmail_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbSendEmail.CheckedChanged
        gboxEmailConfig.Enabled = chbSendEmail.Checked
        My.Settings.AlarmSendMail = chbSendEmail.Checked
        My.Settings.Save()
    End Sub

    Private Sub rabRead_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rabRead.CheckedChanged
        ' Both the reading timer and the save-and-alarm timer follow this radio button. The tick
        ' handler also checks it again before writing a file.
        TimerReadTemperatrue.Enabled = rabRead.Checked
        timSaveFileAndAlarm.Enabled = rabRead.Checked
    End Sub


    Private Sub timSaveFile_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timSaveFileAndAlarm.Tick
        ' Ticks that arrive before the form has finished loading do nothing. Any exception inside
        ' the Try, for example indexing arrDevice while it is empty, ends the tick silently and
        ' skips the counter increments that follow it.
        If isFormLoadOver = True Then
            Try
                ' The counter is tested before it is incremented, so with an interval of 5 the
                ' first save happens on tick 6 and each later one comes 5 ticks after the last.
                If saveFileTimeCount >= numRecordInterval.Value Then
                    saveFileTimeCount = 0
                    If rabRead.Checked = True Then
                        Call saveData2File()
                    End If
                End If

                '/////////////////////报警声音的代码
                Dim alarmCount As Integer = 0
                Dim alarmDeviceAddressArryList As New ArrayList
                Dim tempDev As CDvice
                Dim tempAlarmDev As CDvice
                '//////保存超温的地址值
                Dim i As Integer
                For i = 0 To arrDevice.Count - 1 '保存每次发生超温警报的地址值
                    tempDev = arrDevice(i)
                    ' Limits are strict: with an upper limit of 30, a reading of 30 does not alarm
                    ' but 30.1 does. Limits are converted together with the readings when the unit
                    ' changes, so this comparison stays within one unit.
                    If tempDev.TEMP > tempDev.UpperLimit Or tempDev.TEMP < tempDev.LowerLimit Then
                        alarmDeviceAddressArryList.Add(tempDev.DeviceAddress)
                        alarmCount += 1
                    End If
                Next
                '//////////当不用来控制对象时,直接使用第一台设备的信息,  
                If turnNO = 0 Then
                    tempAlarmDev = arrDevice(turnNO)
                Else
                    tempAlarmDev = arrDevice(turnNO - 1)
                End If
                '            对比该设备地址在每次报警数组列表中的位置
                Dim i2 As Integer
                For i2 = 0 To alarmCount - 1
                    If tempAlarmDev.DeviceAddress = alarmDeviceAddressArryList(i2) Then
                        Call AlarmWavAndExeFile()
                        Exit For
                    End If
                Next
                ''''''''''''''''结束报警声音的代码'''''''''''''''''''''''
                saveFileTimeCount += 1
                ' The mail threshold is the interval value times 60 ticks, so a value of 5 sends
                ' after 300 ticks. The counter is reset before the send checks, so an early Exit
                ' Sub below only skips the increment at the end, and the next cycle begins one
                ' tick late.
                If sendMailCount >= numSendMailInterval.Value * 60 Then
                    sendMailCount = 0
                    '  '///////////开始拼成字符，发送多个设定值
                    Dim mailContext As String = ""
                    '//////////选择发送服务类型
                    If rabSeriateSending.Checked And chbSendEmail.Checked Then
                        If (lvwMain.Items.Count < 1) Then
                            Exit Sub
                        End If
                        ' The test cap acts only when the stored count is exactly 21: it unchecks
                        ' auto test and shows a notice, but this send still goes ahead.
                        If chbAutoTest.Checked = True And My.Settings.TestEmailCount = 21 Then
                            chbAutoTest.Checked = False
                            MessageBox.Show(indexHtValue(htShowText, "Only20Emial"), indexHtValue(htShowText, "Information"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        '''''''''''''序列的
                        Dim lvwsicAll = lvwMain.Items
                        Dim lvItem As ListViewItem
                        For Each lvItem In lvwsicAll
                            ' The body is built from the visible list text, not from arrDevice, so
                            ' it carries whatever the rows show, including "-" for offline devices
                            ' and any nickname edited in place.
                            mailContext &= "NO:" & lvItem.SubItems(0).Text & " Address:" & lvItem.SubItems(1).Text & " TEMP:" & lvItem.SubItems(2).Text & " NickName:" & lvItem.SubItems(9).Text & " <br> "
                        Next
                        If mailContext = "" Then Exit Sub
                        ' The fields are validated in order: SMTP server, user name, then sender
                        ' address. The first empty field gets an error mark and stops the send,
                        ' and each field that passes has its mark cleared.
                        If txtMailSMTP.Text = "" Then
                            eProviderEmail.SetError(txtMailSMTP, "here must be input right info")
                            Exit Sub
                        End If
                        eProviderEmail.SetError(txtMailSMTP, "")
                        If txtMailUsername.Text = "" Then
                            eProviderEmail.SetError(txtMailUsername, "Is null")
                            Exit Sub
                        End If
                        eProviderEmail.SetError(txtMailUsername, "")
                        If txtMailEmail.Text = "" Then
                            eProviderEmail.SetError(txtMailEmail, "Is null") : Exit Sub
                        End If
                        eProviderEmail.SetError(txtMailEmail, "")
                        ' Only a True result counts as a success. While auto test is on, each
                        ' success also raises the stored test counter that the 21 check above
                        ' reads.
                        If SendEmail.sendEmial(txtMailSMTP.Text, txtMailEmail.Text, txtMailUsername.Text, txtMailPassword.Text, "TEMPer1W " & txtMailPerfix.Text, mailContext, txtMailReciveMail.Text) = True Then
                            MailSueecss += 1
                            labSendEmailCount.Text = indexHtValue(htShowText, "sendCount") & MailSueecss
                            If chbAutoTest.Checked = True Then
                                My.Settings.TestEmailCount += 1
                            End If
                        Else
                            MsgBox(indexHtValue(htShowText, "sendFaild"))
                        End If


                    ElseIf rabOverLimiteSending.Checked And chbSendEmail.Checked Then

                        If (lvwMain.Items.Count < 1) Then
                            Exit Sub
                        End If
                        If chbAutoTest.Checked = True And My.Settings.TestEmailCount = 21 Then
                            chbAutoTest.Checked = False
                            MessageBox.Show("You can only use the test e-mail 20 times", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        '/////拼成超温的设备NO，地址，温度，并发送
                        For i = 0 To alarmCount - 1
                            For i2 = 0 To arrDevice.Count - 1
                                tempDev = arrDevice(i2)
                                If tempDev.DeviceAddress = alarmDeviceAddressArryList(i) Then
                                    Exit For
                                End If
                            Next
                            mailContext &= "Alarm NO:" & tempDev.DeviceNO & " Address:" & tempDev.DeviceAddress.Substring(2, 12) & " TEMP:" & tempDev.TEMP & "NickName:" & tempDev.NickName & " <br> "
                        Next
                        If mailContext = "" Then Exit Sub
                        If txtMailSMTP.Text = "" Then
                            eProviderEmail.SetError(txtMailSMTP, "here must be input right info")
                            Exit Sub
                        End If
                        eProviderEmail.SetError(txtMailSMTP, "")
                        If txtMailUsername.Text = "" Then
                            eProviderEmail.SetError(txtMailUsername, "Is null")
                            Exit Sub
                        End If
                        eProviderEmail.SetError(txtMailUsername, "")
                        If txtMailEmail.Text = "" Then
                            eProviderEmail.SetError(txtMailEmail, "Is null") : Exit Sub
                        End If
                        eProviderEmail.SetError(txtMailEmail, "")
                        If SendEmail.sendEmial(txtMailSMTP.Text, txtMailEmail.Text, txtMailUsername.Text, txtMailPassword.Text, "TEMPer1W " & txtMailPerfix.Text, mailContext, txtMailReciveMail.Text) = True Then
                            MailSueecss += 1
                            labSendEmailCount.Text = indexHtValue(htShowText, "sendCount") & MailSueecss
                            If chbAutoTest.Checked = True Then
                                My.Settings.TestEmailCount += 1
                            End If
                        Else
                            MsgBox(indexHtValue(htShowText, "sendFaild"))
                        End If

                    End If

                End If
                sendMailCount += 1
            Catch ex As Exception
            End Try


        End If
    End Sub

    Public Sub saveData2File()
        ' With an empty list, nothing is written and ListNo does not advance.
        If (lvwMain.Items.Count < 1) Then
            Exit Sub
        End If
        Dim saveString As String = String.Empty
        Dim tempDev As CDvice
        Dim saveDirectroy As String = saveFileDirectroy
        '''''''''''''开始保存文件'''''''''''''''''''
        '//////生成文件名,用日期代替
        If dataFileName = String.Empty Then
            ' The name is built from the current date and time parts, each followed by a letter
            ' (Y, M, D, h, m, s), with no zero padding. A month of 3 therefore gives "3M", not
            ' "03M".
            dataFileName = saveDirectroy & "\" & "TEMPer1W_" & Now.Year & "Y" & Now.Month & "M" & Now.Day & "D" & Now.Hour & "h" & Now.Minute & "m" & Now.Second & "s"
            dataFileName &= ".csv"
        End If
        '   '///////////////////没有文件夹生成一个文件夹,
        If Not My.Computer.FileSystem.DirectoryExists(saveDirectroy) Then
            My.Computer.FileSystem.CreateDirectory(saveDirectroy)
        End If
        ' Each call writes one block sharing one ListNo, and a new file starts once the block
        ' count passes the combo box value. With 100, blocks 1 to 100 go into one file and the
        ' 101st starts a new one. Val gives 0 for empty or non-numeric text, so every call would
        ' then open a new file.
        If ListNo > Val(cboPerItemsNum.Text) Then
            ListNo = 1
            dataFileName = saveDirectroy & "\" & "TEMPer1W_" & Now.Year & "Y" & Now.Month & "M" & Now.Day & "D" & Now.Hour & "h" & Now.Minute & "m" & Now.Second & "s"
            dataFileName &= ".csv"
        End If
        ' A file that is new, or was deleted meanwhile, restarts numbering at 1 and gets the
        ' header row before any data.
        If Not File.Exists(dataFileName) Then
            ListNo = 1
            My.Computer.FileSystem.WriteAllText(dataFileName, "NO ,Address,Time ,TEMP,NickName" & vbCrLf, True)
        End If

        ''''拼成要输出的字符
        Dim i As Integer
        For i = 0 To arrDevice.Count - 1
            tempDev = arrDevice(i)
            ' Substring(2, 12) skips the first two address characters and keeps the next 12, and
            ' it throws for addresses shorter than 14 characters. Every device writes a row with
            ' the same ListNo and timestamp.
            saveString &= ListNo & "," & tempDev.DeviceAddress.Substring(2, 12) & "," & Now & "," & tempDev.TEMP & "," & tempDev.NickName & vbLf
        Next
        '''''''开始写文件
        My.Computer.FileSystem.WriteAllText(dataFileName, saveString, True)
        ' ListNo advances only after the append, so it names the next block to be written.
        ListNo += 1
    End Sub

    Private Sub btnRecorBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecorBrowse.Click
        Dim directoryString As String = txtSaveDirectory.Text
        With New FolderBrowserDialog
            .Description = indexHtValue(htShowText, "selectDir")
            .SelectedPath = directoryString
            ' The dialog result is not checked. On cancel, SelectedPath still holds the preset
            ' folder, so the old path is simply stored again.
            .ShowDialog()
            directoryString = .SelectedPath
            .Dispose()
        End With
        txtSaveDirectory.Text = directoryString
        saveFileDirectroy = directoryString
        My.Settings.RecordDirectroy = directoryString
        My.Settings.Save()
    End Sub

    '//////浏览报警音乐文件
    Private Sub btnAWaveFileBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAWaveFileBrowse.Click
        Dim tempString As String = txtAWaveFile.Text
        With New OpenFileDialog
            ' The stored value is relative to the startup folder, so the dialog is pointed at the
            ' full path.
            .FileName = Application.StartupPath & "\" & tempString
            .Filter = "wave files|*.wav"
            .ShowDialog()

            If .FileName <> "" Then
                ' Removing the startup-folder prefix stores files under that folder as relative
                ' paths and leaves others absolute. Path.Combine in AlarmWavAndExeFile accepts
                ' both, because it keeps an absolute second argument unchanged.
                txtAWaveFile.Text = .FileName.Replace(Application.StartupPath & IO.Path.DirectorySeparatorChar, "")
                My.Settings.AWaveFile = txtAWaveFile.Text
                My.Settings.Save()
            End If
        End With

    End Sub

    '//////////单位转换,华氏度,摄氏度
    Private Sub rabUnitC_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rabUnitC.CheckedChanged
        ' The handler runs on both check and uncheck of the Celsius button, so every unit switch
        ' converts every stored value exactly once. Devices still marked IsFirstData are skipped,
        ' since they hold no reading yet.
        If rabUnitC.Checked Then

            Dim i As Integer
            Dim dev As CDvice
            For i = 0 To arrDevice.Count - 1
                dev = arrDevice(i)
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
            Dim i As Integer
            Dim dev As CDvice
            For i = 0 To arrDevice.Count - 1
                dev = arrDevice(i)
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
        ' The rows are rebuilt after the values change, so the list shows the new unit before the
        ' choice is saved.
        updateLvwMainInfo()
        Unit_COrF = rabUnitC.Checked
        My.Settings.UnitCOrF = rabUnitC.Checked
        My.Settings.Save()
    End Sub

    '///////从摄氏度转换为华氏度
    Public Function TempCtoF(ByVal temp As Double) As Double
        ' For example, 100 gives 212 and 0 gives 32. A round trip through TempFtoC may differ in
        ' the last digits of a Double.
        Return temp * 1.8 + 32
    End Function

    '//////从华氏度转换能摄氏度的值
    Public Function TempFtoC(ByVal temp As Double) As Double
        ' For example, 212 gives 100 and 32 gives 0.
        Return (temp - 32) / 1.8
    End Function
    '//////浏览报警执行EXE文件
    Private Sub btnAExeFileBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAExeFileBrowse.Click
        With New OpenFileDialog
            .FileName = txtAExeFile.Text
            .Filter = "Exe files|*.exe"
            .ShowDialog()
            If .FileName <> "" Then
                txtAExeFile.Text = .FileName
                My.Settings.AExeFile = .FileName
                My.Settings.Save()
            End If
        End With
    End Sub
    Private Sub btnSaveMailConfig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveMailConfig.Click
        '////////////保存自动测试的设置
        My.Settings.TestEmailFlag = chbAutoTest.Checked
        ' While auto test is checked, the server and account fields are not saved. Only the test
        ' flag and the send mode are stored.
        If chbAutoTest.Checked = False Then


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
    '//////保存邮件发送的间隔时间
    Private Sub numSendMailInterval_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numSendMailInterval.ValueChanged
        My.Settings.MailSendInterval = CInt(numSendMailInterval.Value)
        My.Settings.Save()
    End Sub

    Private Sub numRecordInterval_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numRecordInterval.ValueChanged
        ' Values set while the form loads are not written back to the settings.
        If isFormLoadOver = True Then
            My.Settings.RecordInterval = CInt(numRecordInterval.Value)
            My.Settings.Save()
        End If
    End Sub

    Private Sub rabSeriateSending_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rabSeriateSending.CheckedChanged
        My.Settings.MailSendTypeSericeORLimite = rabSeriateSending.Checked
        My.Settings.Save()
    End Sub

    Private Sub cboLanguage_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLanguage.SelectedIndexChanged
        If isFormLoadOver = True Then
            Me.Invalidate()
            LanguageSwitch.WriteDefaultLanguage(cboLanguage.SelectedValue)
            LanguageSwitch.getNames(Me, cboLanguage.SelectedValue)
            htShowText = LanguageSwitch.ReadShowTextResource(Me.Name, cboLanguage.SelectedValue)
            ' The columns are re-added in the same order, because other code reads rows by subitem
            ' index 0 to 9. updateLvwMainInfo then rebuilds the rows under the new headers.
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
            updateLvwMainInfo()
            languageMenuChangeText()
        End If

    End Sub

    ' The list is laid out again when its tab is shown, so columns and rows changed while it was
    ' hidden (unit, language, a new alarming row) are drawn under their title row.
    Private Sub lvwMain_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMain.VisibleChanged
        lvwMain.BeginUpdate()
        lvwMain.EndUpdate()
    End Sub

    '///////再次刷新ListView
    Private Sub fistRefreshLvwAll(ByVal dev As CDvice)

        Dim lvwsic = lvwMain.Items
        Dim li As ListViewItem
        For Each li In lvwsic
            ' Compares the list text with the full DeviceAddress, as AddOneDeviceToLvwAll shows it,
            ' or with the 12 characters the other rows show, and removes at most one item.
            If li.SubItems(1).Text = dev.DeviceAddress Or li.SubItems(1).Text = Mid(dev.DeviceAddress, 3, 12) Then
                lvwMain.Items.Remove(li)
                ' The loop must end right after Remove, because changing the collection while For
                ' Each is still enumerating it throws. At most the first match is removed.
                Exit For
            End If
        Next

    End Sub
    '///////////////////////////////////'''''''''''''''''''''更新温度到ListView''''''''''''''''''''''''''''''''''''''''''''
    Public Sub updateLvwMainInfo()
        ' Every call discards all rows and rebuilds them from arrDevice in its order, so any text
        ' edited directly in the list is lost.
        lvwMain.Items.Clear()
        Dim dev As CDvice
        Dim i As Integer
        For i = 0 To arrDevice.Count - 1
            dev = arrDevice(i)
            Dim lvwMainItem As New ListViewItem(dev.DeviceNO)
            lvwMainItem.SubItems.Add(dev.DeviceAddress.Substring(2, 12))
            ' The "00.00" format pads to two integer digits and two decimals, so 5.5 shows as
            ' "05.50".
            lvwMainItem.SubItems.Add(Format(dev.TEMP, "00.00"))
            lvwMainItem.SubItems.Add(Format(dev.MaxTEMP, "00.00"))
            lvwMainItem.SubItems.Add(Format(dev.MinTEMP, "00.00"))
            lvwMainItem.SubItems.Add(Format(dev.AvgTEMP, "00.00"))
            lvwMainItem.SubItems.Add(dev.ClibrationTEMP.ToString)
            lvwMainItem.SubItems.Add(dev.UpperLimit.ToString)
            lvwMainItem.SubItems.Add(dev.LowerLimit.ToString)
            ' VB's Or evaluates both sides. Comparing Nothing with "" as strings gives True
            ' without throwing, so a missing nickname becomes an empty subitem.
            If dev.NickName Is Nothing Or dev.NickName = "" Then
                lvwMainItem.SubItems.Add("")

            Else
                lvwMainItem.SubItems.Add(dev.NickName)
            End If
            ' A device whose AliveTiem has dropped below -1 is drawn red, and subitems 2 to 9 are
            ' shown as "-" in place of its values.
            If dev.AliveTiem < -1 Then
                lvwMainItem.BackColor = Color.Red
                lvwMainItem.SubItems(2).Text = "-"
                lvwMainItem.SubItems(3).Text = "-"
                lvwMainItem.SubItems(4).Text = "-"
                lvwMainItem.SubItems(5).Text = "-"
                lvwMainItem.SubItems(6).Text = "-"
                lvwMainItem.SubItems(7).Text = "-"
                lvwMainItem.SubItems(8).Text = "-"
                lvwMainItem.SubItems(9).Text = "-"
            Else
                lvwMainItem.BackColor = Color.White
            End If
            lvwMain.Items.Add(lvwMainItem)
        Next

    End Sub
    '//添加一台设备到ListView
    Public Sub AddOneDeviceToLvwAll(ByVal newDev As TEMPer1W.CDvice)
        ' Unlike updateLvwMainInfo, this keeps the full address. The nickname is subitem 9, as
        ' selection and mail read it.
        Dim lvwA As New ListViewItem(newDev.DeviceNO.ToString)
        ' Values are added with ToString, without the "00.00" format used on rebuild.
        lvwA.SubItems.Add(newDev.DeviceAddress)
        lvwA.SubItems.Add(newDev.TEMP.ToString)
        lvwA.SubItems.Add(newDev.MaxTEMP.ToString)
        lvwA.SubItems.Add(newDev.MinTEMP.ToString)
        lvwA.SubItems.Add(newDev.AvgTEMP.ToString)
        lvwA.SubItems.Add(newDev.ClibrationTEMP.ToString)
        lvwA.SubItems.Add(newDev.UpperLimit.ToString)
        lvwA.SubItems.Add(newDev.LowerLimit.ToString)
        lvwA.SubItems.Add(newDev.NickName)
        lvwMain.Items.Add(lvwA)
    End Sub
    '曲线
    Public Sub AddCurveByType(ByVal newDev As TEMPer1W.CDvice)
        Dim i As Integer
        Dim tempDev As CDvice
        ' After the loop, tempDev is the device whose address matches newDev, and it receives the
        ' series number.
        For i = 0 To arrDevice.Count - 1
            tempDev = arrDevice(i)
            If tempDev.DeviceAddress = newDev.DeviceAddress Then
                Exit For
            End If
        Next
        Dim rnd1 As New Random
        ' The first device reuses the chart's existing series 0. Each later one clones series 0
        ' and gets a random color value from 0 to 16777215.
        If lastCurveNO = 0 Then
            tempDev.CurveNOTemp = 0
            Me.AxTChartMain.Series(tempDev.CurveNOTemp).Title = "NO." & newDev.DeviceNO
        Else
            Me.AxTChartMain.CloneSeries(0)
            tempDev.CurveNOTemp = lastCurveNO
            Me.AxTChartMain.Series(tempDev.CurveNOTemp).Color = rnd1.Next(16777216)
            Me.AxTChartMain.Series(tempDev.CurveNOTemp).Title = "NO." & newDev.DeviceNO

        End If
        ' The code addresses the clone by lastCurveNO, so series indices and lastCurveNO must
        ' advance together: one call per added device, in order.
        tempDev.CurveNOTemp = lastCurveNO
        lastCurveNO += 1
    End Sub

    '//////计算温度,湿度值对应的Dewpoint
    Public Function DewPoint(ByVal inHum As Double, ByVal temp As Double) As Double
        ' Math.Log10 of a humidity of 0 or less gives -Infinity or NaN, and converting that to
        ' Decimal throws OverflowException.
        Dim dblAl As Decimal = inHum
        Dim dctemp As Decimal = temp
        Dim dbla1 As Decimal = 0.66077 + 7.5 * dctemp / (237.3 + dctemp) + (Math.Log10(dblAl) - 2)
        ' At 100% humidity the log term is 0, and the result equals the input temperature: for 20,
        ' 0.66077 + 0.58298 = 1.24375, and 0.58298 × 237.3 / 6.91702 ≈ 20.0.
        Return (dbla1 - 0.66077) * 237.3 / (8.16077 - dbla1)
    End Function


End Class
