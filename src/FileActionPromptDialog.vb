''' <summary>
''' Displays the message given to the constructor in a modal prompt, and each of its four buttons
''' sets a different standard DialogResult and closes the form: OK_Button gives OK, ButtonOKForAll
''' gives Cancel, ButtonNo gives Abort and Button3 gives Retry. Callers therefore read the form's
''' DialogResult and map these standard values back to the intended choices themselves.
''' </summary>
Public Class FileActionPromptDialog
    Enum FileActionDialogResult
        OK = &H1
        OKForAll = &H2
        No = &H3
        NoForAll = &H4
        NotYetAnswered = &H5
    End Enum
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ButtonOKForAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOKForAll.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ButtonNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNo.Click
        Me.DialogResult = DialogResult.Abort
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.DialogResult = DialogResult.Retry
        Me.Close()
    End Sub
    Public Sub New(ByVal Msg As String)
        ' This call is required by the Windows Form Designer
        InitializeComponent()
        Me.LabelMsg.Text = Msg
        ' Add any initialization after the InitializeComponent() call.
    End Sub

End Class
