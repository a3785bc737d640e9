'******************************
'******************************
'以下是搜索设备弹出的进度窗口
'******************************
'******************************
Public Class FormSearchDevice

    '窗体装载事件
    Private Sub FormSearchDevice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    '初始化事件，将进度条归0，消息列表清空
    Public Sub initSearchDevice()
        ' Resets the bar and the message list so a new search starts from an empty window.
        progressbarMain.Value = 0
        lstMsg.Items.Clear()
    End Sub

    '显示进度和消息
    Public Sub showProgress(ByVal msg As String, ByVal progress As Double)
        ' At 100 or more the bar and the label are clamped to 100. Convert.ToInt32 rounds half to
        ' even (42.5 gives 42), and a negative value throws.
        If progress >= 100 Then
            progressbarMain.Value = 100
            labProgress.Text = Format(100, "0.0") & "%"
        Else
            progressbarMain.Value = Convert.ToInt32(progress)
            labProgress.Text = Format(progress, "0.0") & "%"
        End If
        lstMsg.Items.Add(msg)
        ' Selecting the newest message scrolls the list so that message stays in view.
        lstMsg.SelectedIndex = lstMsg.Items.Count - 1
    End Sub

    Public Sub disposeForm()
        Try
            ' The flag is set on FormMain's default instance so the main form can tell the popup
            ' is closing. Any error from that access is swallowed, and the form still closes.
            FormMain.frmLoadingIsDispose = True
        Catch ex As Exception

        End Try
        Me.Close()

    End Sub

    Private Sub labClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles labClose.Click
        '未关闭窗体已弹出时，点击关闭按钮通知窗体关闭
        FormMain.frmLoadingIsDispose = True
        ' The flag is set again after a 1 ms sleep, both times before closing.
        System.Threading.Thread.Sleep(1)
        FormMain.frmLoadingIsDispose = True
        Me.Close()
    End Sub
End Class
