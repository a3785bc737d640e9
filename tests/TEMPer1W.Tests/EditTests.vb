''' <summary>
''' Drives FormMain's edit panel. Selecting a row fills the boxes. OK writes the upper and lower
''' limits to the sensor's line on the bus and keeps the calibration and nickname in the settings
''' lists. Every refusal shows a message and leaves the read timer running. Closing the form saves
''' the lists, so a second OpenMain shows the same values again.
''' </summary>
Public Class EditTests

    <Fact>
    Public Sub OkWritesLimitsToTheSensorAndKeepsCalibrationAndNickname()
        If RanApart(Me) Then Return
        NewWorld(A & " 20 30 10", B & " 19 52 0")
        Using form As FormMain = OpenMain()
            form.lvwMain.Items(1).Selected = True
            ' The address box shows the sensor ID without its first two and last two characters;
            ' 52 and 0 are the limits from B's bus line.
            Assert.Equal({"1", "0000021BA412", "52", "0"}, {form.txtNO.Text, form.txtAddress.Text, form.txtUpper.Text, form.txtLower.Text})
            form.txtUpper.Text = "40"
            form.txtLower.Text = "5"
            form.txtCalibration.Text = "0.5"
            form.txtNickName.Text = "Hall"
            Answering(Sub() form.btnUpdateOK.PerformClick())
            Assert.Equal({"setting success"}, Said)
            ' The temperature 19 stays on the bus line, and only the limits change, to 40 and 5.
            Assert.Equal(B & " 19 40 5", ReadBus()(1))
            ' Columns 6 to 9 of a row hold calibration, upper, lower and nickname.
            Assert.Equal({"0.5", "40", "5", "Hall"}, Row(form, 1).Skip(6))
            Assert.Contains(B & "+Hall", Settings.nickNameList)
            Assert.Contains(B & "+0.5", Settings.CalibrationList)
            ' Leaving the nickname box puts its text into the row.
            form.txtNickName.Text = "Porch"
            Raise(form, "txtANickname_Leave")
            Assert.Equal("Porch", Row(form, 1)(9))
            ' In the alarm-only view, the row selected is the one edited.
            WriteBus("COM1", A & " 20 30 10", B & " 50 40 5")
            form.rabAlarming.Checked = True
            ' Two ticks read both sensors, and only B, at 50 against an upper limit of 40, is
            ' outside its limits. So the alarm-only list has a single row at index 0, and that row
            ' is B.
            ReadTicks(form, 2)
            form.lvwMain.Items(0).Selected = True
            form.txtNickName.Text = "Attic"
            Said.Clear()
            Answering(Sub() form.btnUpdateOK.PerformClick())
            Assert.Equal({"setting success"}, Said)
            Assert.Equal("Attic", Row(form, 0)(9))
            Assert.Contains(B & "+Attic", Settings.nickNameList)
        End Using
        Using form As FormMain = OpenMain()
            ' A new form builds the row from the sensor and the saved lists, so the nickname is
            ' Attic from the last OK, not Porch.
            Assert.Equal({"0.5", "40", "5", "Attic"}, Row(form, 1).Skip(6))
        End Using
    End Sub

    <Fact>
    Public Sub OkRefusesNoRowInvertedLimitsAndAGoneSensor()
        If RanApart(Me) Then Return
        NewWorld(A & " 20 30 10", B & " 19 52 0")
        Using form As FormMain = OpenMain()
            ' No row is selected yet, so this click gives the first message.
            Answering(Sub() form.btnUpdateOK.PerformClick())
            form.lvwMain.Items(0).Selected = True
            form.txtUpper.Text = "5"
            form.txtLower.Text = "10"
            ' Upper 5 below lower 10 gives the second message.
            Answering(Sub() form.btnUpdateOK.PerformClick())
            Assert.True(form.TimerReadTemperatrue.Enabled)
            form.txtUpper.Text = "40"
            ' An empty box fails, and reading goes on.
            form.txtCalibration.Text = ""
            Answering(Sub() form.btnUpdateOK.PerformClick())
            Assert.True(form.TimerReadTemperatrue.Enabled)
            form.txtCalibration.Text = "0"
            WriteBus("COM1", B & " 19 52 0")
            ' Sensor A is gone from the bus, so the write to it fails with the device error.
            Answering(Sub() form.btnUpdateOK.PerformClick())
            Assert.Equal({"Please select a device in the list first.", "The upper limit must not be below the lower limit.",
                          "setting fail", "Device error: the adapter or the sensor does not answer."}, Said)
            ' None of the refused clicks wrote to the bus, which still holds only the line written
            ' just above.
            Assert.Equal({B & " 19 52 0"}, ReadBus())
            ' A's row keeps its first limits, 30 and 10.
            Assert.Equal({"30", "10"}, Row(form, 0).Skip(7).Take(2))
            Assert.True(form.TimerReadTemperatrue.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ClosingKeepsNicknamesCalibrationsAndSettings()
        If RanApart(Me) Then Return
        NewWorld(A & " 20 30 10", B & " 19 52 0")
        ' Each list entry is the sensor ID, a plus sign and the value, ended by vbCr.
        Settings.nickNameList = A & "+Kitchen" & vbCr
        Settings.CalibrationList = A & "+0.5" & vbCr
        Dim form As FormMain = OpenMain()
        Settings.MailSMTP = "127.0.0.1"
        form.Close()
        Settings.Reload()
        Assert.Equal("127.0.0.1", Settings.MailSMTP)
        Assert.Contains(A & "+Kitchen", Settings.nickNameList)
        ' On closing, B, which had no entry, gets one with an empty nickname and calibration 0.
        Assert.Contains(B & "+", Settings.nickNameList)
        Assert.Contains(B & "+0", Settings.CalibrationList)
        Using again As FormMain = OpenMain()
            Assert.Equal({"0.5", "30", "10", "Kitchen"}, Row(again, 0).Skip(6))
            ' B has no saved values, so its row shows calibration 0, the limits from the sensor
            ' and no nickname.
            Assert.Equal({"0", "52", "0", ""}, Row(again, 1).Skip(6))
        End Using
    End Sub

End Class
