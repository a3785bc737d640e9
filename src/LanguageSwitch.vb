''' <summary>
''' Loads display texts for forms from XML files in the languageConfig folder beside the executable,
''' and reads or writes the default language. For a form, getNames calls ReadResource, which picks
''' the file for the language (falling back to English) and builds a table from control name to
''' text. getNames then sets the Text of the form's controls, including those nested in panels,
''' group boxes and tab controls. ReadShowTextResource reads a separate ShowText section the same
''' way. No state is kept between calls, and each call reopens its file.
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
        xmlReader = New System.Xml.XmlTextReader(strPath & "\languageConfig\AppConfig.xml") With {.XmlResolver = Nothing}

        xmlDoc = New System.Xml.XmlDocument
        xmlDoc.Load(xmlReader)
        xmlNode = xmlDoc.DocumentElement
        ' Each LanguageList/Item under the root element yields one row: its Language attribute
        ' becomes languageName and its value attribute becomes languageValue. Items with an empty
        ' Language are skipped.
        xmlNodeList = xmlNode.SelectNodes("LanguageList/Item")

        For Each node In xmlNodeList
            Try
                Dim Language As System.Xml.XmlNode = node.SelectSingleNode("@Language")
                Dim value As System.Xml.XmlNode = node.SelectSingleNode("@value")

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
        xmlchildNode = xmlNode.SelectSingleNode("DefaultLanguage")
        Dim lang As String = String.Empty
        ' An empty DefaultLanguage element leaves the result as String.Empty. ReadResource turns
        ' that into the name AppResource_.xml and falls back to English when no such file exists.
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
        ' ReadXml infers tables from the file's shape. The next lines need a table named Language
        ' with a DefaultLanguage column, which a file like
        ' <Language><DefaultLanguage>English</DefaultLanguage></Language> gives.
        dsLanguageDefine.ReadXml(Application.StartupPath & "\languageConfig\LanguageDefine.xml")
        Dim dtLanguageDefine As DataTable = dsLanguageDefine.Tables("Language")
        ' Only the first row is changed; with no Language rows, Rows(0) throws.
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
        ' The file name is built from the language text, so "French" looks for
        ' AppResource_French.xml. When that file does not exist, the English file is read, so an
        ' unknown language still gets English texts.
        info = New IO.FileInfo(strPath & "\languageConfig/AppResource_" & lang & ".xml")
        If info.Exists = False Then '若文件不存在  
            xmlReader = New System.Xml.XmlTextReader(strPath & "\languageConfig/AppResource_English.xml") With {.XmlResolver = Nothing}
        Else
            xmlReader = New System.Xml.XmlTextReader(strPath & "\languageConfig/AppResource_" & lang & ".xml") With {.XmlResolver = Nothing}
        End If
        xmlDoc = New System.Xml.XmlDocument
        xmlDoc.Load(xmlReader)
        xmlNode = xmlDoc.DocumentElement
        ' Name in the predicate is a child element of Form, not an attribute, so a form matches
        ' when it holds <Name>frmName</Name>. Each Control under its Controls gives one entry from
        ' its name and text attributes.
        xmlNodeList = xmlNode.SelectNodes("Form[Name='" & frmName & "']/Controls/Control")

        For Each node As System.Xml.XmlNode In xmlNodeList
            Try
                Dim name As System.Xml.XmlNode = node.SelectSingleNode("@name")
                Dim text As System.Xml.XmlNode = node.SelectSingleNode("@text")


                ' Entries with an empty name are dropped. A name that appears twice makes
                ' Hashtable.Add raise ArgumentException, which passes out of the method.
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
        ' Same lookup as ReadResource, but under ShowText/Items/Item and without going through any
        ' control.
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

        Dim localControls As Control.ControlCollection
        Dim ctl As Control
        Dim resourceTable As Hashtable
        ' The table is keyed by the form's Name property, which must equal a Form's Name element
        ' in the file. If none matches, the table is empty and no Text changes.
        resourceTable = ReadResource(form.Name, language)
        localControls = form.Controls
        Try
            For Each ctl In localControls
                ' Types are matched by exact full name, so a class derived from Panel, GroupBox or
                ' TabControl is not searched. Children are handled before the container's own Text
                ' is set.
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
    ''' Walks the entries in turn and returns the value of the first whose key equals key, or
    ''' Nothing when none does. Callers check Contains first, so it finds one there.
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
    ''' Recurses to any depth through Panel, GroupBox, TabPage and TabControl children. It sets the
    ''' Text of each control whose Name is a key of Htable, with a container set after its children.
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
