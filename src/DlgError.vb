''' <summary>
''' A message with an OK button, shown modally; FileActionForm shows it when a file action ends.
''' </summary>
Public Class DlgError

    Public Sub New(ByVal Msg As String)
        InitializeComponent()
        LabelMsg.Text = Msg
    End Sub

End Class
