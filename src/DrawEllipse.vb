' Renders an ellipse that fits inside the inherited Rectangle, either filled or outlined, in
' PenColor at PenTrans alpha.
Imports System.Drawing.Drawing2D
Public Class DrawEllipse
    Inherits DrawingShapeBase


    Public Overrides Sub DrawOn(ByVal grfDrawingSurface As System.Drawing.Graphics)
        Dim c As Color
        c = Color.FromArgb(PenTrans, PenColor)
        Dim oBrush As New SolidBrush(c)

        ' A filled ellipse ignores PenWidth, and only the brush is used.
        If bolFill Then
            grfDrawingSurface.FillEllipse(oBrush, Rectangle)
        Else
            Dim pen As New Pen(oBrush, PenWidth)
            grfDrawingSurface.DrawEllipse(pen, Rectangle)
            pen.Dispose()
        End If
        oBrush.Dispose()
    End Sub

End Class 'DrawEllipse
