' Lets the user pick criteria for marking files and applies them to the SearchDB passed to the
' constructor. On load, the form localizes its captions and lists, then fills the date and size
' lists. It builds a folder tree from the database's folder rows and restores pattern history from
' the registry and from user settings. When the user clicks Mark, the form pushes the checked
' folders to the database, asks about keeping earlier marks, and calls Mark with the chosen list
' indexes. It then runs the optional group passes and closes with OK. BtnMarkAllExceptOne skips
' all criteria and calls a single database operation.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Friend Class SmartMarkerForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Database object shared by every handler; it is set once in the constructor and never
    ''' replaced.
    ''' </summary>
    Dim mSearchDB As SearchDB

    Public Sub New(ByRef SrchDB As SearchDB)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        mSearchDB = SrchDB
    End Sub

    Private CurFrame As Short

    Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
        On Error GoTo Error_Renamed
        Dim i As Integer
        Me.Close()
        Exit Sub
Error_Renamed:
        ReportError(Err.Number, VB6.LoadResString(Resource.Common_CancelButtonClickError))
    End Sub

    Private Sub cmbPattern_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        On Error GoTo Error_Renamed
        Exit Sub
Error_Renamed:
        ReportError(Err.Number, VB6.LoadResString(Resource.Common_cmbPattern_ClickError))
    End Sub
    Private Sub cmdClearMarks_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        On Error GoTo Error_Renamed
        Exit Sub
Error_Renamed:
        ReportError(Err.Number, VB6.LoadResString(Resource.Common_cmdClearMarks_ClickError))
    End Sub

    Private Sub cmdClrAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        On Error GoTo Error_Renamed
        SelectAllorNone(False)
        Exit Sub
Error_Renamed:
        ReportError(Err.Number, VB6.LoadResString(Resource.Common_error2))
    End Sub

    Private Sub cmdGetSelections_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        On Error Resume Next
    End Sub

    Private Sub cmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        On Error GoTo Error_Renamed
        Dim sHelpPath As String
        ' Compiled-help path with the topic after "::", so help opens directly on the marking
        ' page.
        sHelpPath = System.Windows.Forms.Application.StartupPath & "\NoClone.chm::/mark.htm"
        Call HTMLHelp_BaseCall(Nothing, sHelpPath, 0, 0)
        Exit Sub
Error_Renamed:
        ReportError(Err.Number, VB6.LoadResString(Resource.Common_cmdHelp_ClickError))
    End Sub

    ''' <summary>
    ''' Depth-first walk that returns every checked node at any depth, each parent ahead of its own
    ''' children. Checked state is read per node, so a checked child under an unchecked parent is
    ''' still returned.
    ''' </summary>
    Private Function GetCheckedNodes(ByVal node As TreeNodeCollection) As List(Of TreeNode)
        Dim checked As New List(Of TreeNode)
        For Each tn As TreeNode In node
            If tn.Checked Then
                checked.Add(tn)
            End If

            checked.AddRange(GetCheckedNodes(tn.Nodes))
        Next
        Return checked
    End Function

    Private Sub cmdMark_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMark.Click
        Dim hasError As Boolean
        Dim count As Long
        Dim ex As Exception


        'Add all Mark Folders
        mSearchDB.DeleteAllFoldersToMark()
        Dim markByFolder As Boolean = False
        For Each n As TreeNode In GetCheckedNodes(Me.TvwFolders.Nodes)
            If n.Tag IsNot Nothing Then
                markByFolder = True
                mSearchDB.AddFolderToMark(n.Tag)
            End If
        Next

        mSearchDB.UpdateFoldersToMark()
        ' Folder or pattern criteria with the "all marked" guard off raise a warning. Answering
        ' Yes turns the guard on and returns without marking, so the user must click Mark again.
        If (markByFolder Or lstPattern.Text.Trim() <> String.Empty) And chkIfAllMarked.Checked = False Then
            If MsgBox(My.Resources.DialogMessage.SM_MarkAll1 & vbCrLf & My.Resources.DialogMessage.SM_MarkAll2 & vbCrLf & My.Resources.DialogMessage.SM_MarkAll3, MsgBoxStyle.Critical Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                chkIfAllMarked.Checked = True
                Exit Sub
            End If
        End If

        hasError = False
        Try
            ' If the count query fails, the form assumes earlier marks may exist, so the
            ' keep-or-clear question is still asked.
            count = mSearchDB.GetMarkedFileCount()
        Catch ex
            hasError = True
        End Try
        If count > 0 Or hasError Then
            ' No clears existing marks before the new pass; Yes lets the new marks add to them.
            If MsgBox(My.Resources.DialogMessage.SM_KeepExist1 & vbCrLf & My.Resources.DialogMessage.SM_KeepExist2, vbQuestion Or vbExclamation Or vbYesNo) = vbNo Then
                Call mSearchDB.ClearMarks()
            End If
        End If


        ' The list indexes are passed as they are; index 0 of the date and size lists is the
        ' Unspecified entry added in InitLocale_String.
        mSearchDB.Mark(True, lstDate.SelectedIndex, lstFileLength.SelectedIndex, lstSize.SelectedIndex, False, lstPattern.Text, markByFolder)

        If ChkFillUnselectedGroup.Checked Then
            mSearchDB.MarkAllUnSelectedGroups()
        End If

        If chkIfAllMarked.Checked Then
            mSearchDB.RescueAllMarkedGroup()
        End If


        ' Each pattern is stored once; a repeated pattern is not added again.
        If Not My.Settings.SmartMarkerHistory.Contains(lstPattern.Text) Then
            My.Settings.SmartMarkerHistory.Add(lstPattern.Text)
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub cmdSelAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        On Error GoTo Error_Renamed
        SelectAllorNone(True)
        Exit Sub
Error_Renamed:
        ReportError(Err.Number, VB6.LoadResString(Resource.Common_cmdSelAll_ClickError))
    End Sub

    Private Sub frmSmartDel_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Order matters here: InitLocale_String fills lstDate and lstSize, and Init then sets
        ' their SelectedIndex to 0, which needs those items to exist. Registry history is added in
        ' Init, ahead of the settings history added below.
        InitLocale()
        Init()
        ' A settings collection that was never saved is Nothing, so it is created here before
        ' Count and the later Contains/Add calls in cmdMark_Click.
        If My.Settings.SmartMarkerHistory Is Nothing Then
            My.Settings.SmartMarkerHistory = New Collections.Specialized.StringCollection
        End If

        If My.Settings.SmartMarkerHistory.Count > 0 Then
            For Each s As Object In My.Settings.SmartMarkerHistory
                Me.lstPattern.Items.Add(s)
            Next
        End If
    End Sub

    Private Sub InitFolders()
        If mSearchDB Is Nothing Then Exit Sub
        Dim dt As DataTable
        dt = mSearchDB.GetFolders
        Me.TvwFolders.BeginUpdate()
        For Each dr As DataRow In dt.Rows
            Dim s As String
            s = CStr(dr("FolderPath"))
            ' A UNC path such as \\server\share\dir loses its leading "\\" and becomes
            ' server\share\dir. Its first tree level is then the server name.
            If s.IndexOf("\\") = 0 Then
                'Handles UNC Path (Network Path)
                s = s.Substring(2)
            End If
            ' Both separators are accepted. For example, "C:\a\b" gives {"C:", "a", "b"}: root
            ' "C:", then AddPathRecursive adds "a" and "b", and "b" gets the FolderID.
            Dim path() As String = s.Split("\"c, "/"c)
            ' A path from the root folder "/" starts with an empty segment: the root node is "/".
            If path(0) = "" Then path(0) = "/"
            Dim n As TreeNode
            ' The TreeNodeCollection string indexer looks nodes up by key and returns Nothing when
            ' the key is absent. Segments shared between rows therefore reuse one node.
            n = Me.TvwFolders.Nodes(path(0))
            If n Is Nothing Then
                n = Me.TvwFolders.Nodes.Add(path(0), path(0))
            End If
            AddPathRecursive(n, path, CLng(dr("FolderID")))
        Next
        Me.TvwFolders.EndUpdate()
    End Sub

    Private Sub AddPathRecursive(ByVal n As TreeNode, ByVal Ds() As String, ByVal FolderID As Long)
        ' The segment index equals the child's tree depth, because path(0) sits at root level 0.
        ' Each recursion step goes one segment deeper, reusing a keyed child or creating it.
        Dim level As Integer = n.Level + 1
        If n.Nodes(Ds(level)) Is Nothing Then
            n = n.Nodes.Add(Ds(level), Ds(level))
        Else
            n = n.Nodes(Ds(level))
        End If
        If level < Ds.Length - 1 Then
            AddPathRecursive(n, Ds, FolderID)
        Else
            ' Only the node for the last segment carries the FolderID; cmdMark_Click relies on
            ' this to tell real folders from intermediate ones.
            n.Tag = FolderID
        End If

    End Sub

    Private Sub Init()
        Dim i As Integer
        lstSize.SelectedIndex = 0
        lstDate.SelectedIndex = 0
        lstFileLength.SelectedIndex = 0

        InitFolders()
        ' Reads up to five registry entries keyed "0" to "4" under the assembly name; blank or
        ' missing entries are skipped.
        For i = 0 To 4
            Dim s As String
            s = GetSetting(Reflection.Assembly.GetExecutingAssembly.GetName().Name, "PatternHistory", CStr(i), "")
            If s <> "" Then
                Me.lstPattern.Items.Add(s)
            End If
        Next i
    End Sub

    Private Sub DecomposeFolders(ByRef Path As String, ByRef Folders As Collection)


        On Error Resume Next
        Dim i As Short
        i = InStrRev(Path, "\")
        If i > 2 Then
            Folders.Add(Strings.Left(Path, i), Strings.Left(Path, i))
            If Err.Number = 0 Then DecomposeFolders(Strings.Left(Path, i - 1), Folders)
        Else
            Exit Sub
        End If
    End Sub


    Private Sub SelectAllorNone(ByRef AllorNone As Boolean)
        On Error Resume Next
    End Sub
	Public Sub InitLocale()
		InitLocale_FontFormat()
		InitLocale_String()
	End Sub


    Private Sub InitLocale_FontFormat()
		Dim ctl As Control
		' Only the "Jp" version is affected. It switches the charset and font name on each
		' top-level control whose type name is not in the excluded list.
		Select Case Resource.MyLoadResString(Resource.Version)
			Case "Jp"
				For	Each ctl In Controls
					If TypeName(ctl) <> "ImageList" And TypeName(ctl) <> "Timer" And TypeName(ctl) <> "Image" And TypeName(ctl) <> "ProgressBar" And TypeName(ctl) <> "Menu" And TypeName(ctl) <> "Line" Then
                        ctl.Font = VB6.FontChangeGdiCharSet(ctl.Font, VB6.LoadResString(Resource.Common_JpCharSet))
                        ctl.Font = VB6.FontChangeName(ctl.Font, VB6.LoadResString(Resource.Common_JpFont))
                    End If
                Next ctl
        End Select
    End Sub

    Private Sub InitLocale_String()

        Me.CancelButton_Renamed.Text = Resource.MyLoadResString(Resource.Common_Close)
        Me.chkSubFolder.Text = Resource.MyLoadResString(Resource.frmSmartDel_InitLocale_SubFolder)
        Me.LnkClearMarks.Text = Resource.MyLoadResString(Resource.frmSmartDel_InitLocale_ClearAll)
        Me.cmdMark.Text = Resource.MyLoadResString(Resource.frmSmartDel_InitLocale_Mark)
        Me.Text = Resource.MyLoadResString(Resource.frmSmartDel_InitLocale_SmartMarking)
        Me.Label1.Text = Resource.MyLoadResString(Resource.frmSmartDel_InitLocale_ByPattern)
        Me.Label4.Text = Resource.MyLoadResString(Resource.frmSmartDel_InitLocale_ByFolder)
        Me.Label5.Text = Resource.MyLoadResString(Resource.frmSmartDel_InitLocale_ByDate)
        Me.Label6.Text = Resource.MyLoadResString(Resource.frmSmartDel_InitLocale_BySize)
        Me.Label8.Text = Resource.MyLoadResString(Resource.frmSmartDel_InitLocale_ChooseDelOrMove)

        ' Lists are cleared before being filled, so calling this again does not duplicate the
        ' entries.
        Me.lstDate.Items.Clear()
        Me.lstDate.Items.Add(Resource.MyLoadResString(Resource.frmSmartDel_InitLocale_Unspecified))
        Me.lstDate.Items.Add(Resource.MyLoadResString(Resource.frmSmartDel_InitLocale_NewerFile))
        Me.lstDate.Items.Add(Resource.MyLoadResString(Resource.frmSmartDel_InitLocale_OlderFile))
        Me.lstSize.Items.Clear()
        Me.lstSize.Items.Add(Resource.MyLoadResString(Resource.frmSmartDel_InitLocale_Unspecified))
        Me.lstSize.Items.Add(Resource.MyLoadResString(Resource.frmSmartDel_InitLocale_LargerFile))
        Me.lstSize.Items.Add(Resource.MyLoadResString(Resource.frmSmartDel_InitLocale_SmallerFile))

    End Sub

    Private Sub LnkShowFolders_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkShowFolders.LinkClicked
        ' Assigns the negation of the current value, so each click toggles the panel's visibility.
        PnlFolders.Visible = PnlFolders.Visible = False
    End Sub


    Private Sub TvwFolders_AfterCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TvwFolders.AfterCheck
        ' Programmatic changes report TreeViewAction.Unknown, including those made by MarkFolders
        ' itself. Because of this, the cascade runs once per user click and does not restart for
        ' each child.
        If e.Action <> TreeViewAction.Unknown And chkSubFolder.Checked Then
            Me.MarkFolders(e.Node, e.Node.Checked)
        End If

    End Sub

    Private Sub TvwFolders_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TvwFolders.AfterSelect
        e.Node.Expand()
    End Sub

    Private Sub TvwFolders_NodeMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TvwFolders.NodeMouseClick
    End Sub

    Private Sub LnkExpand_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkExpand.LinkClicked
        Me.TvwFolders.ExpandAll()
    End Sub

    Private Sub LnkCollapse_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkCollapse.LinkClicked
        Me.TvwFolders.CollapseAll()
    End Sub

    ''' <summary>
    ''' Sets the node and all its descendants to the same state; it does not check chkSubFolder.
    ''' </summary>
    Private Sub MarkFolders(ByVal p As TreeNode, ByVal Mark As Boolean)
        p.Checked = Mark
        For Each n As TreeNode In p.Nodes

            MarkFolders(n, Mark)

        Next

    End Sub

    ''' <summary>
    ''' Unchecks the whole tree whatever the subfolder option is set to.
    ''' </summary>
    Private Sub LnkClearMarks_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkClearMarks.LinkClicked
        For Each n As TreeNode In TvwFolders.Nodes
            MarkFolders(n, False)
        Next
    End Sub

    Private Sub TableLayoutPanel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    Private Sub chkIfAllMarked_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIfAllMarked.CheckedChanged
        ' Warns only when the guard is switched off; the programmatic check in cmdMark_Click turns
        ' it on and does not warn.
        If Not chkIfAllMarked.Checked Then
            MsgBox(My.Resources.DialogMessage.SM_WarnMarkAll, MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub BtnMarkAllExceptOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnMarkAllExceptOne.Click
        ' Closes with OK without using the criteria, folder tree or pattern history.
        mSearchDB.MarkAllExceptOne()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
