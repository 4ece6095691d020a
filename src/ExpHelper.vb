''' <summary>
''' Shows an exception's message and stack trace in a Yes/No dialog and, on Yes, starts whatever a
''' loaded resource string names; if anything in that fails, the message and stack trace are shown
''' again without the question.
''' </summary>
Public Class ExpHelper
    Public Shared Sub ErrorReport(ByVal ex As Exception)
        Try
            If (MsgBox(ex.Message & vbCrLf & vbCrLf & ex.StackTrace & vbNewLine & vbNewLine _
                       & "Do you want to report the error to Contoso Utilities?", _
                         MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = MsgBoxResult.Yes) Then
                Process.Start(Resource.MyLoadResString(Resource.IDR_SUPPORT))
            End If
        Catch exUrl As Exception
            MsgBox(ex.Message & vbCrLf & vbCrLf & ex.StackTrace)
        End Try

    End Sub
End Class
