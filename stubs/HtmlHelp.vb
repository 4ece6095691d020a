' Stand-in for modHelp, the wrapper of the Windows HTML Help viewer (hhctrl.ocx), because that viewer
' is not on this machine. Instead of opening the compiled help, it says which help file and which
' topic were asked for ("file.chm::/topic.htm").

Public Module modHelp

    Public Sub HTMLHelp_BaseCall(ByVal hwndCaller As IntPtr, ByVal pszFile As String, ByVal uCommand As Integer, ByVal dwData As Integer)
        Dim parts() As String = Split(pszFile, "::", 2)
        Dim topic As String = If(parts.Length > 1, parts(1).TrimStart("/"c), "")
        MsgBox("Help file: " & parts(0) & vbCrLf & "Topic: " & topic, MsgBoxStyle.Information, "Help")
    End Sub

End Module
