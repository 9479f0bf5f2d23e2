' Measures text and builds rounded-rectangle outlines. Measuring uses one Graphics made from a
' module-level 1x1 bitmap, so strings can be sized outside any paint event.
Imports System.Drawing.Drawing2D
Module GraphicsHelper
    Friend ScreenGraphics As Graphics
    Friend SharedBitmap As Bitmap

    ' Declaration
    Private MeasureBitmap As New Bitmap(1, 1)
    Private MeasureGraphics As Graphics = Graphics.FromImage(MeasureBitmap)
    Private RoundedPath As GraphicsPath
    Private BoundsRect As Rectangle

#Region " Measure "
    Friend Function MeasureText(ByVal text As String, _
                                  ByVal font As Font) As SizeF
        Return MeasureGraphics.MeasureString(text, font)
    End Function

    ''' <summary>
    ''' GenericTypographic drops the default padding, and lines wrap at width, so height grows with
    ''' the wrapped line count.
    ''' </summary>
    Friend Function MeasureTextWrapped(ByVal text As String, _
                                  ByVal font As Font, _
                                  ByVal width As Integer) As SizeF
        Return MeasureGraphics.MeasureString(text, font, width, StringFormat.GenericTypographic)
    End Function
#End Region

#Region " GDI+ "
    ''' <summary>
    ''' Radius is the arc box size, so corners curve by half of it; arcs run clockwise from top-left
    ''' and CloseFigure joins them.
    ''' </summary>
    Friend Function CreateRoundedPath(ByVal rect As Rectangle, _
                           ByVal radius As Integer) As GraphicsPath
        RoundedPath = New GraphicsPath(FillMode.Winding)
        RoundedPath.AddArc(rect.X, rect.Y, radius, radius, 180, 90)
        RoundedPath.AddArc(rect.Right - radius, rect.Y, radius, radius, 270, 90)
        RoundedPath.AddArc(rect.Right - radius, rect.Bottom - radius, radius, radius, 0, 90)
        RoundedPath.AddArc(rect.X, rect.Bottom - radius, radius, radius, 90, 90)
        RoundedPath.CloseFigure()
        Return RoundedPath
    End Function

#End Region

End Module
