<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MnuSearch = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MnuNewSession = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.MenuItem19 = New System.Windows.Forms.MenuItem
        Me.mnuExport = New System.Windows.Forms.MenuItem
        Me.MenuItem30 = New System.Windows.Forms.MenuItem
        Me.mnuClearHistory = New System.Windows.Forms.MenuItem
        Me.MnuOptions = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuQuit = New System.Windows.Forms.MenuItem
        Me.MnuReview = New System.Windows.Forms.MenuItem
        Me.mnuOpen = New System.Windows.Forms.MenuItem
        Me.mnuOpenDefEditor = New System.Windows.Forms.MenuItem
        Me.mnuOpenFolder = New System.Windows.Forms.MenuItem
        Me.mnuFileProperties = New System.Windows.Forms.MenuItem
        Me.mnuFilter = New System.Windows.Forms.MenuItem
        Me.MenuItem35 = New System.Windows.Forms.MenuItem
        Me.mnuMark = New System.Windows.Forms.MenuItem
        Me.MnuSmartMarker = New System.Windows.Forms.MenuItem
        Me.MnuAllExceptOne = New System.Windows.Forms.MenuItem
        Me.mnuUnmarkedGroups = New System.Windows.Forms.MenuItem
        Me.MenuItem36 = New System.Windows.Forms.MenuItem
        Me.mnuMarkSelected = New System.Windows.Forms.MenuItem
        Me.MnuInvertMark = New System.Windows.Forms.MenuItem
        Me.MnuIgnoreMark = New System.Windows.Forms.MenuItem
        Me.MnuClearMark = New System.Windows.Forms.MenuItem
        Me.MnuAction = New System.Windows.Forms.MenuItem
        Me.mnuDelete = New System.Windows.Forms.MenuItem
        Me.mnuMove = New System.Windows.Forms.MenuItem
        Me.mnuCopy = New System.Windows.Forms.MenuItem
        Me.mnuCompress = New System.Windows.Forms.MenuItem
        Me.mnuRename = New System.Windows.Forms.MenuItem
        Me.mnuHardLink = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuHelpFile = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.mnuSupport = New System.Windows.Forms.MenuItem
        Me.mnuHomepage = New System.Windows.Forms.MenuItem
        Me.mnuEmail = New System.Windows.Forms.MenuItem
        Me.mnuCheckUpdates = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.MnuMainReg = New System.Windows.Forms.MenuItem
        Me.MnuReg = New System.Windows.Forms.MenuItem
        Me.MnuBuy = New System.Windows.Forms.MenuItem
        Me.MnuRegister = New System.Windows.Forms.MenuItem
        Me.tlbMain = New System.Windows.Forms.ToolBar
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.imlMain = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.Splitter4 = New System.Windows.Forms.Splitter
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Splitter3 = New System.Windows.Forms.Splitter
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.pnlSearch = New System.Windows.Forms.Panel
        Me.HlpMain = New System.Windows.Forms.HelpProvider
        Me.MainStatus = New System.Windows.Forms.StatusStrip
        Me.StatusProgress = New System.Windows.Forms.ToolStripProgressBar
        Me.StatusMsg = New System.Windows.Forms.ToolStripStatusLabel
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.MainBgWork = New System.ComponentModel.BackgroundWorker
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.dlgExport = New System.Windows.Forms.SaveFileDialog
        Me.MenuItem21 = New System.Windows.Forms.MenuItem
        Me.MenuItem22 = New System.Windows.Forms.MenuItem
        Me.MenuReg = New System.Windows.Forms.MenuItem
        Me.SaveSearchDialog = New System.Windows.Forms.SaveFileDialog
        Me.UpdateBGWorker = New System.ComponentModel.BackgroundWorker
        Me.pnlResult = New NoClone.ResultPanel
        Me.pnlPreview = New NoClone.ReviewPanel
        Me.pnlMain.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.MainStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem2, Me.MnuReview, Me.mnuMark, Me.MnuAction, Me.MenuItem1, Me.MnuMainReg})
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 0
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuSearch, Me.MenuItem5, Me.MenuItem6, Me.MnuNewSession, Me.MenuItem7, Me.MenuItem8, Me.MenuItem9, Me.MenuItem19, Me.mnuExport, Me.MenuItem30, Me.mnuClearHistory, Me.MnuOptions, Me.MenuItem4, Me.mnuQuit})
        resources.ApplyResources(Me.MenuItem2, "MenuItem2")
        '
        'MnuSearch
        '
        Me.MnuSearch.Index = 0
        resources.ApplyResources(Me.MnuSearch, "MnuSearch")
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 1
        resources.ApplyResources(Me.MenuItem5, "MenuItem5")
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 2
        resources.ApplyResources(Me.MenuItem6, "MenuItem6")
        '
        'MnuNewSession
        '
        Me.MnuNewSession.Index = 3
        resources.ApplyResources(Me.MnuNewSession, "MnuNewSession")
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 4
        resources.ApplyResources(Me.MenuItem7, "MenuItem7")
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 5
        resources.ApplyResources(Me.MenuItem8, "MenuItem8")
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 6
        resources.ApplyResources(Me.MenuItem9, "MenuItem9")
        '
        'MenuItem19
        '
        Me.MenuItem19.Index = 7
        resources.ApplyResources(Me.MenuItem19, "MenuItem19")
        '
        'mnuExport
        '
        Me.mnuExport.Index = 8
        resources.ApplyResources(Me.mnuExport, "mnuExport")
        '
        'MenuItem30
        '
        Me.MenuItem30.Index = 9
        resources.ApplyResources(Me.MenuItem30, "MenuItem30")
        '
        'mnuClearHistory
        '
        Me.mnuClearHistory.Index = 10
        resources.ApplyResources(Me.mnuClearHistory, "mnuClearHistory")
        '
        'MnuOptions
        '
        Me.MnuOptions.Index = 11
        resources.ApplyResources(Me.MnuOptions, "MnuOptions")
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 12
        resources.ApplyResources(Me.MenuItem4, "MenuItem4")
        '
        'mnuQuit
        '
        Me.mnuQuit.Index = 13
        resources.ApplyResources(Me.mnuQuit, "mnuQuit")
        '
        'MnuReview
        '
        Me.MnuReview.Index = 1
        Me.MnuReview.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOpen, Me.mnuOpenDefEditor, Me.mnuOpenFolder, Me.mnuFileProperties, Me.mnuFilter, Me.MenuItem35})
        resources.ApplyResources(Me.MnuReview, "MnuReview")
        '
        'mnuOpen
        '
        Me.mnuOpen.Index = 0
        resources.ApplyResources(Me.mnuOpen, "mnuOpen")
        '
        'mnuOpenDefEditor
        '
        Me.mnuOpenDefEditor.Index = 1
        resources.ApplyResources(Me.mnuOpenDefEditor, "mnuOpenDefEditor")
        '
        'mnuOpenFolder
        '
        Me.mnuOpenFolder.Index = 2
        resources.ApplyResources(Me.mnuOpenFolder, "mnuOpenFolder")
        '
        'mnuFileProperties
        '
        Me.mnuFileProperties.Index = 3
        resources.ApplyResources(Me.mnuFileProperties, "mnuFileProperties")
        '
        'mnuFilter
        '
        Me.mnuFilter.Index = 4
        resources.ApplyResources(Me.mnuFilter, "mnuFilter")
        '
        'MenuItem35
        '
        Me.MenuItem35.Index = 5
        resources.ApplyResources(Me.MenuItem35, "MenuItem35")
        '
        'mnuMark
        '
        Me.mnuMark.Index = 2
        Me.mnuMark.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuSmartMarker, Me.MnuAllExceptOne, Me.mnuUnmarkedGroups, Me.MenuItem36, Me.mnuMarkSelected, Me.MnuInvertMark, Me.MnuIgnoreMark, Me.MnuClearMark})
        resources.ApplyResources(Me.mnuMark, "mnuMark")
        '
        'MnuSmartMarker
        '
        Me.MnuSmartMarker.DefaultItem = True
        Me.MnuSmartMarker.Index = 0
        resources.ApplyResources(Me.MnuSmartMarker, "MnuSmartMarker")
        '
        'MnuAllExceptOne
        '
        Me.MnuAllExceptOne.Index = 1
        resources.ApplyResources(Me.MnuAllExceptOne, "MnuAllExceptOne")
        '
        'mnuUnmarkedGroups
        '
        Me.mnuUnmarkedGroups.Index = 2
        resources.ApplyResources(Me.mnuUnmarkedGroups, "mnuUnmarkedGroups")
        '
        'MenuItem36
        '
        Me.MenuItem36.Index = 3
        resources.ApplyResources(Me.MenuItem36, "MenuItem36")
        '
        'mnuMarkSelected
        '
        Me.mnuMarkSelected.Index = 4
        resources.ApplyResources(Me.mnuMarkSelected, "mnuMarkSelected")
        '
        'MnuInvertMark
        '
        Me.MnuInvertMark.Index = 5
        resources.ApplyResources(Me.MnuInvertMark, "MnuInvertMark")
        '
        'MnuIgnoreMark
        '
        Me.MnuIgnoreMark.Index = 6
        resources.ApplyResources(Me.MnuIgnoreMark, "MnuIgnoreMark")
        '
        'MnuClearMark
        '
        Me.MnuClearMark.Index = 7
        resources.ApplyResources(Me.MnuClearMark, "MnuClearMark")
        '
        'MnuAction
        '
        Me.MnuAction.Index = 3
        Me.MnuAction.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDelete, Me.mnuMove, Me.mnuCopy, Me.mnuCompress, Me.mnuRename, Me.mnuHardLink})
        resources.ApplyResources(Me.MnuAction, "MnuAction")
        '
        'mnuDelete
        '
        Me.mnuDelete.DefaultItem = True
        Me.mnuDelete.Index = 0
        resources.ApplyResources(Me.mnuDelete, "mnuDelete")
        '
        'mnuMove
        '
        Me.mnuMove.Index = 1
        resources.ApplyResources(Me.mnuMove, "mnuMove")
        '
        'mnuCopy
        '
        Me.mnuCopy.Index = 2
        resources.ApplyResources(Me.mnuCopy, "mnuCopy")
        '
        'mnuCompress
        '
        Me.mnuCompress.Index = 3
        resources.ApplyResources(Me.mnuCompress, "mnuCompress")
        '
        'mnuRename
        '
        Me.mnuRename.Index = 4
        resources.ApplyResources(Me.mnuRename, "mnuRename")
        '
        'mnuHardLink
        '
        Me.mnuHardLink.Index = 5
        resources.ApplyResources(Me.mnuHardLink, "mnuHardLink")
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 4
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelpFile, Me.MenuItem11, Me.mnuSupport, Me.mnuHomepage, Me.mnuEmail, Me.mnuCheckUpdates, Me.MenuItem16, Me.mnuAbout})
        resources.ApplyResources(Me.MenuItem1, "MenuItem1")
        '
        'mnuHelpFile
        '
        Me.mnuHelpFile.Index = 0
        resources.ApplyResources(Me.mnuHelpFile, "mnuHelpFile")
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 1
        resources.ApplyResources(Me.MenuItem11, "MenuItem11")
        '
        'mnuSupport
        '
        Me.mnuSupport.Index = 2
        resources.ApplyResources(Me.mnuSupport, "mnuSupport")
        '
        'mnuHomepage
        '
        Me.mnuHomepage.Index = 3
        resources.ApplyResources(Me.mnuHomepage, "mnuHomepage")
        '
        'mnuEmail
        '
        Me.mnuEmail.Index = 4
        resources.ApplyResources(Me.mnuEmail, "mnuEmail")
        '
        'mnuCheckUpdates
        '
        Me.mnuCheckUpdates.Index = 5
        resources.ApplyResources(Me.mnuCheckUpdates, "mnuCheckUpdates")
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 6
        resources.ApplyResources(Me.MenuItem16, "MenuItem16")
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 7
        resources.ApplyResources(Me.mnuAbout, "mnuAbout")
        '
        'MnuMainReg
        '
        Me.MnuMainReg.Index = 5
        Me.MnuMainReg.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuReg, Me.MnuBuy})
        resources.ApplyResources(Me.MnuMainReg, "MnuMainReg")
        '
        'MnuReg
        '
        Me.MnuReg.Index = 0
        resources.ApplyResources(Me.MnuReg, "MnuReg")
        '
        'MnuBuy
        '
        Me.MnuBuy.Index = 1
        resources.ApplyResources(Me.MnuBuy, "MnuBuy")
        '
        'MnuRegister
        '
        Me.MnuRegister.Index = 0
        resources.ApplyResources(Me.MnuRegister, "MnuRegister")
        '
        'tlbMain
        '
        resources.ApplyResources(Me.tlbMain, "tlbMain")
        Me.tlbMain.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton2})
        Me.tlbMain.ImageList = Me.imlMain
        Me.tlbMain.Name = "tlbMain"
        Me.HlpMain.SetShowHelp(Me.tlbMain, CType(resources.GetObject("tlbMain.ShowHelp"), Boolean))
        '
        'ToolBarButton2
        '
        resources.ApplyResources(Me.ToolBarButton2, "ToolBarButton2")
        '
        'imlMain
        '
        Me.imlMain.ImageStream = CType(resources.GetObject("imlMain.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlMain.TransparentColor = System.Drawing.Color.Transparent
        Me.imlMain.Images.SetKeyName(0, "wi0009-48.gif")
        '
        'ToolBarButton1
        '
        resources.ApplyResources(Me.ToolBarButton1, "ToolBarButton1")
        Me.ToolBarButton1.Name = "ToolBarButton1"
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.pnlResult)
        Me.pnlMain.Controls.Add(Me.Splitter4)
        Me.pnlMain.Controls.Add(Me.Panel1)
        Me.pnlMain.Controls.Add(Me.Splitter1)
        Me.pnlMain.Controls.Add(Me.Panel2)
        Me.pnlMain.Controls.Add(Me.pnlSearch)
        resources.ApplyResources(Me.pnlMain, "pnlMain")
        Me.pnlMain.Name = "pnlMain"
        Me.HlpMain.SetShowHelp(Me.pnlMain, CType(resources.GetObject("pnlMain.ShowHelp"), Boolean))
        '
        'Splitter4
        '
        Me.Splitter4.Cursor = System.Windows.Forms.Cursors.HSplit
        resources.ApplyResources(Me.Splitter4, "Splitter4")
        Me.Splitter4.Name = "Splitter4"
        Me.HlpMain.SetShowHelp(Me.Splitter4, CType(resources.GetObject("Splitter4.ShowHelp"), Boolean))
        Me.Splitter4.TabStop = False
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.pnlPreview)
        Me.Panel1.Controls.Add(Me.Splitter3)
        Me.Panel1.Name = "Panel1"
        Me.HlpMain.SetShowHelp(Me.Panel1, CType(resources.GetObject("Panel1.ShowHelp"), Boolean))
        '
        'Splitter3
        '
        resources.ApplyResources(Me.Splitter3, "Splitter3")
        Me.Splitter3.Name = "Splitter3"
        Me.HlpMain.SetShowHelp(Me.Splitter3, CType(resources.GetObject("Splitter3.ShowHelp"), Boolean))
        Me.Splitter3.TabStop = False
        '
        'Splitter1
        '
        resources.ApplyResources(Me.Splitter1, "Splitter1")
        Me.Splitter1.Name = "Splitter1"
        Me.HlpMain.SetShowHelp(Me.Splitter1, CType(resources.GetObject("Splitter1.ShowHelp"), Boolean))
        Me.Splitter1.TabStop = False
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.Splitter2)
        Me.Panel2.Name = "Panel2"
        Me.HlpMain.SetShowHelp(Me.Panel2, CType(resources.GetObject("Panel2.ShowHelp"), Boolean))
        '
        'Splitter2
        '
        resources.ApplyResources(Me.Splitter2, "Splitter2")
        Me.Splitter2.Name = "Splitter2"
        Me.HlpMain.SetShowHelp(Me.Splitter2, CType(resources.GetObject("Splitter2.ShowHelp"), Boolean))
        Me.Splitter2.TabStop = False
        '
        'pnlSearch
        '
        resources.ApplyResources(Me.pnlSearch, "pnlSearch")
        Me.pnlSearch.MaximumSize = New System.Drawing.Size(500, 1000)
        Me.pnlSearch.Name = "pnlSearch"
        Me.HlpMain.SetShowHelp(Me.pnlSearch, CType(resources.GetObject("pnlSearch.ShowHelp"), Boolean))
        '
        'MainStatus
        '
        Me.MainStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusProgress, Me.StatusMsg})
        resources.ApplyResources(Me.MainStatus, "MainStatus")
        Me.MainStatus.Name = "MainStatus"
        Me.HlpMain.SetShowHelp(Me.MainStatus, CType(resources.GetObject("MainStatus.ShowHelp"), Boolean))
        '
        'StatusProgress
        '
        Me.StatusProgress.Name = "StatusProgress"
        resources.ApplyResources(Me.StatusProgress, "StatusProgress")
        '
        'StatusMsg
        '
        Me.StatusMsg.Name = "StatusMsg"
        resources.ApplyResources(Me.StatusMsg, "StatusMsg")
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.Name = "Button3"
        Me.HlpMain.SetShowHelp(Me.Button3, CType(resources.GetObject("Button3.ShowHelp"), Boolean))
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.HlpMain.SetShowHelp(Me.Button1, CType(resources.GetObject("Button1.ShowHelp"), Boolean))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.HlpMain.SetShowHelp(Me.Button2, CType(resources.GetObject("Button2.ShowHelp"), Boolean))
        Me.Button2.UseVisualStyleBackColor = True
        '
        'MainBgWork
        '
        Me.MainBgWork.WorkerReportsProgress = True
        Me.MainBgWork.WorkerSupportsCancellation = True
        '
        'dlgExport
        '
        resources.ApplyResources(Me.dlgExport, "dlgExport")
        '
        'MenuItem21
        '
        Me.MenuItem21.Index = -1
        resources.ApplyResources(Me.MenuItem21, "MenuItem21")
        '
        'MenuItem22
        '
        Me.MenuItem22.Index = -1
        resources.ApplyResources(Me.MenuItem22, "MenuItem22")
        '
        'MenuReg
        '
        Me.MenuReg.Index = -1
        Me.MenuReg.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuRegister})
        resources.ApplyResources(Me.MenuReg, "MenuReg")
        '
        'SaveSearchDialog
        '
        resources.ApplyResources(Me.SaveSearchDialog, "SaveSearchDialog")
        '
        'pnlResult
        '
        resources.ApplyResources(Me.pnlResult, "pnlResult")
        Me.pnlResult.CaptionText = "Search Result"
        Me.pnlResult.DBCache = Nothing
        Me.pnlResult.Name = "pnlResult"
        Me.HlpMain.SetShowHelp(Me.pnlResult, CType(resources.GetObject("pnlResult.ShowHelp"), Boolean))
        '
        'pnlPreview
        '
        resources.ApplyResources(Me.pnlPreview, "pnlPreview")
        Me.pnlPreview.MainForm = Nothing
        Me.pnlPreview.Name = "pnlPreview"
        Me.HlpMain.SetShowHelp(Me.pnlPreview, CType(resources.GetObject("pnlPreview.ShowHelp"), Boolean))
        '
        'MainForm
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.tlbMain)
        Me.Controls.Add(Me.MainStatus)
        Me.Menu = Me.MainMenu1
        Me.Name = "MainForm"
        Me.HlpMain.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.MainStatus.ResumeLayout(False)
        Me.MainStatus.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents tlbMain As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Private WithEvents imlMain As System.Windows.Forms.ImageList
    Private WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSearch As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpFile As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSupport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHomepage As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEmail As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCheckUpdates As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQuit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuRegister As System.Windows.Forms.MenuItem
    Friend WithEvents pnlResult As ResultPanel
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents MnuOptions As System.Windows.Forms.MenuItem
    Friend WithEvents MnuNewSession As System.Windows.Forms.MenuItem
    Friend WithEvents HlpMain As System.Windows.Forms.HelpProvider
    Friend WithEvents MnuMainReg As System.Windows.Forms.MenuItem
    Friend WithEvents MainStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusProgress As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents StatusMsg As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MainBgWork As System.ComponentModel.BackgroundWorker
    Friend WithEvents MnuReview As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMark As System.Windows.Forms.MenuItem
    Friend WithEvents MnuAction As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSmartMarker As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExport As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem30 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpenDefEditor As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpenFolder As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileProperties As System.Windows.Forms.MenuItem
    Friend WithEvents MnuClearMark As System.Windows.Forms.MenuItem
    Friend WithEvents MnuInvertMark As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMarkSelected As System.Windows.Forms.MenuItem
    Friend WithEvents MnuIgnoreMark As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMove As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCopy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCompress As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRename As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem35 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem36 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHardLink As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuFilter As System.Windows.Forms.MenuItem
    Friend WithEvents dlgExport As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem22 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuReg As System.Windows.Forms.MenuItem
    Friend WithEvents MnuReg As System.Windows.Forms.MenuItem
    Friend WithEvents MnuBuy As System.Windows.Forms.MenuItem
    Friend WithEvents SaveSearchDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents mnuClearHistory As System.Windows.Forms.MenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents MnuAllExceptOne As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUnmarkedGroups As System.Windows.Forms.MenuItem
    Friend WithEvents UpdateBGWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents pnlPreview As ReviewPanel
    Friend WithEvents Splitter4 As System.Windows.Forms.Splitter
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Splitter3 As System.Windows.Forms.Splitter
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
End Class
