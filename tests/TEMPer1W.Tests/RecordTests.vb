Imports System.Threading

''' <summary>
''' Covers recording. The folder is chosen in a browse dialog, each save tick appends one line per
''' sensor to a CSV file, a new file begins once the per-file count is reached, and the per-file
''' setting is checked against its range.
''' </summary>
Public Class RecordTests

    <Fact>
    Public Sub RecordTicksAppendCsvLinesAndBeginANewFileAfterItemsPerFile()
        If RanApart(Me) Then Return
        NewWorld(A & " 20 30 10", B & " 19 52 0")
        Settings.nickNameList = A & "+Kitchen" & vbCr
        Dim records As String = Directory.CreateDirectory(Path.Combine(WorkDir, "records")).FullName
        Using form As FormMain = OpenMain()
            ' Browse: the record folder is picked in the dialog, under the home folder.
            form.TabControl1.SelectedTab = form.tabSetting
            ' The answer function selects the records folder under the Personal node and clicks OK
            ' itself; it returns True so that Answering does not close the dialog.
            Answering(Sub() form.btnRecorBrowse.PerformClick(),
                      Function(dialog)
                          Dim tree As TreeView = dialog.Controls.OfType(Of TreeView)().Single()
                          Dim home As TreeNode = tree.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(node) node.Text = "Personal")
                          home.Expand()
                          tree.SelectedNode = home.Nodes.Cast(Of TreeNode)().First(Function(node) node.Text = "records")
                          dialog.Controls.OfType(Of Button)().First(Function(button) button.Text = "OK").PerformClick()
                          Return True
                      End Function)
            Assert.Equal(records, form.txtSaveDirectory.Text)
            ReadTicks(form, 2)
            ' An interval of 1 is stored at once in the settings.
            form.numRecordInterval.Value = 1
            Assert.Equal(1, Settings.RecordInterval)
            ' Typing 2 changes the per-file count used by the save ticks without the button, so
            ' the stored setting later is still 5000.
            form.cboPerItemsNum.Text = "2"
            ' Two save ticks write two records of two sensors each, which fill the first file.
            SaveTicks(form, 2)
            ' The wait puts the third record more than a second after the first two.
            Thread.Sleep(1100)
            SaveTicks(form)
            ' Sorting by line count puts the full file first: a header and 4 lines, against a
            ' header and 2.
            Dim files As String()() = Directory.GetFiles(Settings.RecordDirectroy, "TEMPer1W_*.csv").Select(Function(f) File.ReadAllLines(f)).OrderByDescending(Function(lines) lines.Length).ToArray()
            Assert.Equal(2, files.Length)
            Assert.Equal("NO ,Address,Time ,TEMP,NickName", files(0)(0))
            Assert.Equal({"1,0000021B8C7E,20,Kitchen", "1,0000021BA412,19,", "2,0000021B8C7E,20,Kitchen", "2,0000021BA412,19,"},
                         files(0).Skip(1).Select(AddressOf WithoutTime))
            Assert.Equal("NO ,Address,Time ,TEMP,NickName", files(1)(0))
            Assert.Equal({"1,0000021B8C7E,20,Kitchen", "1,0000021BA412,19,"}, files(1).Skip(1).Select(AddressOf WithoutTime))
            ' The third field, the time, parses as a date.
            Assert.True(Date.TryParse(files(1)(1).Split(","c)(2), New Date()))
            ' "items / file" keeps 1 to 65535
            form.TabControl1.SelectedTab = form.tabSetting
            ' 0 and 65536 are outside 1 to 65535. Each is refused with a message, and the stored
            ' count stays 5000.
            For Each refused As String In {"0", "65536"}
                form.cboPerItemsNum.Text = refused
                Answering(Sub() form.btnPerItemsAFile.PerformClick())
            Next
            Assert.Equal(5000, Settings.saveFileItems)
            Assert.Equal(2, Said.Count)
            ' The two ends of the range are both kept.
            For Each kept As String In {"1", "65535"}
                form.cboPerItemsNum.Text = kept
                form.btnPerItemsAFile.PerformClick()
                Assert.Equal(CInt(kept), Settings.saveFileItems)
            Next
        End Using
        ' The next start records into the folder picked.
        Settings.Reload()
        Assert.Equal(records, Settings.RecordDirectroy)
    End Sub

    ''' <summary>
    ''' Drops the time field, so "1,0000021B8C7E,&lt;time&gt;,20,Kitchen" becomes
    ''' "1,0000021B8C7E,20,Kitchen"; this relies on the time containing no comma.
    ''' </summary>
    Private Function WithoutTime(ByVal line As String) As String
        Dim fields As String() = line.Split(","c)
        Return String.Join(",", fields(0), fields(1), fields(3), fields(4))
    End Function

End Class
