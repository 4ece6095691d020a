' Carries out bulk actions on the files a SearchDB has marked: moving, copying or deleting them,
' removing empty folders, and replacing duplicates with NTFS hard links or shell shortcuts. Each
' action opens a data reader from mSearchDB and works row by row on the path built from FolderPath
' and FileName. It reports a percent and a message through the caller's BackgroundWorker and
' checks CancellationPending before each row, or before each group for duplicates. Delete and the
' two replace actions compare each file's last write time with the stored ModDate and ask through
' FileActionPromptDialog before touching a changed file, keeping a "for all" answer for the rest
' of the run. Move and delete then pass the ids of files no longer on disk to RemoveNonExistence,
' the replace actions end with Disconnect2 and Disconnect, and exceptions inside a row are logged
' through AppLogHelper while the loop goes on.
Imports System
Imports System.IO
Imports System.Collections.Specialized
Imports IWshRuntimeLibrary
Imports System.ComponentModel
Imports System.Data.OleDb
Public Class FileAction
    ''' <summary>
    ''' The SearchDB given to the constructor; every action reads its marked rows from it, and the
    ''' move and delete actions write back to it.
    ''' </summary>
    Dim mSearchDB As SearchDB

    Sub New(ByRef SrchDB As SearchDB)
        mSearchDB = SrchDB
    End Sub

    Public Property SearchDB() As SearchDB
        Get

        End Get
        Set(ByVal Value As SearchDB)

        End Set

    End Property


    ''' <summary>
    ''' The match is character by character, cut back to a whole folder name. "c:\dest" and
    ''' "c:\photos\a" give "c:\". "c:\data" and "c:\dat2" give "c:\". "c:\photos" and "c:\photos\a"
    ''' give "c:\photos". Folders on different drives give "".
    ''' </summary>
    Private Function GetCommonParentFolder(ByVal Folder1 As String, ByVal Folder2 As String) As String
        Dim i As Integer
        ' Stops at the first differing character; if none differs, the For loop leaves i at the
        ' shorter length, so "c:\photos" and "c:\photos\a" end with i = 9.
        For i = 0 To Math.Min(Folder1.Length, Folder2.Length) - 1
            If Not Folder1(i) = Folder2(i) Then Exit For
        Next
        ' If the match does not end at a separator or string end in both paths, i moves back to
        ' just after the last separator before it. For "c:\data" and "c:\dat2", i = 6, the last
        ' separator at or before index 5 is at 2, so i = 3.
        If i > 0 AndAlso Not ((i = Folder1.Length OrElse "\/".Contains(Folder1(i))) AndAlso (i = Folder2.Length OrElse "\/".Contains(Folder2(i)))) Then
            i = Folder1.LastIndexOfAny("\/", i - 1) + 1
        End If
        ' i is 0 when the first characters differ, as with different drive letters, or when no
        ' separator lies before the mismatch; both give "".
        If i > 0 Then
            Return Folder1.Substring(0, i)
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' The source folder Folder2 below the common parent. "c:\dest" and "c:\photos\a" give
    ''' "photos\a", so the file goes to c:\dest\photos\a. With no common parent (another drive) it is
    ''' Folder2 below its root: "d:\dest" and "c:\photos\a" give "photos\a" as well.
    ''' </summary>
    Private Function GetRelativeFolder(ByVal Folder1 As String, ByVal Folder2 As String) As String
        Dim commonparent As String = GetCommonParentFolder(Folder1, Folder2)
        Dim tempstr As String

        ' Folder2 is cut as given; MoveFiles and CopyFiles pass both paths lowercased, so the
        ' match ignores case and the returned folder is lowercase too.
        tempstr = Folder2.Substring(commonparent.Length)
        If commonparent = "" Then tempstr = tempstr.Substring(Path.GetPathRoot(tempstr).Length)

        ' A separator left at the front is dropped: "c:\photos" and "c:\photos\a" leave "\a",
        ' which becomes "a". When Folder2 equals the common parent the result is "".
        If tempstr.StartsWith("\") Or tempstr.StartsWith("/") Then
            Return tempstr.Substring(1)
        Else
            Return tempstr
        End If
    End Function

    ''' <summary>
    ''' Deletes marked folders that exist and hold no files; MoveFiles and DeleteFiles call it after
    ''' their file loop when asked to.
    ''' </summary>
    Public Sub RemoveEmptyDir(ByRef worker As System.ComponentModel.BackgroundWorker)
        Dim FolderList() As String
        Dim hasSubDir As Boolean = False

        ' The list comes from the SearchDB's marked folders; the -1 argument is passed on
        ' unchanged.
        FolderList = mSearchDB.GetMarkedFolders(-1)

        Dim i As Integer = 1
        Dim num As Long = FolderList.Length
        Dim Folder As String
        For Each Folder In FolderList
            Try
                If My.Computer.FileSystem.DirectoryExists(Folder) Then
                    ' GetFiles looks only at files directly in the folder, so a folder holding
                    ' only subfolders still reaches DeleteDirectory, which then throws because of
                    ' ThrowIfDirectoryNonEmpty and leaves it in place.
                    If My.Computer.FileSystem.GetFiles(Folder).Count = 0 Then
                        My.Computer.FileSystem.DeleteDirectory(Folder, FileIO.DeleteDirectoryOption.ThrowIfDirectoryNonEmpty)
                    End If
                End If
            Catch e As IOException
                ' Only an IOException is caught, and it is matched on its message text; any other
                ' exception leaves the method once the Finally block has reported progress.
                If e.Message.IndexOf("The directory is not empty.") <> -1 Then
                    hasSubDir = True
                End If
            Finally
                ' The Finally runs for every folder, deleted or not, so progress always advances.
                ' "/" is floating division: with 3 folders the first report is 1 / 3 * 100 = 33.3,
                ' stored as 33.
                Dim ProgressNum As Integer = i / num * 100
                ' ReportProgress throws InvalidOperationException unless WorkerReportsProgress is
                ' True, so it is set before every call.
                worker.WorkerReportsProgress = True
                worker.ReportProgress(ProgressNum, String.Format(My.Resources.DialogMessage.FA_DeletingFolder, Folder))
                i += 1
            End Try
        Next

    End Sub

    ''' <summary>
    ''' Moves each row the reader returns into DestFolder, then optionally removes empty folders and
    ''' drops the rows of files no longer on disk.
    ''' </summary>
    Public Sub MoveFiles(ByVal DestFolder As String, ByVal CreateDirStruct As Boolean, ByVal chkRemoveEmptyDir As Boolean, ByRef Worker As BackgroundWorker)
        Dim FileGoneList As StringCollection
        Dim FileGoneIdList() As String
        Dim selectMarkedFileReader As OleDbDataReader
        Dim MarkedFilesNum As Long = mSearchDB.GetNumberOfMarkedFile
        ' The progress divisor below is the full marked count, while the reader is opened with the
        ' value RegHelper.CheckFileActionLimit returns for it.
        Dim numFileAction As Integer = RegHelper.CheckFileActionLimit(MarkedFilesNum)

        selectMarkedFileReader = mSearchDB.GetMarkedFilesReader(numFileAction)

        FileGoneList = New StringCollection

        Dim i As Integer = 1

        ' And evaluates both sides, so Read advances the reader before cancellation is checked; a
        ' pending cancel stops the loop before that row is processed.
        While selectMarkedFileReader.Read() And Not Worker.CancellationPending

            Try
                Dim tempDestPath As String
                Dim tempDestFile As String
                Dim fileName, filePath As String
                Dim parentFolder As String = Nothing

                filePath = My.Computer.FileSystem _
                                         .CombinePath(CStr(selectMarkedFileReader("FolderPath")), CStr(selectMarkedFileReader("FileName")))
                ' With CreateDirStruct the source folder's path below its common parent with
                ' DestFolder is rebuilt under DestFolder: a file in c:\photos\a moved to c:\dest
                ' lands in c:\dest\photos\a. Without it parentFolder stays Nothing and CombinePath
                ' returns DestFolder itself.
                If CreateDirStruct Then
                    parentFolder = GetRelativeFolder(DestFolder.ToLower, selectMarkedFileReader("FolderPath").ToString.ToLower)
                End If
                tempDestPath = My.Computer.FileSystem.CombinePath(DestFolder, parentFolder)
                tempDestFile = My.Computer.FileSystem.CombinePath(tempDestPath, CStr(selectMarkedFileReader("FileName")))

                ' A source that is gone is not moved, and one whose destination is its own path,
                ' compared without case, is left where it is.
                If System.IO.File.Exists(filePath) And filePath.ToLower <> tempDestFile.ToLower Then
                    Dim j As Integer = 0

                    fileName = CStr(selectMarkedFileReader("FileName"))

                    ' Renames until a name is free: if a.txt and Copy of a.txt both exist, j = 0
                    ' gives the taken "Copy of a.txt" and j = 1 gives "Copy (1) of a.txt".
                    While My.Computer.FileSystem.FileExists(tempDestFile)
                        tempDestFile = My.Computer.FileSystem.CombinePath(tempDestPath, GetCopyOfFileName(fileName, j))
                        j += 1
                    End While

                    ' MoveFile creates any missing folders of the destination path.
                    My.Computer.FileSystem.MoveFile(filePath, tempDestFile)
                End If

                ' The id is recorded whenever the source is missing after this step, whether moved
                ' now or already gone, so its row can be dropped; a file left in place keeps its
                ' row.
                If Not System.IO.File.Exists(filePath) Then
                    FileGoneList.Add(CStr(selectMarkedFileReader("FileId")))
                End If
                ' Progress is reported only for a row that succeeds; a failed row is logged in the
                ' Catch without advancing i, so later percentages trail.
                Dim ProgressNum As Integer = i / MarkedFilesNum * 100
                Worker.WorkerReportsProgress = True
                Worker.ReportProgress(ProgressNum, String.Format(My.Resources.DialogMessage.FA_Moving, filePath, tempDestFile))

                i += 1
            Catch ex As Exception
                AppLogHelper.LogException(ex)
            End Try
        End While

        ' Runs after all moves, so folders emptied by this run are removed if they are among the
        ' marked folders.
        If chkRemoveEmptyDir Then
            RemoveEmptyDir(Worker)
        End If

        ' With no ids, ReDim to -1 gives an empty array, so RemoveNonExistence is called in every
        ' case, cancellation included.
        ReDim FileGoneIdList(FileGoneList.Count - 1)
        FileGoneList.CopyTo(FileGoneIdList, 0)
        mSearchDB.RemoveNonExistence(FileGoneIdList)
    End Sub

    ''' <summary>
    ''' The prefix goes before the whole name, extension included: ("a.txt", 0) gives "Copy of
    ''' a.txt" and ("a.txt", 2) gives "Copy (2) of a.txt".
    ''' </summary>
    Public Function GetCopyOfFileName(ByVal FileName As String, ByVal Num As Integer) As String
        If Num = 0 Then
            Return "Copy of " & FileName
        Else
            Return "Copy (" & Num.ToString & ") of " & FileName
        End If
    End Function

    ''' <summary>
    ''' Uses the same destination, collision naming and progress rules as MoveFiles; the source
    ''' stays, so nothing is written back to the SearchDB and no folders are removed.
    ''' </summary>
    Public Sub CopyFiles(ByVal DestFolder As String, ByVal CreateDirStruct As Boolean, ByRef worker As System.ComponentModel.BackgroundWorker)
        Dim selectMarkedFileReader As OleDbDataReader
        Dim MarkedFilesNum As Long = mSearchDB.GetNumberOfMarkedFile
        Dim numFileAction As Integer = RegHelper.CheckFileActionLimit(MarkedFilesNum)

        Dim i As Integer = 1
        selectMarkedFileReader = mSearchDB.GetMarkedFilesReader(numFileAction)

        While selectMarkedFileReader.Read() And Not worker.CancellationPending

            Try
                Dim tempDestPath, tempDestFile, filePath, fileName As String
                Dim parentFolder As String = Nothing

                filePath = My.Computer.FileSystem _
                        .CombinePath(CStr(selectMarkedFileReader("FolderPath")), CStr(selectMarkedFileReader("FileName")))

                If CreateDirStruct Then
                    parentFolder = GetRelativeFolder(DestFolder.ToLower, selectMarkedFileReader("FolderPath").ToString.ToLower)
                End If

                tempDestPath = My.Computer.FileSystem.CombinePath(DestFolder, parentFolder)
                tempDestFile = My.Computer.FileSystem.CombinePath(tempDestPath, CStr(selectMarkedFileReader("FileName")))


                If System.IO.File.Exists(filePath) And filePath.ToLower <> tempDestFile.ToLower Then
                    Dim j As Integer = 0

                    fileName = CStr(selectMarkedFileReader("FileName"))

                    While My.Computer.FileSystem.FileExists(tempDestFile)
                        tempDestFile = My.Computer.FileSystem.CombinePath(tempDestPath, GetCopyOfFileName(fileName, j))
                        j += 1
                    End While
                    ' CopyFile is called without overwrite, and the loop above has already picked
                    ' a name not in use.
                    My.Computer.FileSystem.CopyFile(filePath, tempDestFile)
                End If

                Dim ProgressNum As Integer = i / MarkedFilesNum * 100
                worker.WorkerReportsProgress = True
                worker.ReportProgress(ProgressNum, String.Format(My.Resources.DialogMessage.FA_Copying, filePath, tempDestFile))

                i += 1

            Catch ex As Exception
                AppLogHelper.LogException(ex)
            End Try
        End While

    End Sub

    ''' <summary>
    ''' Recycle is handed to DeleteFile and chooses between the recycle bin and permanent deletion.
    ''' </summary>
    Public Sub DeleteFiles(ByVal Recycle As FileIO.RecycleOption, ByVal chkRemoveEmptyDir As Boolean, ByRef worker As System.ComponentModel.BackgroundWorker)
        Dim DeleteAllDialogResult As FileActionPromptDialog.FileActionDialogResult
        Dim promptDlg As FileActionPromptDialog
        Dim FileGoneIdList() As String
        Dim FileGoneList As StringCollection
        Dim selectMarkedFileReader As OleDbDataReader

        Dim MarkedFilesNum As Long = mSearchDB.GetNumberOfMarkedFile
        Dim numFileAction As Integer = RegHelper.CheckFileActionLimit(MarkedFilesNum)

        Dim i As Integer = 1

        selectMarkedFileReader = mSearchDB.GetMarkedFilesReader(numFileAction)

        FileGoneList = New StringCollection

        ' This answer state spans all rows: once NoForAll or OKForAll is given, no later row
        ' prompts.
        DeleteAllDialogResult = FileActionPromptDialog.FileActionDialogResult.NotYetAnswered

        While selectMarkedFileReader.Read() And Not worker.CancellationPending
            Try
                Dim filePath As String
                filePath = My.Computer.FileSystem.CombinePath(CStr(selectMarkedFileReader("FolderPath")), CStr(selectMarkedFileReader("FileName")))

                Dim UnModified As Boolean = True
                ' GetFileModDate returns Nothing for a missing file, which the test below treats
                ' as unmodified.
                Dim existModDate As Date = GetFileModDate(filePath)
                Dim dbModDate As Date = Convert.ToDateTime(selectMarkedFileReader("ModDate"))

                ' Dates are compared through ToString, so differences the default format does not
                ' show, such as fractions of a second, do not count. A file counts as modified
                ' only if it exists and its time differs.
                If existModDate.ToString <> dbModDate.ToString And existModDate <> Nothing Then
                    UnModified = False
                    ' A plain OK or No from an earlier row does not carry over, so each modified
                    ' file prompts again; the unmodified branch below likewise keeps a for-all
                    ' answer and otherwise sets OK.
                    If DeleteAllDialogResult <> FileActionPromptDialog.FileActionDialogResult.NoForAll AndAlso DeleteAllDialogResult <> FileActionPromptDialog.FileActionDialogResult.OKForAll Then
                        promptDlg = New FileActionPromptDialog(String.Format(My.Resources.DialogMessage.FA_WarnFileModified, filePath))

                        DeleteAllDialogResult = promptDlg.ShowDialog()
                    End If
                Else
                    If DeleteAllDialogResult <> FileActionPromptDialog.FileActionDialogResult.OKForAll AndAlso DeleteAllDialogResult <> FileActionPromptDialog.FileActionDialogResult.NoForAll Then

                        DeleteAllDialogResult = FileActionPromptDialog.FileActionDialogResult.OK
                    End If
                End If

                ' UnModified alone is enough, so NoForAll only spares modified files.
                If DeleteAllDialogResult = FileActionPromptDialog.FileActionDialogResult.OK Or DeleteAllDialogResult = FileActionPromptDialog.FileActionDialogResult.OKForAll Or UnModified Then

                    If System.IO.File.Exists(filePath) Then
                        ' OnlyErrorDialogs shows no progress or confirmation dialog, only error
                        ' dialogs.
                        My.Computer.FileSystem.DeleteFile(filePath, FileIO.UIOption.OnlyErrorDialogs, Recycle)
                    End If
                    ' A file already missing also gets its id recorded here, since it counts as
                    ' unmodified.
                    If Not System.IO.File.Exists(filePath) Then
                        FileGoneList.Add(CStr(selectMarkedFileReader("FileId")))
                    End If
                End If

                Dim ProgressNum As Integer = i / MarkedFilesNum * 100
                worker.WorkerReportsProgress = True
                worker.ReportProgress(ProgressNum, String.Format(My.Resources.DialogMessage.FA_Deleting, filePath))

                i += 1
                ' The message shows after the row during which cancel was requested; the While
                ' test then ends the loop.
                If worker.CancellationPending Then MsgBox(My.Resources.DialogMessage.FA_Cancel)

            Catch ex As Exception
                AppLogHelper.LogException(ex)
            End Try
        End While

        If chkRemoveEmptyDir Then
            RemoveEmptyDir(worker)
        End If

        ReDim FileGoneIdList(FileGoneList.Count - 1)
        FileGoneList.CopyTo(FileGoneIdList, 0)
        mSearchDB.RemoveNonExistence(FileGoneIdList)
    End Sub


    Private WithEvents bgWorker As BackgroundWorker = New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Works per marked duplicate group: the first accepted file of a group is paired with each
    ''' later one, and cancellation is checked only between groups.
    ''' </summary>
    Public Sub ReplaceByHardLink(ByRef worker As System.ComponentModel.BackgroundWorker)

        Dim DeleteAllDialogResult As FileActionPromptDialog.FileActionDialogResult
        Dim numFileAction As Integer
        Dim numDupeGroup As Integer = mSearchDB.GetNumOfMarkedDupeGroup
        ' Progress divides by the marked group count; the reader is opened with the value
        ' RegHelper.CheckFileActionLimitNTFSLink returns for it.
        numFileAction = RegHelper.CheckFileActionLimitNTFSLink(numDupeGroup)
        Dim selectDupeGroup As OleDbDataReader = mSearchDB.GetMarkedDuplicateGroup(numFileAction)
        ' Shared by all groups, so a for-all answer in one group holds for every later one.
        DeleteAllDialogResult = FileActionPromptDialog.FileActionDialogResult.NotYetAnswered

        Dim z As Integer = 1

        While selectDupeGroup.Read() And Not worker.CancellationPending

            Dim dupeGroup As Integer = CInt(selectDupeGroup("DupeGroupID"))
            Dim SelectDupeFile As OleDbDataReader = mSearchDB.GetAllFileInDuplicateGroup(dupeGroup)

            Dim replace As Boolean = True
            Dim CopyFromFile As String

            ' No cancellation test here; a group once started is always finished.
            While SelectDupeFile.Read
                Try
                    Dim file As String = My.Computer.FileSystem.CombinePath(CStr(SelectDupeFile("FolderPath")), CStr(SelectDupeFile("FileName")))

                    Dim UnModified As Boolean = True
                    Dim existModDate As Date = GetFileModDate(file)
                    Dim dbModDate As Date = Convert.ToDateTime(SelectDupeFile("ModDate"))

                    If existModDate.ToString <> dbModDate.ToString And existModDate <> Nothing Then
                        UnModified = False
                        If DeleteAllDialogResult <> FileActionPromptDialog.FileActionDialogResult.NoForAll AndAlso DeleteAllDialogResult <> FileActionPromptDialog.FileActionDialogResult.OKForAll Then
                            Dim promptDlg As New FileActionPromptDialog(String.Format(My.Resources.DialogMessage.FA_WarnFileModified, file))
                            DeleteAllDialogResult = promptDlg.ShowDialog()
                        End If
                    Else
                        If DeleteAllDialogResult <> FileActionPromptDialog.FileActionDialogResult.OKForAll AndAlso DeleteAllDialogResult <> FileActionPromptDialog.FileActionDialogResult.NoForAll Then
                            DeleteAllDialogResult = FileActionPromptDialog.FileActionDialogResult.OK
                        End If
                    End If

                    If (DeleteAllDialogResult = FileActionPromptDialog.FileActionDialogResult.OK Or DeleteAllDialogResult = FileActionPromptDialog.FileActionDialogResult.OKForAll Or UnModified) And System.IO.File.Exists(file) Then
                        ' The first accepted file of each group becomes the link source. A
                        ' modified file the user declined, or one no longer on disk, is skipped and
                        ' never becomes the source.
                        If replace Then
                            CopyFromFile = file
                        ElseIf NTFSFileHelper.CanCreateHardLinks(CopyFromFile, file) Then
                            ' The argument order follows the reference counts: the file with the
                            ' higher count, or CopyFromFile on a tie, goes first into
                            ' HardLinkReplace. CopyFromFile stays the group's first file for every
                            ' later pair either way.
                            If NTFSFileHelper.GetFileReferenceCount(CopyFromFile) >= NTFSFileHelper.GetFileReferenceCount(file) Then
                                NTFSFileHelper.HardLinkReplace(CopyFromFile, file)
                            Else
                                NTFSFileHelper.HardLinkReplace(file, CopyFromFile)
                            End If
                        Else
                            My.Application.Log.WriteEntry("Failure in SaveSpace operation ((Replace by NTFS link)) in files: '" & CopyFromFile & "' & '" & file & "'")
                        End If
                        replace = False
                    End If
                Catch ex As Exception
                    AppLogHelper.LogException(ex)
                End Try
            End While

            ' One report per group after all its files; z counts groups whether or not any link
            ' was made.
            Dim ProgressNum As Integer = z / numDupeGroup * 100
            worker.WorkerReportsProgress = True
            worker.ReportProgress(ProgressNum, String.Format(My.Resources.DialogMessage.FA_HardLink, z.ToString))
            z += 1

        End While

        ' Both calls run once the group loop ends, by exhausting the groups or by cancellation; an
        ' exception outside the inner Try skips them.
        mSearchDB.Disconnect2()
        mSearchDB.Disconnect()
    End Sub
    ''' <summary>
    ''' Follows the same group, prompt and progress flow as ReplaceByHardLink, but each accepted
    ''' marked file is replaced by a .lnk shortcut pointing to one kept file.
    ''' </summary>
    Public Sub ReplaceByShortCut(ByRef worker As System.ComponentModel.BackgroundWorker)

        Dim DeleteAllDialogResult As FileActionPromptDialog.FileActionDialogResult
        Dim numFileAction As Integer
        Dim numDupeGroup As Integer = mSearchDB.GetNumOfMarkedDupeGroup
        numFileAction = RegHelper.CheckFileActionLimitNTFSLink(numDupeGroup)
        Dim selectDupeGroup As OleDbDataReader = mSearchDB.GetMarkedDuplicateGroup(numFileAction)
        DeleteAllDialogResult = FileActionPromptDialog.FileActionDialogResult.NotYetAnswered

        Dim z As Integer = 1

        While selectDupeGroup.Read() And Not worker.CancellationPending
            Dim dupeGroup As Integer = CInt(selectDupeGroup("DupeGroupID"))
            Dim SelectDupeFile As OleDbDataReader = mSearchDB.GetAllFileInDuplicateGroup(dupeGroup)
            Dim replace As Boolean = True
            Dim CopyFromFile As String

            ' An unmarked file in the group is preferred as the shortcut target. If none is
            ' returned, or it is no longer on disk, the first accepted file in the group that is
            ' still there becomes the target and is kept.
            CopyFromFile = mSearchDB.GetOneUnMarkedFiles(dupeGroup)

            ' File.Exists returns False for Nothing or an empty path, so a group with no usable
            ' unmarked file falls back to the first accepted file.
            If System.IO.File.Exists(CopyFromFile) Then
                replace = False
            End If

            While SelectDupeFile.Read()
                Try
                    Dim file As String = My.Computer.FileSystem.CombinePath(CStr(SelectDupeFile("FolderPath")), CStr(SelectDupeFile("FileName")))

                    Dim UnModified As Boolean = True
                    Dim existModDate As Date = GetFileModDate(file)
                    Dim dbModDate As Date = Convert.ToDateTime(SelectDupeFile("ModDate"))

                    If existModDate.ToString <> dbModDate.ToString And existModDate <> Nothing Then
                        UnModified = False
                        If DeleteAllDialogResult <> FileActionPromptDialog.FileActionDialogResult.NoForAll AndAlso DeleteAllDialogResult <> FileActionPromptDialog.FileActionDialogResult.OKForAll Then
                            Dim promptDlg As New FileActionPromptDialog(String.Format(My.Resources.DialogMessage.FA_WarnFileModified, file))
                            DeleteAllDialogResult = promptDlg.ShowDialog()
                        End If

                    Else
                        If DeleteAllDialogResult <> FileActionPromptDialog.FileActionDialogResult.OKForAll AndAlso DeleteAllDialogResult <> FileActionPromptDialog.FileActionDialogResult.NoForAll Then
                            DeleteAllDialogResult = FileActionPromptDialog.FileActionDialogResult.OK
                        End If
                    End If

                    ' A file no longer on disk is neither the target nor replaced.
                    If (DeleteAllDialogResult = FileActionPromptDialog.FileActionDialogResult.OK Or DeleteAllDialogResult = FileActionPromptDialog.FileActionDialogResult.OKForAll Or UnModified) And System.IO.File.Exists(file) Then
                        If replace Then
                            CopyFromFile = file
                        Else
                            ' Only marked rows are replaced; unmarked files in the group, the
                            ' chosen target among them, are left as they are.
                            If SelectDupeFile("Marked") = True Then
                                ' WshShellClass from the Windows Script Host object model
                                ' (IWshRuntimeLibrary) is used only to write the shortcut file.
                                Dim oShell As New WshShellClass
                                ' Create shortcut 
                                Dim link As WshShortcut
                                ' .lnk is added to the whole name, so "c:\a\b.txt" gives
                                ' "c:\a\b.txt.lnk" and each file gets a shortcut of its own.
                                link = CType(oShell.CreateShortcut(file & ".lnk"), WshShortcut)
                                link.TargetPath = CopyFromFile
                                ' The shortcut is saved before the file is deleted, so if creating
                                ' or saving it throws, the Catch logs it and the original stays.
                                link.Save()
                                ' With no options DeleteFile removes the file permanently, not to
                                ' the recycle bin, and the SearchDB row is not changed here.
                                My.Computer.FileSystem.DeleteFile(file)
                            End If
                        End If
                        ' Cleared after the first accepted file, so a fallback target is never
                        ' itself replaced by a shortcut.
                        replace = False
                    End If
                Catch ex As Exception
                    AppLogHelper.LogException(ex)
                End Try
            End While

            Dim ProgressNum As Integer = z / numDupeGroup * 100
            worker.WorkerReportsProgress = True
            worker.ReportProgress(ProgressNum, String.Format(My.Resources.DialogMessage.FA_ShortCut, z.ToString))
            z += 1

        End While

        mSearchDB.Disconnect2()
        mSearchDB.Disconnect()
    End Sub

    ''' <summary>
    ''' Returns the LastWriteTime of an existing file, or else Nothing, which as a Date is its
    ''' default value; callers test "&lt;&gt; Nothing" to tell a missing file from one that has a
    ''' time to compare.
    ''' </summary>
    Private Function GetFileModDate(ByVal FileName As String) As Date

        If My.Computer.FileSystem.FileExists(FileName) Then
            Return My.Computer.FileSystem.GetFileInfo(FileName).LastWriteTime
        Else
            Return Nothing
        End If

    End Function
    Private d As DlgFileActionProgress
    Private oCallback As ShowProgressDelegate
    Public Delegate Sub ShowProgressDelegate(ByVal Info As String)

End Class
