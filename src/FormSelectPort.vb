''' <summary>
''' Lets the user pick the serial port for the 1-Wire adapter and saves the choice in settings. On
''' load, the first combo entry is selected and getAdapter asks the 1-Wire access provider for the
''' adapters installed on this machine, without querying the bus. If that call throws, a message is
''' shown and no ports are added. Every adapter is collected; for the one named {DS9097U_DS9480},
''' its name is saved and its port names are appended, provided some adapter in the list is a
''' DSPortAdapter. A previously saved port is then put back in the combo text. OK saves and closes
''' only when an entry other than index 0 is selected, so index 0 leaves the form open. GetPortName
''' instead fills the combo from the system's serial port names.
''' </summary>
Public Class FormSelectPort

    Private Sub FormSelectPort_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboPort.SelectedIndex = 0
        Me.getAdapter()
    End Sub

    Sub GetPortName()
        Dim PortNames As Integer
        Dim PortName As String
        PortNames = System.IO.Ports.SerialPort.GetPortNames.Length()

        For PortNames = 0 To PortNames - 1
            Try
                PortName = System.IO.Ports.SerialPort.GetPortNames(PortNames)
                cboPort.Items.Add(PortName)
            Catch ex As System.Exception

            End Try
        Next PortNames
    End Sub

    '#################################################################
    '#
    '#  Create an enumeration instance to hold the results.
    '#  The call below does not query the 1-Wire network but performs
    '#  a local search for installed adapter.
    '#
    '#################################################################
    Public Sub getAdapter()
        Dim adapterList As java.util.Enumeration = Nothing
        Dim hasDs9097u As Boolean = False
        Dim avilAdapter As New java.util.Vector

        Try

            adapterList = com.dalsemi.onewire.OneWireAccessProvider.enumerateAllAdapters()

        Catch ex As System.Exception
            ' Without the adapter list only the placeholder is offered.
            MessageBox.Show(FormMain.indexHtValueText("DeviceError"))
            Return
        End Try
        While adapterList.hasMoreElements
            Dim tmpAdapterList As Object = adapterList.nextElement
            If TypeOf tmpAdapterList Is com.dalsemi.onewire.adapter.DSPortAdapter Then
                hasDs9097u = True
            End If
            avilAdapter.addElement(tmpAdapterList)
        End While
        For i As Integer = 0 To avilAdapter.size - 1
            Dim adapterName As String
            Dim setAdapter As com.dalsemi.onewire.adapter.DSPortAdapter = avilAdapter.elementAt(i)
            adapterName = setAdapter.getAdapterName()

            If adapterName.Equals("{DS9097U_DS9480}") And hasDs9097u Then
                My.Settings.Adapter_Name = adapterName
                Dim list As java.util.Enumeration = setAdapter.getPortNames()
                While list.hasMoreElements()
                    Dim tmpCOM As String = list.nextElement.ToString
                    cboPort.Items.Add(tmpCOM)
                End While
            End If
        Next
        If My.Settings.Adapter_Port <> "" Then
            cboPort.Text = My.Settings.Adapter_Port
        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If cboPort.SelectedIndex <> 0 Then
            My.Settings.Adapter_Port = cboPort.SelectedItem.ToString()
            My.Settings.Save()
            Me.Close()
        End If
    End Sub
End Class
