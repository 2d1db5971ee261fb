' Scans a folder for DLLs and loads each one, keeping a path and class name for every public,
' non-abstract type that implements the named interface. CreateInstance later loads the assembly
' again from that path and builds the class by name. Files that fail to load are skipped without
' notice.
Imports System.IO
Imports System.Reflection

Class PluginServices

    Public Structure AvailablePlugin
        Dim AssemblyPath As String
        Dim ClassName As String
    End Structure


    Public Shared Function FindPlugins( _
        ByVal strPath As String, _
        ByVal strInterface As String) As AvailablePlugin()

        Dim Plugins As New ArrayList
        ' Directories matching the pattern are listed too; loading one throws, and the empty Catch
        ' skips it.
        Dim objDir As String() = Directory.GetFileSystemEntries(strPath, "*.dll")
        Dim i As Integer
        For i = 0 To objDir.Length - 1
            Try
                Dim objDLL As [Assembly] = [Assembly].LoadFrom(objDir(i))
                ExamineAssembly(objDLL, strInterface, Plugins)
            Catch ex As Exception

            End Try
        Next
        ' With no plugins the bound is -1, but Nothing is returned rather than an empty array, so
        ' callers must check for Nothing.
        Dim returnPlugIns(Plugins.Count - 1) As AvailablePlugin
        If Plugins.Count <> 0 Then
            Plugins.CopyTo(returnPlugIns)
            Return returnPlugIns
        Else
            Return Nothing
        End If
    End Function

    Private Shared Sub ExamineAssembly( _
        ByVal objDLL As [Assembly], _
        ByVal strInterface As String, _
        ByVal Plugins As ArrayList)

        For Each Type As Type In objDLL.GetTypes()

            If Type.IsPublic Then

                If Not ((Type.Attributes And TypeAttributes.Abstract) _
                            = TypeAttributes.Abstract) Then

                    ' The interface is matched by name, ignoring case.
                    Dim objInterface As Type = Type.GetInterface( _
                                    strInterface, True)

                    If Not objInterface Is Nothing Then

                        Dim Plugin As New AvailablePlugin
                        Plugin.AssemblyPath = objDLL.Location
                        Plugin.ClassName = Type.FullName
                        Plugins.Add(Plugin)
                    End If
                End If
            End If
        Next
    End Sub

    Public Shared Function CreateInstance( _
        ByVal Plugin As AvailablePlugin) As Object

        Try
            Dim objDLL As [Assembly] = [Assembly].LoadFrom( _
                Plugin.AssemblyPath)

            ' The class is built with its public parameterless constructor; any failure gives
            ' Nothing.
            Return objDLL.CreateInstance(Plugin.ClassName)

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

End Class
