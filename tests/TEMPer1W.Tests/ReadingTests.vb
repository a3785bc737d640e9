Imports System.Drawing

''' <summary>
''' Covers reading. Each tick reads one sensor in turn into its row, applying calibration, colouring
''' the row by its limits, and converting to °F when that unit is chosen. The tests also check the
''' alarm-only view, refresh, stop and start, and the language box.
''' </summary>
Public Class ReadingTests

    <Fact>
    Public Sub EachTickReadsTheNextSensorIntoItsRow()
        If RanApart(Me) Then Return
        NewWorld(A & " 20 30 10", B & " 19 52 0")
        ' A calibration of +0.5 on A turns its reading of 20 into 20.50.
        Settings.CalibrationList = A & "+0.5" & vbCr
        Using form As FormMain = OpenMain()
            ReadTicks(form)
            ' Columns 2 to 5 hold the current, highest, lowest and average temperature; after one
            ' reading they are all equal.
            Assert.Equal({"20.50", "20.50", "20.50", "20.50"}, Row(form, 0).Skip(2).Take(4))
            ' Green means the reading is within its limits, here 20.5 between 10 and 30.
            Assert.Equal(Color.Green, form.lvwMain.Items(0).BackColor)
            ' B has not been read yet, so its temperature shows as a dash.
            Assert.Equal("-", Row(form, 1)(2))
            WriteBus("COM1", A & " 22 30 10", B & " 19 52 0")
            ' The first tick reads B, the next one A, so the ticks alternate between the sensors.
            ReadTicks(form, 2)
            Assert.Equal("19.00", Row(form, 1)(2))
            ' A has read 20.5 and then 22.5, so the highest is 22.50, the lowest 20.50 and the
            ' average (20.5 + 22.5) / 2 = 21.50.
            Assert.Equal({"22.50", "22.50", "20.50", "21.50"}, Row(form, 0).Skip(2).Take(4))
            WriteBus("COM1", A & " 35 30 10", B & " 19 52 0")
            ReadTicks(form, 2)
            Assert.Equal("35.50", Row(form, 0)(2))
            ' 35.5 is above the upper limit of 30, so the row turns red.
            Assert.Equal(Color.Red, form.lvwMain.Items(0).BackColor)
            ' A sensor gone from the bus
            WriteBus("COM1", B & " 19 52 0")
            ReadTicks(form, 2)
            Assert.Equal("-", Row(form, 0)(2))
            ' A sensor that does not answer shows a dash and a red row.
            Assert.Equal(Color.Red, form.lvwMain.Items(0).BackColor)

            form.rabStopRead.Checked = True
            ' Stopping disables both timers, and reading starts both again.
            Assert.False(form.TimerReadTemperatrue.Enabled Or form.timSaveFileAndAlarm.Enabled)
            form.rabRead.Checked = True
            Assert.True(form.TimerReadTemperatrue.Enabled And form.timSaveFileAndAlarm.Enabled)
            form.nudInterval.Value = 5
            ' The interval box counts seconds; the timer takes milliseconds, so 5 becomes 5000.
            Assert.Equal(5000, form.TimerReadTemperatrue.Interval)
            ' A refresh while reading does not make a later refresh restart a stopped reading.
            For Each view As RadioButton In {form.rabNormal, form.rabAlarming}
                view.Checked = True
                form.rabRead.Checked = True
                form.btnRefresh.PerformClick()
                form.rabStopRead.Checked = True
                form.btnRefresh.PerformClick()
                Assert.False(form.TimerReadTemperatrue.Enabled)
            Next
            ' A tick that fails on an empty bus gives the adapter back.
            WriteBus("COM1")
            form.btnRefresh.PerformClick()
            ReadTicks(form)
            Dim other As com.dalsemi.onewire.adapter.DSPortAdapter = com.dalsemi.onewire.OneWireAccessProvider.getAdapter("{DS9097U_DS9480}", "COM1")
            ' After the failed tick, a second adapter on COM1, asked on another thread without
            ' waiting, gets exclusive use, so the failed tick did not keep the adapter.
            Assert.True(Threading.Tasks.Task.Run(Function() other.beginExclusive(False)).Result)
        End Using
        ' Stop saved: the next start does not read.
        Settings.rabReadOrStop = False
        Using form As FormMain = OpenMain()
            Assert.False(form.TimerReadTemperatrue.Enabled Or form.timSaveFileAndAlarm.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ReadingOnALimitIsInsideAndCalibrationCounts()
        If RanApart(Me) Then Return
        ' A reads exactly 30, on its upper limit; B reads 29.5, and its +1 calibration makes 30.5.
        NewWorld(A & " 30 30 10", B & " 29.5 30 10")
        Settings.CalibrationList = B & "+1" & vbCr
        Using form As FormMain = OpenMain()
            ReadTicks(form)
            ' A reading equal to the limit counts as inside, so the row is green.
            Assert.Equal(Color.Green, form.lvwMain.Items(0).BackColor)
            ReadTicks(form)
            ' The calibrated 30.5 is above 30, so B's row is red.
            Assert.Equal(Color.Red, form.lvwMain.Items(1).BackColor)
        End Using
    End Sub

    <Fact>
    Public Sub AlarmingViewListsOnlySensorsOutsideTheirLimits()
        If RanApart(Me) Then Return
        NewWorld(A & " 20 30 10", B & " 40 30 10", C & " 25 30 10")
        Using form As FormMain = OpenMain()
            form.rabAlarming.Checked = True
            ' Only B at 40 is outside 10 to 30; its row keeps the number 1 from the full list.
            ReadTicks(form, 3)
            Assert.Equal({"0000021BA412"}, Addresses(form))
            Assert.Equal("1", Row(form, 0)(0))
            WriteBus("COM1", A & " 5 30 10", B & " 40 30 10", C & " 25 30 10")
            ReadTicks(form, 3)
            ' A at 5 is below 10, so the list now shows A and B in number order.
            Assert.Equal({"0000021B8C7E", "0000021BA412"}, Addresses(form))
            ' C stops answering: it has no row to mark, and reading goes on with the next sensor.
            WriteBus("COM1", A & " 5 30 10", B & " 40 30 10")
            ' C does not answer; the ticks still go on to A and B.
            ReadTicks(form, 3)
            WriteBus("COM1", A & " 6 30 10", B & " 40 30 10")
            ReadTicks(form)
            ' Temperatures are shown with two integer digits, so 6 shows as 06.00.
            Assert.Equal({"06.00", "40.00"}, {Row(form, 0)(2), Row(form, 1)(2)})
            WriteBus("COM1", A & " 20 30 10", B & " 20 30 10", C & " 25 30 10", "9E0000021BFF0128 99 30 10")
            ReadTicks(form, 3)
            ' All the known sensors are in range. The new sensor at 99 is not read until a refresh
            ' reads the bus again.
            Assert.Empty(Addresses(form))
            ' Refresh re-reads the bus: the new sensor is read, and listed as it is alarming.
            form.btnRefresh.PerformClick()
            ' After the refresh there are four sensors, so four ticks reach the new one, which
            ' gets number 3.
            ReadTicks(form, 4)
            Assert.Equal({"0000021BFF01"}, Addresses(form))
            Assert.Equal("3", Row(form, 0)(0))
            ' Gone from the bus, it loses its row at the next refresh.
            WriteBus("COM1", A & " 20 30 10", B & " 20 30 10", C & " 25 30 10")
            form.btnRefresh.PerformClick()
            ' A refresh drops the row of a sensor that has left the bus.
            Assert.Empty(Addresses(form))

            form.rabNormal.Checked = True
            Assert.Equal(3, form.lvwMain.Items.Count)
            ' C's limits are inverted (upper 10, lower 30), and B is gone.
            WriteBus("COM1", A & " 20 30 10", C & " 25 10 30")
            form.btnRefresh.PerformClick()
            Assert.Equal({"0000021B8C7E", "0000021BD9F3"}, Addresses(form))
            ' C's inverted limits are rewritten to 52 / 0, on the sensor and in the list.
            Assert.Equal(C & " 25 52 0", ReadBus()(1))
            Assert.Equal({"52", "0"}, Row(form, 1).Skip(7).Take(2))
        End Using
    End Sub

    <Fact>
    Public Sub AlarmingViewComparesInTheUnitShown()
        If RanApart(Me) Then Return
        NewWorld(A & " 20 30 10", B & " 40 30 10")
        ' False selects °F. B at 40 °C is 104 °F, above 86 °F; A at 20 °C is 68 °F, within 50 to
        ' 86 °F. Comparing °F readings against °C limits would list A as well.
        Settings.UnitCOrF = False
        Using form As FormMain = OpenMain()
            form.rabAlarming.Checked = True
            ReadTicks(form, 2)
            Assert.Equal({"0000021BA412"}, Addresses(form))
        End Using
    End Sub

    <Fact>
    Public Sub FahrenheitConvertsReadingsAndLimitsAndIsKept()
        If RanApart(Me) Then Return
        NewWorld(A & " 20 30 10")
        Using form As FormMain = OpenMain()
            ReadTicks(form)
            form.rabUnitF.Checked = True
            ' 20 °C is 68 °F, and the limits 30 and 10 become 86 and 50. The calibration in column
            ' 6 stays 0, and the choice is stored.
            Assert.Equal({"68.00", "68.00", "68.00", "68.00", "0", "86", "50"}, Row(form, 0).Skip(2).Take(7))
            Assert.False(Settings.UnitCOrF)
            ReadTicks(form)
            Assert.Equal("68.00", Row(form, 0)(2))
            form.rabUnitC.Checked = True
            Assert.Equal("20.00", Row(form, 0)(2))
            ' Going back to °C is compared to six digits, since the converted limit text need not
            ' be exactly 30.
            Assert.Equal(30, Val(Row(form, 0)(7)), 6)
            form.rabUnitF.Checked = True
        End Using
        Using form As FormMain = OpenMain()
            Assert.True(form.rabUnitF.Checked)
            ' The °F choice is restored on the next start, and the limits show as 86 and 50.
            Assert.Equal({"86", "50"}, Row(form, 0).Skip(7).Take(2))
            ' Limits typed in °F go to the sensor in °C.
            form.lvwMain.Items(0).Selected = True
            form.txtUpper.Text = "104"
            Answering(Sub() form.btnUpdateOK.PerformClick())
            ' 104 °F is 40 °C, which is written as A's upper limit.
            Assert.Equal(A & " 20 40 10", ReadBus()(0))
            Assert.Equal({"104", "50"}, Row(form, 0).Skip(7).Take(2))
        End Using
    End Sub

    <Fact>
    Public Sub LanguageBoxSwitchesTextsAndIsSaved()
        If RanApart(Me) Then Return
        NewWorld(A & " 20 30 10")
        ' A language without a resource file shows English.
        File.WriteAllText(LanguageDefine, "<Language><DefaultLanguage>Deutsch</DefaultLanguage></Language>")
        Using form As FormMain = OpenMain()
            Assert.Equal("Temperature", form.lvwMain.Columns(2).Text)
            Assert.Equal("Reading", form.rabRead.Text)
            ' Choosing Chinese switches the texts, leaves the row data as it is, and writes the
            ' choice back into LanguageDefine.xml.
            form.cboLanguage.SelectedValue = "Chinese"
            Assert.Equal("读取", form.rabRead.Text)
            Assert.Equal("温度", form.lvwMain.Columns(2).Text)
            Assert.Equal("0000021B8C7E", Row(form, 0)(1))
            Assert.Contains("<DefaultLanguage>Chinese</DefaultLanguage>", File.ReadAllText(LanguageDefine))
        End Using
    End Sub

End Class
