''' <summary>
''' Per-sensor record for one temperature container. The limits are in the display unit chosen by
''' UnitCOrF.
''' </summary>
Public Class CDvice
    Private _deviceNO As Byte
    ''' <summary>
    ''' Held as text: addSearchDeviceInfo stores the reply's first byte here, so address 5 becomes
    ''' "5". Duplicate detection and the nickname, calibration and recent-device lists all compare
    ''' this text.
    ''' </summary>
    Private _devieAddress As String
    ''' <summary>
    ''' Filled from getRestoreData on discovery, so it lies between -7.9 and 7.9. btnUpdateOK_Click
    ''' later assigns the calibration box text here, converted implicitly to Double.
    ''' </summary>
    Private _clibrationTEMP As Double = 0.0
    ''' <summary>
    ''' Both limits start at 0.0, so a newly found sensor's limits equal its calibration offset. An
    ''' offset of -1.5 gives -1.5 for both before any Fahrenheit conversion.
    ''' </summary>
    Private _upperLimit As Double = 0.0
    Private _lowerLimit As Double = 0.0
    Private _temp As Double
    Private _maxTemp As Double
    Private _avgTemp As Double
    Private _minTemp As Double
    ''' <summary>
    ''' Set to True by addSearchDeviceInfo for each device it adds.
    ''' </summary>
    Private _isFirstData As Boolean
    ''' <summary>
    ''' Set to 10 by addSearchDeviceInfo when a device is first added.
    ''' </summary>
    Private _alivTime As Int32
    Private _curveNOTemp As Int32
    Private _nickName As String

    Public Property NickName() As String
        Get
            Return _nickName
        End Get
        Set(ByVal nickNameDvice As String)
            ' On discovery this gets the saved nickname for the address, or an empty string when
            ' the list has none. setNickName writes it back.
            _nickName = nickNameDvice
        End Set
    End Property
    ''' <summary>
    ''' Byte range 0–255, so the device counter in FormMain must stay below 256.
    ''' </summary>
    Public Property DeviceNO() As Byte
        Get
            Return _deviceNO
        End Get
        Set(ByVal index As Byte)
            ' addSearchDeviceInfo passes the list count plus one, an Integer narrowed to Byte
            ' here, so the first device found gets 1.
            _deviceNO = index
        End Set
    End Property
    Public Property CurveNOTemp() As Int32
        Get
            Return _curveNOTemp
        End Get
        Set(ByVal index As Int32)
            _curveNOTemp = index
        End Set
    End Property
    Public Property AliveTiem() As Int32
        Get
            Return _alivTime
        End Get
        Set(ByVal index As Int32)
            _alivTime = index
        End Set
    End Property
    Public Property DeviceAddress() As String
        Get
            Return _devieAddress
        End Get
        Set(ByVal address As String)
            _devieAddress = address
        End Set
    End Property
    Public Property ClibrationTEMP() As Double
        Get
            Return _clibrationTEMP
        End Get
        Set(ByVal clibration As Double)
            _clibrationTEMP = clibration
        End Set
    End Property

    Public Property UpperLimit() As Double
        Get
            Return _upperLimit
        End Get
        Set(ByVal upperTemp As Double)
            _upperLimit = upperTemp
        End Set
    End Property

    Public Property LowerLimit() As Double
        Get
            Return _lowerLimit
        End Get
        Set(ByVal lowerTemp As Double)
            _lowerLimit = lowerTemp
        End Set
    End Property

    Public Property TEMP() As Double
        Get
            Return _temp
        End Get
        Set(ByVal value As Double)
            _temp = value
        End Set
    End Property

    Public Property MaxTEMP() As Double
        Get
            Return _maxTemp
        End Get
        Set(ByVal value As Double)
            _maxTemp = value
        End Set
    End Property

    Public Property AvgTEMP() As Double
        Get
            Return _avgTemp
        End Get
        Set(ByVal value As Double)
            _avgTemp = value
        End Set
    End Property

    Public Property MinTEMP() As Double
        Get
            Return _minTemp
        End Get
        Set(ByVal value As Double)
            _minTemp = value
        End Set
    End Property


    Public Property IsFirstData() As Boolean
        Get
            Return _isFirstData
        End Get
        Set(ByVal isFirst As Boolean)
            _isFirstData = isFirst
        End Set
    End Property
End Class
