Imports Mono.Unix
Imports Mono.Unix.Native

''' <summary>
''' File identity and hard links on the file system that holds a file. On this machine a file's
''' index is its inode, the drive serial is the device number from stat, and hard links are made
''' with link(2); a path that stat cannot read (such as an Outlook folder path) is not a file here.
''' </summary>
Public Class NTFSFileHelper

    ''' <summary>
    ''' True when the path is a file that stat can read, so it has an index and a link count.
    ''' </summary>
    Public Shared Function IsNTFS(ByVal Path As String) As Boolean
        Dim st As Stat
        Return Syscall.stat(Path, st) = 0
    End Function

    ''' <summary>
    ''' Returns the inode split into its high and low 32 bits, the number of links and the device
    ''' number (low 32 bits) as the drive serial. All four stay 0 when stat fails.
    ''' </summary>
    Public Shared Sub GetFileUniqueIndex(ByVal Path As String, ByRef IndexHigh As Integer, ByRef IndexLow As Integer, ByRef NumberOfLinks As Integer, ByRef DriveSN As Integer)
        Dim st As Stat
        IndexHigh = 0 : IndexLow = 0 : NumberOfLinks = 0 : DriveSN = 0
        If Syscall.stat(Path, st) <> 0 Then Exit Sub

        ' The byte views keep each half as the same 32 bits, even where it reads as negative.
        Dim ino() As Byte = BitConverter.GetBytes(st.st_ino)
        IndexLow = BitConverter.ToInt32(ino, 0)
        IndexHigh = BitConverter.ToInt32(ino, 4)
        NumberOfLinks = CInt(st.st_nlink)
        DriveSN = BitConverter.ToInt32(BitConverter.GetBytes(st.st_dev), 0)
    End Sub

    ''' <summary>
    ''' A hard link joins two files only on one file system, so both must be on the same device.
    ''' </summary>
    Public Shared Function CanCreateHardLinks(ByVal File1 As String, ByVal File2 As String) As Boolean
        Dim st1, st2 As Stat
        If Syscall.stat(File1, st1) <> 0 OrElse Syscall.stat(File2, st2) <> 0 Then Return False
        Return st1.st_dev = st2.st_dev
    End Function

    ''' <summary>
    ''' The number of names (hard links) the file's data has.
    ''' </summary>
    Public Shared Function GetFileReferenceCount(ByVal Path As String) As Integer
        Dim st As Stat
        UnixMarshal.ThrowExceptionForLastErrorIf(Syscall.stat(Path, st))
        Return CInt(st.st_nlink)
    End Function

    ''' <summary>
    ''' Replaces TargetFile by a hard link to SourceFile. The link is made under a temporary name
    ''' beside the target and renamed over it, so the target's name never goes missing. Throws
    ''' when either step fails.
    ''' </summary>
    Public Shared Sub HardLinkReplace(ByVal SourceFile As String, ByVal TargetFile As String)
        Dim tmpFile As String = TargetFile & ".nclink"
        UnixMarshal.ThrowExceptionForLastErrorIf(Syscall.link(SourceFile, tmpFile))
        UnixMarshal.ThrowExceptionForLastErrorIf(Syscall.rename(tmpFile, TargetFile))
        ' When both names were already links of one file, rename leaves the temporary name in
        ' place; otherwise it is gone and this does nothing.
        Syscall.unlink(tmpFile)
    End Sub

End Class
