' An options dialog that copies fields of the shared gUserSettings object into its controls on
' load and writes them back only when OK is clicked, so Cancel discards edits made in the
' controls. Load first runs InitLocale, which sets every caption from resource strings and, for a
' "Jp" locale, swaps control fonts. Browse fills the editor box from a file dialog, Clear History
' deletes three saved settings sections, and Reset Tips zeroes the don't-show flags in
' gUserSettings at once rather than waiting for OK. Errors in the handlers go to ReportError with
' a message looked up by resource key.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Friend Class frmOptions
	Inherits System.Windows.Forms.Form
	Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
		On Error GoTo ErrHandler
		
		Me.Close()
		Exit Sub
		
ErrHandler: 
		ReportError(Err.Number, My.Resources.Resources.ResourceManager.GetString("str" & Common_CancelButtonClickError))
		
	End Sub
	
	Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
		On Error GoTo ErrHandler
		
        Dim sDlgTitle, sFilters, sDefFilename, sDefExtension, sInitDir As String
		Dim Path As String
		
		' Filters are description and pattern pairs separated by vbNullChar and ended by two of
		' them, the null-delimited layout of Win32 file dialog filters.
		sFilters = My.Resources.Resources.ResourceManager.GetString("str" & Common_Executables) & vbNullChar & "*.exe" & vbNullChar & My.Resources.Resources.ResourceManager.GetString("str" & Common_AllFiles) & vbNullChar & "*.*" & vbNullChar & vbNullChar
		sDefExtension = "EXE" & vbNullChar & vbNullChar
		sDlgTitle = My.Resources.Resources.ResourceManager.GetString("str" & frmOptions_cmdBrowse_Click_DefaultEditor)
		' The current editor path is padded with 1024 spaces and two nulls, so the buffer passed
		' in has room beyond the existing text.
		sDefFilename = gUserSettings.DefaultEditor & Space(1024) & vbNullChar & vbNullChar
		' The initial directory is the full editor path, not just its folder.
		sInitDir = gUserSettings.DefaultEditor
		
		Path = MyGetDlgFileName(sFilters, Me.Handle.ToInt32, True, sDlgTitle, sDefFilename, sDefExtension, sInitDir)
		

		' An empty result is treated as a cancelled dialog and leaves the text box as it was;
		' gUserSettings itself only changes on OK.
		If Path <> "" Then
			txtEditor.Text = Path
		End If
		Exit Sub
		
ErrHandler: 
		ReportError(Err.Number, My.Resources.Resources.ResourceManager.GetString("str" & Common_cmdBrowseClickError))
		
	End Sub
	
	Private Sub cmdClrHist_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClrHist.Click
		
		On Error Resume Next ' It doesn't matter if these fail
		
        ' Because of Resume Next, each DeleteSetting runs even if an earlier one raised, for
        ' example when a section was never saved.
        DeleteSetting(My.Application.Info.Title, My.Resources.Resources.ResourceManager.GetString("str" & frmOptions_cmdClrHist_Click_PathHistory))
        DeleteSetting(My.Application.Info.Title, My.Resources.Resources.ResourceManager.GetString("str" & frmOptions_cmdClrHist_Click_ExtHistory))
        DeleteSetting(My.Application.Info.Title, My.Resources.Resources.ResourceManager.GetString("str" & frmOptions_cmdClrHist_Click_PatternHistory))


	End Sub
	
	Private Sub cmdResetTips_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdResetTips.Click
		On Error GoTo ErrHandler
		
		' These flags change in gUserSettings immediately, so the reset stands even if the dialog
		' is later closed with Cancel.
		gUserSettings.DontShowTipOrgNDup = 0
		gUserSettings.DontShowTipOrgNDupSM = 0
		gUserSettings.DontShowTipSmartMark = 0
		gUserSettings.DontShowWarnProtWin = 0
		gUserSettings.DontShowSrchPersonal = 0
        MsgBox(My.Resources.Resources.ResourceManager.GetString("str" & frmOptions_cmdResetTips_Click_WarningsNTips), CType(MsgBoxStyle.Information + MsgBoxStyle.OkOnly, MsgBoxStyle), My.Resources.Resources.ResourceManager.GetString("str" & frmOptions_cmdResetTips_Click_ResetWarningsNTips))
		
		Exit Sub
		
ErrHandler: 
		ReportError(Err.Number, My.Resources.Resources.ResourceManager.GetString("str" & Common_cmdResetTips_ClickError))
		
	End Sub
	
	Private Sub frmOptions_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error GoTo ErrHandler
		
		' Captions and fonts are set before the values are loaded into the controls.
		InitLocale()
		' The stored shorts cast straight to CheckState (0 Unchecked, 1 Checked, 2 Indeterminate);
		' OKButton_Click reverses this with CShort.
		chkLoadTipsAtStartup.CheckState = CType(gUserSettings.ShowAtStartup, CheckState)
		chkNoTooltips.CheckState = CType(gUserSettings.NoTooltips, CheckState)
		txtEditor.Text = gUserSettings.DefaultEditor
		chkSameFileExt.CheckState = CType(gUserSettings.SameFileExtentsion, CheckState)
		chkDupFilename.CheckState = CType(gUserSettings.SameDupFileName, CheckState)
		chkFileContent.CheckState = CType(gUserSettings.SameDupFileCont, CheckState)
		OptExact.Checked = gUserSettings.SameDupExactMatch
		OptFuzzy.Checked = gUserSettings.SameDupFuzzyMatch
		' With Option Strict Off, the stored size is converted to text implicitly.
		txtMinFileSize.Text = gUserSettings.MinFileSize
		Exit Sub
		
ErrHandler: 
		ReportError(Err.Number, My.Resources.Resources.ResourceManager.GetString("str" & Common_frmOptionsForm_LoadError))
		
	End Sub
	
	Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
		On Error GoTo ErrHandler
		
		gUserSettings.ShowAtStartup = CShort(chkLoadTipsAtStartup.CheckState)
		gUserSettings.NoTooltips = CShort(chkNoTooltips.CheckState)
		gUserSettings.DefaultEditor = txtEditor.Text
		gUserSettings.SameFileExtentsion = CShort(chkSameFileExt.CheckState)
		gUserSettings.SameDupFileName = CShort(chkDupFilename.CheckState)
		gUserSettings.SameDupFileCont = CShort(chkFileContent.CheckState)
		gUserSettings.SameDupExactMatch = OptExact.Checked
		gUserSettings.SameDupFuzzyMatch = OptFuzzy.Checked
		' The text is stored as it stands, after any normalization done by
		' txtMinFileSize_Validating.
		gUserSettings.MinFileSize = txtMinFileSize.Text

		Me.Close()
		Exit Sub
		
ErrHandler: 
		ReportError(Err.Number, My.Resources.Resources.ResourceManager.GetString("str" & Common_OKButtonClickError))
		
	End Sub
	
	Private Sub txtMinFileSize_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtMinFileSize.Validating
		' Cancel is kept in a local and written back at EventExitSub, so every exit path,
		' including the error path, sets eventArgs.Cancel.
		Dim Cancel As Boolean = eventArgs.Cancel
		Dim theNum As Integer ' Valid number
		On Error GoTo ErrHandler
		
		' Val reads only the leading number, so "12abc" gives 12 and "abc" gives 0; storing the
		' Double into an Integer rounds, so "3.7" becomes 4, and a value past the Integer range
		' raises error 6.
		theNum = Val(txtMinFileSize.Text)
		
		' Zero or unparsable input clears the box; any other value is rewritten in canonical form,
		' e.g. " 0012" becomes "12".
		If theNum = 0 Then
			txtMinFileSize.Text = ""
		Else
			txtMinFileSize.Text = CStr(theNum)
		End If
		
		' Only negatives reach here with text left, e.g. "-5" gives theNum -5; the message shows
		' and Cancel keeps the focus in the box.
		If Len(txtMinFileSize.Text) > 0 And theNum < 0 Then
            MsgBox(My.Resources.Resources.ResourceManager.GetString("str" & frmOptions_txtMinFileSize_Validate_MinFileSize), CType(MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, MsgBoxStyle), My.Resources.Resources.ResourceManager.GetString("str" & frmOptions_txtMinFileSize_Validate_MinFile))
			Cancel = True
			GoTo EventExitSub
		End If
		

		GoTo EventExitSub
ErrHandler: 
		' Error 6 is the overflow from an over-large entry such as "99999999999"; it is not shown,
		' but the box is still cleared and validation cancelled.
		If Err.Number <> 6 Then
			MsgBox(My.Resources.Resources.ResourceManager.GetString("str" & Common_error) & My.Resources.Resources.ResourceManager.GetString("str" & Common_colon) & " " & Err.Description & My.Resources.Resources.ResourceManager.GetString("str" & Common_openBracket) & Err.Number & My.Resources.Resources.ResourceManager.GetString("str" & Common_closeBracket), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, My.Resources.Resources.ResourceManager.GetString("str" & Common_error))
		End If
        txtMinFileSize.Text = ""
        Cancel = True
EventExitSub: 
        eventArgs.Cancel = Cancel
	End Sub
	
	Private Sub InitLocale_FontFormat()
		Dim ctl As System.Windows.Forms.Control

		' Locale check
		Dim locName As String ' 2 letter code to select the proper init
		
		' The resource string keyed by Version selects the locale branch; only "Jp" changes fonts
		' and any other value leaves them as designed.
		locName = My.Resources.Resources.ResourceManager.GetString("str" & Version)
		
        Select Case locName
            Case "Jp"
                '* Loop through all controls and change a font if need be
                For Each ctl In Me.Controls
                    ' Leave ListView and other non-text controls alone
                    If (TypeName(ctl) <> "ListView" And TypeName(ctl) <> "ImageList" And TypeName(ctl) <> "Timer" And TypeName(ctl) <> "Image" And TypeName(ctl) <> "ProgressBar" And TypeName(ctl) <> "Menu") Then
                        ' The character set is changed first and the font name second, each call
                        ' returning a new Font that replaces the control's font.
                        ctl.Font = VB6.FontChangeGdiCharSet(ctl.Font, CByte(My.Resources.Resources.ResourceManager.GetString("str" & Common_JpCharSet)))
                        ctl.Font = VB6.FontChangeName(ctl.Font, My.Resources.Resources.ResourceManager.GetString("str" & Common_JpFont))
                    End If
                Next ctl
        End Select
	End Sub
	
	Private Sub InitLocale_String()
		' Each caption is the resource string whose key is "str" plus the given constant;
		' chkDupFilename and chkFilename get the same text.
		CancelButton_Renamed.Text = My.Resources.Resources.ResourceManager.GetString("str" & Common_Cancel)
		Check1.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmOptions_InitLocale_FileSize)
		chkDupFilename.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmOptions_InitLocale_Filename)
		chkFileContent.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmOptions_InitLocale_FileContent)
		chkFilename.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmOptions_InitLocale_Filename)
		chkLoadTipsAtStartup.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmOptions_InitLocale_ShowTipsAtStartup)
		chkNoTooltips.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmOptions_initLocale_DisableToolTips)
		chkSameFileExt.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmOptions_InitLocale_Fileextension)
		cmdBrowse.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmOptions_InitLocale_Browse)
		cmdClrHist.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmOptions_InitLocale_ClearHistory)
		cmdResetTips.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmOptions_InitLocale_ResetWarningsNTips)
		Frame1.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmOptions_InitLocale_DuplicateFileDefinitions)
		Frame2.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmOptions_InitLocale_DefaultEditor)
		Frame3.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmOptions_InitLocale_DefaultMinFileSize)
		Frame4.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmOptions_InitLocale_Misc)
		' Text alone sets the form's own title bar.
		Text = My.Resources.Resources.ResourceManager.GetString("str" & frmOptions_InitLocale_Options)
		Label3.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmOptions_InitLocale_SameName)
		Label4.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmOptions_InitLocale_Duplicates)
		Label6.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmOptions_InitLocale_KB)
		Label7.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmOptions_InitLocale_FileContentComparisonMode)
		OKButton.Text = My.Resources.Resources.ResourceManager.GetString("str" & Common_OK)
		OptExact.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmOptions_InitLocale_ByteByByteComparison)
		OptFuzzy.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmOptions_InitLocale_SimpleFuzzyMatch)
	End Sub
	
	''' <summary>
	''' Public so the captions and fonts can be applied from outside the form as well as from Load;
	''' strings are set before fonts.
	''' </summary>
	Public Sub InitLocale()
		InitLocale_String()
		InitLocale_FontFormat()
	End Sub
End Class
