<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchPanel
    Inherits NoClone.BasePane

    'Component overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SearchPanel))
        Me.txtPath = New System.Windows.Forms.ComboBox
        Me.pnlFileType = New System.Windows.Forms.Panel
        Me.txtExt = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.LnkExclusion = New System.Windows.Forms.LinkLabel
        Me.PnlMoreOptions = New System.Windows.Forms.Panel
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlPath = New System.Windows.Forms.Panel
        Me.cmdBrowseFolder = New System.Windows.Forms.Button
        Me.chkSubDir = New System.Windows.Forms.CheckBox
        Me.RadEmails = New System.Windows.Forms.RadioButton
        Me.RadFiles = New System.Windows.Forms.RadioButton
        Me.PnlAddMorePath = New System.Windows.Forms.Panel
        Me.lnkMorePath = New System.Windows.Forms.LinkLabel
        Me.pnlPaths = New System.Windows.Forms.Panel
        Me.lstTarget = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Button2 = New System.Windows.Forms.Button
        Me.LnkAddSearchTarget = New System.Windows.Forms.LinkLabel
        Me.Button1 = New System.Windows.Forms.Button
        Me.lstPath = New System.Windows.Forms.ListView
        Me.Path = New System.Windows.Forms.ColumnHeader
        Me.Subfolder = New System.Windows.Forms.ColumnHeader
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdRemove = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.LnkDefine = New System.Windows.Forms.LinkLabel
        Me.PnlButton = New System.Windows.Forms.FlowLayoutPanel
        Me.BtnSearch = New System.Windows.Forms.Button
        Me.BtnCancel = New System.Windows.Forms.Button
        Me.ErrMain = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.FldMain = New System.Windows.Forms.FolderBrowserDialog
        Me.ToolTipFileType = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlFileType.SuspendLayout()
        Me.PnlMoreOptions.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.pnlPath.SuspendLayout()
        Me.PnlAddMorePath.SuspendLayout()
        Me.pnlPaths.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PnlButton.SuspendLayout()
        CType(Me.ErrMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtPath
        '
        resources.ApplyResources(Me.txtPath, "txtPath")
        Me.txtPath.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtPath.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.AllSystemSources
        Me.txtPath.FormattingEnabled = True
        Me.txtPath.Name = "txtPath"
        '
        'pnlFileType
        '
        resources.ApplyResources(Me.pnlFileType, "pnlFileType")
        Me.pnlFileType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFileType.Controls.Add(Me.txtExt)
        Me.pnlFileType.Controls.Add(Me.Label1)
        Me.pnlFileType.Name = "pnlFileType"
        '
        'txtExt
        '
        resources.ApplyResources(Me.txtExt, "txtExt")
        Me.txtExt.BackColor = System.Drawing.SystemColors.Window
        Me.txtExt.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtExt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtExt.Name = "txtExt"
        Me.ToolTipFileType.SetToolTip(Me.txtExt, resources.GetString("txtExt.ToolTip"))
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'LnkExclusion
        '
        resources.ApplyResources(Me.LnkExclusion, "LnkExclusion")
        Me.LnkExclusion.Name = "LnkExclusion"
        Me.LnkExclusion.TabStop = True
        '
        'PnlMoreOptions
        '
        resources.ApplyResources(Me.PnlMoreOptions, "PnlMoreOptions")
        Me.PnlMoreOptions.Controls.Add(Me.LnkExclusion)
        Me.PnlMoreOptions.Name = "PnlMoreOptions"
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlPath)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlFileType)
        Me.FlowLayoutPanel1.Controls.Add(Me.PnlAddMorePath)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlPaths)
        Me.FlowLayoutPanel1.Controls.Add(Me.PnlMoreOptions)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel1)
        Me.FlowLayoutPanel1.Controls.Add(Me.PnlButton)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'pnlPath
        '
        resources.ApplyResources(Me.pnlPath, "pnlPath")
        Me.pnlPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPath.Controls.Add(Me.txtPath)
        Me.pnlPath.Controls.Add(Me.cmdBrowseFolder)
        Me.pnlPath.Controls.Add(Me.chkSubDir)
        Me.pnlPath.Controls.Add(Me.RadEmails)
        Me.pnlPath.Controls.Add(Me.RadFiles)
        Me.pnlPath.Name = "pnlPath"
        '
        'cmdBrowseFolder
        '
        resources.ApplyResources(Me.cmdBrowseFolder, "cmdBrowseFolder")
        Me.cmdBrowseFolder.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowseFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowseFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowseFolder.Name = "cmdBrowseFolder"
        Me.cmdBrowseFolder.UseVisualStyleBackColor = False
        '
        'chkSubDir
        '
        Me.chkSubDir.Checked = True
        Me.chkSubDir.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSubDir.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.chkSubDir, "chkSubDir")
        Me.chkSubDir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSubDir.Name = "chkSubDir"
        '
        'RadEmails
        '
        resources.ApplyResources(Me.RadEmails, "RadEmails")
        Me.RadEmails.Name = "RadEmails"
        '
        'RadFiles
        '
        Me.RadFiles.Checked = True
        resources.ApplyResources(Me.RadFiles, "RadFiles")
        Me.RadFiles.Name = "RadFiles"
        Me.RadFiles.TabStop = True
        '
        'PnlAddMorePath
        '
        resources.ApplyResources(Me.PnlAddMorePath, "PnlAddMorePath")
        Me.PnlAddMorePath.Controls.Add(Me.lnkMorePath)
        Me.PnlAddMorePath.Name = "PnlAddMorePath"
        '
        'lnkMorePath
        '
        resources.ApplyResources(Me.lnkMorePath, "lnkMorePath")
        Me.lnkMorePath.Name = "lnkMorePath"
        Me.lnkMorePath.TabStop = True
        Me.lnkMorePath.Text = "Add more paths>"
        '
        'pnlPaths
        '
        resources.ApplyResources(Me.pnlPaths, "pnlPaths")
        Me.pnlPaths.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPaths.Controls.Add(Me.lstTarget)
        Me.pnlPaths.Controls.Add(Me.Button2)
        Me.pnlPaths.Controls.Add(Me.LnkAddSearchTarget)
        Me.pnlPaths.Controls.Add(Me.Button1)
        Me.pnlPaths.Controls.Add(Me.lstPath)
        Me.pnlPaths.Controls.Add(Me.cmdAdd)
        Me.pnlPaths.Controls.Add(Me.cmdRemove)
        Me.pnlPaths.Name = "pnlPaths"
        '
        'lstTarget
        '
        Me.lstTarget.AllowDrop = True
        resources.ApplyResources(Me.lstTarget, "lstTarget")
        Me.lstTarget.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lstTarget.FullRowSelect = True
        Me.lstTarget.Name = "lstTarget"
        Me.lstTarget.SmallImageList = Me.ImageList1
        Me.lstTarget.UseCompatibleStateImageBehavior = False
        Me.lstTarget.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        '
        'ColumnHeader2
        '
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "CLSDFOLD.ICO")
        Me.ImageList1.Images.SetKeyName(1, "MAIL01A.ICO")
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'LnkAddSearchTarget
        '
        resources.ApplyResources(Me.LnkAddSearchTarget, "LnkAddSearchTarget")
        Me.LnkAddSearchTarget.Name = "LnkAddSearchTarget"
        Me.LnkAddSearchTarget.TabStop = True
        Me.ToolTipFileType.SetToolTip(Me.LnkAddSearchTarget, resources.GetString("LnkAddSearchTarget.ToolTip"))
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'lstPath
        '
        Me.lstPath.AllowDrop = True
        resources.ApplyResources(Me.lstPath, "lstPath")
        Me.lstPath.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Path, Me.Subfolder})
        Me.lstPath.FullRowSelect = True
        Me.lstPath.Name = "lstPath"
        Me.lstPath.SmallImageList = Me.ImageList1
        Me.lstPath.UseCompatibleStateImageBehavior = False
        Me.lstPath.View = System.Windows.Forms.View.Details
        '
        'Path
        '
        resources.ApplyResources(Me.Path, "Path")
        '
        'Subfolder
        '
        resources.ApplyResources(Me.Subfolder, "Subfolder")
        '
        'cmdAdd
        '
        resources.ApplyResources(Me.cmdAdd, "cmdAdd")
        Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.UseVisualStyleBackColor = False
        '
        'cmdRemove
        '
        Me.cmdRemove.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRemove.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.cmdRemove, "cmdRemove")
        Me.cmdRemove.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.LnkDefine)
        Me.Panel1.Name = "Panel1"
        '
        'LnkDefine
        '
        resources.ApplyResources(Me.LnkDefine, "LnkDefine")
        Me.LnkDefine.Name = "LnkDefine"
        Me.LnkDefine.TabStop = True
        '
        'PnlButton
        '
        Me.PnlButton.Controls.Add(Me.BtnSearch)
        Me.PnlButton.Controls.Add(Me.BtnCancel)
        resources.ApplyResources(Me.PnlButton, "PnlButton")
        Me.PnlButton.Name = "PnlButton"
        '
        'BtnSearch
        '
        resources.ApplyResources(Me.BtnSearch, "BtnSearch")
        Me.BtnSearch.Name = "BtnSearch"
        '
        'BtnCancel
        '
        resources.ApplyResources(Me.BtnCancel, "BtnCancel")
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'ErrMain
        '
        Me.ErrMain.ContainerControl = Me
        '
        'ToolTipFileType
        '
        resources.ApplyResources(Me.ToolTipFileType, "ToolTipFileType")
        '
        'SearchPanel
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Name = "SearchPanel"
        Me.Controls.SetChildIndex(Me.FlowLayoutPanel1, 0)
        Me.pnlFileType.ResumeLayout(False)
        Me.PnlMoreOptions.ResumeLayout(False)
        Me.PnlMoreOptions.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.pnlPath.ResumeLayout(False)
        Me.PnlAddMorePath.ResumeLayout(False)
        Me.PnlAddMorePath.PerformLayout()
        Me.pnlPaths.ResumeLayout(False)
        Me.pnlPaths.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PnlButton.ResumeLayout(False)
        CType(Me.ErrMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtPath As System.Windows.Forms.ComboBox
    Friend WithEvents pnlFileType As System.Windows.Forms.Panel
    Public WithEvents txtExt As System.Windows.Forms.ComboBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LnkExclusion As System.Windows.Forms.LinkLabel
    Friend WithEvents PnlMoreOptions As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlPath As System.Windows.Forms.Panel
    Public WithEvents cmdBrowseFolder As System.Windows.Forms.Button
    Public WithEvents chkSubDir As System.Windows.Forms.CheckBox
    Friend WithEvents RadEmails As System.Windows.Forms.RadioButton
    Friend WithEvents RadFiles As System.Windows.Forms.RadioButton
    Friend WithEvents lnkMorePath As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlPaths As System.Windows.Forms.Panel
    Friend WithEvents lstPath As System.Windows.Forms.ListView
    Friend WithEvents Path As System.Windows.Forms.ColumnHeader
    Friend WithEvents Subfolder As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Public WithEvents cmdAdd As System.Windows.Forms.Button
    Public WithEvents cmdRemove As System.Windows.Forms.Button
    Friend WithEvents BtnSearch As System.Windows.Forms.Button
    Friend WithEvents ErrMain As System.Windows.Forms.ErrorProvider
    Friend WithEvents FldMain As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LnkDefine As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolTipFileType As System.Windows.Forms.ToolTip
    Friend WithEvents lstTarget As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents PnlAddMorePath As System.Windows.Forms.Panel
    Friend WithEvents LnkAddSearchTarget As System.Windows.Forms.LinkLabel
    Public WithEvents Button2 As System.Windows.Forms.Button
    Public WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents PnlButton As System.Windows.Forms.FlowLayoutPanel

End Class
