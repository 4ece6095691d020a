''' <summary>
''' Marking (jobs 6 and 7): the Smart Marker's rules through SearchDB.Mark and the saved queries it
''' reads, the Mark menu's commands, and the Smart Marker form's folder tree, on a scanned tree.
''' </summary>
Public Class MarkTests

    ''' <summary>
    ''' Three groups by extension over two folders, with dates, name lengths and sizes that differ
    ''' within each group, and one file in no group (cz.bin).
    ''' </summary>
    Private Shared Sub ScanTree(ByVal fx As ScanFixture)
        With Global.NoClone.My.MySettings.Default
            .SameFileContent = False
            .SameFileSize = False
            .SameFileExt = True
        End With
        fx.Add("one\a.txt", "1", New Date(2020, 1, 1))
        fx.Add("two\abc.txt", "123", New Date(2021, 1, 1))
        fx.Add("two\ab.txt", "12", New Date(2022, 1, 1))
        fx.Add("one\bbbb.dat", "1234", New Date(2020, 1, 1))
        fx.Add("two\b.dat", "12", New Date(2021, 1, 1))
        fx.Add("one\c.log", "12345", New Date(2022, 1, 1))
        fx.Add("two\cc.log", "1", New Date(2019, 1, 1))
        fx.Add("one\cz.bin", "unique", New Date(2019, 1, 1))
        fx.Scan()
    End Sub

    ''' <summary>The grid's marked files by name, sorted and joined with spaces.</summary>
    Private Shared Function Marked(ByVal fx As ScanFixture) As String
        Return String.Join(" ", From r As DataRow In fx.DB.GetUIResult(0, 1000).Rows Where CBool(r("Marked")) Let n = CStr(r("FileName")) Order By n Select n)
    End Function

    ''' <summary>Per group, the name of the file with the lowest (or highest) FileID.</summary>
    Private Shared Function FirstOfEachGroup(ByVal fx As ScanFixture, ByVal highest As Boolean) As List(Of String)
        Return fx.DB.GetUIResult(0, 1000).Select().GroupBy(Function(r) r("DupeGroupID")).Select(Function(g) g.OrderBy(Function(r) If(highest, -1, 1) * CInt(r("FileID"))).First()("FileName").ToString()).ToList()
    End Function

    Private Shared Function MarkedBy(ByVal fx As ScanFixture, ByVal d As SearchDB.enumMarkDate, ByVal l As SearchDB.enumMarkFileNameLength, ByVal s As SearchDB.enumMarkSize) As String
        fx.DB.ClearMarks()
        fx.DB.Mark(True, d, l, s, False, "", False)
        Return Marked(fx)
    End Function

    <Fact>
    Public Sub DateRuleKeepsTheOldestOrTheNewest()
        Using fx As New ScanFixture
            ScanTree(fx)
            Assert.Equal("ab.txt abc.txt b.dat c.log", MarkedBy(fx, SearchDB.enumMarkDate.Newer, 0, 0))
            Assert.Equal("a.txt abc.txt bbbb.dat cc.log", MarkedBy(fx, SearchDB.enumMarkDate.Older, 0, 0))
        End Using
    End Sub

    <Fact>
    Public Sub NameLengthRuleKeepsTheShortestOrTheLongestName()
        Using fx As New ScanFixture
            ScanTree(fx)
            Assert.Equal("ab.txt abc.txt bbbb.dat cc.log", MarkedBy(fx, 0, SearchDB.enumMarkFileNameLength.Longer, 0))
            Assert.Equal("a.txt ab.txt b.dat c.log", MarkedBy(fx, 0, SearchDB.enumMarkFileNameLength.Shorter, 0))
        End Using
    End Sub

    <Fact>
    Public Sub SizeRuleKeepsTheSmallestOrTheLargest()
        Using fx As New ScanFixture
            ScanTree(fx)
            Assert.Equal("ab.txt abc.txt bbbb.dat c.log", MarkedBy(fx, 0, 0, SearchDB.enumMarkSize.Larger))
            Assert.Equal("a.txt ab.txt b.dat cc.log", MarkedBy(fx, 0, 0, SearchDB.enumMarkSize.Smaller))
            ' Rules together mark only the files that every one of them picks.
            Assert.Equal("ab.txt abc.txt c.log", MarkedBy(fx, SearchDB.enumMarkDate.Newer, 0, SearchDB.enumMarkSize.Larger))
        End Using
    End Sub

    <Fact>
    Public Sub PatternMarksMatchingNamesInGroupsOnly()
        Using fx As New ScanFixture
            ScanTree(fx)
            fx.DB.Mark(True, 0, 0, 0, False, "*.DAT; c*", False)
            Assert.Equal("b.dat bbbb.dat c.log cc.log", Marked(fx))
            Assert.Equal(4, fx.DB.GetNumberOfMarkedFile())
            ' The first pattern too stays inside the groups: cz.bin is in none.
            fx.DB.ClearMarks()
            fx.DB.Mark(True, 0, 0, 0, False, "c*; *.DAT", False)
            Assert.Equal(4, fx.DB.GetNumberOfMarkedFile())
        End Using
    End Sub

    ''' <summary>
    ''' The Smart Marker form as the user works it: the folder tree built from the scanned folders'
    ''' paths, one folder checked, Mark pressed.
    ''' </summary>
    <Fact>
    Public Sub FolderTreeMarksTheFilesOfTheCheckedFolder()
        Using fx As New ScanFixture
            ScanTree(fx)
            Dim frm As New SmartMarkerForm(fx.DB)
            frm.Show()
            Dim two As Windows.Forms.TreeNode = frm.TvwFolders.Nodes.Find("two", True).Single()
            Assert.Equal(fx.Tree & "/two", two.FullPath.Replace("\", "/").Substring(1))
            two.Checked = True
            frm.cmdMark.PerformClick()
            Assert.Equal("ab.txt abc.txt b.dat cc.log", Marked(fx))
        End Using
    End Sub

    <Fact>
    Public Sub AllExceptOneKeepsTheLastFileOfEachGroup()
        Using fx As New ScanFixture
            ScanTree(fx)
            fx.DB.MarkSelected(True, {CStr(fx.DB.ExecuteScalar("select FileID from Files where FileName='cz.bin'"))})
            fx.DB.MarkAllExceptOne()
            Assert.Equal(4, fx.DB.GetNumberOfMarkedFile())
            Assert.Equal(0, CInt(fx.DB.ExecuteScalar("select count(*) from Files where Marked and FileName='cz.bin'")))
            Assert.All(FirstOfEachGroup(fx, True), Sub(n) Assert.DoesNotContain(n, Marked(fx).Split(" "c)))
        End Using
    End Sub

    <Fact>
    Public Sub GroupsWithNoMarkAreFilledExceptTheirFirstFile()
        Using fx As New ScanFixture
            ScanTree(fx)
            fx.DB.Mark(True, 0, 0, 0, False, "a.txt", False)
            fx.DB.MarkAllUnSelectedGroups()
            Dim firsts As List(Of String) = FirstOfEachGroup(fx, False)
            Dim expected As String = "a.txt " & String.Join(" ", {"b.dat", "bbbb.dat", "c.log", "cc.log"}.Where(Function(n) Not firsts.Contains(n)))
            Assert.Equal(expected, Marked(fx))
        End Using
    End Sub

    <Fact>
    Public Sub InvertFlipsTheGroupedFilesOnly()
        Using fx As New ScanFixture
            ScanTree(fx)
            fx.DB.Mark(True, SearchDB.enumMarkDate.Newer, 0, 0, False, "", False)
            fx.DB.InvertMarks()
            Assert.Equal("a.txt bbbb.dat cc.log", Marked(fx))
            Assert.Equal(3, fx.DB.GetNumberOfMarkedFile())
            fx.DB.ClearMarks()
            Assert.Equal(0, fx.DB.GetNumberOfMarkedFile())
        End Using
    End Sub

    <Fact>
    Public Sub RescueLeavesOneFileOfEachFullyMarkedGroup()
        Using fx As New ScanFixture
            ScanTree(fx)
            fx.DB.Mark(True, 0, 0, 0, False, "*.txt;*.dat;cc.log", False)
            fx.DB.RescueAllMarkedGroup()
            ' One of the two .dat and of the three .txt files is unmarked; cc.log stays marked.
            Dim names() As String = Marked(fx).Split(" "c)
            Assert.Equal(1, names.Count(Function(n) n.EndsWith(".dat")))
            Assert.Equal(2, names.Count(Function(n) n.EndsWith(".txt")))
            Assert.Contains("cc.log", names)
        End Using
    End Sub

    ''' <summary>Mark > Mark selected rows, then the grid's check box; both kept after a restart.</summary>
    <Fact>
    Public Sub SelectedRowsAndTickedBoxAreStored()
        Using fx As New ScanFixture
            ScanTree(fx)
            Dim ids As Dictionary(Of String, Integer) = fx.DB.GetUIResult(0, 1000).Select().ToDictionary(Function(r) CStr(r("FileName")), Function(r) CInt(r("FileID")))
            fx.DB.MarkSelected(True, {CStr(ids("a.txt")), CStr(ids("c.log"))})
            Assert.Equal("a.txt c.log", Marked(fx))
            fx.DB.UpdateFile(ids("c.log"), "c.log", False)
            fx.DB.UpdateFile(ids("b.dat"), "b.dat", True)
            Dim reopened As New SearchDB(IO.Path.Combine(fx.Root, "data"))
            Assert.Equal(2, reopened.GetNumberOfMarkedFile())
            Assert.Equal("a.txt b.dat", Marked(fx))
        End Using
    End Sub

    ''' <summary>
    ''' Mark > All except one while the marked count of a check box click still runs: the stats
    ''' line ends with the new count.
    ''' </summary>
    <Fact>
    Public Sub MarkCommandDuringAClickCountShowsTheNewCount()
        Using fx As New ScanFixture, frm As New Windows.Forms.Form, panel As New ResultPanel
            ScanTree(fx)
            frm.Controls.Add(panel)
            frm.Show()
            panel.ShowResult(fx.DB)
            WaitForCount(panel)
            panel.UpdateNumOfMarked()
            fx.DB.MarkAllExceptOne()
            panel.RefreshResult(fx.DB, False)
            WaitForCount(panel)
            Assert.Contains("| 4 marked |", panel.lblDupeCount.Text)
        End Using
    End Sub

    Private Shared Sub WaitForCount(ByVal panel As ResultPanel)
        Dim until As Date = Now.AddSeconds(10)
        Do While panel.BackgroundWorker1.IsBusy AndAlso Now < until
            Windows.Forms.Application.DoEvents()
        Loop
    End Sub
End Class
