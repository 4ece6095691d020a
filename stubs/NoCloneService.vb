' Stand-in for NoCloneService.Service, the web-service client of the vendor's update service, because
' that service cannot be reached from this machine. Each call reads, as a call to the service would
' ask it, the file that the environment variable NOCLONE_UPDATE_SERVICE names. That file has plain
' key=value lines (other lines are ignored):
'   Version=3.2.06          the latest version, "major.minor.build" with a two-digit build
'   Critical=3.2.04,3.2.05  the versions for which the update is critical, comma-separated
'   Detail=text             what the update brings
' With no variable or no such file, every call fails as an unreachable service does (WebException).

Namespace NoCloneService

    Public Class Service

        Public Function GetVersionNumber() As String
            Return Answer("Version")
        End Function

        Public Function IsCriticalUpdate(ByVal version As String) As Boolean
            Return Answer("Critical").Split(","c).Any(Function(v) v.Trim = version)
        End Function

        Public Function GetUpdateDetail(ByVal version As String) As String
            Return Answer("Detail")
        End Function

        ''' <summary>The value of the key in the service's file ("" when the file lacks the key).</summary>
        Private Function Answer(ByVal key As String) As String
            Dim file As String = Environment.GetEnvironmentVariable("NOCLONE_UPDATE_SERVICE")
            If String.IsNullOrEmpty(file) OrElse Not IO.File.Exists(file) Then
                Throw New Net.WebException("Unable to connect to the remote server", Net.WebExceptionStatus.ConnectFailure)
            End If
            For Each line As String In IO.File.ReadAllLines(file)
                Dim pos As Integer = line.IndexOf("="c)
                If pos > 0 AndAlso String.Compare(line.Substring(0, pos).Trim, key, True) = 0 Then
                    Return line.Substring(pos + 1).Trim
                End If
            Next
            Return ""
        End Function

    End Class

End Namespace
