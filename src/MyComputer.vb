Namespace My

    ''' <summary>
    ''' The program writes its paths with Windows separators ("Datos\Base\Servicios\1.dat"). Under
    ''' Mono the checks and listings of My.Computer.FileSystem do not find such paths, so this
    ''' FileSystem hands each call on to the framework's one with "\" turned into the platform's
    ''' separator (on Windows nothing changes).
    ''' </summary>
    Partial Friend Class MyComputer
        ''' <summary>
        ''' Created on first use of FileSystem and then reused for every later call.
        ''' </summary>
        Private rutas As RutasFileSystem

        ''' <summary>
        ''' Shadows hides the framework's My.Computer.FileSystem, so every My.Computer.FileSystem
        ''' call in the program goes through RutasFileSystem and its path conversion.
        ''' </summary>
        Public Shadows ReadOnly Property FileSystem As RutasFileSystem
            Get
                If rutas Is Nothing Then rutas = New RutasFileSystem(MyBase.FileSystem)
                Return rutas
            End Get
        End Property
    End Class

    Friend Class RutasFileSystem
        Private ReadOnly fs As Microsoft.VisualBasic.MyServices.FileSystemProxy

        Friend Sub New(ByVal proxy As Microsoft.VisualBasic.MyServices.FileSystemProxy)
            fs = proxy
        End Sub

        ''' <summary>
        ''' Returns Nothing unchanged, and returns any path unchanged when the separator is already
        ''' "\". Elsewhere every "\" becomes the platform's separator. With "/" as the separator,
        ''' "Datos\Base\Servicios\1.dat" becomes "Datos/Base/Servicios/1.dat".
        ''' </summary>
        Private Shared Function R(ByVal ruta As String) As String
            If ruta Is Nothing OrElse IO.Path.DirectorySeparatorChar = "\"c Then Return ruta
            Return ruta.Replace("\"c, IO.Path.DirectorySeparatorChar)
        End Function

        ''' <summary>
        ''' Passed straight through because it takes no path.
        ''' </summary>
        Public ReadOnly Property SpecialDirectories As Microsoft.VisualBasic.MyServices.SpecialDirectoriesProxy
            Get
                Return fs.SpecialDirectories
            End Get
        End Property

        Public Function FileExists(ByVal file As String) As Boolean
            Return fs.FileExists(R(file))
        End Function

        Public Function DirectoryExists(ByVal directory As String) As Boolean
            Return fs.DirectoryExists(R(directory))
        End Function

        Public Sub CreateDirectory(ByVal directory As String)
            fs.CreateDirectory(R(directory))
        End Sub

        Public Sub DeleteFile(ByVal file As String)
            fs.DeleteFile(R(file))
        End Sub

        Public Sub RenameFile(ByVal file As String, ByVal newName As String)
            ' Only the current path is converted. newName is a bare file name, so it has no
            ' separators to turn.
            fs.RenameFile(R(file), newName)
        End Sub

        Public Function GetFiles(ByVal directory As String) As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
            ' The returned paths come from the framework, so they already use the platform's
            ' separators.
            Return fs.GetFiles(R(directory))
        End Function

        Public Function GetFiles(ByVal directory As String, ByVal searchType As FileIO.SearchOption, ByVal ParamArray wildcards() As String) As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
            ' Only the folder is converted; the search option and the wildcard patterns go to the
            ' framework as given.
            Return fs.GetFiles(R(directory), searchType, wildcards)
        End Function

        Public Function ReadAllText(ByVal file As String) As String
            Return fs.ReadAllText(R(file))
        End Function

        Public Sub WriteAllText(ByVal file As String, ByVal text As String, ByVal append As Boolean)
            fs.WriteAllText(R(file), text, append)
        End Sub

        Public Function OpenTextFileWriter(ByVal file As String, ByVal append As Boolean) As IO.StreamWriter
            ' The caller owns the returned writer and must close it.
            Return fs.OpenTextFileWriter(R(file), append)
        End Function
    End Class

End Namespace
