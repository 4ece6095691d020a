''' <summary>
''' Shown modeless by MainForm.OnDefine while RefreshResult filters on the UI thread, then
''' closed. No messages are pumped in between, so the dialog paints itself as soon as it shows.
''' </summary>
Public Class dlgFilterProgress

    Private Sub dlgFilterProgress_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Visible Then
            Refresh()
        End If
    End Sub

End Class
