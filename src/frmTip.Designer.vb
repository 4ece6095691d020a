#Region "Imports"

Imports Microsoft.VisualBasic.Compatibility

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmTip
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents chkLoadTipsAtStartup As System.Windows.Forms.CheckBox
	Public WithEvents cmdNextTip As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lblTipText As System.Windows.Forms.Label
    Public WithEvents Picture1 As System.Windows.Forms.Panel
	Public WithEvents cmdOK As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmTip))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.chkLoadTipsAtStartup = New System.Windows.Forms.CheckBox
		Me.cmdNextTip = New System.Windows.Forms.Button
		Me.Picture1 = New System.Windows.Forms.Panel
		Me.Label1 = New System.Windows.Forms.Label
		Me.lblTipText = New System.Windows.Forms.Label
		Me.cmdOK = New System.Windows.Forms.Button
		Me.Picture1.SuspendLayout()
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Tip of the Day"
		Me.ClientSize = New System.Drawing.Size(405, 219)
		Me.Location = New System.Drawing.Point(158, 160)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.ShowInTaskbar = False
		Me.HelpButton = True
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
		Me.ControlBox = True
		Me.Enabled = True
		Me.KeyPreview = False
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.WindowState = System.Windows.Forms.FormWindowState.Normal
		Me.Name = "frmTip"
		Me.chkLoadTipsAtStartup.Text = "&Show Tips at Startup"
		Me.chkLoadTipsAtStartup.Size = New System.Drawing.Size(217, 21)
		Me.chkLoadTipsAtStartup.Location = New System.Drawing.Point(8, 196)
		Me.chkLoadTipsAtStartup.TabIndex = 3
		Me.chkLoadTipsAtStartup.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.chkLoadTipsAtStartup.FlatStyle = System.Windows.Forms.FlatStyle.Standard
		Me.chkLoadTipsAtStartup.BackColor = System.Drawing.SystemColors.Control
		Me.chkLoadTipsAtStartup.CausesValidation = True
		Me.chkLoadTipsAtStartup.Enabled = True
		Me.chkLoadTipsAtStartup.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkLoadTipsAtStartup.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkLoadTipsAtStartup.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkLoadTipsAtStartup.Appearance = System.Windows.Forms.Appearance.Normal
		Me.chkLoadTipsAtStartup.TabStop = True
		Me.chkLoadTipsAtStartup.CheckState = System.Windows.Forms.CheckState.Unchecked
		Me.chkLoadTipsAtStartup.Visible = True
		Me.chkLoadTipsAtStartup.Name = "chkLoadTipsAtStartup"
		Me.cmdNextTip.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdNextTip.Text = "&Next Tip"
		Me.cmdNextTip.Size = New System.Drawing.Size(105, 25)
		Me.cmdNextTip.Location = New System.Drawing.Point(296, 40)
		Me.cmdNextTip.TabIndex = 2
		Me.cmdNextTip.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNextTip.CausesValidation = True
		Me.cmdNextTip.Enabled = True
		Me.cmdNextTip.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNextTip.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNextTip.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNextTip.TabStop = True
		Me.cmdNextTip.Name = "cmdNextTip"
		Me.Picture1.BackColor = System.Drawing.Color.White
		Me.Picture1.Size = New System.Drawing.Size(281, 181)
		Me.Picture1.Location = New System.Drawing.Point(8, 8)
		Me.Picture1.BackgroundImage = CType(resources.GetObject("Picture1.BackgroundImage"), System.Drawing.Image)
		Me.Picture1.TabIndex = 1
		Me.Picture1.Dock = System.Windows.Forms.DockStyle.None
		Me.Picture1.CausesValidation = True
		Me.Picture1.Enabled = True
		Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Picture1.TabStop = True
		Me.Picture1.Visible = True
		Me.Picture1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Picture1.Name = "Picture1"
		Me.Label1.BackColor = System.Drawing.Color.White
		Me.Label1.Text = "Did you know..."
		Me.Label1.Size = New System.Drawing.Size(177, 17)
		Me.Label1.Location = New System.Drawing.Point(36, 12)
		Me.Label1.TabIndex = 5
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.Label1.Enabled = True
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.UseMnemonic = True
		Me.Label1.Visible = True
		Me.Label1.AutoSize = False
		Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label1.Name = "Label1"
		Me.lblTipText.BackColor = System.Drawing.Color.White
		Me.lblTipText.Size = New System.Drawing.Size(257, 109)
		Me.lblTipText.Location = New System.Drawing.Point(12, 56)
		Me.lblTipText.TabIndex = 4
		Me.lblTipText.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblTipText.Enabled = True
		Me.lblTipText.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTipText.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTipText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTipText.UseMnemonic = True
		Me.lblTipText.Visible = True
		Me.lblTipText.AutoSize = False
		Me.lblTipText.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblTipText.Name = "lblTipText"
		Me.cmdOK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.CancelButton = Me.cmdOK
		Me.cmdOK.Text = "OK"
		Me.AcceptButton = Me.cmdOK
		Me.cmdOK.Size = New System.Drawing.Size(105, 25)
		Me.cmdOK.Location = New System.Drawing.Point(296, 8)
		Me.cmdOK.TabIndex = 0
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.CausesValidation = True
		Me.cmdOK.Enabled = True
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.TabStop = True
		Me.cmdOK.Name = "cmdOK"
		Me.Controls.Add(chkLoadTipsAtStartup)
		Me.Controls.Add(cmdNextTip)
		Me.Controls.Add(Picture1)
		Me.Controls.Add(cmdOK)
		Picture1.Controls.Add(Label1)
		Picture1.Controls.Add(lblTipText)
		Me.Picture1.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
