''' <summary>
''' Exercises mail sending against a local SmtpListener. FillMailBoxes fills every mail box, read
''' ticks put temperatures into the rows, and save ticks drive the sending. In these tests the first
''' mail follows 61 save ticks and the next one comes 60 ticks later. The sending mode decides
''' whether the body lists every row or only the alarming sensors. The demo account counts its sends
''' in the settings.
''' </summary>
Public Class MailTests

    Private Sub FillMailBoxes(ByVal form As FormMain)
        form.chbSendEmail.Checked = True
        form.txtMailSMTP.Text = "127.0.0.1"
        form.txtMailEmail.Text = "temper@localhost"
        form.txtMailUsername.Text = "temper"
        form.txtMailPassword.Text = "secret"
        form.txtMailReciveMail.Text = "watch@localhost"
        form.txtMailPerfix.Text = "Lab"
    End Sub

    <Fact>
    Public Sub MailGoesOutEverySendIntervalWithTheRowsOrTheAlarmingSensors()
        If RanApart(Me) Then Return
        NewWorld(A & " 20 30 10", B & " 40 30 10")
        Settings.RecordDirectroy = Path.Combine(WorkDir, "records")
        Using form As FormMain = OpenMain(), server As New SmtpListener()
            FillMailBoxes(form)
            ReadTicks(form, 2)
            ' Sixty save ticks are not yet enough to send a mail.
            SaveTicks(form, 60)
            Assert.Empty(server.Mails)
            SaveTicks(form)
            ' The login comes from the username and password boxes, decoded by the listener as
            ' user:password.
            Assert.Equal({"temper:secret"}, server.Logins)
            Dim mail As String = server.Mails.Single()
            Assert.Contains("Subject: TEMPer1W Lab", mail)
            Assert.Contains("To: watch@localhost", mail)
            ' The body lists every row, whether or not it is alarming; only B at 40 is above its
            ' upper limit of 30.
            Assert.Contains("NO:0 Address:0000021B8C7E TEMP:20.00 NickName: <br> NO:1 Address:0000021BA412 TEMP:40.00 NickName: <br>", mail)
            Assert.Equal("send count:1", form.labSendEmailCount.Text)

            form.rabOverLimiteSending.Checked = True
            ' In over-limit mode, the 60 ticks after the first mail send a second one, holding
            ' only B.
            SaveTicks(form, 60)
            mail = server.Mails(1)
            Assert.Contains("Alarm NO:1 Address:0000021BA412 TEMP:40NickName: <br>", mail)
            Assert.DoesNotContain("0000021B8C7E", mail)
            Assert.Equal("send count:2", form.labSendEmailCount.Text)
        End Using
    End Sub

    <Fact>
    Public Sub EmptyBoxesAreMarkedAndAFailedSendIsShown()
        If RanApart(Me) Then Return
        NewWorld(A & " 20 30 10")
        Settings.RecordDirectroy = Path.Combine(WorkDir, "records")
        Using form As FormMain = OpenMain()
            ReadTicks(form)
            ' Each round empties one required box while the others stay filled. The 61 ticks then
            ' send nothing, and the error provider marks that box.
            For Each box As TextBox In {form.txtMailSMTP, form.txtMailUsername, form.txtMailEmail}
                FillMailBoxes(form)
                box.Text = ""
                Using server As New SmtpListener()
                    SaveTicks(form, 61)
                    Assert.Empty(server.Mails)
                End Using
                Assert.NotEqual("", form.eProviderEmail.GetError(box))
            Next
            ' No server on this machine now
            FillMailBoxes(form)
            ' With no listener open, the send fails, shows a message, and the count label gets no
            ' number.
            Answering(Sub() SaveTicks(form, 61))
            Assert.Equal({"Sending the e-mail failed."}, Said)
            Assert.Equal("send count:", form.labSendEmailCount.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SaveKeepsMailSettingsAndTheDemoAccountStopsAfterTwentySends()
        If RanApart(Me) Then Return
        NewWorld(A & " 40 30 10")
        Settings.RecordDirectroy = Path.Combine(WorkDir, "records")
        Using form As FormMain = OpenMain(), server As New SmtpListener()
            FillMailBoxes(form)
            form.rabOverLimiteSending.Checked = True
            form.TabControl1.SelectedTab = form.tabAlarm
            ' Saving copies the boxes into the settings; in over-limit mode the saved send type is
            ' False.
            Answering(Sub() form.btnSaveMailConfig.PerformClick())
            Assert.Equal({"127.0.0.1", "temper@localhost", "temper", "secret", "watch@localhost", "Lab"},
                         {Settings.MailSMTP, Settings.MailEmail, Settings.MailUserName, Settings.MailPassword, Settings.MailReciveEmail, Settings.MailSubjecPerfix})
            Assert.False(Settings.MailSendTypeSericeORLimite)

            ' The demo account is already at its limit of 20 sends.
            Settings.TestEmailCount = 20
            form.chbAutoTest.Checked = True
            Assert.Equal("mail.devicemaker.example", form.txtMailSMTP.Text)
            Assert.True(form.txtMailSMTP.ReadOnly)
            ' This machine's server stands in for the maker's.
            form.txtMailSMTP.Text = "127.0.0.1"
            ReadTicks(form)
            SaveTicks(form, 61)
            ' The first send raises the count from 20 to 21.
            Assert.Equal(21, Settings.TestEmailCount)
            ' The next 60 ticks still send a mail, but the count stays at 21, the demo box is
            ' unchecked, and the limit message is shown.
            Answering(Sub() SaveTicks(form, 60))
            Assert.False(form.chbAutoTest.Checked)
            Assert.Equal(21, Settings.TestEmailCount)
            Assert.Equal(2, server.Mails.Count)
            Answering(Sub() form.chbAutoTest.Checked = True)
            ' Checking the box again at the limit is refused with the same message.
            Assert.False(form.chbAutoTest.Checked)
            Assert.Equal({"save success", "You can only use the test e-mail 20 times", "You can only use the test e-mail 20 times"}, Said)
        End Using
    End Sub

End Class
