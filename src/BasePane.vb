''' <summary>
''' The base of the panes that fill the main window (search, result and report). It shows
''' CaptionText in a strip along its top.
''' </summary>
Public Class BasePane
    Inherits System.Windows.Forms.UserControl

    Private WithEvents lblCaption As New Label

    Public Sub New()
        MyBase.New()
        lblCaption.Dock = DockStyle.Top
        lblCaption.Height = 20
        lblCaption.TextAlign = ContentAlignment.MiddleLeft
        lblCaption.BackColor = SystemColors.ActiveCaption
        lblCaption.ForeColor = SystemColors.ActiveCaptionText
        lblCaption.Font = New Font(lblCaption.Font, FontStyle.Bold)
        Controls.Add(lblCaption)
    End Sub

    Public Property CaptionText() As String
        Get
            Return lblCaption.Text
        End Get
        Set(ByVal value As String)
            lblCaption.Text = value
        End Set
    End Property
End Class
