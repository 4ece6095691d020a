''' <summary>
''' The duplicate search (job 2) with its exclusions (job 3), definition (job 4) and reload (job 5),
''' through SearchSession, SearchEngine, DuplicateComparer and SearchDB as the program joins them.
''' </summary>
Public Class SearchTests

    Private Shared Sub MakeTree(ByVal fx As ScanFixture)
        fx.Add("a.txt", "hello world")
        fx.Add("sub\a_copy.txt", "hello world")
        fx.Add("b.txt", "hello worle")
        fx.Add("c.txt", "unique content")
        fx.Add("excl\a3.txt", "hello world")
    End Sub

    <Fact>
    Public Sub SearchGroupsIdenticalFilesAndLeavesOutExclusions()
        Using fx As New ScanFixture
            MakeTree(fx)
            fx.Scan(exclusions:={(fx.Tree & "/excl").ToLower})
            Dim rows As List(Of String) = fx.Groups()
            Assert.Equal(2, rows.Count)
            Assert.Equal(rows(0).Split(":"c)(1), rows(1).Split(":"c)(1))
            Assert.Contains(rows, Function(r) r.StartsWith("a.txt:"))
            Assert.Contains(rows, Function(r) r.StartsWith("a_copy.txt:"))
            Assert.Equal(1, fx.DB.GetDupeGroupCount())
            Assert.Equal(2, fx.DB.GetUIResultCount())
        End Using
    End Sub

    <Fact>
    Public Sub ExclusionPatternLeavesOutMatchingFiles()
        Using fx As New ScanFixture
            MakeTree(fx)
            fx.Scan(exclusions:={"*_copy.txt"})
            Dim rows As List(Of String) = fx.Groups()
            Assert.Equal(2, rows.Count)
            Assert.DoesNotContain(rows, Function(r) r.StartsWith("a_copy.txt:"))
        End Using
    End Sub

    ''' <summary>
    ''' Sources a and b, target c: a size group with no target file is left out, and so is the part
    ''' of a same-size group that the content comparison split off from the target's file.
    ''' </summary>
    <Fact>
    Public Sub OnlyGroupsWithATargetFileAreKept()
        Using fx As New ScanFixture
            fx.Add("a\one.txt", "first pair")
            fx.Add("b\two.txt", "first pair")
            fx.Add("a\three.txt", "other pair")
            fx.Add("c\four.txt", "other pair")
            fx.Add("a\five.txt", "third pair!")
            fx.Add("b\six.txt", "third pair!")
            fx.Scan(sources:={"a", "b"}, targets:={"c"})
            Dim rows As List(Of String) = fx.Groups()
            Assert.Equal(2, rows.Count)
            Assert.Contains(rows, Function(r) r.StartsWith("three.txt:"))
            Assert.Contains(rows, Function(r) r.StartsWith("four.txt:"))
        End Using
    End Sub

    ''' <summary>Two 4-byte duplicates and two of 3000 bytes.</summary>
    Private Shared Sub MakeSmallAndBigPairs(ByVal fx As ScanFixture)
        fx.Add("small1.txt", "tiny")
        fx.Add("small2.txt", "tiny")
        fx.Add("big1.txt", New String("x"c, 3000))
        fx.Add("big2.txt", New String("x"c, 3000))
    End Sub

    <Fact>
    Public Sub SizeLimitsOfTheDefinitionApplyToTheScan()
        Using fx As New ScanFixture
            MakeSmallAndBigPairs(fx)
            fx.Scan(minSize:=2048)
            Assert.Equal(New List(Of String)({"big1.txt", "big2.txt"}), fx.Groups().Select(Function(r) r.Split(":"c)(0)).OrderBy(Function(n) n).ToList())
        End Using
    End Sub

    <Fact>
    Public Sub FilterOnResultsKeepsFilesWithinTheLimits()
        Using fx As New ScanFixture
            MakeSmallAndBigPairs(fx)
            fx.Scan()
            Assert.Equal(4, fx.Groups().Count)
            Dim filter As New SearchDB.FilterCriteria
            filter.MinFileSize = 2
            filter.MaxFileSize = -1
            filter.FromDate = Now.AddDays(-1)
            fx.DB.BuildFilterExpress(filter)
            fx.DB.ClearPaging()
            Assert.Equal(2, fx.DB.GetUIResultCount())
            Assert.All(fx.Groups(), Sub(r) Assert.StartsWith("big", r))
        End Using
    End Sub

    <Fact>
    Public Sub ChangedDefinitionRescansTheStoredFiles()
        Using fx As New ScanFixture
            fx.Add("a.txt", "same!")
            fx.Add("sub\a.txt", "other")
            fx.Scan()
            Assert.Empty(fx.Groups())
            Global.NoClone.My.MySettings.Default.SameFileContent = False
            Global.NoClone.My.MySettings.Default.SameFileExt = False
            Global.NoClone.My.MySettings.Default.SameFileName = True
            fx.Scan(postScan:=True)
            Assert.Equal(2, fx.Groups().Count)
        End Using
    End Sub

    <Fact>
    Public Sub StoredScanIsOfferedAfterRestart()
        Using fx As New ScanFixture
            MakeTree(fx)
            fx.Scan()
            Dim reopened As New SearchDB(IO.Path.Combine(fx.Root, "data"))
            Assert.Equal(1, reopened.GetDupeGroupCount())
            Assert.Equal(3, reopened.GetUIResultCount())
        End Using
    End Sub

    ''' <summary>Folder t searched for *.txt and folder d for *.dat, as two paths of the search panel.</summary>
    <Fact>
    Public Sub EachSearchPathKeepsItsOwnFilePattern()
        Using fx As New ScanFixture
            fx.Add("t\one.txt", "same text")
            fx.Add("t\two.txt", "same text")
            fx.Add("t\three.dat", "same data")
            fx.Add("d\four.dat", "same data")
            fx.Add("d\five.dat", "same data")
            Dim args As New SearchEngine.SearchArgs
            args.PathList = {New SearchEngine.SearchPath With {.Path = IO.Path.Combine(fx.Tree, "t") & "\*.txt", .Subfolder = True, .SearchMaster = True},
                             New SearchEngine.SearchPath With {.Path = IO.Path.Combine(fx.Tree, "d") & "\*.dat", .Subfolder = True, .SearchMaster = True}}
            args.MaxSize = Long.MaxValue
            Call New SearchSession().DoSearch(New ComponentModel.BackgroundWorker With {.WorkerReportsProgress = True}, New ComponentModel.DoWorkEventArgs(args))
            fx.DB.ClearPaging()
            Assert.Equal(New List(Of String)({"five.dat", "four.dat", "one.txt", "two.txt"}), fx.Groups().Select(Function(r) r.Split(":"c)(0)).OrderBy(Function(n) n).ToList())
        End Using
    End Sub

    ''' <summary>The result filter on a Japanese machine by a date bound, then by files sharing a name.</summary>
    <Fact>
    Public Sub FilterByDateOnAJapaneseMachineAndBySameName()
        Using fx As New ScanFixture
            fx.Add("april.txt", "april", New Date(2024, 4, 1))
            fx.Add("sub\april.txt", "april", New Date(2024, 4, 1))
            fx.Add("feb1.txt", "february", New Date(2024, 2, 1))
            fx.Add("feb2.txt", "february", New Date(2024, 2, 1))
            fx.Scan()
            Dim filter As New SearchDB.FilterCriteria
            filter.MinFileSize = -1
            filter.MaxFileSize = -1
            filter.FromDate = New Date(2024, 3, 5)
            Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
            Try
                Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ja-JP")
                fx.DB.BuildFilterExpress(filter)
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = culture
            End Try
            fx.DB.ClearPaging()
            Assert.Equal(New List(Of String)({"april.txt", "april.txt"}), fx.Groups().Select(Function(r) r.Split(":"c)(0)).ToList())
            filter.FromDate = Nothing
            filter.SameFileName = True
            fx.DB.BuildFilterExpress(filter)
            fx.DB.ClearPaging()
            Assert.Equal(2, fx.DB.GetUIResultCount())
            Assert.Equal(New List(Of String)({"april.txt", "april.txt"}), fx.Groups().Select(Function(r) r.Split(":"c)(0)).ToList())
        End Using
    End Sub

    ''' <summary>Writes a file of zeros of the given size, sparse, with byte 1 at each of the given offsets.</summary>
    Private Shared Function AddZeros(ByVal fx As ScanFixture, ByVal name As String, ByVal size As Long, ByVal ParamArray ones() As Long) As String
        Dim full As String = IO.Path.Combine(fx.Tree, name)
        Using fs As New IO.FileStream(full, IO.FileMode.Create)
            fs.SetLength(size)
            For Each offset As Long In ones
                fs.Position = offset : fs.WriteByte(1)
            Next
        End Using
        Return full
    End Function

    ''' <summary>
    ''' Files of 100,000,000 bytes are compared in 500,000-byte chunks. The big files form the second
    ''' criteria group, after the small pair, and big2 differs from the others in its second chunk only.
    ''' </summary>
    <Fact>
    Public Sub BigFilesDifferingAfterTheFirstChunkAreNotGrouped()
        Using fx As New ScanFixture
            fx.Add("small1.txt", "tiny")
            fx.Add("small2.txt", "tiny")
            AddZeros(fx, "big1.bin", 100000000)
            AddZeros(fx, "big2.bin", 100000000, 600000)
            AddZeros(fx, "big3.bin", 100000000)
            fx.Scan()
            Assert.Equal(New List(Of String)({"big1.bin", "big3.bin", "small1.txt", "small2.txt"}), fx.Groups().Select(Function(r) r.Split(":"c)(0)).OrderBy(Function(n) n).ToList())
        End Using
    End Sub

    <Fact>
    Public Sub IncludingTruncatedFilesStillGroupsSameSizeCopies()
        Using fx As New ScanFixture
            Global.NoClone.My.MySettings.Default.SameFileSize = False
            Global.NoClone.My.MySettings.Default.SameIncludeTruncated = True
            AddZeros(fx, "a.bin", 600000)
            AddZeros(fx, "b.bin", 600000)
            fx.Scan()
            Assert.Equal(2, fx.Groups().Count)
        End Using
    End Sub

    ''' <summary>
    ''' One criteria group of files of 100,000,000 bytes, compared as the scan compares it: a1 and a2 match
    ''' in the first 500,000-byte chunk, b1 and b2 too; in the second chunk a2 differs from a1 and matches
    ''' b1 and b2, so a2 must stay apart from both pairs.
    ''' </summary>
    <Fact>
    Public Sub FilesThatDifferedInAnEarlierChunkStayApart()
        Using fx As New ScanFixture
            Dim files(3) As DuplicateComparer.FileProp
            files(0).Path = AddZeros(fx, "a1.bin", 100000000)
            files(1).Path = AddZeros(fx, "b1.bin", 100000000, 0, 500000)
            files(2).Path = AddZeros(fx, "b2.bin", 100000000, 0, 500000)
            files(3).Path = AddZeros(fx, "a2.bin", 100000000, 500000)
            For i As Integer = 0 To 3
                files(i).size = 100000000
                files(i).SameAs = -1
            Next
            Call New DuplicateComparer(fx.DB).CompFileCnt(files, 0, False)
            Assert.Equal(New Long() {-1, 1, 1, -1}, files.Select(Function(f) f.SameAs).ToArray())
        End Using
    End Sub
End Class
