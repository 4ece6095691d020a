' Asks Windows to trim the current process's working set, logging any exception instead of raising
' it.
Imports System
Imports System.Runtime.InteropServices

Public Class MemoryHelper

    Public Shared Sub TrimDownMemory()
        Try
            Dim sp As Process = System.Diagnostics.Process.GetCurrentProcess()
            ' Passing -1 for both sizes asks Windows to trim as much as it can.
            SetProcessWorkingSetSize(sp.Handle, -1, -1)
        Catch ex As Exception
            AppLogHelper.LogException(ex)
        End Try
    End Sub

End Class
