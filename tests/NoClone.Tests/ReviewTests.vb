Imports System.Drawing

''' <summary>
''' The preview pane's thumbnails (job 9).
''' </summary>
Public Class ReviewTests

    Private Shared Function DarkPixels(ByVal img As Image) As Integer
        Dim bmp As New Bitmap(img)
        Dim dark As Integer
        For x As Integer = 0 To bmp.Width - 1
            For y As Integer = 0 To bmp.Height - 1
                If bmp.GetPixel(x, y).GetBrightness() < 0.5 Then dark += 1
            Next
        Next
        Return dark
    End Function

    <Fact>
    Public Sub TextThumbnailDrawsTheFileTextOnTheThumbnailSquare()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "noclone-review.txt")
        IO.File.WriteAllText(file, "Minutes of the meeting" & vbCrLf & "All members were present.")
        Dim img As Image = ImageHelper.GetThumbnailFromText(file)
        Assert.Equal(New Size(130, 130), img.Size)
        Assert.True(DarkPixels(img) > 50)
        IO.File.WriteAllText(file, "")
        Assert.Equal(0, DarkPixels(ImageHelper.GetThumbnailFromText(file)))
    End Sub

    <Theory>
    <InlineData(600, 300, 130, 65)>
    <InlineData(100, 300, 43, 130)>
    Public Sub ImageThumbnailKeepsAspectWithLongerSide130(ByVal w As Integer, ByVal h As Integer, ByVal tw As Integer, ByVal th As Integer)
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "noclone-review.bmp")
        Using bmp As New Bitmap(w, h)
            bmp.Save(file, Imaging.ImageFormat.Bmp)
        End Using
        Dim img As Image = ImageHelper.GetResizedThumbnail(file)
        Assert.Equal(New Size(tw, th), img.Size)
    End Sub

    ''' <summary>
    ''' After a preview, of a picture or of a file that is no picture, the file is no longer held
    ''' open, so it can be opened for writing (as on Windows, Mono refuses that while it is open).
    ''' </summary>
    <Fact>
    Public Sub ImageThumbnailLeavesTheFileFree()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "noclone-review-free.bmp")
        Using bmp As New Bitmap(60, 30)
            bmp.Save(file, Imaging.ImageFormat.Bmp)
        End Using
        ImageHelper.GetResizedThumbnail(file)
        IO.File.WriteAllText(file, "no picture")
        Assert.ThrowsAny(Of Exception)(Function() ImageHelper.GetResizedThumbnail(file))
        IO.File.WriteAllText(file, "")
        IO.File.Delete(file)
    End Sub
End Class
