<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Public Class RegForm
#Region "Windows フォーム デザイナーで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナーで必要です。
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
	Public WithEvents cmdTry As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents txtRegCode1 As System.Windows.Forms.TextBox
	Public WithEvents lblEnterReg As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents cmdBuy As System.Windows.Forms.Button
	Public WithEvents LblExpired As System.Windows.Forms.Label
	Public WithEvents lblRegCodeRecovery As System.Windows.Forms.Label
	Public WithEvents lblReg As System.Windows.Forms.Label
	Public WithEvents lblIntro As System.Windows.Forms.Label
	Public WithEvents lblLabels As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lblRegCode As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
	'Windows フォーム デザイナーを使用して変更できます。
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RegForm))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdBuy = New System.Windows.Forms.Button
		Me.cmdTry = New System.Windows.Forms.Button
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.txtRegCode2 = New System.Windows.Forms.TextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.cmdOK = New System.Windows.Forms.Button
		Me.txtRegCode1 = New System.Windows.Forms.TextBox
		Me.lblEnterReg = New System.Windows.Forms.Label
		Me.LblExpired = New System.Windows.Forms.Label
		Me.lblRegCodeRecovery = New System.Windows.Forms.Label
		Me.lblReg = New System.Windows.Forms.Label
		Me.lblIntro = New System.Windows.Forms.Label
		Me.lblLabels = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.lblRegCode = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.LnkLostReg = New System.Windows.Forms.LinkLabel
		Me.Frame1.SuspendLayout()
		CType(Me.lblLabels, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblRegCode, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'cmdBuy
		'
		Me.cmdBuy.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.cmdBuy.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdBuy.ForeColor = System.Drawing.SystemColors.ControlText
		resources.ApplyResources(Me.cmdBuy, "cmdBuy")
		Me.cmdBuy.Name = "cmdBuy"
		Me.ToolTip1.SetToolTip(Me.cmdBuy, resources.GetString("cmdBuy.ToolTip"))
		Me.cmdBuy.UseVisualStyleBackColor = False
		'
		'cmdTry
		'
		Me.cmdTry.BackColor = System.Drawing.SystemColors.Control
		Me.cmdTry.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdTry.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdTry.ForeColor = System.Drawing.SystemColors.ControlText
		resources.ApplyResources(Me.cmdTry, "cmdTry")
		Me.cmdTry.Name = "cmdTry"
		Me.cmdTry.UseVisualStyleBackColor = False
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.txtRegCode2)
		Me.Frame1.Controls.Add(Me.Label2)
		Me.Frame1.Controls.Add(Me.Label1)
		Me.Frame1.Controls.Add(Me.cmdOK)
		Me.Frame1.Controls.Add(Me.txtRegCode1)
		Me.Frame1.Controls.Add(Me.lblEnterReg)
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		resources.ApplyResources(Me.Frame1, "Frame1")
		Me.Frame1.Name = "Frame1"
		Me.Frame1.TabStop = False
		'
		'txtRegCode2
		'
		resources.ApplyResources(Me.txtRegCode2, "txtRegCode2")
		Me.txtRegCode2.Name = "txtRegCode2"
		'
		'Label2
		'
		resources.ApplyResources(Me.Label2, "Label2")
		Me.Label2.Name = "Label2"
		'
		'Label1
		'
		resources.ApplyResources(Me.Label1, "Label1")
		Me.Label1.Name = "Label1"
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		resources.ApplyResources(Me.cmdOK, "cmdOK")
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.UseVisualStyleBackColor = False
		'
		'txtRegCode1
		'
		Me.txtRegCode1.AcceptsReturn = True
		Me.txtRegCode1.BackColor = System.Drawing.SystemColors.Window
		Me.txtRegCode1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRegCode1.ForeColor = System.Drawing.SystemColors.WindowText
		resources.ApplyResources(Me.txtRegCode1, "txtRegCode1")
		Me.txtRegCode1.Name = "txtRegCode1"
		'
		'lblEnterReg
		'
		Me.lblEnterReg.BackColor = System.Drawing.SystemColors.Control
		Me.lblEnterReg.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblEnterReg.ForeColor = System.Drawing.SystemColors.ControlText
		resources.ApplyResources(Me.lblEnterReg, "lblEnterReg")
		Me.lblEnterReg.Name = "lblEnterReg"
		'
		'LblExpired
		'
		Me.LblExpired.BackColor = System.Drawing.SystemColors.Control
		Me.LblExpired.Cursor = System.Windows.Forms.Cursors.Default
		Me.LblExpired.ForeColor = System.Drawing.SystemColors.ControlText
		resources.ApplyResources(Me.LblExpired, "LblExpired")
		Me.LblExpired.Name = "LblExpired"
		'
		'lblRegCodeRecovery
		'
		Me.lblRegCodeRecovery.BackColor = System.Drawing.SystemColors.Control
		Me.lblRegCodeRecovery.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRegCodeRecovery.ForeColor = System.Drawing.Color.Blue
		resources.ApplyResources(Me.lblRegCodeRecovery, "lblRegCodeRecovery")
		Me.lblRegCodeRecovery.Name = "lblRegCodeRecovery"
		'
		'lblReg
		'
		Me.lblReg.BackColor = System.Drawing.SystemColors.Control
		Me.lblReg.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblReg.ForeColor = System.Drawing.Color.Blue
		resources.ApplyResources(Me.lblReg, "lblReg")
		Me.lblReg.Name = "lblReg"
		'
		'lblIntro
		'
		Me.lblIntro.BackColor = System.Drawing.SystemColors.Control
		Me.lblIntro.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblIntro.ForeColor = System.Drawing.SystemColors.ControlText
		resources.ApplyResources(Me.lblIntro, "lblIntro")
		Me.lblIntro.Name = "lblIntro"
		'
		'LnkLostReg
		'
		resources.ApplyResources(Me.LnkLostReg, "LnkLostReg")
		Me.LnkLostReg.Name = "LnkLostReg"
		Me.LnkLostReg.TabStop = True
		'
		'RegForm
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdTry
		Me.Controls.Add(Me.LnkLostReg)
		Me.Controls.Add(Me.cmdTry)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.cmdBuy)
		Me.Controls.Add(Me.LblExpired)
		Me.Controls.Add(Me.lblRegCodeRecovery)
		Me.Controls.Add(Me.lblReg)
		Me.Controls.Add(Me.lblIntro)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "RegForm"
		Me.TopMost = True
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		CType(Me.lblLabels, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblRegCode, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents LnkLostReg As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtRegCode2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
#End Region 
End Class
