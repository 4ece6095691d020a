''' <summary>
''' Exports search results to a file as CSV, XLS or XML, keeping any file already at the target path
''' as a backup until the export finishes. An existing file is renamed with a FileTime suffix, the
''' new export is written, and then the backup is deleted. On any exception the error is reported,
''' and if a backup exists it is moved back over whatever the failed export left at Path.
''' </summary>
Public Class ExportHelper

    Public Enum EnumExportType
        CSV                 'Default 
        XLS
        XML
    End Enum

    Public Shared Sub Export(ByVal Path As String, _
                      ByVal ExportType As EnumExportType)
        Dim timeStamp As String = ""
        Dim timeStampFullPath As String = ""

        Try

            If My.Computer.FileSystem.FileExists(Path) Then
                ' The FileTime count changes with each moment, so report.csv becomes report.csv
                ' followed by a dot and that number.
                timeStamp = Now.ToFileTime
                timeStampFullPath = Path & "." & timeStamp
                ' RenameFile takes a bare file name, not a path, hence the text after the last
                ' backslash or slash.
                My.Computer.FileSystem.RenameFile(Path, Path.Substring(Path.LastIndexOfAny("\/") + 1) & "." & timeStamp)
            End If

            Dim db As New SearchDB

            Select Case ExportType
                Case EnumExportType.CSV
                    db.ExportResult(Path, EnumExportType.CSV)  'CSV
                Case EnumExportType.XLS
                    db.ExportResult(Path, EnumExportType.XLS)  'XLS
                Case EnumExportType.XML
                    ' XML takes a different route from the other formats: the rows come back as a
                    ' DataTable and WriteXml writes them to Path.
                    Dim dt As Data.DataTable = db.ExportDataTable
                    dt.WriteXml(Path)
            End Select


            ' timeStampFullPath is empty when no earlier file was renamed.
            If My.Computer.FileSystem.FileExists(timeStampFullPath) Then
                My.Computer.FileSystem.DeleteFile(timeStampFullPath, _
                            Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, _
                            Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently
                )
            End If

            ' The dialog blocks until the user answers; Yes opens the file with its associated
            ' application.
            If MsgBox(String.Format("Export to {0} Completed!{1}Do you want to open it?", Path, vbCrLf),
                      MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                Process.Start(Path)
            End If

            db = Nothing
        Catch ex As Exception
            ExpHelper.ErrorReport(ex)
            ' The earlier file is restored only when one was renamed; otherwise anything the
            ' failed export wrote stays at Path.
            If My.Computer.FileSystem.FileExists(timeStampFullPath) Then
                ' What the failed export left at Path gives way to the earlier file.
                If My.Computer.FileSystem.FileExists(Path) Then My.Computer.FileSystem.DeleteFile(Path)
                My.Computer.FileSystem.MoveFile(timeStampFullPath, Path)
            End If
        End Try
    End Sub

End Class
