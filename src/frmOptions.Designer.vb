<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmOptions
#Region "Windows フォーム デザイナーによって生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナーで必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents chkLoadTipsAtStartup As System.Windows.Forms.CheckBox
    Public WithEvents cmdClrHist As System.Windows.Forms.Button
    Public WithEvents chkNoTooltips As System.Windows.Forms.CheckBox
    Public WithEvents cmdResetTips As System.Windows.Forms.Button
    Public WithEvents Frame4 As System.Windows.Forms.GroupBox
    Public WithEvents txtEditor As System.Windows.Forms.TextBox
    Public WithEvents cmdBrowse As System.Windows.Forms.Button
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents CancelButton_Renamed As System.Windows.Forms.Button
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents txtMinFileSize As System.Windows.Forms.TextBox
    Public WithEvents Frame3 As System.Windows.Forms.GroupBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents OptExact As System.Windows.Forms.RadioButton
    Public WithEvents OptFuzzy As System.Windows.Forms.RadioButton
    Public WithEvents chkFileContent As System.Windows.Forms.CheckBox
    Public WithEvents Check1 As System.Windows.Forms.CheckBox
    Public WithEvents chkDupFilename As System.Windows.Forms.CheckBox
    Public WithEvents chkSameFileExt As System.Windows.Forms.CheckBox
    Public WithEvents chkFilename As System.Windows.Forms.CheckBox
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents OKButton As System.Windows.Forms.Button
    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。
    'コード エディタは使用しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
Me.Frame4 = New System.Windows.Forms.GroupBox
Me.chkLoadTipsAtStartup = New System.Windows.Forms.CheckBox
Me.cmdClrHist = New System.Windows.Forms.Button
Me.chkNoTooltips = New System.Windows.Forms.CheckBox
Me.cmdResetTips = New System.Windows.Forms.Button
Me.Frame2 = New System.Windows.Forms.GroupBox
Me.txtEditor = New System.Windows.Forms.TextBox
Me.cmdBrowse = New System.Windows.Forms.Button
Me.CancelButton_Renamed = New System.Windows.Forms.Button
Me.OKButton = New System.Windows.Forms.Button
Me.Label6 = New System.Windows.Forms.Label
Me.txtMinFileSize = New System.Windows.Forms.TextBox
Me.Frame3 = New System.Windows.Forms.GroupBox
Me.Label7 = New System.Windows.Forms.Label
Me.Label4 = New System.Windows.Forms.Label
Me.Label3 = New System.Windows.Forms.Label
Me.OptExact = New System.Windows.Forms.RadioButton
Me.OptFuzzy = New System.Windows.Forms.RadioButton
Me.chkFileContent = New System.Windows.Forms.CheckBox
Me.Check1 = New System.Windows.Forms.CheckBox
Me.chkDupFilename = New System.Windows.Forms.CheckBox
Me.chkSameFileExt = New System.Windows.Forms.CheckBox
Me.chkFilename = New System.Windows.Forms.CheckBox
Me.Frame1 = New System.Windows.Forms.GroupBox
Me.Frame4.SuspendLayout()
Me.Frame2.SuspendLayout()
Me.Frame3.SuspendLayout()
Me.Frame1.SuspendLayout()
Me.SuspendLayout()
'
'Frame4
'
Me.Frame4.BackColor = System.Drawing.SystemColors.Control
Me.Frame4.Controls.Add(Me.chkLoadTipsAtStartup)
Me.Frame4.Controls.Add(Me.cmdClrHist)
Me.Frame4.Controls.Add(Me.chkNoTooltips)
Me.Frame4.Controls.Add(Me.cmdResetTips)
Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
resources.ApplyResources(Me.Frame4, "Frame4")
Me.Frame4.Name = "Frame4"
Me.Frame4.TabStop = False
'
'chkLoadTipsAtStartup
'
Me.chkLoadTipsAtStartup.BackColor = System.Drawing.SystemColors.Control
Me.chkLoadTipsAtStartup.Cursor = System.Windows.Forms.Cursors.Default
Me.chkLoadTipsAtStartup.ForeColor = System.Drawing.SystemColors.ControlText
resources.ApplyResources(Me.chkLoadTipsAtStartup, "chkLoadTipsAtStartup")
Me.chkLoadTipsAtStartup.Name = "chkLoadTipsAtStartup"
Me.chkLoadTipsAtStartup.UseVisualStyleBackColor = False
'
'cmdClrHist
'
Me.cmdClrHist.BackColor = System.Drawing.SystemColors.Control
Me.cmdClrHist.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdClrHist.ForeColor = System.Drawing.SystemColors.ControlText
resources.ApplyResources(Me.cmdClrHist, "cmdClrHist")
Me.cmdClrHist.Name = "cmdClrHist"
Me.cmdClrHist.UseVisualStyleBackColor = False
'
'chkNoTooltips
'
Me.chkNoTooltips.BackColor = System.Drawing.SystemColors.Control
Me.chkNoTooltips.Cursor = System.Windows.Forms.Cursors.Default
Me.chkNoTooltips.ForeColor = System.Drawing.SystemColors.ControlText
resources.ApplyResources(Me.chkNoTooltips, "chkNoTooltips")
Me.chkNoTooltips.Name = "chkNoTooltips"
Me.chkNoTooltips.UseVisualStyleBackColor = False
'
'cmdResetTips
'
Me.cmdResetTips.BackColor = System.Drawing.SystemColors.Control
Me.cmdResetTips.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdResetTips.ForeColor = System.Drawing.SystemColors.ControlText
resources.ApplyResources(Me.cmdResetTips, "cmdResetTips")
Me.cmdResetTips.Name = "cmdResetTips"
Me.cmdResetTips.UseVisualStyleBackColor = False
'
'Frame2
'
Me.Frame2.BackColor = System.Drawing.SystemColors.Control
Me.Frame2.Controls.Add(Me.txtEditor)
Me.Frame2.Controls.Add(Me.cmdBrowse)
Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
resources.ApplyResources(Me.Frame2, "Frame2")
Me.Frame2.Name = "Frame2"
Me.Frame2.TabStop = False
'
'txtEditor
'
Me.txtEditor.AcceptsReturn = True
Me.txtEditor.BackColor = System.Drawing.SystemColors.Window
Me.txtEditor.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtEditor.ForeColor = System.Drawing.SystemColors.WindowText
resources.ApplyResources(Me.txtEditor, "txtEditor")
Me.txtEditor.Name = "txtEditor"
'
'cmdBrowse
'
Me.cmdBrowse.BackColor = System.Drawing.SystemColors.Control
Me.cmdBrowse.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdBrowse.ForeColor = System.Drawing.SystemColors.ControlText
resources.ApplyResources(Me.cmdBrowse, "cmdBrowse")
Me.cmdBrowse.Name = "cmdBrowse"
Me.cmdBrowse.UseVisualStyleBackColor = False
'
'CancelButton_Renamed
'
Me.CancelButton_Renamed.BackColor = System.Drawing.SystemColors.Control
Me.CancelButton_Renamed.Cursor = System.Windows.Forms.Cursors.Default
Me.CancelButton_Renamed.DialogResult = System.Windows.Forms.DialogResult.Cancel
Me.CancelButton_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
resources.ApplyResources(Me.CancelButton_Renamed, "CancelButton_Renamed")
Me.CancelButton_Renamed.Name = "CancelButton_Renamed"
Me.CancelButton_Renamed.UseVisualStyleBackColor = False
'
'OKButton
'
Me.OKButton.BackColor = System.Drawing.SystemColors.Control
Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
resources.ApplyResources(Me.OKButton, "OKButton")
Me.OKButton.Name = "OKButton"
Me.OKButton.UseVisualStyleBackColor = False
'
'Label6
'
Me.Label6.BackColor = System.Drawing.SystemColors.Control
Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
resources.ApplyResources(Me.Label6, "Label6")
Me.Label6.Name = "Label6"
'
'txtMinFileSize
'
Me.txtMinFileSize.AcceptsReturn = True
Me.txtMinFileSize.BackColor = System.Drawing.SystemColors.Window
Me.txtMinFileSize.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtMinFileSize.ForeColor = System.Drawing.SystemColors.WindowText
resources.ApplyResources(Me.txtMinFileSize, "txtMinFileSize")
Me.txtMinFileSize.Name = "txtMinFileSize"
'
'Frame3
'
Me.Frame3.BackColor = System.Drawing.SystemColors.Control
Me.Frame3.Controls.Add(Me.txtMinFileSize)
Me.Frame3.Controls.Add(Me.Label6)
Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
resources.ApplyResources(Me.Frame3, "Frame3")
Me.Frame3.Name = "Frame3"
Me.Frame3.TabStop = False
'
'Label7
'
Me.Label7.BackColor = System.Drawing.SystemColors.Control
Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
resources.ApplyResources(Me.Label7, "Label7")
Me.Label7.Name = "Label7"
'
'Label4
'
Me.Label4.BackColor = System.Drawing.SystemColors.Control
Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
resources.ApplyResources(Me.Label4, "Label4")
Me.Label4.Name = "Label4"
'
'Label3
'
Me.Label3.BackColor = System.Drawing.SystemColors.Control
Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
resources.ApplyResources(Me.Label3, "Label3")
Me.Label3.Name = "Label3"
'
'OptExact
'
Me.OptExact.BackColor = System.Drawing.SystemColors.Control
Me.OptExact.Checked = True
Me.OptExact.Cursor = System.Windows.Forms.Cursors.Default
Me.OptExact.ForeColor = System.Drawing.SystemColors.ControlText
resources.ApplyResources(Me.OptExact, "OptExact")
Me.OptExact.Name = "OptExact"
Me.OptExact.TabStop = True
Me.OptExact.UseVisualStyleBackColor = False
'
'OptFuzzy
'
Me.OptFuzzy.BackColor = System.Drawing.SystemColors.Control
Me.OptFuzzy.Cursor = System.Windows.Forms.Cursors.Default
Me.OptFuzzy.ForeColor = System.Drawing.SystemColors.ControlText
resources.ApplyResources(Me.OptFuzzy, "OptFuzzy")
Me.OptFuzzy.Name = "OptFuzzy"
Me.OptFuzzy.TabStop = True
Me.OptFuzzy.UseVisualStyleBackColor = False
'
'chkFileContent
'
Me.chkFileContent.BackColor = System.Drawing.SystemColors.Control
Me.chkFileContent.Cursor = System.Windows.Forms.Cursors.Default
Me.chkFileContent.ForeColor = System.Drawing.SystemColors.ControlText
resources.ApplyResources(Me.chkFileContent, "chkFileContent")
Me.chkFileContent.Name = "chkFileContent"
Me.chkFileContent.UseVisualStyleBackColor = False
'
'Check1
'
Me.Check1.BackColor = System.Drawing.SystemColors.Control
Me.Check1.Checked = True
Me.Check1.CheckState = System.Windows.Forms.CheckState.Checked
Me.Check1.Cursor = System.Windows.Forms.Cursors.Default
resources.ApplyResources(Me.Check1, "Check1")
Me.Check1.ForeColor = System.Drawing.SystemColors.ControlText
Me.Check1.Name = "Check1"
Me.Check1.UseVisualStyleBackColor = False
'
'chkDupFilename
'
Me.chkDupFilename.BackColor = System.Drawing.SystemColors.Control
Me.chkDupFilename.Cursor = System.Windows.Forms.Cursors.Default
Me.chkDupFilename.ForeColor = System.Drawing.SystemColors.ControlText
resources.ApplyResources(Me.chkDupFilename, "chkDupFilename")
Me.chkDupFilename.Name = "chkDupFilename"
Me.chkDupFilename.UseVisualStyleBackColor = False
'
'chkSameFileExt
'
Me.chkSameFileExt.BackColor = System.Drawing.SystemColors.Control
Me.chkSameFileExt.Checked = True
Me.chkSameFileExt.CheckState = System.Windows.Forms.CheckState.Checked
Me.chkSameFileExt.Cursor = System.Windows.Forms.Cursors.Default
Me.chkSameFileExt.ForeColor = System.Drawing.SystemColors.ControlText
resources.ApplyResources(Me.chkSameFileExt, "chkSameFileExt")
Me.chkSameFileExt.Name = "chkSameFileExt"
Me.chkSameFileExt.UseVisualStyleBackColor = False
'
'chkFilename
'
Me.chkFilename.BackColor = System.Drawing.SystemColors.Control
Me.chkFilename.Checked = True
Me.chkFilename.CheckState = System.Windows.Forms.CheckState.Checked
Me.chkFilename.Cursor = System.Windows.Forms.Cursors.Default
resources.ApplyResources(Me.chkFilename, "chkFilename")
Me.chkFilename.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkFilename.Name = "chkFilename"
Me.chkFilename.UseVisualStyleBackColor = False
'
'Frame1
'
Me.Frame1.BackColor = System.Drawing.SystemColors.Control
Me.Frame1.Controls.Add(Me.chkFilename)
Me.Frame1.Controls.Add(Me.chkSameFileExt)
Me.Frame1.Controls.Add(Me.chkDupFilename)
Me.Frame1.Controls.Add(Me.Check1)
Me.Frame1.Controls.Add(Me.chkFileContent)
Me.Frame1.Controls.Add(Me.OptFuzzy)
Me.Frame1.Controls.Add(Me.OptExact)
Me.Frame1.Controls.Add(Me.Label3)
Me.Frame1.Controls.Add(Me.Label4)
Me.Frame1.Controls.Add(Me.Label7)
Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
resources.ApplyResources(Me.Frame1, "Frame1")
Me.Frame1.Name = "Frame1"
Me.Frame1.TabStop = False
'
'frmOptions
'
resources.ApplyResources(Me, "$this")
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.SystemColors.Control
Me.Controls.Add(Me.Frame4)
Me.Controls.Add(Me.Frame3)
Me.Controls.Add(Me.Frame2)
Me.Controls.Add(Me.Frame1)
Me.Controls.Add(Me.CancelButton_Renamed)
Me.Controls.Add(Me.OKButton)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
Me.MaximizeBox = False
Me.MinimizeBox = False
Me.Name = "frmOptions"
Me.ShowInTaskbar = False
Me.Frame4.ResumeLayout(False)
Me.Frame2.ResumeLayout(False)
Me.Frame2.PerformLayout()
Me.Frame3.ResumeLayout(False)
Me.Frame3.PerformLayout()
Me.Frame1.ResumeLayout(False)
Me.ResumeLayout(False)

End Sub
#End Region 
End Class
