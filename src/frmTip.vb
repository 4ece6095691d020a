' Shows a tip-of-the-day dialog. On load it localizes fonts and captions, ticks the startup
' option, seeds the random generator, and reads one tip per line from TIPOFDAY.TXT in the
' application folder. Tips go into a 1-based Collection. DoNextTip picks a random index and
' DisplayCurrentTip copies that entry into the label. Each handler uses On Error GoTo and passes
' failures to ReportError with a message looked up in the resources under "str" plus a constant.
#Region "Imports"

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.Win32

#End Region

Partial Friend Class frmTip
    Inherits System.Windows.Forms.Form

#Region "Constants"

    ''' <summary>
    ''' Looked up only in My.Application.Info.DirectoryPath; the load-failure message quotes this
    ''' name back to the user.
    ''' </summary>
    Const TIP_FILE As String = "TIPOFDAY.TXT"

#End Region

#Region "Class Level Variables"

    ''' <summary>
    ''' Filled by LoadTips, one entry per file line, including blank lines; Collection indexes start
    ''' at 1.
    ''' </summary>
    Private Tips As New Collection ' Collection object for Tips from file
    ''' <summary>
    ''' Holds a value from 1 to Tips.Count as set by DoNextTip, and is 1 even when Tips is empty.
    ''' </summary>
    Private CurrentTip As Integer ' Index into Tips collection

#End Region

#Region "Constructor"

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

#Region "Private Methods"

    Private Sub DoNextTip()

        On Error GoTo Err_Renamed

        ' Rnd returns a value in [0, 1), so the result ranges over 1..Count. For example, with 5
        ' tips and Rnd = 0.99: 4.95 + 1 = 5.95, and Int gives 5. Repeats are possible, so Next may
        ' show the same tip again.
        CurrentTip = Int(Tips.Count * Rnd() + 1)
        DisplayCurrentTip()

        Exit Sub

Err_Renamed:

        ReportError(Err.Number, My.Resources.ResourceManager.GetString("str" & Common_DoNextTipError))

    End Sub
    Public Function LoadTips(ByRef sFile As String) As Boolean

        Dim iFN As Short ' File Number for FileOpen
        Dim sTip As String ' Tips read from file

        On Error GoTo Err_Renamed


        ' The file number is taken before the name checks, so the error handler always has a
        ' number to close.
        iFN = FreeFile()

        ' if no file name is sent then get out
        If sFile = "" Then Return False

        'if it is not there then get out
        If Dir(sFile) = "" Then Return False

        ' Lines are appended to Tips without clearing it, so calling this again adds the file's
        ' tips a second time.
        FileOpen(iFN, sFile, OpenMode.Input)

        ' Loop until end of file
        Do Until EOF(iFN)
            ' Read line of text from file
            sTip = LineInput(iFN)
            ' Add Tip
            Tips.Add(sTip)
        Loop

        ' Close file
        FileClose(iFN)
        ' Set current tip
        DoNextTip()

        Return True

' Closes the file number even if the failure came before FileOpen, then reports False to the
' caller.
Err_Renamed:
        FileClose(iFN)
        LoadTips = False
        ReportError(Err.Number, My.Resources.ResourceManager.GetString("str" & Common_LoadTipsError))

    End Function
    Private Sub chkLoadTipsAtStartup_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkLoadTipsAtStartup.CheckStateChanged

        On Error GoTo Err_Renamed

        ' Load settings based on value of chkLoadTipsAtStartup
        gUserSettings.ShowAtStartup = CShort(chkLoadTipsAtStartup.CheckState)
        ' CheckState is stored as its number (Unchecked 0, Checked 1) under the application
        ' title's Options section, so the choice survives between runs.
        SaveSetting(My.Application.Info.Title, "Options", "Show Tips at Startup", CStr(CInt(chkLoadTipsAtStartup.CheckState)))

        Exit Sub

Err_Renamed:
        ReportError(Err.Number, My.Resources.ResourceManager.GetString("str" & Common_chkLoadTipsAtStartup_ClickError))

    End Sub
    Private Sub cmdNextTip_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNextTip.Click

        On Error GoTo Err_Renamed

        ' Show a Random Tip in lblTipText
        DoNextTip()

        Exit Sub

Err_Renamed:
        ReportError(Err.Number, My.Resources.ResourceManager.GetString("str" & Common_cmdNextTip_ClickError))

    End Sub
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        On Error GoTo Err_Renamed

        Me.Close()

        Exit Sub

Err_Renamed:
        ReportError(Err.Number, My.Resources.ResourceManager.GetString("str" & Common_cmdOK_ClickError))

    End Sub
    Private Sub frmTip_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        On Error GoTo Err_Renamed

        ' Runs before the label text is set, so the localized captions and fonts are in place
        ' first.
        InitLocale()

        ' Tips are being shown, so the startup option is checked
        chkLoadTipsAtStartup.CheckState = System.Windows.Forms.CheckState.Checked

        ' Seeds Rnd from the timer, so the first tip differs between runs.
        Call Randomize()

        If Not Me.LoadTips(My.Application.Info.DirectoryPath & "\" & TIP_FILE) Then
            lblTipText.Text = My.Resources.ResourceManager.GetString("str" & frmTip_Form_Load_ThatThe) & TIP_FILE & My.Resources.ResourceManager.GetString("str" & frmTip_Form_Load_FileWasNotFoundQ) & vbNewLine & vbNewLine & My.Resources.ResourceManager.GetString("str" & frmTip_Form_Load_CreateATextFileNamed) & TIP_FILE & My.Resources.ResourceManager.GetString("str" & frmTip_Form_Load_UsingNotePad) & My.Resources.ResourceManager.GetString("str" & frmTip_Form_Load_SameDir)
        End If

        Exit Sub

Err_Renamed:
        ReportError(Err.Number, My.Resources.ResourceManager.GetString("str" & Common_frmTipsForm_LoadError))

    End Sub
    Public Sub DisplayCurrentTip()

        On Error GoTo Err_Renamed

        ' Set lblTipText.Caption to current tip
        If Tips.Count > 0 Then lblTipText.Text = CStr(Tips.Item(CurrentTip))

        Exit Sub

Err_Renamed:
        ReportError(Err.Number, My.Resources.ResourceManager.GetString("str" & Common_DisplayCurrentTipError))

    End Sub
    Private Sub InitLocale_FontFormat()

        Dim sCharSet As String
        Dim oControl As System.Windows.Forms.Control

        sCharSet = My.Resources.ResourceManager.GetString("str" & Version)

        ' Only the "Jp" resource value changes fonts; any other value leaves them as designed.
        Select Case sCharSet
            Case "Jp"
                ' For Japanese OS, Font Charset & Font Name of controls is corrected.

                For Each oControl In Me.Controls
                    ' some control is skip from the Font Setting
                    If TypeName(oControl) <> "ListView" And TypeName(oControl) <> "ImageList" And TypeName(oControl) <> "Timer" And TypeName(oControl) <> "Image" And TypeName(oControl) <> "ProgressBar" And TypeName(oControl) <> "Menu" Then 'The Menu And Image Control Don't have Font property.
                        oControl.Font = VB6.FontChangeGdiCharSet(oControl.Font, CByte(My.Resources.ResourceManager.GetString("str" & Common_JpCharSet)))
                        oControl.Font = VB6.FontChangeName(oControl.Font, My.Resources.ResourceManager.GetString("str" & Common_JpFont))
                    End If
                Next

        End Select

    End Sub
    Private Sub InitLocale_String()

        chkLoadTipsAtStartup.Text = My.Resources.ResourceManager.GetString("str" & frmTip_InitLocale_ShowTipsAtStartup)
        cmdNextTip.Text = My.Resources.ResourceManager.GetString("str" & frmTip_InitLocale_NextTip)
        cmdOK.Text = My.Resources.ResourceManager.GetString("str" & Common_OK)
        Text = My.Resources.ResourceManager.GetString("str" & frmTip_InitLocale_TipOfTheDay)
        Label1.Text = My.Resources.ResourceManager.GetString("str" & frmTip_InitLocale_DidYouKnow)

    End Sub

#End Region

#Region "Public Methods"

    Public Sub InitLocale()
        ' Fonts are set before captions. Both read only from the resources, so this can be called
        ' again to reapply them.
        InitLocale_FontFormat()
        InitLocale_String()
    End Sub

#End Region

End Class
