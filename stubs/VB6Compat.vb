' Stand-in for Microsoft.VisualBasic.Compatibility (the VB6 compatibility library), because that
' assembly is not on this machine. It holds only the members the project calls; being compiled into
' the exe, it is found under the same names the code already uses.

Namespace Global.Microsoft.VisualBasic.Compatibility.VB6

    <Microsoft.VisualBasic.HideModuleName()> Public Module Support

        ''' <summary>The string resource "str" &amp; ID of the program's own resources (My lives under the root namespace NoClone).</summary>
        Public Function LoadResString(ByVal ID As Integer) As String
            Return Global.NoClone.My.Resources.ResourceManager.GetString("str" & ID)
        End Function

        Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
            Return Microsoft.VisualBasic.Strings.Format(Expression, Style)
        End Function

        Public Function FontChangeName(ByVal CurrentFont As Font, ByVal Name As String) As Font
            Return New Font(Name, CurrentFont.Size, CurrentFont.Style, CurrentFont.Unit, CurrentFont.GdiCharSet, CurrentFont.GdiVerticalFont)
        End Function

        Public Function FontChangeGdiCharSet(ByVal CurrentFont As Font, ByVal GdiCharSet As Byte) As Font
            Return New Font(CurrentFont.FontFamily, CurrentFont.Size, CurrentFont.Style, CurrentFont.Unit, GdiCharSet, CurrentFont.GdiVerticalFont)
        End Function

        ''' <summary>The program's folder, as VB6's App.Path (no trailing separator).</summary>
        Public Function GetPath() As String
            Return System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly().Location)
        End Function

        Public Function TwipsToPixelsX(ByVal X As Double) As Double
            Return X / TwipsPerPixelX()
        End Function

        Public Function PixelsToTwipsX(ByVal X As Double) As Double
            Return X * TwipsPerPixelX()
        End Function

        ' 1440 twips to the inch: 15 per pixel at 96 dpi.
        Private Function TwipsPerPixelX() As Double
            Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
                Return 1440 / g.DpiX
            End Using
        End Function

    End Module

    ''' <summary>A VB6 control array the designer creates; the forms add no controls to it.</summary>
    Public MustInherit Class BaseControlArray
        Inherits System.ComponentModel.Component
        Implements System.ComponentModel.ISupportInitialize

        Protected Sub New(ByVal Container As System.ComponentModel.IContainer)
            Container.Add(Me)
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

    End Class

    Public Class LabelArray
        Inherits BaseControlArray

        Public Sub New(ByVal Container As System.ComponentModel.IContainer)
            MyBase.New(Container)
        End Sub

    End Class

    Public Class PanelArray
        Inherits BaseControlArray

        Public Sub New(ByVal Container As System.ComponentModel.IContainer)
            MyBase.New(Container)
        End Sub

    End Class

End Namespace
