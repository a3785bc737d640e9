Option Strict Off
Option Explicit On

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When Normal mode is checked, this rescans the bus and rebuilds the chart series, arrDevice
    ''' and the list view from scratch. The Refresh button reuses it.
    ''' </summary>
    Private Sub rabNormal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rabNormal.CheckedChanged
        If rabNormal.Checked Then
            ' The rescan is skipped until isFormLoadOver is set, so a CheckedChanged raised while
            ' the form is still loading does nothing.
            If isFormLoadOver Then
                ' Periodic reads are stopped for the rescan. isColoseTime records that the timer
                ' was running, so it is re-enabled after the loop.
                If TimerReadTemperatrue.Enabled Then
                    TimerReadTemperatrue.Enabled = False
                    isColoseTime = True
                End If
                ' The bus is reset and the search is set to find every device of every family at
                ' regular speed (0) before the containers are enumerated.
                adapter.reset()
                adapter.setSearchAllDevices()
                adapter.targetAllFamilies()
                adapter.setSpeed(0)
                owd_enum = adapter.getAllDeviceContainers()
                ' Series are removed from the highest index down and series 0 is kept. With
                ' SeriesCount 4 this removes 3, 2 and 1, so the indexes still to be removed stay
                ' valid.
                Dim seriesNum As System.Int32 = AxTChartMain.SeriesCount()
                For index As Integer = 1 To seriesNum - 1
                    AxTChartMain.RemoveSeries(seriesNum - index)
                Next
                ' The device numbers, row numbers and curve number all restart at 0, so they match
                ' the new order of arrDevice and the list view.
                arrDevice.Clear()
                lvwMain.Items.Clear()
                turnNO = 0
                deviceNO = 0
                lastCurveNO = 0
                Dim rowIndex As Integer = 0
                Dim setHigh As Double = 0.0
                Dim setLow As Double = 0.0


                While owd_enum.hasMoreElements
                    owd = owd_enum.nextElement()
                    ' Only temperature containers get a CDvice, a device number and a row. Other
                    ' devices on the bus are skipped.
                    If TypeOf owd Is com.dalsemi.onewire.container.TemperatureContainer Then
                        tc = owd
                        ' Both alarm limits are read from this one state snapshot.
                        state = tc.readDevice()
                        setHigh = tc.getTemperatureAlarm(com.dalsemi.onewire.container.TemperatureContainer.ALARM_HIGH, state)
                        setLow = tc.getTemperatureAlarm(com.dalsemi.onewire.container.TemperatureContainer.ALARM_LOW, state)
                        ' When UnitCOrF is False, the limits are stored and shown in Fahrenheit.
                        ' Only the limits are converted here.
                        If Not My.Settings.UnitCOrF Then
                            setHigh = convertToFahrenheit(setHigh)
                            setLow = convertToFahrenheit(setLow)
                        End If
                        Dim result As Boolean = False
                        For Each aDvice As CDvice In arrDevice
                            If aDvice.DeviceAddress = owd.getAddressAsString() Then
                                result = True
                            End If
                        Next
                        Dim cDevice As CDvice = New CDvice()
                        ' DeviceNO is a Byte, so only 0–255 fit. A 257th temperature sensor would
                        ' raise an OverflowException here.
                        cDevice.DeviceNO = deviceNO
                        cDevice.DeviceAddress = owd.getAddressAsString()
                        cDevice.ClibrationTEMP = getCalibration(cDevice)
                        cDevice.UpperLimit = setHigh
                        cDevice.LowerLimit = setLow
                        cDevice.NickName = getNickName(cDevice)
                        cDevice.IsFirstData = True
                        arrDevice.Add(cDevice)
                        deviceNO = deviceNO + 1
                        ' An inverted pair is replaced by 52 / 0 on this sensor, in the record
                        ' and so in the row, as at load.
                        If setHigh < setLow Then
                            setHigh = 52.0
                            setLow = 0.0
                            tc.setTemperatureAlarm(com.dalsemi.onewire.container.TemperatureContainer.ALARM_HIGH, setHigh, state)
                            tc.setTemperatureAlarm(com.dalsemi.onewire.container.TemperatureContainer.ALARM_LOW, setLow, state)
                            tc.writeDevice(state)
                            cDevice.UpperLimit = setHigh
                            cDevice.LowerLimit = setLow
                        End If
                        ' Option Strict Off turns the integer into the item text, so the first
                        ' column shows the row number from 0.
                        Dim lvi As ListViewItem = New ListViewItem(rowIndex)
                        ' The address string has 16 hex characters for 8 bytes. Skipping 2 and
                        ' taking 12 keeps characters 2–13 and drops the first and last byte. A
                        ' string shorter than 14 characters would throw.
                        lvi.SubItems.Add(cDevice.DeviceAddress.Substring(2, 12))
                        ' These four placeholders hold the later columns at fixed positions:
                        ' calibration is subitem 6, upper limit 7, lower limit 8, nickname 9.
                        lvi.SubItems.Add("-")
                        lvi.SubItems.Add("-")
                        lvi.SubItems.Add("-")
                        lvi.SubItems.Add("-")
                        lvi.SubItems.Add(cDevice.ClibrationTEMP)
                        lvi.SubItems.Add(cDevice.UpperLimit)
                        lvi.SubItems.Add(cDevice.LowerLimit)
                        lvi.SubItems.Add(cDevice.NickName)
                        lvwMain.Items.Add(lvi)
                        rowIndex = rowIndex + 1
                    End If
                End While
                ' The timer is turned back on only when isColoseTime is set.
                If isColoseTime Then
                    TimerReadTemperatrue.Enabled = True
                    isColoseTime = False
                End If
            End If
        End If
    End Sub

    Private Sub rabAlarming_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rabAlarming.CheckedChanged

    End Sub


    ''' <summary>
    ''' In Normal mode the refresh reruns the full rescan. Any other mode uses GetAllDevice instead.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        If rabNormal.Checked Then
            rabNormal_CheckedChanged(sender, e)
        Else
            GetAllDevice()
        End If
    End Sub

End Class


''' <summary>
''' Per-sensor record for one temperature container. The limits are in the display unit chosen by
''' UnitCOrF.
''' </summary>
Public Class CDvice
    Private _deviceNO As Byte
    Private _devieAddress As String
    Private _clibrationTEMP As Double = 0.0
    Private _upperLimit As Double = 0.0
    Private _lowerLimit As Double = 0.0
    Private _temp As Double
    Private _maxTemp As Double
    Private _avgTemp As Double
    Private _minTemp As Double
    Private _isFirstData As Boolean
    Private _alivTime As Int32
    Private _curveNOTemp As Int32
    Private _nickName As String

    Public Property NickName() As String
        Get
            Return _nickName
        End Get
        Set(ByVal nickNameDvice As String)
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

''' <summary>
''' Reads and writes the interface language files in the languageConfig folder.
''' </summary>
Public Class LanguageSwitch

    ''' <summary>
    ''' 读出语种简称列表
    ''' </summary>
    Public Shared Function GetLanguageList() As DataTable
        Dim xmlDoc As System.Xml.XmlDocument
        Dim LanguageList As DataTable = New DataTable("dtLanguageList")
        LanguageList.Columns.Add("languageName", GetType(String))
        LanguageList.Columns.Add("languageValue", GetType(String))
        Dim xmlNode As System.Xml.XmlNode
        Dim xmlNodeList As System.Xml.XmlNodeList
        Dim strPath As String
        Dim node As System.Xml.XmlNode
        Dim xmlReader As System.Xml.XmlReader = Nothing
        strPath = Application.StartupPath
        ' The path is based on the executable folder, and the null resolver stops external DTDs
        ' and entities from being fetched.
        xmlReader = New System.Xml.XmlTextReader(strPath & "\languageConfig\AppConfig.xml") With {.XmlResolver = Nothing}

        xmlDoc = New System.Xml.XmlDocument
        xmlDoc.Load(xmlReader)
        xmlNode = xmlDoc.DocumentElement
        xmlNodeList = xmlNode.SelectNodes("LanguageList/Item")

        For Each node In xmlNodeList
            Try
                Dim Language As System.Xml.XmlNode = node.SelectSingleNode("@Language")
                Dim value As System.Xml.XmlNode = node.SelectSingleNode("@value")

                ' Items with an empty Language attribute are skipped. A missing Language or value
                ' attribute throws NullReferenceException, which the FormatException handler does
                ' not catch.
                If Language.InnerText <> "" Then
                    LanguageList.Rows.Add(Language.InnerText, value.InnerText)
                End If
            Catch ex As FormatException
                Console.WriteLine(ex.ToString())
            End Try
        Next
        xmlReader.Close()
        Return LanguageList
    End Function

    ''' <summary>
    ''' 系统默认语言
    ''' </summary>
    Public Shared Function ReadDefaultLanguage() As String
        Dim xmlReader As System.Xml.XmlTextReader
        Dim xmlDoc As System.Xml.XmlDocument
        Dim xmlNode, xmlchildNode As System.Xml.XmlNode

        ' The path is based on the executable folder, as for the other language files.
        xmlReader = New System.Xml.XmlTextReader(Application.StartupPath & "\languageConfig\LanguageDefine.xml") With {.XmlResolver = Nothing}
        xmlDoc = New System.Xml.XmlDocument
        xmlDoc.Load(xmlReader)
        xmlNode = xmlDoc.DocumentElement
        ' If the DefaultLanguage element is missing, xmlchildNode is Nothing and the next line
        ' throws.
        xmlchildNode = xmlNode.SelectSingleNode("DefaultLanguage")
        Dim lang As String = String.Empty
        If xmlchildNode.InnerText <> "" Then
            lang = xmlchildNode.InnerText
        End If
        xmlReader.Close()
        Return lang
    End Function

    ''' <summary>
    ''' 写入默认语言
    ''' </summary>
    Public Shared Sub WriteDefaultLanguage(ByVal lang As String)

        Dim dsLanguageDefine As DataSet = New DataSet
        ' ReadXml infers a table named after the Language element, and Rows(0) must exist.
        ' WriteXml then rewrites the whole file with the current values.
        dsLanguageDefine.ReadXml(Application.StartupPath & "\languageConfig\LanguageDefine.xml")
        Dim dtLanguageDefine As DataTable = dsLanguageDefine.Tables("Language")
        dtLanguageDefine.Rows(0)("DefaultLanguage") = lang
        dsLanguageDefine.AcceptChanges()
        dsLanguageDefine.WriteXml(Application.StartupPath & "\languageConfig\LanguageDefine.xml")

    End Sub

    ''' <summary>
    ''' 按国家语言读资源文件
    ''' </summary>
    Private Shared Function ReadResource(ByVal frmName As String, ByVal lang As String) As Hashtable
        Dim xmlReader As System.Xml.XmlReader
        Dim xmlDoc As System.Xml.XmlDocument
        Dim xmlNodeList As System.Xml.XmlNodeList
        Dim xmlNode As System.Xml.XmlNode
        Dim resultHashtable As Hashtable = New Hashtable
        xmlReader = Nothing
        Dim strPath As String
        Dim info As IO.FileInfo
        strPath = Application.StartupPath
        info = New IO.FileInfo(strPath & "\languageConfig/AppResource_" & lang & ".xml")
        If info.Exists = False Then '若文件不存在  
            xmlReader = New System.Xml.XmlTextReader(strPath & "\languageConfig/AppResource_English.xml") With {.XmlResolver = Nothing}
        Else
            xmlReader = New System.Xml.XmlTextReader(strPath & "\languageConfig/AppResource_" & lang & ".xml") With {.XmlResolver = Nothing}
        End If
        xmlDoc = New System.Xml.XmlDocument
        xmlDoc.Load(xmlReader)
        xmlNode = xmlDoc.DocumentElement
        ' frmName goes inside single quotes, so a name containing an apostrophe breaks the
        ' XPath. Name is matched as a child element, not an attribute.
        xmlNodeList = xmlNode.SelectNodes("Form[Name='" & frmName & "']/Controls/Control")

        For Each node As System.Xml.XmlNode In xmlNodeList
            Try
                Dim name As System.Xml.XmlNode = node.SelectSingleNode("@name")
                Dim text As System.Xml.XmlNode = node.SelectSingleNode("@text")


                If name.InnerText <> "" Then
                    ' Hashtable.Add throws ArgumentException on a duplicate name, and that is
                    ' not caught here, so the whole load fails.
                    resultHashtable.Add(name.InnerText, text.InnerText)
                End If
            Catch ex As FormatException
                Console.WriteLine(ex.ToString())
            End Try
        Next

        xmlReader.Close()
        Return resultHashtable

    End Function

    ''' <summary>
    ''' 按国家语言读资源文件
    ''' </summary>
    Public Shared Function ReadShowTextResource(ByVal frmName As String, ByVal lang As String) As Hashtable
        Dim xmlReader As System.Xml.XmlReader
        Dim xmlDoc As System.Xml.XmlDocument
        Dim xmlNodeList As System.Xml.XmlNodeList
        Dim xmlNode As System.Xml.XmlNode
        Dim resultHashtable As Hashtable = New Hashtable
        xmlReader = Nothing
        Dim strPath As String
        Dim info As IO.FileInfo
        strPath = Application.StartupPath
        info = New IO.FileInfo(strPath & "\languageConfig/AppResource_" & lang & ".xml")
        If info.Exists = False Then '若文件不存在  
            xmlReader = New System.Xml.XmlTextReader(strPath & "\languageConfig/AppResource_English.xml") With {.XmlResolver = Nothing}
        Else
            xmlReader = New System.Xml.XmlTextReader(strPath & "\languageConfig/AppResource_" & lang & ".xml") With {.XmlResolver = Nothing}
        End If
        xmlDoc = New System.Xml.XmlDocument
        xmlDoc.Load(xmlReader)
        xmlNode = xmlDoc.DocumentElement
        ' Same lookup as ReadResource, but for the ShowText/Items/Item section, which holds
        ' message text rather than control captions.
        xmlNodeList = xmlNode.SelectNodes("ShowText[Name='" & frmName & "']/Items/Item")

        For Each node As System.Xml.XmlNode In xmlNodeList
            Try
                Dim name As System.Xml.XmlNode = node.SelectSingleNode("@name")
                Dim text As System.Xml.XmlNode = node.SelectSingleNode("@text")


                If name.InnerText <> "" Then
                    resultHashtable.Add(name.InnerText, text.InnerText)
                End If
            Catch ex As FormatException
                Console.WriteLine(ex.ToString())
            End Try
        Next

        xmlReader.Close()
        Return resultHashtable

    End Function

    ''' <summary>
    ''' 将名称从资源文件中读出来，存入Text属性
    ''' </summary>
    Public Shared Sub getNames(ByVal form As Form, ByVal language As String)

        ' Sets the Text of top-level controls and, through GetSubControls, of nested containers.
        ' Any exception stops the remaining controls from being translated.
        Dim localControls As Control.ControlCollection
        Dim ctl As Control
        Dim resourceTable As Hashtable
        resourceTable = ReadResource(form.Name, language)
        localControls = form.Controls
        Try
            For Each ctl In localControls
                ' Matching uses the exact type name, so derived types such as FlowLayoutPanel are
                ' not searched.
                If ctl.GetType.ToString = "System.Windows.Forms.Panel" Then
                    GetSubControls(ctl.Controls, resourceTable)
                ElseIf ctl.GetType.ToString = "System.Windows.Forms.GroupBox" Then
                    GetSubControls(ctl.Controls, resourceTable)
                ElseIf ctl.GetType.ToString = "System.Windows.Forms.TabControl" Then
                    GetSubControls(ctl.Controls, resourceTable)
                End If
                If resourceTable.Contains(ctl.Name) Then
                    ctl.Text = indexHtValue(resourceTable, ctl.Name)
                End If
            Next
        Catch ex As Exception
            Console.WriteLine(ex.ToString())
        End Try

    End Sub

    ''' <summary>
    ''' Returns the value stored for key, or Nothing when it is absent. Option Strict Off makes the
    ''' Key comparison late-bound.
    ''' </summary>
    Public Shared Function indexHtValue(ByVal ht As Hashtable, ByVal key As String) As String
        Dim di As DictionaryEntry

        For Each di In ht
            If di.Key = key Then
                Return di.Value
            End If
        Next

        Return Nothing
    End Function


    ''' <summary>
    ''' Recurses through Panel, GroupBox, TabPage and TabControl children. A container's own Text is
    ''' set after its children.
    ''' </summary>
    Private Shared Sub GetSubControls(ByVal controls As Control.ControlCollection, ByVal Htable As Hashtable)
        For Each ctrl As Control In controls
            If ctrl.GetType.ToString = "System.Windows.Forms.Panel" Then
                GetSubControls(ctrl.Controls, Htable)
            ElseIf ctrl.GetType.ToString = "System.Windows.Forms.GroupBox" Then
                GetSubControls(ctrl.Controls, Htable)
            ElseIf ctrl.GetType.ToString = "System.Windows.Forms.TabPage" Then
                GetSubControls(ctrl.Controls, Htable)
            ElseIf ctrl.GetType.ToString = "System.Windows.Forms.TabControl" Then
                GetSubControls(ctrl.Controls, Htable)
            End If

            If Htable.Contains(ctrl.Name) Then
                ctrl.Text = indexHtValue(Htable, ctrl.Name)
            End If

        Next
    End Sub


End Class
