Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.Compatibility

Module MainLib

    Public Const SW_SHOWNORMAL = 1

    Public gSearchDB As SearchDB
    'User Settings
    Public Structure tSettings
        Dim LastUpdateCheck As Date
        Dim ShowAtStartup As Short 'Show dialog box at start up
        Dim NoTooltips As Short    'Hides the little tooltips
        'Settings for the types of dup we will find.  Basically OR'ed:
        Dim SameFileExtentsion As Short ' We always look for same file extentions, so we always set it to 1
        Dim SameDupFileName As Short
        Dim SameDupFileCont As Short
        ' At lease one of following has to be checked
        Dim SameDupExactMatch As Short 'binary compare
        Dim SameDupFuzzyMatch As Short
        'Other settings
        Dim Preview As Short 'Show preview on right of dialog box
        Dim MinFileSize As String
        Dim DefaultEditor As String
        Dim DontShowWarnProtWin As Short ' Don't show warning for protected windows again
        Dim DontShowWarnExcludedWin As Short  'Don't show warning for excluded windows again
        Dim DontShowTipOrgNDup As Short        'Don't show tip for re-organize dup files before scanning
        Dim DontShowTipOrgNDupSM As Short       'Don't show Smart Marker tip for re-organize dup files
        Dim DontShowTipSmartMark As Short       'Don't show tip for deleting & bypassing other dup files in SmartMarker
        Dim DontShowSrchPersonal As Short      'Don't show search personal computer tip again
        Dim DontShowTipLongSrch As Short        'Don't show long search message again
        Dim DontShowTooManyFiles As Short      'Don't show many files message again
    End Structure

    Public gUserSettings As tSettings
    Public gHaveScanned As Boolean
    Public gSrchSession As tSrchSession

    'This structure contains global vars for the main program
    Public Structure tSrchSession
        Dim WorkingFile As String 'The name of the opened list file.
        Dim isModified As Boolean 'Flags if current list has been modified.
        Dim isResultSaved As Boolean   'Flags if current list is saved.  (Obsolete)
    End Structure

    ''' <summary>
    ''' Scales by 1024 per step, up to GB. For example, 1536 gives "1.50 KB" and 5242880 gives "5.00
    ''' MB".
    ''' </summary>
    Public Function FormatFileSize(ByRef FileSize As Long) As String

        'Returns formated file size
        On Error Resume Next

        Dim cnt As Short
        Dim dblFileSize As Double
        Dim strUnit(4) As Object
        strUnit(0) = "Bytes"
        strUnit(1) = "KB"
        strUnit(2) = "MB"
        strUnit(3) = "GB"
        strUnit(4) = "TB"

        dblFileSize = FileSize

        ' The test is strictly greater, so exactly 1024 stays "1024 Bytes" rather than "1.00 KB".
        ' Scaling stops at the last unit, so sizes past 1024 TB stay in TB.
        Do While dblFileSize > 1024 And cnt < UBound(strUnit)
            dblFileSize = dblFileSize / 1024
            cnt = cnt + 1
        Loop

        ' Unscaled byte counts print as they are; scaled values always get two decimals.
        If cnt = 0 Then
            FormatFileSize = dblFileSize & " " & strUnit(cnt)
        Else
            FormatFileSize = (VB6.Format(dblFileSize, "0.00") & " ") & strUnit(cnt)
        End If


    End Function
    ''' <summary>
    ''' Shows the caller's text, the runtime message for ErrNum and the number itself, followed by
    ''' contact text from resources.
    ''' </summary>
    Public Sub ReportError(ByVal ErrNum As Integer, ByRef Msg As String)
        '*******************************************************************************
        'Purpose: Report error information
        '*******************************************************************************

        Dim Msg1 As String
        Dim Rtn As MsgBoxResult

        Msg1 = Msg & vbCrLf & Resource.MyLoadResString(Resource.lib_ReportError_Description) & Microsoft.VisualBasic.ErrorToString(ErrNum) & Resource.MyLoadResString(Resource.Common_openBracket) & Resource.MyLoadResString(Resource.Common_number) & ErrNum & Resource.MyLoadResString(Resource.Common_closeBracket) & vbCrLf & Resource.MyLoadResString(Resource.lib_ReportError_IfErrorPersists) & My.Resources.IDR_EMAIL & Resource.MyLoadResString(Resource.lib_ReportError_ByProvidingAboutInfo) & vbCrLf & Resource.MyLoadResString(Resource.lib_ReportError_VisitSupportWebQ)

        Rtn = MsgBox(Msg1, MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, Resource.MyLoadResString(Resource.Common_error))

    End Sub
    ''' <summary>
    ''' Returns the user's Abort, Retry or Ignore choice so the caller decides whether to go on.
    ''' </summary>
    Public Function GenErrHandler(ByVal errNum As Integer, ByVal ErrMsg As String) As MsgBoxResult

        'A generic error handler in case we don't have a specific handler.
        'A good way to make sure you don't pass any unhandled error.
        On Error Resume Next

        Dim Msg As String

        ' Errors are ignored here, so a failing resource load cannot raise a second error from
        ' inside the handler.
        Msg = VB6.LoadResString(Resource.Common_error) & " " & errNum & VB6.LoadResString(Resource.Common_colon) & " " & ErrMsg & vbCrLf & VB6.LoadResString(Resource.lib_GenErrHandler_Retry)
        GenErrHandler = MsgBox(Msg, vbCritical + vbAbortRetryIgnore)

    End Function
    ''' <summary>
    ''' Runs two cycles of 0.5 s cleared and 0.5 s restored, about 2 s in all, holding the caller
    ''' while messages keep pumping.
    ''' </summary>
    Public Sub FlashCtrl(ByRef ctrl As System.Windows.Forms.Control)

        'Flashes a control for a few times.
        'Takes the Tag property of a control as reference text for status bar.
        ' And this is how it works.
        On Error Resume Next
        Dim SaveColor As System.Drawing.Color
        Dim i As Short
        Dim saveText As String

        If TypeOf ctrl Is System.Windows.Forms.Button Then
            saveText = ctrl.Text
            For i = 1 To 2
                ctrl.Text = ""
                Delay(0.5)
                ctrl.Text = saveText
                Delay(0.5)
            Next
        Else
            ' The color is saved once and restored after each cycle, so the control ends as it
            ' began.
            SaveColor = ctrl.BackColor
            For i = 1 To 2
                ctrl.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
                Delay(0.5)
                ctrl.BackColor = SaveColor
                Delay(0.5)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Busy-waits while pumping messages, so clicks and other handlers can run re-entrantly during
    ''' the wait.
    ''' </summary>
    Public Sub Delay(ByRef duration As Double)
        'Get the current time, in seconds
        On Error Resume Next

        Dim start As Double
        start = DateAndTime.Timer

        ' Timer counts seconds since midnight. At rollover the difference turns large and
        ' negative, and Abs ends the wait early instead of hanging.
        Do
            System.Windows.Forms.Application.DoEvents()  'Yield to other processes
        Loop Until Math.Abs(DateAndTime.Timer - start) > duration

    End Sub

    ''' <summary>
    ''' Returns True for a folder with no entries and also for one that does not exist. On error it
    ''' reports and returns False.
    ''' </summary>
    Public Function IsEmptyDir(ByRef Path As Object)
        'Checks if the folder is empty
        Dim strFile As String
        On Error GoTo ErrHandler
        strFile = CStr(Path)
        ' A trailing backslash is added only when it is missing.
        If Microsoft.VisualBasic.Right(strFile, 1) <> "\" Then strFile = strFile & "\"
        IsEmptyDir = Not (System.IO.Directory.Exists(strFile) AndAlso System.IO.Directory.EnumerateFileSystemEntries(strFile, "*.*").Any())
        Exit Function
ErrHandler:
        ReportError(Err.Number, "IsEmptyDir error.")
        IsEmptyDir = False

    End Function
    Public Sub NavigateURL(ByRef URL As Object, ByVal hwnd As Object)

        'Purpose: Visit a web site
        'Inputs:  URL, source window handle
        'Notes:   Error routine not specified
        Dim res As Integer

        On Error GoTo ErrHandler

        'check for passing nothing to hwnd
        If IsDBNull(hwnd) Then hwnd = Nothing
        ' A null verb runs the default action for URL, normally opening it in the default browser.
        ' The working folder is fixed.
        res = ShellExecute(hwnd, vbNullString, URL, vbNullString, "c:\", SW_SHOWNORMAL)

        Exit Sub
ErrHandler:
        ReportError(Err.Number, VB6.LoadResString(Resource.Common_NavigateURLError))

    End Sub

    ''' <summary>
    ''' Shows frmMyMsgBox unless Flag (a "don't show again" field of gUserSettings) is already set,
    ''' and sets Flag to 1 when the box is closed with OK and its check box ticked.
    ''' </summary>
    Public Sub MyMsgBoxNSettings(ByRef Flag As Short, ByVal Message As String, ByVal Title As String, ByVal IconType As frmMyMsgBox.enumIconType)
        On Error GoTo ErrHandler

        If Flag <> 0 Then Exit Sub

        Dim frm As New frmMyMsgBox
        frm.Message = Message
        frm.Title = Title
        frm.IconType = IconType
        frm.ShowDialog()
        If frm.Rtn = frmMyMsgBox.enumMyMsgBoxRtn.rtnChecked Then Flag = 1
        frm.Dispose()

        Exit Sub
ErrHandler:
        ReportError(Err.Number, Resource.MyLoadResString(Resource.Common_MyMsgBoxNSettingsError))

    End Sub

    ''' <summary>
    ''' True when the path lies on a network file system of this machine: the mount in /proc/mounts
    ''' with the longest mount point holding the path has a network type, e.g. "/mnt/share/docs" on
    ''' a cifs mount at "/mnt/share". A "\\server\share\..." path counts when that share is mounted
    ''' here (a network mount from "//server/share"); any other path starting with "\\", such as an
    ''' Outlook folder path "\\Personal Folders\Inbox", is no file system path and gives False.
    ''' </summary>
    Public Function IsNetworkDrive(ByVal Path As String) As Boolean
        Dim share As String = ""
        If Path.StartsWith("\\") Then
            Dim parts() As String = Path.Substring(2).Split("\"c)
            If parts.Length < 2 Then Return False
            share = "//" & parts(0) & "/" & parts(1)
        End If

        Dim bestLen As Integer = -1
        Dim isNetwork As Boolean = False
        For Each mount As String() In ReadMounts()
            Dim source As String = mount(0), mountPoint As String = mount(1)
            If share <> "" Then
                If String.Compare(source, share, True) = 0 AndAlso NetworkFileSystems.Contains(mount(2)) Then Return True
            ElseIf (Path = mountPoint OrElse Path.StartsWith(mountPoint.TrimEnd("/"c) & "/")) AndAlso mountPoint.Length > bestLen Then
                bestLen = mountPoint.Length
                isNetwork = NetworkFileSystems.Contains(mount(2))
            End If
        Next
        Return isNetwork
    End Function

    ''' <summary>The file system types of /proc/mounts that are network connections.</summary>
    Friend ReadOnly NetworkFileSystems() As String = {"nfs", "nfs4", "cifs", "smb3", "smbfs", "ncpfs", "afs", "coda", "ceph", "sshfs", "fuse.sshfs", "fuse.davfs2", "fuse.glusterfs"}

    ''' <summary>
    ''' This machine's mounts from /proc/mounts, each {source, mount point, type}, with the octal
    ''' escapes the file writes for blanks and the like (e.g. \040) undone.
    ''' </summary>
    Friend Function ReadMounts() As List(Of String())
        Dim unescape As Func(Of String, String) = Function(s) Text.RegularExpressions.Regex.Replace(s, "\\([0-7]{3})", Function(m) ChrW(Convert.ToInt32(m.Groups(1).Value, 8)))
        Dim mounts As New List(Of String())
        For Each line As String In IO.File.ReadAllLines("/proc/mounts")
            Dim fields() As String = line.Split(" "c)
            mounts.Add({unescape(fields(0)), unescape(fields(1)), fields(2)})
        Next
        Return mounts
    End Function
End Module
