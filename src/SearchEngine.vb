''' <summary>
''' Collects file-system folders and Outlook mail folders into a SearchDB, then lists the files in
''' each folder and keeps those that pass pattern, exclusion, hidden, size and date filters. Search
''' walks the PathList first: StartDirSearch and DirSearch register each folder and add the current
''' pattern in mFileType to mFolderFileTypes, while EmailDirRecSearch registers mail folders and
''' their items directly. Only after all folders are known do UpdateFolders, FilesSearch and
''' Write2DB run, in that order, and FilesSearch reads the patterns gathered earlier. The worker and
''' its DoWorkEventArgs are stored in fields so every recursive step can honour cancellation.
''' SearchSession.DoSearch runs this from a BackgroundWorker and then starts duplicate comparison.
''' </summary>
Public Class SearchEngine

#Region "Internal Class"


    ''' <summary>
    ''' The input of one search, which DoSearch reads from DoWorkEventArgs.Argument. MinSize and
    ''' MaxSize bound the file length inclusively, and a StartDate or EndDate left at the default
    ''' Date value disables that bound.
    ''' </summary>
    Public Structure SearchArgs
        ''' <summary>
        ''' Each Path joins a folder and a final file pattern, for example "C:\Docs\*.txt", which
        ''' Search splits into folder "C:\Docs" and pattern "*.txt".
        ''' </summary>
        Public PathList() As SearchPath
        Public TargetList() As SearchPath
        Public MinSize As Long
        Public MaxSize As Long
        Public StartDate As Date
        Public EndDate As Date
        Public ExclFolders() As String
        Public PostScan As Boolean
        Public IncludedHidden As Boolean
    End Structure

    Public Enum enumSourceType
        FileSystem
        Emails
    End Enum

    ''' <summary>
    ''' Subfolder selects a recursive scan, SearchMaster is stored as the folder's IsTarget flag,
    ''' and EntryId is used instead of Path for email sources.
    ''' </summary>
    Public Structure SearchPath
        Public Path As String
        Public Subfolder As Boolean
        Public SearchMaster As Boolean
        Public SourceType As enumSourceType
        Public EntryId As Long
    End Structure


#End Region 'Internal Class

#Region "Declarations"

    ''' <summary>
    ''' The pattern of the PathList entry being processed; it must be set before StartDirSearch or
    ''' DirSearch runs, because both add it to mFolderFileTypes.
    ''' </summary>
    Private mFileType As String
    ' The file patterns of each folder: those of every search path that reached it.
    Private mFolderFileTypes As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Private mSearchDB As SearchDB
    Private mOLHelper As OLHelper

    ''' <summary>
    ''' Kept so the recursive folder walk and the file scan can check CancellationPending and set
    ''' Cancel without extra parameters.
    ''' </summary>
    Private mWorker As System.ComponentModel.BackgroundWorker
    Private mWorkEvtArg As System.ComponentModel.DoWorkEventArgs

    Private mWorkingPath As SearchPath
    ''' <summary>
    ''' Exclusion entries. An entry without a backslash is a file-name pattern; one with a backslash
    ''' is compared with the lowercased folder path, alone or followed by "\*.*". Contains compares
    ''' exactly, so a folder entry matches only when written in lower case.
    ''' </summary>
    Private mExclFolders As New System.Collections.Specialized.StringCollection

#End Region 'Declarations

#Region "Directory Search"

    ''' <summary>
    ''' Folders must all be registered before FilesSearch runs, since it iterates the "folders"
    ''' table and looks up each folder's patterns gathered during the walk.
    ''' </summary>
    Public Function Search(ByVal SrchArgs As SearchArgs _
                        , ByVal worker As System.ComponentModel.BackgroundWorker _
                        , ByVal e As System.ComponentModel.DoWorkEventArgs) As DataSet

        mWorker = worker
        mWorkEvtArg = e

        'Cat the current datetime
        Dim dTime As Date = Microsoft.VisualBasic.Now()

        '****************************************************
        InitSearchDB()
        '****************************************************

        '****************************************************
        'Make folder summary table
        Dim tSearchFolder As String
        For Each sFolder As SearchPath In SrchArgs.PathList

            'Set the current filetype
            mFileType = System.IO.Path.GetFileName(sFolder.Path)
            tSearchFolder = System.IO.Path.GetDirectoryName(sFolder.Path)

            Select Case sFolder.SourceType

                Case enumSourceType.FileSystem
                    StartDirSearch(tSearchFolder, sFolder.Subfolder, SrchArgs.IncludedHidden, sFolder.SearchMaster)

                Case Else
                    EmailDirSearch(sFolder.EntryId)

            End Select

        Next
        '****************************************************

        '****************************************************
        'Make file summary table
        ' Update Status Bar
        worker.WorkerReportsProgress = True
        ' Progress stays at 0 while the message marks the move from the folder phase to the file
        ' phase.
        worker.ReportProgress(0, My.Resources.DialogMessage.DC_ProgressMsg1)

        'Build the structure for files
        'Update Folder structures
        mSearchDB.UpdateFolders()

        'Scan the Files
        FilesSearch(SrchArgs)


        worker.WorkerReportsProgress = True
        worker.ReportProgress(0, My.Resources.DialogMessage.DC_ProgressMsg2)

        ' Written only after FilesSearch, so the database receives the full filtered file list at
        ' once.
        mSearchDB.Write2DB()
        '****************************************************

        'Prepare to deallocate memory in file/folder table
        mSearchDB.DisposeFileFolderTable()

        Return mSearchDB.GetDS

    End Function

    ''' <summary>
    ''' The constructor normally supplies the database; this only creates one when none was given.
    ''' </summary>
    Private Sub InitSearchDB()
        If mSearchDB Is Nothing Then
            mSearchDB = New SearchDB
        End If
    End Sub

    Private Sub InitOLHelper()
        If mOLHelper Is Nothing Then
            mOLHelper = New OLHelper
        End If
    End Sub

#Region "Email Directory Search"

    ''' <summary>
    ''' Resolves the folder from its entry id through OLHelper and walks it and all its subfolders.
    ''' </summary>
    Private Sub EmailDirSearch(ByVal sDir As String)

        InitSearchDB()
        InitOLHelper()

        'Recursively process the structure
        EmailDirRecSearch(mOLHelper.EntryID2MAPIFolder(sDir))

    End Sub

    ''' <summary>
    ''' The folder is added before its items so its id can be given to each AddFile call. A
    ''' COMException while reading items shows a message and ends the item loop for this folder
    ''' only; its subfolders are still walked afterwards.
    ''' </summary>
    Private Sub EmailDirRecSearch(ByVal fldFolder As Outlook.MAPIFolder)

        Dim lFolderId As Long = mSearchDB.AddFolderNow(enumSourceType.Emails, fldFolder.EntryID)

        Try

            For Each MailItem As Outlook.MailItem In fldFolder.Items
                mSearchDB.AddFile(enumSourceType.Emails, MailItem.EntryID, lFolderId, MailItem.Size _
                    , MailItem.LastModificationTime, True, CStr(0))
            Next

        Catch ex As Runtime.InteropServices.COMException
            MsgBox(ex.Message)
        End Try

        ' Depth-first: each subfolder is fully processed before the next sibling.
        For Each fldFolderItem As Outlook.MAPIFolder In fldFolder.Folders
            EmailDirRecSearch(fldFolderItem)
        Next

    End Sub

#End Region 'Email Directory Search

#Region "File Directory Search"

    ''' <summary>
    ''' With subfolders, the walk is delegated to DirSearch marked as root, so the starting folder
    ''' is kept even if hidden. Without them, only this folder is registered, unless an exclusion
    ''' entry matches it.
    ''' </summary>
    Private Sub StartDirSearch(ByVal sDir As String, ByVal bSubfolder As Boolean, ByVal IncludedHidden As Boolean, ByVal IsTarget As Boolean)

        If mWorker.CancellationPending Then
            mWorkEvtArg.Cancel = True
        Else

            If bSubfolder Then
                DirSearch(sDir, IncludedHidden, IsTarget, True)
            Else
                If Not mExclFolders.Contains(sDir.ToLower & "\*.*") And Not mExclFolders.Contains(sDir.ToLower) Then
                    mSearchDB.AddFolder(enumSourceType.FileSystem, sDir, IsTarget)
                    ' Patterns build up per folder, so "C:\Docs" reached by "*.txt" and then
                    ' "*.doc" ends with "*.txt;*.doc".
                    mFolderFileTypes(sDir) = If(mFolderFileTypes.ContainsKey(sDir), mFolderFileTypes(sDir) & ";", "") & mFileType
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' A folder is kept when hidden folders are included, when it lacks the Hidden attribute, or
    ''' when it is the root; a rejected or excluded folder skips its whole subtree. Any exception,
    ''' such as denied access while listing subfolders, is logged and ends the walk of that subtree.
    ''' </summary>
    Private Sub DirSearch(ByVal sDir As String, ByVal IncludedHidden As Boolean, ByVal IsTarget As Boolean, ByVal IsRootFolder As Boolean)

        If mWorker.CancellationPending Then
            mWorkEvtArg.Cancel = True
        Else
            Dim d As System.IO.DirectoryInfo
            Try
                Dim tSearchFolder As String

                If mExclFolders.Contains(sDir.ToLower & "\*.*") Or mExclFolders.Contains(sDir.ToLower) Then
                    Exit Sub
                End If

                d = New System.IO.DirectoryInfo(sDir)

                'Search for the avaialble files in the directory
                If IncludedHidden Or Not IncludedHidden And (Not d.Attributes And IO.FileAttributes.Hidden) Or IsRootFolder Then

                    mSearchDB.AddFolder(enumSourceType.FileSystem, sDir, IsTarget)
                    mFolderFileTypes(sDir) = If(mFolderFileTypes.ContainsKey(sDir), mFolderFileTypes(sDir) & ";", "") & mFileType

                    'get directory, recursive call to continue searching sub-directory
                    For Each tSearchFolder In System.IO.Directory.GetDirectories(sDir)

                        DirSearch(tSearchFolder, IncludedHidden, IsTarget, False)

                        ' Update Status Bar
                        mWorker.ReportProgress(0, My.Resources.DialogMessage.DC_ScanDir & " " & tSearchFolder)

                    Next

                End If
            Catch ex As Exception
                AppLogHelper.LogException(ex)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Entries with no backslash apply in every folder. An entry with a backslash applies when its
    ''' lowercased directory part starts CurrentDirectory, and only its file-name part is kept:
    ''' "c:\temp\*.bak" with "c:\temp\sub" yields "*.bak".
    ''' </summary>
    Private Function GetFileExclusionList(ByVal ExclFolders As System.Collections.Specialized.StringCollection, ByVal CurrentDirectory As String) As System.Collections.Specialized.StringCollection

        Dim thisExclFolders As String
        Dim thisDirectory As String
        Dim result As New System.Collections.Specialized.StringCollection

        Try
            For Each thisExclFolders In ExclFolders
                If thisExclFolders.IndexOf("\") < 0 Then
                    result.Add(thisExclFolders)
                Else
                    thisDirectory = thisExclFolders.Substring(0, thisExclFolders.LastIndexOf("\")).ToLower

                    'If found the same folder path in current directory
                    If CurrentDirectory.IndexOf(thisDirectory) = 0 Then
                        ' Skips the directory part and its trailing backslash.
                        result.Add(thisExclFolders.Substring(thisDirectory.Length + 1))
                    End If
                End If

            Next

        Catch ex As Exception
            AppLogHelper.LogException(ex)
        End Try

        'Return the exclusion list tailored to the current directory
        Return result

    End Function

    ''' <summary>
    ''' "C:\x" gives "C:". For a share path like "\\srv\shr\a", the first backslash from index 2 is
    ''' at 5, the next one after that at 9, giving "\\srv\shr"; without a backslash after the share
    ''' name, IndexOf returns -1 and Substring throws.
    ''' </summary>
    Private Function GetDriveName(ByVal FolderPath As String) As String

        If FolderPath.Chars(1) = ":" Then
            Return FolderPath.Substring(0, 2)
        Else
            Return FolderPath.Substring(0, FolderPath.IndexOf("\", FolderPath.IndexOf("\", 2) + 1))
        End If

    End Function

#End Region 'File Directory Search

    ''' <summary>
    ''' Walks each registered folder, lists its files for each stored pattern, and adds those that
    ''' pass the exclusion, hidden, size and date filters. Errors for a single file caused by denied
    ''' access are logged and skipped; other errors end that folder and the scan moves on to the
    ''' next.
    ''' </summary>
    Private Sub FilesSearch(ByVal SrchArgs As SearchArgs)

        Dim pctDS As Long
        Dim lastpctDS As Integer
        Dim pctDSInt As Integer

        Dim tDS As DataTable = mSearchDB.FilesDS.Tables("folders")
        Dim countDS As Long = tDS.Rows.Count
        Dim filter As String
        Dim thisExcludeFolders As System.Collections.Specialized.StringCollection
        Dim thisDiR As DataRow
        Dim thisFileType As String
        Dim thisFileTypeExp As String
        Dim thisFile As String
        Dim thisFileTitle As String
        Dim FI As IO.FileInfo
        Dim bToExclude As Boolean

        Dim thisfileattribinfo As IO.FileInfo

        For Each thisDiR In tDS.Rows
            pctDS += 1
            ' Email rows still count toward pctDS, so the percentage can reach 100.
            If thisDiR("SourceType") = enumSourceType.Emails Then Continue For

            thisExcludeFolders = New System.Collections.Specialized.StringCollection

            Try
                thisExcludeFolders = GetFileExclusionList(mExclFolders, thisDiR.Item("FolderPath").ToString.ToLower)

                ' The folder's patterns are separated by semicolons, and surrounding spaces are trimmed.
                For Each thisFileTypeExp In mFolderFileTypes(thisDiR.Item("FolderPath")).Split(";")
                    thisFileType = thisFileTypeExp.Trim(" "c)

                    ' A file matching two of the folder's patterns, such as "*.txt" and "*.*", is
                    ' met once for each pattern.
                    For Each thisFile In IO.Directory.GetFiles(thisDiR.Item("FolderPath"), thisFileType)
                        Try

                            ' Checked per file, so cancelling ends the whole file scan at once.
                            If mWorker.CancellationPending Then
                                mWorkEvtArg.Cancel = True
                                Exit Sub
                            End If

                            thisFileTitle = IO.Path.GetFileName(thisFile)
                            bToExclude = False

                            'File exclusion pattern matching
                            For Each filter In thisExcludeFolders
                                ' A match is never reset, so any one matching pattern is enough to
                                ' exclude the file.
                                If thisFileTitle Like filter Then
                                    bToExclude = True
                                End If
                            Next

                            'Information on Attributes
                            thisfileattribinfo = New IO.FileInfo(thisFile)
                            If Not SrchArgs.IncludedHidden And (thisfileattribinfo.Attributes And IO.FileAttributes.Hidden) Then
                                bToExclude = True
                            End If

                            ' Exists guards against a file removed between listing and this check.
                            If IO.File.Exists(thisFile) And Not bToExclude Then

                                FI = New IO.FileInfo(thisFile)

                                ' Bounds are inclusive: with MinSize 0 and MaxSize 1024, a
                                ' 1024-byte file is kept.
                                If FI.Length >= SrchArgs.MinSize AndAlso FI.Length <= SrchArgs.MaxSize Then

                                    If (SrchArgs.StartDate = #12:00:00 AM# OrElse FI.LastWriteTime >= SrchArgs.StartDate) _
                                            AndAlso (SrchArgs.EndDate = #12:00:00 AM# OrElse FI.LastWriteTime <= SrchArgs.EndDate) Then

                                        ' The folder's IsTarget flag is copied to each file, and
                                        ' its directory name is passed as the last argument.
                                        mSearchDB.AddFile(enumSourceType.FileSystem, FI.Name, thisDiR.Item("FolderID"), FI.Length _
                                            , FI.LastWriteTime, thisDiR.Item("IsTarget"), FI.DirectoryName)

                                    End If

                                End If

                                FI = Nothing

                            End If


                        Catch ex As UnauthorizedAccessException
                            AppLogHelper.LogException(ex)
                        End Try

                    Next


                Next

                ' For the 3rd of 8 rows, 37.5 rounds to 38; progress is reported only when this
                ' value rises.
                pctDSInt = CType((pctDS / countDS * 100), Integer)

                ' Update Status Bar
                If pctDSInt > lastpctDS Then
                    lastpctDS = pctDSInt
                    mWorker.ReportProgress(pctDSInt, My.Resources.DialogMessage.DC_ScanFile & " " & thisDiR.Item("FolderPath"))
                End If

            Catch ex As Exception
                AppLogHelper.LogException(ex)

            End Try

            thisExcludeFolders = Nothing

        Next

    End Sub

#End Region 'Directory Search

#Region "Constructors"

    ''' <summary>
    ''' The given SearchDB is used as is, so results land in the caller's instance; a Nothing
    ''' exclusion array leaves the list empty.
    ''' </summary>
    Public Sub New(ByVal MySrchDB As SearchDB, ByVal ExclFolders() As String)

        mSearchDB = MySrchDB

        If ExclFolders IsNot Nothing Then
            mExclFolders.AddRange(ExclFolders)
        End If

    End Sub

#End Region

End Class 'SearchEngine

Public Class SearchSession

    Public IsDirty As Boolean

    Public Sub LoadSession()

    End Sub

    Public Sub SaveSession()

    End Sub

    Public Sub NewSession()

    End Sub

    ''' <summary>
    ''' DoWork handler whose e.Argument must hold a SearchArgs. A normal scan clears gSearchDB and
    ''' fills it again through SearchEngine; a post scan skips the scan and calls RemoveAllDupes on
    ''' the existing data. In both cases, duplicate comparison runs when any of the five same-file
    ''' settings is on.
    ''' </summary>
    Public Sub DoSearch(ByVal worker As System.ComponentModel.BackgroundWorker _
                        , ByVal e As System.ComponentModel.DoWorkEventArgs)

        '****************************************************
        ' Make a bypass without calling the engine when the search is a post (dupe) scan

        Dim mySearchArgs As SearchEngine.SearchArgs

        mySearchArgs = e.Argument

        If Not mySearchArgs.PostScan Then

            Dim mySrchEngine As SearchEngine = New SearchEngine(gSearchDB, mySearchArgs.ExclFolders)

            ' Cleared before Search, so the database holds only this run's folders and files.
            gSearchDB.ClearDBAll()

            'Cat the current datetime
            Dim dTime As Date = Microsoft.VisualBasic.Now()

            mySrchEngine.Search(mySearchArgs, worker, e)

            mySrchEngine = Nothing

            MemoryHelper.TrimDownMemory()

        Else

            gSearchDB.RemoveAllDupes()

        End If
        '****************************************************

        If My.Settings.SameFileContent Or My.Settings.SameFileDate Or My.Settings.SameFileExt _
            Or My.Settings.SameFileName Or My.Settings.SameFileSize Then

            Dim mFindDupe As DuplicateComparer = New DuplicateComparer(gSearchDB)

            ' PostScan is passed on so the comparer knows no new scan preceded it.
            mFindDupe.CompareAllSuspectedGroups(worker, mySearchArgs.PostScan, e)

            mFindDupe = Nothing

        End If

        MemoryHelper.TrimDownMemory()

    End Sub

End Class
