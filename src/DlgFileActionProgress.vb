''' <summary>
''' Progress of a file action. FileActionForm shows this dialog modally, which starts the worker,
''' sets ProgressBar1 and LabelFile from the worker's ProgressChanged and closes the dialog from
''' RunWorkerCompleted.
''' </summary>
Public Class DlgFileActionProgress
    Private mWorker As System.ComponentModel.BackgroundWorker
    Private mArgument As Object

    ''' <summary>
    ''' The worker is started with argument once the dialog is shown: under Mono a modal dialog
    ''' disables every form already open, so a prompt the worker opened earlier could not be
    ''' answered.
    ''' </summary>
    Public Sub New(ByVal worker As System.ComponentModel.BackgroundWorker, ByVal opType As FileActionForm.enumOpType, ByVal argument As Object)
        InitializeComponent()
        mWorker = worker
        mArgument = argument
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

    Private Sub DlgFileActionProgress_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        mWorker.RunWorkerAsync(mArgument)
    End Sub

    ''' <summary>
    ''' Only asks the worker to stop. The actions poll CancellationPending, and the dialog stays
    ''' open until RunWorkerCompleted closes it.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        mWorker.CancelAsync()
        Cancel_Button.Enabled = False
    End Sub

End Class
