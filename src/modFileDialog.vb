Module modFileDialog

    ''' <summary>
    ''' Shows a file-open (bOpen True) or file-save dialog owned by the window hwnd. Filters, the
    ''' default name and the default extension come in the Win32 layout: parts separated by null
    ''' characters, padded and ended by nulls. Returns the chosen path, or "" when cancelled.
    ''' </summary>
    Public Function MyGetDlgFileName(ByVal Filters As String, ByVal hwnd As Integer, ByVal bOpen As Boolean, ByVal DlgTitle As String, ByVal DefFilename As String, ByVal DefExtension As String, ByVal InitDir As String) As String
        Dim dlg As FileDialog
        If bOpen Then
            dlg = New OpenFileDialog
        Else
            dlg = New SaveFileDialog
        End If
        Using dlg
            dlg.Filter = Filters.TrimEnd(vbNullChar).Replace(vbNullChar, "|")
            dlg.Title = DlgTitle
            dlg.FileName = DefFilename.TrimEnd(vbNullChar, " "c)
            dlg.DefaultExt = DefExtension.TrimEnd(vbNullChar)
            dlg.InitialDirectory = InitDir
            If dlg.ShowDialog(Control.FromHandle(New IntPtr(hwnd))) = DialogResult.OK Then
                Return dlg.FileName
            End If
        End Using
        Return ""
    End Function

End Module
