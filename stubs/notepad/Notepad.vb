' Stand-in for Windows Notepad (%windir%\notepad.exe), which Review > Open in editor starts with a
' file's path, because Windows and its Notepad are not on this machine. Built as notepad.exe into
' the folder that windir names, it shows the given file's text in a window.

Module Notepad

    Sub Main(ByVal args() As String)
        Dim frm As New Form
        Dim txtFile As New TextBox
        txtFile.Multiline = True
        txtFile.ReadOnly = True
        txtFile.TabStop = False
        txtFile.ScrollBars = ScrollBars.Both
        txtFile.WordWrap = False
        txtFile.Dock = DockStyle.Fill
        txtFile.Text = IO.File.ReadAllText(args(0))
        frm.Text = IO.Path.GetFileName(args(0)) & " - Notepad"
        frm.Size = New Size(600, 400)
        frm.Controls.Add(txtFile)
        Application.Run(frm)
    End Sub

End Module
