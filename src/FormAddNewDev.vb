''' <summary>
''' Lets the user probe one device address between 0 and 255. On load it takes every caption from
''' FormMain's localized text lookup, fills the address list with 0 through 255 and selects 0.
''' Connect passes the chosen address through Val to FormMain.addNewDevice and shows that address
''' followed by a found or no-response message, depending on the Boolean result. However the form is
''' closed, FormMain.isSearchOver is set to True.
''' </summary>
Public Class FormAddNewDev

    Private Sub FormAddNewDev_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = FormMain.indexHtValueText("FormAddNewDevText")
        Me.labDeviceAddress.Text = FormMain.indexHtValueText("labDeviceAddress")
        Me.btnConnect.Text = FormMain.indexHtValueText("btnConnect")
      
        Me.cboAddList.Items.Clear()
        For i As Integer = 0 To 255
            Me.cboAddList.Items.Add(i)
        Next
        Me.cboAddList.SelectedIndex = 0

        Me.labMsg.Text = ""
    End Sub

    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click
        If FormMain.addNewDevice(Val(Me.cboAddList.Text)) Then
            Me.labMsg.Text = Me.cboAddList.Text & FormMain.indexHtValueText("IsFind")
        Else
            Me.labMsg.Text = Me.cboAddList.Text & FormMain.indexHtValueText("IsNOResponse")
        End If

    End Sub

    Private Sub FormAddNewDev_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        FormMain.isSearchOver = True
    End Sub

End Class
