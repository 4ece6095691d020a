' Confirms and runs a bulk file operation on the files marked in a SearchDB: delete, move, copy,
' or replacement by hard link or by shortcut. The constructor and the public MoveFiles, CopyFiles
' and DelFiles entry points call SetOpType, which lays out the form for one operation and previews
' the marked files. Radio buttons can then switch the pending operation. On OK, the chosen options
' are packed into a string-keyed Collection and passed with BackgroundWorker1 to a modal
' DlgFileActionProgress. DoWork reads m_OpType and that Collection on the worker thread and calls
' the matching FileAction method, while ProgressChanged and RunWorkerCompleted update and then
' close the progress dialog.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.Compatibility

Public Class FileActionForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Operations this form can run. The value in m_OpType selects the layout in SetOpType, the
    ''' options packed in OKButton_Click and the FileAction call in DoWork.
    ''' </summary>
    Public Enum enumOpType
        OpTypeDel
        OpTypeMove
        OpTypeCopy
        OpTypeHardLink
        optypeShortcut
    End Enum
    ''' <summary>
    ''' Pending operation. SetOpType and the option-button handlers write it on the UI thread, and
    ''' DoWork reads it on the worker thread. While the modal progress dialog is open, this form
    ''' takes no input, so the value cannot change during a run.
    ''' </summary>
    Private m_OpType As enumOpType
    ''' <summary>
    ''' Default destination folder. SetOpType copies it into txtDestination, and only
    ''' cmdBrowse_Click changes it. OKButton_Click reads the text box instead, so a typed path also
    ''' counts.
    ''' </summary>
    Private mFileTo As String
    ''' <summary>
    ''' Source of the marked files, used both for the preview in SetOpType and by the FileAction
    ''' built in OKButton_Click.
    ''' </summary>
    Private mSearchDB As SearchDB

    ''' <summary>
    ''' Created on the first OK and reused on later runs of the same form instance.
    ''' </summary>
    Private mFileAction As FileAction

    Public Property FileAction() As FileAction
        Get
            Return Nothing
        End Get
        Set(ByVal Value As FileAction)

        End Set
    End Property
	''' <summary>
	''' Maximum number of marked file names listed in the confirmation text.
	''' </summary>
	Const mPrevSize As Byte = 10
    ''' <summary>
    ''' Shared between OKButton_Click, which creates and shows it, and the worker's ProgressChanged
    ''' and RunWorkerCompleted handlers, which update and close it.
    ''' </summary>
    Private mdlgActionProgress As DlgFileActionProgress
    ''' <summary>
    ''' Each public entry point sets the layout and then blocks in ShowDialog. The caller learns the
    ''' outcome from DialogResult: Yes after a run, No after cancel. Runtime errors are reported
    ''' through a localized message looked up by "str" plus the message identifier.
    ''' </summary>
    Public Sub MoveFiles()
        On Error GoTo EndSub

        SetOpType(enumOpType.OpTypeMove)
        Me.ShowDialog()

        Exit Sub
EndSub:
        Dim lErr As Integer
        Dim sErrMsg As String
        lErr = Err.Number
        sErrMsg = My.Resources.Resources.ResourceManager.GetString("str" & Common_MoveFiles_Error)
        ReportError(lErr, sErrMsg)
    End Sub

    Public Sub CopyFiles()
        On Error GoTo EndSub
        SetOpType(enumOpType.OpTypeCopy)
        Me.ShowDialog()
        Exit Sub
EndSub:
        Dim lErr As Integer
        Dim sErrMsg As String
        lErr = Err.Number
        sErrMsg = My.Resources.Resources.ResourceManager.GetString("str" & Common_CopyFilesError)
        ReportError(lErr, sErrMsg)
    End Sub

    Public Sub DelFiles()
        On Error GoTo EndSub
        SetOpType(enumOpType.OpTypeDel)
        Me.ShowDialog()
        
        Exit Sub
EndSub:
        Dim lErr As Integer
        Dim sErrMsg As String
        lErr = Err.Number
        sErrMsg = My.Resources.Resources.ResourceManager.GetString("str" & Common_DelFilesError)
        ReportError(lErr, sErrMsg)
    End Sub

    ''' <summary>
    ''' Move and copy show the destination frame and its check boxes. Delete hides them and shows
    ''' the recycle-bin frame and warning image. Hard link hides every option. Shortcut changes no
    ''' visibility, so the designer's layout stays as it is.
    ''' </summary>
    Private Sub SetOpType(ByRef OpType As enumOpType)
        m_OpType = OpType
        txtDestination.Text = mFileTo
        If OpType = enumOpType.OpTypeMove Or OpType = enumOpType.OpTypeCopy Then
            fraDest.Visible = True
            chkDirStruct.Visible = True
            chkOpenDestDir.Visible = True
            fraDel.Visible = False

            If OpType = enumOpType.OpTypeMove Then
                chkRemoveEmptyDir.Visible = True
                ' For move and copy, the remove-empty-folders box is shown only when moving, and
                ' the captions set here replace the generic ones from InitLocale_String.
                Me.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmFileOper_SetOpType_MoveFilesCaption)
                chkRemoveEmptyDir.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmFileOper_SetOpType_RemoveEmptyAfterMoving)
                chkDirStruct.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmFileOper_SetOpType_MoveWithDirStruct)
                chkOpenDestDir.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmFileOper_SetOpType_OpenDestinationFolderAfterMoving)
                lblMsg.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmFileOper_SetOpType_MoveMarkedFile2DesFolderQ)
            Else
                chkRemoveEmptyDir.Visible = False
                Me.Text = "Copy files"
                chkDirStruct.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmFileOper_SetOpType_CopyWithDirNStruct)
                chkOpenDestDir.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmFileOper_SetOpType_OpenDestFolderAfterCopying)
                lblMsg.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmFileOper_SetOpType_CopyMarkedFiles2DestFolderQ)
            End If
        Else
            If OpType = enumOpType.OpTypeDel Then
                imgWarning.Visible = True
                fraDest.Visible = False
                chkDirStruct.Visible = False
                chkOpenDestDir.Visible = False
                chkRemoveEmptyDir.Visible = True
                fraDel.Visible = True

                Me.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmFileOper_SetOpType_DeleteFiles)
                chkRemoveEmptyDir.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmFileOper_SetOpType_RemoveEmptyDirAfterDel)

                lblMsg.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmFileOper_SetOpType_DeleteMarkedFilesQ)
            End If

            ' This check sits inside the Else branch, so it is only reached for non-copy, non-move
            ' types.
            If OpType = enumOpType.OpTypeHardLink Then
                fraDel.Visible = False
                fraDest.Visible = False
                chkDirStruct.Visible = False
                chkOpenDestDir.Visible = False
                chkRemoveEmptyDir.Visible = False
            End If
        End If
        ' Move, copy and delete reset lblMsg above, so this list replaces any earlier preview.
        ' Hard link and shortcut append to whatever the label already holds.
        Dim i As Integer
        If Not mSearchDB Is Nothing Then
            lblMsg.Text &= vbNewLine & String.Join(vbNewLine, mSearchDB.GetMarkedFiles(mPrevSize))

            i = mSearchDB.GetNumberOfMarkedFile()
            ' Example: with 25 marked files, the label lists the first 10 names and then "and 15
            ' more file(s).". With 10 or fewer files, no count line is added.
            If i > mPrevSize Then
                lblMsg.Text &= vbNewLine & "and " & i - mPrevSize & " more file(s)."
            End If
        End If
        ' Focus starts on the cancel button rather than OK, so pressing Space right after the form
        ' opens cancels.
        Me.ActiveControl = BtnNo
    End Sub
    
    Private Sub BtnNo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnNo.Click
        Try
            ' Setting DialogResult on a modally shown form also ends its ShowDialog, which returns
            ' No to the entry point.
            Me.Hide()
            Me.DialogResult = Windows.Forms.DialogResult.No
        Catch ex As System.Exception
            Dim lErr As Integer
            Dim sErrMsg As String

            lErr = Err.Number
            sErrMsg = My.Resources.Resources.ResourceManager.GetString("str" & Common_CancelButtonClickError)
            ReportError(lErr, sErrMsg)
        End Try
    End Sub

    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
        On Error GoTo EndSub
        ' An empty mFileTo is set to the user's Documents folder. The text box changes only when
        ' the folder dialog returns OK.
        If mFileTo = "" Then mFileTo = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        If DlgFolderBrowser.ShowDialog() = Windows.Forms.DialogResult.OK Then
            mFileTo = DlgFolderBrowser.SelectedPath
            txtDestination.Text = mFileTo
        End If
        Exit Sub
EndSub:
        Dim lErr As Integer
        Dim sErrMsg As String
        lErr = Err.Number
        sErrMsg = My.Resources.Resources.ResourceManager.GetString("str" & Common_cmdBrowseClickError)
        ReportError(lErr, sErrMsg)
    End Sub
	
	Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
		
        Dim vDelOption As RecycleOption
        Dim bOpenDestFolder, bRemoveEmptyDir As Boolean
		Dim bCreateDirStruct As Boolean

        Dim sTo As String

        Try
            ' The destination comes from the text box, not from mFileTo.
            sTo = txtDestination.Text
            bRemoveEmptyDir = chkRemoveEmptyDir.Checked
            If m_OpType = enumOpType.OpTypeCopy Or m_OpType = enumOpType.OpTypeMove Then
                ' Validation applies only to copy and move. An empty path returns without setting
                ' DialogResult, so the form stays open for correction.
                If sTo.Trim = "" Then
                    MsgBox(My.Resources.DialogMessage.FA_EmptyDir, MsgBoxStyle.Exclamation)
                    Exit Sub
                End If

                If Not IO.Directory.Exists(sTo) Then
                    ' For a missing folder, answering No refocuses the path box and keeps the form
                    ' open. Answering Yes continues with the path as typed.
                    If MsgBoxResult.No = MsgBox(My.Resources.Resources.ResourceManager.GetString("str" & frmFileOper_OKButton_Click_DestPathNotExistContinueQ), MsgBoxStyle.Question Or MsgBoxStyle.YesNo) Then
                        txtDestination.Focus()
                        Exit Sub
                    End If
                End If
                bCreateDirStruct = chkDirStruct.CheckState = CheckState.Checked
            End If

            ' FileAction is built only once, so a second OK on the same form reuses the same
            ' instance.
            If mFileAction Is Nothing Then
                mFileAction = New FileAction(mSearchDB)
            End If
            Select Case m_OpType
                Case enumOpType.OpTypeMove
                    bOpenDestFolder = chkOpenDestDir.Checked
                    ' The Collection keys must match the ones DoWork reads. Collection.Item throws
                    ' for a missing key, so renaming a key on only one side breaks the run.
                    Dim CollData As New Collection
                    CollData.Add(sTo, "sDestFolder")
                    CollData.Add(bCreateDirStruct, "CreateDirStruct")
                    CollData.Add(bOpenDestFolder, "bOpenDestFolder")
                    CollData.Add(chkRemoveEmptyDir.Checked, "chkRemoveEmptyDir")
                    ' The progress dialog starts the worker once it is shown. ShowDialog keeps
                    ' pumping messages, so ProgressChanged and RunWorkerCompleted reach the UI
                    ' thread while it is open.
                    mdlgActionProgress = New DlgFileActionProgress(BackgroundWorker1, enumOpType.OpTypeMove, CollData)
                    mdlgActionProgress.ShowDialog()


                Case enumOpType.OpTypeCopy
                    bOpenDestFolder = chkOpenDestDir.Checked
                    Dim CollData As New Collection
                    CollData.Add(sTo, "sDestFolder")
                    CollData.Add(bCreateDirStruct, "CreateDirStruct")
                    CollData.Add(bOpenDestFolder, "bOpenDestFolder")
                    mdlgActionProgress = New DlgFileActionProgress(BackgroundWorker1, enumOpType.OpTypeCopy, CollData)
                    mdlgActionProgress.ShowDialog()

                Case enumOpType.OpTypeDel
                    ' The delete mode is stored under the key "AllowUndo" as a RecycleOption: the
                    ' Recycle Bin when that option is checked, otherwise permanent deletion.
                    If optRecycleBin.Checked = True Then
                        vDelOption = RecycleOption.SendToRecycleBin

                    Else
                        vDelOption = RecycleOption.DeletePermanently
                    End If
                    Dim CollData As New Collection
                    CollData.Add(vDelOption, "AllowUndo")
                    CollData.Add(chkRemoveEmptyDir.Checked, "chkRemoveEmptyDir")
                    mdlgActionProgress = New DlgFileActionProgress(BackgroundWorker1, enumOpType.OpTypeDel, CollData)
                    mdlgActionProgress.ShowDialog()


                Case enumOpType.OpTypeHardLink
                    ' Hard link and shortcut pass no Collection because DoWork never reads
                    ' e.Argument for them.
                    mdlgActionProgress = New DlgFileActionProgress(BackgroundWorker1, enumOpType.OpTypeHardLink, Nothing)
                    mdlgActionProgress.ShowDialog()

                Case enumOpType.optypeShortcut
                    mdlgActionProgress = New DlgFileActionProgress(BackgroundWorker1, enumOpType.optypeShortcut, Nothing)
                    mdlgActionProgress.ShowDialog()


            End Select
            mdlgActionProgress.Dispose()
            ' Set here rather than by the button, so the early exits above keep the form open.
            Me.DialogResult = Windows.Forms.DialogResult.Yes
            Me.Hide()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
	
	''' <summary>
	''' Only the "Jp" locale changes fonts. The loop visits only the form's direct child controls,
	''' skips the listed type names, and applies the character set and font face from resources.
	''' </summary>
	Private Sub InitLocale_FontFormat()
		Dim sLocale As String
        Dim vCtrl As Control
		
		sLocale = My.Resources.Resources.ResourceManager.GetString("str" & Version)
		Select Case sLocale
			Case "Jp"
                For Each vCtrl In Me.Controls
                    If Not TypeName(vCtrl) = "ListView" And Not TypeName(vCtrl) = "ImageList" And Not TypeName(vCtrl) = "Timer" And Not TypeName(vCtrl) = "Image" And Not TypeName(vCtrl) = "ProgressBar" And Not TypeName(vCtrl) = "Menu" Then
                        vCtrl.Font = VB6.FontChangeGdiCharSet(vCtrl.Font, CByte(My.Resources.Resources.ResourceManager.GetString("str" & Common_JpCharSet)))
                        vCtrl.Font = VB6.FontChangeName(vCtrl.Font, My.Resources.Resources.ResourceManager.GetString("str" & Common_JpFont))
                    End If
                Next vCtrl
		End Select
	End Sub
	
	''' <summary>
	''' Generic captions. SetOpType runs after this in the constructor and overwrites the check-box
	''' captions for the chosen operation.
	''' </summary>
	Private Sub InitLocale_String()
        BtnNo.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmFileOper_InitLocale_CancelButton)

        chkDirStruct.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmFileOper_InitLocale_DirectoryNStruct)

        chkOpenDestDir.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmFileOper_InitLocale_OpenDestFile)

        chkRemoveEmptyDir.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmFileOper_InitLocale_MoveEmptuDir)

        cmdBrowse.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmFileOper_InitLocale_Broswe)

        fraDest.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmFileOper_InitLocale_Dest)

        OKButton.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmFileOper_InitLocale_OKButton)

        optDelPermanently.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmFileOper_InitLocale_DelPermanently)

        optRecycleBin.Text = My.Resources.Resources.ResourceManager.GetString("str" & frmFileOper_InitLocale_RecycleBin)


    End Sub

    Public Sub InitLocale()
        InitLocale_FontFormat()
        InitLocale_String()
    End Sub

    ''' <summary>
    ''' The order matters here. Controls must exist before InitLocale, mSearchDB must be set before
    ''' SetOpType builds the preview, and SetOpType must run after InitLocale so its
    ''' operation-specific captions win.
    ''' </summary>
    Public Sub New(ByVal OpType As enumOpType, ByRef SrchDB As SearchDB)
        InitializeComponent()
        mSearchDB = SrchDB
        InitLocale()
        SetOpType(OpType)
    End Sub


    ''' <summary>
    ''' Choosing hard link hides the remove-empty-folders box and switches the pending operation.
    ''' Unchecking it leaves m_OpType unchanged until another option sets it.
    ''' </summary>
    Private Sub OptHardlink_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptHardlink.CheckedChanged
        chkRemoveEmptyDir.Visible = Not OptHardlink.Checked
        If OptHardlink.Checked = True Then
            m_OpType = enumOpType.OpTypeHardLink
        End If
       
    End Sub

    ''' <summary>
    ''' Runs on the worker thread, so it uses only values captured before the run: m_OpType and the
    ''' Collection passed as e.Argument. Any exception thrown here is delivered to
    ''' RunWorkerCompleted as e.Error.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        AppLogHelper.LogFileActionStart()
        Select Case m_OpType
            Case enumOpType.OpTypeHardLink
                mFileAction.ReplaceByHardLink(Me.BackgroundWorker1)
            Case enumOpType.optypeShortcut
                mFileAction.ReplaceByShortCut(Me.BackgroundWorker1)
            Case enumOpType.OpTypeMove
                Dim CollData As Collection
                Dim sDestDir As String
                Dim bCreateDirStruct As Boolean
                Dim bOpenDestFolder As Boolean
                Dim bRemoveEmptyDir As Boolean

                CollData = e.Argument
                sDestDir = CollData.Item("sDestFolder")
                bCreateDirStruct = CollData.Item("CreateDirStruct")
                bOpenDestFolder = CollData.Item("bOpenDestFolder")
                bRemoveEmptyDir = CollData.Item("chkRemoveEmptyDir")


                ' For a move, the destination folder is opened before RemoveEmptyDir runs.
                ' RemoveEmptyDir runs only when the box was checked, after MoveFiles has also
                ' received the flag.
                mFileAction.MoveFiles(sDestDir, bCreateDirStruct, bRemoveEmptyDir, Me.BackgroundWorker1)
                If bOpenDestFolder Then
                    ' Process.Start with a folder path opens it in the shell.
                    Process.Start(sDestDir)
                End If
                If bRemoveEmptyDir Then
                    mFileAction.RemoveEmptyDir(Me.BackgroundWorker1)
                End If
            Case enumOpType.OpTypeCopy
                Dim CollData As Collection
                Dim sDestDir As String
                Dim bCreateDirStruct As Boolean
                Dim bOpenDestFolder As Boolean
                CollData = e.Argument
                sDestDir = CollData.Item("sDestFolder")
                bCreateDirStruct = CollData.Item("CreateDirStruct")
                bOpenDestFolder = CollData.Item("bOpenDestFolder")
                mFileAction.CopyFiles(sDestDir, bCreateDirStruct, Me.BackgroundWorker1)
                If bOpenDestFolder Then
                    Process.Start(sDestDir)
                End If
            Case enumOpType.OpTypeDel
                Dim CollData As Collection
                Dim vDelOption As RecycleOption
                Dim bRemoveEmptyDir As Boolean
                CollData = e.Argument
                ' The RecycleOption stored by OKButton_Click comes back here through the
                ' "AllowUndo" key.
                vDelOption = CollData.Item("AllowUndo")
                bRemoveEmptyDir = CollData.Item("chkRemoveEmptyDir")

                mFileAction.DeleteFiles(vDelOption, bRemoveEmptyDir, Me.BackgroundWorker1)

                If bRemoveEmptyDir Then
                    mFileAction.RemoveEmptyDir(Me.BackgroundWorker1)
                End If

        End Select

    End Sub

    

    ''' <summary>
    ''' Runs on the UI thread. Each report must carry a percentage within the progress bar's range
    ''' and a non-null UserState, whose text is shown as the current file.
    ''' </summary>
    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        mdlgActionProgress.ProgressBar1.Value = e.ProgressPercentage
        mdlgActionProgress.LabelFile.Text = e.UserState.ToString
    End Sub

    ''' <summary>
    ''' Closing the progress dialog lets its ShowDialog in OKButton_Click return (under Mono a dialog
    ''' disposed inside its own ShowDialog never returns).
    ''' The completion message, or the error that stopped the action, is shown on top of this form.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        If e.Cancelled Then
            mdlgActionProgress.Close()
        End If
        AppLogHelper.LogFileActionComplete()
        mdlgActionProgress.Close()
        ' With no error, the fixed completion text is shown. Otherwise the message of the
        ' exception that ended DoWork is shown.
        Dim dlg As DlgError = New DlgError(If(e.Error Is Nothing, "File Action Complete", e.Error.Message))

        dlg.ShowDialog()
        dlg.Dispose()

    End Sub

    Private Sub FileActionForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Hard links are offered only when the SameFileContent setting is on and UniqueFiles is
        ' off.
        OptHardlink.Enabled = My.Settings.SameFileContent And Not My.Settings.UniqueFiles


    End Sub

    ''' <summary>
    ''' Both delete options set the pending operation to delete. The choice between the Recycle Bin
    ''' and permanent deletion is read from optRecycleBin at OK time, not stored here.
    ''' </summary>
    Private Sub optRecycleBin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optRecycleBin.CheckedChanged
        chkRemoveEmptyDir.Visible = Not OptHardlink.Checked
        If optRecycleBin.Checked Then
            m_OpType = enumOpType.OpTypeDel
        End If
    End Sub

    ''' <summary>
    ''' Box visibility follows OptHardlink's state, the same as in the Recycle Bin handler.
    ''' </summary>
    Private Sub optDelPermanently_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDelPermanently.CheckedChanged
        chkRemoveEmptyDir.Visible = Not OptHardlink.Checked
        If optDelPermanently.Checked Then
            m_OpType = enumOpType.OpTypeDel
        End If
    End Sub

    Private Sub LnkHardlink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkHardlink.LinkClicked
        Dim strHelpFile As String
        ' The "::/" part addresses a topic page inside the compiled help file in the application's
        ' startup folder.
        strHelpFile = System.Windows.Forms.Application.StartupPath & "\NoClone.chm::/" & "hardlink.htm"
        HTMLHelp_BaseCall(IntPtr.Zero, strHelpFile, 0, 0)
    End Sub


   
    ''' <summary>
    ''' Choosing shortcut hides the remove-empty-folders box, because DoWork's shortcut branch never
    ''' removes folders.
    ''' </summary>
    Private Sub optShortCut_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShortCut.CheckedChanged
        chkRemoveEmptyDir.Visible = Not optShortCut.Checked
        If optShortCut.Checked = True Then
            m_OpType = enumOpType.optypeShortcut
        End If
    End Sub
End Class
