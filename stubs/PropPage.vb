' Stand-in for PropPage, which opens the Windows shell's properties sheet of a file, because that
' shell is not on this machine. It shows the file's name, folder, size, dates and attributes in a
' message box.

Public Class PropPage

    Public Shared Sub ShowProperties(ByVal hwnd As Integer, ByVal FileName As String)
        Dim fi As New IO.FileInfo(FileName)
        MsgBox("Name: " & fi.Name & vbCrLf _
            & "Folder: " & fi.DirectoryName & vbCrLf _
            & "Size: " & fi.Length.ToString("N0") & " bytes" & vbCrLf _
            & "Created: " & fi.CreationTime.ToString & vbCrLf _
            & "Modified: " & fi.LastWriteTime.ToString & vbCrLf _
            & "Accessed: " & fi.LastAccessTime.ToString & vbCrLf _
            & "Attributes: " & fi.Attributes.ToString, MsgBoxStyle.Information, fi.Name & " Properties")
    End Sub

End Class
