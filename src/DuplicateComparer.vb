Imports System.ComponentModel
Imports System.IO
''' <summary>
''' Reads suspected duplicates from SearchDB, compares the files of each criteria group and writes
''' the group IDs back through mSearchDB.
''' </summary>
Public Class DuplicateComparer

    ''' <summary>
    ''' Marks a file in SameAs or DupeGroupID that matches nothing.
    ''' </summary>
    Const NotDupe As Integer = -1

    ''' <summary>
    ''' One file of a criteria group. SameAs is -10 for the unused first slot, -1 before and after a
    ''' failed compare, below -3 for a file leaving a group during one pass (one value per group it
    ''' left), otherwise a group ID.
    ''' </summary>
    Public Structure FileProp
        Public Path As String
        Public size As Long
        Public SameAs As Long        ''' set to the DitinctID that is same as myself, -1 indicates distinct
        Public Head As Byte() ''file head
        Public IsSrchTarget As Boolean
        Public FileID As Long
    End Structure


    Const StdBufferSz As Integer = 500000 'max 1/2 mega bytes buffer
    ''' <summary>
    ''' Entries whose SameAs equals this value are skipped by CompFileCnt.
    ''' </summary>
    Const errRead As Int16 = -3
    Dim mSearchDB As SearchDB

    ''' <summary>
    ''' New 4.0 version adopt a different approch to start the compare at the very begining
    ''' and populate dupes criteria with more intergued and reasurable way
    ''' </summary>
    ''' <param name="PostScan">set this =True if just do post scan NTFS file index processing, i.e. the follow three steps:
    ''' 1. Update NTFSFileIndex table AllSearchFiles -> DestIDs based on the NTFS file comparison
    ''' 2. Update NTFSFileIndex table Remove reduntant rows that has a match in AllSearchFiles->DestID field
    ''' 3. Update DupeGroupID of the files that should be deleted due to NTFS file link criterion</param>
    Public Sub CompareAllSuspectedGroups(ByVal worker As System.ComponentModel.BackgroundWorker, ByVal PostScan As Boolean, Optional e As System.ComponentModel.DoWorkEventArgs = Nothing)
        ' Rows are read in batches and gathered per DupeCriteriaID. Each group is compared when
        ' the ID changes and again at the end of the batch, then written with UpdateDupeGroups1.
        Dim thisProgress As Long = 0
        Dim CriteriaDT As DataTable = mSearchDB.GetSuspectedDupeCriteria()
        Dim SrchRslDT As DataTable
        Dim PreProgress As Integer = 0
        Dim GroupNumberCompared As Long = 0
        Dim progress As Integer
        ' Batches cover rows 1-1000, 1001-2000 and so on, since idx moves by batchRowCount each
        ' pass.
        Dim batchRowCount As Integer = 1000
        Dim bContinue As Boolean = True
        Dim idx As Integer = 1
        Dim CompCriteriaID As Integer = 1
        Dim totalInSQL As Long = mSearchDB.GetNumberOfAllSuspectedGroup
        Dim dElapseInit As Date = Now
        Dim PrevElapse As Integer = -1

        Do While bContinue AndAlso Not worker.CancellationPending

            SrchRslDT = mSearchDB.GetAllSuspectedGroupTop1(idx, idx + batchRowCount - 1)

            ' With no criterion enabled only one batch is processed.
            If Not My.Settings.SameFileContent And _
               Not My.Settings.SameFileDate And _
               Not My.Settings.SameFileExt And _
               Not My.Settings.SameFileName And _
               Not My.Settings.SameFileSize Then
                bContinue = False '' continue to loop until all dupe criteria have been applied by user
            End If

            If SrchRslDT.Rows.Count = 0 Then
                bContinue = False
            Else
                ' Slot 0 starts as a -10 placeholder so the first kept file fills it instead of
                ' growing the array.
                Dim FileValues(0) As FileProp
                FileValues(0).SameAs = -10 'initial value welcome the first file

                Dim ListCount As Long = SrchRslDT.Rows.Count
                Dim rFiles As DataRow, ntfsID As String
                Dim alNTFSFID As New Collections.Specialized.StringCollection

                ''Note: SrchRslDB is sorted in a special way: by file size , then filename which makes following comparison much easier

                For Each rFiles In SrchRslDT.Rows

                    ' A group is closed only when DupeCriteriaID changes, so rows of one group
                    ' must arrive together.
                    If rFiles!DupeCriteriaID = CompCriteriaID Then
                        '' same criteria group: keep collecting files
                    Else
                        If My.Settings.SameFileContent Then
                            ' A single file has nothing to be compared with.
                            If FileValues.Length > 1 Then
                                ''do content comparison before we jump into different group for this criteria.
                                CompFileCnt(FileValues, GroupNumberCompared, False, Not My.Settings.SameIncludeTruncated)
                                ' Moving the counter by the group size keeps the IDs CompFileCnt
                                ' hands out (index + counter) from colliding. For example, groups
                                ' of 3 and 2 files starting at 0 use 0-2 and then 3-4.
                                GroupNumberCompared += FileValues.Length
                            End If
                        Else
                            GroupNumberCompared += FileValues.Length
                        End If

                        mSearchDB.UpdateDupeGroups1(FileValues)

                        CompCriteriaID = rFiles!DupeCriteriaID  'set group id to next group, so we can exit the loop with next sm file comp

                        ReDim FileValues(0)
                        FileValues(0).SameAs = -10
                        ' Hard-link IDs only suppress duplicates inside one criteria group.
                        alNTFSFID.Clear()

                    End If

                    Dim strfullpath As String = IO.Path.Combine(rFiles!FolderPath, rFiles!FileName)
                    Dim bIsNTFS As Object = NTFSFileHelper.IsNTFS(strfullpath)
                    Dim bKeepFile As Boolean = False
                    Dim driveSN As Int32, indexLow As Int32
                    Dim indexHigh, numberOfLinks As Int32
                    If bIsNTFS Then
                        NTFSFileHelper.GetFileUniqueIndex(strfullpath, indexHigh, indexLow, numberOfLinks, driveSN)
                        ' File index halves and drive serial together identify one NTFS file,
                        ' so two paths with the same key are links to the same data and only the
                        ' first is kept.
                        ntfsID = indexHigh.ToString & "-" & indexLow.ToString & "-" & driveSN.ToString

                        If PostScan = False Then mSearchDB.UpdateNTFSFileIndex2(rFiles!FileID, indexHigh, indexLow, numberOfLinks, driveSN)

                        ' A True flag means the file is kept. A key of 0-0-0 is neither recorded
                        ' nor added to the group.
                        If alNTFSFID.Contains(ntfsID) = False And ntfsID <> "0-0-0" Then
                            alNTFSFID.Add(ntfsID)
                            bKeepFile = True
                        End If
                    Else
                        bKeepFile = True
                    End If


                    If bKeepFile Then
                        ' Grow the array unless slot 0 still holds the -10 placeholder.
                        If FileValues.Length <> 1 Or (FileValues(0).SameAs <> -10 And FileValues.Length = 1) Then
                            Array.Resize(FileValues, FileValues.Length + 1)
                        End If

                        Dim lastFileValueIdx As Integer = FileValues.Length - 1
                        FileValues(lastFileValueIdx).Path = strfullpath
                        FileValues(lastFileValueIdx).size = rFiles!FileSize
                        FileValues(lastFileValueIdx).FileID = rFiles!FileID
                        FileValues(lastFileValueIdx).SameAs = IIf(My.Settings.SameFileContent, -1, GroupNumberCompared) 'two cases here: if our comparison includes file content,
                        '                                                                                                  set SameAs = -1 as initial state so we will
                        '                                                                                                  compare file content later;
                        '                                                                                                  otherwise the group number is the result
                        FileValues(lastFileValueIdx).IsSrchTarget = rFiles!IsTarget
                    End If

                    thisProgress += 1
                    ' Example: 250 rows seen of 1000 gives 25.
                    progress = thisProgress / totalInSQL * 100
                    ' Counting past the total ends the loop after this batch.
                    If progress > 100 Then


                        progress = 100
                        bContinue = False
                    End If

                    ' Reports only when the percentage has risen and only on every 100th row.
                    If progress > PreProgress And thisProgress Mod 100 = 0 Then  ''every 100 files will report One time
                        PreProgress = progress

                        Dim ttSize As String
                        Try
                            ttSize = FormatFileSize(rFiles!FileSize)
                        Catch ex As Exception
                            ttSize = ""
                        End Try

                        ''-Esitimate how long left based on how many percents left
                        Dim elapseFromStart As TimeSpan = Now - dElapseInit
                        ' Remaining time is elapsed / percent done * percent left. Example: 60 s
                        ' at 20% gives 60 / 20 * 80 = 240 s.
                        Dim est As Long = CLng(elapseFromStart.TotalSeconds)

                        If progress > 0 Then
                            est = est / progress * (100 - progress)
                        End If

                        If My.Settings.SameFileContent Then
                            ' A fixed factor of 10 applies when contents are compared.
                            est = est * 10
                        End If

                        If PrevElapse <> -1 Then
                            ' Averages with the previous estimate to damp jumps. Example: 300 and
                            ' 240 give 270.
                            est = (est + PrevElapse) \ 2
                        End If
                        PrevElapse = est

                        Dim tmSpan As New TimeSpan(0, 0, est)

                        ' An empty size text means formatting failed, so the message without size
                        ' is used.
                        If ttSize <> "" Then
                            worker.ReportProgress(progress, String.Format(My.Resources.DialogMessage.DC_Comparing1, GroupNumberCompared, totalInSQL, ttSize, tmSpan.ToString))
                        Else
                            worker.ReportProgress(progress, String.Format(My.Resources.DialogMessage.DC_Comparing2, GroupNumberCompared, totalInSQL, tmSpan.ToString))
                        End If
                    End If
                Next





                ' Closes the last group of this batch.
                If My.Settings.SameFileContent Then
                    CompFileCnt(FileValues, GroupNumberCompared, False, Not My.Settings.SameIncludeTruncated)
                    GroupNumberCompared += FileValues.Length
                Else
                    GroupNumberCompared += FileValues.Length
                End If

                mSearchDB.UpdateDupeGroups1(FileValues)
                FileValues = Nothing
            End If

            idx += batchRowCount
            SrchRslDT = Nothing

            MemoryHelper.TrimDownMemory()

        Loop

        ' Enabled before the final report, since ReportProgress requires it.
        worker.WorkerReportsProgress = True
        worker.ReportProgress(100, My.Resources.DialogMessage.DC_IndexResult)

        mSearchDB.UpdateAllDupeGroups()

        If PostScan = False Then ''If run post scan, we don't update NTFSFileIndexes table at all since everything is already there
            mSearchDB.UpdateNTFSFileIndexes1() '' update NTFSFileIndexes table with just dest file indexes with the same DupeGroupID
            mSearchDB.UpdateDupeGroupWithHardLink()  '' touch the file with link set, mark them as dup if DestID is null
        End If
    End Sub


    ''' <summary>
    ''' Compares files one size group at a time. GroupNumberCompared is passed ByRef, so IDs keep
    ''' rising across size groups.
    ''' </summary>
    Public Sub CompareAllFileContents( _
       ByVal worker As System.ComponentModel.BackgroundWorker, _
       ByVal e As System.ComponentModel.DoWorkEventArgs _
   )

        Dim arFileSize As DataTable
        Dim dr As DataRow, drDt As DataTable
        Dim GroupNumberCompared As Long

        arFileSize = mSearchDB.GetFileSizes()

        For Each dr In arFileSize.Rows

            If worker.CancellationPending Then
                e.Cancel = True
            Else
                drDt = mSearchDB.GetFileSizeGroup(dr!FileSize)
                CompareFileContent(drDt, GroupNumberCompared)
                mSearchDB.UpdateDupeGroups(drDt)

                drDt = Nothing
            End If

        Next
    End Sub

    ''' <summary>
    ''' Only the common length is compared. Arrays that agree that far count as equal, and an empty
    ''' array equals any array.
    ''' </summary>
    Private Function CompareByteArray(ByRef b1() As Byte, ByRef b2() As Byte) As Integer
        Dim i As Integer
        For i = 0 To Math.Min(b1.Length, b2.Length) - 1
            If b1(i) <> b2(i) Then
                Return -1
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Buffers are indexed by row position. Row i takes a new ID from d only when it has none, and
    ''' a mismatching row j is reset to NotDupe.
    ''' </summary>
    Private Sub CompareFileBuffer(ByRef dtResult As DataTable, ByRef buf As Byte()(), ByRef d As Long)
        Dim i As Integer
        Dim j As Integer
        For i = 0 To dtResult.Rows.Count - 2
            For j = i + 1 To dtResult.Rows.Count - 1
                If dtResult.Rows(i)("DupeGroupID") = NotDupe Or
                   dtResult.Rows(j)("DupeGroupID") = NotDupe Or
                   dtResult.Rows(i)("DupeGroupID") = dtResult.Rows(j)("DupeGroupID") Then

                    If CompareByteArray(buf(i), buf(j)) = 0 Then
                        If dtResult.Rows(i)("DupeGroupID") = NotDupe Then
                            dtResult.Rows(i)("DupeGroupID") = d
                            d += 1
                        End If
                        dtResult.Rows(j)("DupeGroupID") = dtResult.Rows(i)("DupeGroupID")
                    Else
                        dtResult.Rows(j)("DupeGroupID") = NotDupe
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Buffers are reached through the Idx column, not row position.
    ''' </summary>
    Private Sub CompareFileBufferByIdx(ByRef dtResult As DataTable, ByRef buf As Byte()(), ByRef d As Long)
        Dim i As Integer
        Dim j As Integer
        Dim idxi, idxj As Integer
        Dim tempDT() As DataRow = dtResult.Select
        ' Group of each row before this chunk: only rows of one group can match again.
        Dim before() As Object = Array.ConvertAll(tempDT, Function(r As DataRow) r("DupeGroupID"))
        Dim rowIdx As Integer

        Dim bNextEvaluation As Boolean
        Dim first As Integer

        Do While tempDT.Length > i

            bNextEvaluation = False
            idxi = tempDT(i)("Idx")

            For j = i + 1 To tempDT.Length - 1

                idxj = tempDT(j)("Idx")
                If before(idxi) = before(idxj) AndAlso before(idxi) <> NotDupe AndAlso CompareByteArray(buf(idxi), buf(idxj)) = 0 Then
                    bNextEvaluation = True

                    ' Null and NotDupe both mean no group yet, so a new ID is taken from d.
                    ' Because d is ByRef, IDs stay unique across calls.
                    If IsDBNull(dtResult.Rows(idxi)("DupeGroupID")) Then
                        dtResult.Rows(idxi)("DupeGroupID") = d
                        d += 1
                    ElseIf dtResult.Rows(idxi)("DupeGroupID") = NotDupe Then
                        dtResult.Rows(idxi)("DupeGroupID") = d
                        d += 1
                    End If
                    dtResult.Rows(idxj)("DupeGroupID") = dtResult.Rows(idxi)("DupeGroupID")
                Else
                    If IsDBNull(dtResult.Rows(idxj)("DupeGroupID")) = False Then
                        dtResult.Rows(idxj)("DupeGroupID") = NotDupe
                    End If
                End If
            Next

            If bNextEvaluation = False Then
                ' Row i matched no row, so it is left out of any group.
                dtResult.Rows(idxi)("DupeGroupID") = NotDupe
                i += 1
            Else
                ' After a match, only rows still Null or NotDupe stay candidates, and the scan
                ' continues at the same position.
                tempDT = dtResult.Select("DupeGroupID Is Null or DupeGroupID=" & NotDupe)
            End If
        Loop

        first = -1
        ' rowIdx advances only when nothing was removed, because RemoveAt shifts the next row into
        ' the current position.
        Do While rowIdx < dtResult.Rows.Count
            If IsDBNull(dtResult.Rows(rowIdx)("DupeGroupID")) Then
                dtResult.Rows.RemoveAt(rowIdx)
                If first = -1 Then first = rowIdx
            Else
                rowIdx += 1
            End If
        Loop

        ' Renumbering from the first removed position makes Idx match the row position again.
        If first <> -1 Then
            For i = first To dtResult.Rows.Count - 1
                dtResult.Rows(i)("Idx") = i
            Next
        End If


    End Sub

    ''' <summary>
    ''' Opens every file of the group at once and compares 102400-byte chunks. The chunk count comes
    ''' from the first row's size, e.g. 250,000 bytes gives ceil(2.44) = 3. At least one row is
    ''' required.
    ''' </summary>
    Public Sub CompareFileContent(ByRef dtResult As DataTable, ByRef d As Long)

        Dim i As Integer
        Dim rowCunt As Integer
        Dim fsMaxLen As Integer

        Dim inKByte As Integer

        Dim fs() As FileStream
        Dim br() As BinaryReader
        Dim buf()() As Byte
        Dim dRow As DataRow
        Dim thiRow As DataRow

        rowCunt = dtResult.Rows.Count


        ' ReDim takes an upper bound, so each array has rowCunt + 1 slots.
        ReDim fs(rowCunt)
        ReDim br(rowCunt)
        ReDim buf(rowCunt)

        i = 0

        Try
            For Each dRow In dtResult.Rows
                Dim strfullpath As String = dRow("FolderPath") & "\" & dRow("FileName")
                fs(i) = New FileStream(strfullpath, _
                                         FileMode.Open, _
                                        FileAccess.Read, FileShare.Read, 102400)
                br(i) = New BinaryReader(fs(i))

                ' All rows start in one group, d, that the first chunk splits.
                dRow("DupeGroupID") = d
                dRow("Idx") = i
                i += 1


            Next
            d = d + 1
            fsMaxLen = Math.Ceiling(dtResult.Rows(0)("FileSize") / 102400)

            For inKByte = 1 To fsMaxLen
                For Each thiRow In dtResult.Rows
                    buf(thiRow("Idx")) = br(thiRow("Idx")).ReadBytes(102400)
                Next
                CompareFileBufferByIdx(dtResult, buf, d)
            Next
        Finally
            ' Streams opened before a failure are closed as well.
            For i = 0 To rowCunt - 1
                If br(i) IsNot Nothing Then br(i).Close()
                If fs(i) IsNot Nothing Then fs(i).Close()
            Next
        End Try
    End Sub

    Public Sub CompareFileRegardlessContent(ByRef SrchResult() As FileProp, ByVal DupeGroupID As Integer)
        Dim i As Integer
        For i = 0 To SrchResult.Length - 1
            SrchResult(i).SameAs = DupeGroupID
        Next
    End Sub

    ''' <summary>
    ''' Compares the files of one criteria group chunk by chunk. Matching files get SameAs = anchor
    ''' index + d.
    ''' </summary>
    Public Sub CompFileCnt(ByRef SrchResult() As FileProp, ByVal d As Long, ByVal isTolerant As Boolean, Optional ByVal SameSizeOnly As Boolean = True)
        Dim fs() As FileStream = {}
        Dim br() As BinaryReader = {}
        Try
            Dim i As Integer
            Dim SrchRstUbound As Integer = SrchResult.Length - 1
            Dim buf As Byte()()
            Dim j As Integer
            Dim k As Long
            Dim n As Long
            Dim m As Long
            Dim cIdx As Integer
            Dim jSameAs As Long
            Dim BufferSz As Long
            Dim SearchIDX As Integer = 0

            ReDim buf(SrchResult.Length)
            ReDim fs(SrchResult.Length)
            ReDim br(SrchResult.Length)

            ' Tolerant chunks are 5000 bytes for files over 50000 bytes, otherwise a tenth of the
            ' size. Example: a 20000-byte file gives 2000-byte chunks.
            If isTolerant Then  'check 30% of the file size only
                If SrchResult(SearchIDX).size > 50000 Then
                    BufferSz = 5000
                Else
                    BufferSz = SrchResult(SearchIDX).size / 10
                End If
            Else
                BufferSz = IIf(SameSizeOnly, GetBufferSz(SrchResult(SearchIDX).size), StdBufferSz)
            End If
            ' With m = BufferSz the last partial chunk is not read. Example: 1,200,000 bytes in
            ' 500,000-byte chunks reads 2 chunks instead of 3.
            m = IIf(SameSizeOnly, 0, BufferSz)

            ' Number of chunk mismatches tolerated. Example: 100,000 bytes / 5000 * 0.3 = 6.
            Dim fzLeft As Long = SrchResult(SearchIDX).size / BufferSz * 0.30000000000000004
            ReDim buf(SrchRstUbound)

            For i = SearchIDX To SrchRstUbound '' preparation: create filestream and Binary Reader to read from begining without restriction

                fs(i) = New FileStream(SrchResult(i).Path, _
                           FileMode.Open, _
                           FileAccess.Read)

                br(i) = New BinaryReader(fs(i))

            Next

            n = 0
            ' The loop length follows the size of the first entry.
            Do While (n * BufferSz) + 1 + m <= SrchResult(SearchIDX).size
                k = 0
                For i = SearchIDX To SrchRstUbound
                    ' After the first pass, only files still in a group are read.
                    If n = 0 Or (n > 0 And SrchResult(i).SameAs <> NotDupe) Then
                        buf(i) = br(i).ReadBytes(BufferSz)
                        k += 1
                    End If
                Next
                ' With fewer than two files still being read there is nothing left to compare.
                If k <= 1 Then Exit Do

                Dim isSameByteArray As Boolean
                For j = SearchIDX To SrchRstUbound - 1
                    jSameAs = SrchResult(j).SameAs
                    If SrchResult(j).SameAs <> errRead And
                       ((n = 0 And SrchResult(j).SameAs = NotDupe) Or
                        (n > 0 And SrchResult(j).SameAs <> NotDupe)) Then
                        For i = j + 1 To SrchRstUbound
                            If (SrchResult(j).SameAs <> errRead And
                              ((n = 0 And SrchResult(i).SameAs = NotDupe) Or
                               (n > 0 And ((SrchResult(i).SameAs < errRead And SrchResult(i).SameAs = jSameAs) Or SrchResult(i).SameAs = j + d))
                               )) AndAlso _
                               (Not SameSizeOnly OrElse SrchResult(i).size = SrchResult(j).size) Then

                                If isTolerant Then

                                Else
                                    isSameByteArray = (CompareByteArray(buf(j), buf(i)) = 0)
                                End If

                                If isSameByteArray Then
                                    SrchResult(i).SameAs = j + d
                                    SrchResult(j).SameAs = j + d
                                Else
                                    If SrchResult(i).SameAs = j + d Then
                                        fzLeft -= 1
                                        If fzLeft < 0 Or isTolerant = False Then

                                            ' Dropped from j's group for this pass, marked with a value
                                            ' of that group, so it can only pair with files that left
                                            ' the same group. When j is left alone, j itself becomes
                                            ' NotDupe.
                                            SrchResult(i).SameAs = errRead - 1 - (j + d) '' temp status
                                            k = 0
                                            For cIdx = SearchIDX To SrchRstUbound
                                                If SrchResult(cIdx).SameAs = j + d Then k += 1
                                            Next
                                            If k <= 1 Then SrchResult(j).SameAs = NotDupe
                                        End If

                                    End If
                                End If

                            End If
                        Next


                    End If


                Next
                ' The mark of a dropped file lasts for one pass only and is turned back into NotDupe
                ' so the file is not read again.
                For i = SearchIDX To SrchRstUbound
                    If SrchResult(i).SameAs < errRead Then SrchResult(i).SameAs = NotDupe
                Next

                n += 1
            Loop
            buf = Nothing
        Catch ex As Exception
            ' Any failure, such as a file that cannot be opened or read, is logged, and no file of
            ' the group is kept as a duplicate, since its comparison did not finish.
            AppLogHelper.LogException(ex)
            For i As Integer = 0 To SrchResult.Length - 1
                SrchResult(i).SameAs = NotDupe
            Next
        Finally
            ' Streams opened before a failure are closed as well.
            For i As Integer = 0 To fs.Length - 1
                If br(i) IsNot Nothing Then br(i).Close()
                If fs(i) IsNot Nothing Then fs(i).Close()
            Next
        End Try
    End Sub

    ''' <summary>
    ''' Files under 100,000,000 bytes are read in one chunk of their full size. Larger files are
    ''' read in 500,000-byte chunks, the same as StdBufferSz.
    ''' </summary>
    Private Function GetBufferSz(ByRef Sz As Long) As Long
        On Error Resume Next

        If 100000000 > Sz Then       '' 100 Mega
            Return Sz
        Else      '' 
            Return StdBufferSz     '' 500K
        End If

    End Function

    ''' <summary>
    ''' Returns the fraction, 0 to 1, of up to 100 slices of StrIn1 that equal the same slices of
    ''' StrIn2. Errors are ignored by On Error Resume Next.
    ''' </summary>
    Private Function FuzzyMatch(ByRef StrIn1 As String, ByRef StrIn2 As String) As Single
        On Error Resume Next
        Dim eachSz As Int16 = IIf(Len(StrIn1) < 100, Len(StrIn1), 100)
        Dim strlen As Integer = Len(StrIn1) / eachSz
        Dim i As Int16
        Dim cnt As Int16
        For i = 1 To eachSz
            If Mid(StrIn1, strlen * i, strlen) = Mid(StrIn2, strlen * i, strlen) Then cnt += 1
        Next
        Return cnt / eachSz
    End Function

    Private Sub PrintDT(ByVal dtResult As DataTable)
        Static n As Integer
        Dim dc As System.Data.DataColumn
        Dim dr As System.Data.DataRow
        Dim dcc As System.Data.DataColumn

        For Each dc In dtResult.Columns
        Next
        For Each dr In dtResult.Rows
            For Each dcc In dtResult.Columns
            Next
        Next

        n += 1
    End Sub

    Public Sub New(ByRef xSrchDB As SearchDB)

        ' All database reads and writes of this class go through this instance.
        mSearchDB = xSrchDB

    End Sub

    Public Property SearchDB() As SearchDB
        Get
            Return Nothing
        End Get
        Set(ByVal Value As SearchDB)

        End Set
    End Property
End Class
