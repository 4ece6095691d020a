' Stand-in for IWshRuntimeLibrary (the Windows Script Host object model), because Windows and its
' .lnk shortcuts are not on this machine. Here a symbolic link is the shortcut: Save makes, at the
' shortcut's path, a symbolic link to TargetPath (through Mono.Posix), replacing whatever is at that
' path as a saved shortcut does. Paths are Windows paths, so "\" is read as the folder separator, as
' the program's file calls read it under MONO_IOMAP.

Namespace Global.IWshRuntimeLibrary

    Public Class WshShellClass
        Public Function CreateShortcut(ByVal PathLink As String) As WshShortcut
            Return New WshShortcut(PathLink)
        End Function
    End Class

    Public Class WshShortcut
        Private ReadOnly mPath As String
        Public TargetPath As String

        Friend Sub New(ByVal PathLink As String)
            mPath = PathLink
        End Sub

        Public Sub Save()
            Dim linkPath As String = mPath.Replace("\"c, "/"c)
            Dim existing As New Mono.Unix.UnixSymbolicLinkInfo(linkPath)
            If existing.Exists Then existing.Delete()
            Dim target As String = Mono.Unix.UnixPath.GetFullPath(TargetPath.Replace("\"c, "/"c))
            Mono.Unix.UnixMarshal.ThrowExceptionForLastErrorIf(Mono.Unix.Native.Syscall.symlink(target, linkPath))
        End Sub
    End Class

End Namespace
