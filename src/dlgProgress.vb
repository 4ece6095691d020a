''' <summary>
''' Progress of DlgDefine's BackgroundWorker1: its ProgressChanged sets ProgressBar1 and its
''' RunWorkerCompleted closes the dialog.
''' </summary>
Public Class dlgProgress

End Class
