''' <summary>
''' Progress of a file action. FileActionForm starts the worker, shows this dialog modally, sets
''' ProgressBar1 and LabelFile from the worker's ProgressChanged and disposes the dialog from
''' RunWorkerCompleted, which is what closes it.
''' </summary>
Public Class DlgFileActionProgress
    Private mWorker As System.ComponentModel.BackgroundWorker

    Public Sub New(ByVal worker As System.ComponentModel.BackgroundWorker, ByVal opType As FileActionForm.enumOpType)
        InitializeComponent()
        mWorker = worker
        ' CancelAsync throws unless the worker allows cancelling, which FileActionForm's does not
        ' set.
        mWorker.WorkerSupportsCancellation = True
        Select Case opType
            Case FileActionForm.enumOpType.OpTypeDel
                Me.Text = "Deleting files"
            Case FileActionForm.enumOpType.OpTypeMove
                Me.Text = "Moving files"
            Case FileActionForm.enumOpType.OpTypeCopy
                Me.Text = "Copying files"
            Case FileActionForm.enumOpType.OpTypeHardLink
                Me.Text = "Replacing duplicates with hard links"
            Case FileActionForm.enumOpType.optypeShortcut
                Me.Text = "Replacing duplicates with shortcuts"
        End Select
    End Sub

    ''' <summary>
    ''' Only asks the worker to stop. The actions poll CancellationPending, and the dialog stays
    ''' open until RunWorkerCompleted disposes it.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        mWorker.CancelAsync()
        Cancel_Button.Enabled = False
    End Sub

End Class
