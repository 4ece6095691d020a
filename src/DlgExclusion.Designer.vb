<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DlgExclusion
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelExclude = New System.Windows.Forms.Label()
        Me.LstExclude = New System.Windows.Forms.ListBox()
        Me.txtExclude = New System.Windows.Forms.TextBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.chkProtectSystemFiles = New System.Windows.Forms.CheckBox()
        Me.chkHidden = New System.Windows.Forms.CheckBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LabelExclude
        '
        Me.LabelExclude.AutoSize = True
        Me.LabelExclude.Location = New System.Drawing.Point(12, 9)
        Me.LabelExclude.Name = "LabelExclude"
        Me.LabelExclude.Text = "Leave these folders and files out of the search (e.g. c:\temp or *.bak):"
        '
        'LstExclude
        '
        Me.LstExclude.IntegralHeight = False
        Me.LstExclude.Location = New System.Drawing.Point(12, 29)
        Me.LstExclude.Name = "LstExclude"
        Me.LstExclude.Size = New System.Drawing.Size(330, 150)
        Me.LstExclude.TabIndex = 0
        '
        'txtExclude
        '
        Me.txtExclude.Location = New System.Drawing.Point(12, 187)
        Me.txtExclude.Name = "txtExclude"
        Me.txtExclude.Size = New System.Drawing.Size(330, 20)
        Me.txtExclude.TabIndex = 1
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(350, 185)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(80, 23)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "&Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(350, 29)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(80, 23)
        Me.btnBrowse.TabIndex = 3
        Me.btnBrowse.Text = "&Browse..."
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(350, 58)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(80, 23)
        Me.btnRemove.TabIndex = 4
        Me.btnRemove.Text = "&Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'chkProtectSystemFiles
        '
        Me.chkProtectSystemFiles.AutoSize = True
        Me.chkProtectSystemFiles.Checked = True
        Me.chkProtectSystemFiles.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkProtectSystemFiles.Location = New System.Drawing.Point(12, 217)
        Me.chkProtectSystemFiles.Name = "chkProtectSystemFiles"
        Me.chkProtectSystemFiles.TabIndex = 5
        Me.chkProtectSystemFiles.Text = "Protect system files (leave out the Windows and Program Files folders)"
        Me.chkProtectSystemFiles.UseVisualStyleBackColor = True
        '
        'chkHidden
        '
        Me.chkHidden.AutoSize = True
        Me.chkHidden.Checked = True
        Me.chkHidden.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHidden.Location = New System.Drawing.Point(12, 240)
        Me.chkHidden.Name = "chkHidden"
        Me.chkHidden.TabIndex = 6
        Me.chkHidden.Text = "Leave out hidden files and folders"
        Me.chkHidden.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Location = New System.Drawing.Point(269, 272)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 7
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(355, 272)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.TabIndex = 8
        Me.Cancel_Button.Text = "Cancel"
        '
        'DlgExclusion
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(442, 307)
        Me.Controls.Add(Me.LabelExclude)
        Me.Controls.Add(Me.LstExclude)
        Me.Controls.Add(Me.txtExclude)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.chkProtectSystemFiles)
        Me.Controls.Add(Me.chkHidden)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DlgExclusion"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Exclusion"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelExclude As System.Windows.Forms.Label
    Friend WithEvents LstExclude As System.Windows.Forms.ListBox
    Friend WithEvents txtExclude As System.Windows.Forms.TextBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents chkProtectSystemFiles As System.Windows.Forms.CheckBox
    Friend WithEvents chkHidden As System.Windows.Forms.CheckBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

End Class
