' Stand-in for System.Management (WMI), because WMI is not on this machine and Mono's
' ManagementClass.GetInstances throws NotImplementedException. It holds only what SearchPanel calls to
' read the Win32_NetworkConnection class: one instance per network file system mounted on this
' machine (from /proc/mounts), with LocalName the mount point and RemotePath the mounted source
' (e.g. "srv:/export" or "//srv/share"). A mount point is never a drive letter such as "X:", so the
' drive-letter lookup finds no share here.

Namespace Global.System.Management

    Public Class ManagementPath
        Public Server As String
        Public NamespacePath As String
        Public RelativePath As String
    End Class

    Public Class ManagementScope
        Public ReadOnly Path As ManagementPath

        Public Sub New(ByVal path As ManagementPath)
            Me.Path = path
        End Sub
    End Class

    Public Class ObjectGetOptions
        Public Sub New(ByVal context As Object, ByVal timeout As TimeSpan, ByVal useAmendedQualifiers As Boolean)
        End Sub
    End Class

    Public Class ManagementClass
        Implements IDisposable

        ' File system types of /proc/mounts that are network connections.
        Private Shared ReadOnly NetworkFileSystems() As String = {"nfs", "nfs4", "cifs", "smb3", "smbfs", "ncpfs", "afs", "ceph", "sshfs", "fuse.sshfs", "fuse.glusterfs"}
        Private ReadOnly mPath As ManagementPath

        Public Sub New(ByVal scope As ManagementScope, ByVal path As ManagementPath, ByVal options As ObjectGetOptions)
            mPath = path
        End Sub

        Public Function GetInstances() As ManagementObjectCollection
            If mPath.RelativePath <> "Win32_NetworkConnection" Then Throw New NotImplementedException(mPath.RelativePath)
            Dim list As New List(Of ManagementObject)
            For Each line As String In IO.File.ReadAllLines("/proc/mounts")
                ' source mountpoint type options dump pass; blanks in names are written as \040
                Dim f() As String = line.Split(" "c)
                If Array.IndexOf(NetworkFileSystems, f(2)) >= 0 Then
                    Dim o As New ManagementObject
                    o.Properties("LocalName") = Unescape(f(1))
                    o.Properties("RemotePath") = Unescape(f(0))
                    list.Add(o)
                End If
            Next
            Return New ManagementObjectCollection(list)
        End Function

        Private Shared Function Unescape(ByVal s As String) As String
            Return Text.RegularExpressions.Regex.Replace(s, "\\([0-7]{3})", Function(m) ChrW(Convert.ToInt32(m.Groups(1).Value, 8)))
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable

        Private ReadOnly mItems As List(Of ManagementObject)

        Friend Sub New(ByVal items As List(Of ManagementObject))
            mItems = items
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mItems.GetEnumerator()
        End Function
    End Class

    Public Class ManagementObject
        Friend ReadOnly Properties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Return Properties(propertyName)
            End Get
        End Property
    End Class

End Namespace
