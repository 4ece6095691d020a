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
End Class
