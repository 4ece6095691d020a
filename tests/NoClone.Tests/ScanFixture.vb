Imports System.ComponentModel
Imports System.IO

''' <summary>
''' Builds a folder tree and a scan database in a temporary folder, and scans the tree the way
''' MainForm's background worker does: SearchSession.DoSearch on the shared gSearchDB.
''' </summary>
Public Class ScanFixture
    Implements IDisposable

    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "noclone-test-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Tree As String = Path.Combine(Root, "tree")
    Public ReadOnly DB As SearchDB

    Public Sub New()
        Directory.CreateDirectory(Tree)
        Dim dataDir As String = Path.Combine(Root, "data")
        Directory.CreateDirectory(dataDir)
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(SearchDB).Assembly.Location), "NoClone.mdb"), Path.Combine(dataDir, "NoClone.mdb"))
        Global.NoClone.My.MySettings.Default.Reset()
        DB = New SearchDB(dataDir)
        MainLib.gSearchDB = DB
    End Sub

    ''' <summary>Writes a file under the tree (folders made as needed) with the given text and date.</summary>
    Public Function Add(ByVal relativePath As String, ByVal text As String, Optional ByVal modified As Date = Nothing) As String
        Dim full As String = Path.Combine(Tree, relativePath)
        Directory.CreateDirectory(Path.GetDirectoryName(full))
        File.WriteAllText(full, text)
        If modified <> Nothing Then File.SetLastWriteTime(full, modified)
        Return full
    End Function

    ''' <summary>
    ''' Scans the tree, or the given folders of it, ("\*.*" appended as the search panel does) with
    ''' the given targets and exclusions. As in MainForm.OnSearch, sources are masters only when no
    ''' targets are given.
    ''' </summary>
    Public Sub Scan(Optional ByVal sources() As String = Nothing, Optional ByVal targets() As String = Nothing, Optional ByVal exclusions() As String = Nothing, Optional ByVal minSize As Long = -1, Optional ByVal maxSize As Long = Long.MaxValue, Optional ByVal postScan As Boolean = False)
        Dim args As New SearchEngine.SearchArgs
        Dim paths As New List(Of SearchEngine.SearchPath)
        If sources Is Nothing Then sources = {""}
        For Each folder As String In sources.Concat(If(targets, New String() {}))
            Dim p As New SearchEngine.SearchPath
            p.Path = Path.Combine(Tree, folder).TrimEnd("/"c) & "\*.*"
            p.Subfolder = True
            p.SearchMaster = targets Is Nothing OrElse paths.Count >= sources.Length
            paths.Add(p)
        Next
        args.PathList = paths.ToArray()
        args.ExclFolders = exclusions
        args.MinSize = minSize
        args.MaxSize = maxSize
        args.PostScan = postScan
        Dim worker As New BackgroundWorker
        worker.WorkerReportsProgress = True
        Call New SearchSession().DoSearch(worker, New DoWorkEventArgs(args))
        DB.ClearPaging()
    End Sub

    ''' <summary>The grid's rows: file name with its group, in the grid's order.</summary>
    Public Function Groups() As List(Of String)
        Dim rows As New List(Of String)
        For Each r As DataRow In DB.GetUIResult(0, 1000).Rows
            rows.Add(r("FileName") & ":" & r("DupeGroupID"))
        Next
        Return rows
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        MainLib.gSearchDB = Nothing
        Try
            Directory.Delete(Root, True)
        Catch
        End Try
    End Sub
End Class
