' Stand-in for My.Computer.FileSystem, because under Mono the runtime's DeleteFile(path, UIOption,
' RecycleOption) throws DirectoryNotFoundException and CombinePath(base, Nothing) throws instead of
' returning base. My.Computer.FileSystem binds to this proxy; it hands every member on to the
' runtime's proxy except those two. The Recycle Bin here is the desktop trash (freedesktop.org
' trash spec).

Namespace My

    Partial Friend Class MyComputer

        Private _fileSystem As MyFileSystemProxy

        Public Shadows ReadOnly Property FileSystem() As MyFileSystemProxy
            Get
                If _fileSystem Is Nothing Then _fileSystem = New MyFileSystemProxy(MyBase.FileSystem)
                Return _fileSystem
            End Get
        End Property

    End Class

    Friend Class MyFileSystemProxy

        Private ReadOnly _runtime As Microsoft.VisualBasic.MyServices.FileSystemProxy

        Public Sub New(ByVal runtime As Microsoft.VisualBasic.MyServices.FileSystemProxy)
            _runtime = runtime
        End Sub

        Public ReadOnly Property SpecialDirectories() As Microsoft.VisualBasic.MyServices.SpecialDirectoriesProxy
            Get
                Return _runtime.SpecialDirectories
            End Get
        End Property

        Public Function CombinePath(ByVal baseDirectory As String, ByVal relativePath As String) As String
            If relativePath = "" Then Return baseDirectory
            Return _runtime.CombinePath(baseDirectory, relativePath)
        End Function

        Public Function FileExists(ByVal file As String) As Boolean
            Return _runtime.FileExists(file)
        End Function

        Public Function DirectoryExists(ByVal directory As String) As Boolean
            Return _runtime.DirectoryExists(directory)
        End Function

        Public Function GetFiles(ByVal directory As String) As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
            Return _runtime.GetFiles(directory)
        End Function

        Public Function GetFileInfo(ByVal file As String) As System.IO.FileInfo
            Return _runtime.GetFileInfo(file)
        End Function

        Public Sub RenameFile(ByVal file As String, ByVal newName As String)
            _runtime.RenameFile(file, newName)
        End Sub

        Public Sub MoveFile(ByVal sourceFileName As String, ByVal destinationFileName As String)
            _runtime.MoveFile(sourceFileName, destinationFileName)
        End Sub

        Public Sub CopyFile(ByVal sourceFileName As String, ByVal destinationFileName As String)
            _runtime.CopyFile(sourceFileName, destinationFileName)
        End Sub

        Public Sub CopyFile(ByVal sourceFileName As String, ByVal destinationFileName As String, ByVal overwrite As Boolean)
            _runtime.CopyFile(sourceFileName, destinationFileName, overwrite)
        End Sub

        Public Sub DeleteDirectory(ByVal directory As String, ByVal onDirectoryNotEmpty As FileIO.DeleteDirectoryOption)
            _runtime.DeleteDirectory(directory, onDirectoryNotEmpty)
        End Sub

        Public Sub DeleteFile(ByVal file As String)
            _runtime.DeleteFile(file)
        End Sub

        ''' <summary>
        ''' The showUI argument is ignored here, so no dialog ever appears and any failure is
        ''' thrown. The runtime's DeleteFile shows the Windows progress and confirmation dialogs for
        ''' UIOption.AllDialogs, and error dialogs for UIOption.OnlyErrorDialogs.
        ''' </summary>
        Public Sub DeleteFile(ByVal file As String, ByVal showUI As FileIO.UIOption, ByVal recycle As FileIO.RecycleOption)
            If recycle = FileIO.RecycleOption.SendToRecycleBin Then
                MoveToTrash(System.IO.Path.GetFullPath(file))
            Else
                _runtime.DeleteFile(file)
            End If
        End Sub

        ''' <summary>Moves a file into the home trash: Trash/files/name plus Trash/info/name.trashinfo.</summary>
        Private Shared Sub MoveToTrash(ByVal file As String)
            Dim dataHome As String = Environment.GetEnvironmentVariable("XDG_DATA_HOME")
            If dataHome = "" Then dataHome = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), ".local/share")
            Dim filesDir As String = System.IO.Path.Combine(dataHome, "Trash/files")
            Dim infoDir As String = System.IO.Path.Combine(dataHome, "Trash/info")
            System.IO.Directory.CreateDirectory(filesDir)
            System.IO.Directory.CreateDirectory(infoDir)

            ' A name already in the trash gets a number before its extension: a.txt, a.2.txt, a.3.txt ...
            Dim baseName As String = System.IO.Path.GetFileNameWithoutExtension(file)
            Dim ext As String = System.IO.Path.GetExtension(file)
            Dim name As String = baseName & ext
            Dim n As Integer = 1
            While System.IO.File.Exists(System.IO.Path.Combine(infoDir, name & ".trashinfo")) OrElse System.IO.File.Exists(System.IO.Path.Combine(filesDir, name)) OrElse System.IO.Directory.Exists(System.IO.Path.Combine(filesDir, name))
                n += 1
                name = baseName & "." & n & ext
            End While

            ' Path= is percent-encoded, each segment apart so the slashes stay.
            Dim encodedPath As String = String.Join("/", file.Split("/"c).Select(Function(s) Uri.EscapeDataString(s)))
            Dim infoFile As String = System.IO.Path.Combine(infoDir, name & ".trashinfo")
            Using w As New System.IO.StreamWriter(New System.IO.FileStream(infoFile, System.IO.FileMode.CreateNew))
                w.Write("[Trash Info]" & vbLf & "Path=" & encodedPath & vbLf & "DeletionDate=" & Now.ToString("yyyy-MM-dd'T'HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & vbLf)
            End Using
            ' If the move fails (for example, the file does not exist), the .trashinfo written
            ' just above is deleted and the exception passes on. This leaves no orphan entry in
            ' Trash/info.
            Try
                System.IO.File.Move(file, System.IO.Path.Combine(filesDir, name))
            Catch
                System.IO.File.Delete(infoFile)
                Throw
            End Try
        End Sub

    End Class

End Namespace
