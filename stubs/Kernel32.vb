' Stand-in for kernel32's SetProcessWorkingSetSize, which is not on this machine. Here the kernel
' keeps the process's working set itself, so the call changes nothing and reports success.
Partial Class MemoryHelper

    Private Shared Function SetProcessWorkingSetSize(ByVal procHandle As IntPtr, ByVal min As Int32, ByVal max As Int32) As Boolean
        Return True
    End Function

End Class
