''' <summary>
''' Shown modeless by MainForm.OnDefine while RefreshResult filters on the UI thread, then
''' closed. No messages are pumped in between, so the dialog lets itself paint once it is shown.
''' </summary>
Public Class dlgFilterProgress

    Protected Overrides Sub SetVisibleCore(ByVal value As Boolean)
        MyBase.SetVisibleCore(value)
        If value Then
            Application.DoEvents()
        End If
    End Sub

End Class
