' Stand-in for System.Management (WMI), because WMI is not on this machine and Mono's
' ManagementClass.GetInstances throws NotImplementedException. It holds only what SearchPanel calls to
' read the Win32_NetworkConnection class: one instance per network file system mounted on this
' machine (MainLib.ReadMounts, from /proc/mounts), with LocalName the mount point and RemotePath the
' mounted source (e.g. "srv:/export" or "//srv/share"). A mount point is never a drive letter such
' as "X:", so the drive-letter lookup finds no share here.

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

        Private ReadOnly mPath As ManagementPath

        Public Sub New(ByVal scope As ManagementScope, ByVal path As ManagementPath, ByVal options As ObjectGetOptions)
            mPath = path
        End Sub

        Public Function GetInstances() As ManagementObjectCollection
            If mPath.RelativePath <> "Win32_NetworkConnection" Then Throw New NotImplementedException(mPath.RelativePath)
            Dim list As New List(Of ManagementObject)
            For Each mount As String() In Global.NoClone.MainLib.ReadMounts()
                If Global.NoClone.MainLib.NetworkFileSystems.Contains(mount(2)) Then
                    Dim o As New ManagementObject
                    o.Properties("LocalName") = mount(1)
                    o.Properties("RemotePath") = mount(0)
                    list.Add(o)
                End If
            Next
            Return New ManagementObjectCollection(list)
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
