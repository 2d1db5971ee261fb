Imports System.IO
Imports XmlReaderWriter

Public Class XMLParserTests
    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test writes into its own fresh folder
    ''' under the temporary path.
    ''' </summary>
    Private ReadOnly folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName

    ''' <summary>
    ''' Each parser reads the file anew, so what one writes is read back from the file.
    ''' </summary>
    Private Function OpenFile() As XMLParser
        ' Every parser here uses test.xml in that folder, with Root as its root element.
        Return New XMLParser(folder, "test", "Root")
    End Function

    <Fact>
    Public Sub WritesReadsListsAndDeletesSectionsAndKeys()
        Dim writer As XMLParser = OpenFile()
        writer.SaveSettingStr("Global", "Folder", "Network Connections")
        writer.SaveSettingInt("Global", "Port", 8080)
        writer.SaveSettingStr("Proxy", "Address", "proxy.local")

        Dim reader As XMLParser = OpenFile()
        Assert.Equal("Network Connections", reader.GetSettingStr("Global", "Folder"))
        ' A stored value wins over the default argument.
        Assert.Equal("Network Connections", reader.GetSettingStr("Global", "Folder", "other"))
        Assert.Equal(8080, reader.GetSettingInt("Global", "Port"))
        Assert.Equal(8080, reader.GetSettingInt("Global", "Port", 1))
        ' Sections and keys come back in the order they were first written, and the integer 8080
        ' is kept as the text "8080".
        Assert.Equal({"Global", "Proxy"}, reader.GetSectionNames())
        Assert.Equal(New String(,) {{"Folder", "Network Connections"}, {"Port", "8080"}}, reader.GetSettingAll("Global"))

        reader.DeleteKey("Global", "Port")
        ' A key of Nothing removes the whole Proxy section rather than one key.
        reader.DeleteKey("Proxy", Nothing)
        Dim deleted As XMLParser = OpenFile()
        Assert.Equal({"Global"}, deleted.GetSectionNames())
        Assert.Equal(New String(,) {{"Folder", "Network Connections"}}, deleted.GetSettingAll("Global"))
        ' A section that no longer exists gives an empty array rather than an error.
        Assert.Empty(deleted.GetSettingAll("Proxy"))
    End Sub

    <Fact>
    Public Sub MissingEmptyOrUnparsableValuesGiveTheDefault()
        Dim xml As XMLParser = OpenFile()
        xml.SaveSettingStr("Section", "Empty", "")
        xml.SaveSettingStr("Section", "Text", "eighty")
        ' An empty stored value reads as Nothing when no default is given, and as the default when
        ' one is.
        Assert.Null(xml.GetSettingStr("Section", "Empty"))
        Assert.Equal("default", xml.GetSettingStr("Section", "Empty", "default"))
        Assert.Equal("default", xml.GetSettingStr("Section", "Missing", "default"))
        Assert.Equal("default", xml.GetSettingStr("Missing", "Key", "default"))
        Assert.Equal(0, xml.GetSettingInt("Section", "Missing"))
        Assert.Equal(5, xml.GetSettingInt("Section", "Empty", 5))
        ' The text "eighty" does not parse as an integer, so the default 5 is returned.
        Assert.Equal(5, xml.GetSettingInt("Section", "Text", 5))
    End Sub

    <Fact>
    Public Sub AFileThatCannotBeReadIsNotSavedOverAndAFailedSaveThrows()
        Dim file As String = Path.Combine(folder, "test.xml")
        ' The unclosed elements make the file unreadable as XML.
        IO.File.WriteAllText(file, "<Root><Section Name=""Global"">")
        Assert.ThrowsAny(Of IOException)(Sub() OpenFile().SaveSettingStr("Global", "Folder", "Network Connections"))
        ' The failed save leaves the broken file exactly as it was.
        Assert.Equal("<Root><Section Name=""Global"">", IO.File.ReadAllText(file))

        ' This folder is never created, so the save cannot write its file.
        Dim missingFolder As New XMLParser(Path.Combine(folder, "missing"), "test", "Root")
        Assert.ThrowsAny(Of IOException)(Sub() missingFolder.SaveSettingStr("Global", "Folder", "Network Connections"))
    End Sub

    <Fact>
    Public Sub NamesHoldingBothQuoteKindsAreFound()
        ' The name holds both an apostrophe and double quotes.
        Dim name As String = "Joe's ""Office"""
        OpenFile().SaveSettingStr(name, name, "value")
        ' Joe's is a leading part of the longer name, so each lookup must match its whole name
        ' only.
        OpenFile().SaveSettingStr("Joe's", "Joe's", "other")
        Dim reader As XMLParser = OpenFile()
        Assert.Equal("value", reader.GetSettingStr(name, name))
        Assert.Equal("other", reader.GetSettingStr("Joe's", "Joe's"))
        ' Deleting this section leaves the other one, whose name starts the same way.
        reader.DeleteKey(name, Nothing)
        Assert.Equal({"Joe's"}, OpenFile().GetSectionNames())
    End Sub
End Class
