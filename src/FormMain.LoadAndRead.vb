' Builds the main form's device list from a 1-Wire adapter and then polls one temperature device
' per timer tick. On load, the form applies the language texts, restores saved settings and opens
' the adapter (asking for a port if that fails). It then lists each temperature device in
' arrDevice and in lvwMain. GetAllDevice rebuilds arrDevice later. TimerReadTemperatrue_Tick reads
' arrDevice in turn, and timerReadRefresh adds each reading to the chart and the row. Rows are
' matched between these methods by a 12-character slice of the device address, and isFormLoadOver
' keeps both the rebuild and the tick from running before loading has finished.
Imports com.dalsemi.onewire
Imports com.dalsemi.onewire.adapter
Imports com.dalsemi.onewire.container
Imports System.IO.Ports
Imports com.dalsemi.onewire.application.monitor
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Text for the current language, keyed by resource name; load replaces it with the set for
    ''' this form.
    ''' </summary>
    Public Shared htShowText As New Hashtable
    Public Shared Function indexHtValueText(ByVal key As String) As String
        Return indexHtValue(htShowText, key)
    End Function

    ''' <summary>
    ''' Compares keys one by one rather than using the Hashtable lookup. The first key equal to the
    ''' given string wins, and a key that is absent gives Nothing, so a missing text leaves a
    ''' caption empty rather than raising.
    ''' </summary>
    Public Shared Function indexHtValue(ByVal ht As Hashtable, ByVal key As String) As String

        For Each de As DictionaryEntry In ht
            If de.Key = key Then
                Return de.Value
            End If
        Next
        Return Nothing
    End Function

    Private Sub eumeComPort()
        ' Takes the last port name that GetPortNames returns, if any, and saves it as the adapter
        ' port.
        Dim portNames() As String = System.IO.Ports.SerialPort.GetPortNames
        If portNames.Length > 0 Then My.Settings.Adapter_Port = portNames(portNames.GetUpperBound(0))
        ' Save runs even when no port was found, so the setting keeps whatever value it had.
        My.Settings.Save()
    End Sub

    Private Sub languageMenuChangeText()
        FileToolStripMenuItem.Text = indexHtValue(htShowText, "MenuFile")
        ExitToolStripMenuItem.Text = indexHtValue(htShowText, "MenuExit")
    End Sub


    Public Shared isSearchOver As Boolean = False

    ''' <summary>
    ''' Does nothing until loading has finished. Otherwise it stops polling, enumerates the adapter
    ''' again and rebuilds arrDevice, then restarts polling only if it was the one that stopped it.
    ''' </summary>
    Public Sub GetAllDevice()
        If isFormLoadOver = True Then
            If TimerReadTemperatrue.Enabled = True Then
                TimerReadTemperatrue.Enabled = False
                ' Records that polling must be restarted at the end. A timer that was already off
                ' stays off.
                isColoseTime = True
            End If


            adapter.reset()
            Call adapter.setSearchAllDevices()
            Call adapter.targetAllFamilies()
            Call adapter.setSpeed(0)
            owd_enum = adapter.getAllDeviceContainers

            Dim iDeviceCount As Integer = AxTChartMain.SeriesCount
            ' Removes series from the highest index down to index 1, so series 0 is kept. With 4
            ' series it removes 3, 2, then 1.
            For A = 1 To iDeviceCount - 1
                AxTChartMain.RemoveSeries(iDeviceCount - A)
            Next


            ' Clears the list view here, and this loop adds no rows back.
            arrDevice.Clear()
            lvwMain.Items.Clear()
            ' Poll position, device numbering and curve numbering all start again from zero,
            ' because the device records they refer to are rebuilt.
            turnNO = 0
            deviceNO = 0
            lastCurveNO = 0

            Dim setHigh As Double = 0
            Dim setLow As Double = 0


            Do While owd_enum.hasMoreElements 'Travel all the device
                owd = owd_enum.nextElement
                'Read devices attribute value
                If TypeOf owd Is TemperatureContainer Then
                    tc = owd
                    state = tc.readDevice
                    ' get the high and low alarm settings
                    setHigh = tc.getTemperatureAlarm(TemperatureContainer.ALARM_HIGH, state)
                    setLow = tc.getTemperatureAlarm(TemperatureContainer.ALARM_LOW, state)
                    ' A false UnitCOrF means Fahrenheit. The alarm limits are stored in the
                    ' display unit because the tick compares them with the shown temperature.
                    If My.Settings.UnitCOrF = False Then
                        setHigh = convertToFahrenheit(setHigh)
                        setLow = convertToFahrenheit(setLow)
                    End If

                    Dim cDevice As New CDvice
                    cDevice.DeviceNO = deviceNO
                    cDevice.DeviceAddress = owd.getAddressAsString
                    ' Calibration and nickname are looked up with the new record, after its
                    ' address is set.
                    cDevice.ClibrationTEMP = getCalibration(cDevice)
                    cDevice.UpperLimit = setHigh
                    cDevice.LowerLimit = setLow
                    cDevice.NickName = getNickName(cDevice)
                    cDevice.IsFirstData = True
                    arrDevice.Add(cDevice)

                    deviceNO += 1

                End If
            Loop


            If isColoseTime = True Then
                TimerReadTemperatrue.Enabled = True
                isColoseTime = False
            End If
        End If


    End Sub

    'Used to show language
    Private Sub frmNetTEMP16_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The language dialog runs before any text is read, so the language it stores is the one
        ' loaded below.
        If My.Settings.firstRunProgramer = True Then
            Dim formF As New FormFirsSelectLanguage
            formF.ShowDialog()
        End If

        ' All timers stay off while loading, so no tick uses the adapter or arrDevice before they
        ' exist. They are switched on again at the end.
        Me.TimerAfterSearchRead.Enabled = False
        Me.TimerReadTemperatrue.Enabled = False
        timSaveFileAndAlarm.Enabled = False

        Dim language As String = LanguageSwitch.ReadDefaultLanguage()
        LanguageSwitch.getNames(Me, language)
        htShowText = LanguageSwitch.ReadShowTextResource(Me.Name, language)

        cboLanguage.DataSource = LanguageSwitch.GetLanguageList()
        cboLanguage.DisplayMember = "languageName"
        cboLanguage.ValueMember = "languageValue"

        ' Column order is fixed by the other methods: index 1 is the address slice, 2 is the
        ' temperature ("-" when unread), 3 to 5 are max, min and avg, and 7 and 8 are the upper
        ' and lower limits.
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

        'read resource
        For i = 0 To cboLanguage.Items.Count - 1
            ' Assumes the list from GetLanguageList is a DataTable whose second column holds the
            ' language value; the first matching row is selected.
            If CType(cboLanguage.DataSource, DataTable).Rows(i).Item(1) = language Then
                cboLanguage.SelectedIndex = i
                Exit For
            End If
        Next

        Call emailConfig()

        If My.Settings.TestEmailFlag = True Then
            Me.chbAutoTest.Checked = True
        End If

        If My.Settings.rabReadOrStop = True Then
            Me.rabRead.Checked = True
        Else
            Me.rabStopRead.Checked = True
        End If

        If My.Settings.UnitCOrF = True Then
            Me.rabUnitC.Checked = True
        Else
            ' Unit_COrF is only set for Fahrenheit here, so in Celsius it keeps its initial value.
            Unit_COrF = False
            Me.rabUnitF.Checked = True

        End If

        Me.txtSaveDirectory.Text = My.Settings.RecordDirectroy
        saveFileDirectroy = Me.txtSaveDirectory.Text
        Me.txtAWaveFile.Text = My.Settings.AWaveFile
        Me.txtAExeFile.Text = My.Settings.AExeFile
        Me.chbAlarmSound.Checked = My.Settings.AlarmSound
        Me.chbAlarmExecuteApp.Checked = My.Settings.AlarmExecureFile
        Me.chbSendEmail.Checked = My.Settings.AlarmSendMail
        Me.cboPerItemsNum.Text = CStr(My.Settings.saveFileItems)
        Me.numSendMailInterval.Value = CDec(My.Settings.MailSendInterval)
        Me.numRecordInterval.Value = CDec(My.Settings.RecordInterval)

        ' Links the command bar to the main chart so that it acts on that chart.
        Me.AxTCmdA.ChartLink = Me.AxTChartMain.ChartLink

        Me.TabControl1.SelectedIndex = 0

        ' An empty port setting is filled with the last system port name, if there is one, before
        ' the adapter is opened.
        If My.Settings.Adapter_Port = "" Then
            Call eumeComPort()

        End If

        'read config
        Dim adapterName As String
        Dim portName As String
        Try
            adapterName = My.Settings.Adapter_Name
            portName = My.Settings.Adapter_Port
            ' With no saved name or port, the library's default adapter is used; otherwise the
            ' saved pair is opened, and a failure goes to the port dialog below.
            If adapterName = Nothing Or portName = Nothing Then
                adapter = com.dalsemi.onewire.OneWireAccessProvider.getDefaultAdapter

            Else
                adapter = com.dalsemi.onewire.OneWireAccessProvider.getAdapter(adapterName, portName)

            End If

        Catch ex As Exception
            Try


                Dim selectPort As New FormSelectPort
                selectPort.ShowDialog()

                adapterName = My.Settings.Adapter_Name
                portName = My.Settings.Adapter_Port
                ' Unlike the first attempt, this also treats empty strings as unset, since the
                ' dialog may leave a setting blank. A second failure only shows the localized
                ' device error.
                If adapterName = Nothing _
                    Or adapterName.Length = 0 _
                    Or portName = Nothing _
                    Or portName.Length = 0 Then
                    adapter = com.dalsemi.onewire.OneWireAccessProvider.getDefaultAdapter
                Else
                    adapter = com.dalsemi.onewire.OneWireAccessProvider.getAdapter(adapterName, portName)
                End If

            Catch exx As Exception
                MessageBox.Show(indexHtValue(htShowText, "DeviceError"))
            End Try
        Finally
            ' This runs whether or not opening succeeded. The adapter's actual name and port are
            ' saved for the next start. Any failure in this block is caught and shown in
            ' labErorrMsg, and loading still completes.
            Try
                My.Settings.Adapter_Name = adapter.getAdapterName
                My.Settings.Adapter_Port = adapter.getPortName
                My.Settings.Save()

                ' Enumeration here uses the same search set-up as GetAllDevice but without an
                ' adapter reset first. deviceNO is not reset either, so numbering continues from
                ' its current value.
                adapter.setSearchAllDevices()
                adapter.targetAllFamilies()
                adapter.setSpeed(0)
                owd_enum = adapter.getAllDeviceContainers

                ' Counts list rows separately from deviceNO; it is used as the text of the first
                ' column.
                Dim iNum As Integer = 0
                Dim setHigh As Double = 0
                Dim setLow As Double = 0

                Do While owd_enum.hasMoreElements 'Travel all the device
                    owd = owd_enum.nextElement
                    'Read devices attribute value
                    If TypeOf owd Is TemperatureContainer Then
                        tc = owd
                        state = tc.readDevice
                        ' get the high and low alarm settings
                        setHigh = tc.getTemperatureAlarm(TemperatureContainer.ALARM_HIGH, state)
                        setLow = tc.getTemperatureAlarm(TemperatureContainer.ALARM_LOW, state)

                        If My.Settings.UnitCOrF = False Then
                            setHigh = convertToFahrenheit(setHigh)
                            setLow = convertToFahrenheit(setLow)
                        End If

                        Dim cDevice As New CDvice
                        cDevice.DeviceNO = deviceNO
                        cDevice.DeviceAddress = owd.getAddressAsString
                        cDevice.ClibrationTEMP = getCalibration(cDevice)
                        cDevice.UpperLimit = setHigh
                        cDevice.LowerLimit = setLow
                        cDevice.NickName = getNickName(cDevice)
                        cDevice.IsFirstData = True
                        arrDevice.Add(cDevice)
                        deviceNO += 1

                        ' Conversion to Fahrenheit keeps the order, so this test gives the same
                        ' result in either unit. Reversed limits are replaced by 52 and 0, written
                        ' to the device and copied into the record with no unit conversion.
                        If setHigh < setLow Then
                            setHigh = 52
                            setLow = 0
                            owd_18B20 = adapter.getDeviceContainer(cDevice.DeviceAddress)
                            state = owd_18B20.readDevice
                            owd_18B20.setTemperatureAlarm(TemperatureContainer.ALARM_HIGH, setHigh, state)
                            owd_18B20.setTemperatureAlarm(TemperatureContainer.ALARM_LOW, setLow, state)
                            owd_18B20.writeDevice(state)
                            cDevice.UpperLimit = setHigh
                            cDevice.LowerLimit = setLow
                        End If

                        Dim Lvi As New ListViewItem(iNum) '实例一LvwItem
                        ' Skips the first 2 characters of the address string and keeps the next
                        ' 12. The tick and the refresh find rows by this same slice, so all of
                        ' them must keep it identical.
                        Lvi.SubItems.Add(cDevice.DeviceAddress.Substring(2, 12))
                        ' Four placeholders fill the temperature, max, min and avg columns until
                        ' the first reading. A "-" in the temperature column is what makes the
                        ' refresh show the row in red.
                        Lvi.SubItems.Add("-")
                        Lvi.SubItems.Add("-")
                        Lvi.SubItems.Add("-")
                        Lvi.SubItems.Add("-")
                        Lvi.SubItems.Add(cDevice.ClibrationTEMP)
                        Lvi.SubItems.Add(cDevice.UpperLimit)
                        Lvi.SubItems.Add(cDevice.LowerLimit)
                        Lvi.SubItems.Add(cDevice.NickName)
                        lvwMain.Items.Add(Lvi) 'Add line of the listview
                        iNum += 1


                    End If

                Loop

                ' Created only after enumeration succeeds; any failure before this leaves it
                ' unset, and the message goes to labErorrMsg.
                deviceMonitor = New com.dalsemi.onewire.application.monitor.DeviceMonitor(adapter) 'Declare a DeviceMonitor Class

                rabNormal.Checked = True
            Catch exFinally As Exception
                labErorrMsg.Text = exFinally.ToString
            End Try

        End Try

        ' From here on GetAllDevice and the tick do their work. Polling and saving start only if
        ' reading was chosen.
        isFormLoadOver = True

        Me.TimerReadTemperatrue.Enabled = rabRead.Checked
        timSaveFileAndAlarm.Enabled = rabRead.Checked
    End Sub

    Private Shared Function convertToFahrenheit(ByVal celsiusTemperature As Double) As Double
        ' For example, 25 °C gives 25 * 9 / 5 + 32 = 77 °F.
        Return ((celsiusTemperature * 9 / 5) + 32)

    End Function
    Private Shared Function convertToCelsius(ByVal fahrenheitTemperature As Double) As Double
        ' For example, 77 °F gives (77 - 32) * 5 / 9 = 25 °C.
        Return ((fahrenheitTemperature - 32) * 5 / 9)
    End Function

    ''' <summary>
    ''' Takes a raw reading in dev.TEMP, converts it to the display unit, adds the calibration, and
    ''' then updates statistics, chart and list. Because dev.TEMP is changed in place, the value
    ''' ends up in display units with the offset added.
    ''' </summary>
    Private Sub timerReadRefresh(ByVal dev As CDvice)
        If Unit_COrF = False Then
            dev.TEMP = TempCtoF(dev.TEMP)
        End If
        Dim k As CDvice
        ' Finds the record with the same address; k keeps the last record seen if no address
        ' matches.
        For i = 0 To arrDevice.Count - 1
            k = arrDevice.Item(i)
            If k.DeviceAddress = dev.DeviceAddress Then
                Exit For
            End If
        Next

        ' The calibration is added after unit conversion, so it is an offset in the display unit.
        dev.TEMP = dev.TEMP + k.ClibrationTEMP

        k.TEMP = dev.TEMP

        ' The first reading starts max, min and avg from itself and creates the device's curve.
        ' Later readings are added to the curve created here.
        If k.IsFirstData = True Then  'Record the Max and Min
            k.IsFirstData = False
            k.MaxTEMP = dev.TEMP
            k.MinTEMP = dev.TEMP
            k.AvgTEMP = dev.TEMP

            AddCurveByType(dev)
        Else
            Dim objtemp As Double = k.TEMP
            If objtemp > k.MaxTEMP Then
                k.MaxTEMP = objtemp
            ElseIf objtemp < k.MinTEMP Then
                k.MinTEMP = objtemp
            End If
            ' Each new reading weighs half. With avg 20 and a reading of 24, the avg becomes 22; a
            ' further 24 makes it 23.
            k.AvgTEMP = (objtemp + k.AvgTEMP) / 2
        End If


        ' The point label is the short date followed directly by the long time, with no separator.
        AxTChartMain.Series(k.CurveNOTemp).AddXY(ChartxA, k.TEMP, FormatDateTime(Now, DateFormat.ShortDate) + FormatDateTime(Now, DateFormat.LongTime), 5)

        ' The first branch colours every row by whether it has a reading (red for "-", else
        ' white). Only the row of this device is then updated and coloured by its limits.
        For Each lvwItm As ListViewItem In lvwMain.Items
            If lvwItm.SubItems.Item(2).Text = "-" Then
                lvwItm.BackColor = Color.Red
            Else
                lvwItm.BackColor = Color.White
            End If
            If lvwItm.SubItems.Item(1).Text = dev.DeviceAddress.Substring(2, 12) Then
                ' The "00.00" format pads and rounds, so 5.5 becomes "05.50".
                lvwItm.SubItems.Item(2).Text = Format(dev.TEMP, "00.00")
                lvwItm.SubItems.Item(3).Text = Format(k.MaxTEMP, "00.00")
                lvwItm.SubItems.Item(4).Text = Format(k.MinTEMP, "00.00")
                lvwItm.SubItems.Item(5).Text = Format(k.AvgTEMP, "00.00")
                lvwItm.BackColor = Color.LightBlue
                Dim outOfLimits As Boolean
                Try
                    ' The limits are parsed back from the row text. If parsing fails, the
                    ' exception is swallowed and the row stays light blue.
                    Dim currentTemp As Double = Convert.ToDouble(lvwItm.SubItems.Item(2).Text)
                    Dim upperLimit As Double = Convert.ToDouble(lvwItm.SubItems.Item(7).Text)
                    Dim lowerLimit As Double = Convert.ToDouble(lvwItm.SubItems.Item(8).Text)
                    If currentTemp > upperLimit Then
                        outOfLimits = True
                    End If

                    If currentTemp < lowerLimit Then
                        outOfLimits = True
                    End If

                    If outOfLimits Then
                        lvwItm.BackColor = Color.Red
                    Else
                        lvwItm.BackColor = Color.Green
                    End If
                    outOfLimits = False
                Catch ex As Exception
                End Try
            End If

        Next
        Dim coll As ListView.SelectedListViewItemCollection
        coll = lvwMain.SelectedItems
        ' With rows selected, only the temperature of the last selected row is refreshed; with
        ' none, all detail boxes are cleared.
        If coll.Count <> 0 Then
            txtTemp.Text = coll.Item(coll.Count - 1).SubItems(2).Text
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
    ''' Reads one device per tick, in turn, and works only after loading has finished. Errors
    ''' reading that device mark its row; any other error is shown in labErorrMsg, and the adapter
    ''' is released in every case.
    ''' </summary>
    Private Sub TimerReadTemperatrue_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerReadTemperatrue.Tick

        If isFormLoadOver = True Then
            Dim exclusive As Boolean = False
            Try

                ' Blocks until this thread has sole use of the adapter. It is released at the end,
                ' also when the tick fails.
                exclusive = adapter.beginExclusive(True)

                ' Wraps the position. With 3 devices the ticks read 0, 1, 2, 0 and so on. With no
                ' devices, Item(0) throws and the outer handler shows the message.
                If turnNO >= arrDevice.Count Then
                    turnNO = 0
                End If

                ' The chart's x value advances on every tick, even when the reading below fails.
                ChartxA += 1

                Dim k As CDvice = arrDevice.Item(turnNO)
                Try
                    owd_18B20 = adapter.getDeviceContainer(k.DeviceAddress)
                    If TypeOf owd_18B20 Is TemperatureContainer Then
                        tc = owd_18B20
                        ' The device is read, told to convert, and read again, so that
                        ' getTemperature uses the state after conversion.
                        state = tc.readDevice
                        tc.doTemperatureConvert(state)
                        state = tc.readDevice
                        k.TEMP = tc.getTemperature(state)

                        Dim tempAlarm As Boolean

                        ' Compared in the unit and with the calibration that timerReadRefresh
                        ' shows, as the limits are.
                        Dim shownTemp As Double = k.TEMP + k.ClibrationTEMP
                        If Unit_COrF = False Then shownTemp = TempCtoF(k.TEMP) + k.ClibrationTEMP
                        ' With raw 30, calibration -0.5 and upper limit 29 in Celsius, the shown
                        ' 29.5 exceeds 29 and sets the alarm.
                        If shownTemp > CDbl(k.UpperLimit) Then
                            tempAlarm = True
                        End If
                        If shownTemp < CDbl(k.LowerLimit) Then
                            tempAlarm = True
                        End If
                        ' In the alarm-only view, the list holds just the devices out of limits. A
                        ' device back in range loses its row, and one newly out of range gets a
                        ' row, after which the list is sorted by its first column.
                        If rabAlarming.Checked Then
                            If tempAlarm = False And lvwMain.Items.Count > 0 Then
                                For iFor = 0 To lvwMain.Items.Count - 1
                                    Dim lviOK As ListViewItem = lvwMain.Items(iFor)
                                    If lviOK.SubItems(1).Text = k.DeviceAddress.Substring(2, 12) Then
                                        lvwMain.Items.Remove(lviOK)
                                        Exit For
                                    End If
                                Next
                            End If
                            If tempAlarm Then
                                Dim LviIsHave As Boolean
                                For Each lviAlrmHave As ListViewItem In lvwMain.Items
                                    If lviAlrmHave.SubItems(1).Text = k.DeviceAddress.Substring(2, 12) Then
                                        LviIsHave = True
                                    End If
                                Next
                                If LviIsHave = False Then
                                    Dim lvI As New ListViewItem(k.DeviceNO)
                                    lvI.SubItems.Add(k.DeviceAddress.Substring(2, 12))
                                    lvI.SubItems.Add("-")
                                    lvI.SubItems.Add("-")
                                    lvI.SubItems.Add("-")
                                    lvI.SubItems.Add("-")
                                    lvI.SubItems.Add(k.ClibrationTEMP)
                                    lvI.SubItems.Add(k.UpperLimit)
                                    lvI.SubItems.Add(k.LowerLimit)
                                    lvI.SubItems.Add(k.NickName) 'Add line of the listview
                                    lvwMain.Items.Add(lvI)
                                    lvwMain.Sorting = SortOrder.Ascending
                                    lvwMain.Sort()
                                    lvwMain.ListViewItemSorter = New ListViewItemComparer(0)
                                End If
                            End If
                        End If
                        ' Called whether or not an alarm was found, so chart and statistics are
                        ' updated in every view. It receives the raw value set above.
                        timerReadRefresh(k)
                    End If
                Catch ex As Exception
                    ' Marks the row of the device, found by its address as above. In the
                    ' alarm-only view it may have none, and then no row is marked.
                    For Each lvwItm As ListViewItem In lvwMain.Items
                        If lvwItm.SubItems(1).Text = k.DeviceAddress.Substring(2, 12) Then
                            lvwItm.BackColor = Color.Red
                            lvwItm.SubItems(2).Text = "-"                     'Show the error temp
                        End If
                    Next
                End Try

                ' Advances only when the outer block did not fail; a failed device read is handled
                ' by the inner catch, so polling still moves past that device.
                turnNO += 1
            Catch ex As Exception
                labErorrMsg.Text = ex.ToString
            Finally
                If exclusive Then adapter.endExclusive()
            End Try
        End If
    End Sub

End Class
