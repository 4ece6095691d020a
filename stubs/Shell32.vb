' Stand-in for shell32's ShellExecute, which is not on this machine. It hands the file or address
' to the desktop's opener through Process.Start (the Process stand-in, so xdg-open) and answers as
' ShellExecute does: a value above 32 when the opener was started.
Public Module Shell32

    Public Function ShellExecute(ByVal hwnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer
        Process.Start(lpFile)
        Return 33
    End Function

End Module
