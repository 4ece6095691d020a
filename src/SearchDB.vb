' Stores the duplicate-search results in a Jet database and answers every query the program makes
' on them. The constructor copies the template database from the startup folder when the working
' copy is missing or its version table does not match the application, then Init builds adapters
' and schema-only tables in FilesDS. Files, folders and mail items are staged in those tables and
' written in batches by the Update* methods. TmpDupTable holds the attribute values that files
' share, and DupeGroups ties each file ID to a group ID; marking, counting, paging and export all
' read these two tables. mFilter, set through BuildFilterExpress or FilterExpression, is ANDed
' into many queries, so it must be in place before they run.
Imports System.Data.OleDb
Imports System.IO
Imports System.Management
Imports System.Security.Cryptography
Imports System.Text

Public Class SearchDB

    ''' <summary>
    ''' Only AddFolderNow creates this helper. AddFolder, AddFileNow, AddFile and ComputeHash use it
    ''' as they find it, so for email sources AddFolderNow must have run before them.
    ''' </summary>
    Dim mOLHelper As OLHelper
    ''' <summary>
    ''' Init creates the Files, MailItems, Folders, MailFolders, DupeGroups, FoldersToMark and NTFS
    ''' tables here with FillSchema, so they start empty but keyed. Rows added to them stay pending
    ''' until one of the Update methods sends them.
    ''' </summary>
    Public FilesDS As New DataSet
    Public NTFSFilesDs As New DataSet
    Const DBName As String = "NoClone.mdb"

    ''' <summary>
    ''' The parameterless constructor passes this folder to NewProc. NewProc replaces it with the
    ''' temp folder when the directory does not exist.
    ''' </summary>
    Dim DBPath As String = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData

    ''' <summary>
    ''' Set once in NewProc. Each ConnectObj call opens a new connection with it, so it must be
    ''' assigned before any query runs, including the version check.
    ''' </summary>
    Dim ConnString As String
    ''' <summary>
    ''' Opened in NewProc and closed by Disconnect. Methods that declare a local Conn hide this
    ''' field and never touch it.
    ''' </summary>
    Dim Conn As OleDbConnection

    ''' <summary>
    ''' A second long-lived connection opened in NewProc. Connect2 reopens it and Disconnect2 closes
    ''' it.
    ''' </summary>
    Dim Conn2 As OleDbConnection

    ''' <summary>
    ''' Init creates these adapters, each mapped to one table of FilesDS. An OleDbCommandBuilder is
    ''' attached just before each Update so the adapter can generate its insert, update and delete
    ''' commands from the Select * query.
    ''' </summary>
    Dim mAdpFiles As OleDbDataAdapter
    Dim mAdpMailItems As OleDbDataAdapter
    Dim mAdpFolders As OleDbDataAdapter
    Dim mAdpMailFolders As OleDbDataAdapter
    Dim mAdpDupeGroups As OleDbDataAdapter
    Dim mAdpFoldersToMark As OleDbDataAdapter

    Dim mAdpNTFS As OleDbDataAdapter

    ''' <summary>
    ''' True until the first AddFolderNow or AddFileNow. After that first write, the method fills at
    ''' most one row (start record 0, max 1) into the table and clears the flag, so this extra Fill
    ''' happens once per object.
    ''' </summary>
    Dim mIsFolders1stRefill As Boolean = True
    Dim mIsFiles1stRefill As Boolean = True

    ''' <summary>
    ''' GetResultDataSet appends this column as its Order by. The default keeps rows of one group
    ''' together.
    ''' </summary>
    Dim mSortCol As String = "DupeGroupID"

    ''' <summary>
    ''' A Jet boolean expression over Files and Folders columns such as FileSize, ModDate, FileName
    ''' and ExtPos. Queries add it with "where" or "and", and an empty value means no extra
    ''' condition.
    ''' </summary>
    Dim mFilter As String

    ''' <summary>
    ''' Set by GetSameSizeHash to the number of rows in the page it read, not to the total number of
    ''' matches.
    ''' </summary>
    Dim mSameSizeHashCount As Long

    ''' <summary>
    ''' Input to BuildFilterExpress. Sizes are in kilobytes and -1 disables them. A date left at its
    ''' default Date value adds no condition.
    ''' </summary>
    Public Structure FilterCriteria
        Dim MinFileSize As Long
        Dim MaxFileSize As Long
        Dim FromDate As Date
        Dim ToDate As Date
        Dim UntilDate As Date
        Dim SameFileName As Boolean
        Dim SameFileExt As Boolean
        Dim SameModDate As Boolean
        Dim SameFileSize As Boolean
    End Structure

    ''' <summary>
    ''' Each call returns a new open connection owned by the caller. If opening fails, the error and
    ''' stack trace are shown in a message box and the function returns Nothing, so a caller that
    ''' goes on to use it throws there.
    ''' </summary>
    Public Function ConnectObj() As OleDbConnection
        Dim Obj As OleDbConnection
        Try
            Obj = New OleDbConnection(ConnString)
            Obj.Open()
            Return Obj
        Catch ex As Exception
            MsgBox(My.Resources.DialogMessage.DB_Error & vbCrLf & ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Closing first lets Open succeed whether Conn2 was open or closed. Errors are shown in a
    ''' message box, not thrown.
    ''' </summary>
    Sub Connect2()
        Try
            Conn2.Close()
            Conn2.Open()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The Nothing and state checks let this run any number of times. Write2DB calls it as its last
    ''' step.
    ''' </summary>
    Sub Disconnect()
        If Not Conn Is Nothing Then
            If Conn.State <> ConnectionState.Closed Then
                Conn.Close()
            End If
        End If
    End Sub

    Sub Disconnect2()
        If Not Conn2 Is Nothing Then
            If Conn2.State <> ConnectionState.Closed Then
                Conn2.Close()
            End If
        End If
    End Sub

    ReadOnly Property GetSameSizeHashCount() As Long
        Get
            Return mSameSizeHashCount
        End Get
    End Property

    ''' <summary>
    ''' Runs one statement on its own connection and closes it. Any error from the command reaches
    ''' the caller.
    ''' </summary>
    Public Sub ExecuteQuery(ByVal sql As String)
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Cmd As New OleDbCommand(sql, Conn)
        Cmd.ExecuteNonQuery()
        Conn.Close() : Conn = Nothing
        Cmd = Nothing
    End Sub

    ''' <summary>
    ''' Returns the first column of the first row, or Nothing when the query yields no rows (ADO.NET
    ''' ExecuteScalar behaviour). The value is returned untyped and the caller converts it.
    ''' </summary>
    Public Function ExecuteScalar(ByVal sql As String)
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Cmd As New OleDbCommand(sql, Conn)

        Dim Obj As Object = Cmd.ExecuteScalar()
        Cmd = Nothing
        Conn.Close() : Conn = Nothing
        Return Obj
    End Function

    ''' <summary>
    ''' Any failure, such as a missing version table, gives "n/a". DBIsUpdated counts "n/a" as out
    ''' of date.
    ''' </summary>
    Function GetDBVersionNumber()
        Try
            Return ExecuteScalar("select top 1 VersionNumber from version")
        Catch ex As Exception
            Return "n/a"
        End Try
    End Function

    ''' <summary>
    ''' Adds one folder and writes it to the database at once, then returns the FolderID of the
    ''' table's last row. For mail sources sFolder is an Outlook entry ID, which is resolved to a
    ''' folder path. A MailFolders row linking the new FolderID to that entry ID is staged, and
    ''' Write2DB writes it later.
    ''' </summary>
    Function AddFolderNow(ByVal sSourceType As SearchEngine.enumSourceType, ByVal sFolder As String) As Long
        Dim tblFolders As DataTable = FilesDS.Tables("Folders")
        Dim drow As DataRow = tblFolders.NewRow

        drow("SourceType") = sSourceType
        If sSourceType = SearchEngine.enumSourceType.FileSystem Then
            drow("FolderPath") = sFolder
        Else
            If mOLHelper Is Nothing Then mOLHelper = New OLHelper
            drow("FolderPath") = mOLHelper.OLNS.GetFolderFromID(sFolder).FolderPath
        End If
        drow("MachineID") = 0
        ' FolderPath is the primary key set in Init, so adding a path already in the table throws
        ' a ConstraintException here, before anything is written.
        tblFolders.Rows.Add(drow)
        Dim cbFolders As New OleDbCommandBuilder(mAdpFolders)
        ' The FolderID comes from the AutoIncrement seed set in Init from the database maximum
        ' plus one. The in-memory ID and the stored ID therefore match only while nothing else
        ' inserts into Folders.
        mAdpFolders.Update(FilesDS.Tables("Folders"))
        If mIsFolders1stRefill Then
            mAdpFolders.Fill(FilesDS, 0, 1, "Folders")
            mIsFolders1stRefill = False
        End If
        If sSourceType = SearchEngine.enumSourceType.Emails Then
            Dim tblMF As DataTable = FilesDS.Tables("MailFolders")
            Dim drowMF As DataRow = tblMF.NewRow
            ' The new folder is read back as the table's last row.
            drowMF("FolderID") = tblFolders.Rows(tblFolders.Rows.Count - 1)("FolderID")
            drowMF("EntryID") = sFolder
            tblMF.Rows.Add(drowMF)
        End If
        ' Returned as Long. Callers pass this ID to AddFileNow or AddFile as nFolderID.
        Return tblFolders.Rows(tblFolders.Rows.Count - 1)("FolderID")
    End Function

    ''' <summary>
    ''' Stages a folder row without writing it; UpdateFolders sends the batch. Contains looks up the
    ''' FolderPath key with sFolder as passed, so a file-system path already in the table is skipped
    ''' instead of throwing.
    ''' </summary>
    Sub AddFolder(ByVal sSourceType As SearchEngine.enumSourceType, ByVal sFolder As String, ByVal IsTarget As Boolean)
        Dim tblFolders As DataTable = FilesDS.Tables("Folders")

        Dim drow As DataRow = tblFolders.NewRow

        drow("SourceType") = sSourceType
        If sSourceType = SearchEngine.enumSourceType.FileSystem Then
            drow("FolderPath") = sFolder
        Else
            drow("FolderPath") = mOLHelper.OLNS.GetFolderFromID(sFolder).FolderPath
        End If
        drow("MachineID") = 0
        drow("IsTarget") = IsTarget
        If Not tblFolders.Rows.Contains(sFolder) Then
            tblFolders.Rows.Add(drow)
        End If
    End Sub

    ''' <summary>
    ''' Sends every pending Folders row in one Update. The command builder must be attached to the
    ''' adapter before Update so insert commands exist.
    ''' </summary>
    Sub UpdateFolders()
        Dim cbFolders As New OleDbCommandBuilder(mAdpFolders)
        mAdpFolders.Update(FilesDS.Tables("Folders"))
    End Sub

    ''' <summary>
    ''' The immediate-write counterpart of AddFile: the row is added and written straight away. For
    ''' mail sources sName is an entry ID, and the stored FileName becomes the item's subject. The
    ''' MailItems row staged afterwards links the new FileID to that entry ID.
    ''' </summary>
    Sub AddFileNow(ByVal sSourceType As SearchEngine.enumSourceType, ByVal sName As String, ByVal nFolderID As Long, ByVal nFileSize As Long, ByVal sDirPath As String)
        With FilesDS.Tables("Files")
            Dim drow As DataRow = .NewRow
            If sSourceType = SearchEngine.enumSourceType.FileSystem Then
                drow("FileName") = sName
            Else
                Dim itm As Outlook.MailItem
                itm = mOLHelper.OLNS.GetItemFromID(sName)
                drow("FileName") = itm.Subject
                itm = Nothing
            End If
            drow("FolderID") = nFolderID
            drow("FileSize") = nFileSize
            .Rows.Add(drow)

            Dim cbFiles As New OleDbCommandBuilder(mAdpFiles)
            ' This Update sends every pending row of Files, including rows staged earlier by
            ' AddFile, not only the row added here.
            mAdpFiles.Update(FilesDS.Tables("Files"))
            If mIsFiles1stRefill Then
                mAdpFiles.Fill(FilesDS, 0, 1, "Files")
                mIsFiles1stRefill = False
            End If

            If sSourceType = SearchEngine.enumSourceType.Emails Then
                With FilesDS.Tables("MailItems")
                    Dim drowMF As DataRow = .NewRow
                    ' The FileID is taken from the last row of Files, the one just added.
                    drowMF("FileID") = FilesDS.Tables("Files").Rows(FilesDS.Tables("Files").Rows.Count - 1)("FileID")
                    drowMF("EntryID") = sName
                    .Rows.Add(drowMF)
                    drowMF = Nothing
                End With

            End If
            drow = Nothing
        End With

    End Sub

    ''' <summary>
    ''' Stages one file row in memory; UpdateFiles or Write2DB sends it later. The NTFS columns
    ''' start at zero until the UpdateNTFSFileIndex methods fill them. A row whose (FileName,
    ''' FolderID) pair is already present is not added.
    ''' </summary>
    Sub AddFile(ByVal sSourceType As SearchEngine.enumSourceType, ByVal sName As String, ByVal nFolderID As Long, ByVal nFileSize As Long, ByVal dModDate As Date, ByVal IsTarget As Boolean, Optional ByVal sDirPath As String = "")
        With FilesDS.Tables("Files")
            Dim drow As DataRow = .NewRow
            If sSourceType = SearchEngine.enumSourceType.FileSystem Then
                drow("FileName") = sName
            Else
                Dim itm As Outlook.MailItem
                itm = mOLHelper.OLNS.GetItemFromID(sName)
                drow("FileName") = itm.Subject
                itm = Nothing
            End If
            drow("FolderID") = nFolderID
            drow("FileSize") = nFileSize
            drow("ModDate") = dModDate

            ' ExtPos is the index of the last dot, or the name's length when there is none. Later
            ' queries treat Left(FileName, ExtPos) as the base name and Right(FileName,
            ' Len-ExtPos) as the extension with its dot. For "report.txt" ExtPos is 6, giving
            ' "report" and ".txt"; for "README" ExtPos is 6, giving "README" and an empty
            ' extension.
            Dim ExtPos As Integer = drow("FileName").ToString.LastIndexOf(".")
            If ExtPos = -1 Then
                drow("ExtPos") = drow("FileName").ToString.Length
            Else
                drow("ExtPos") = ExtPos
            End If

            drow("NTFSIndexHigh") = 0
            drow("NTFSIndexLow") = 0
            drow("NTFSNumOfLinks") = 0

            drow("IsTarget") = IsTarget

            ' The two values follow the PrimaryKey order set in Init, FileName then FolderID,
            ' because Contains matches them by position.
            Dim PK(1) As Object

            PK(0) = drow("FileName")
            PK(1) = nFolderID

            If Not .Rows.Contains(PK) Then
                .Rows.Add(drow)
            End If

            If sSourceType = SearchEngine.enumSourceType.Emails Then
                With FilesDS.Tables("MailItems")
                    Dim drowMF As DataRow = .NewRow
                    ' Takes the FileID of the table's last row, the row most recently added to
                    ' Files.
                    drowMF("FileID") = FilesDS.Tables("Files").Rows(FilesDS.Tables("Files").Rows.Count - 1)("FileID")
                    drowMF("EntryID") = sName
                    .Rows.Add(drowMF)
                    drowMF = Nothing
                End With

            End If
        End With


    End Sub

    ''' <summary>
    ''' GetChanges returns a copy holding only the Added, Modified and Deleted rows, or Nothing when
    ''' there are none. Update works on that copy, so the rows in FilesDS keep their pending state.
    ''' </summary>
    Sub UpdateFiles()
        Dim cbFiles As New OleDbCommandBuilder(mAdpFiles)
        Dim tbl As DataTable = FilesDS.Tables("Files").GetChanges
        If Not tbl Is Nothing Then
            mAdpFiles.Update(tbl)
        End If
    End Sub

    ''' <summary>
    ''' Writes only rows in the Modified state, such as changed Marked or NTFS values, so rows that
    ''' are only staged are not inserted here. It uses its own adapter and connection. Any error is
    ''' shown in a message box, not thrown.
    ''' </summary>
    Sub UpdateFilesModified()
        Try
            Dim Conn As OleDbConnection = ConnectObj()
            Dim mAdpFiles As New OleDbDataAdapter("Select * from Files", Conn)
            mAdpFiles.TableMappings.Add("Files", "Files")
            mAdpFiles.FillSchema(FilesDS, SchemaType.Mapped)

            Dim cbFiles As New OleDbCommandBuilder(mAdpFiles)
            Dim tbl As DataTable = FilesDS.Tables("Files").GetChanges(DataRowState.Modified)
            If Not tbl Is Nothing Then
                mAdpFiles.Update(tbl)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' After this, FilesDS is Nothing, and every method that reads a FilesDS table fails on this
    ''' object.
    ''' </summary>
    Sub DisposeFileDS()
        FilesDS.Tables.Clear()
        FilesDS = Nothing
    End Sub

    ''' <summary>
    ''' Empties only the in-memory Folders table; the database rows stay.
    ''' </summary>
    Sub DisposeFileFolderTable()
        Dim dtFolders As DataTable = FilesDS.Tables("Folders")
        dtFolders.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Empties the in-memory and the stored FoldersToMark so a fresh set of AddFolderToMark calls
    ''' starts from nothing.
    ''' </summary>
    Sub DeleteAllFoldersToMark()
        FilesDS.Tables("FoldersToMark").Clear()
        Dim Conn As OleDbConnection = ConnectObj()
        Dim sql As String = "Delete from FoldersToMark"
        Dim cmd As New OleDbCommand(sql, Conn)
        cmd.ExecuteNonQuery() : cmd = Nothing
        Conn.Close()
    End Sub

    ''' <summary>
    ''' Only stages the row. Mark joins against the stored table, so UpdateFoldersToMark must run
    ''' before Mark with MarkFolder set.
    ''' </summary>
    Sub AddFolderToMark(ByVal FolderID As String)
        Dim FolderTable As DataTable = FilesDS.Tables("FoldersToMark")
        Dim FolderRow As DataRow = FolderTable.NewRow
        FolderRow("FolderID") = FolderID
        FolderTable.Rows.Add(FolderRow)
    End Sub

    ''' <summary>
    ''' Sends only the pending FoldersToMark rows through a command builder on the Init adapter.
    ''' </summary>
    Sub UpdateFoldersToMark()
        Dim cbFoldersToMark As New OleDbCommandBuilder(mAdpFoldersToMark)
        Dim tbl As DataTable = FilesDS.Tables("FoldersToMark").GetChanges
        If Not tbl Is Nothing Then
            mAdpFoldersToMark.Update(tbl)
        End If
    End Sub

    ''' <summary>
    ''' Builds two updates from saved queries in the database (NewerFiles, RescueNewer and the
    ''' like). Sql sets Marked to Val on grouped files that meet every chosen condition. When
    ''' IfAllMarked is set, SqlAll clears the mark on files returned by any chosen Rescue query.
    ''' Unspecified enum values add no condition.
    ''' </summary>
    Sub Mark(ByVal Val As Boolean, ByVal MarkDate As enumMarkDate, ByVal MarkFileNameLength As enumMarkFileNameLength, ByVal MarkSize As enumMarkSize, ByVal IfAllMarked As Boolean, ByVal FileNamePattern As String, ByVal MarkFolder As Boolean)
        Dim AuxCritCount As Integer
        Dim AuxCrit(3) As String
        Dim MainCrit(3) As String
        ' Concatenating a Boolean gives the text True or False, which Jet reads as a boolean
        ' literal. "[0]" is a slot for the optional FoldersToMark join.
        Dim Sql As String = "Update Files [0] set Marked = " & Val
        Dim SqlAll As String = "Update Files set Marked = False "

        If MarkFolder Then
            ' Jet accepts a comma-joined table list in UPDATE, so this condition limits the update
            ' to files in the stored FoldersToMark folders.
            AuxCrit(AuxCritCount) = "(Files.FolderId = FoldersToMark.FolderId) "
            AuxCritCount += 1
            Sql = Sql.Replace("[0]", ", FoldersToMark")
        Else
            Sql = Sql.Replace("[0]", "")
        End If

        If FileNamePattern.Trim <> "" Then
            Dim i As Integer, Parts() As String
            Parts = FileNamePattern.Split(";"c)
            For i = 0 To Parts.Length - 1
                ' Patterns are split on ';', quotes are doubled, '*' becomes '%', and then the
                ' pattern is trimmed. Example: "*.tmp; a*" gives (FileName like '%.tmp' or FileName
                ' like 'a%'), in parentheses so the other criteria hold for every pattern.
                Parts(i) = "FileName like '" & Parts(i).Replace("'", "''").Replace("*", "%").Trim() & "'"
            Next
            AuxCrit(AuxCritCount) = "(" & String.Join(" or ", Parts) & ")"
            AuxCritCount += 1
        End If

        Dim MainCritCount As Integer


        If IfAllMarked Then  ' Criterial must be satisfied for all files 
            ' In this branch the date, name-length and size choices go into MainCrit and are ORed
            ' into SqlAll. They do not narrow Sql.
            If MarkDate = enumMarkDate.Newer Then
                MainCrit(MainCritCount) = "fileId in (select fileid from RescueNewer) "
                MainCritCount += 1
            ElseIf MarkDate = enumMarkDate.Older Then
                MainCrit(MainCritCount) = "fileId in (select fileid from RescueOlder) "
                MainCritCount += 1
            End If
            If MarkFileNameLength = enumMarkFileNameLength.Longer Then
                MainCrit(MainCritCount) = "fileId in (select fileid from RescueLonger) "
                MainCritCount += 1
            ElseIf MarkFileNameLength = enumMarkFileNameLength.Shorter Then
                MainCrit(MainCritCount) = "fileId in (select fileid from RescueShorter) "
                MainCritCount += 1
            End If
            If MarkSize = enumMarkSize.Larger Then
                MainCrit(MainCritCount) = "fileId in (select fileid from RescueLarger) "
                MainCritCount += 1
            ElseIf MarkSize = enumMarkSize.Smaller Then
                MainCrit(MainCritCount) = "fileId in (select fileid from RescueSmaller) "
                MainCritCount += 1
            End If
        Else
            ' Here each choice becomes another AND condition of Sql, selecting file IDs from the
            ' matching saved query.
            If MarkDate = enumMarkDate.Newer Then
                AuxCrit(AuxCritCount) = "fileId in (select fileid from NewerFiles) "
                AuxCritCount += 1
            ElseIf MarkDate = enumMarkDate.Older Then
                AuxCrit(AuxCritCount) = "fileId in (select fileid from OlderFiles) "
                AuxCritCount += 1
            End If
            If MarkFileNameLength = enumMarkFileNameLength.Longer Then
                AuxCrit(AuxCritCount) = "fileId in (select fileid from LongerFiles) "
                AuxCritCount += 1
            ElseIf MarkFileNameLength = enumMarkFileNameLength.Shorter Then
                AuxCrit(AuxCritCount) = "fileId in (select fileid from ShorterFiles) "
                AuxCritCount += 1
            End If
            If MarkSize = enumMarkSize.Larger Then
                AuxCrit(AuxCritCount) = "fileId in (select fileid from LargerFiles) "
                AuxCritCount += 1
            ElseIf MarkSize = enumMarkSize.Smaller Then
                AuxCrit(AuxCritCount) = "fileId in (select fileid from SmallerFiles) "
                AuxCritCount += 1
            End If
        End If
        If AuxCritCount > 0 Then
            ' Example: MarkFolder set, pattern "*.tmp", MarkDate Newer, IfAllMarked false and no
            ' filter give "Update Files , FoldersToMark set Marked = True where (Files.FolderId =
            ' FoldersToMark.FolderId)  and (FileName like '%.tmp') and fileId in (select fileid
            ' from NewerFiles)  and fileId in (Select fileid from DupeGroups)".
            Sql &= " where " & String.Join(" and ", AuxCrit, 0, AuxCritCount) & " and fileId in (Select fileid from DupeGroups)" & IIf(mFilter = "", "", " and " & mFilter)
        Else
            ' With no condition, Sql gets at most the filter, and the check below never runs it.
            Sql &= IIf(mFilter = "", "", " where " & mFilter)
        End If
        If MainCritCount > 0 Then
            SqlAll &= " where (" & String.Join(" or ", MainCrit, 0, MainCritCount) & ")" & IIf(mFilter = "", "", " and " & mFilter)
        Else
            SqlAll &= IIf(mFilter = "", "", " where " & mFilter)
        End If
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Cmd As New OleDbCommand(Sql, Conn)
        ' Sql runs only when at least one condition was chosen.
        If AuxCritCount > 0 Then Cmd.ExecuteNonQuery()
        ' SqlAll runs after Sql, so its unmarking of Rescue files wins over marks just set.
        If IfAllMarked Then
            Cmd.CommandText = SqlAll
            Cmd.ExecuteNonQuery()
        End If
        Cmd = Nothing
        Conn.Close()
    End Sub

    ''' <summary>
    ''' Clears every mark, then marks each grouped file except the one with the highest FileID in
    ''' its group. The left join finds files that are not their group's maximum. For group 7 holding
    ''' files 10, 12 and 15, files 10 and 12 are marked and 15 stays unmarked.
    ''' </summary>
    Sub MarkAllExceptOne()
        ExecuteQuery("update Files set marked=false")
        Dim Sql As String = "update files set Marked=true where fileid in " & _
            "(select FileID from dupegroups g Left Join (Select max(fileid) as MaxFileID, dupegroupid from dupegroups g group by dupegroupid ) as m " & _
            "on g.fileid=m.MaxfileID where(m.Maxfileid Is null) ) " & _
            IIf(mFilter = "", "", " and " & mFilter)
        ExecuteQuery(Sql)

    End Sub

    ''' <summary>
    ''' Finds groups with no marked file (the sum is 0 because Jet stores True as -1 and False as
    ''' 0). For each one it marks every file and then unmarks the lowest FileID. Each update runs on
    ''' its own connection while the reader keeps this one open.
    ''' </summary>
    Sub MarkAllUnSelectedGroups()
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Sql As String = "select DupeGroupID from DupeGroups d, Files f " & _
                            "where d.FileID=F.FileID " & IIf(mFilter = "", "", "and " & mFilter) & _
                            " group by DupeGroupID having sum(f.Marked)=0"
        Dim Cmd As New OleDbCommand(Sql, Conn)
        Dim dr As OleDbDataReader = Cmd.ExecuteReader
        While dr.Read
            ExecuteQuery("update Files f, DupeGroups d set Marked=true where f.FileID=d.FileID and d.DupeGroupID=" & dr("DupeGroupID"))
            ExecuteQuery("update Files set Marked=false where FileID in (Select top 1 FileID from DupeGroups where DupeGroupID=" & dr("DupeGroupID") & " order by fileid) ")
        End While
        Conn.Close()
    End Sub

    ''' <summary>
    ''' A group is fully marked when sum(Marked) equals -count. For example, three marked files sum
    ''' to -3 against a count of 3. One file per such group is unmarked through top 1 with no order,
    ''' so it is whichever row Jet returns first.
    ''' </summary>
    Sub RescueAllMarkedGroup()
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Sql As String = "select DupeGroupID from DupeGroups d, Files f " & _
                            "where d.FileID=F.FileID " & IIf(mFilter = "", "", "and " & mFilter) & _
                            " group by DupeGroupID having sum(f.Marked)= - count(f.Marked)"
        Dim Cmd As New OleDbCommand(Sql, Conn)
        Dim dr As OleDbDataReader = Cmd.ExecuteReader
        Dim dwn As Integer = -1
        Do While dr.Read
            ExecuteQuery("update Files set Marked=false where FileID in (Select top 1 FileID from DupeGroups where DupeGroupID=" & dr("DupeGroupID") & ")")

        Loop
        Conn.Close()
    End Sub

    ''' <summary>
    ''' When any Same* setting is on, only grouped files are flipped, or only ungrouped files when
    ''' UniqueFiles is set. Otherwise every file within the filter is flipped. Errors are shown in a
    ''' message box.
    ''' </summary>
    Sub InvertMarks()
        Dim Sql As String
        If My.Settings.SameFileContent Or My.Settings.SameFileDate Or My.Settings.SameFileExt Or My.Settings.SameFileName Or My.Settings.SameFileSize Then
            If Not My.Settings.UniqueFiles Then
                Sql = "Update Files set Marked = Not Marked where FileID in (Select FileID from DupeGroups) " & IIf(mFilter = "", "", " and " & mFilter)
            Else
                Sql = "Update Files set Marked = Not Marked where FileID not in (Select FileID from DupeGroups) " & IIf(mFilter = "", "", " and " & mFilter)
            End If
        Else
            Sql = "Update Files set Marked = Not Marked" & IIf(mFilter = "", "", " where " & mFilter)
        End If
        Dim Conn As OleDbConnection = ConnectObj()
        Try
            Dim Cmd As New OleDbCommand(Sql, Conn)
            Cmd.ExecuteNonQuery() : Cmd = Nothing
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Conn.Close()

    End Sub

    ''' <summary>
    ''' Clears every mark regardless of mFilter. Errors are shown in a message box.
    ''' </summary>
    Sub ClearMarks()
        Dim Sql As String = "Update Files set Marked = false"
        Dim Conn As OleDbConnection = ConnectObj()
        Try
            Dim Cmd As New OleDbCommand(Sql, Conn)
            Cmd.ExecuteNonQuery() : Cmd = Nothing
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Conn.Close()
    End Sub

    ''' <summary>
    ''' The IDs are joined unquoted into an IN list, so each entry must be a numeric FileID. Errors
    ''' are shown in a message box, not thrown.
    ''' </summary>
    Sub MarkSelected(ByVal Val As Boolean, ByVal FileIDs() As String)

        Dim Sql As String = "Update Files set Marked = " & Val & " where FileId in (" & String.Join(", ", FileIDs) & ")"

        Dim Conn As OleDbConnection = ConnectObj()
        Try
            Dim Cmd As New OleDbCommand(Sql, Conn)
            Cmd.ExecuteNonQuery() : Cmd = Nothing
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Conn.Close()
    End Sub

    ''' <summary>
    ''' Returns an open reader whose connection stays open, so the caller must close the reader. An
    ''' n of -1 means all marked files; any other n adds "top n". mFilter is not applied.
    ''' </summary>
    Function GetMarkedFilesReader(Optional ByVal n As Integer = -1) As OleDbDataReader
        Dim Sql As String = "Select [0] FolderPath, FileName, FileId, ModDate from (Files f inner join Folders d on f.folderId=d.folderId) where Marked"
        If n = -1 Then
            Sql = Sql.Replace("[0]", "")
        Else
            Sql = Sql.Replace("[0]", "top " & n)
        End If
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Cmd As New OleDbCommand(Sql, Conn)
        Dim dr As OleDbDataReader = Cmd.ExecuteReader
        Return dr
    End Function

    ''' <summary>
    ''' Counts marked files within the filter. Convert.ToInt64 turns Nothing into 0, and any other
    ''' value it cannot convert also gives 0.
    ''' </summary>
    Function GetNumberOfMarkedFile() As Long
        Dim Sql As String = "Select count(fileid) from files where marked" & IIf(mFilter = "", "", " and " & mFilter)
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Cmd As New OleDbCommand(Sql, Conn)

        Dim ObjCount As Object = Cmd.ExecuteScalar()
        Conn.Close()
        Try
            Return Convert.ToInt64(ObjCount)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Counts all stored files and ignores mFilter.
    ''' </summary>
    Function GetNumberOfFiles() As Long
        Dim Sql As String = "Select count(fileid) from files"
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Cmd As New OleDbCommand(Sql, Conn)

        Dim ObjCount As Object = Cmd.ExecuteScalar()
        Conn.Close()
        Try
            Return Convert.ToInt64(ObjCount)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns an open reader of the distinct groups that have at least one marked file, with "top
    ''' n" when n is not -1. The connection stays open for the reader.
    ''' </summary>
    Function GetMarkedDuplicateGroup(Optional ByVal n As Integer = -1) As OleDbDataReader
        Dim Sql As String = "Select distinct [0] d.DupeGroupID from DupeGroups d, Files f where f.Marked and f.FileID=d.FileID"
        If n = -1 Then
            Sql = Sql.Replace("[0]", "")
        Else
            Sql = Sql.Replace("[0]", "top " & n)
        End If
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Cmd As New OleDbCommand(Sql, Conn)
        Dim dr As OleDbDataReader = Cmd.ExecuteReader
        Return dr
    End Function

    ''' <summary>
    ''' Counts the same distinct groups as GetMarkedDuplicateGroup through a derived table. The
    ''' scalar is converted to Integer on return.
    ''' </summary>
    Function GetNumOfMarkedDupeGroup() As Integer
        Dim Sql As String = "select count(DupeGroupID) from " & _
                            "(Select distinct d.DupeGroupID  from DupeGroups d, Files f where f.Marked and f.FileID=d.FileID)"
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Cmd As New OleDbCommand(Sql, Conn)
        Dim Obj As Object = Cmd.ExecuteScalar()
        Conn.Close()
        Return Obj

    End Function

    ''' <summary>
    ''' Returns an open reader over every member of one group, with its folder path and mark state.
    ''' </summary>
    Function GetAllFileInDuplicateGroup(ByVal DupeGroupID As Integer) As OleDbDataReader
        Dim Sql As String = "Select f.FileID, f.FileName, fo.FolderPath, f.ModDate, f.Marked from DupeGroups d, Files f, Folders fo " & _
                            "where f.FileID=d.FileID and f.FolderID=fo.FolderID and d.DupeGroupID=" & DupeGroupID.ToString
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Cmd As New OleDbCommand(Sql, Conn)
        Dim dr As OleDbDataReader = Cmd.ExecuteReader
        Return dr
    End Function

    ''' <summary>
    ''' Returns "folder\name" for one unmarked member of the group. A query error gives an empty
    ''' string; a group with every file marked gives Nothing from ExecuteScalar.
    ''' </summary>
    Function GetOneUnMarkedFiles(ByVal DupeGroupID As Integer) As String

        Try
            Return ExecuteScalar("Select top 1 folderpath + '\' + FileName from Files f, Folders o, DupeGroups d where f.FileID=d.FileID and f.FolderID=o.FolderID and f.marked=false and d.dupegroupID=" & DupeGroupID)

        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Counts marked files without mFilter. Errors go to ExpHelper.ErrorReport, and the function
    ''' returns 0.
    ''' </summary>
    Function GetMarkedFileCount() As Long
        Dim Sql As String = "Select Count(*) from Files where Marked"
        GetMarkedFileCount = 0
        Try
            Dim Conn As OleDbConnection = ConnectObj()
            Dim Cmd As New OleDbCommand(Sql, Conn)
            GetMarkedFileCount = Cmd.ExecuteScalar()
            Conn.Close()
        Catch ex As Exception
            ExpHelper.ErrorReport(ex)
        End Try
    End Function


    ''' <summary>
    ''' Builds full paths with CombinePath from each marked file's folder and name. An n of -1
    ''' returns every marked file; otherwise "top n" limits the query and the array is sized from n.
    ''' </summary>
    Function GetMarkedFiles(Optional ByVal n As Integer = -1) As String()
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Sql As String = "Select [0] FolderPath, FileName from (Files f inner join Folders d on f.folderId=d.folderId) where Marked"
        If n = -1 Then
            Sql = Sql.Replace("[0]", "")
        Else
            Sql = Sql.Replace("[0]", "top " & n)
        End If

        Dim Da As New OleDbDataAdapter(Sql, Conn)
        Da.TableMappings.Add("Table", "Result")
        Dim dt As New DataTable
        Da.Fill(dt)
        Dim i As Integer
        Dim Markedfiles(If(n = -1, dt.Rows.Count - 1, n)) As String
        For Each dr As DataRow In dt.Rows
            Markedfiles(i) = My.Computer.FileSystem.CombinePath(dr("FolderPath"), dr("FileName"))
            i += 1
        Next
        Return Markedfiles
    End Function

    ''' <summary>
    ''' Returns the distinct folders that hold marked files, with "top n" when n is not -1.
    ''' </summary>
    Function GetMarkedFolders(Optional ByVal n As Integer = -1) As String()
        Dim Sql As String = "Select distinct [0] FolderPath from (Files f inner join Folders d on f.folderId=d.folderId) where Marked"
        If n = -1 Then
            Sql = Sql.Replace("[0]", "")
        Else
            Sql = Sql.Replace("[0]", "top " & n)
        End If
        Dim Conn As OleDbConnection = ConnectObj()

        Dim Da As New OleDbDataAdapter(Sql, Conn)
        Da.TableMappings.Add("Table", "Result")
        Dim dt As New DataTable
        Da.Fill(dt)
        Conn.Close()
        Dim i As Integer
        Dim Markedfiles(dt.Rows.Count) As String
        For Each dr As DataRow In dt.Rows
            Markedfiles(i) = dr("FolderPath")
            i += 1
        Next
        Return Markedfiles
    End Function

    Function GetDS() As DataSet
        Return FilesDS
    End Function

    ''' <summary>
    ''' Returns one grid page. In grouped mode it reads the Paging table (built on first use) and
    ''' takes the n rows whose PageNum follows p, in PageNum order. The unique-file and no-criteria
    ''' branches ignore p and n and return every matching row. Distinctrow keeps one output row per
    ''' file in grouped mode.
    ''' </summary>
    Public Function GetUIResult(ByVal p As Long, ByVal n As Long) As DataTable
        If Not TableExists("Paging") Then
            BuildPaging()
        End If

        Dim Sql As String
        If My.Settings.SameFileContent Or My.Settings.SameFileDate Or My.Settings.SameFileExt Or My.Settings.SameFileName Or My.Settings.SameFileSize Then
            If Not My.Settings.UniqueFiles Then
                ' {0} is the page size, used twice; {1} is the PageNum the page starts after; {2}
                ' is the optional filter.
                Sql = String.Format("Select distinctrow top {0} f.Marked, d.FolderPath, f.FileName, f.FileSize, f.FileID, f.ModDate, g.DupeGroupID, " & _
            "f.NTFSNumOfLinks from ((Files f inner join " & _
            "(Select Top {0} PageNum, f2.FileId from Paging pa, Files f2 where PageNum>{1} and pa.fileid=f2.fileid {2} order by PageNum ) as p " & _
            "on f.fileid=p.fileid) inner join Folders d on f.folderId=d.FolderId) inner join DupeGroups g on g.FileID=f.FileID " & _
            "Order by PageNum", n, p, IIf(mFilter = "", "", "and " & mFilter))
            Else
                Sql = "Select distinctrow f.Marked, d.FolderPath, f.FileName, f.FileSize, f.FileID, f.ModDate, 0 as DupeGroupID, " & _
                "f.NTFSNumOfLinks from ((Files f inner join " & _
                "Folders d on f.folderId=d.FolderId) left join DupeGroups g on g.FileID=f.FileID) where isNull(DupeGroupID) " & _
                IIf(mFilter = "", "", "and " & mFilter)

            End If
        Else
            Sql = "Select f.Marked, d.FolderPath, f.FileName, f.FileSize, f.FileID, f.ModDate, 0 as DupeGroupID, " & _
                "f.NTFSNumOfLinks from (Files f inner join " & _
                "Folders d on f.folderId=d.FolderId)"
            If mFilter <> "" Then
                Sql &= " where " & mFilter
            End If

        End If
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Da As New OleDbDataAdapter(Sql, Conn)
        Dim Tbl As New DataTable
        Dim T As Date = Now()
        Da.Fill(Tbl)

        Return Tbl
    End Function

    ''' <summary>
    ''' In the OLE DB Tables schema, index 2 of the restrictions array is the table name. A schema
    ''' error is reported through ExpHelper and counted as a missing table.
    ''' </summary>
    Private Function TableExists(ByVal TableName As String) As Boolean
        Dim Restrictions(3) As String
        Restrictions(2) = TableName
        Dim Schema As DataTable = Nothing
        Dim Conn As OleDbConnection = ConnectObj()
        Try
            Schema = Conn.GetSchema("Tables", Restrictions)
        Catch ex As Exception
            ExpHelper.ErrorReport(ex)
        End Try
        Conn.Close()
        If Schema Is Nothing Then
            Return False
        Else
            If Schema.Rows.Count = 0 Then
                Return False
            Else
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Runs the saved procedure CreatePaging, then inserts the FileIDs of grouped files in
    ''' DupeGroupID order so each group's files get consecutive PageNum values. Because Paging is
    ''' built only when missing, the filter in force now stays frozen in it until ClearPaging drops
    ''' the table.
    ''' </summary>
    Private Sub BuildPaging()
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Cmd As New OleDbCommand("CreatePaging", Conn)
        Cmd.CommandType = CommandType.StoredProcedure
        Cmd.ExecuteNonQuery()
        Conn.Close()
        Conn.Open()
        Cmd.CommandType = CommandType.Text
        Cmd.CommandText = String.Format("INSERT INTO Paging ( FileId ) SELECT g.Fileid FROM Dupegroups g, Files f where f.FileID=g.FileID {0} ORDER BY DupegroupId", _
            IIf(mFilter <> "", "and " & mFilter, ""))
        Cmd.ExecuteNonQuery()
        Conn.Close()
    End Sub

    ''' <summary>
    ''' Dropping Paging makes the next GetUIResult rebuild it with the current filter and groups.
    ''' Any error from the drop is ignored.
    ''' </summary>
    Sub ClearPaging()
        If TableExists("Paging") Then
            Dim Conn As OleDbConnection = ConnectObj()
            Try
                Dim Cmd As New OleDbCommand("Drop table Paging", Conn)
                Cmd.ExecuteNonQuery()
            Catch ex As NullReferenceException
                ' do nothing
            Catch ex As Exception

            End Try
            Conn.Close()
        End If
    End Sub

    ''' <summary>
    ''' Appends mFilter with "where" or "and", then orders by mSortCol. An n of -1 fills every row;
    ''' otherwise Fill skips p records and keeps at most n. String.Contains is case-sensitive, so
    ''' callers write the keyword as lowercase "where".
    ''' </summary>
    Function GetResultDataSet(ByVal p As Long, ByVal n As Long, ByVal SQL As String) As DataSet
        Dim Conn As OleDbConnection = ConnectObj()
        Dim S As String = SQL
        If mFilter <> "" Then
            If Not S.Contains("where") Then
                S &= " where " & mFilter
            Else
                S &= " and " & mFilter
            End If
        End If
        S &= " Order by " & mSortCol
        Dim Da As New OleDbDataAdapter(S, Conn)
        Dim Ds As New DataSet
        Da.TableMappings.Add("Table", "Result")
        If n = -1 Then
            Da.Fill(Ds)
        Else
            Da.Fill(Ds, p, n, "Result")
        End If

        Return Ds
    End Function

    Function GetResultDataSet(ByVal p As Long, ByVal n As Long) As DataSet
        ' Selects files whose size occurs more than once, with their folder and any MailItems
        ' entry ID. The lowercase "where" makes the base method join the filter with "and".
        Dim SQL As String = "Select * from (Files f inner join Folders d on f.folderId=d.folderId) left join MailItems m on m.fileid=f.fileid where FileSize in (Select  FileSize from Files  group by filesize having Count(FileSize)>1) "
        Return GetResultDataSet(p, n, SQL)
    End Function

    Function GetResultDataSet() As DataSet
        ' The -1, -1 arguments return every row with no paging.
        Return GetResultDataSet(-1, -1)
    End Function

    ''' <summary>
    ''' Filled on the first GetFileSizeGroup call and kept for the object's life.
    ''' </summary>
    Private Table4UIForCurrentFileSize As DataTable

    Function GetFileSizeGroup(ByVal FileSize As Long) As DataTable
        If Table4UIForCurrentFileSize Is Nothing Then
            Dim conn As OleDbConnection = ConnectObj()
            Dim Sql As String = String.Format("Select * from (Files f inner join Folders d on f.folderId=d.folderId) left join DupeGroups g on f.FileId=g.FileID where FileSize = {0}", FileSize)
            Dim da As New OleDbDataAdapter(Sql, conn)
            da.TableMappings.Add("Table", "Result")
            Table4UIForCurrentFileSize = New DataTable
            da.Fill(Table4UIForCurrentFileSize)
        End If
        Dim GroupTable As New DataTable
        Dim dr() As DataRow = Table4UIForCurrentFileSize.Select("FileSize=" & FileSize)
        For Each dtr As DataRow In dr
        Next
        Return GroupTable
    End Function

    ''' <summary>
    ''' Pairs each file with every TmpDupTable row whose enabled attributes match, which gives the
    ''' file that row's DupeCriteriaID. The conditions follow the columns GetSuspectedDupeCriteria
    ''' put into TmpDupTable, so the same settings must be in force for both calls.
    ''' </summary>
    Function GetAllSuspectedGroup() As DataTable
        Dim Sql As String = "select f.FileID, f.FileName, fo.FolderPath, f.FileSize, t.DupeCriteriaID from files f inner join folders fo on f.folderid=fo.folderid , tmpduptable t where {0} order by {1}"
        Dim Criteria(3) As String
        Dim CriteriaSort(3) As String
        Dim CriteriaCount As Integer = 0

        If My.Settings.SameFileSize Then
            Criteria(CriteriaCount) = "t.filesize=f.filesize"
            CriteriaSort(CriteriaCount) = "t.FileSize"
            CriteriaCount += 1
        End If
        If My.Settings.SameFileExt Then
            Criteria(CriteriaCount) = "t.FileExt=Right(f.filename, len(f.filename)-extpos)"
            CriteriaSort(CriteriaCount) = "t.FileExt"
            CriteriaCount += 1
        End If
        If My.Settings.SameFileName Then
            Criteria(CriteriaCount) = "t.FileNameNoExt=Left(FileName, ExtPos)"
            CriteriaSort(CriteriaCount) = "t.FileNameNoExt"
            CriteriaCount += 1
        End If
        If My.Settings.SameFileDate Then
            Criteria(CriteriaCount) = "t.moddate=f.moddate"
            CriteriaSort(CriteriaCount) = "t.ModDate"
            CriteriaCount += 1
        End If
        Sql = String.Format(Sql, String.Join(" and ", Criteria, 0, CriteriaCount), String.Join(",", CriteriaSort, 0, CriteriaCount))
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Cmd As New OleDbCommand(Sql, Conn)
        Dim Da As New OleDbDataAdapter(Cmd)
        Dim Ds As New DataSet
        Da.Fill(Ds, "Result")
        Conn.Close()

        Return Ds.Tables("Result")
    End Function

    ''' <summary>
    ''' The same match, limited to DupeCriteriaID values from DCIDFirst to DCIDLast inclusive. {0}
    ''' receives the conditions with a leading "and".
    ''' </summary>
    Function GetAllSuspectedGroup(ByVal DCIDFirst As Integer, ByVal DCIDLast As Integer) As DataTable
        Dim Sql As String = "select f.FileID, f.FileName, fo.FolderPath, f.FileSize, t.DupeCriteriaID from files f inner join folders fo on f.folderid=fo.folderid , tmpduptable t where DupeCriteriaID>={2} and DupeCriteriaID<={3} {0} order by {1}"
        Dim Criteria(3) As String
        Dim CriteriaSort(3) As String
        Dim CriteriaCount As Integer = 0

        If My.Settings.SameFileSize Then
            Criteria(CriteriaCount) = "t.filesize=f.filesize"
            CriteriaSort(CriteriaCount) = "t.FileSize"
            CriteriaCount += 1
        End If
        If My.Settings.SameFileExt Then
            Criteria(CriteriaCount) = "t.FileExt=Right(f.filename, len(f.filename)-extpos)"
            CriteriaSort(CriteriaCount) = "t.FileExt"
            CriteriaCount += 1
        End If
        If My.Settings.SameFileName Then
            Criteria(CriteriaCount) = "t.FileNameNoExt=Left(FileName, ExtPos)"
            CriteriaSort(CriteriaCount) = "t.FileNameNoExt"
            CriteriaCount += 1
        End If
        If My.Settings.SameFileDate Then
            Criteria(CriteriaCount) = "t.moddate=f.moddate"
            CriteriaSort(CriteriaCount) = "t.ModDate"
            CriteriaCount += 1
        End If
        Sql = String.Format(Sql, "and " & String.Join(" and ", Criteria, 0, CriteriaCount), String.Join(",", CriteriaSort, 0, CriteriaCount), DCIDFirst, DCIDLast)
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Cmd As New OleDbCommand(Sql, Conn)
        Dim Da As New OleDbDataAdapter(Cmd)
        Dim Ds As New DataSet
        Da.Fill(Ds, "Result")
        Conn.Close()

        Return Ds.Tables("Result")
    End Function

    ''' <summary>
    ''' Copies a window of TmpDupTable into t1 and returns the files matching its rows, along with
    ''' their NTFS and IsTarget columns. When no setting is on, it returns every file with
    ''' DupeCriteriaID 0.
    ''' </summary>
    Function GetAllSuspectedGroupTop1(ByVal DCIDFirst As Integer, ByVal DCIDLast As Integer) As DataTable
        Dim Sql As String = "Drop table t1"
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Cmd As New OleDbCommand(Sql, Conn)
        ' t1 is dropped first; the error raised when it does not exist is ignored.
        Try
            Cmd.ExecuteNonQuery() : Conn.Close()
        Catch ex As Exception

        Finally
            Cmd = Nothing
            Conn.Close()
        End Try

        ' The row limit is the width of the ID range; for example, IDs 1 to 20 give "top 20".
        Sql = String.Format("Select top {2} * into t1 from tmpduptable where dupecriteriaid>={0} and dupecriteriaid<={1}", DCIDFirst, DCIDLast, DCIDLast - DCIDFirst + 1)
        Cmd = New OleDbCommand(Sql, Conn)
        Conn.Open()
        Cmd.ExecuteNonQuery() : Conn.Close()
        Cmd = Nothing

        Sql = "select f.FileID, f.FileName, fo.FolderPath, f.FileSize, t.DupeCriteriaID, f.NTFSIndexHigh, f.NTFSIndexLow, f.NTFSNumOfLinks, f.IsTarget " & _
            "from files f inner join folders fo on f.folderid=fo.folderid , t1 t " & _
            "where {0} order by t.DupeCriteriaID"
        Dim Criteria(3) As String
        Dim CriteriaSort(3) As String
        Dim CriteriaCount As Integer = 0

        If My.Settings.SameFileSize Then
            Criteria(CriteriaCount) = "t.filesize=f.filesize"
            CriteriaSort(CriteriaCount) = "t.FileSize"
            CriteriaCount += 1
        End If
        If My.Settings.SameFileExt Then
            Criteria(CriteriaCount) = "t.FileExt=Right(f.filename, len(f.filename)-extpos)"
            CriteriaSort(CriteriaCount) = "t.FileExt"
            CriteriaCount += 1
        End If
        If My.Settings.SameFileName Then
            Criteria(CriteriaCount) = "t.FileNameNoExt=Left(FileName, ExtPos)"
            CriteriaSort(CriteriaCount) = "t.FileNameNoExt"
            CriteriaCount += 1
        End If
        If My.Settings.SameFileDate Then
            Criteria(CriteriaCount) = "t.moddate=f.moddate"
            CriteriaSort(CriteriaCount) = "t.ModDate"
            CriteriaCount += 1
        End If
        ' Only the first two format arguments are used; the ID range is already applied through
        ' t1.
        If CriteriaCount > 0 Then
            Sql = String.Format(Sql, String.Join(" and ", Criteria, 0, CriteriaCount), String.Join(",", CriteriaSort, 0, CriteriaCount), DCIDFirst, DCIDLast)
        Else
            Sql = "select f.FileID, f.FileName, fo.FolderPath, f.FileSize, 0 as DupeCriteriaID, f.NTFSIndexHigh, f.NTFSIndexLow, f.NTFSNumOfLinks, f.IsTarget " & _
        "from files f inner join folders fo on f.folderid=fo.folderid"
        End If
        Cmd = New OleDbCommand(Sql, Conn)
        Dim Da As New OleDbDataAdapter(Cmd)
        Dim Ds As New DataSet
        Conn.Open()
        Da.Fill(Ds, "Result")
        Conn.Close()

        Return Ds.Tables("Result")
    End Function

    ''' <summary>
    ''' Like GetAllSuspectedGroupTop1 without the top limit and without the NTFS columns. The
    ''' conditions must be non-empty for the final query.
    ''' </summary>
    Function GetAllSuspectedGroupTop(ByVal DCIDFirst As Integer, ByVal DCIDLast As Integer) As DataTable
        Dim Sql As String = "Drop table t1"
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Cmd As New OleDbCommand(Sql, Conn)
        Try
            Cmd.ExecuteNonQuery() : Conn.Close()
        Catch ex As Exception

        Finally
            Cmd = Nothing
        End Try
        Sql = String.Format("Select * into t1 from tmpduptable where dupecriteriaid>={0} and dupecriteriaid<={1}", DCIDFirst, DCIDLast)
        Cmd = New OleDbCommand(Sql, Conn)
        Conn.Open()
        Cmd.ExecuteNonQuery() : Conn.Close()
        Cmd = Nothing

        Sql = "select f.FileID, f.FileName, fo.FolderPath, f.FileSize, t.DupeCriteriaID from files f inner join folders fo on f.folderid=fo.folderid , t1 t where {0} order by t.DupeCriteriaID"
        Dim Criteria(3) As String
        Dim CriteriaSort(3) As String
        Dim CriteriaCount As Integer = 0

        If My.Settings.SameFileSize Then
            Criteria(CriteriaCount) = "t.filesize=f.filesize"
            CriteriaSort(CriteriaCount) = "t.FileSize"
            CriteriaCount += 1
        End If
        If My.Settings.SameFileExt Then
            Criteria(CriteriaCount) = "t.FileExt=Right(f.filename, len(f.filename)-extpos)"
            CriteriaSort(CriteriaCount) = "t.FileExt"
            CriteriaCount += 1
        End If
        If My.Settings.SameFileName Then
            Criteria(CriteriaCount) = "t.FileNameNoExt=Left(FileName, ExtPos)"
            CriteriaSort(CriteriaCount) = "t.FileNameNoExt"
            CriteriaCount += 1
        End If
        If My.Settings.SameFileDate Then
            Criteria(CriteriaCount) = "t.moddate=f.moddate"
            CriteriaSort(CriteriaCount) = "t.ModDate"
            CriteriaCount += 1
        End If
        Sql = String.Format(Sql, String.Join(" and ", Criteria, 0, CriteriaCount), String.Join(",", CriteriaSort, 0, CriteriaCount), DCIDFirst, DCIDLast)
        Cmd = New OleDbCommand(Sql, Conn)
        Dim Da As New OleDbDataAdapter(Cmd)
        Dim Ds As New DataSet
        Conn.Open()
        Da.Fill(Ds, "Result")
        Conn.Close()

        Return Ds.Tables("Result")
    End Function

    ''' <summary>
    ''' Counts the file-to-group matches that GetAllSuspectedGroup would return. With no setting on,
    ''' it counts every file.
    ''' </summary>
    Function GetNumberOfAllSuspectedGroup() As Long
        Dim Sql As String = "select count(f.FileID) from files f inner join folders fo on f.folderid=fo.folderid , tmpduptable t where {0}"
        Dim Criteria(3) As String
        Dim CriteriaSort(3) As String
        Dim CriteriaCount As Integer = 0

        If My.Settings.SameFileSize Then
            Criteria(CriteriaCount) = "t.filesize=f.filesize"
            CriteriaSort(CriteriaCount) = "t.FileSize"
            CriteriaCount += 1
        End If
        If My.Settings.SameFileExt Then
            Criteria(CriteriaCount) = "t.FileExt=Right(f.filename, len(f.filename)-extpos)"
            CriteriaSort(CriteriaCount) = "t.FileExt"
            CriteriaCount += 1
        End If
        If My.Settings.SameFileName Then
            Criteria(CriteriaCount) = "t.FileNameNoExt=Left(FileName, ExtPos)"
            CriteriaSort(CriteriaCount) = "t.FileNameNoExt"
            CriteriaCount += 1
        End If
        If My.Settings.SameFileDate Then
            Criteria(CriteriaCount) = "t.moddate=f.moddate"
            CriteriaSort(CriteriaCount) = "t.ModDate"
            CriteriaCount += 1
        End If
        If CriteriaCount > 0 Then
            Sql = String.Format(Sql, String.Join(" and ", Criteria, 0, CriteriaCount))
        Else
            Sql = "Select count(FileID) from Files"
        End If

        Dim Conn As OleDbConnection = ConnectObj()
        Dim Cmd As New OleDbCommand(Sql, Conn)

        Dim ObjCount As Object = Cmd.ExecuteScalar()
        Conn.Close()
        Try
            Return Convert.ToInt64(ObjCount)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Finds files whose hash and size pair occurs more than once by concatenating HashValue and
    ''' FileSize into one key; hash "AB" with size 10 becomes "AB10". The count stored is the number
    ''' of rows on the page read, not the total.
    ''' </summary>
    Function GetSameSizeHash(ByVal p As Long, ByVal n As Long) As DataSet
        Dim SQL As String = "Select * from (Folders d inner join Files f on d.FolderID=f.FolderID) inner join Hashes h on h.FileID=f.FileID " & _
                            "where HashValue & FileSize in (SELECT HashValue & FileSize FROM Files AS f INNER JOIN Hashes AS h ON h.FileId=f.FileId GROUP BY HashValue, FileSize having count(HashValue & FileSize)>1) "
        Dim ds As DataSet = GetResultDataSet(p, n, SQL)
        mSameSizeHashCount = ds.Tables(0).Rows.Count
        Return ds
    End Function

    Public Function GetUIFileSize() As DataSet
        Dim T As Date = Now()
        ' The "(All)" entry has size 0, so the order puts it first. UNION removes repeats, and
        ' because the "(All)" part selects from Files, an empty Files table yields no "(All)" row.
        Dim Sql As String = "Select '(All)' as FileSizeStr, 0 as FileSizeNum from Files f union (SELECT CStr(f.FileSize) as FileSizeStr, f.filesize as FileSizeNum FROM Files AS f INNER JOIN DupeGroups g on f.FileID=g.FileID) order by FileSizeNum, FileSizeStr"
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Da As New OleDbDataAdapter(Sql, Conn)
        Dim Ds As New DataSet
        Da.TableMappings.Add("Table", "Result")
        Da.Fill(Ds)
        Return Ds
    End Function


    Function GetFileSizes() As DataTable
        ' Sizes above zero that occur more than once, ignoring the filter.
        Dim Sql As String = "SELECT FileSize FROM Files AS f where FileSize>0 GROUP BY FileSize having count(FileSize)>1"
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Da As New OleDbDataAdapter(Sql, Conn)
        Dim Tbl As New DataTable
        Da.TableMappings.Add("Table", "Result")
        Da.Fill(Tbl)
        Return Tbl
    End Function
    ''' <summary>
    ''' Rebuilds TmpDupTable with one row per combination of enabled attribute values that more than
    ''' one file shares and at least one target holds (sum(IsTarget)&lt;0 because True is -1). It
    ''' then adds a COUNTER column, DupeCriteriaID, to number those rows. It always returns Nothing.
    ''' </summary>
    Function GetSuspectedDupeCriteria() As DataTable

        Dim Criteria(3) As String
        Dim CriteriaGroup(3) As String
        Dim CriteriaHaving(3) As String
        Dim CriteriaCount As Integer = 0

        Dim Sql As String = "SELECT {0} into TmpDupTable FROM Files AS f where FileSize>0 GROUP BY {1} having sum(f.IsTarget)<0 and {2} order by {1}"
        If My.Settings.SameFileSize Then
            Criteria(CriteriaCount) = "FileSize"
            CriteriaGroup(CriteriaCount) = Criteria(CriteriaCount)
            CriteriaHaving(CriteriaCount) = "count(FileSize)>1"
            CriteriaCount += 1
        End If
        If My.Settings.SameFileExt Then
            CriteriaGroup(CriteriaCount) = "right(filename, len(filename)-extpos)"
            Criteria(CriteriaCount) = CriteriaGroup(CriteriaCount) & " As FileExt"
            CriteriaHaving(CriteriaCount) = "count(right(filename, len(filename)-extpos))>1"
            CriteriaCount += 1
        End If
        If My.Settings.SameFileName Then
            CriteriaGroup(CriteriaCount) = "Left(FileName, ExtPos)"
            Criteria(CriteriaCount) = CriteriaGroup(CriteriaCount) & " As FileNameNoExt"
            CriteriaHaving(CriteriaCount) = "count(Left(FileName, ExtPos))>1"
            CriteriaCount += 1
        End If
        If My.Settings.SameFileDate Then
            CriteriaGroup(CriteriaCount) = "ModDate"
            Criteria(CriteriaCount) = CriteriaGroup(CriteriaCount)
            CriteriaHaving(CriteriaCount) = "count(ModDate)>1"
            CriteriaCount += 1
        End If
        If CriteriaCount > 0 Then
            ' With size and extension enabled, this yields "SELECT FileSize,right(filename,
            ' len(filename)-extpos) As FileExt into TmpDupTable ... GROUP BY FileSize,right(...)
            ' having sum(f.IsTarget)<0 and count(FileSize)>1 and count(right(...))>1 order by
            ' ...".
            Sql = String.Format(Sql, String.Join(",", Criteria, 0, CriteriaCount), String.Join(",", CriteriaGroup, 0, CriteriaCount), String.Join(" and ", CriteriaHaving, 0, CriteriaCount))
        Else
            ' With no setting on, a one-column placeholder table is created so the later ALTER and
            ' joins still find TmpDupTable.
            Sql = "select 0 into TmpDupTable"
        End If
        Dim Conn As OleDbConnection = ConnectObj()
        ' The previous table is dropped first because SELECT INTO fails when the target exists;
        ' the error raised when it does not exist is ignored.
        Dim Cmd As New OleDbCommand("drop table tmpduptable", Conn)
        Try
            Cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Conn.Close()
        Cmd = New OleDbCommand(Sql, Conn)
        Conn.Open()
        Try
            Cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Conn.Close()

        ' Jet fills the new COUNTER column for the rows already in the table, which gives each
        ' shared-value combination its DupeCriteriaID.
        Cmd = New OleDbCommand("alter table tmpduptable add column DupeCriteriaID counter", Conn)
        Conn.Open()
        Try
            Cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Conn.Close()
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns one row per grouped file with its folder ID and path, so a folder appears once for
    ''' each of its grouped files.
    ''' </summary>
    Public Function GetFolders() As DataTable
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Sql As String = "Select d.FolderID, FolderPath from (Folders d inner join Files f on f.FolderId=d.FolderID) inner join DupeGroups g on g.FileID=f.FileID"
        Dim Da As New OleDbDataAdapter(Sql, Conn)

        Dim FoldersTable As New DataTable
        Da.TableMappings.Add("Table", "Result")
        Da.Fill(FoldersTable)
        Return FoldersTable
    End Function

    Function GetPageOfData(ByVal lowerPageBoundary As Integer, ByVal rowsPerPage As Integer) As DataTable
        Return GetUIResult(lowerPageBoundary, rowsPerPage)
    End Function

    ''' <summary>
    ''' Counts files with more than one NTFS link. In UniqueFiles mode it counts only those in no
    ''' group. CLng failures, such as on DBNull, give 0.
    ''' </summary>
    Function GetNumberOfMultiSI() As Long
        Dim Sql As String
        If My.Settings.SameFileContent Or My.Settings.SameFileDate Or My.Settings.SameFileExt Or My.Settings.SameFileName Or My.Settings.SameFileSize Then
            If Not My.Settings.UniqueFiles Then
                Sql = String.Format("Select count(FileID) from files where NTFSNumOfLinks>1 {0}", IIf(mFilter = "", "", "and " & mFilter))
            Else
                Sql = "Select count(f.FileID) from (Files f left join DupeGroups g on g.FileID=f.FileID) where f.NTFSNumOfLinks>1 and isNull(DupeGroupID) " & _
                IIf(mFilter = "", "", "and " & mFilter)
            End If
        Else
            Sql = String.Format("Select count(FileID) from Files where NTFSNumOfLinks>1 {0}", IIf(mFilter = "", "", "and " & mFilter))
        End If
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Cmd As New OleDbCommand(Sql, Conn)

        Dim ObjCount As Object = Cmd.ExecuteScalar()
        Conn.Close()
        Try
            Return CLng(ObjCount)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Cached on first access from a one-row GetUIResult call, so later setting changes do not
    ''' change the reported columns.
    ''' </summary>
    Dim columnsValue As DataColumnCollection
    Public ReadOnly Property Columns() As DataColumnCollection
        Get
            If Not columnsValue Is Nothing Then
                Return columnsValue
            Else
                Dim tbl As DataTable = GetUIResult(0, 1)
                columnsValue = tbl.Columns
                Return columnsValue
            End If
        End Get
    End Property

    Property SortColumn() As String
        Get
            Return mSortCol
        End Get
        Set(ByVal Value As String)
            mSortCol = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting the expression directly bypasses BuildFilterExpress. The text must be valid Jet SQL
    ''' over the Files and Folders columns, and Paging keeps the filter it was built with until
    ''' ClearPaging.
    ''' </summary>
    Property FilterExpression() As String
        Get
            Return mFilter
        End Get
        Set(ByVal Value As String)
            mFilter = Value
        End Set
    End Property

    ''' <summary>
    ''' In Mark, Unspecified adds no condition for that attribute.
    ''' </summary>
    Public Enum enumMarkDate
        Unspecified
        Newer
        Older
    End Enum

    Public Enum enumMarkFileNameLength
        Unspecified
        Longer
        Shorter
    End Enum

    Public Enum enumMarkSize
        Unspecified
        Larger
        Smaller
    End Enum

    ''' <summary>
    ''' Turns FilterCriteria into a Jet WHERE fragment joined with "and", stores it in mFilter and
    ''' returns it. Sizes are kilobytes, so MinFileSize 5 gives "FileSize&gt;=5120". Dates are
    ''' written as #dd/MMM/yyyy# in the invariant culture, so month names stay in English whatever
    ''' the user's locale.
    ''' </summary>
    Function BuildFilterExpress(ByVal Filter As FilterCriteria)
        Dim FilterList(9) As String
        Dim FilterCount As Integer = 0
        If Filter.MinFileSize <> -1 Then
            FilterList(FilterCount) = "FileSize>=" & Filter.MinFileSize * 1024
            FilterCount += 1
        End If
        If Filter.MaxFileSize <> -1 Then
            FilterList(FilterCount) = "FileSize<=" & Filter.MaxFileSize * 1024
            FilterCount += 1
        End If
        If Filter.FromDate <> Nothing Then
            FilterList(FilterCount) = "ModDate>=#" & Filter.FromDate.ToString("dd/MMM/yyyy", Globalization.CultureInfo.InvariantCulture) & "#"
            FilterCount += 1
        End If
        If Filter.ToDate <> Nothing Then
            ' One day is added and compared with "<", so files modified at any time on ToDate
            ' itself are kept.
            FilterList(FilterCount) = "ModDate<#" & Filter.ToDate.AddDays(1).ToString("dd/MMM/yyyy", Globalization.CultureInfo.InvariantCulture) & "#"
            FilterCount += 1
        End If
        If Filter.UntilDate <> Nothing Then
            FilterList(FilterCount) = "ModDate>=#" & Filter.UntilDate.ToString("dd/MMM/yyyy", Globalization.CultureInfo.InvariantCulture) & "#"
            FilterCount += 1
        End If

        ' The same-* terms keep files whose value is shared by another file. The count sits in a
        ' subquery, since the filter is ANDed into the WHERE clause of every later query.
        If Filter.SameFileExt Then
            FilterList(FilterCount) = "Right(filename, len(filename)-extpos) in (Select Right(filename, len(filename)-extpos) from Files group by Right(filename, len(filename)-extpos) having count(Right(filename, len(filename)-extpos))>1)"
            FilterCount += 1
        End If
        If Filter.SameFileName Then
            FilterList(FilterCount) = "Left(FileName, ExtPos) in (Select Left(FileName, ExtPos) from Files group by Left(FileName, ExtPos) having count(Left(FileName, ExtPos))>1)"
            FilterCount += 1
        End If
        If Filter.SameFileSize Then
            FilterList(FilterCount) = "Filesize in (Select Filesize from Files group by Filesize having count(Filesize)>1)"
            FilterCount += 1
        End If
        If Filter.SameModDate Then
            FilterList(FilterCount) = "ModDate in (Select ModDate from Files group by ModDate having count(ModDate)>1)"
            FilterCount += 1
        End If

        ' The conditions are joined in the order above; for example, a minimum of 1 KB plus
        ' SameFileSize gives "FileSize>=1024 and Filesize in (Select ...)".
        Dim Crit As String = String.Join(" and ", FilterList, 0, FilterCount)
        mFilter = Crit
        Return Crit
    End Function

    ''' <summary>
    ''' Runs a fixed query matching files to TmpDupTable rows with DupeCriteriaID 0 to 20 on size
    ''' and extension, and returns the first table.
    ''' </summary>
    Function tester() As DataTable
        Dim Conn As OleDbConnection = ConnectObj()
        Dim sql As String = "select f.FileID, f.FileName, fo.FolderPath, f.FileSize, t.DupeCriteriaID from files f inner join folders fo on f.folderid=fo.folderid , tmpduptable t where DupeCriteriaID>=0 and DupeCriteriaID<=20 and t.filesize=f.filesize and t.FileExt=Right(f.filename, len(f.filename)-extpos) order by t.DupeCriteriaID"
        Dim cmd As New OleDbCommand(sql, Conn)
        Dim da As New OleDbDataAdapter(cmd)
        Dim ds As New DataSet
        da.Fill(ds)
        Conn.Close()
        Return ds.Tables(0)
    End Function

    ''' <summary>
    ''' Returns the first 20 rows of TmpDupTable joined to files of the same size.
    ''' </summary>
    Function tester1() As DataTable
        Dim Conn As OleDbConnection = ConnectObj()
        Dim sql As String = "select top 20 * from tmpduptable t inner join files f on t.filesize=f.filesize"
        Dim cmd As New OleDbCommand(sql, Conn)
        Dim da As New OleDbDataAdapter(cmd)
        Dim ds As New DataSet
        da.Fill(ds)
        Conn.Close()
        Return ds.Tables(0)
    End Function

    ''' <summary>
    ''' Counts the rows GetUIResult can show. The UniqueFiles branch replaces the query built above
    ''' and counts files in no group, within the filter.
    ''' </summary>
    Public Function GetUIResultCount() As Long
        Dim sql As String
        If My.Settings.SameFileContent Or My.Settings.SameFileDate Or My.Settings.SameFileExt Or My.Settings.SameFileName Or My.Settings.SameFileSize Then
            sql = "Select count(*) from (Folders d inner join Files f on d.FolderID=f.FolderID) inner join DupeGroups g on g.FileID=f.FileID"
        Else
            sql = "Select count(*) from (Folders d inner join Files f on d.FolderID=f.FolderID) "
        End If
        If mFilter <> "" Then
            sql &= " where " & mFilter
        End If
        If My.Settings.UniqueFiles Then 'not duplicates
            sql = "Select count(*) from (Folders d inner join Files f on d.FolderID=f.FolderID) " & _
                  "left join DupeGroups g on g.FileID=f.FileID " & _
                  "where IsNull(DupegroupID) " & _
                   IIf(mFilter = "", "", "and " & mFilter)
        End If


        Dim Conn As OleDbConnection = ConnectObj()
        Dim Cmd As New OleDbCommand(sql, Conn)

        Dim ObjCount As Object = Cmd.ExecuteScalar()
        Conn.Close()
        Try
            Return Convert.ToInt64(ObjCount)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' The inner query yields one row per group, and the outer count counts those rows. With a
    ''' filter, only groups that have at least one file matching it count.
    ''' </summary>
    Function GetDupeGroupCount() As Long
        Dim SQL As String

        SQL = "Select count(DupeGroupCount) " & _
              "from (Select count(dupegroupid) as DupeGroupCount from DupeGroups g {0} " & _
                    "group by g.DupeGroupID)"
        SQL = String.Format(SQL, IIf(mFilter = "", "", ", Files f where f.FileID=g.FileID and " & mFilter))

        Dim Conn As OleDbConnection = ConnectObj()
        Dim Comm As New OleDbCommand(SQL, Conn)
        Dim n As Long = Comm.ExecuteScalar
        Conn.Close()
        Return n
    End Function

    ''' <summary>
    ''' For each group, the sum of sizes minus the largest size is the space freed by keeping only
    ''' one copy. For example, three 100-byte copies give 300-100=200. An empty result gives DBNull,
    ''' and 0 is returned.
    ''' </summary>
    Function GetMaxRecoverable() As Long
        Dim SQL As String
        SQL = "select sum(MaxRecover) from (select sum(filesize)-max(filesize) as MaxRecover from dupegroups d inner join files f  on d.fileid=f.fileid {0} group by dupegroupid)"
        SQL = String.Format(SQL, IIf(mFilter = "", "", "where " & mFilter))
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Comm As New OleDbCommand(SQL, Conn)
        Dim Obj As Object
        Try
            Obj = Comm.ExecuteScalar
        Catch ex As Exception
            MsgBox("GetMaxRecoverable SQL error!" & vbCrLf & ex.Message & vbCrLf _
                & ex.StackTrace)
        End Try
        Conn.Close()
        ' When the query failed, Obj is still Nothing, which is not DBNull, and Convert.ToInt64
        ' turns it into 0.
        If IsDBNull(Obj) Then
            Return 0
        Else
            Return Convert.ToInt64(Obj)
        End If

    End Function

    ''' <summary>
    ''' Copies group and file pairs from a result table into DupeGroups through a new adapter. The
    ''' file column is read as "f.FileID", the name a joined Select * result gives it. Rows with a
    ''' null group ID are skipped.
    ''' </summary>
    Sub UpdateDupeGroups(ByRef dtResult As DataTable)
        Dim SQL As String
        SQL = "Select * from DupeGroups"
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Da As New OleDbDataAdapter(SQL, Conn)
        Dim Tbl As New DataTable
        Da.TableMappings.Add("Table", "Result")
        Da.FillSchema(Tbl, SchemaType.Mapped)
        For Each dr As DataRow In dtResult.Rows
            Dim drI As DataRow = Tbl.NewRow
            drI("DupeGroupID") = dr("DupeGroupID")
            drI("FileID") = dr("f.FileID")
            If Not IsDBNull(dr("DupeGroupID")) Then
                Tbl.Rows.Add(drI)
            End If
        Next
        Dim Cb As New OleDbCommandBuilder(Da)
        Da.Update(Tbl)
    End Sub

    ''' <summary>
    ''' Stages DupeGroups rows in FilesDS for results with a group (SameAs of 0 or more) and a
    ''' nonzero FileID; UpdateAllDupeGroups writes them. SameAs is the group ID.
    ''' </summary>
    Sub UpdateDupeGroups1(ByRef SrchResult() As DuplicateComparer.FileProp)
        ' A group is kept only when one of its files is a search target. With no target list every
        ' file is one.
        Dim TargetGroups As New List(Of Long)
        For I As Integer = 0 To SrchResult.Length - 1
            If SrchResult(I).IsSrchTarget Then TargetGroups.Add(SrchResult(I).SameAs)
        Next
        For I As Integer = 0 To SrchResult.Length - 1
            If SrchResult(I).SameAs >= 0 And SrchResult(I).FileID <> 0 And TargetGroups.Contains(SrchResult(I).SameAs) Then
                Dim drI As DataRow = FilesDS.Tables("DupeGroups").NewRow
                drI("DupeGroupID") = SrchResult(I).SameAs
                drI("FileID") = SrchResult(I).FileID
                FilesDS.Tables("DupeGroups").Rows.Add(drI)
            End If
        Next
    End Sub

    ''' <summary>
    ''' AcceptChanges after Update marks the rows as saved, so the next call does not insert them
    ''' again.
    ''' </summary>
    Sub UpdateAllDupeGroups()
        Dim Cb As New OleDbCommandBuilder(mAdpDupeGroups)
        Dim Tbl As Object = FilesDS.Tables("DupeGroups").GetChanges
        If Not Tbl Is Nothing Then
            mAdpDupeGroups.Update(Tbl)
            FilesDS.Tables("DupeGroups").AcceptChanges()
        End If
    End Sub

    ''' <summary>
    ''' Kept across UpdateDupeGroups2 calls. The adapter stays bound to the connection from the
    ''' first call.
    ''' </summary>
    Dim tblDupeGroups As DataTable
    Dim adpDupeGroups As OleDbDataAdapter

    ''' <summary>
    ''' Clears the table before each batch, so each call inserts only this batch's rows with a
    ''' SameAs of 0 or more.
    ''' </summary>
    Sub UpdateDupeGroups2(ByRef SrchResult() As DuplicateComparer.FileProp)
        Dim SQL As String = "Select * from DupeGroups"
        Dim Conn As OleDbConnection = ConnectObj()
        If adpDupeGroups Is Nothing Then
            adpDupeGroups = New OleDbDataAdapter(SQL, Conn)
            adpDupeGroups.TableMappings.Add("Table", "Result")

            tblDupeGroups = New DataTable
            adpDupeGroups.FillSchema(tblDupeGroups, SchemaType.Mapped)
        End If
        tblDupeGroups.Rows.Clear()
        For I As Integer = 0 To SrchResult.Length - 1
            If SrchResult(I).SameAs >= 0 Then
                Dim drI As DataRow = tblDupeGroups.NewRow
                drI("DupeGroupID") = SrchResult(I).SameAs
                drI("FileID") = SrchResult(I).FileID
                tblDupeGroups.Rows.Add(drI)
            End If
        Next
        Dim Cb As New OleDbCommandBuilder(adpDupeGroups)
        adpDupeGroups.Update(tblDupeGroups)
    End Sub

    Sub UpdateFile(ByVal FileID As Integer, ByVal FileName As String, ByVal Marked As Boolean)
        ' Single quotes are doubled so the name fits in a quoted Jet string; "it's.txt" becomes
        ' 'it''s.txt'.
        Dim SQL As String = String.Format("Update Files set Marked={0}, FileName='{1}' where FileID={2}", Marked, Replace(FileName, "'", "''"), FileID)
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Comm As New OleDbCommand(SQL, Conn)
        Comm.ExecuteNonQuery()
        Conn.Close()
    End Sub

    ''' <summary>
    ''' Deletes the files, then their group rows, then every group left with one member. For
    ''' example, if group 4 held files 8 and 9 and file 9 is removed, group 4 is deleted. An empty
    ''' array returns before any connection opens.
    ''' </summary>
    Sub RemoveNonExistence(ByVal FileIds() As String)
        If FileIds.Length = 0 Then Exit Sub
        Dim Ids As String = String.Join(",", FileIds)
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Sql As String = "Delete * from Files where FileId in ( " & Ids & ")"
        Try
            Dim Cmd As New OleDbCommand(Sql, Conn)
            Cmd.ExecuteNonQuery()
            Cmd.CommandText = "Delete * from Dupegroups where FileId in ( " & Ids & ")"
            Cmd.ExecuteNonQuery()
            Cmd.CommandText = "Delete * from Dupegroups where DupegroupId in (Select DupeGroupId from Dupegroups group by DupeGroupid having count(*)=1)"
            Cmd.ExecuteNonQuery()
            Cmd = Nothing
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Conn.Close()
    End Sub

    Sub RemoveAllDupes()
        Dim SQL As String = "Delete from DupeGroups"
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Cmd As New OleDbCommand(SQL, Conn)
        Cmd.ExecuteNonQuery()
        Conn.Close()
        Cmd = Nothing
        FilesDS.Tables("DupeGroups").Rows.Clear()
    End Sub

    ''' <summary>
    ''' Changes only the in-memory row; UpdateNTFSFileIndexes writes it. Select(...)(0) throws
    ''' IndexOutOfRangeException when no row has that FileID.
    ''' </summary>
    Sub UpdateNTFSFileIndex(ByVal FileID As Integer, ByVal IndexHigh As Integer, ByVal IndexLow As Integer, ByVal NumberOfLinks As Integer)
        Dim tblFiles As DataTable = FilesDS.Tables("Files")
        ' The table's key is (FileName, FolderID), so the row is looked up by its FileID column.
        Dim aRow As DataRow = tblFiles.Select("FileID=" & FileID)(0)
        aRow("NTFSIndexHigh") = IndexHigh
        aRow("NTFSIndexLow") = IndexLow
        aRow("NTFSNumOfLinks") = NumberOfLinks
    End Sub

    ''' <summary>
    ''' Values go in the NTFS table's column order from Init: FileID, high index, low index, link
    ''' count, drive serial. The rows stay Added, so UpdateNTFSFileIndexes1 sends them through the
    ''' InsertCommand, which updates existing Files rows.
    ''' </summary>
    Sub UpdateNTFSFileIndex2(ByVal FileID As Integer, ByVal IndexHigh As Integer, ByVal IndexLow As Integer, ByVal NumberOfLinks As Integer, ByVal DriveSN As Integer)
        Dim tblNTFSFiles As DataTable = FilesDS.Tables("NTFS")
        tblNTFSFiles.Rows.Add(FileID, IndexHigh, IndexLow, NumberOfLinks, DriveSN)
    End Sub

    ''' <summary>
    ''' Writes the three NTFS columns straight to the database on its own connection, leaving
    ''' FilesDS untouched.
    ''' </summary>
    Sub UpdateNTFSFileIndexDirect(ByVal FileID As Integer, ByVal IndexHigh As Integer, ByVal IndexLow As Integer, ByVal NumberOfLinks As Integer)
        Dim SQL As String = "update Files set NTFSIndexHigh={0}, NTFSIndexLow={1}, NTFSNumOfLinks={2} where FileID={3}"
        SQL = String.Format(SQL, IndexHigh, IndexLow, NumberOfLinks, FileID)
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Cmd As New OleDbCommand(SQL, Conn)
        Cmd.ExecuteNonQuery()
        Conn.Close()
    End Sub

    ''' <summary>
    ''' Same as UpdateNTFSFileIndex2 without the drive serial, which is left to the column default.
    ''' </summary>
    Sub UpdateNTFSFileIndex1(ByVal FileID As Integer, ByVal IndexHigh As Integer, ByVal IndexLow As Integer, ByVal NumberOfLinks As Integer)
        Dim tblNTFSFiles As DataTable = FilesDS.Tables("NTFS")
        tblNTFSFiles.Rows.Add(FileID, IndexHigh, IndexLow, NumberOfLinks)
    End Sub

    ''' <summary>
    ''' A narrow adapter over the FileID and NTFS columns sends only Modified rows, so staged new
    ''' files are not inserted here.
    ''' </summary>
    Sub UpdateNTFSFileIndexes()
        Dim Conn As OleDbConnection = ConnectObj()
        Dim mAdpFiles As New OleDbDataAdapter("Select FileID, NTFSIndexHigh, NTFSIndexLow, NTFSNumOfLinks from Files", Conn)
        mAdpFiles.TableMappings.Add("Table", "Files")
        mAdpFiles.FillSchema(FilesDS, SchemaType.Mapped)

        Dim cbFiles As New OleDbCommandBuilder(mAdpFiles)
        Dim tbl As DataTable = FilesDS.Tables("Files").GetChanges(DataRowState.Modified)
        If Not tbl Is Nothing Then
            mAdpFiles.Update(tbl)
            ' Only the Files rows just sent are marked as saved, so the next call does not send them
            ' again; pending rows of the other tables stay to be written.
            For Each r As DataRow In FilesDS.Tables("Files").Select("", "", DataViewRowState.ModifiedCurrent)
                r.AcceptChanges()
            Next
        End If

    End Sub

    ''' <summary>
    ''' Sends the Added rows of the NTFS table through the InsertCommand set up in Init, so each one
    ''' becomes an UPDATE of Files by FileID.
    ''' </summary>
    Sub UpdateNTFSFileIndexes1()
        Dim tblNTFSFiles As DataTable = FilesDS.Tables("NTFS").GetChanges
        If Not tblNTFSFiles Is Nothing Then
            mAdpNTFS.Update(tblNTFSFiles)
        End If
    End Sub

    Sub UpdateDupeGroupWithHardLink()
        ' Adds to a group every file that shares NTFS high and low index, drive serial and
        ' modification date with a grouped file whose link count is above 1, skipping files
        ' already grouped. The insert lists no columns, so it relies on DupeGroups having FileID
        ' then DupeGroupID as its column order.
        Dim Sql As String = "insert into dupegroups select d2.fileid, d2.dupegroupid " & _
            "from (select FileID, fj.DupeGroupID from " & _
            "(select f1.NTFSIndexHigh, f1.NTFSIndexLow, f1.NTFSNumofLinks, f1.NTFSDriveSN, f1.moddate, " & _
            "g.DupeGroupID from (select FileID, DupeGroupID from dupegroups) as g, Files f1 " & _
            "where g.FileID=f1.FileID and f1.NTFSIndexHigh>0 and f1.NTFSIndexLow>0 and f1.NTFSNumOfLinks>1) as fj " & _
            " inner join Files f2 on fj.NTFSIndexHigh=f2.NTFSIndexHigh and fj.NTFSIndexLow=f2.NTFSIndexLow and fj.NTFSDriveSN=f2.NTFSDriveSN and fj.Moddate=f2.moddate " & _
            "where f2.NTFSNumOfLinks>1 ) as d2 left join dupegroups d3 on d2.fileid=d3.fileid " & _
            "where d3.dupegroupid is null "
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Cmd As New OleDbCommand(Sql, Conn)
        Cmd.ExecuteNonQuery()
        Conn.Close()
    End Sub

    ''' <summary>
    ''' Uses _DBPath as the folder holding the database file.
    ''' </summary>
    Sub New(ByVal _DBPath As String)

        NewProc(_DBPath)

    End Sub

    Sub New()

        NewProc(DBPath)

    End Sub

    ''' <summary>
    ''' Compares the stored version with the application version as major.minor.build, leaving out
    ''' the revision part. Any query failure counts as out of date. It reads through ConnString, so
    ''' ConnString must be set before this runs.
    ''' </summary>
    Private Function DBIsUpdated(ByVal DBpath As String) As Boolean
        Dim VNumber As String = GetDBVersionNumber()
        Dim CurrVersion As String = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build
        Return (VNumber <> "n/a") And (VNumber = CurrVersion)
    End Function

    Private Sub NewProc(ByVal _DBPath As String)

        ' A missing directory switches both the local path and the DBPath field to the temp
        ' folder.
        If Not My.Computer.FileSystem.DirectoryExists(_DBPath) Then
            _DBPath = My.Computer.FileSystem.SpecialDirectories.Temp
            DBPath = _DBPath
        End If
        Dim StrDBPath As String = _DBPath & "\NoClone.mdb"
        ConnString = "Data Source=" & _DBPath & "\NoClone.mdb;Provider=Microsoft.Jet.OLEDB.4.0"
        ' OrElse skips the version check when the file does not exist. The copy overwrites an
        ' out-of-date database, so its stored data is replaced by the template's.
        If Not My.Computer.FileSystem.FileExists(StrDBPath) OrElse Not DBIsUpdated(StrDBPath) Then
            My.Computer.FileSystem.CopyFile(Application.StartupPath & "\NoClone.mdb", StrDBPath, True)
        End If

        ' Both long-lived connections are opened here and stay open until Disconnect or
        ' Disconnect2.
        Conn = ConnectObj()

        Conn2 = ConnectObj()
        Init()

    End Sub

    Function GetConnString() As String
        Return ConnString
    End Function

    ''' <summary>
    ''' Builds one adapter per table and loads each schema into FilesDS, so new rows get keys, types
    ''' and autonumber behaviour before anything is written.
    ''' </summary>
    Private Sub Init()

        Dim mConn As OleDbConnection = ConnectObj()
        ' Files Table
        Dim sqlFile As String = "Select * from Files"
        mAdpFiles = New OleDbDataAdapter(sqlFile, mConn)
        mAdpFiles.TableMappings.Add("Table", "Files")
        mAdpFiles.FillSchema(FilesDS, SchemaType.Mapped)  ' Info required for autonumbering
        Dim sqlMaxFile As String = "Select Max(FileId) from Files"
        Dim CmdMaxFile As New OleDbCommand(sqlMaxFile, mConn)
        Dim MaxFileID As Object = CmdMaxFile.ExecuteScalar
        ' The seed continues from the stored maximum, so locally generated IDs follow the stored
        ' ones; a maximum of 41 makes the next FileID 42, and an empty table starts at 1.
        FilesDS.Tables("Files").Columns("FileId").AutoIncrement = True
        Dim FMaxFileID As Long
        If Not IsDBNull(MaxFileID) Then
            FMaxFileID = MaxFileID
        End If
        FilesDS.Tables("Files").Columns("FileId").AutoIncrementSeed = FMaxFileID + 1
        Dim PKFiles(1) As DataColumn
        PKFiles(0) = FilesDS.Tables("Files").Columns("FileName")
        PKFiles(1) = FilesDS.Tables("Files").Columns("FolderID")
        ' This composite key makes AddFile's Contains check detect a name already staged in the
        ' same folder.
        FilesDS.Tables("Files").PrimaryKey = PKFiles
        ' End of Files

        ' MailItems Table
        Dim sqlMailItems As String = "Select * from MailItems"
        mAdpMailItems = New OleDbDataAdapter(sqlMailItems, mConn)
        mAdpMailItems.TableMappings.Add("Table", "MailItems")
        mAdpMailItems.FillSchema(FilesDS, SchemaType.Mapped)
        ' End of MailItems

        ' Folders Table
        Dim sqlFolder As String = "Select * from Folders"
        mAdpFolders = New OleDbDataAdapter(sqlFolder, mConn)
        mAdpFolders.TableMappings.Add("Table", "Folders")
        mAdpFolders.FillSchema(FilesDS, SchemaType.Mapped)
        Dim sqlMaxFolder As String = "Select Max(FolderId) from Folders"
        Dim cmdMaxFolder As New OleDbCommand(sqlMaxFolder, mConn)
        Dim MaxFolderID As Object = cmdMaxFolder.ExecuteScalar
        Dim FMaxFolderID As Long
        If Not IsDBNull(MaxFolderID) Then
            FMaxFolderID = MaxFolderID
        End If
        FilesDS.Tables("Folders").Columns("FolderId").AutoIncrement = True
        FilesDS.Tables("Folders").Columns("FolderId").AutoIncrementSeed = FMaxFolderID + 1
        Dim PKFolders(0) As DataColumn
        PKFolders(0) = FilesDS.Tables("Folders").Columns("FolderPath")
        ' FolderPath as key lets AddFolder skip repeated paths and makes AddFolderNow throw on
        ' them.
        FilesDS.Tables("Folders").PrimaryKey = PKFolders
        ' End of Folders

        ' MailFolders Table
        Dim sqlMailFolders As String = "Select * from MailFolders"
        mAdpMailFolders = New OleDbDataAdapter(sqlMailFolders, mConn)
        mAdpMailFolders.TableMappings.Add("Table", "MailFolders")
        mAdpMailFolders.FillSchema(FilesDS, SchemaType.Mapped)

        ' DupeGroups Table
        Dim Sql As String = "Select * from DupeGroups"
        mAdpDupeGroups = New OleDbDataAdapter(Sql, mConn)
        mAdpDupeGroups.TableMappings.Add("Table", "DupeGroups")
        mAdpDupeGroups.FillSchema(FilesDS, SchemaType.Mapped)

        'FoldersToMark
        Dim SqlFoldersToMark As String = "Select * from FoldersToMark"
        mAdpFoldersToMark = New OleDbDataAdapter(SqlFoldersToMark, mConn)
        mAdpFoldersToMark.TableMappings.Add("Table", "FoldersToMark")
        mAdpFoldersToMark.FillSchema(FilesDS, SchemaType.Mapped)

        ' The NTFS table takes its column order from this query; the Rows.Add calls in
        ' UpdateNTFSFileIndex1 and UpdateNTFSFileIndex2 pass values in this order.
        Dim SqlNTFS As String = "Select FileID, NTFSIndexHigh, NTFSIndexLow, NTFSNumOfLinks, NTFSDriveSN from Files"
        mAdpNTFS = New OleDbDataAdapter(SqlNTFS, mConn)
        mAdpNTFS.TableMappings.Add("Table", "NTFS")
        mAdpNTFS.FillSchema(FilesDS, SchemaType.Mapped)
        Dim ntfsTbl As DataTable = FilesDS.Tables("NTFS")
        ' OleDb parameters are positional, so they are added in the order of the ? markers: high,
        ' low, links, drive serial, then FileID for the WHERE.
        mAdpNTFS.InsertCommand = New OleDbCommand("update Files set NTFSIndexHigh=?, NTFSIndexLow=? ,NTFSNumOfLinks=?, NTFSDriveSN=? where FileID=?", mConn)
        mAdpNTFS.InsertCommand.Parameters.Add("NTFSIndexHigh", OleDbType.Integer, 4, "NTFSIndexHigh")
        mAdpNTFS.InsertCommand.Parameters.Add("NTFSIndexLow", OleDbType.Integer, 4, "NTFSIndexLow")
        mAdpNTFS.InsertCommand.Parameters.Add("NTFSNumOfLinks", OleDbType.Integer, 4, "NTFSNumOfLinks")
        mAdpNTFS.InsertCommand.Parameters.Add("NTFSDriveSN", OleDbType.Integer, 4, "NTFSDriveSN")
        mAdpNTFS.InsertCommand.Parameters.Add("FileID", OleDbType.Integer, 4, "FileID")

        ' The adapters keep this closed connection. DataAdapter Fill and Update open a closed
        ' connection themselves and close it again afterwards.
        mConn.Close()
    End Sub

    ''' <summary>
    ''' Deletes every row of the seven stored tables and drops Paging. The in-memory FilesDS tables
    ''' keep their rows.
    ''' </summary>
    Sub ClearDBAll()
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Table() As String = {"folders", "mailfolders", "files", "mailitems", "DupeGroups", "hashes", "FoldersToMark"}
        For Each T As String In Table
            Dim SQL As String = "Delete * from " & T
            Dim CMD As New OleDbCommand(SQL, Conn)
            CMD.ExecuteNonQuery()
            CMD = Nothing
        Next
        Conn.Close()
        ClearPaging()
    End Sub

    ''' <summary>
    ''' Sends all pending Files rows first, then MailItems and MailFolders, which carry FileIDs and
    ''' FolderIDs from those rows, and finally closes Conn. An error in the Files update is caught
    ''' and processing goes on to the mail tables.
    ''' </summary>
    Sub Write2DB()

        Dim CbFiles As New OleDbCommandBuilder(mAdpFiles)
        Try
            mAdpFiles.Update(FilesDS.Tables("Files"))
        Catch
            If FilesDS.Tables("Files").HasErrors Then
                Console.WriteLine("Errors In Table " & FilesDS.Tables("Files").TableName)
                For Each R As DataRow In FilesDS.Tables("Files").GetErrors
                Next
            End If

        End Try

        Dim CbMailItems As New OleDbCommandBuilder(mAdpMailItems)

        Dim CbMailFolders As New OleDbCommandBuilder(mAdpMailFolders)

        mAdpMailItems.Update(FilesDS.Tables("MailItems"))
        mAdpMailFolders.Update(FilesDS.Tables("MailFolders"))

        Disconnect()
    End Sub

    ''' <summary>
    ''' Computes an MD5 hash for each file in GetResultDataSet, meaning files of repeated sizes
    ''' within the filter, and adds one Hashes row per file. File-system entries are hashed from
    ''' their contents; a file that cannot be opened is reported in a message box and skipped. Mail
    ''' items are hashed from their body text. DoEvents keeps the window responsive in the loop, and
    ''' all new rows are written in one Update at the end.
    ''' </summary>
    Sub ComputeHash()
        Dim Conn As OleDbConnection = ConnectObj()
        Dim Sql As String = "Select * from Hashes"
        Dim Da As New OleDbDataAdapter(Sql, Conn)
        Dim Ds As New DataSet
        Da.Fill(Ds)

        Dim md5 As New MD5CryptoServiceProvider
        Dim ds2 As DataSet = GetResultDataSet()
        For Each r As DataRow In ds2.Tables(0).Rows
            If r("SourceType") = SearchEngine.enumSourceType.FileSystem Then
                Dim FileFullPath As String = r("FolderPath") & "\" & r("FileName")
                Dim fs As FileStream = Nothing
                Try
                    fs = New FileStream(FileFullPath, FileMode.Open, FileAccess.Read)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try

                If Not fs Is Nothing Then
                    Dim r1 As DataRow = Ds.Tables(0).NewRow
                    r1("FileID") = r("f.FileID")
                    Dim hash As Byte() = md5.ComputeHash(fs)
                    ' BitConverter writes bytes as dash-separated hex pairs. Removing the dashes
                    ' leaves 32 hex characters for the 16-byte hash.
                    r1("HashValue") = Replace(BitConverter.ToString(hash), "-", "")
                    Ds.Tables(0).Rows.Add(r1)
                    fs.Close() : fs = Nothing
                End If

            Else
                Dim r1 As DataRow = Ds.Tables(0).NewRow
                r1("FileID") = r("f.FileID")
                Dim itm As Outlook.MailItem = mOLHelper.OLNS.GetItemFromID(r("EntryID"))
                Dim hash As Byte() = md5.ComputeHash(Str2ByteArray(itm.Body))
                r1("HashValue") = Replace(BitConverter.ToString(hash), "-", "")
                Ds.Tables(0).Rows.Add(r1)
            End If
            Application.DoEvents()
        Next

        Dim Cb As New OleDbCommandBuilder(Da)
        Da.Update(Ds)
    End Sub

    Sub CompareDuplicates()

    End Sub

    ''' <summary>
    ''' ASCIIEncoding replaces each character outside ASCII with "?", so bodies that differ only in
    ''' such characters hash alike.
    ''' </summary>
    Shared Function Str2ByteArray(ByVal str As String) As Byte()
        Dim UE As New ASCIIEncoding()
        Return UE.GetBytes(str)
    End Function

    ''' <summary>
    ''' Writes every grouped file to a file with Jet SELECT INTO: choose 0 writes a text file and
    ''' choose 1 writes an Excel sheet. Int(CDbl(...)) writes the size as a plain number, and
    ''' SingleInstanced is the text True when the file has more than one link.
    ''' </summary>
    Sub ExportResult(ByVal path As String, ByVal choose As Integer)
        Dim Conn As OleDbConnection
        Dim Sql As String
        Select Case choose
            Case 0
                ' A Jet SELECT INTO with a [Text;DATABASE=folder].[file] target writes a text
                ' file. The path must contain a backslash or slash: "C:\out\r.csv" gives DATABASE=C:\out
                ' and table [r.csv].
                Sql = "Select distinctrow f.Marked, d.FolderPath, f.FileName, Int(CDbl(f.FileSize)) as FileSize, f.FileID, f.ModDate, " & _
                      "iif(f.NTFSNumOfLinks>1, 'True', 'False') as SingleInstanced, f.NTFSNumOfLinks, " & _
                      "g.DupeGroupID into [Text;DATABASE=" & path.Substring(0, path.LastIndexOfAny("\/")) & "].[" & path.Substring(path.LastIndexOfAny("\/") + 1) & "] from (Files f inner join " & _
                      "Folders d on f.folderId=d.FolderId) inner join DupeGroups g on g.FileID=f.FileID " & _
                      "Order by g.DupeGroupID"
            Case 1
                ' Jet's Excel 8.0 target writes the rows into a sheet named SheetResult in the
                ' workbook at path.
                Sql = "Select distinctrow f.Marked, d.FolderPath, f.FileName, Int(CDbl(f.FileSize)) as FileSize, f.FileID, f.ModDate, " & _
                      "iif(f.NTFSNumOfLinks>1, 'True', 'False') as SingleInstanced, f.NTFSNumOfLinks, " & _
                      "g.DupeGroupID into [Excel 8.0;DATABASE=" & path & "].[SheetResult] from (Files f inner join " & _
                      "Folders d on f.folderId=d.FolderId) inner join DupeGroups g on g.FileID=f.FileID " & _
                      "Order by g.DupeGroupID"
        End Select

        Conn = ConnectObj()
        Dim Cmd As New OleDbCommand(Sql, Conn)
        Cmd.ExecuteNonQuery()
        Conn.Close()
        Cmd = Nothing
    End Sub

    ''' <summary>
    ''' Returns the same rows as ExportResult in a DataTable instead of writing a file. FileSize
    ''' stays in its stored type.
    ''' </summary>
    Function ExportDataTable()
        Dim Conn As OleDbConnection
        Dim Sql As String

        Sql = "Select distinctrow f.Marked, d.FolderPath, f.FileName, f.FileSize, f.FileID, f.ModDate, " & _
                      "iif(f.NTFSNumOfLinks>1, 'True', 'False') as SingleInstanced, f.NTFSNumOfLinks, " & _
                      "g.DupeGroupID from (Files f inner join " & _
                      "Folders d on f.folderId=d.FolderId) inner join DupeGroups g on g.FileID=f.FileID " & _
                      "Order by g.DupeGroupID"
        Conn = ConnectObj()
        Dim Cmd As New OleDbCommand(Sql, Conn)
        Dim Da As New OleDbDataAdapter(Cmd)
        Dim Ds As New DataSet
        Da.Fill(Ds, "Result")
        Conn.Close()
        Da = Nothing
        Cmd = Nothing
        Return Ds.Tables("Result")

    End Function
End Class
