''' <summary>
''' Main window that turns the user's chosen folders, targets, size and date filters and exclusions
''' into search arguments, runs the search on a BackgroundWorker, and then shows groups of matching
''' files in a result grid where files can be previewed, opened, marked, moved, copied, deleted or
''' hard-linked. A search panel and a report panel share one container, and only one of them is
''' visible at a time. Every result action works on one SearchDB, kept globally in MainLib.gSearchDB
''' and set up by InitDB during Load. After each marking or file action, the grid is redrawn from
''' that database through pnlResult.RefreshResult. The worker's completion handler swaps in the
''' report panel and records the elapsed time, measured from the start time that OnSearch stores.
''' </summary>
Public Class MainForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Shown while search criteria are being entered. It raises OnSearch and OnCancel, and its
    ''' definition and exclusion dialogs are created lazily, so their fields stay Nothing until the
    ''' user opens them.
    ''' </summary>
    Private mMainSearchPanel As New SearchPanel
    ''' <summary>
    ''' Shown after a search completes. Its OnBack handler returns to the search panel, and its
    ''' OnNewSearch handler resets the whole session.
    ''' </summary>
    Private mReportPanel As New ReportPanel
    ''' <summary>
    ''' Filled field by field in OnSearch and then handed to the worker as the RunWorkerAsync
    ''' argument.
    ''' </summary>
    Public MySearchArgs As SearchEngine.SearchArgs
    ''' <summary>
    ''' Points at the shared MainLib.gSearchDB once InitDB has run, so every menu handler that uses
    ''' it depends on Load having completed.
    ''' </summary>
    Dim mSearchDB As SearchDB
    ''' <summary>
    ''' Start time of the current search, set in OnSearch and subtracted from Now when the worker
    ''' completes to show the elapsed time.
    ''' </summary>
    Dim st As Date
    Dim ThumbnailSize As Integer = 168
    ''' <summary>
    ''' Progress dialog that OnDefine shows non-modally while a new filter is applied, and closes
    ''' again once RefreshResult returns.
    ''' </summary>
    Public dlgFP As dlgFilterProgress

    ''' <summary>
    ''' Win32 import. The VBByRefStr attribute marshals the path as a by-reference string, and
    ''' callers pass 0 for the RPC handle.
    ''' </summary>
    Public Declare Function SfcIsFileProtected Lib "sfc.dll" ( _
        ByVal hRpc As Int32, _
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)> ByRef ProtFileName As String _
    ) As Boolean
    Private Shared HaveScanned As Boolean

    ''' <summary>
    ''' The designer builds the controls first, because InitControls adds the panels to pnlSearch,
    ''' which must already exist.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        InitControls()
    End Sub

    ''' <summary>
    ''' Both panels go into the same pnlSearch container, and the visibility changes made elsewhere
    ''' decide which one shows. The event wiring here is the only link from the panels' buttons back
    ''' to this form.
    ''' </summary>
    Private Sub InitControls()
        pnlSearch.Controls.Add(mMainSearchPanel)
        pnlSearch.Controls.Add(mReportPanel)
        AddHandler mMainSearchPanel.OnSearch, AddressOf OnSearch
        AddHandler mMainSearchPanel.OnCancel, AddressOf OnCancel
        AddHandler mReportPanel.OnBack, AddressOf OnBack
        AddHandler mReportPanel.OnNewSearch, AddressOf OnNewSearch
    End Sub

    ''' <summary>
    ''' Resets the session: the scan flag is cleared, the search panel is shown, and the stored
    ''' match and filter settings return to their starting state. With those settings, files match
    ''' on exact content, size and extension, but not on name or date, and unique files are not
    ''' listed.
    ''' </summary>
    Private Sub NewSession()
        MainLib.gHaveScanned = False
        mMainSearchPanel.Visible = True
        mReportPanel.Visible = False
        mMainSearchPanel.NewSession()
        With My.Settings
            .MaxFileSize = -1
            .MinFileSize = -1
            .ModDate = 0
            .ModDateFrom = Date.MinValue
            .ModDateTo = Date.MinValue
            .SameExactMatch = True
            .SameFileContent = True
            .SameFileDate = False
            .SameFileExt = True
            .SameFileName = False
            .SameFileSize = True
            .SameFuzzyMatch = False
            .SameIncludeTruncated = False
            .UniqueFiles = False
        End With
    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing always proceeds; this handler never vetoes it.
        e.Cancel = False
    End Sub

    Private Sub InitReg()
        Dim regCode As New CRegCode
        ' The registration menu is visible only while CRegCode reports the program as not
        ' registered.
        MnuMainReg.Visible = (regCode.GetRegType() = CRegCode.enumRegType.rtNotReg)
    End Sub

    ''' <summary>
    ''' The SearchDB is created once, under the user's application-data folder, and then reused. If
    ''' that database still holds duplicate groups from an earlier run, the user is asked whether to
    ''' show them, and a Yes marks the session as scanned.
    ''' </summary>
    Private Sub InitDB()
        With My.Computer.FileSystem
            If MainLib.gSearchDB Is Nothing Then
                MainLib.gSearchDB = New SearchDB(.SpecialDirectories.CurrentUserApplicationData)
            End If
            mSearchDB = MainLib.gSearchDB
            If mSearchDB.GetDupeGroupCount() > 0 AndAlso MsgBox(My.Resources.DialogMessage.DB_LoadPreviousScan, MsgBoxStyle.YesNo Or MsgBoxStyle.Information Or MsgBoxStyle.MsgBoxSetForeground) = MsgBoxResult.Yes Then
                pnlResult.ShowResult(mSearchDB)
                MainLib.gHaveScanned = True
            End If
        End With
    End Sub

    ''' <summary>
    ''' Builds the current version string, asks the update service for the latest one, and prompts
    ''' when the two differ. Any inequality prompts, not only a newer version, because the two
    ''' strings are compared directly. At startup, a check is skipped if the last one was 14 days
    ''' ago or less, and any error raised while fetching the latest version ends the check silently.
    ''' </summary>
    Public Sub CheckUpdate(ByVal AtStartup As Boolean)
        Dim strCurrentVersion, strLatestVersion As String
        Dim updateService As NoCloneService.Service
        Dim strMessage As String
        With My.Application.Info.Version
            ' The build number is padded to two digits, so version 2.3.5 becomes "2.3.05". The
            ' update service's version string is compared against this exact form.
            strCurrentVersion = String.Format("{0}.{1}.{2:00}", .Major, .Minor, .Build)
            ' Both conditions are evaluated, but a check is skipped only at startup. A manual
            ' check from the menu always contacts the service.
            If Now - My.Settings.LastCheckUpdate <= New TimeSpan(14, 0, 0, 0) And AtStartup Then
                Exit Sub
            End If
            updateService = New NoCloneService.Service
            Try
                strLatestVersion = updateService.GetVersionNumber()
            Catch ex As Exception
                Exit Sub
            End Try
            If strLatestVersion <> strCurrentVersion Then
                ' Critical updates get their own message text. Both texts receive a line break and
                ' the update details for the current version as format arguments.
                If updateService.IsCriticalUpdate(strCurrentVersion) Then
                    strMessage = String.Format(My.Resources.DialogMessage.VC_UpdateCritical, vbCrLf, updateService.GetUpdateDetail(strCurrentVersion))
                Else
                    strMessage = String.Format(My.Resources.DialogMessage.VC_Update, vbCrLf, updateService.GetUpdateDetail(strCurrentVersion))
                End If
                If MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information Or MsgBoxStyle.MsgBoxSetForeground) = MsgBoxResult.Yes Then
                    My.Settings.LastCheckUpdate = Now
                    Process.Start("http://updates.example/download.asp")
                    ' The form closes once the download page has been opened; at start, once it
                    ' is shown, because Mono cannot show a form closed inside its Load.
                    If AtStartup Then
                        AddHandler Shown, Sub() Close()
                    Else
                        Close()
                    End If
                Else
                    ' Declining sets the last check to 13 days ago. The next startup then sees 13
                    ' days, which is within the 14-day window, and skips the check; a startup more
                    ' than one day later asks again.
                    My.Settings.LastCheckUpdate = Now.AddDays(-13)
                End If
            ElseIf Not AtStartup Then
                MsgBox(My.Resources.DialogMessage.VC_AlreadyUpdated, MsgBoxStyle.Information Or MsgBoxStyle.MsgBoxSetForeground)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Runs in this order: update check, registration, tip of the day, panel reset, database load,
    ''' help file. The update check comes first so that a startup close can be scheduled for when
    ''' the form is shown. Any exception in the later steps is reported with its full text, and the
    ''' rest of Load is skipped.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        CheckUpdate(True)
        Try
            RegHelper.CheckReg()
            InitReg()
            ' The tip of the day shows until its "Show Tips at Startup" box is cleared.
            gUserSettings.ShowAtStartup = CShort(GetSetting(My.Application.Info.Title, "Options", "Show Tips at Startup", "1"))
            If gUserSettings.ShowAtStartup <> 0 Then
                Dim frm As New frmTip
                frm.ShowDialog()
            End If
            MainLib.gHaveScanned = False
            mMainSearchPanel.Dock = DockStyle.Fill
            mReportPanel.Dock = DockStyle.Fill
            mReportPanel.Visible = False
            MySearchArgs = Nothing
            mMainSearchPanel.NewSession()
            InitDB()
            ' The help file is expected next to the executable.
            HlpMain.HelpNamespace = Microsoft.VisualBasic.Compatibility.VB6.Support.GetPath() & "\NoClone.chm"
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Builds the path array with the search-panel folders first and the targets after them.
    ''' Example: 2 folders and 1 target give intTotal 3. Indexes 0 and 1 come from lstPath with
    ''' SearchMaster False, because a target exists, and index 2 comes from lstTarget with
    ''' SearchMaster True. The method then reads size and date limits from the definition dialog and
    ''' exclusions from the exclusion dialog, using defaults for whichever dialog was never opened.
    ''' </summary>
    Private Sub OnSearch(ByVal sender As Object, ByVal e As System.EventArgs)
        MainLib.gHaveScanned = True
        AppLogHelper.LogSearchStart()
        st = Now
        Dim i, j As Integer
        Dim arrPath() As SearchEngine.SearchPath
        Dim strProgramFiles, strWinDir As String
        Dim intTotal As Integer = mMainSearchPanel.lstPath.Items.Count + mMainSearchPanel.lstTarget.Items.Count
        ReDim arrPath(intTotal - 1)
        For i = 0 To mMainSearchPanel.lstPath.Items.Count - 1
            arrPath(i).Path = mMainSearchPanel.lstPath.Items(i).Text
            ' A list item's image index doubles as its source type. Email sources also carry an
            ' entry id in the item's Tag.
            arrPath(i).SourceType = CType(mMainSearchPanel.lstPath.Items(i).ImageIndex, SearchEngine.enumSourceType)
            If arrPath(i).SourceType = SearchEngine.enumSourceType.Emails Then
                arrPath(i).EntryId = CLng(mMainSearchPanel.lstPath.Items(i).Tag)
            End If
            arrPath(i).Subfolder = (mMainSearchPanel.lstPath.Items(i).SubItems(1).Text = Resource.MyLoadResString(Resource.Common_Yes))
            ' Folders are search masters only when the target list is empty. With targets present,
            ' only the target entries are masters.
            arrPath(i).SearchMaster = False Or mMainSearchPanel.lstTarget.Items.Count = 0
        Next
        ' After the first loop, i equals lstPath's item count, so j continues filling the array
        ' right after the folder entries. The expression j - i maps each slot back to a target
        ' item starting at 0.
        For j = i To intTotal - 1
            arrPath(j).Path = mMainSearchPanel.lstTarget.Items(j - i).Text
            arrPath(j).SourceType = CType(mMainSearchPanel.lstTarget.Items(j - i).ImageIndex, SearchEngine.enumSourceType)
            If arrPath(j).SourceType = SearchEngine.enumSourceType.Emails Then
                arrPath(j).EntryId = CLng(mMainSearchPanel.lstTarget.Items(j - i).Tag)
            End If
            arrPath(j).Subfolder = (mMainSearchPanel.lstTarget.Items(j - i).SubItems(1).Text = Resource.MyLoadResString(Resource.Common_Yes))
            arrPath(j).SearchMaster = True
        Next
        MySearchArgs.PathList = arrPath
        MySearchArgs.StartDate = Nothing
        MySearchArgs.EndDate = Nothing
        With mMainSearchPanel.mdlgDefine
            If mMainSearchPanel.mdlgDefine IsNot Nothing Then
                ' The size boxes hold kilobytes. "1.5" becomes 1.5 × 1024 = 1536 bytes. A blank
                ' box gives -1 for the minimum and Long.MaxValue for the maximum, so no bound
                ' applies.
                If .txtMinSz.Text = "" Then
                    MySearchArgs.MinSize = -1
                Else
                    MySearchArgs.MinSize = CLng(CDbl(.txtMinSz.Text) * 1024)
                End If
                If .txtMaxSz.Text = "" Then
                    MySearchArgs.MaxSize = Long.MaxValue
                Else
                    MySearchArgs.MaxSize = CLng(CDbl(.txtMaxSz.Text) * 1024)
                End If
                ' In last-date mode, the start date comes from cmbDate's Tag, and only when an
                ' entry other than the first is selected. In range mode, each picker contributes
                ' only if its check box is ticked, and the time of day is dropped.
                If .RadLastDate.Checked Then
                    If .cmbDate.SelectedIndex <> 0 Then
                        MySearchArgs.StartDate = CDate(.cmbDate.Tag)
                    End If
                Else
                    If .DateFrom.Checked Then
                        MySearchArgs.StartDate = .DateFrom.Value.Date
                    End If
                    If .DateTo.Checked Then
                        MySearchArgs.EndDate = .DateTo.Value.Date
                    End If
                End If
            Else
                MySearchArgs.MinSize = -1
                MySearchArgs.MaxSize = Long.MaxValue
            End If
        End With
        StatusProgress.Visible = True
        strProgramFiles = My.Computer.FileSystem.SpecialDirectories.ProgramFiles.ToLower()
        If Environment.GetEnvironmentVariable("SystemRoot") Is Nothing Then
            strWinDir = Environment.GetEnvironmentVariable("windir").ToLower()
        Else
            strWinDir = Environment.GetEnvironmentVariable("SystemRoot").ToLower()
        End If
        If mMainSearchPanel.mdlgExclusion IsNot Nothing Then
            With mMainSearchPanel.mdlgExclusion
                ' The Program Files and Windows paths are lowercased and added only when absent.
                ' They stay in the dialog's list, so repeated searches do not duplicate them.
                If .chkProtectSystemFiles.Checked Then
                    With .LstExclude.Items
                        If Not .Contains(strProgramFiles) Then
                            .Add(strProgramFiles)
                        End If
                        If Not .Contains(strWinDir) Then
                            .Add(strWinDir)
                        End If
                    End With
                End If
                ' The exclusion array is resized to the list's count, and the entries are then
                ' copied across in order.
                ReDim MySearchArgs.ExclFolders(.LstExclude.Items.Count - 1)
                .LstExclude.Items.CopyTo(MySearchArgs.ExclFolders, 0)
            End With
        Else
            ' Without the exclusion dialog, both system folders are always excluded, with a
            ' wildcard suffix.
            ReDim MySearchArgs.ExclFolders(1)
            MySearchArgs.ExclFolders(0) = strProgramFiles & "\*.*"
            MySearchArgs.ExclFolders(1) = strWinDir & "\*.*"
        End If
        If mMainSearchPanel.mdlgExclusion IsNot Nothing Then
            ' The dialog's check box excludes hidden files, so its value is inverted here.
            MySearchArgs.IncludedHidden = Not mMainSearchPanel.mdlgExclusion.chkHidden.Checked
        Else
            MySearchArgs.IncludedHidden = False
        End If
        ' The grid is disabled while the worker fills the database that backs it.
        pnlResult.dgvResult.Enabled = False
        ' RunWorkerAsync throws InvalidOperationException if a search is already running, so the
        ' menu and the toolbar start none then.
        MainBgWork.RunWorkerAsync(MySearchArgs)
    End Sub

    ''' <summary>
    ''' After the user confirms, CancelAsync only sets the worker's cancellation flag, so the search
    ''' stops when the search code observes it. The Cancel button is disabled so the request cannot
    ''' be repeated.
    ''' </summary>
    Private Sub OnCancel(ByVal sender As Object, ByVal e As System.EventArgs)
        If MsgBox(My.Resources.DialogMessage.DC_Cancel, MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            MainBgWork.CancelAsync()
            mMainSearchPanel.BtnCancel.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread. A new SearchSession gets the worker, for progress and
    ''' cancellation, and the event arguments, which carry MySearchArgs. It therefore must not touch
    ''' the form's controls directly.
    ''' </summary>
    Private Sub MainBgWork_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles MainBgWork.DoWork
        Dim session As SearchSession
        Dim worker As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)
        session = New SearchSession
        session.DoSearch(worker, e)
    End Sub

    ''' <summary>
    ''' Raised on the UI thread. The percentage drives the status progress bar, and a non-null
    ''' UserState is shown as the status text.
    ''' </summary>
    Private Sub MainBgWork_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles MainBgWork.ProgressChanged
        StatusProgress.Value = e.ProgressPercentage
        If e.UserState IsNot Nothing Then
            StatusMsg.Text = CStr(e.UserState)
        End If
    End Sub

    ''' <summary>
    ''' Raised after normal completion, cancellation or failure alike. The stored results are shown
    ''' in every case, and a failure's error after them.
    ''' </summary>
    Private Sub MainBgWork_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles MainBgWork.RunWorkerCompleted
        ' The results are shown before the panels are swapped, so the report appears over a grid
        ' that is already filled.
        pnlResult.ShowResult(mSearchDB)
        MemoryHelper.TrimDownMemory()
        StatusMsg.Text = String.Format(My.Resources.DialogMessage.MF_TimeElapse, (Now - st).ToString())
        mMainSearchPanel.BtnCancel.Visible = False
        mMainSearchPanel.BtnSearch.Visible = True
        mMainSearchPanel.Visible = False
        mReportPanel.Visible = True
        StatusProgress.Visible = False
        AppLogHelper.LogSearchComplete()
        ' The {0} placeholder in the label's text is filled with the number of errors logged
        ' during the search.
        mReportPanel.lblReport.Text = String.Format(mReportPanel.lblReport.Text, AppLogHelper.GetNumOfError)
        mReportPanel.RefreshSearchCriteria()
        If e.Error IsNot Nothing Then MsgBox(e.Error.Message)
    End Sub

    ''' <summary>
    ''' Returns to the search panel with the path list visible, keeping the current results.
    ''' </summary>
    Private Sub OnBack(ByVal sender As Object, ByVal e As System.EventArgs)
        mReportPanel.Visible = False
        mMainSearchPanel.Visible = True
        mMainSearchPanel.pnlPaths.Visible = True
    End Sub

    Private Sub OnNewSearch(ByVal sender As Object, ByVal e As System.EventArgs)
        NewSession()
    End Sub

    ''' <summary>
    ''' Previews the first selected row only. JPEG, GIF and BMP files get a resized thumbnail, DOC,
    ''' TXT and RTF files a text-based thumbnail, and anything else, or a missing file, clears the
    ''' preview. Nothing happens unless the grid has a FolderPath column.
    ''' </summary>
    Public Sub LoadPreview()
        Dim arrImageExt(), arrTextExt() As String
        Dim strFile As String
        Dim row As DataGridViewRow
        arrImageExt = New String() {".jpg", ".jpeg", ".gif", ".bmp"}
        arrTextExt = New String() {".doc", ".txt", ".rtf"}
        If pnlResult.dgvResult.SelectedRows.Count > 0 AndAlso pnlResult.dgvResult.Columns.Contains("FolderPath") Then
            row = pnlResult.dgvResult.SelectedRows(0)
            ' FolderPath and FileName are joined with a backslash to form the full path.
            strFile = CStr(row.Cells("FolderPath").Value & "\" & row.Cells("FileName").Value)
            ' The thumbnail shown so far is released once another one, or none, replaces it.
            Dim OldImage As Image = pnlPreview.PicPreview.Image
            If My.Computer.FileSystem.FileExists(strFile) Then
                If Array.IndexOf(arrImageExt, IO.Path.GetExtension(strFile).ToLower()) >= 0 Then
                    Try
                        pnlPreview.PicPreview.Image = ImageHelper.GetResizedThumbnail(strFile)
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                ElseIf Array.IndexOf(arrTextExt, IO.Path.GetExtension(strFile).ToLower()) >= 0 Then
                    Try
                        pnlPreview.PicPreview.Image = ImageHelper.GetThumbnailFromText(strFile)
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                Else
                    pnlPreview.PicPreview.Image = Nothing
                End If
            Else
                pnlPreview.PicPreview.Image = Nothing
            End If
            ' Only an image that has really been replaced is disposed, so the image still on
            ' display is never freed.
            If OldImage IsNot Nothing AndAlso OldImage IsNot pnlPreview.PicPreview.Image Then OldImage.Dispose()
        End If
    End Sub

    Private Sub pnlResult_OnSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlResult.OnSelectedIndexChanged
        ' Thumbnails are built only while the preview box is visible, which avoids file reads on
        ' every selection change.
        If Not pnlPreview.PicPreview.Visible Then
            Exit Sub
        End If
        LoadPreview()
    End Sub

    Private Sub MnuNewSession_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuNewSession.Click
        NewSession()
    End Sub

    Private Sub MnuOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuOptions.Click
        Dim frm As New frmOptions
        frm.ShowDialog()
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim frm As New AboutForm
        frm.Show()
    End Sub

    Private Sub mnuCheckUpdates_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCheckUpdates.Click
        ChkUpdate()
    End Sub

    ''' <summary>
    ''' Wraps the manual update check so that any exception, including one from the dialog or page
    ''' opening, becomes a message box.
    ''' </summary>
    Private Sub ChkUpdate()
        Try
            CheckUpdate(False)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub mnuHomepage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHomepage.Click
        Try
            Dim hwnd As IntPtr
            ' The URL resource is looked up by the name "str" followed by the resource id. The
            ' window handle is passed as a 32-bit value.
            Dim url As Object = My.Resources.ResourceManager.GetString("str" & Resource.IDR_HOMEPAGE)
            hwnd = Me.Handle
            MainLib.NavigateURL(url, hwnd.ToInt32())
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub mnuSupport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSupport.Click
        Try
            Dim hwnd As IntPtr
            Dim url As Object = My.Resources.ResourceManager.GetString("str" & Resource.IDR_SUPPORT_FORUM)
            hwnd = Me.Handle
            MainLib.NavigateURL(url, hwnd.ToInt32())
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub mnuHelpFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelpFile.Click
        Dim hwnd As IntPtr = IntPtr.Zero
        ' Opens the quick-start topic inside the help file located in the executable's folder.
        Dim strHelpTopic As String = Application.StartupPath & "\NoClone.chm::/quickstart.htm"
        modHelp.HTMLHelp_BaseCall(hwnd, strHelpTopic, 0, 0)
    End Sub

    Private Sub MnuSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuSearch.Click
        ' A search that runs goes on; it is stopped with the search panel's Cancel.
        If MainBgWork.IsBusy Then Exit Sub
        ' The panel prepares its state before OnSearch reads its lists.
        mMainSearchPanel.InitSearch()
        OnSearch(sender, e)
    End Sub

    Private Sub MnuBuy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuBuy.Click
        RegHelper.BuyOnline()
    End Sub

    Private Sub MnuReg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuReg.Click
        Dim frm As New RegForm
        ' The registration menu is hidden only when the registration dialog returns OK.
        MnuMainReg.Visible = Not (frm.ShowDialog() = DialogResult.OK)
    End Sub

    Private Sub mnuEmail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEmail.Click
        Try
            ' Opens the default mail client with the resource address and a fixed subject.
            ' Failures go to the error reporter rather than a message box.
            Process.Start("mailto:" & My.Resources.IDR_EMAIL & "?subject=NoClone feedback")
        Catch ex As Exception
            ExpHelper.ErrorReport(ex)
        End Try
    End Sub

    Private Sub mnuQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuQuit.Click
        Me.Close()
    End Sub

    Private Sub pnlPreview_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlPreview.Resize
    End Sub

    Private Sub MnuSmartMarker_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuSmartMarker.Click
        DoSmartMarker()
    End Sub

    Private Sub MnuClearMark_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuClearMark.Click
        ' Each marking command shows a wait message, repaints the form before the blocking
        ' database call, then redraws the grid and shows Done.
        StatusMsg.Text = My.Resources.DialogMessage.MF_WaitWhileMarking
        Me.Refresh()
        mSearchDB.ClearMarks()
        pnlResult.RefreshResult(mSearchDB, False, Nothing)
        StatusMsg.Text = My.Resources.DialogMessage.MF_Done
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        DoSaveSpace()
    End Sub

    Private Sub mnuMove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMove.Click
        ' Move, copy, delete and hard-link all use FileActionForm on the same database. The grid
        ' is reloaded only when the form returns Yes.
        Dim frm As New FileActionForm(FileActionForm.enumOpType.OpTypeMove, mSearchDB)
        If frm.ShowDialog() = DialogResult.Yes Then
            pnlResult.RefreshResult(mSearchDB, True, Nothing)
        End If
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        Dim frm As New FileActionForm(FileActionForm.enumOpType.OpTypeCopy, mSearchDB)
        If frm.ShowDialog() = DialogResult.Yes Then
            pnlResult.RefreshResult(mSearchDB, True, Nothing)
        End If
    End Sub

    Private Sub mnuOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOpen.Click
        Dim strFile As String
        Dim row As DataGridViewRow
        Try
            If pnlResult.dgvResult.SelectedRows.Count > 0 Then
                ' Selecting 8 or more rows asks for confirmation first. Answering No opens
                ' nothing. Files missing on disk are skipped.
                If pnlResult.dgvResult.SelectedRows.Count >= 8 AndAlso MsgBox(String.Format(My.Resources.DialogMessage.MF_OpenManyFiles, pnlResult.dgvResult.SelectedRows.Count), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then
                    Exit Sub
                End If
                For Each row In pnlResult.dgvResult.SelectedRows
                    strFile = IO.Path.Combine(CStr(row.Cells("FolderPath").Value), CStr(row.Cells("FileName").Value))
                    If IO.File.Exists(strFile) Then
                        Process.Start(strFile)
                    End If
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub mnuOpenFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOpenFolder.Click
        Dim strFolder As String
        Dim row As DataGridViewRow
        Try
            If pnlResult.dgvResult.SelectedRows.Count > 0 Then
                If pnlResult.dgvResult.SelectedRows.Count >= 8 AndAlso MsgBox(String.Format(My.Resources.DialogMessage.MF_OpenManyFiles, pnlResult.dgvResult.SelectedRows.Count), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then
                    Exit Sub
                End If
                For Each row In pnlResult.dgvResult.SelectedRows
                    strFolder = CStr(row.Cells("FolderPath").Value)
                    ' Opens each selected row's folder, without checking that it exists. An error
                    ' stops the loop at that row.
                    Process.Start(strFolder)
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub mnuOpenDefEditor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOpenDefEditor.Click
        Dim strEditor, strFile As String
        Dim row As DataGridViewRow
        Try
            If pnlResult.dgvResult.SelectedRows.Count > 0 Then
                If pnlResult.dgvResult.SelectedRows.Count >= 8 AndAlso MsgBox(String.Format(My.Resources.DialogMessage.MF_OpenManyFiles, pnlResult.dgvResult.SelectedRows.Count), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then
                    Exit Sub
                End If
                For Each row In pnlResult.dgvResult.SelectedRows
                    ' Notepad is taken from the Windows folder. The file path is quoted so that
                    ' spaces survive as one argument.
                    strEditor = IO.Path.Combine(Environment.GetEnvironmentVariable("windir"), "notepad.exe")
                    strFile = IO.Path.Combine(CStr(row.Cells("FolderPath").Value), CStr(row.Cells("FileName").Value))
                    If IO.File.Exists(strFile) Then
                        Process.Start(strEditor, " """ & strFile & """")
                    End If
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub mnuFileProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileProperties.Click
        Dim strFile As String
        Dim row As DataGridViewRow
        Try
            If pnlResult.dgvResult.SelectedRows.Count > 0 Then
                If pnlResult.dgvResult.SelectedRows.Count >= 8 AndAlso MsgBox(String.Format(My.Resources.DialogMessage.MF_OpenManyFiles, pnlResult.dgvResult.SelectedRows.Count), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then
                    Exit Sub
                End If
                For Each row In pnlResult.dgvResult.SelectedRows
                    strFile = IO.Path.Combine(CStr(row.Cells("FolderPath").Value), CStr(row.Cells("FileName").Value))
                    If IO.File.Exists(strFile) Then
                        PropPage.ShowProperties(0, strFile)
                    End If
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Collects the FileId of every selected row and marks them all in one database call. The
    ''' grid's memory cache is then invalidated so that the redraw reads the new marks instead of
    ''' cached values.
    ''' </summary>
    Private Sub mnuMarkSelected_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMarkSelected.Click
        StatusMsg.Text = My.Resources.DialogMessage.MF_WaitWhileMarking
        Me.Refresh()
        Dim arrFileId() As String
        Dim intIndex As Integer
        Dim row As DataGridViewRow
        Try
            If pnlResult.dgvResult.SelectedRows.Count > 0 Then
                ReDim arrFileId(pnlResult.dgvResult.SelectedRows.Count - 1)
                For Each row In pnlResult.dgvResult.SelectedRows
                    arrFileId(intIndex) = CStr(row.Cells("FileId").Value)
                    intIndex += 1
                Next
                mSearchDB.MarkSelected(True, arrFileId)
                pnlResult.memoryCache.Invalidate()
                pnlResult.dgvResult.Refresh()
                pnlResult.UpdateNumOfMarked()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Done is shown even when marking failed and an error was displayed.
        StatusMsg.Text = My.Resources.DialogMessage.MF_Done
    End Sub

    Private Sub MnuInvertMark_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuInvertMark.Click
        StatusMsg.Text = My.Resources.DialogMessage.MF_WaitWhileMarking
        Me.Refresh()
        mSearchDB.InvertMarks()
        pnlResult.RefreshResult(mSearchDB, False, Nothing)
        StatusMsg.Text = My.Resources.DialogMessage.MF_Done
    End Sub

    Private Sub MnuHardLink_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHardLink.Click
        Dim frm As New FileActionForm(FileActionForm.enumOpType.OpTypeHardLink, mSearchDB)
        If frm.ShowDialog() = DialogResult.Yes Then
            pnlResult.RefreshResult(mSearchDB, True, Nothing)
        End If
    End Sub

    Private Sub mnuFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFilter.Click
        OnDefine()
    End Sub

    ''' <summary>
    ''' The grid is redrawn only when the marker dialog returns OK.
    ''' </summary>
    Public Sub DoSmartMarker()
        Dim frm As New SmartMarkerForm(mSearchDB)
        If frm.ShowDialog() = DialogResult.OK Then
            pnlResult.RefreshResult(mSearchDB, False, Nothing)
        End If
    End Sub

    Public Sub DoSaveSpace()
        Dim frm As New FileActionForm(FileActionForm.enumOpType.OpTypeDel, mSearchDB)
        If frm.ShowDialog() = DialogResult.Yes Then
            pnlResult.RefreshResult(mSearchDB, True, Nothing)
        End If
    End Sub

    Public Property SearchSession() As SearchSession
        Get
            Return Nothing
        End Get
        Set(ByVal value As SearchSession)
        End Set
    End Property

    ''' <summary>
    ''' The definition dialog is created once and kept on the search panel, so OnSearch later reads
    ''' the same values. Only OK applies the filter, while the progress dialog is shown.
    ''' </summary>
    Public Sub OnDefine()
        If mMainSearchPanel.mdlgDefine Is Nothing Then
            mMainSearchPanel.mdlgDefine = New DlgDefine
        End If
        mMainSearchPanel.mdlgDefine.ShowDialog()
        If mMainSearchPanel.mdlgDefine.DialogResult = DialogResult.OK Then
            dlgFP = New dlgFilterProgress
            dlgFP.Show()
            RefreshResult()
            dlgFP.Close()
        End If
    End Sub

    ''' <summary>
    ''' Builds filter criteria from the definition dialog. Blank size boxes give -1, and the text is
    ''' otherwise passed as typed. The date pickers count only in range mode and when ticked;
    ''' otherwise IIf yields Nothing, which CDate turns into Date.MinValue. The grid is reloaded
    ''' only when DlgDefine reports no changed definition.
    ''' </summary>
    Public Sub RefreshResult()
        Dim criteria As SearchDB.FilterCriteria
        criteria.MaxFileSize = CLng(IIf(Not (mMainSearchPanel.mdlgDefine.txtMaxSz.Text = ""), mMainSearchPanel.mdlgDefine.txtMaxSz.Text, -1))
        criteria.MinFileSize = CLng(IIf(Not (mMainSearchPanel.mdlgDefine.txtMinSz.Text = ""), mMainSearchPanel.mdlgDefine.txtMinSz.Text, -1))
        criteria.FromDate = CDate(IIf(mMainSearchPanel.mdlgDefine.DateFrom.Checked And mMainSearchPanel.mdlgDefine.RadDateRange.Checked, mMainSearchPanel.mdlgDefine.DateFrom.Value, Nothing))
        criteria.ToDate = CDate(IIf(mMainSearchPanel.mdlgDefine.DateTo.Checked And mMainSearchPanel.mdlgDefine.RadDateRange.Checked, mMainSearchPanel.mdlgDefine.DateTo.Value, Nothing))
        If Not mMainSearchPanel.mdlgDefine.RadDateRange.Checked Then
            ' In last-date mode, the combo index sets UntilDate: 1 gives a day before now, 2 a
            ' week, 3 a month, 4 a year. Index 0 or any other value gives no limit.
            Select Case mMainSearchPanel.mdlgDefine.cmbDate.SelectedIndex
                Case 1
                    criteria.UntilDate = Now.AddDays(-1)
                Case 2
                    criteria.UntilDate = Now.AddDays(-7)
                Case 3
                    criteria.UntilDate = Now.AddMonths(-1)
                Case 4
                    criteria.UntilDate = Now.AddYears(-1)
                Case Else
                    criteria.UntilDate = Nothing
            End Select
        Else
            criteria.UntilDate = Nothing
        End If
        mSearchDB.FilterExpression = CStr(mSearchDB.BuildFilterExpress(criteria))
        If Not DlgDefine.HasChangedDefinition Then
            pnlResult.RefreshResult(mSearchDB, True, Nothing)
        End If
    End Sub

    Private Sub mnuExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExport.Click
        If dlgExport.ShowDialog() = DialogResult.OK Then
            ' FilterIndex counts from 1. Subtracting 1 maps the second filter entry, for example,
            ' to export type 1.
            ExportHelper.Export(dlgExport.FileName, CType(dlgExport.FilterIndex - 1, ExportHelper.EnumExportType))
        End If
    End Sub

    Private Sub dlgExport_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dlgExport.FileOk
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dtStart As Date = Now
        mSearchDB.tester()
        Dim dtEnd As Date = Now
        MsgBox((dtEnd - dtStart).ToString())
    End Sub

    Private Sub pnlPreview_Load(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub MnuAction_Select(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuAction.Select
        ' Move, copy and delete are enabled only when the grid has rows and at least one file is
        ' marked.
        Dim blnEnabled As Boolean = mSearchDB.GetNumberOfMarkedFile() > 0 And pnlResult.dgvResult.RowCount > 0
        mnuMove.Enabled = blnEnabled
        mnuCopy.Enabled = blnEnabled
        mnuDelete.Enabled = blnEnabled
    End Sub

    Private Sub mnuMark_Select(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMark.Select
        Dim blnHasCriteria As Boolean
        Dim blnHasResult As Boolean = pnlResult.dgvResult.RowCount > 0
        ' Smart marking and all-except-one also need at least one of the five "same" criteria
        ' switched on, because without one there is nothing to compare by.
        blnHasCriteria = My.Settings.SameFileContent Or My.Settings.SameFileDate Or My.Settings.SameFileExt Or My.Settings.SameFileName Or My.Settings.SameFileSize
        MnuSmartMarker.Enabled = blnHasResult And blnHasCriteria
        MnuClearMark.Enabled = blnHasResult
        mnuMarkSelected.Enabled = blnHasResult
        MnuInvertMark.Enabled = blnHasResult
        MnuAllExceptOne.Enabled = blnHasResult And blnHasCriteria
        mnuUnmarkedGroups.Enabled = blnHasResult
    End Sub

    Private Sub MnuReview_Select(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuReview.Select
        Dim blnEnabled As Boolean = pnlResult.dgvResult.RowCount > 0
        mnuOpen.Enabled = blnEnabled
        mnuOpenDefEditor.Enabled = blnEnabled
        mnuOpenFolder.Enabled = blnEnabled
        mnuFileProperties.Enabled = blnEnabled
    End Sub

    ''' <summary>
    ''' Export is offered only when the grid has rows.
    ''' </summary>
    Private Sub MenuItem2_Select(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem2.Select
        Dim blnEnabled As Boolean = pnlResult.dgvResult.RowCount > 0
        mnuExport.Enabled = blnEnabled
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        ' The save dialog is created on first use and opens in Documents. Saving copies the
        ' database file from the program folder to the chosen path, overwriting any existing file.
        If SaveSearchDialog Is Nothing Then
            SaveSearchDialog = New SaveFileDialog
            SaveSearchDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        End If
        If SaveSearchDialog.ShowDialog() <> DialogResult.OK Then
            Exit Sub
        End If
        Dim strFile As String = SaveSearchDialog.FileName
        My.Computer.FileSystem.CopyFile(Application.StartupPath & "\noclone.noclone", strFile, True)
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim dlg As New OpenFileDialog
        dlg.ShowDialog()
        Dim strFile As String = dlg.FileName
        MsgBox(strFile & ":" & CStr(SfcIsFileProtected(0, strFile)))
    End Sub

    ''' <summary>
    ''' Each of the three history lists is cleared only if it exists. The panel then reloads its
    ''' lists from the emptied settings.
    ''' </summary>
    Private Sub mnuClearHistory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClearHistory.Click
        With My.Settings
            If .PathListHistory IsNot Nothing Then
                .PathListHistory.Clear()
            End If
            If .FileTypeHistory IsNot Nothing Then
                .FileTypeHistory.Clear()
            End If
            If .SmartMarkerHistory IsNot Nothing Then
                .SmartMarkerHistory.Clear()
            End If
        End With
        mMainSearchPanel.RefreshHistory()
    End Sub

    Private Sub Button1_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        My.Settings.LastCheckUpdate = New Date(2005, 9, 1)
    End Sub

    Private Sub MnuAllExceptOne_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuAllExceptOne.Click
        StatusMsg.Text = My.Resources.DialogMessage.MF_WaitWhileMarking
        Me.Refresh()
        mSearchDB.MarkAllExceptOne()
        pnlResult.RefreshResult(mSearchDB, False, Nothing)
        StatusMsg.Text = My.Resources.DialogMessage.MF_Done
    End Sub

    Private Sub tlbMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMain.ButtonClick
        ' Toolbar clicks are ignored while a search runs. Otherwise the search panel handles them
        ' as its own search events.
        If MainBgWork.IsBusy Then Exit Sub
        mMainSearchPanel.SearchEvent(sender, e)
    End Sub

    Private Sub mnuUnmarkedGroups_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUnmarkedGroups.Click
        StatusMsg.Text = My.Resources.DialogMessage.MF_WaitWhileMarking
        Me.Refresh()
        mSearchDB.MarkAllUnSelectedGroups()
        pnlResult.RefreshResult(mSearchDB, False, Nothing)
        StatusMsg.Text = My.Resources.DialogMessage.MF_Done
    End Sub

    Private Sub UpdateBGWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles UpdateBGWorker.DoWork
    End Sub
End Class
