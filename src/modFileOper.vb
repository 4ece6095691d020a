Imports System.Runtime.InteropServices

Module modFileOper

    ''' <summary>
    ''' Values are the shell's FO_ codes and go straight into wFunc.
    ''' </summary>
    Public Enum eSHFILEOP
        FO_MOVE = 1
        FO_COPY = 2
        FO_DELETE = 3
        FO_RENAME = 4
    End Enum

    ''' <summary>
    ''' Field order and types must match the shell's SHFILEOPSTRUCT. Strings go out as ANSI to match
    ''' SHFileOperationA.
    ''' </summary>
    Private Structure SHFILEOPSTRUCT
        Dim hwnd As Integer
        Dim wFunc As Integer
        Dim pFrom As String
        Dim pTo As String
        Dim fFlags As Integer
        Dim fAnyOperationsAborted As Integer
        Dim hNameMappings As Integer
        Dim lpszProgressTitle As String
    End Structure

    Private Declare Function SHFileOperation Lib "shell32.dll" Alias "SHFileOperationA" (ByRef lpFileOp As SHFILEOPSTRUCT) As Integer

    ''' <summary>
    ''' Bit flags are combined with Or into fFlags. FOF_CREATEPROGRESSDLG is 0, so leaving bits out
    ''' keeps the default progress dialog.
    ''' </summary>
    Private Const FOF_MULTIDESTFILES As Integer = 1
    Private Const FOF_CONFIRMMOUSE As Integer = 2
    Private Const FOF_SILENT As Integer = 4
    Private Const FOF_RENAMEONCOLLISION As Integer = 8
    Private Const FOF_NOCONFIRMATION As Integer = 16
    Private Const FOF_WANTMAPPINGHANDLE As Integer = 32
    Private Const FOF_CREATEPROGRESSDLG As Integer = 0
    Private Const FOF_ALLOWUNDO As Integer = 64
    Private Const FOF_FILESONLY As Integer = 128
    Private Const FOF_SIMPLEPROGRESS As Integer = 256
    Private Const FOF_NOCONFIRMMKDIR As Integer = 512

    ''' <summary>
    ''' This is the most paths handed to one shell call; larger selections are to be split into
    ''' batches of this size.
    ''' </summary>
    Private Const OpFileCnt As Short = 2000

    ''' <summary>
    ''' Moves the files, then optionally clears emptied folders. Folder removal runs whether or not
    ''' the move reported failure.
    ''' </summary>
    Public Sub DoMoveFiles(ByRef FileTo As String, ByRef CreateDirStruct As Boolean, ByRef RespYesToAll As Boolean, ByRef bCreateFolders As Boolean, ByRef bRemoveEmptyDir As Boolean, ByRef bOpenDestFolder As Object, ByRef hwnd As Integer)

        ' *************************************************************
        ' C- &Y-
        '
        ' Parameters: FileTo : target folder (optional)
        '
        ' Purpose: Moves selected files in the Listview to
        ' the specified destination folder strFileTo
        ' *************************************************************

        On Error GoTo ErrHandler

        Dim Failed As Integer
        Failed = DoFileOper(FileTo, eSHFILEOP.FO_MOVE, hwnd, False, CreateDirStruct, RespYesToAll, bCreateFolders)

        If bRemoveEmptyDir Then
            RemoveEmptyDir(RespYesToAll, hwnd)
        End If


        If Failed = 0 Then
        End If

        On Error GoTo ErrHandler

        Exit Sub
ErrHandler:
        ReportError(Err.Number, "Common_DoMoveFilesError")

    End Sub

    Public Sub DoCopyFiles(ByRef FileTo As String, ByRef CreateDirStruct As Boolean, ByRef RespYesToAll As Boolean, ByRef bCreateFolders As Boolean, ByRef bOpenDestFolder As Object, ByRef hwnd As Integer)

        ' *************************************************************
        ' C- &Y-
        ' *************************************************************

        On Error GoTo ErrHandler

        Dim Failed As Integer
        Failed = DoFileOper(FileTo, eSHFILEOP.FO_COPY, hwnd, False, CreateDirStruct, RespYesToAll, bCreateFolders)

        If Failed = 0 Then
        End If

        Exit Sub
ErrHandler:
        ReportError(Err.Number, My.Resources.ResourceManager.GetString("str" & Common_DoCopyFilesError))

    End Sub

    ''' <summary>
    ''' Returns the shell result, 0 on success. Delete needs no target and a mirrored structure
    ''' supplies its own targets, so both get an empty destination.
    ''' </summary>
    Private Function DoFileOper(ByRef FileTo As String, ByRef OpCode As Integer, ByRef hwnd As Object, ByRef AllowUndo As Boolean, ByRef CreateDirStruct As Boolean, ByRef RespYesToAll As Boolean, ByRef bCreateFolders As Boolean) As Integer

        Dim Files As String
        Dim strThisFileTo As String
        Dim lngFileCnt As Integer

        On Error GoTo ErrHandler

        'We can pass up to 2000 file at once
        'If we are to pass more than 2000, we have to break up the array

        If OpCode = eSHFILEOP.FO_DELETE Or CreateDirStruct Then
            strThisFileTo = ""
        Else
            strThisFileTo = FileTo
        End If

        lngFileCnt = 0

        If lngFileCnt Mod OpFileCnt Then
            ''yes, so we've got a full loop, let's do the shell function.
            'Set its properties

            Files = Files & vbNullChar
            ' Lists for the shell are null-separated and end in two nulls. Marshalling adds one,
            ' so one more is appended to each list used.
            strThisFileTo = strThisFileTo + vbNullChar

            DoFileOper = MySHFileOperation(hwnd, OpCode, Files, strThisFileTo, AllowUndo, CreateDirStruct, RespYesToAll, bCreateFolders)

        End If

        Exit Function
ErrHandler:
        ReportError(Err.Number, My.Resources.ResourceManager.GetString("str" & Common_DoFileOperError))

    End Function

    ''' <summary>
    ''' With AllowUndo, deleted files go to the Recycle Bin instead of being removed outright.
    ''' </summary>
    Public Sub DoDelFiles(ByRef FileTo As String, ByRef RespYesToAll As Boolean, ByRef bRemoveEmptyDir As Boolean, ByRef AllowUndo As Boolean, ByRef hwnd As Integer)

        ' *************************************************************
        ' C- &Y-
        ' *************************************************************

        On Error GoTo ErrHandler

        DoFileOper(FileTo, eSHFILEOP.FO_DELETE, hwnd, AllowUndo, False, RespYesToAll, False)

        If bRemoveEmptyDir Then
            RemoveEmptyDir(RespYesToAll, hwnd)
        End If


        Exit Sub
ErrHandler:
        ReportError(Err.Number, My.Resources.ResourceManager.GetString("str" & Common_DoDelFilesError))

    End Sub
    Private Sub RemoveEmptyDir(ByRef RespYesToAll As Boolean, ByRef hwnd As Object)
        On Error GoTo ErrHandler

        Dim cnt As Integer
        Dim strRtn As String

        If cnt > 20 Then
            strRtn = strRtn & My.Resources.ResourceManager.GetString("str" & modFileOper_RemoveEmptyDir_AndMore)
        End If

        ' The summary box appears only when some folder text was collected.
        If strRtn <> "" Then
            MsgBox(My.Resources.ResourceManager.GetString("str" & modFileOper_RemoveEmptyDir_EmptyDirRemoved) & vbCrLf & vbCrLf & strRtn & vbCrLf & My.Resources.ResourceManager.GetString("str" & modFileOper_RemoveEmptyDir_TotalDir) & cnt, MsgBoxStyle.Information)
        End If

        Exit Sub
ErrHandler:
        ReportError(Err.Number, My.Resources.ResourceManager.GetString("str" & Common_RemoveEmptyDirError))

    End Sub

    ''' <summary>
    ''' Returns 0 on success. Any other value has already been shown to the user before it is
    ''' returned.
    ''' </summary>
    Private Function MySHFileOperation(ByRef hwnd As Object, ByRef OpType As eSHFILEOP, ByRef FileFrom As Object, ByRef FileTo As Object, ByRef AllowUndo As Boolean, ByRef CreateDirStruct As Boolean, ByRef RespYesToAll As Boolean, ByRef bCreateFolders As Boolean) As Integer

        ' *************************************************************
        ' C- &Y-
        '
        ' Parameters:
        ' hwnd : handle the the window that has to host
        ' the dialogs
        ' wFunc : command (copy,delete,rename,move)
        ' fromFile : path of file to be copied (multiple
        ' files allowed)
        ' toFile : path of file to be written to
        ' Considerations:
        ' old file will not be overwritten
        ' returns 0 if successfully
        ' Purpose: Interface for using the SHFileOperation function (which is very flexible for Windows Explorer-tasks)
        ' *************************************************************

        On Error GoTo ErrHandler

        Dim FileOptions As SHFILEOPSTRUCT
        ' Rename on collision is always set, so an existing target is never overwritten and the
        ' moved or copied file gets a new name instead.
        With FileOptions
            ' This window owns the shell's confirmation and progress dialogs.
            .hwnd = hwnd
            .wFunc = OpType
            .pFrom = FileFrom
            .pTo = FileTo

            ' do the tasks in this way:
            ' - ALWAYS rename files if necessary
            .fFlags = FOF_RENAMEONCOLLISION

            ' - perform an Undo if feasable
            If AllowUndo Then .fFlags = FOF_ALLOWUNDO Or .fFlags

            ' - create new directory structure ("a\b\c\file.txt")
            If CreateDirStruct Then .fFlags = FOF_MULTIDESTFILES Or .fFlags

            ' - if necessary - don't ask if the user wants
            ' this or that
            If RespYesToAll Then .fFlags = FOF_NOCONFIRMATION Or .fFlags

            ' - don't ask to create missing directories
            If bCreateFolders Then .fFlags = FOF_NOCONFIRMMKDIR Or .fFlags

        End With

        Dim res As Integer

        ' The call blocks until the operation and any dialogs it shows have finished.
        res = SHFileOperation(FileOptions)
        ' Nonzero means failure. The code is still returned unchanged so callers can test it.
        If res Then
            MsgBox(My.Resources.ResourceManager.GetString("str" & modFileOper_MySHFileOperation) & Err.LastDllError & vbCrLf & vbCrLf & Err.Description)
        End If
        MySHFileOperation = res

        Exit Function
ErrHandler:
        ReportError(Err.Number, My.Resources.ResourceManager.GetString("str" & Common_MySHFileOperationError))

    End Function

End Module
