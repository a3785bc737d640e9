' Stand-in for the 1-Wire API for .NET (com.dalsemi.onewire.*) over a simulated bus (SimulatedBus):
' one adapter, {DS9097U_DS9480}, whose ports are the bus folder's files and whose devices are
' DS18B20 temperature sensors. Only the members that TEMPer1W calls are here.
Imports System.IO
Imports System.Threading
Imports com.dalsemi.onewire.adapter
Imports com.dalsemi.onewire.container

Namespace com.dalsemi.onewire

    Public Class OneWireAccessProvider

        Public Shared Function enumerateAllAdapters() As java.util.Enumeration
            Return New java.util.Enumeration(New Object() {New DSPortAdapter(Nothing)})
        End Function

        Public Shared Function getAdapter(ByVal adapterName As String, ByVal portName As String) As DSPortAdapter
            If adapterName <> DSPortAdapter.Name Then Throw New IOException("No such adapter: " & adapterName)
            If Not File.Exists(SimulatedBus.PortFile(portName)) Then Throw New IOException("No 1-Wire bus on port " & portName)
            Return New DSPortAdapter(portName)
        End Function

        ''' <summary>
        ''' The adapter on the first port of the bus folder.
        ''' </summary>
        Public Shared Function getDefaultAdapter() As DSPortAdapter
            Dim ports As List(Of String) = SimulatedBus.Ports()
            If ports.Count = 0 Then Throw New IOException("No 1-Wire bus in " & SimulatedBus.Folder())
            Return New DSPortAdapter(ports(0))
        End Function

    End Class

End Namespace

Namespace com.dalsemi.onewire.adapter

    Public Class DSPortAdapter
        Friend Const Name As String = "{DS9097U_DS9480}"
        Private Shared ReadOnly exclusiveUse As New Object
        Private ReadOnly port As String

        Friend Sub New(ByVal portName As String)
            port = portName
        End Sub

        Public Function getAdapterName() As String
            Return Name
        End Function

        Public Function getPortName() As String
            Return port
        End Function

        Public Function getPortNames() As java.util.Enumeration
            Return New java.util.Enumeration(SimulatedBus.Ports())
        End Function

        ' The simulated bus needs no reset, search filter or speed: every sensor on the port answers.
        Public Sub reset()
        End Sub

        Public Sub setSearchAllDevices()
        End Sub

        Public Sub targetAllFamilies()
        End Sub

        Public Sub setSpeed(ByVal speed As Integer)
        End Sub

        Public Function getAllDeviceContainers() As java.util.Enumeration
            Dim containers As New List(Of OneWireContainer)
            For Each fields As String() In SimulatedBus.Sensors(port)
                containers.Add(New OneWireContainer28(port, fields(0)))
            Next
            Return New java.util.Enumeration(containers)
        End Function

        Public Function getDeviceContainer(ByVal address As String) As OneWireContainer
            Return New OneWireContainer28(port, address)
        End Function

        Public Function isPresent(ByVal address As String) As Boolean
            Return SimulatedBus.Find(port, address) IsNot Nothing
        End Function

        ''' <summary>
        ''' Sole use of the adapter for the calling thread until endExclusive; blocking waits for it.
        ''' </summary>
        Public Function beginExclusive(ByVal blocking As Boolean) As Boolean
            If blocking Then
                Monitor.Enter(exclusiveUse)
                Return True
            End If
            Return Monitor.TryEnter(exclusiveUse)
        End Function

        Public Sub endExclusive()
            Monitor.Exit(exclusiveUse)
        End Sub

    End Class

End Namespace

Namespace com.dalsemi.onewire.container

    Public Interface OneWireSensor
        Function readDevice() As Byte()
        Sub writeDevice(ByVal state As Byte())
    End Interface

    Public Class OneWireContainer
        Protected ReadOnly port As String
        Protected ReadOnly address As String

        Friend Sub New(ByVal portName As String, ByVal addressString As String)
            port = portName
            address = addressString
        End Sub

        Public Function getAddressAsString() As String
            Return address
        End Function
    End Class

    ''' <summary>
    ''' A sensor's state is its temperature, high alarm and low alarm, eight bytes each.
    ''' </summary>
    Public MustInherit Class TemperatureContainer
        Inherits OneWireContainer
        Implements OneWireSensor

        Public Const ALARM_HIGH As Integer = 1
        Public Const ALARM_LOW As Integer = 0

        Friend Sub New(ByVal portName As String, ByVal addressString As String)
            MyBase.New(portName, addressString)
        End Sub

        ''' <summary>
        ''' Throws when the sensor's line is gone from the bus file.
        ''' </summary>
        Public Function readDevice() As Byte() Implements OneWireSensor.readDevice
            Dim fields() As String = SimulatedBus.Find(port, address)
            If fields Is Nothing Then Throw New IOException("Device " & address & " does not answer")
            Dim state(23) As Byte
            For i As Integer = 0 To 2
                BitConverter.GetBytes(SimulatedBus.Number(fields(i + 1))).CopyTo(state, 8 * i)
            Next
            Return state
        End Function

        Public Sub writeDevice(ByVal state As Byte()) Implements OneWireSensor.writeDevice
            SimulatedBus.WriteAlarms(port, address, getTemperatureAlarm(ALARM_HIGH, state), getTemperatureAlarm(ALARM_LOW, state))
        End Sub

        ' The simulated sensor converts at every read; like a real one, it fails when it is gone.
        Public Sub doTemperatureConvert(ByVal state As Byte())
            readDevice()
        End Sub

        Public Function getTemperature(ByVal state As Byte()) As Double
            Return BitConverter.ToDouble(state, 0)
        End Function

        Public Function getTemperatureAlarm(ByVal alarmType As Integer, ByVal state As Byte()) As Double
            Return BitConverter.ToDouble(state, AlarmOffset(alarmType))
        End Function

        Public Sub setTemperatureAlarm(ByVal alarmType As Integer, ByVal alarmValue As Double, ByVal state As Byte())
            BitConverter.GetBytes(alarmValue).CopyTo(state, AlarmOffset(alarmType))
        End Sub

        Private Shared Function AlarmOffset(ByVal alarmType As Integer) As Integer
            Return If(alarmType = ALARM_HIGH, 8, 16)
        End Function

    End Class

    ''' <summary>
    ''' The DS18B20 digital thermometer, family 28.
    ''' </summary>
    Public Class OneWireContainer28
        Inherits TemperatureContainer

        Friend Sub New(ByVal portName As String, ByVal addressString As String)
            MyBase.New(portName, addressString)
        End Sub
    End Class

End Namespace

Namespace com.dalsemi.onewire.application.monitor

    ''' <summary>
    ''' TEMPer1W only creates it on its adapter; the simulated bus raises no arrival or departure events.
    ''' </summary>
    Public Class DeviceMonitor
        Private ReadOnly adapter As DSPortAdapter

        Public Sub New(ByVal monitoredAdapter As DSPortAdapter)
            adapter = monitoredAdapter
        End Sub
    End Class

End Namespace
