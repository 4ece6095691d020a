''' <summary>
''' Toggles a preview picture on and off. Hiding it shrinks the parent to 20 pixels high and matches
''' the panel's width to the parent. Showing it sets both heights to 135, swaps the button image and
''' tooltip, and asks the owning MainForm to load the preview.
''' </summary>
Public Class ReviewPanel

    Public Property MainForm() As MainForm
        Get
        End Get
        Set(ByVal value As MainForm)
        End Set
    End Property


    Private Sub ButtonPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPreview.Click
        If PicPreview.Visible Then
            PicPreview.Visible = False
            Me.Parent.Height = 20
            Me.Width = Me.Parent.Width
            ButtonPreview.BackgroundImage = My.Resources.search4doc
            ToolTip1.SetToolTip(ButtonPreview, "Show preview panel")
        Else
            PicPreview.Visible = True
            Me.Parent.Height = 135
            Me.Height = 135
            ButtonPreview.BackgroundImage = My.Resources.delete_16x
            ToolTip1.SetToolTip(ButtonPreview, "Hide preview panel")
            CType(Me.ParentForm, MainForm).LoadPreview()
        End If


    End Sub


End Class
