' The panel collects search sources into two list views: folder paths with a file-type mask, or
' Outlook folders. It starts and cancels searches by raising events for the hosting form. Entries
' enter through AddPath, which validates the input, gives the path a trailing backslash, maps a
' mapped drive letter to its UNC share through WMI, builds a mask from the chosen file type, and
' rejects duplicates before adding. Typed paths and file types are kept as history in application
' settings, and RefreshHistory reloads them into the dropdowns. AddPath's protected-folder check
' needs the collection that NewSession builds through InitProtectFolders.
Imports System.Collections.ObjectModel
Imports System.Management
Imports Microsoft.VisualBasic
Imports System.ComponentModel
Imports System.Collections.Specialized
Imports System.Threading

Public Class SearchPanel
    Inherits BasePane
    Private SearchStatus As Integer
    ''' <summary>
    ''' CheckNetworkPath uses its GetRegType to decide which network-path message to show.
    ''' </summary>
    Private RegCode As New CRegCode
    ''' <summary>
    ''' Keyed by folder path ending in "\"; stays Nothing until InitProtectFolders runs, and is
    ''' built only once.
    ''' </summary>
    Private gProtectDir As Collection
    Public mdlgExclusion As DlgExclusion
    Public mdlgDefine As DlgDefine

    Public Event OnSearch(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Shows or hides the extra path panel and sets the link caption to match the new state.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMorePath.LinkClicked
        pnlPaths.Visible = Not pnlPaths.Visible
        If pnlPaths.Visible Then
            lnkMorePath.Text = "<Hide path(s)"
        Else
            lnkMorePath.Text = "Add more path(s)>"
        End If
    End Sub

    ''' <summary>
    ''' In email mode, Outlook's folder picker sets the displayed path, and the folder's EntryID
    ''' goes into txtPath.Tag, which AddPath copies onto the list item. In file mode, a folder
    ''' browser opens at the typed path, or at My Documents when the box is empty.
    ''' </summary>
    Private Sub cmdBrowseFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowseFolder.Click

        Dim folder As Outlook.MAPIFolder

        Dim strPath As String
        If RadEmails.Checked Then

            Dim outlookApplication As Outlook.Application = New Outlook.ApplicationClass
            Dim outlookSessionOnOutlookApp As Outlook.NameSpace = outlookApplication.GetNamespace("MAPI")

            folder = outlookSessionOnOutlookApp.PickFolder()

            ' PickFolder returns Nothing on cancel, so the text box and its Tag keep their earlier
            ' values.
            If folder Is Nothing Then
                ' user cancelled
            Else
                txtPath.Text = folder.FolderPath
                txtPath.Tag = folder.EntryID
            End If

        Else

            Try
                Dim TmpStr As String
                If txtPath.Text = "" Then
                    TmpStr = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                Else
                    TmpStr = txtPath.Text
                End If

                FldMain.Description = MyLoadResString(frmMain_cmdBrowseFolder_Click_SelectFolder)
                FldMain.SelectedPath = TmpStr
                ' The dialog result is not checked; after a cancel, SelectedPath still holds the
                ' starting folder, so the box is rewritten with its own value.
                FldMain.ShowDialog()

                strPath = FldMain.SelectedPath

            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                ' Also runs after an exception; strPath is then still Nothing, which compares
                ' equal to "", so the box keeps its text.
                If strPath <> "" Then
                    txtPath.Text = strPath
                End If
            End Try
        End If


    End Sub
    ''' <summary>
    ''' Reads Win32_NetworkConnection on the local machine (server ".") with a two-second timeout.
    ''' It returns the RemotePath of the connection whose LocalName matches the drive
    ''' case-insensitively, or "" when none does. For example, "z" becomes "Z:" for the comparison,
    ''' and the mapped share is returned.
    ''' </summary>
    Public Function GetUNCForDriveLetter(ByVal driveLetter As String) As String

        Dim logicalDisk As Management.ManagementObject
        Dim logicalDisks As Management.ManagementObjectCollection
        Dim strUNC As String = ""

        Dim mp As New ManagementPath

        mp.Server = "."
        mp.NamespacePath = "root\CIMV2"
        mp.RelativePath = "Win32_NetworkConnection"

        Dim ms As New ManagementScope(mp)
        Dim objDirectory As ManagementClass = Nothing

        objDirectory = New ManagementClass(ms, mp, New ObjectGetOptions(Nothing, New TimeSpan(0, 0, 0, 2), True))

        logicalDisks = objDirectory.GetInstances

        For Each logicalDisk In logicalDisks
            ' The colon is appended on the first pass only; later passes see it already ends with
            ' ":".
            If Not driveLetter.EndsWith(":") Then driveLetter &= ":"
            Try
                ' A connection without a LocalName throws here; the message goes to the console
                ' and the loop moves on.
                If logicalDisk("LocalName").ToString.ToUpper = driveLetter.ToUpper Then
                    strUNC = logicalDisk("RemotePath")
                End If
            Catch e As Exception

                Console.WriteLine(e.Message)
            Finally
                ' clean up
                If Not objDirectory Is Nothing Then
                    objDirectory.Dispose()
                End If
            End Try
        Next

        Return strUNC


    End Function

    ''' <summary>
    ''' Adds one source entry. IsTarget sends file entries to lstTarget instead of lstPath, and
    ''' sPath carries a dropped path in place of the text box.
    ''' </summary>
    Private Sub AddPath(ByVal IsTarget As Boolean, Optional ByVal sPath As String = "")
        Try
            ' Validation always checks txtPath, even when a dropped sPath is given, so an invalid
            ' box blocks drag and drop too. A dropped sPath is then checked the same way.
            If Not Me.ValidateChildren Or Not Validate_txtPath() OrElse Not Validate_txtPath(sPath) Then Exit Sub

            If sPath = "" Then sPath = txtPath.Text
            Dim strPath As String

            ' Ensures a trailing backslash so masks can be appended directly, e.g. "C:\Data"
            ' becomes "C:\Data\".
            If Strings.Right(sPath, 1) = "\" Then
                strPath = sPath
            Else
                strPath = sPath & "\"
            End If

            ' The first two characters are either a drive such as "C:" or the "\\" prefix of a UNC
            ' path, which needs no lookup.
            Dim strLogical As String = strPath.Substring(0, 2)
            If strLogical = "\\" Then
                GoTo Skip
            End If

            Dim strUNC As String = GetUNCForDriveLetter(strLogical)

            ' Example: "Z:\Docs\" with Z: mapped to a share becomes the share path followed by
            ' "\Docs\".
            If strUNC <> "" Then
                strPath = strUNC & strPath.Substring(2)
            End If
Skip:
            Dim strExt As String
            ' Each preset label expands to a list of masks separated by semicolons; any other text
            ' is appended as typed, e.g. "C:\Data\" with "*.txt" gives "C:\Data\*.txt".
            Select Case txtExt.Text
                Case My.Resources.DialogMessage.SP_ItemMusic
                    strExt = strPath & "*.mp3; *.rm; *.wav"
                Case My.Resources.DialogMessage.SP_ItemMovie
                    strExt = strPath & "*.mpg; *.mpeg; *.avi; *.rm; *.rmbv; *.mov; *.wmv"
                Case My.Resources.DialogMessage.SP_ItemImage
                    strExt = strPath & "*.jpg; *.bmp; *.gif"
                Case My.Resources.DialogMessage.SP_ItemAll
                    strExt = strPath & "*.*"
                Case Else
                    strExt = strPath & txtExt.Text
            End Select

            Dim NetPathCnt As Integer, i As Short
            ' Duplicate checks are case-insensitive. Email items compare the bare path, file items
            ' compare path plus mask, and a match exits without adding or warning. lstTarget is
            ' checked only for target adds, but lstPath is checked every time, so a target equal
            ' to a source entry is refused.
            If IsTarget Then
                For i = 0 To lstTarget.Items.Count - 1
                    If lstTarget.Items(i).ImageIndex = SearchSourceIcon.ssiEmails Then
                        If String.Compare(lstTarget.Items(i).Text, strPath, True) = 0 Then
                            Exit Sub
                        End If
                    Else
                        If lstTarget.Items(i).Tag = "network" Then
                            NetPathCnt += 1
                        End If
                        If String.Compare(lstTarget.Items(i).Text, strExt, True) = 0 Then
                            Exit Sub
                        End If
                    End If
                Next i
            End If

            For x As Short = 0 To lstPath.Items.Count - 1
                If lstPath.Items(x).ImageIndex = SearchSourceIcon.ssiEmails Then
                    If String.Compare(lstPath.Items(x).Text, strPath, True) = 0 Then
                        Exit Sub
                    End If
                Else
                    If lstPath.Items(x).Tag = "network" Then
                        NetPathCnt += 1
                    End If
                    If String.Compare(lstPath.Items(x).Text, strExt, True) = 0 Then
                        Exit Sub
                    End If
                End If
            Next x

            Dim objPath As ListViewItem
            ' Email items always go to lstPath, even when IsTarget is set; they carry the Outlook
            ' EntryID and a highlight colour.
            If RadEmails.Checked Then
                objPath = lstPath.Items.Add(strPath, SearchSourceIcon.ssiEmails)
                objPath.Tag = txtPath.Tag
                objPath.BackColor = Color.PaleGoldenrod
            Else
                ' Warns only when the path is the root of the system drive; see CheckSystemDrive.
                CheckSystemDrive(strPath)
                If IsTarget Then
                    objPath = lstTarget.Items.Add(strExt, SearchSourceIcon.ssiFiles)
                Else
                    objPath = lstPath.Items.Add(strExt, SearchSourceIcon.ssiFiles)
                End If
            End If
            ' The second column records whether subfolders are included.
            objPath.SubItems.Add(IIf(chkSubDir.Checked, MyLoadResString(Common_Yes), _
                    MyLoadResString(Common_No)))
            ' Uses sPath as given, before UNC mapping; the "network" tag replaces any EntryID
            ' stored above.
            If IsNetworkDrive(sPath) Then
                objPath.Tag = "network"
            End If

            ' Keys end with "\", which matches the normalised strPath. The warning appears after
            ' the entry has been added, and the entry stays.
            If gProtectDir.Contains(strPath) Then
                MyMsgBoxNSettings(gUserSettings.DontShowWarnExcludedWin, MyLoadResString(frmMain_cmdAdd_Click_ProtectedFolderExcluded), MyLoadResString(frmMain_cmdAdd_Click_ProtectedFolder), frmMyMsgBox.enumIconType.icoTips)
            End If
        Catch ex As Exception
            AppLogHelper.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Records the current path and type in history, then adds the entry as a search source.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click

        SaveHistory()

        AddPath(False)

    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        For Each c As ListViewItem In lstPath.SelectedItems
            c.Remove()
        Next
    End Sub

    Private Sub BtnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSearch.Click
        SearchEvent(sender, e)
    End Sub

    ''' <summary>
    ''' Refuses to start when both the text box and lstPath are empty. Otherwise InitSearch adds the
    ''' current box as a target and swaps the buttons, and OnSearch then lets the host run the
    ''' search.
    ''' </summary>
    Public Sub SearchEvent(ByVal sender As System.Object, ByVal e As System.EventArgs)

        SaveHistory()

        If txtPath.Text = "" And lstPath.Items.Count = 0 Then

            MsgBox(My.Resources.DialogMessage.SP_EmptyPath, MsgBoxStyle.Information)

            txtPath.Focus()

            Exit Sub
        Else
            InitSearch()
        End If

        RaiseEvent OnSearch(sender, e)

    End Sub

    Public Sub InitSearch()
        ' Each search gets a new SearchDB, replacing the one held globally.
        gSearchDB = New SearchDB

        ' This target add goes through the same validation; if the box is invalid, nothing is
        ' added, but the buttons still switch and OnSearch is still raised.
        AddPath(True)

        BtnSearch.Visible = False
        BtnCancel.Visible = True
        BtnCancel.Enabled = True

    End Sub

    ''' <summary>
    ''' Resets both lists and the session's file state, then makes sure the protected-folder
    ''' collection exists for AddPath.
    ''' </summary>
    Public Sub NewSession()
        Try
            lstPath.Items.Clear()
            lstTarget.Items.Clear()
            gSrchSession.isModified = False
            gSrchSession.WorkingFile = ""
            InitProtectFolders()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    Private Sub txtPath_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.All
        End If
    End Sub

    Private Sub txtPath_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' Retrieve all the files that were dropped.
        Dim Files() As String = DirectCast(e.Data.GetData(DataFormats.FileDrop, False), String())
        ' Only the first dropped item is put in the box.
        txtPath.Text = Files(0)
    End Sub

    ''' <summary>
    ''' Each dropped item goes through AddPath separately, so each is validated and checked for
    ''' duplicates. In file mode, a dropped file fails the DirectoryExists check.
    ''' </summary>
    Private Sub lstPath_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstPath.DragDrop

        ' Retrieve all the files that were dropped.
        Dim Files() As String = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())

        ' Loop through the list and add each file that is dropped to  
        ' the lstPath list box.
        For Each Item In Files
            AddPath(False, Item)
        Next Item
    End Sub

    Private Sub lstPath_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstPath.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then

            e.Effect = DragDropEffects.All
        End If
    End Sub

    ''' <summary>
    ''' An empty argument means the text box is checked. File mode needs an existing directory;
    ''' email mode needs only non-empty text. The error icon is always placed on txtPath, even for a
    ''' dropped path.
    ''' </summary>
    Private Function Validate_txtPath(Optional ByVal strPath As String = "") As Boolean

        If strPath = "" Then strPath = txtPath.Text
        If (RadFiles.Checked And Not My.Computer.FileSystem.DirectoryExists(strPath)) Or strPath = "" Then
            ErrMain.SetError(txtPath, MyLoadResString(frmMain_cmdAdd_Click_PathNotExistNAdd) & strPath & MyLoadResString(frmMain_cmdAdd_Click_PathNotExistNAdd2))
            Return False
        Else
            If ErrMain.GetError(txtPath) <> "" Then
                ' ErrMain.Clear removes every error shown by the provider, including one on
                ' txtExt.
                ErrMain.Clear()
            End If
            Return True
        End If

    End Function

    ''' <summary>
    ''' Cancelling keeps focus in the empty type box, and it makes ValidateChildren in AddPath
    ''' return False.
    ''' </summary>
    Private Sub txtExt_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtExt.Validating
        If Len(txtExt.Text) = 0 Then
            ErrMain.SetError(txtExt, MyLoadResString(frmMain_cmdAdd_Click_InputFileType))
            e.Cancel = True
        Else
            If ErrMain.GetError(txtExt) <> "" Then
                ErrMain.Clear()
            End If
        End If
    End Sub

    Private Sub LnkExclusion_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkExclusion.LinkClicked

        ' The dialog is created on first use and reused afterwards, so it keeps its state between
        ' openings.
        If mdlgExclusion Is Nothing Then
            mdlgExclusion = New DlgExclusion
        End If

        mdlgExclusion.ShowDialog()

    End Sub

    Private Sub SearchPanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshHistory()
    End Sub

    ''' <summary>
    ''' Rebuilds both dropdowns: the four preset type labels first, then the saved history.
    ''' </summary>
    Public Sub RefreshHistory()
        txtExt.Items.Clear()
        txtPath.Items.Clear()

        With txtExt.Items

            .Add(My.Resources.DialogMessage.SP_ItemAll)
            .Add(My.Resources.DialogMessage.SP_ItemImage)
            .Add(My.Resources.DialogMessage.SP_ItemMovie)
            .Add(My.Resources.DialogMessage.SP_ItemMusic)

        End With

        Dim defaultPath As String
        Dim filter As String
        Dim settings As My.MySettings = My.MySettings.Default
        ' Add history to the dropdown list.
        If settings.PathListHistory Is Nothing Then ' If the program was run for the first time
            settings.PathListHistory = New StringCollection
        End If
        If settings.FileTypeHistory Is Nothing Then ' If the program was run for the first time
            settings.FileTypeHistory = New StringCollection
        End If

        ' With an empty history the upper bound is -1, which gives a zero-length array, so CopyTo
        ' still works.
        Dim aryPath As String() = New String(settings.PathListHistory.Count - 1) {}
        settings.PathListHistory.CopyTo(aryPath, 0)

        If settings.PathListHistory.Count > 0 Then
            txtPath.Items.AddRange(aryPath)
        End If

        ' The path box always starts at My Documents, whatever the history holds.
        defaultPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        txtPath.Text = defaultPath

        Dim ary As String() = New String(settings.FileTypeHistory.Count - 1) {}
        settings.FileTypeHistory.CopyTo(ary, 0)

        If settings.FileTypeHistory.Count > 0 Then
            txtExt.Items.AddRange(ary)
        End If

    End Sub

    ''' <summary>
    ''' Checks a UNC path or a network drive. Each of the two registration types compared here shows
    ''' a different message box. The second offers a Yes/No choice, and Yes leads to buying online.
    ''' </summary>
    Private Sub CheckNetworkPath(ByVal FolderStr As String)

        If RegCode.GetRegType = CRegCode.enumRegType.rtNotReg Then
            If Strings.Left(FolderStr, 2) = "\\" Or IsNetworkDrive(FolderStr) Then

                MsgBox(MyLoadResString(1025) & vbCrLf & vbCrLf & _
                       MyLoadResString(3002), MsgBoxStyle.Information Or MsgBoxStyle.MsgBoxHelp, _
                       MyLoadResString(1026))
            End If
        ElseIf RegCode.GetRegType = CRegCode.enumRegType.rtHome Then
            If Strings.Left(FolderStr, 2) = "\\" Or IsNetworkDrive(FolderStr) Then

                If MsgBox(MyLoadResString(1027) & vbCrLf & vbCrLf & _
                         MyLoadResString(1028) & vbCrLf & vbCrLf & _
                         MyLoadResString(3002), MsgBoxStyle.Information Or MsgBoxStyle.YesNo Or MsgBoxStyle.MsgBoxHelp, _
                         MyLoadResString(1029)) = MsgBoxResult.Yes Then
                    RegHelper.BuyOnline()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only a three-character drive root is compared with the start of the system directory, e.g.
    ''' "C:\" against "C:\Windows\System32".
    ''' </summary>
    Private Sub CheckSystemDrive(ByVal FolderStr As String)
        If Len(FolderStr) = 3 Then
            If System.Environment.SystemDirectory.Substring(0, 3) = FolderStr Then
                MyMsgBoxNSettings(gUserSettings.DontShowSrchPersonal,
                    MyLoadResString(frmMain_cmdAdd_Click_RecommendSearch), MyLoadResString(frmMain_cmdAdd_Click_PersonalData), frmMyMsgBox.enumIconType.icoTips)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The values are the plain folder paths; the keys carry the trailing backslash used for
    ''' lookup.
    ''' </summary>
    Private Sub InitProtectFolders()
        If gProtectDir Is Nothing Then
            gProtectDir = New Collection

            ' Keyed by the folder with a trailing "\", the form AddPath looks it up in.
            gProtectDir.Add(System.Environment.SystemDirectory, System.Environment.SystemDirectory & "\")
            gProtectDir.Add(My.Computer.FileSystem.SpecialDirectories.ProgramFiles, My.Computer.FileSystem.SpecialDirectories.ProgramFiles & "\")
        End If
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        CaptionText = My.Resources.DialogMessage.SP_CaptionText

    End Sub

    Private Sub RadSearchType_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadFiles.CheckedChanged, RadEmails.CheckedChanged
        ' In email mode the folder comes from the Outlook picker, so typing is disabled.
        txtPath.Enabled = RadFiles.Checked
    End Sub

    Public Event OnCancel(ByVal sender As Object, ByVal e As System.EventArgs)
    Private Sub BtnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        RaiseEvent OnCancel(sender, e)
    End Sub


    Private Sub SearchPanel_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Every panel gets the panel width less a fixed 22-pixel margin.
        With Me
            Dim w As Integer
            w = .Width - 22

            pnlPath.Width = w
            pnlFileType.Width = w
            PnlMoreOptions.Width = w
            pnlPaths.Width = w
            Panel1.Width = w
            PnlAddMorePath.Width = w
            PnlButton.Width = w

        End With
    End Sub

    Private Sub LnkDefine_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkDefine.LinkClicked
        ' The hosting form must be a MainForm, or this cast throws.
        CType(ParentForm, MainForm).OnDefine()

    End Sub

    ''' <summary>
    ''' The values double as ImageIndex values for the list items, which the duplicate checks in
    ''' AddPath compare against.
    ''' </summary>
    Private Enum SearchSourceIcon As Integer
        ssiFiles = 0
        ssiEmails = 1
    End Enum

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Monitor.Enter(SearchStatus)

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Monitor.Exit(SearchStatus)

    End Sub

    ''' <summary>
    ''' Adds the current path and type to the saved history and to the dropdowns, skipping entries
    ''' already present.
    ''' </summary>
    Private Sub SaveHistory()

        Dim settings As My.MySettings = My.MySettings.Default

        If Not settings.PathListHistory.Contains(txtPath.Text) Then
            settings.PathListHistory.Add(txtPath.Text)
            If Not txtPath.Items.Contains(txtPath.Text) Then
                txtPath.Items.Add(txtPath.Text)
            End If
        End If

        ' Only types containing a period are kept, e.g. "*.txt".
        If Not settings.FileTypeHistory.Contains(txtExt.Text) And txtExt.Text.Contains(".") Then
            settings.FileTypeHistory.Add(txtExt.Text)
            If Not txtExt.Items.Contains(txtExt.Text) Then
                txtExt.Items.Add(txtExt.Text)
            End If
        End If

        settings = Nothing

    End Sub

    ''' <summary>
    ''' Empties only the saved collections; the dropdowns keep their items until RefreshHistory
    ''' runs.
    ''' </summary>
    Private Sub ClearHistory()

        Dim settings As My.MySettings = My.MySettings.Default

        settings.PathListHistory.Clear()
        settings.FileTypeHistory.Clear()

        settings = Nothing

    End Sub

    Private Sub LnkAddSearchTarget_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkAddSearchTarget.LinkClicked
        ' Switches between two fixed heights; any other current height is set to the smaller one.
        If (pnlPaths.Height = 193) Then
            pnlPaths.Height = 373
        Else
            pnlPaths.Height = 193
        End If
    End Sub

    ''' <summary>
    ''' Records history, then adds the current box as a search target.
    ''' </summary>
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        SaveHistory()

        AddPath(True)
    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Removes the selected entries from the target list only.
        For Each c As ListViewItem In lstTarget.SelectedItems
            c.Remove()
        Next
    End Sub
End Class
