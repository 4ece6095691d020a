''' <summary>
''' The program's log: NoClone.log in the user's application data folder (where SearchDB keeps its
''' database), one line per entry: time stamp, tab, entry kind, tab, text. Searches and file
''' actions write a line when they start and end, errors an "Error" line. Workers write from their
''' own threads, so writes and reads take a lock.
''' </summary>
Public Class AppLogHelper

    Private Const SearchStarted As String = "Search started"
    Private Const ErrorEntry As String = "Error"
    Private Shared ReadOnly LogLock As New Object

    Private Shared ReadOnly Property LogFile() As String
        Get
            Return IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData, "NoClone.log")
        End Get
    End Property

    ''' <summary>
    ''' Appends one line, e.g. "2024-05-01 10:15:02	Error	IOException: Access denied".
    ''' </summary>
    Private Shared Sub WriteEntry(ByVal Kind As String, Optional ByVal Text As String = "")
        SyncLock LogLock
            IO.File.AppendAllText(LogFile, Now.ToString("yyyy-MM-dd HH:mm:ss") & vbTab & Kind & vbTab & Text & Environment.NewLine)
        End SyncLock
    End Sub

    Public Shared Sub LogSearchStart()
        WriteEntry(SearchStarted)
    End Sub

    Public Shared Sub LogSearchComplete()
        WriteEntry("Search complete")
    End Sub

    Public Shared Sub LogFileActionStart()
        WriteEntry("File action started")
    End Sub

    Public Shared Sub LogFileActionComplete()
        WriteEntry("File action complete")
    End Sub

    ''' <summary>
    ''' Logs the exception's type and message, with line breaks in the message turned into spaces
    ''' so the entry stays on one line.
    ''' </summary>
    Public Shared Sub LogException(ByVal ex As Exception)
        WriteEntry(ErrorEntry, ex.GetType().Name & ": " & ex.Message.Replace(vbCr, " ").Replace(vbLf, " "))
    End Sub

    ''' <summary>
    ''' The number of Error lines after the last "Search started" line; 0 when there is no log yet.
    ''' </summary>
    Public Shared Function GetNumOfError() As Integer
        Dim count As Integer = 0
        SyncLock LogLock
            If Not IO.File.Exists(LogFile) Then Return 0
            For Each line As String In IO.File.ReadAllLines(LogFile)
                Select Case line.Split(ControlChars.Tab)(1)
                    Case SearchStarted
                        count = 0
                    Case ErrorEntry
                        count += 1
                End Select
            Next
        End SyncLock
        Return count
    End Function

    ''' <summary>
    ''' Hands the log file to the system's opener for text files.
    ''' </summary>
    Public Shared Sub OpenLogFile()
        Process.Start(LogFile)
    End Sub

End Class
