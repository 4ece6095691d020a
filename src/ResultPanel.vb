''' <summary>
''' Shows search results in a grid in virtual mode, so the grid holds no data: each cell is read on
''' demand from a DBCache over the SearchDB, and edits to the Marked check box or the file name go
''' both to that cache and back to the database. ShowResult builds the columns through FillDupes and
''' then calls RefreshResult, which can reset paging and the row count, and starts the background
''' worker. The worker gathers totals and the marked count off the UI thread and reports them
''' through ProgressChanged to the status label. On completion the grid repaints, and a refresh that
''' arrived while the worker was busy runs then.
''' </summary>
Public Class ResultPanel

    Inherits BasePane

    Public Event OnSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' The database the grid and the counts read from. Load sets it to the shared gSearchDB, and
    ''' ShowResult and RefreshResult replace it.
    ''' </summary>
    Dim mSrchDB As SearchDB
    Dim dlgLoading As DlgResultLoading
    ''' <summary>
    ''' Rebuilt by each FillDupes call. Every CellValueNeeded reads through it, so it must exist
    ''' before the grid asks for values.
    ''' </summary>
    Public memoryCache As DBCache
    Private Shared DupeGroupCount, FileCount, MaxRecoverable As Long
    ''' <summary>
    ''' Set when RefreshResult comes while the worker is busy; the refresh runs when that run ends.
    ''' </summary>
    Private RefreshPending As Boolean

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        Me.CaptionText = "Search Result"


    End Sub

    ''' <summary>
    ''' The order matters: FillDupes must run first, because RefreshResult does nothing while the
    ''' grid has at most one column.
    ''' </summary>
    Public Sub ShowResult(ByRef SrchDB As SearchDB)
        If Not dgvResult.Enabled Then
            dgvResult.Enabled = True
        End If

        If Me.DesignMode Then Return
        mSrchDB = SrchDB

        FillDupes()

        RefreshResult(SrchDB, True)

    End Sub

    ''' <summary>
    ''' With ClearPagingTable, paging is cleared and the row count is reset, so the grid requests
    ''' each visible row again. The label shows a loading text until the worker reports.
    ''' </summary>
    Public Sub RefreshResult(ByRef SrchDB As SearchDB, ByVal ClearPagingTable As Boolean, Optional ByRef BGWorkFilter As System.ComponentModel.BackgroundWorker = Nothing)
        If dgvResult.ColumnCount > 1 Then
            mSrchDB = SrchDB
            If ClearPagingTable Then
                mSrchDB.ClearPaging()

                dgvResult.RowCount = mSrchDB.GetUIResultCount

            End If
            lblDupeCount.Text = My.Resources.DialogMessage.DB_GetStat

            ' RunWorkerAsync throws InvalidOperationException on a busy worker, so the request is
            ' flagged instead. RunWorkerCompleted replays it, without clearing paging.
            If BackgroundWorker1.IsBusy Then
                RefreshPending = True
            Else
                ' True makes the worker re-read the totals. The selected row count is read here on
                ' the UI thread and passed in.
                BackgroundWorker1.RunWorkerAsync(New Object() {True, dgvResult.SelectedRows.Count})
            End If
        End If
    End Sub

    ''' <summary>
    ''' Creates one grid column for each DataColumn: check boxes for Boolean columns and text boxes
    ''' for the others. Grid column names equal the DataColumn names, because the handlers look
    ''' cells up by name ("FileID", "Marked", "FileName", "DupeGroupID").
    ''' </summary>
    Private Sub FillDupes()

        If Me.DesignMode Then Return

        ' A new cache for every rebuild keeps cells from an earlier search from being shown.
        memoryCache = New DBCache(mSrchDB, 50)

        Try
            dgvResult.Columns.Clear()
        Catch ex As NullReferenceException
        End Try


        Dim bNTFS As Boolean = False

        ' The NTFSNumOfLinks column is shown only when GetNumberOfMultiSI is above zero.
        If mSrchDB.GetNumberOfMultiSI > 0 Then bNTFS = True

        Dim col As DataColumn
        Dim dgvColumn As DataGridViewColumn
        For Each col In mSrchDB.Columns
            If col.DataType Is GetType(Boolean) Then
                dgvColumn = New DataGridViewCheckBoxColumn
                dgvColumn.CellTemplate = New DataGridViewCheckBoxCell

            Else

                dgvColumn = New DataGridViewTextBoxColumn
                dgvColumn.CellTemplate = New DataGridViewTextBoxCell

                Select Case col.ColumnName

                    Case "ModDate"
                        dgvColumn.HeaderText = My.Resources.DialogMessage.RC_ModifiedDate

                    Case Else
                        dgvColumn.HeaderText = col.ColumnName

                End Select
            End If

            dgvColumn.Name = col.ColumnName

            ' FileID is hidden but still added, because both push paths read cells("FileID").Value
            ' to address the database row.
            If col.ColumnName = "FileID" Then dgvColumn.Visible = False

            If col.ColumnName = "Marked" Then
                dgvColumn.ReadOnly = False
            Else
                dgvColumn.ReadOnly = True
            End If

            If col.ColumnName = "ModDate" Then dgvColumn.HeaderText = My.Resources.DialogMessage.RC_ModifiedDate
            If col.ColumnName = "FileName" Then dgvColumn.HeaderText = My.Resources.DialogMessage.RC_FileName
            If col.ColumnName = "FolderPath" Then dgvColumn.HeaderText = My.Resources.DialogMessage.RC_FolderPath
            If col.ColumnName = "FileSize" Then dgvColumn.HeaderText = My.Resources.DialogMessage.RC_FileSize

            If col.ColumnName = "NTFSNumOfLinks" Then dgvColumn.HeaderText = My.Resources.DialogMessage.RC_NTFS

            If col.ColumnName = "DupeGroupID" Then dgvColumn.HeaderText = My.Resources.DialogMessage.RC_DupeGroup

            'Disable NTFS if there are no multiple streams, and DupeGroupID when not searching for duplicates
            If (col.ColumnName <> "NTFSNumOfLinks" And col.ColumnName <> "DupeGroupID") Or ((col.ColumnName = "NTFSNumOfLinks" And bNTFS = True) Or (col.ColumnName = "DupeGroupID" And My.Settings.UniqueFiles = False And (My.Settings.SameFileContent = True Or My.Settings.SameFileDate = True Or My.Settings.SameFileExt = True Or My.Settings.SameFileName = True Or My.Settings.SameFileSize = True))) Then
                ' Example: with UniqueFiles False and SameFileSize True, DupeGroupID is added.
                ' With UniqueFiles True, it is dropped whatever the other settings are.
                dgvResult.Columns.Add(dgvColumn)
            End If
        Next

        ' In virtual mode, setting RowCount makes the grid raise CellValueNeeded for each cell it
        ' displays.
        dgvResult.VirtualMode = True

        dgvResult.RowCount = mSrchDB.GetUIResultCount

    End Sub

    Private Sub ResultPanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Me.DesignMode Then Exit Sub

        ' Creates the shared database if needed, so mSrchDB is never Nothing before ShowResult
        ' runs.
        If gSearchDB Is Nothing Then gSearchDB = New SearchDB

        mSrchDB = gSearchDB

    End Sub


    ' Handles the content click, raised after CellClick: only then does a clicked check box hold
    ' its new state (EditedFormattedValue) for PushItem to store.
    Private Sub dgvResult_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResult.CellContentClick
        PushItem(e)
        UpdateNumOfMarked()

    End Sub

    Private Sub dgvResult_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResult.CellValidated

    End Sub

    Private Sub dgvResult_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResult.CellValueChanged

    End Sub

    Private Sub dgvResult_CellValueNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles dgvResult.CellValueNeeded
        ' The grid's row and column positions are passed to the cache unchanged.
        e.Value = memoryCache.RetrieveElement(e.RowIndex, e.ColumnIndex)
    End Sub

    ''' <summary>
    ''' Raised when an edited cell commits in virtual mode. The cache is written first, so the next
    ''' CellValueNeeded returns the new value. The database is then updated by FileID, and the row's
    ''' other field keeps its current value.
    ''' </summary>
    Private Sub dgvResult_CellValuePushed(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles dgvResult.CellValuePushed
        Dim cells As DataGridViewCellCollection = dgvResult.Rows(e.RowIndex).Cells
        Select Case dgvResult.Columns(e.ColumnIndex).Name
            Case "Marked"
                Dim isMarked As Boolean = CType(e.Value, Boolean)
                memoryCache.InvalidateCell(e.RowIndex, e.ColumnIndex, isMarked)
                mSrchDB.UpdateFile(cells("FileID").Value, cells("FileName").Value, isMarked)
            Case "FileName"
                Dim newValue As String = CStr(e.Value)
                memoryCache.InvalidateCell(e.RowIndex, e.ColumnIndex, newValue)
                mSrchDB.UpdateFile(cells("FileID").Value, newValue, cells("Marked").Value)
        End Select
        dgvResult.InvalidateCell(e.ColumnIndex, e.RowIndex)
    End Sub

    Private Sub dgvResult_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvResult.DataError
    End Sub

    ''' <summary>
    ''' Colours rows by duplicate group. A row in the same group as the row above copies that row's
    ''' colour, and a new group flips between FloralWhite and Goldenrod. Example: groups 1,1,2,3
    ''' give FloralWhite, FloralWhite, Goldenrod, FloralWhite. Any exception, such as when the
    ''' DupeGroupID column was not added, leaves the row's style unchanged.
    ''' </summary>
    Private Sub dgvResult_RowPrePaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles dgvResult.RowPrePaint
        Try
            If e.RowIndex = 0 Then
                dgvResult.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.FloralWhite
            ElseIf dgvResult.Rows(e.RowIndex).Cells("DupeGroupID").Value <> dgvResult.Rows(e.RowIndex - 1).Cells("DupeGroupID").Value Then
                If dgvResult.Rows(e.RowIndex - 1).DefaultCellStyle.BackColor = Color.Goldenrod Then
                    dgvResult.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.FloralWhite
                Else
                    dgvResult.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.Goldenrod
                End If
            Else
                dgvResult.Rows(e.RowIndex).DefaultCellStyle.BackColor = dgvResult.Rows(e.RowIndex - 1).DefaultCellStyle.BackColor

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgvResult_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvResult.SelectionChanged
        RaiseEvent OnSelectedIndexChanged(sender, e)
    End Sub

    Public Property DBCache() As DBCache
        Get
        End Get
        Set(ByVal value As DBCache)
        End Set
    End Property

    ''' <summary>
    ''' Header clicks (index -1) are ignored. For Marked, EditedFormattedValue gives the toggled
    ''' state before commit. That state is stored in the cache and the database, then EndEdit
    ''' commits it, and UpdateCellValue makes the grid read the cell back from the cache.
    ''' </summary>
    Private Sub PushItem(ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        If (e.RowIndex = -1 Or e.ColumnIndex = -1) Then Exit Sub
        Dim cells As DataGridViewCellCollection = dgvResult.Rows(e.RowIndex).Cells
        Select Case dgvResult.Columns(e.ColumnIndex).Name
            Case "Marked"
                dgvResult.Update()
                Dim isMarked As Boolean = CType(cells("Marked").EditedFormattedValue, Boolean)
                memoryCache.InvalidateCell(e.RowIndex, e.ColumnIndex, isMarked)

                mSrchDB.UpdateFile(cells("FileID").Value, cells("FileName").Value, isMarked)
                dgvResult.EndEdit()

                dgvResult.UpdateCellValue(e.ColumnIndex, e.RowIndex)
            Case "FileName"
                Dim newValue As String = CStr(cells("FileName").Value)
                memoryCache.InvalidateCell(e.RowIndex, e.ColumnIndex, newValue)
                mSrchDB.UpdateFile(cells("FileID").Value, newValue, cells("Marked").Value)

        End Select
        dgvResult.InvalidateCell(e.ColumnIndex, e.RowIndex)
    End Sub

    ''' <summary>
    ''' While the worker runs, this request is dropped rather than queued.
    ''' </summary>
    Public Sub UpdateNumOfMarked()
        If BackgroundWorker1.IsBusy Then Exit Sub

        ' False reuses the last totals and refreshes only the marked and selected counts.
        BackgroundWorker1.RunWorkerAsync(New Object() {False, dgvResult.SelectedRows.Count})

    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        Dim lNumMarked As Long
        Dim lSelected As Long

        ' Invalidated at the start of every run, so rows are read again after the worker
        ' completes.
        memoryCache.Invalidate()

        ' The argument holds whether to re-read the three totals and the grid's selected row count,
        ' read on the UI thread, as the grid must not be touched from this one. With False, the last
        ' totals are reused. Being Shared, they are common to every ResultPanel.
        If CBool(e.Argument(0)) Then
            DupeGroupCount = mSrchDB.GetDupeGroupCount
            FileCount = mSrchDB.GetUIResultCount
            MaxRecoverable = mSrchDB.GetMaxRecoverable
        End If
        ' The marked count comes from gSearchDB, not from mSrchDB.
        lNumMarked = gSearchDB.GetNumberOfMarkedFile()
        lSelected = e.Argument(1)

        ' The slot order is the order ProgressChanged reads them in.
        Dim resultArray(4) As Long
        resultArray(0) = DupeGroupCount
        resultArray(1) = FileCount
        resultArray(2) = MaxRecoverable
        resultArray(3) = lNumMarked
        resultArray(4) = lSelected

        ' ReportProgress throws when WorkerReportsProgress is False. Its handler runs on the UI
        ' thread, where the label may be set.
        BackgroundWorker1.WorkerReportsProgress = True
        BackgroundWorker1.ReportProgress(0, resultArray)

    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        Dim DupeGroupCount As Long = e.UserState(0)
        Dim FileCount As Long = e.UserState(1)
        Dim MaxRecoverable As Long = e.UserState(2)
        Dim lNumMarked As Long = e.UserState(3)
        Dim lSelected As Long = e.UserState(4)

        If (My.Settings.SameFileContent Or My.Settings.SameFileDate Or My.Settings.SameFileExt Or My.Settings.SameFileName Or My.Settings.SameFileSize) And My.Settings.UniqueFiles = False Then
            ' In duplicate mode, the first value is the number of extra copies. Example: 10 files
            ' in 3 groups gives 10 - 3 = 7.
            lblDupeCount.Text = String.Format(My.Resources.DialogMessage.RP_DupeStat, FileCount - DupeGroupCount, DupeGroupCount, FileCount, MainLib.FormatFileSize(MaxRecoverable), lNumMarked, lSelected)
        Else
            lblDupeCount.Text = String.Format(My.Resources.DialogMessage.RP_ResultStat, FileCount, lNumMarked, lSelected)
        End If
    End Sub

    Private Sub dgvResult_ColumnHeaderMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvResult.ColumnHeaderMouseDoubleClick

    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' Repaints the grid so it reads the cache that was invalidated at the start of the run.
        dgvResult.Refresh()
        If RefreshPending Then
            RefreshPending = False
            RefreshResult(mSrchDB, False)
        End If
    End Sub
End Class
