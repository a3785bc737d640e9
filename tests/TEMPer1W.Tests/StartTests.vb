''' <summary>
''' Tests FormMain's start-up against a simulated bus of sensors. The first test answers the
''' first-run language dialog, then checks the translated interface, the sensor rows and the
''' settings read back afterwards. The second test answers the port dialog that appears when the
''' configured port cannot be opened. Each test calls NewWorld before touching Settings, then opens
''' the window through OpenMain with a callback that drives whichever dialog appears.
''' Settings.Reload after the Using block shows what the run left stored for the next start.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub FirstStartAsksLanguageThenListsTheBusInIt()
        If RanApart(Me) Then Return
        NewWorld(A & " 23.5 52 0", B & " 19.25 10 30")
        Settings.firstRunProgramer = True
        Settings.Adapter_Port = "COM7"
        Settings.nickNameList = A & "+Kitchen" & vbCr
        Settings.CalibrationList = A & "+0.5" & vbCr
        Using form As FormMain = OpenMain(Function(dialog)
                                              Dim language As FormFirsSelectLanguage = TryCast(dialog, FormFirsSelectLanguage)
                                              If language Is Nothing Then Return False
                                              ' The value is set before Enter and the click, so
                                              ' both confirm Chinese.
                                              language.cboLanguageList.SelectedValue = "Chinese"
                                              ' Enter in the box, as a user confirms the language shown
                                              language.cboLanguageList.Focus()
                                              SendKeys.SendWait("{ENTER}")
                                              language.btnLanguageOk.PerformClick()
                                              Return True
                                          End Function)
            Assert.Contains("<DefaultLanguage>Chinese</DefaultLanguage>", File.ReadAllText(LanguageDefine))
            Assert.False(Settings.firstRunProgramer)
            Assert.True(form.Enabled)
            Assert.Equal("实时数据", form.tabRealData.Text)
            Assert.Equal("编号", form.lvwMain.Columns(0).Text)
            ' Row 0 takes its limits 52 and 0 from the bus entry "23.5 52 0", its 0.5 from
            ' CalibrationList and Kitchen from nickNameList. Row 1 has no list entries, so it
            ' shows 0 and an empty name.
            Assert.Equal({"0", "0000021B8C7E", "-", "-", "-", "-", "0.5", "52", "0", "Kitchen"}, Row(form, 0))
            ' The inverted limits of B are rewritten to 52 / 0, on the sensor and in the list.
            Assert.Equal({"1", "0000021BA412", "-", "-", "-", "-", "0", "52", "0", ""}, Row(form, 1))
            Assert.Equal(B & " 19.25 52 0", ReadBus()(1))
            Assert.Equal("{DS9097U_DS9480}", Settings.Adapter_Name)
        End Using
        ' The next start opens the same port and records into the default folder.
        Settings.Reload()
        ' COM7 was set before opening, yet COM1 is read back, so the stored port is not the one
        ' configured beforehand.
        Assert.Equal("COM1", Settings.Adapter_Port)
        Assert.Equal("/tmp/TEMPer1W", Settings.RecordDirectroy)
    End Sub

    <Fact>
    Public Sub UnopenedPortIsChosenInFormSelectPort()
        If RanApart(Me) Then Return
        NewWorld(A & " 23.5 52 0")
        WriteBus("COM3", B & " 19.25 52 0")
        Settings.Adapter_Name = "{DS9097U_DS9480}"
        Settings.Adapter_Port = "COM9"
        Dim offered As String() = Nothing
        Dim keptOpen As Boolean
        Using form As FormMain = OpenMain(Function(dialog)
                                              Dim selectPort As FormSelectPort = CType(dialog, FormSelectPort)
                                              ' The dialog is handled twice. On the first call the
                                              ' placeholder is still selected, so OK leaves it
                                              ' open. On the second call COM3 is chosen.
                                              If offered Is Nothing Then
                                                  offered = selectPort.cboPort.Items.Cast(Of Object)().Select(Function(item) item.ToString()).ToArray()
                                                  selectPort.btnOK.PerformClick()
                                                  keptOpen = selectPort.Visible
                                              Else
                                                  selectPort.cboPort.SelectedItem = "COM3"
                                                  selectPort.btnOK.PerformClick()
                                              End If
                                              Return True
                                          End Function)
            ' COM9, the configured port, is not offered.
            Assert.Equal({"Please Select Port", "COM1", "COM3"}, offered)
            Assert.True(keptOpen)
            ' Only the sensor written to COM3 is listed.
            Assert.Equal({"0000021BA412"}, Addresses(form))
            Assert.Empty(Said)
        End Using
        ' The next start opens the chosen port.
        Settings.Reload()
        Assert.Equal("COM3", Settings.Adapter_Port)
        ' Closed without a port, the second open fails too: DeviceError, and the window opens.
        Settings.Adapter_Port = "COM9"
        ' No callback is given here, so no port dialog is answered on this start.
        Using form As FormMain = OpenMain()
            Assert.Equal({"Device error: the adapter or the sensor does not answer."}, Said)
            Assert.True(form.Visible)
            Assert.Empty(Addresses(form))
        End Using
    End Sub

End Class
