Imports System.Threading

Public Class AlarmTests

    <Fact>
    Public Sub AlarmTickPlaysTheWaveAndStartsTheProgramWhileTheLastReadSensorIsOut()
        If RanApart(Me) Then Return
        ' In the bus line format, 40 is the temperature, 30 the high alarm and 10 the low alarm,
        ' so the reading lies above its high limit.
        NewWorld(A & " 40 30 10")
        ' ALSA plays the default device into a file in the test's home.
        Dim played As String = Path.Combine(WorkDir, "played.raw")
        ' With this .asoundrc, the default ALSA device sends its samples to the null device and
        ' copies the raw stream into played. A non-empty played file therefore shows that sound
        ' went out.
        File.WriteAllText(Path.Combine(WorkDir, ".asoundrc"), "pcm.!default { type file slave.pcm ""null"" file """ & played & """ format ""raw"" }")
        ' Each run gets a fresh name. The file sits in the program folder, outside WorkDir, so the
        ' Finally block has to delete it.
        Dim wave As String = "alarm-" & Guid.NewGuid().ToString("N") & ".wav"
        File.WriteAllBytes(Path.Combine(Application.StartupPath, wave), Beep())
        Dim mark As String = Path.Combine(WorkDir, "ran")
        Dim program As String = Path.Combine(WorkDir, "alarm.sh")
        ' The script only creates the mark file, so the file's presence proves the program ran;
        ' chmod lets the script be started directly.
        File.WriteAllText(program, "#!/bin/sh" & vbLf & "touch " & mark & vbLf)
        Process.Start("chmod", "+x " & program).WaitForExit()
        Try
            Using form As FormMain = OpenMain()
                form.chbAlarmSound.Checked = True
                form.chbAlarmExecuteApp.Checked = True
                Assert.True(form.gboxAlarmSound.Enabled And form.gboxAlamExeFile.Enabled)
                Assert.True(Settings.AlarmSound And Settings.AlarmExecureFile)
                ' Browse: the .wav file is picked in the dialog and kept relative to the program folder.
                form.TabControl1.SelectedTab = form.tabAlarm
                Answering(Sub() form.btnAWaveFileBrowse.PerformClick(),
                          Function(dialog)
                              Dim controls As List(Of Control) = AllControls(dialog)
                              ' In the open dialog, the first combo box with empty text takes the
                              ' wave's full path, and then the Open button confirms it.
                              controls.OfType(Of ComboBox)().First(Function(box) box.Text = "").Text = Path.Combine(Application.StartupPath, wave)
                              controls.OfType(Of Button)().First(Function(button) button.Text = "Open").PerformClick()
                              Return True
                          End Function)
                Assert.Equal(wave, form.txtAWaveFile.Text)
                Assert.Equal(wave, Settings.AWaveFile)
                form.txtAExeFile.Text = program
                ReadTicks(form)
                SaveTicks(form)
                ' Neither the playback nor the program is awaited, so this polls up to 50 times at
                ' 100 ms, five seconds in all, before asserting.
                For i As Integer = 1 To 50
                    If File.Exists(mark) AndAlso File.Exists(played) AndAlso New FileInfo(played).Length > 0 Then Exit For
                    Thread.Sleep(100)
                Next
                Assert.True(File.Exists(mark))
                Assert.True(New FileInfo(played).Length > 0)
                ' Back inside its limits: neither.
                File.Delete(mark)
                File.Delete(played)
                WriteBus("COM1", A & " 20 30 10")
                ReadTicks(form)
                SaveTicks(form)
                ' This pause gives any sound or program that was wrongly started a second to leave
                ' its file.
                Thread.Sleep(1000)
                Assert.False(File.Exists(mark) Or File.Exists(played))
                ' A wave outside the program folder is kept with its full path, and played.
                File.Copy(Path.Combine(Application.StartupPath, wave), Path.Combine(WorkDir, wave))
                form.txtAWaveFile.Text = Path.Combine(WorkDir, wave)
                WriteBus("COM1", A & " 40 30 10")
                ReadTicks(form)
                SaveTicks(form)
                For i As Integer = 1 To 50
                    If File.Exists(played) AndAlso New FileInfo(played).Length > 0 Then Exit For
                    Thread.Sleep(100)
                Next
                Assert.True(File.Exists(played) AndAlso New FileInfo(played).Length > 0)
            End Using
        Finally
            File.Delete(Path.Combine(Application.StartupPath, wave))
        End Try
    End Sub

    ''' <summary>
    ''' Depth first: each control comes before its own children, so the list holds every control
    ''' nested at any depth under parent.
    ''' </summary>
    Private Function AllControls(ByVal parent As Control) As List(Of Control)
        Dim found As New List(Of Control)
        For Each child As Control In parent.Controls
            found.Add(child)
            found.AddRange(AllControls(child))
        Next
        Return found
    End Function

    ''' <summary>Three seconds of a tone, as a .wav file: long enough that ALSA writes it out while playing.</summary>
    Private Function Beep() As Byte()
        ' 24000 samples at 8000 Hz make the three seconds; each sample is 16-bit mono, so the data
        ' chunk is 48000 bytes.
        Dim samples As Integer = 24000
        Using data As New MemoryStream, writer As New BinaryWriter(data)
            ' ToCharArray writes the tags as bare ASCII bytes; writing the string itself would add
            ' a length prefix.
            writer.Write("RIFF".ToCharArray())
            ' The RIFF size counts everything after this field: 36 header bytes plus 48000 data
            ' bytes, 48036.
            writer.Write(36 + samples * 2)
            writer.Write("WAVEfmt ".ToCharArray())
            writer.Write(16)
            ' PCM format 1, one channel, 8000 Hz, a byte rate of 8000 × 2 = 16000, a block align
            ' of 2 bytes and 16 bits per sample.
            writer.Write(CShort(1))
            writer.Write(CShort(1))
            writer.Write(8000)
            writer.Write(16000)
            writer.Write(CShort(2))
            writer.Write(CShort(16))
            writer.Write("data".ToCharArray())
            writer.Write(samples * 2)
            For i As Integer = 0 To samples - 1
                ' sin(i/8) repeats every 16π ≈ 50.3 samples, about 159 Hz at 8000 Hz, at roughly a
                ' quarter of full 16-bit amplitude.
                writer.Write(CShort(8000 * Math.Sin(i / 8.0)))
            Next
            Return data.ToArray()
        End Using
    End Function

End Class
