' Stand-in for System.Diagnostics.Process as the program calls it. Under this machine's Mono,
' Process.Start of a document, folder or address never reaches the desktop's opener: Mono tries to
' run the name as a program and gives up before its xdg-open fallback. Here Start runs programs
' (names ending in .exe) as they are and hands every other name (file, folder, URL, mailto:) to
' xdg-open from Debian's xdg-utils. The framework's Process class does the starting, reached through
' its assembly since this class takes its name in the program.
Namespace Global.System.Diagnostics

    Public Class Process

        Private Shared ReadOnly FrameworkProcess As Type = GetType(ProcessStartInfo).Assembly.GetType("System.Diagnostics.Process")
        Private mProcess As Object

        Private Sub New(ByVal frameworkProcess As Object)
            mProcess = frameworkProcess
        End Sub

        Public Shared Function Start(ByVal fileName As String) As Process
            Return Start(fileName, "")
        End Function

        Public Shared Function Start(ByVal fileName As String, ByVal arguments As String) As Process
            Dim info As New ProcessStartInfo(fileName, arguments)
            If Not (IO.File.Exists(fileName) AndAlso fileName.EndsWith(".exe", StringComparison.OrdinalIgnoreCase)) Then
                info = New ProcessStartInfo("xdg-open", """" & fileName & """")
            End If
            info.UseShellExecute = False
            Return New Process(FrameworkProcess.GetMethod("Start", New Type() {GetType(ProcessStartInfo)}).Invoke(Nothing, New Object() {info}))
        End Function

        Public Shared Function GetCurrentProcess() As Process
            Return New Process(FrameworkProcess.GetMethod("GetCurrentProcess", Type.EmptyTypes).Invoke(Nothing, Nothing))
        End Function

        Public ReadOnly Property Handle() As IntPtr
            Get
                Return mProcess.Handle
            End Get
        End Property
    End Class
End Namespace
