' Rebuilds the sensor list when the normal view is chosen or refresh is pressed. The reading timer
' is paused, the 1-Wire adapter is reset and searched for every device, and each temperature
' sensor found becomes a record in arrDevice and a row in lvwMain. Chart series, lists and
' counters are cleared first, so numbering restarts at zero. The timer is restarted afterwards
' only if this code stopped it.
Option Strict Off
Option Explicit On

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    Private Sub rabNormal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rabNormal.CheckedChanged
        If rabNormal.Checked Then
            ' Nothing happens until isFormLoadOver is set, so a CheckedChanged raised while the
            ' form is still being built does not touch the adapter.
            If isFormLoadOver Then
                ' isColoseTime records that this handler stopped the timer. The restart at the end
                ' then only undoes its own pause, and a timer that was already off stays off.
                If TimerReadTemperatrue.Enabled Then
                    TimerReadTemperatrue.Enabled = False
                    isColoseTime = True
                End If
                ' The adapter is reset and set to search every family at regular speed (0) before
                ' enumeration, so the container list covers all devices on the bus.
                adapter.reset()
                adapter.setSearchAllDevices()
                adapter.targetAllFamilies()
                adapter.setSpeed(0)
                owd_enum = adapter.getAllDeviceContainers()
                ' Series are removed from the highest index down to 1, leaving series 0. With 4
                ' series, index 1 to 3 removes 3, 2 and then 1; with 0 or 1 series the loop does
                ' not run.
                Dim seriesNum As System.Int32 = AxTChartMain.SeriesCount()
                For index As Integer = 1 To seriesNum - 1
                    AxTChartMain.RemoveSeries(seriesNum - index)
                Next
                arrDevice.Clear()
                lvwMain.Items.Clear()
                ' Counters restart at zero so device numbers follow the new row order.
                turnNO = 0
                deviceNO = 0
                lastCurveNO = 0
                Dim rowIndex As Integer = 0
                Dim setHigh As Double = 0.0
                Dim setLow As Double = 0.0


                While owd_enum.hasMoreElements
                    owd = owd_enum.nextElement()
                    ' Only temperature containers are kept; other devices on the bus get no number
                    ' and no row.
                    If TypeOf owd Is com.dalsemi.onewire.container.TemperatureContainer Then
                        tc = owd
                        ' Both alarm limits come from this one state read, and the same state is
                        ' written back if the pair is corrected.
                        state = tc.readDevice()
                        setHigh = tc.getTemperatureAlarm(com.dalsemi.onewire.container.TemperatureContainer.ALARM_HIGH, state)
                        setLow = tc.getTemperatureAlarm(com.dalsemi.onewire.container.TemperatureContainer.ALARM_LOW, state)
                        ' When UnitCOrF is False, the limits are converted to Fahrenheit before
                        ' they are stored or compared.
                        If Not My.Settings.UnitCOrF Then
                            setHigh = convertToFahrenheit(setHigh)
                            setLow = convertToFahrenheit(setLow)
                        End If
                        Dim cDevice As CDvice = New CDvice()
                        cDevice.DeviceNO = deviceNO
                        cDevice.DeviceAddress = owd.getAddressAsString()
                        ' Calibration and nickname lookups receive the record after its address is
                        ' set, so they can use it.
                        cDevice.ClibrationTEMP = getCalibration(cDevice)
                        cDevice.UpperLimit = setHigh
                        cDevice.LowerLimit = setLow
                        cDevice.NickName = getNickName(cDevice)
                        cDevice.IsFirstData = True
                        arrDevice.Add(cDevice)
                        ' deviceNO and rowIndex both start at 0 and rise once per temperature
                        ' sensor, so a row's index equals its record's DeviceNO.
                        deviceNO = deviceNO + 1
                        ' An inverted pair is replaced by 52 / 0 on this sensor, in the record
                        ' and so in the row, as at load.
                        If setHigh < setLow Then
                            setHigh = 52.0
                            setLow = 0.0
                            ' The corrected limits are written to the sensor itself through
                            ' writeDevice, not just to the list.
                            tc.setTemperatureAlarm(com.dalsemi.onewire.container.TemperatureContainer.ALARM_HIGH, setHigh, state)
                            tc.setTemperatureAlarm(com.dalsemi.onewire.container.TemperatureContainer.ALARM_LOW, setLow, state)
                            tc.writeDevice(state)
                            cDevice.UpperLimit = setHigh
                            cDevice.LowerLimit = setLow
                        End If
                        ' The row's text is its index. The address column takes 12 characters from
                        ' offset 2, so an address shorter than 14 characters throws. The four
                        ' columns after it start as a dash.
                        Dim lvi As ListViewItem = New ListViewItem(rowIndex)
                        lvi.SubItems.Add(cDevice.DeviceAddress.Substring(2, 12))
                        lvi.SubItems.Add("-")
                        lvi.SubItems.Add("-")
                        lvi.SubItems.Add("-")
                        lvi.SubItems.Add("-")
                        lvi.SubItems.Add(cDevice.ClibrationTEMP)
                        lvi.SubItems.Add(cDevice.UpperLimit)
                        lvi.SubItems.Add(cDevice.LowerLimit)
                        lvi.SubItems.Add(cDevice.NickName)
                        lvwMain.Items.Add(lvi)
                        rowIndex = rowIndex + 1
                    End If
                End While
                ' Only a timer that this handler paused is switched back on.
                If isColoseTime Then
                    TimerReadTemperatrue.Enabled = True
                    isColoseTime = False
                End If
            End If
        End If
    End Sub

    Private Sub rabAlarming_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rabAlarming.CheckedChanged

    End Sub


    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' In normal view the rescan above is rerun; otherwise GetAllDevice does the listing. The
        ' rescan still does nothing until isFormLoadOver is set.
        If rabNormal.Checked Then
            rabNormal_CheckedChanged(sender, e)
        Else
            GetAllDevice()
        End If
    End Sub

End Class
