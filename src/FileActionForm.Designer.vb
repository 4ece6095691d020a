<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FileActionForm
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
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
    Public MainToolTip As System.Windows.Forms.ToolTip
    Public WithEvents cmdBrowse As System.Windows.Forms.Button
    Public WithEvents txtDestination As System.Windows.Forms.TextBox
    Public WithEvents fraDest As System.Windows.Forms.GroupBox
    Public WithEvents OKButton As System.Windows.Forms.Button
    Public WithEvents BtnNo As System.Windows.Forms.Button
    Public WithEvents chkOpenDestDir As System.Windows.Forms.CheckBox
    Public WithEvents chkRemoveEmptyDir As System.Windows.Forms.CheckBox
    Public WithEvents chkDirStruct As System.Windows.Forms.CheckBox
    Public WithEvents optRecycleBin As System.Windows.Forms.RadioButton
    Public WithEvents optDelPermanently As System.Windows.Forms.RadioButton
    Public WithEvents fraDel As System.Windows.Forms.GroupBox
    Public WithEvents imgWarning As System.Windows.Forms.PictureBox
    Public WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Public WithEvents lblNotes As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    Friend WithEvents DlgFolderBrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblMsg As System.Windows.Forms.TextBox
	Friend WithEvents OptHardlink As System.Windows.Forms.RadioButton
	Friend WithEvents LnkHardlink As System.Windows.Forms.LinkLabel
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
	Public WithEvents PictureBox2 As System.Windows.Forms.PictureBox
	Public WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTipHardlink As System.Windows.Forms.ToolTip
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FileActionForm))
        Me.MainToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.OptHardlink = New System.Windows.Forms.RadioButton
        Me.optShortCut = New System.Windows.Forms.RadioButton
        Me.fraDest = New System.Windows.Forms.GroupBox
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.txtDestination = New System.Windows.Forms.TextBox
        Me.OKButton = New System.Windows.Forms.Button
        Me.BtnNo = New System.Windows.Forms.Button
        Me.chkOpenDestDir = New System.Windows.Forms.CheckBox
        Me.chkRemoveEmptyDir = New System.Windows.Forms.CheckBox
        Me.chkDirStruct = New System.Windows.Forms.CheckBox
        Me.fraDel = New System.Windows.Forms.GroupBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.LnkHardlink = New System.Windows.Forms.LinkLabel
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.imgWarning = New System.Windows.Forms.PictureBox
        Me.optRecycleBin = New System.Windows.Forms.RadioButton
        Me.optDelPermanently = New System.Windows.Forms.RadioButton
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.lblNotes = New System.Windows.Forms.Label
        Me.DlgFolderBrowser = New System.Windows.Forms.FolderBrowserDialog
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblMsg = New System.Windows.Forms.TextBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ToolTipHardlink = New System.Windows.Forms.ToolTip(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.fraDest.SuspendLayout()
        Me.fraDel.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainToolTip
        '
        Me.MainToolTip.IsBalloon = True
        '
        'OptHardlink
        '
        resources.ApplyResources(Me.OptHardlink, "OptHardlink")
        Me.OptHardlink.Name = "OptHardlink"
        Me.OptHardlink.TabStop = True
        Me.ToolTipHardlink.SetToolTip(Me.OptHardlink, resources.GetString("OptHardlink.ToolTip"))
        Me.MainToolTip.SetToolTip(Me.OptHardlink, resources.GetString("OptHardlink.ToolTip1"))
        Me.OptHardlink.UseVisualStyleBackColor = True
        '
        'optShortCut
        '
        resources.ApplyResources(Me.optShortCut, "optShortCut")
        Me.optShortCut.Name = "optShortCut"
        Me.optShortCut.TabStop = True
        Me.optShortCut.UseVisualStyleBackColor = True
        '
        'fraDest
        '
        Me.fraDest.BackColor = System.Drawing.SystemColors.Control
        Me.fraDest.Controls.Add(Me.cmdBrowse)
        Me.fraDest.Controls.Add(Me.txtDestination)
        Me.fraDest.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.fraDest, "fraDest")
        Me.fraDest.Name = "fraDest"
        Me.fraDest.TabStop = False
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
        'txtDestination
        '
        Me.txtDestination.AcceptsReturn = True
        Me.txtDestination.BackColor = System.Drawing.SystemColors.Window
        Me.txtDestination.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDestination.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.txtDestination, "txtDestination")
        Me.txtDestination.Name = "txtDestination"
        '
        'OKButton
        '
        resources.ApplyResources(Me.OKButton, "OKButton")
        Me.OKButton.BackColor = System.Drawing.SystemColors.Control
        Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKButton.Name = "OKButton"
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'BtnNo
        '
        resources.ApplyResources(Me.BtnNo, "BtnNo")
        Me.BtnNo.BackColor = System.Drawing.SystemColors.Control
        Me.BtnNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnNo.DialogResult = System.Windows.Forms.DialogResult.No
        Me.BtnNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnNo.Name = "BtnNo"
        Me.BtnNo.UseVisualStyleBackColor = False
        '
        'chkOpenDestDir
        '
        Me.chkOpenDestDir.BackColor = System.Drawing.SystemColors.Control
        Me.chkOpenDestDir.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOpenDestDir.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.chkOpenDestDir, "chkOpenDestDir")
        Me.chkOpenDestDir.Name = "chkOpenDestDir"
        Me.chkOpenDestDir.UseVisualStyleBackColor = False
        '
        'chkRemoveEmptyDir
        '
        Me.chkRemoveEmptyDir.BackColor = System.Drawing.SystemColors.Control
        Me.chkRemoveEmptyDir.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRemoveEmptyDir.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.chkRemoveEmptyDir, "chkRemoveEmptyDir")
        Me.chkRemoveEmptyDir.Name = "chkRemoveEmptyDir"
        Me.chkRemoveEmptyDir.UseVisualStyleBackColor = False
        '
        'chkDirStruct
        '
        Me.chkDirStruct.BackColor = System.Drawing.SystemColors.Control
        Me.chkDirStruct.Checked = True
        Me.chkDirStruct.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDirStruct.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDirStruct.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.chkDirStruct, "chkDirStruct")
        Me.chkDirStruct.Name = "chkDirStruct"
        Me.chkDirStruct.UseVisualStyleBackColor = False
        '
        'fraDel
        '
        Me.fraDel.BackColor = System.Drawing.SystemColors.Control
        Me.fraDel.Controls.Add(Me.optShortCut)
        Me.fraDel.Controls.Add(Me.PictureBox3)
        Me.fraDel.Controls.Add(Me.LnkHardlink)
        Me.fraDel.Controls.Add(Me.PictureBox2)
        Me.fraDel.Controls.Add(Me.PictureBox1)
        Me.fraDel.Controls.Add(Me.imgWarning)
        Me.fraDel.Controls.Add(Me.OptHardlink)
        Me.fraDel.Controls.Add(Me.optRecycleBin)
        Me.fraDel.Controls.Add(Me.optDelPermanently)
        Me.fraDel.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.fraDel, "fraDel")
        Me.fraDel.Name = "fraDel"
        Me.fraDel.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox3.Image = Global.NoClone.My.Resources.Resources.SychronizeListHS
        resources.ApplyResources(Me.PictureBox3, "PictureBox3")
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.TabStop = False
        '
        'LnkHardlink
        '
        resources.ApplyResources(Me.LnkHardlink, "LnkHardlink")
        Me.LnkHardlink.Name = "LnkHardlink"
        Me.LnkHardlink.TabStop = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox2.Image = Global.NoClone.My.Resources.Resources.Shortcut
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'imgWarning
        '
        Me.imgWarning.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.imgWarning, "imgWarning")
        Me.imgWarning.Name = "imgWarning"
        Me.imgWarning.TabStop = False
        '
        'optRecycleBin
        '
        Me.optRecycleBin.BackColor = System.Drawing.SystemColors.Control
        Me.optRecycleBin.Checked = True
        Me.optRecycleBin.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRecycleBin.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.optRecycleBin, "optRecycleBin")
        Me.optRecycleBin.Name = "optRecycleBin"
        Me.optRecycleBin.TabStop = True
        Me.optRecycleBin.UseVisualStyleBackColor = False
        '
        'optDelPermanently
        '
        Me.optDelPermanently.BackColor = System.Drawing.SystemColors.Control
        Me.optDelPermanently.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDelPermanently.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.optDelPermanently, "optDelPermanently")
        Me.optDelPermanently.Name = "optDelPermanently"
        Me.optDelPermanently.TabStop = True
        Me.optDelPermanently.UseVisualStyleBackColor = False
        '
        'LinkLabel1
        '
        resources.ApplyResources(Me.LinkLabel1, "LinkLabel1")
        Me.LinkLabel1.Name = "LinkLabel1"
        '
        'lblNotes
        '
        Me.lblNotes.BackColor = System.Drawing.SystemColors.Control
        Me.lblNotes.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNotes.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.lblNotes, "lblNotes")
        Me.lblNotes.Name = "lblNotes"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.fraDest, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.fraDel, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.chkDirStruct, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.chkOpenDestDir, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.chkRemoveEmptyDir, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.CheckBox1, 0, 8)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblMsg)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'lblMsg
        '
        Me.lblMsg.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.lblMsg, "lblMsg")
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.ReadOnly = True
        '
        'CheckBox1
        '
        resources.ApplyResources(Me.CheckBox1, "CheckBox1")
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.OKButton)
        Me.Panel2.Controls.Add(Me.BtnNo)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'ToolTipHardlink
        '
        resources.ApplyResources(Me.ToolTipHardlink, "ToolTipHardlink")
        '
        'FileActionForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FileActionForm"
        Me.ShowInTaskbar = False
        Me.fraDest.ResumeLayout(False)
        Me.fraDest.PerformLayout()
        Me.fraDel.ResumeLayout(False)
        Me.fraDel.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgWarning, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents optShortCut As System.Windows.Forms.RadioButton
    Public WithEvents PictureBox3 As System.Windows.Forms.PictureBox
#End Region
End Class
