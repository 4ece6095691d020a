<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReviewPanel
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ButtonPreview As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PicPreview As System.Windows.Forms.PictureBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReviewPanel))
        Me.PicPreview = New System.Windows.Forms.PictureBox()
        Me.ButtonPreview = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.PicPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PicPreview
        '
        resources.ApplyResources(Me.PicPreview, "PicPreview")
        Me.PicPreview.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicPreview.Name = "PicPreview"
        Me.PicPreview.TabStop = False
        '
        'ButtonPreview
        '
        resources.ApplyResources(Me.ButtonPreview, "ButtonPreview")
        Me.ButtonPreview.BackgroundImage = My.Resources.Resources.delete_16x
        Me.ButtonPreview.FlatAppearance.BorderSize = 0
        Me.ButtonPreview.Name = "ButtonPreview"
        Me.ToolTip1.SetToolTip(Me.ButtonPreview, resources.GetString("ButtonPreview.ToolTip"))
        Me.ButtonPreview.UseVisualStyleBackColor = True
        '
        'ReviewPanel
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.ButtonPreview)
        Me.Controls.Add(Me.PicPreview)
        Me.Name = "ReviewPanel"
        CType(Me.PicPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
