' Draws a capped line segment like DrawLine, but takes its endpoints from DrawingShapeBase, the
' same storage the other shapes use.
Imports System.Drawing.Drawing2D
Public Class DrawLineTrue
    Inherits DrawingShapeBase

    Public Overrides Sub DrawOn(ByVal grfDrawingSurface As System.Drawing.Graphics)
        Dim c As Color
        c = Color.FromArgb(PenTrans, PenColor)
        Dim oBrush As New SolidBrush(c)
        Dim pen As New Pen(oBrush, PenWidth)
        pen.StartCap = StartCap
        pen.EndCap = EndCap

        grfDrawingSurface.DrawLine(pen, StartPoint.X, StartPoint.Y, EndPoint.X, EndPoint.Y)
        pen.Dispose()
        oBrush.Dispose()
    End Sub

End Class 'DrawLineTrue
