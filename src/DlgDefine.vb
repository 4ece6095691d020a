''' <summary>
''' Dialog that defines how a file search matches and filters files: which attributes must agree,
''' size limits and a modification-date window. On load it applies the first preset, then
''' LoadSettings copies My.Settings into the controls, and finally the change flag and rescan notice
''' are cleared. After that, any criteria change (by hand, by preset or by restoring defaults) sets
''' HasChangedDefinition and shows LabelNotice. OK validates the two size boxes and writes every
''' control back to My.Settings. If the definition changed after a scan and MainForm.MainBgWork is
''' idle, OK also starts a post-scan run with a new SearchArgs.
''' </summary>
Public Class DlgDefine

    ''' <summary>
    ''' Values are compared against LstPredefined.SelectedIndex, so the list items must appear in
    ''' this numeric order, with the same-name preset at position 1 before the large-duplicate
    ''' preset.
    ''' </summary>
    Private Enum DefineType
        ExactDupesFiles = 0
        SameNameExactDupeFiles = 1
        LargeDupeFiles = 2
        LargeFiles = 3
        ZeroSizeFile = 4
        AllFiles = 5
    End Enum

    ''' <summary>
    ''' Shared, so the value outlives a single dialog instance. DlgDefine_Load resets it, the
    ''' checkbox handlers set it, and OK_Button_Click reads it to decide on a rescan.
    ''' </summary>
    Public Shared HasChangedDefinition As Boolean

    ''' <summary>
    ''' BackgroundWorker1's progress and completion handlers dereference this, so it must refer to
    ''' an open progress dialog before the worker reports.
    ''' </summary>
    Private mdlgProgress As dlgProgress


    Private mMySearchArgs As SearchEngine.SearchArgs

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Validate the inputs
        Try
            ' The converted value is discarded; only the exception matters. For example, "12a" or
            ' a number beyond Int64 range shows the message, focuses the box and keeps the dialog
            ' open. An empty box skips the check.
            If txtMinSz.Text <> "" Then
                System.Convert.ToInt64(txtMinSz.Text)
            End If
        Catch ex As Exception
            MsgBox(My.Resources.DialogMessage.DD_InvalidMin)
            txtMinSz.Focus()
            Exit Sub
        End Try

        Try
            If txtMaxSz.Text <> "" Then
                System.Convert.ToInt64(txtMaxSz.Text)
            End If
        Catch ex As Exception
            MsgBox(My.Resources.DialogMessage.DD_InvalidMax)
            txtMaxSz.Focus()
            Exit Sub
        End Try

        ' Store the settings 
        My.Settings.SameExactMatch = OptExact.Checked
        My.Settings.SameFileContent = chkFileContent.Checked
        My.Settings.SameFileDate = ChkDateModified.Checked
        My.Settings.SameFileExt = chkSameFileExt.Checked
        My.Settings.SameFileName = chkFilename.Checked
        My.Settings.SameFileSize = chkFileSize.Checked
        My.Settings.SameFuzzyMatch = OptFuzzy.Checked
        My.Settings.SameIncludeTruncated = ChkTruncatedFile.Checked
        My.Settings.UniqueFiles = RadUnique.Checked
        My.Settings.StoreSearchCriteria = ChkRememberSetting.Checked

        ' Both IIf branches are evaluated, and the text is converted implicitly to the setting's
        ' type. An empty box is stored as -1, meaning no limit, and LoadSettings turns -1 back
        ' into an empty box; "0" is kept as 0.
        My.Settings.MaxFileSize = IIf(txtMaxSz.Text <> "", txtMaxSz.Text, -1)
        My.Settings.MinFileSize = IIf(txtMinSz.Text <> "", txtMinSz.Text, -1)
        ' Set date criteria

        If RadLastDate.Checked = True Then
            ' The combo index doubles as the mode marker: -1 means date-range mode. In last-date
            ' mode the stored From/To values are left as they were.
            My.Settings.ModDate = cmbDate.SelectedIndex
        Else
            My.Settings.ModDate = -1
            If DateFrom.Checked = True Then
                My.Settings.ModDateFrom = DateFrom.Value
            Else
                ' DateTime.MinValue records an unticked bound; LoadSettings then leaves the
                ' picker's value alone.
                My.Settings.ModDateFrom = DateTime.MinValue
            End If

            If DateTo.Checked = True Then
                My.Settings.ModDateTo = DateTo.Value
            Else
                My.Settings.ModDateTo = DateTime.MinValue
            End If
        End If


        'If user has changed definition after scanning, re-scan or refresh 
        ' RunWorkerAsync throws InvalidOperationException if MainBgWork is already busy, so no
        ' rescan starts while a search runs.
        If HasChangedDefinition And gHaveScanned = True And Not MainForm.MainBgWork.IsBusy Then
            ' A new SearchArgs with only PostScan set is passed; the dialog's own mMySearchArgs
            ' field is not used here.
            Dim mMySchArgs = New SearchEngine.SearchArgs
            mMySchArgs.PostScan = True
            MainForm.MainBgWork.RunWorkerAsync(mMySchArgs)
        End If


        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub chkFileContent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFileContent.CheckedChanged
        ' If filecontent is checked, no need to check file size
        chkFileSize.Enabled = (Not chkFileContent.Checked)
        ' Forcing the size box on and locking it keeps SameFileSize true whenever SameFileContent
        ' is saved as true.
        If chkFileContent.Checked = True Then chkFileSize.Checked = True
        LabelNotice.Visible = True    ' rescan is needed
        HasChangedDefinition = True
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires for programmatic changes from LoadSettings and presets. Load
    ''' clears the flag afterwards, so only changes made after loading count.
    ''' </summary>
    Private Sub AnyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFilename.CheckedChanged, ChkTruncatedFile.CheckedChanged, chkSameFileExt.CheckedChanged, chkFileSize.CheckedChanged, OptFuzzy.CheckedChanged, OptExact.CheckedChanged, ChkDateModified.CheckedChanged
        LabelNotice.Visible = True    ' rescan is needed
        HasChangedDefinition = True
    End Sub

    ''' <summary>
    ''' Order matters: setting chkFileContent first fires its handler, which may force chkFileSize
    ''' on and lock it; the next lines then overwrite chkFileSize with the stored value.
    ''' </summary>
    Private Sub LoadSettings()
        ' Set up saved setting
        OptExact.Checked = My.Settings.SameExactMatch
        chkFileContent.Checked = My.Settings.SameFileContent
        ChkDateModified.Checked = My.Settings.SameFileDate
        chkSameFileExt.Checked = My.Settings.SameFileExt
        chkFilename.Checked = My.Settings.SameFileName
        chkFileSize.Checked = My.Settings.SameFileSize
        OptFuzzy.Checked = My.Settings.SameFuzzyMatch
        ChkTruncatedFile.Checked = My.Settings.SameIncludeTruncated
        ChkRememberSetting.Checked = My.Settings.StoreSearchCriteria
        RadUnique.Checked = My.Settings.UniqueFiles
        ' Mixing a number and "" makes IIf return Object, which is assigned as text; a stored -1
        ' shows an empty box.
        txtMaxSz.Text = IIf(My.Settings.MaxFileSize <> -1, My.Settings.MaxFileSize, "")
        txtMinSz.Text = IIf(My.Settings.MinFileSize <> -1, My.Settings.MinFileSize, "")
        'Date settings
        RadDateRange.Checked = (My.Settings.ModDate = -1)

        If My.Settings.ModDateFrom <> DateTime.MinValue Then
            DateFrom.Value = My.Settings.ModDateFrom
        End If

        If My.Settings.ModDateTo <> DateTime.MinValue Then
            DateTo.Value = My.Settings.ModDateTo
        End If

        ' Only restored in last-date mode. Changing the index fires cmbDate_SelectedIndexChanged,
        ' which recomputes the cutoff in cmbDate.Tag.
        If My.Settings.ModDate <> -1 Then cmbDate.SelectedIndex = My.Settings.ModDate
    End Sub
    ''' <summary>
    ''' Preset 0 fills defaults first, LoadSettings then overrides them with saved values, and the
    ''' flag reset discards the change marks both steps raised.
    ''' </summary>
    Private Sub DlgDefine_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Set up default setting
        LstPredefined.SelectedIndex = 0
        cmbDate.SelectedIndex = 0

        LoadSettings()

        HasChangedDefinition = False
        LabelNotice.Visible = False
    End Sub

    Private Sub LstPredefined_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LstPredefined.SelectedIndexChanged
        ' Every preset checks RadDuplicate and clears date, fuzzy and truncated matching; the
        ' presets differ only in the content, extension, name and size boxes and the size limits.
        Select Case LstPredefined.SelectedIndex
            Case DefineType.ExactDupesFiles ' All exact dupe
                RadDuplicate.Checked = True
                OptExact.Checked = True
                chkFileContent.Checked = True
                ChkDateModified.Checked = False
                chkSameFileExt.Checked = True
                chkFilename.Checked = False
                chkFileSize.Checked = True
                OptFuzzy.Checked = False
                ChkTruncatedFile.Checked = False
                txtMaxSz.Text = ""
                txtMinSz.Text = ""
            Case DefineType.LargeDupeFiles ' large dupe file
                RadDuplicate.Checked = True
                OptExact.Checked = True
                chkFileContent.Checked = True
                ChkDateModified.Checked = False
                chkSameFileExt.Checked = False
                chkFilename.Checked = False
                chkFileSize.Checked = True
                OptFuzzy.Checked = False
                ChkTruncatedFile.Checked = False
                ' The integer is converted to the text "1024", which OK later stores as
                ' MinFileSize 1024.
                txtMinSz.Text = 1024
                txtMaxSz.Text = ""
            Case DefineType.LargeFiles ' Large files
                RadDuplicate.Checked = True
                OptExact.Checked = False
                chkFileContent.Checked = False
                ChkDateModified.Checked = False
                chkSameFileExt.Checked = False
                chkFilename.Checked = False
                chkFileSize.Checked = False
                OptFuzzy.Checked = False
                ChkTruncatedFile.Checked = False
                txtMinSz.Text = 1024
                txtMaxSz.Text = ""
            Case DefineType.SameNameExactDupeFiles ' Same name different content
                RadDuplicate.Checked = True
                OptExact.Checked = True
                chkFileContent.Checked = False
                ChkDateModified.Checked = False
                chkSameFileExt.Checked = True
                chkFilename.Checked = True
                chkFileSize.Checked = False
                OptFuzzy.Checked = False
                ChkTruncatedFile.Checked = False
                txtMaxSz.Text = ""
                txtMinSz.Text = ""
            Case DefineType.ZeroSizeFile '0 size file
                RadDuplicate.Checked = True
                OptExact.Checked = False
                chkFileContent.Checked = False
                ChkDateModified.Checked = False
                chkSameFileExt.Checked = False
                chkFilename.Checked = False
                chkFileSize.Checked = False
                OptFuzzy.Checked = False
                ChkTruncatedFile.Checked = False
                ' A maximum of "0" is stored as 0 rather than -1, so the size limit stays active
                ' with an upper value of zero.
                txtMaxSz.Text = "0"
                txtMinSz.Text = ""
            Case DefineType.AllFiles ' All Files
                RadDuplicate.Checked = True
                OptExact.Checked = False
                chkFileContent.Checked = False
                ChkDateModified.Checked = False
                chkSameFileExt.Checked = False
                chkFilename.Checked = False
                chkFileSize.Checked = False
                OptFuzzy.Checked = False
                ChkTruncatedFile.Checked = False
                txtMaxSz.Text = ""
                txtMinSz.Text = ""
        End Select

        If LstPredefined.SelectedIndex = 0 Then
        End If
    End Sub

    Private Sub ChkTruncatedFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkTruncatedFile.CheckedChanged
        ' Including truncated matches clears and locks the size check.
        If ChkTruncatedFile.Checked = True Then
            chkFileSize.Checked = False
            chkFileSize.Enabled = False
        Else
            ' Content matching still implies size matching, as in chkFileContent_CheckedChanged.
            chkFileSize.Enabled = (Not chkFileContent.Checked)
            If chkFileContent.Checked = True Then chkFileSize.Checked = True
        End If
    End Sub

    Private Sub cmbDate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDate.SelectedIndexChanged
        ' Set the date cutoff points
        Select Case cmbDate.SelectedIndex
            Case 0
                cmbDate.Tag = "" ' not search
            Case 1
                ' Subtracting 1 from the OLE Automation date moves back exactly one day.
                cmbDate.Tag = CStr(Date.FromOADate(DateValue(Now).ToOADate - 1))
            Case 2
                cmbDate.Tag = CStr(Date.FromOADate(DateValue(Now).ToOADate - 7))
            Case 3
                ' DateAdd steps back a calendar month; on a day missing from the earlier month, it
                ' uses that month's last day.
                cmbDate.Tag = CStr(DateAdd(DateInterval.Month, -1, DateValue(Now)))
            Case 4
                cmbDate.Tag = CStr(DateAdd(DateInterval.Year, -1, DateValue(Now)))
        End Select
    End Sub

    Private Sub RadLastDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cmbDate.Enabled = RadLastDate.Checked
    End Sub

    Private Sub RadDateRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DateFrom.Enabled = RadDateRange.Checked
        DateTo.Enabled = RadDateRange.Checked
    End Sub

    ''' <summary>
    ''' Handles both radio buttons, so a mode switch raises it twice; both calls reach the same
    ''' enabled state because it reads only RadDateRange.
    ''' </summary>
    Private Sub RadDateMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadDateRange.CheckedChanged, RadLastDate.CheckedChanged
        If RadDateRange.Checked = True Then
            DateFrom.Enabled = True
            DateTo.Enabled = True
            cmbDate.Enabled = False
        Else
            DateFrom.Enabled = False
            DateTo.Enabled = False
            cmbDate.Enabled = True
        End If
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        MsgBox("TODO: BackgroundWorker1_DoWork")

    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ' ProgressPercentage is assigned directly, so reported values must lie within the bar's
        ' Minimum and Maximum.
        mdlgProgress.ProgressBar1.Value = e.ProgressPercentage

    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        mdlgProgress.Close()
    End Sub

    Private Sub ButtonDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDefault.Click
        ' The flag is not reset here, so the change events raised while LoadSettings applies the
        ' defaults mark the definition as changed and show the rescan notice.
        My.Application.RestoreDefaultSetting()
        LoadSettings()
    End Sub

End Class
