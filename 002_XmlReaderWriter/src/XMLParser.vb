Imports System.Xml

''' <summary>
''' XMLParser.vb
''' 
''' To read and write values to INI XML files.
''' This is just the class file for it..
''' 
''' INI XML files are slightly different then normal INI files.
''' INI XML files have two nodes:
''' A ROOT node and a SECTION node
''' Within the SECTION node is a KEY node.
''' 
''' - The SECTION node should contain a "NAME" attribute defining it's name
''' - The KEY node should contain both a "NAME" and a "VALUE" attribute
'''   which define the key name and value.
''' </summary>
Public Class XMLParser

#Region "Global Variables"

#Region "Global Functions"


    Public CodeVersion As String = "v1.00.00"

#End Region


    ''' <summary>
    ''' Full Path of XML file
    ''' </summary>
    Private m_xmlFileName As String

    ''' <summary>
    ''' Name of root node
    ''' </summary>
    Private m_xmlRootElement As String

    ''' <summary>
    ''' XML document object
    ''' </summary>
    Private m_xmlDocument As Xml.XmlDocument

    ''' <summary>
    ''' Default String When Setting Not Found
    ''' </summary>
    Private Const NOTFOUND As String = "<<nothing>>"

    ''' <summary>
    ''' Why an existing XML file could not be read, or Nothing
    ''' </summary>
    Private m_openError As Exception

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Defines path to XML file, and opens file.
    ''' </summary>
    ''' <param name="XMLDir"></param>
    ''' <param name="XMLName"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal XMLDir As String, ByVal XMLName As String, ByVal XMLRootNode As String)
        ' --
        ' Full path of XML file
        '
        Me.XMLFileName = XMLDir & "\" & XMLName & ".xml"

        ' --
        ' Name of root element
        '
        Me.XMLRootElement = XMLRootNode

        ' --
        ' Open XML file
        '
        _OpenXMLFile()
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Full Path of XML file
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property XMLFileName() As String
        Get
            Return m_xmlFileName
        End Get
        Set(ByVal Value As String)
            ' Surrounding spaces are removed, so " C:\cfg\app.xml " becomes "C:\cfg\app.xml".
            ' Assigning Nothing fails on Trim.
            m_xmlFileName = Value.Trim
        End Set
    End Property

    ''' <summary>
    ''' Name of root node
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property XMLRootElement() As String
        Get
            Return m_xmlRootElement
        End Get
        Set(ByVal Value As String)
            ' The root name is trimmed here because it is later spliced directly into XML text.
            m_xmlRootElement = Value.Trim
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Deletes a section or key
    ''' </summary>
    ''' <param name="SectionName">Case-sensitive section name</param>
    ''' <param name="KeyName">Case-sensitive key name. Pass NULL to delete an entire section.</param>
    ''' <remarks></remarks>
    Public Sub DeleteKey(ByVal SectionName As String, ByVal KeyName As String)
        ' --
        ' Variables
        '
        Dim nodeSection As XmlNode = Nothing
        Dim nodeKey As XmlNode

        ' --
        ' Try to find section
        '
        nodeSection = m_xmlDocument.SelectSingleNode("//Section[@Name=" & _XPathLiteral(SectionName) & "]")
        ' With no matching section nothing is removed and the file is not rewritten.
        If nodeSection Is Nothing Then Exit Sub

        ' --
        ' Section or key?
        '
        If KeyName Is Nothing Then

            ' --
            ' Delete section
            '
            Dim nodeRoot As XmlNode = m_xmlDocument.DocumentElement

            ' RemoveChild needs the section to be a direct child of the root, though the lookup
            ' above matches a Section at any depth.
            nodeRoot.RemoveChild(nodeSection)
        Else

            ' --
            ' Delete key
            '
            nodeKey = nodeSection.SelectSingleNode("descendant::Key[@Name=" & _XPathLiteral(KeyName) & "]")

            ' A missing key leaves the file untouched. Passing an empty string, unlike Nothing,
            ' targets a key named "" rather than the section.
            If nodeKey Is Nothing Then Exit Sub

            ' RemoveChild needs the key to be a direct child of the section, though the lookup
            ' matches Key at any depth.
            nodeSection.RemoveChild(nodeKey)
        End If

        ' --
        ' Save document, unless the file could not be read
        '
        If m_openError IsNot Nothing Then Throw New IO.IOException("Could not read " & XMLFileName & ", so it is not saved over.", m_openError)
        m_xmlDocument.Save(XMLFileName)

        ' --
        ' Clean
        '
        nodeKey = Nothing
        nodeSection = Nothing
    End Sub

    ''' <summary>
    ''' Returns an array of section names
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetSectionNames() As String()
        ' Starts as a zero-length array, so callers get an empty array rather than Nothing when no
        ' sections exist.
        Dim return_array(-1) As String
        Dim i As Integer

        ' -- Search for all sections
        Dim nodeSection As XmlNode
        Dim nodeList As XmlNodeList = m_xmlDocument.SelectNodes("//Section")

        ' -- Dimension array
        If Not nodeList Is Nothing Then
            ' With no matches Count is 0, and ReDim(-1) keeps the array empty.
            ReDim return_array(nodeList.Count - 1)

            ' -- Get section names
            For Each nodeSection In nodeList
                ' Every Section element must carry a Name attribute, or reading Value fails on
                ' Nothing.
                return_array(i) = nodeSection.Attributes("Name").Value
                i = i + 1
            Next
        End If

        ' -- Clean up
        nodeSection = Nothing
        nodeList = Nothing

        ' -- Return function value
        Return return_array
    End Function

    ''' <summary>
    ''' Gets all settins for a section as a string array
    ''' </summary>
    ''' <param name="SectionName">Case-sensitive section name</param>
    ''' <returns>String array of all settings and values</returns>
    ''' <remarks>Array has 2 columns for name and value</remarks>
    Public Function GetSettingAll(ByVal SectionName As String) As String(,)
        ' Zero rows by zero columns, so a missing section or one without keys returns an empty
        ' array.
        Dim return_array(-1, -1) As String
        Dim i As Integer

        ' -- Find section
        Dim nodeSection As XmlNode, nodeKey As XmlNode
        Dim nodeList As XmlNodeList

        nodeSection = m_xmlDocument.SelectSingleNode("//Section[@Name=" & _XPathLiteral(SectionName) & "]")

        ' -- Return array
        If Not nodeSection Is Nothing Then
            ' -- Search for key nodes
            nodeList = nodeSection.SelectNodes("descendant::Key")

            ' -- Dimension array
            If Not nodeList Is Nothing Then
                ' One row per key: column 0 holds the name and column 1 the value. Three keys give
                ' a 3 x 2 array.
                ReDim return_array(nodeList.Count - 1, 1)

                ' -- Get key names and values
                For Each nodeKey In nodeList
                    return_array(i, 0) = nodeKey.Attributes("Name").Value
                    ' Each Key element must carry both Name and Value attributes.
                    return_array(i, 1) = nodeKey.Attributes("Value").Value
                    i = i + 1
                Next
            End If
        End If

        ' -- Clean up
        nodeList = Nothing
        nodeSection = Nothing

        ' -- Return function value
        Return return_array
    End Function

    ''' <summary>
    ''' Gets setting as an integer
    ''' </summary>
    ''' <param name="SectionName">Case-sensitive section name</param>
    ''' <param name="KeyName">Case-sensitive key name</param>
    ''' <param name="DefaultValue">Default value to be returned if key not found</param>
    ''' <returns>Integer value of key setting</returns>
    ''' <remarks></remarks>
    Public Function GetSettingInt(ByVal SectionName As String, ByVal KeyName As String, Optional ByVal DefaultValue As Integer = 0) As Integer
        Dim return_value As Integer

        ' -- Try to get key string setting
        Dim setting As String = _GetSetting(SectionName, KeyName)

        ' -- Could we find the section and/or key?
        If setting = NOTFOUND Then
            ' -- No, return default
            return_value = DefaultValue
        Else
            ' -- Yes, try to parse
            Try
                ' CInt rounds fractional text to the nearest even integer on ties: "2.5" gives 2,
                ' "3.5" gives 4.
                return_value = CInt(setting)
            Catch
                ' A value that is present but not a whole number, or out of Integer range, yields
                ' DefaultValue too.
                return_value = DefaultValue
            End Try
        End If

        ' -- Return function value
        Return return_value
    End Function

    ''' <summary>
    ''' Gets setting as a string
    ''' </summary>
    ''' <param name="SectionName">Case-sensitive section name</param>
    ''' <param name="KeyName">Case-sensitive key name</param>
    ''' <param name="DefaultValue">Default value to be returned if key not found</param>
    ''' <returns>String value of key setting</returns>
    ''' <remarks></remarks>
    Public Function GetSettingStr(ByVal SectionName As String, ByVal KeyName As String, Optional ByVal DefaultValue As String = Nothing) As String
        Dim return_value As String

        ' -- Try to get key string setting
        return_value = _GetSetting(SectionName, KeyName)

        ' -- Was the setting found?
        If return_value = NOTFOUND Then
            ' -- No match found, return default
            return_value = DefaultValue
        End If

        ' -- Return function value
        Return return_value
    End Function

    ''' <summary>
    ''' Saves a string to the XML file
    ''' </summary>
    ''' <param name="SectionName">Case-sensitive section name</param>
    ''' <param name="KeyName">Case-sensitive key name</param>
    ''' <param name="Setting">String value to save</param>
    ''' <remarks></remarks>
    Public Sub SaveSettingStr(ByVal SectionName As String, ByVal KeyName As String, ByVal Setting As String)
        _SaveSetting(SectionName, KeyName, Setting)
    End Sub

    ''' <summary>
    ''' Saves an integer to the XML file
    ''' </summary>
    ''' <param name="SectionName">Case-sensitive section name</param>
    ''' <param name="KeyName">Case-sensitive key name</param>
    ''' <param name="Setting">Integer value to save</param>
    ''' <remarks></remarks>
    Public Sub SaveSettingInt(ByVal SectionName As String, ByVal KeyName As String, ByVal Setting As Integer)
        ' An Integer converts to plain digits with an optional leading minus, for example -42 to
        ' "-42", which CInt reads back unchanged.
        _SaveSetting(SectionName, KeyName, CStr(Setting))
    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Returns a quoted XPath string literal for a value
    ''' </summary>
    ''' <param name="Value">The value to quote</param>
    ''' <returns>The XPath literal</returns>
    ''' <remarks></remarks>
    Private Function _XPathLiteral(ByVal Value As String) As String
        ' Nothing is matched as the empty string, so it finds a Name="" attribute, never a missing
        ' one.
        If Value Is Nothing Then Value = ""
        If Not Value.Contains("'") Then Return "'" & Value & "'"
        If Not Value.Contains("""") Then Return """" & Value & """"
        ' A value holding both quote kinds is split into a concat() call, so a'b"c becomes
        ' concat('a',"'",'b"c').
        Return "concat('" & Value.Replace("'", "',""'"",'") & "')"
    End Function

    ''' <summary>
    ''' Returns the string value of a key as <see cref="NOTFOUND">NOTFOUND</see> if not found
    ''' </summary>
    ''' <param name="SectionName">Case-sensitive section name</param>
    ''' <param name="KeyName">Case-sensitive key name</param>
    ''' <returns>The string key value</returns>
    ''' <remarks></remarks>
    Private Function _GetSetting(ByVal SectionName As String, ByVal KeyName As String) As String
        ' Both a missing section and a missing key map to the NOTFOUND marker, so the public
        ' getters only compare against one value.
        Dim return_value As String

        ' -- Try to find section node
        Dim nodeSection As XmlNode = m_xmlDocument.SelectSingleNode("//Section[@Name=" & _XPathLiteral(SectionName) & "]")

        ' -- Did we find it?
        If nodeSection Is Nothing Then
            ' -- No, section not found
            return_value = NOTFOUND
        Else
            ' -- Yes, seach for key node
            Dim nodeKey As XmlNode = nodeSection.SelectSingleNode("descendant::Key[@Name=" & _XPathLiteral(KeyName) & "]")

            ' -- Did we find it?
            If nodeKey Is Nothing Then
                ' -- No, key not found
                return_value = NOTFOUND
            Else
                ' -- Yes, read value from key node
                return_value = nodeKey.Attributes("Value").Value

                ' An empty Value attribute counts as not found, so callers get their default. A
                ' stored value equal to the NOTFOUND text also reads as not found.
                If return_value.Length <= 0 Then
                    return_value = NOTFOUND
                End If
            End If

            ' -- Clean up
            nodeKey = Nothing
        End If

        ' -- Clean up
        nodeSection = Nothing

        Return return_value
    End Function

    ''' <summary>
    ''' Opens the XML file and populates <see cref="m_xmlDocument">XMLDocument</see>
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub _OpenXMLFile()
        ' -- Try to open XML file
        Dim xmlReader As XmlTextReader = Nothing
        Try
            xmlReader = New XmlTextReader(Me.XMLFileName)
            ' With no resolver, external DTDs and entities referenced by the file are not fetched
            ' while loading.
            xmlReader.XmlResolver = Nothing
            m_xmlDocument = New Xml.XmlDocument
            ' A missing file leaves the document empty. _SaveSetting then builds a root element
            ' when the document has none.
            m_xmlDocument.Load(xmlReader)
        Catch ex As IO.FileNotFoundException
            ' -- It is okay if the XML file does not exist,
        Catch ex As IO.DirectoryNotFoundException
            ' -- nor its folder.
        Catch ex As Exception
            ' -- A file that exists but can't be read (corrupt or locked) is kept: saves refuse to
            ' -- write over it.
            m_openError = ex
        Finally
            ' The reader is closed here, also when Load fails, so the file is not held open when
            ' Save later writes to the same path.
            If xmlReader IsNot Nothing Then xmlReader.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Saves a value setting by it's section name and key name
    ''' </summary>
    ''' <param name="SectionName">Case-sensitive section name</param>
    ''' <param name="KeyName">Case-sensitive key name</param>
    ''' <param name="Setting">The string value to save</param>
    ''' <remarks></remarks>
    Private Sub _SaveSetting(ByVal SectionName As String, ByVal KeyName As String, ByVal Setting As String)
        ' -- Initialize empty xml file
        Dim nodeKey As Xml.XmlNode, nodeSection As Xml.XmlNode, nodeAttribute As Xml.XmlAttribute
        Dim nodeRoot As XmlNode

        ' -- A file that could not be read is not written over
        If m_openError IsNot Nothing Then Throw New IO.IOException("Could not read " & XMLFileName & ", so it is not saved over.", m_openError)

        ' -- Root not found?
        If m_xmlDocument.DocumentElement Is Nothing Then
            ' -- Yes, initialize empty xml file
            Try
                ' The root name is inserted as raw text, so it must be a valid XML element name.
                ' Otherwise LoadXml fails silently and no root exists.
                m_xmlDocument.LoadXml( _
                "<?xml version=""1.0"" encoding=""ISO-8859-1""?>" & vbNewLine & _
                "<" & XMLRootElement & ">" & vbNewLine & _
                "</" & XMLRootElement & ">")
            Catch ex As Exception
                ' -- Root node failed creation?
                ' -- not sure what to do here so silence it
            End Try
        End If

        ' --
        ' Try to find section in xml
        '
        nodeSection = m_xmlDocument.SelectSingleNode("//Section[@Name=" & _XPathLiteral(SectionName) & "]")

        ' -- Did we find the section?
        If nodeSection Is Nothing Then
            ' -- No, section not found, create section
            Try
                ' -- Create <Section Name="IniSection"></Section> node
                nodeSection = m_xmlDocument.CreateNode(Xml.XmlNodeType.Element, "Section", "")

                ' -- Create "Name" attribute for section
                nodeAttribute = m_xmlDocument.CreateAttribute("Name")

                ' -- Define section name
                nodeAttribute.Value = SectionName

                ' -- Set "Name" attribute for section
                nodeSection.Attributes.SetNamedItem(nodeAttribute)

                ' -- Append section child node to root
                nodeRoot = m_xmlDocument.DocumentElement
                ' New sections are added after any existing ones under the root element.
                nodeRoot.AppendChild(nodeSection)
                nodeRoot = Nothing
            Catch ex As Exception
                ' -- Silence create section exception
            End Try
        End If

        ' --
        ' Try to find key node
        '
        nodeKey = nodeSection.SelectSingleNode("descendant::Key[@Name=" & _XPathLiteral(KeyName) & "]")

        ' -- Did we find the key?
        If nodeKey Is Nothing Then
            ' -- No, key not found, create key
            Try
                ' -- Create <Key Name="Test" Value="Test"></Key> node
                nodeKey = m_xmlDocument.CreateNode(Xml.XmlNodeType.Element, "Key", "")

                ' -- Create "Name" attribute for key
                nodeAttribute = m_xmlDocument.CreateAttribute("Name")
                nodeAttribute.Value = KeyName
                nodeKey.Attributes.SetNamedItem(nodeAttribute)

                ' -- Create "Value" attribute for key
                nodeAttribute = m_xmlDocument.CreateAttribute("Value")
                ' The value is stored as plain text. XML escaping of characters such as < and &
                ' happens when the document is written.
                nodeAttribute.Value = Setting
                nodeKey.Attributes.SetNamedItem(nodeAttribute)

                ' -- Append key child node to section
                nodeSection.AppendChild(nodeKey)
            Catch ex As Exception
                ' -- Silence create key exception
            End Try
        Else
            ' -- Yes, key found, set new value
            nodeKey.Attributes("Value").Value = Setting
        End If

        ' -- Save XML file; a failed save goes to the caller, whose setting was not stored
        m_xmlDocument.Save(XMLFileName)

        ' -- Clean up
        nodeKey = Nothing
        nodeSection = Nothing
    End Sub

#End Region

End Class
