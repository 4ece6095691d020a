Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.IO

Public Class ImageHelper
    ''' <summary>
    ''' Pixel length of the thumbnail's longer side.
    ''' </summary>
    Private Shared ThumbnailSize As Integer = 130

    Public Shared Function GetResizedThumbnail(ByVal Path As String) As Image
        Dim Ratio As Double
        Dim MyImg As Image

        ' The thumbnail is a new image, so the source image and its file are released once it is made.
        Using FStream As New FileStream(Path, FileMode.Open, FileAccess.Read), Source As Image = Image.FromStream(FStream)
            With Source
                ' The longer side becomes ThumbnailSize and the other keeps the aspect ratio, e.g.
                ' 600x300 gives 130x65; a square falls to Else and gives 130x130.
                If .Height > .Width Then
                    Ratio = .Width / .Height
                    MyImg = .GetThumbnailImage(ThumbnailSize * Ratio, ThumbnailSize, Nothing, IntPtr.Zero)
                Else
                    Ratio = .Height / .Width
                    MyImg = .GetThumbnailImage(ThumbnailSize, ThumbnailSize * Ratio, Nothing, IntPtr.Zero)
                End If
            End With
        End Using

        Return MyImg
    End Function

    Public Shared Function GetThumbnailFromText(ByVal Path As String) As Image
        ' The beginning of the file's text, wrapped on a white square of ThumbnailSize (the size
        ' GetResizedThumbnail gives a square picture); what does not fit is cut off.
        Dim Buffer(511) As Char
        Dim Text As String
        Using Reader As New StreamReader(Path, True)
            Text = New String(Buffer, 0, Reader.Read(Buffer, 0, Buffer.Length))
        End Using

        Dim MyImg As New Bitmap(ThumbnailSize, ThumbnailSize)
        Using g As Graphics = Graphics.FromImage(MyImg), TextFont As New Font(FontFamily.GenericSansSerif, 7)
            g.Clear(Color.White)
            g.DrawString(Text, TextFont, Brushes.Black, New RectangleF(2, 2, ThumbnailSize - 4, ThumbnailSize - 4))
        End Using

        Return MyImg
    End Function
End Class
