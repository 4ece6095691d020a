' Stand-in for the Outlook interop library (Microsoft.Office.Interop.Outlook), because Outlook and its
' MAPI store are not on this machine. It holds only the members the project calls, over a real store:
' a folder of this machine named by the environment variable NOCLONE_OUTLOOK_STORE (default:
' <LocalApplicationData>/NoClone/Outlook, made when first opened). That folder is the store's root
' folder, its subfolders (nested as deep as wanted) are the mail folders, and every file in a folder
' is one mail item: the file name without its extension is the subject, the file's text is the
' body, the file's size is the item's Size and its last write time its LastModificationTime.
' FolderPath has Outlook's form "\\Store\Folder\Sub", the store being named after the root folder.
' EntryIDs are the decimal inode numbers of the folders and files, so they are numbers (the code
' reads them with CLng), unique within the store and kept when the store changes around them.

Namespace Global.Outlook

    Public Interface Application
        Function GetNamespace(ByVal Type As String) As [NameSpace]
    End Interface

    Public Class ApplicationClass
        Implements Application

        ''' <summary>The MAPI session over the store named by NOCLONE_OUTLOOK_STORE.</summary>
        Public Function GetNamespace(ByVal Type As String) As [NameSpace] Implements Application.GetNamespace
            Dim root As String = Environment.GetEnvironmentVariable("NOCLONE_OUTLOOK_STORE")
            If String.IsNullOrEmpty(root) Then
                root = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "NoClone", "Outlook")
            End If
            IO.Directory.CreateDirectory(root)
            Return New [NameSpace](IO.Path.GetFullPath(root).TrimEnd(IO.Path.DirectorySeparatorChar))
        End Function
    End Class

    Public Class [NameSpace]
        Friend ReadOnly StoreRoot As String
        ' EntryID to the path of the folder or file it names, filled as entries are met.
        Private ReadOnly mPaths As New Dictionary(Of String, String)

        Friend Sub New(ByVal root As String)
            StoreRoot = root
        End Sub

        Friend Function EntryIDOf(ByVal path As String) As String
            Dim id As String = Mono.Unix.UnixFileSystemInfo.GetFileSystemEntry(path).Inode.ToString
            mPaths(id) = path
            Return id
        End Function

        ''' <summary>"\\Store\Folder\Sub" for a folder of the store.</summary>
        Friend Function FolderPathOf(ByVal path As String) As String
            Dim rel As String = path.Substring(StoreRoot.Length).Replace(IO.Path.DirectorySeparatorChar, "\"c)
            Return "\\" & IO.Path.GetFileName(StoreRoot) & rel
        End Function

        ''' <summary>The path of an EntryID; the store is walked again when it has not been met yet.</summary>
        Private Function PathOf(ByVal EntryID As String) As String
            If Not mPaths.ContainsKey(EntryID) Then
                EntryIDOf(StoreRoot)
                For Each p As String In IO.Directory.GetFileSystemEntries(StoreRoot, "*", IO.SearchOption.AllDirectories)
                    EntryIDOf(p)
                Next
            End If
            If Not mPaths.ContainsKey(EntryID) Then
                ' Outlook's own answer for an EntryID it cannot find.
                Throw New Runtime.InteropServices.COMException("The operation failed. An object could not be found.")
            End If
            Return mPaths(EntryID)
        End Function

        Public Function GetFolderFromID(ByVal EntryIDFolder As String) As MAPIFolder
            Return New MAPIFolder(Me, PathOf(EntryIDFolder))
        End Function

        Public Function GetItemFromID(ByVal EntryIDItem As String) As MailItem
            Return New MailItem(Me, PathOf(EntryIDItem))
        End Function

        ''' <summary>Lets the user choose a folder of the store; Nothing when cancelled.</summary>
        Public Function PickFolder() As MAPIFolder
            Using dlg As New Form, tree As New TreeView, ok As New Button, cancel As New Button
                dlg.Text = "Select Folder"
                dlg.FormBorderStyle = FormBorderStyle.FixedDialog
                dlg.MinimizeBox = False
                dlg.MaximizeBox = False
                dlg.StartPosition = FormStartPosition.CenterScreen
                dlg.ClientSize = New Size(320, 340)
                tree.SetBounds(10, 10, 300, 280)
                tree.HideSelection = False
                ok.Text = "OK"
                ok.SetBounds(154, 302, 75, 25)
                ok.DialogResult = DialogResult.OK
                cancel.Text = "Cancel"
                cancel.SetBounds(235, 302, 75, 25)
                cancel.DialogResult = DialogResult.Cancel
                dlg.Controls.AddRange(New Control() {tree, ok, cancel})
                dlg.AcceptButton = ok
                dlg.CancelButton = cancel

                Dim rootNode As TreeNode = tree.Nodes.Add(IO.Path.GetFileName(StoreRoot))
                rootNode.Tag = StoreRoot
                AddFolderNodes(rootNode)
                rootNode.Expand()
                ' The choice is kept as it is made: Mono's TreeView forgets its selection on closing.
                Dim picked As String = StoreRoot
                AddHandler tree.AfterSelect, Sub(s As Object, e As TreeViewEventArgs) picked = CStr(e.Node.Tag)
                tree.SelectedNode = rootNode

                If dlg.ShowDialog() <> DialogResult.OK Then Return Nothing
                Return New MAPIFolder(Me, picked)
            End Using
        End Function

        Private Sub AddFolderNodes(ByVal node As TreeNode)
            For Each d As String In SortedEntries(IO.Directory.GetDirectories(CStr(node.Tag)))
                Dim child As TreeNode = node.Nodes.Add(IO.Path.GetFileName(d))
                child.Tag = d
                AddFolderNodes(child)
            Next
        End Sub

        Friend Shared Function SortedEntries(ByVal entries() As String) As String()
            Array.Sort(entries, StringComparer.Ordinal)
            Return entries
        End Function
    End Class

    Public Class MAPIFolder
        Private ReadOnly mNS As [NameSpace]
        Private ReadOnly mPath As String

        Friend Sub New(ByVal ns As [NameSpace], ByVal path As String)
            mNS = ns
            mPath = path
        End Sub

        Public ReadOnly Property EntryID() As String
            Get
                Return mNS.EntryIDOf(mPath)
            End Get
        End Property

        Public ReadOnly Property FolderPath() As String
            Get
                Return mNS.FolderPathOf(mPath)
            End Get
        End Property

        ''' <summary>The mail items: the folder's files, by name.</summary>
        Public ReadOnly Property Items() As List(Of MailItem)
            Get
                Dim list As New List(Of MailItem)
                For Each f As String In [NameSpace].SortedEntries(IO.Directory.GetFiles(mPath))
                    list.Add(New MailItem(mNS, f))
                Next
                Return list
            End Get
        End Property

        ''' <summary>The subfolders, by name.</summary>
        Public ReadOnly Property Folders() As List(Of MAPIFolder)
            Get
                Dim list As New List(Of MAPIFolder)
                For Each d As String In [NameSpace].SortedEntries(IO.Directory.GetDirectories(mPath))
                    list.Add(New MAPIFolder(mNS, d))
                Next
                Return list
            End Get
        End Property
    End Class

    Public Class MailItem
        Private ReadOnly mNS As [NameSpace]
        Private ReadOnly mPath As String

        Friend Sub New(ByVal ns As [NameSpace], ByVal path As String)
            mNS = ns
            mPath = path
        End Sub

        Public ReadOnly Property EntryID() As String
            Get
                Return mNS.EntryIDOf(mPath)
            End Get
        End Property

        Public ReadOnly Property Subject() As String
            Get
                Return IO.Path.GetFileNameWithoutExtension(mPath)
            End Get
        End Property

        Public ReadOnly Property Body() As String
            Get
                Return IO.File.ReadAllText(mPath)
            End Get
        End Property

        Public ReadOnly Property Size() As Integer
            Get
                Return CInt(New IO.FileInfo(mPath).Length)
            End Get
        End Property

        Public ReadOnly Property LastModificationTime() As Date
            Get
                Return IO.File.GetLastWriteTime(mPath)
            End Get
        End Property
    End Class

End Namespace
