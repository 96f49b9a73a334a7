' Renders the inherited Rectangle as a solid fill when bolFill is set, otherwise as an outline
' PenWidth wide, in PenColor at PenTrans alpha.
Imports System.Drawing.Drawing2D
Public Class DrawRectangle
    Inherits DrawingShapeBase


    Public Overrides Sub DrawOn(ByVal grfDrawingSurface As System.Drawing.Graphics)
        Dim c As Color
        c = Color.FromArgb(PenTrans, PenColor)
        Dim oBrush As New SolidBrush(c)
        If bolFill Then
            grfDrawingSurface.FillRectangle(oBrush, Rectangle)
        Else
            Dim pen As New Pen(oBrush, PenWidth)
            grfDrawingSurface.DrawRectangle(pen, Rectangle)
            pen.Dispose()
        End If
        oBrush.Dispose()
    End Sub

End Class 'DrawRectangle
