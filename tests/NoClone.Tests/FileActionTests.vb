Imports System.ComponentModel
Imports System.IO

''' <summary>
''' The file actions (job 8) through FileAction and SearchDB as FileActionForm joins them: the
''' options go into a keyed Collection as OKButton_Click builds it, Run reads them back and calls
''' FileAction as BackgroundWorker1_DoWork does, then reads the grid as MainForm's refresh does.
''' </summary>
Public Class FileActionTests

    ''' <summary>
    ''' CollData may be Nothing for the hard-link and shortcut branches, since only move, copy and
    ''' delete read it. Move and delete clear emptied folders in a second call, and only when
    ''' chkRemoveEmptyDir is set.
    ''' </summary>
    Private Shared Function Run(ByVal fx As ScanFixture, ByVal op As FileActionForm.enumOpType, Optional ByVal CollData As Collection = Nothing) As List(Of String)
        Dim worker As New BackgroundWorker
        Dim action As New FileAction(fx.DB)
        Select Case op
            Case FileActionForm.enumOpType.OpTypeHardLink
                action.ReplaceByHardLink(worker)
            Case FileActionForm.enumOpType.optypeShortcut
                action.ReplaceByShortCut(worker)
            Case FileActionForm.enumOpType.OpTypeMove
                action.MoveFiles(CollData.Item("sDestFolder"), CollData.Item("CreateDirStruct"), CollData.Item("chkRemoveEmptyDir"), worker)
                If CollData.Item("chkRemoveEmptyDir") Then action.RemoveEmptyDir(worker)
            Case FileActionForm.enumOpType.OpTypeCopy
                action.CopyFiles(CollData.Item("sDestFolder"), CollData.Item("CreateDirStruct"), worker)
            Case FileActionForm.enumOpType.OpTypeDel
                action.DeleteFiles(CollData.Item("AllowUndo"), CollData.Item("chkRemoveEmptyDir"), worker)
                If CollData.Item("chkRemoveEmptyDir") Then action.RemoveEmptyDir(worker)
        End Select
        fx.DB.ClearPaging()
        Return fx.Groups()
    End Function

    ''' <summary>
    ''' The keys match those Run reads. With no dest the action is a delete, and only AllowUndo is
    ''' stored. bOpenDestFolder is always False, so no folder is opened during a test.
    ''' </summary>
    Private Shared Function Options(ByVal removeEmptyDir As Boolean, Optional ByVal dest As String = Nothing, Optional ByVal dirStruct As Boolean = False, Optional ByVal recycle As FileIO.RecycleOption = FileIO.RecycleOption.DeletePermanently) As Collection
        Dim CollData As New Collection
        If dest Is Nothing Then
            CollData.Add(recycle, "AllowUndo")
        Else
            CollData.Add(dest, "sDestFolder")
            CollData.Add(dirStruct, "CreateDirStruct")
            CollData.Add(False, "bOpenDestFolder")
        End If
        CollData.Add(removeEmptyDir, "chkRemoveEmptyDir")
        Return CollData
    End Function

    ''' <summary>
    ''' Two groups, x.txt in a and b, y.txt in a, b, c and c\d; a\x.txt, a\y.txt and c\d\y.txt
    ''' are marked as Mark > Selected rows marks them.
    ''' </summary>
    Private Shared Sub ScanAndMark(ByVal fx As ScanFixture)
        For Each f As String In {"a\x.txt", "b\x.txt", "a\y.txt", "b\y.txt", "c\y.txt", "c\d\y.txt"}
            ' The character five from the end is the one before ".txt". For "c\d\y.txt" (length 9)
            ' index 4 is 'y', so the x files hold "x!" and the y files hold "y!": two groups.
            fx.Add(f, f.Substring(f.Length - 5, 1) & "!")
        Next
        fx.Scan()
        ' Paths use forward slashes because MarkRows compares them with Path.Combine output on
        ' this platform.
        MarkRows(fx, True, "a/x.txt", "a/y.txt", "c/d/y.txt")
    End Sub

    Private Shared Sub MarkRows(ByVal fx As ScanFixture, ByVal value As Boolean, ByVal ParamArray files() As String)
        Dim ids As New List(Of String)
        For Each r As DataRow In fx.DB.GetUIResult(0, 1000).Rows
            ' Cutting the tree's path and one separator off the full path gives names like
            ' "a/x.txt" to match against files. The row's FileID is what MarkSelected takes.
            If files.Contains(Path.Combine(r("FolderPath"), r("FileName")).Substring(fx.Tree.Length + 1)) Then ids.Add(r("FileID"))
        Next
        fx.DB.MarkSelected(value, ids.ToArray())
    End Sub

    Private Shared Function FilesUnder(ByVal folder As String) As String()
        ' Relative paths in ordinal order: "Copy (1) of y.txt" sorts before "Copy of y.txt"
        ' because '(' comes before 'o'.
        Return Directory.GetFiles(folder, "*", SearchOption.AllDirectories).Select(Function(f) f.Substring(folder.Length + 1)).OrderBy(Function(f) f, StringComparer.Ordinal).ToArray()
    End Function

    <Fact>
    Public Sub DeleteToRecycleBinRemovesEmptiedFoldersAndGoneFiles()
        Using fx As New ScanFixture
            ScanAndMark(fx)
            Dim dataHome As String = Path.Combine(fx.Root, "share")
            ' The trash is put under the fixture's own root. It is reset right after the run so
            ' later tests use the default location.
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", dataHome)
            Dim rows As List(Of String) = Run(fx, FileActionForm.enumOpType.OpTypeDel, Options(True, recycle:=FileIO.RecycleOption.SendToRecycleBin))
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", Nothing)
            ' The three marked files are gone and the unmarked ones stay.
            Assert.Equal({"b/x.txt", "b/y.txt", "c/y.txt"}, FilesUnder(fx.Tree))
            ' a and c/d held only marked files and are removed. c stays because c/y.txt is left in
            ' it.
            Assert.False(Directory.Exists(Path.Combine(fx.Tree, "a")) Or Directory.Exists(Path.Combine(fx.Tree, "c/d")))
            ' Two files named y.txt went to the trash, so one of them is stored as y.2.txt.
            Assert.Equal({"x.txt", "y.2.txt", "y.txt"}, FilesUnder(Path.Combine(dataHome, "Trash/files")))
            ' x's group keeps only b/x.txt and stops being a group. y's group keeps b/y.txt and
            ' c/y.txt: two rows.
            Assert.Equal(2, rows.Count)
            Assert.All(rows, Sub(r) Assert.StartsWith("y.txt:", r))
        End Using
    End Sub

    <Fact>
    Public Sub MoveKeepsTheFolderStructureBelowTheCommonParent()
        Using fx As New ScanFixture
            ScanAndMark(fx)
            Dim dest As String = Path.Combine(fx.Root, "dest")
            Dim rows As List(Of String) = Run(fx, FileActionForm.enumOpType.OpTypeMove, Options(True, dest, True))
            ' The copies keep the structure from the tree's own folder down, so each path starts
            ' with "tree/".
            Assert.Equal({"tree/a/x.txt", "tree/a/y.txt", "tree/c/d/y.txt"}, FilesUnder(dest))
            Assert.Equal({"b/x.txt", "b/y.txt", "c/y.txt"}, FilesUnder(fx.Tree))
            Assert.False(Directory.Exists(Path.Combine(fx.Tree, "a")))
            ' As with delete, only y's two unmarked files still form a group.
            Assert.Equal(2, rows.Count)
        End Using
    End Sub

    ''' <summary>
    ''' The folders below the common parent come from the source whatever the destination: one
    ''' with a longer path, one whose name starts like "tree", one that shares only the root.
    ''' </summary>
    <Fact>
    Public Sub CopyKeepsTheSourceFoldersBelowTheCommonParent()
        Using fx As New ScanFixture
            ScanAndMark(fx)
            ' This folder shares only the root "/" with the fixture, which is the case where the
            ' common parent is the root itself.
            Dim other As String = "/var/tmp/noclone-test-" & Guid.NewGuid().ToString("N")
            Try
                ' Each pass copies into a different folder, so the passes do not collide.
                For Each dest As String In {Path.Combine(fx.Root, "copies/of/the/duplicates"), Path.Combine(fx.Root, "trash"), other}
                    Run(fx, FileActionForm.enumOpType.OpTypeCopy, Options(False, dest, True))
                    ' With the root as common parent the whole source path is rebuilt. For a tree
                    ' at /tmp/q/tree, below is "tmp/q/tree".
                    Dim below As String = If(dest = other, fx.Tree.Substring(1), "tree")
                    Assert.Equal({below & "/a/x.txt", below & "/a/y.txt", below & "/c/d/y.txt"}, FilesUnder(dest))
                Next
            Finally
                If Directory.Exists(other) Then Directory.Delete(other, True)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CopyWithoutStructureNamesClashesCopyOf()
        Using fx As New ScanFixture
            ScanAndMark(fx)
            ' With b/y.txt also marked, three y.txt files and one x.txt are copied.
            MarkRows(fx, True, "b/y.txt")
            Dim dest As String = Path.Combine(fx.Root, "dest")
            Dim rows As List(Of String) = Run(fx, FileActionForm.enumOpType.OpTypeCopy, Options(False, dest))
            ' Without structure they all land flat in dest. The second and third y.txt are renamed
            ' Copy of and Copy (1) of.
            Assert.Equal({"Copy (1) of y.txt", "Copy of y.txt", "x.txt", "y.txt"}, FilesUnder(dest))
            Assert.Equal(6, FilesUnder(fx.Tree).Length)
            ' Copying removes nothing, so all six files and rows remain.
            Assert.Equal(6, rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub HardLinksLeaveEachGroupOnOneInode()
        Using fx As New ScanFixture
            ScanAndMark(fx)
            Dim before As List(Of String) = fx.Groups()
            Dim rows As List(Of String) = Run(fx, FileActionForm.enumOpType.OpTypeHardLink)
            ' Linking leaves the groups and rows exactly as they were.
            Assert.Equal(before, rows)
            Assert.Equal(Inode(fx, "a/x.txt"), Inode(fx, "b/x.txt"))
            Assert.Equal({Inode(fx, "a/y.txt")}, {"b/y.txt", "c/y.txt", "c/d/y.txt"}.Select(Function(f) Inode(fx, f)).Distinct())
            Assert.NotEqual(Inode(fx, "a/x.txt"), Inode(fx, "a/y.txt"))
        End Using
    End Sub

    Private Shared Function Inode(ByVal fx As ScanFixture, ByVal file As String) As Integer
        Dim high, low, links, drive As Integer
        NTFSFileHelper.GetFileUniqueIndex(Path.Combine(fx.Tree, file), high, low, links, drive)
        ' Only the low part of the index is returned. The high part, link count and drive are
        ' discarded.
        Return low
    End Function

    <Fact>
    Public Sub ShortcutsReplaceMarkedFilesByLinksToAnUnmarkedOne()
        Using fx As New ScanFixture
            ScanAndMark(fx)
            Run(fx, FileActionForm.enumOpType.optypeShortcut)
            ' Each marked file is replaced by name.lnk and each unmarked file stays as it is.
            Assert.Equal({"a/x.txt.lnk", "a/y.txt.lnk", "b/x.txt", "b/y.txt", "c/d/y.txt.lnk", "c/y.txt"}, FilesUnder(fx.Tree))
            For Each link As String In {"a/x.txt.lnk", "a/y.txt.lnk", "c/d/y.txt.lnk"}
                Assert.True(File.GetAttributes(Path.Combine(fx.Tree, link)).HasFlag(FileAttributes.ReparsePoint))
                ' For "a/x.txt.lnk" (length 11) index 2 is 'x'. Reading the link gives "x!", so it
                ' resolves to a file of its own group.
                Assert.Equal(link.Substring(link.Length - 9, 1) & "!", File.ReadAllText(Path.Combine(fx.Tree, link)))
            Next
        End Using
    End Sub

    ''' <summary>
    ''' A file gone since the scan is never the target: in x.txt's group, all marked, the first row
    ''' is deleted; in y.txt's the unmarked files are. Every file left, or its shortcut, still reads.
    ''' </summary>
    <Fact>
    Public Sub ShortcutsNeverPointToAFileThatIsGone()
        Using fx As New ScanFixture
            ScanAndMark(fx)
            ' Marking b/x.txt makes every file of x's group marked.
            MarkRows(fx, True, "b/x.txt")
            Dim reader = fx.DB.GetAllFileInDuplicateGroup(fx.DB.GetUIResult(0, 1000).Select("FileName='x.txt'")(0)("DupeGroupID"))
            reader.Read()
            ' The first row of x's group is deleted from disk, and that row stays in the database.
            File.Delete(Path.Combine(reader("FolderPath"), reader("FileName")))
            File.Delete(Path.Combine(fx.Tree, "b/y.txt"))
            ' y's unmarked files go, so a marked one must become the target for the other.
            File.Delete(Path.Combine(fx.Tree, "c/y.txt"))
            Run(fx, FileActionForm.enumOpType.optypeShortcut)
            Dim left() As String = FilesUnder(fx.Tree)
            Assert.Equal(3, left.Length)
            For Each f As String In left
                ' The first character of the name is 'x' or 'y' for a file and for its .lnk alike,
                ' and it must match the text read through it.
                Assert.Equal(Path.GetFileName(f)(0) & "!", File.ReadAllText(Path.Combine(fx.Tree, f)))
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Delete asks about a marked file only when its date differs from the scanned one; No leaves
    ''' that file in place while the others go.
    ''' </summary>
    <Fact>
    Public Sub OnlyFilesChangedAfterTheScanAreAskedAbout()
        Using fx As New ScanFixture
            ScanAndMark(fx)
            File.SetLastWriteTime(Path.Combine(fx.Tree, "a/y.txt"), Now.AddHours(1))
            Dim asked As New List(Of String)
            ' A forms Timer is raised from the message loop, so it can answer a dialog shown while
            ' Run blocks this test.
            Dim answer As New Windows.Forms.Timer With {.Interval = 50}
            AddHandler answer.Tick, Sub()
                                        ' ToList copies the forms first because clicking No closes
                                        ' the dialog and changes OpenForms.
                                        For Each dlg As FileActionPromptDialog In Windows.Forms.Application.OpenForms.OfType(Of FileActionPromptDialog)().ToList()
                                            asked.Add(dlg.LabelMsg.Text)
                                            dlg.ButtonNo.PerformClick()
                                        Next
                                    End Sub
            answer.Start()
            ' Permanent delete with no folder removal.
            Run(fx, FileActionForm.enumOpType.OpTypeDel, Options(False))
            answer.Stop()
            Assert.Equal(1, asked.Count)
            Assert.Contains(Path.Combine(fx.Tree, "a/y.txt"), asked(0))
            ' a/x.txt and c/d/y.txt are deleted. a/y.txt, answered No, stays.
            Assert.Equal({"a/y.txt", "b/x.txt", "b/y.txt", "c/y.txt"}, FilesUnder(fx.Tree))
        End Using
    End Sub

    ''' <summary>
    ''' The trial acts on the first 30 marked files and 15 marked groups; at exactly 30 there is no
    ''' cap, so no buy prompt, and all of them are deleted.
    ''' </summary>
    <Fact>
    Public Sub TrialCapsActionsAt30FilesAnd15Groups()
        Using fx As New ScanFixture
            For i As Integer = 1 To 48
                ' i Mod 16 spreads the 48 files over 16 folders of three identical files. g0 gets
                ' i = 16, 32 and 48.
                fx.Add("g" & (i Mod 16) & "\f" & i & ".txt", "group " & (i Mod 16))
            Next
            fx.Scan()
            ' Two marked files in each of the 16 groups: 32 files.
            fx.DB.MarkAllExceptOne()
            Dim files, groups As Integer
            Dim reader = fx.DB.GetMarkedFilesReader(RegHelper.TrialLimitedFileAction)
            While reader.Read() : files += 1 : End While
            reader = fx.DB.GetMarkedDuplicateGroup(15)
            While reader.Read() : groups += 1 : End While
            ' 32 marked files read back as 30, and 16 marked groups read back as 15.
            Assert.Equal({32, 30, 16, 15}, {fx.DB.GetNumberOfMarkedFile(), files, fx.DB.GetNumOfMarkedDupeGroup(), groups})

            ' Unmarking g0 leaves exactly 30 files in 15 groups, and at that count the limit check
            ' gives -1.
            MarkRows(fx, False, "g0/f16.txt", "g0/f32.txt", "g0/f48.txt")
            Assert.Equal(-1, RegHelper.CheckFileActionLimit(30))
            Dim rows As List(Of String) = Run(fx, FileActionForm.enumOpType.OpTypeDel, Options(False))
            ' 48 files minus the 30 deleted leaves 18.
            Assert.Equal(18, FilesUnder(fx.Tree).Length)
            ' Each other group keeps one file and is no longer a duplicate. g0, untouched, gives
            ' the only three rows.
            Assert.Equal(3, rows.Count)
        End Using
    End Sub
End Class
