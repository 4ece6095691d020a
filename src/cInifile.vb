''' <summary>
''' Reads one value from a Windows-style .ini file: set Path, Section, key and Default_Renamed, then
''' read Value. Section and key names match without regard to case; lines starting with ";" are
''' comments.
''' </summary>
Friend Class cInifile

    Public Path As String
    Public Section As String
    Public key As String
    Public Default_Renamed As String

    ''' <summary>
    ''' The trimmed text after "=" on the key's first line in the section, or Default_Renamed when
    ''' the section or key is missing. For example "[Main]" then "Ref = esellerate" gives
    ''' "esellerate" for Section "Main" and key "Ref".
    ''' </summary>
    Public ReadOnly Property Value() As String
        Get
            Dim inSection As Boolean = False
            For Each rawLine As String In IO.File.ReadAllLines(Path)
                Dim line As String = rawLine.Trim()
                If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                    inSection = String.Compare(line.Substring(1, line.Length - 2).Trim(), Section, True) = 0
                ElseIf inSection AndAlso Not line.StartsWith(";") AndAlso line.Contains("=") Then
                    Dim eq As Integer = line.IndexOf("="c)
                    If String.Compare(line.Substring(0, eq).Trim(), key, True) = 0 Then
                        Return line.Substring(eq + 1).Trim()
                    End If
                End If
            Next
            Return Default_Renamed
        End Get
    End Property

End Class
