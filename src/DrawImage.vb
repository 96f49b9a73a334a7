' Paints the inherited ImgDraw bitmap at the surface origin, ignoring rectangle, points and pen.
Imports System.Drawing.Drawing2D
Public Class DrawImage
    Inherits DrawingShapeBase


    Public Overrides Sub DrawOn(ByVal grfDrawingSurface As Graphics)
        grfDrawingSurface.DrawImage(ImgDraw, 0, 0)
    End Sub

End Class 'DrawImage
