Imports System.Windows.Forms
Imports System.Reflection

''' <summary>
''' Describes one discovered plugin: the location of the assembly file that holds it and the full
''' type name. CreateInstance needs both to build the object later.
''' </summary>
Friend Class PluginServices
    Public Structure AvailablePlugin
        Dim AssemblyPath As String
        Dim ClassName As String
    End Structure

    ''' <summary>
    ''' Scans only the immediate subfolders of strPath, so DLLs placed directly in strPath are never
    ''' examined. Collects every public, non-abstract class that implements the interface named by
    ''' strInterface and returns them as an array. It returns Nothing when the folder cannot be
    ''' listed or when no class matches.
    ''' </summary>
    Public Shared Function FindPlugins(ByVal strPath As String, ByVal strInterface As String) _
        As AvailablePlugin()

        Dim strDirs() As String, strFiles() As String
        Dim i As Integer, objDLL As [Assembly]
        Dim strErrFiles() As String, astrDirs() As String
        Dim strLogPath As String
        Dim plugins As New ArrayList

        ' Load array with list of subfolders under strPath.
        strPath = AddBackSlash(strPath)
        Try
            astrDirs = IO.Directory.GetDirectories(strPath)
        Catch ex As Exception
            ' The failure is reported through ErrorHandle and Nothing is returned, so callers must
            ' test for Nothing before looping over the result.
            ErrorHandle("Error locating add-in tools.", "Directory: 'addins' was not found. Location:'" & strPath & "'", "Directory Services")
            Return Nothing
        End Try

        Dim bFound As Boolean = False
        Dim addInReport As New System.Text.StringBuilder
        addInReport.AppendLine("File Log")
        ' Examine all DLLs to locate matching interface.
        For Each dir As String In astrDirs
            addInReport.AppendLine(dir)
            strFiles = IO.Directory.GetFileSystemEntries(dir, "*.dll")
            For i = 0 To strFiles.Length - 1
                ' A DLL that cannot be loaded, or whose types cannot be read inside
                ' ExamineAssembly, is skipped without a message, and scanning goes on with the
                ' next file.
                Try
                    objDLL = [Assembly].LoadFrom(strFiles(i))
                    addInReport.AppendLine(objDLL.Location)
                    If ExamineAssembly(objDLL, strInterface, plugins) Then
                        bFound = True
                    End If
                Catch ex As Exception
                    ' An error occured importing the assembly.
                End Try
            Next
        Next
        addInReport = Nothing
        Dim found As AvailablePlugin()
        ReDim found(plugins.Count - 1)
        ' With zero matches the caller gets Nothing rather than an empty array, the same result as
        ' a missing folder.
        If plugins.Count Then
            plugins.CopyTo(found)
            Return found
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Appends one AvailablePlugin to the shared Plugins list for each qualifying type and returns
    ''' True if at least one was added. An exception from GetTypes is not caught here and lands in
    ''' the Catch of FindPlugins.
    ''' </summary>
    Private Shared Function ExamineAssembly(ByVal objDLL As [Assembly], ByVal strInterface As String, _
             ByVal Plugins As ArrayList) As Boolean

        Dim types() As System.Type, casString As String
        Dim objInterface As System.Type
        Dim objClass As System.Type, objTest As System.Type
        Dim blnFound As Boolean = False

        types = objDLL.GetTypes()

        For Each objClass In types
            If objClass.IsPublic Then
                ' Abstract classes are excluded because they cannot be instantiated. The interface
                ' lookup that follows passes True, so the interface name is matched without regard
                ' to case.
                If Not ((objClass.Attributes And _
                                  TypeAttributes.Abstract) _
                                  = TypeAttributes.Abstract) Then

                    ' See if this type implements the interface.
                    objTest = objClass.GetInterface(strInterface, True)

                    ' Did we find the interface?
                    If objTest Is Nothing Then
                        casString = "Failed"
                    Else
                        casString = "Succeeded"
                        Dim newPlugin As New AvailablePlugin
                        newPlugin.AssemblyPath = objDLL.Location
                        newPlugin.ClassName = objClass.FullName

                        Plugins.Add(newPlugin)
                        blnFound = True
                    End If

                End If
            End If
        Next
        Return blnFound

    End Function

    ''' <summary>
    ''' Loads the assembly again from its stored path and asks it for the class by full name. Any
    ''' exception, including a missing file, is turned into a Nothing result, so callers must check
    ''' before casting.
    ''' </summary>
    Public Shared Function CreateInstance(ByVal Plugin As AvailablePlugin) As Object
        Dim objX As [Assembly], objClass As Object

        Try
            objX = [Assembly].LoadFrom(Plugin.AssemblyPath)
            objClass = objX.CreateInstance(Plugin.ClassName)
        Catch ex As Exception
            Return Nothing
        End Try

        Return objClass

    End Function

End Class
