Partial Class SmartMarkerForm
#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SmartMarkerForm))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdMark = New System.Windows.Forms.Button
        Me.ChkFillUnselectedGroup = New System.Windows.Forms.CheckBox
        Me.lstPattern = New System.Windows.Forms.ComboBox
        Me.BtnMarkAllExceptOne = New System.Windows.Forms.Button
        Me.CancelButton_Renamed = New System.Windows.Forms.Button
        Me.frmOptions = New Microsoft.VisualBasic.Compatibility.VB6.PanelArray(Me.components)
        Me.Label5 = New System.Windows.Forms.Label
        Me.lstDate = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.lstSize = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.lstFileLength = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.LnkShowFolders = New System.Windows.Forms.LinkLabel
        Me.PnlFolders = New System.Windows.Forms.Panel
        Me.LnkCollapse = New System.Windows.Forms.LinkLabel
        Me.TvwFolders = New System.Windows.Forms.TreeView
        Me.LnkExpand = New System.Windows.Forms.LinkLabel
        Me.LnkClearMarks = New System.Windows.Forms.LinkLabel
        Me.chkSubFolder = New System.Windows.Forms.CheckBox
        Me.chkIfAllMarked = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TabControlSmartMarker = New System.Windows.Forms.TabControl
        Me.TabPageBasic = New System.Windows.Forms.TabPage
        Me.TabPageAdvance = New System.Windows.Forms.TabPage
        CType(Me.frmOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlFolders.SuspendLayout()
        Me.TabControlSmartMarker.SuspendLayout()
        Me.TabPageBasic.SuspendLayout()
        Me.TabPageAdvance.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdMark
        '
        resources.ApplyResources(Me.cmdMark, "cmdMark")
        Me.cmdMark.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMark.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMark.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMark.Name = "cmdMark"
        Me.ToolTip1.SetToolTip(Me.cmdMark, resources.GetString("cmdMark.ToolTip"))
        Me.cmdMark.UseVisualStyleBackColor = False
        '
        'ChkFillUnselectedGroup
        '
        resources.ApplyResources(Me.ChkFillUnselectedGroup, "ChkFillUnselectedGroup")
        Me.ChkFillUnselectedGroup.Name = "ChkFillUnselectedGroup"
        Me.ToolTip1.SetToolTip(Me.ChkFillUnselectedGroup, resources.GetString("ChkFillUnselectedGroup.ToolTip"))
        Me.ChkFillUnselectedGroup.UseVisualStyleBackColor = True
        '
        'lstPattern
        '
        Me.lstPattern.BackColor = System.Drawing.SystemColors.Window
        Me.lstPattern.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.lstPattern, "lstPattern")
        Me.lstPattern.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstPattern.Name = "lstPattern"
        Me.ToolTip1.SetToolTip(Me.lstPattern, resources.GetString("lstPattern.ToolTip"))
        '
        'BtnMarkAllExceptOne
        '
        resources.ApplyResources(Me.BtnMarkAllExceptOne, "BtnMarkAllExceptOne")
        Me.BtnMarkAllExceptOne.Name = "BtnMarkAllExceptOne"
        Me.ToolTip1.SetToolTip(Me.BtnMarkAllExceptOne, resources.GetString("BtnMarkAllExceptOne.ToolTip"))
        Me.BtnMarkAllExceptOne.UseVisualStyleBackColor = True
        '
        'CancelButton_Renamed
        '
        resources.ApplyResources(Me.CancelButton_Renamed, "CancelButton_Renamed")
        Me.CancelButton_Renamed.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton_Renamed.Cursor = System.Windows.Forms.Cursors.Default
        Me.CancelButton_Renamed.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CancelButton_Renamed.Name = "CancelButton_Renamed"
        Me.CancelButton_Renamed.UseVisualStyleBackColor = False
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Name = "Label5"
        '
        'lstDate
        '
        Me.lstDate.BackColor = System.Drawing.SystemColors.Window
        Me.lstDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.lstDate, "lstDate")
        Me.lstDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstDate.Items.AddRange(New Object() {resources.GetString("lstDate.Items"), resources.GetString("lstDate.Items1"), resources.GetString("lstDate.Items2")})
        Me.lstDate.Name = "lstDate"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Name = "Label8"
        '
        'lstSize
        '
        Me.lstSize.BackColor = System.Drawing.SystemColors.Window
        Me.lstSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.lstSize, "lstSize")
        Me.lstSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstSize.Items.AddRange(New Object() {resources.GetString("lstSize.Items"), resources.GetString("lstSize.Items1"), resources.GetString("lstSize.Items2")})
        Me.lstSize.Name = "lstSize"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Name = "Label6"
        '
        'lstFileLength
        '
        Me.lstFileLength.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstFileLength.FormattingEnabled = True
        Me.lstFileLength.Items.AddRange(New Object() {resources.GetString("lstFileLength.Items"), resources.GetString("lstFileLength.Items1"), resources.GetString("lstFileLength.Items2")})
        resources.ApplyResources(Me.lstFileLength, "lstFileLength")
        Me.lstFileLength.Name = "lstFileLength"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Name = "Label4"
        '
        'LnkShowFolders
        '
        resources.ApplyResources(Me.LnkShowFolders, "LnkShowFolders")
        Me.LnkShowFolders.Name = "LnkShowFolders"
        Me.LnkShowFolders.TabStop = True
        '
        'PnlFolders
        '
        resources.ApplyResources(Me.PnlFolders, "PnlFolders")
        Me.PnlFolders.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlFolders.Controls.Add(Me.LnkCollapse)
        Me.PnlFolders.Controls.Add(Me.TvwFolders)
        Me.PnlFolders.Controls.Add(Me.LnkExpand)
        Me.PnlFolders.Controls.Add(Me.LnkClearMarks)
        Me.PnlFolders.Controls.Add(Me.chkSubFolder)
        Me.PnlFolders.Name = "PnlFolders"
        '
        'LnkCollapse
        '
        resources.ApplyResources(Me.LnkCollapse, "LnkCollapse")
        Me.LnkCollapse.Name = "LnkCollapse"
        Me.LnkCollapse.TabStop = True
        '
        'TvwFolders
        '
        resources.ApplyResources(Me.TvwFolders, "TvwFolders")
        Me.TvwFolders.CheckBoxes = True
        Me.TvwFolders.Name = "TvwFolders"
        '
        'LnkExpand
        '
        resources.ApplyResources(Me.LnkExpand, "LnkExpand")
        Me.LnkExpand.Name = "LnkExpand"
        Me.LnkExpand.TabStop = True
        '
        'LnkClearMarks
        '
        resources.ApplyResources(Me.LnkClearMarks, "LnkClearMarks")
        Me.LnkClearMarks.Name = "LnkClearMarks"
        Me.LnkClearMarks.TabStop = True
        '
        'chkSubFolder
        '
        resources.ApplyResources(Me.chkSubFolder, "chkSubFolder")
        Me.chkSubFolder.BackColor = System.Drawing.SystemColors.Control
        Me.chkSubFolder.Checked = True
        Me.chkSubFolder.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSubFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSubFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSubFolder.Name = "chkSubFolder"
        Me.chkSubFolder.UseVisualStyleBackColor = False
        '
        'chkIfAllMarked
        '
        resources.ApplyResources(Me.chkIfAllMarked, "chkIfAllMarked")
        Me.chkIfAllMarked.Checked = True
        Me.chkIfAllMarked.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIfAllMarked.Name = "chkIfAllMarked"
        Me.chkIfAllMarked.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'TabControlSmartMarker
        '
        resources.ApplyResources(Me.TabControlSmartMarker, "TabControlSmartMarker")
        Me.TabControlSmartMarker.Controls.Add(Me.TabPageBasic)
        Me.TabControlSmartMarker.Controls.Add(Me.TabPageAdvance)
        Me.TabControlSmartMarker.Name = "TabControlSmartMarker"
        Me.TabControlSmartMarker.SelectedIndex = 0
        '
        'TabPageBasic
        '
        Me.TabPageBasic.Controls.Add(Me.Label5)
        Me.TabPageBasic.Controls.Add(Me.lstDate)
        Me.TabPageBasic.Controls.Add(Me.Label6)
        Me.TabPageBasic.Controls.Add(Me.Label2)
        Me.TabPageBasic.Controls.Add(Me.lstSize)
        Me.TabPageBasic.Controls.Add(Me.lstFileLength)
        resources.ApplyResources(Me.TabPageBasic, "TabPageBasic")
        Me.TabPageBasic.Name = "TabPageBasic"
        Me.TabPageBasic.UseVisualStyleBackColor = True
        '
        'TabPageAdvance
        '
        Me.TabPageAdvance.Controls.Add(Me.chkIfAllMarked)
        Me.TabPageAdvance.Controls.Add(Me.PnlFolders)
        Me.TabPageAdvance.Controls.Add(Me.LnkShowFolders)
        Me.TabPageAdvance.Controls.Add(Me.Label1)
        Me.TabPageAdvance.Controls.Add(Me.Label4)
        Me.TabPageAdvance.Controls.Add(Me.lstPattern)
        resources.ApplyResources(Me.TabPageAdvance, "TabPageAdvance")
        Me.TabPageAdvance.Name = "TabPageAdvance"
        Me.TabPageAdvance.UseVisualStyleBackColor = True
        '
        'SmartMarkerForm
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.BtnMarkAllExceptOne)
        Me.Controls.Add(Me.TabControlSmartMarker)
        Me.Controls.Add(Me.ChkFillUnselectedGroup)
        Me.Controls.Add(Me.CancelButton_Renamed)
        Me.Controls.Add(Me.cmdMark)
        Me.Controls.Add(Me.Label8)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.HelpButton = True
        Me.MinimizeBox = False
        Me.Name = "SmartMarkerForm"
        Me.ShowInTaskbar = False
        CType(Me.frmOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlFolders.ResumeLayout(False)
        Me.PnlFolders.PerformLayout()
        Me.TabControlSmartMarker.ResumeLayout(False)
        Me.TabPageBasic.ResumeLayout(False)
        Me.TabPageBasic.PerformLayout()
        Me.TabPageAdvance.ResumeLayout(False)
        Me.TabPageAdvance.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents CancelButton_Renamed As System.Windows.Forms.Button
	Public WithEvents cmdMark As System.Windows.Forms.Button
	Public WithEvents lstDate As System.Windows.Forms.ComboBox
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents lstSize As System.Windows.Forms.ComboBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ChkFillUnselectedGroup As System.Windows.Forms.CheckBox
    Friend WithEvents lstFileLength As System.Windows.Forms.ComboBox
    Public WithEvents lstPattern As System.Windows.Forms.ComboBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LnkShowFolders As System.Windows.Forms.LinkLabel
    Friend WithEvents PnlFolders As System.Windows.Forms.Panel
    Friend WithEvents TvwFolders As System.Windows.Forms.TreeView
    Friend WithEvents LnkCollapse As System.Windows.Forms.LinkLabel
    Friend WithEvents LnkExpand As System.Windows.Forms.LinkLabel
    Public WithEvents chkSubFolder As System.Windows.Forms.CheckBox
    Friend WithEvents LnkClearMarks As System.Windows.Forms.LinkLabel
    Friend WithEvents chkIfAllMarked As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TabControlSmartMarker As System.Windows.Forms.TabControl
    Friend WithEvents TabPageBasic As System.Windows.Forms.TabPage
    Friend WithEvents TabPageAdvance As System.Windows.Forms.TabPage
    Friend WithEvents BtnMarkAllExceptOne As System.Windows.Forms.Button
    Public WithEvents frmOptions As Microsoft.VisualBasic.Compatibility.VB6.PanelArray
#End Region 
End Class
