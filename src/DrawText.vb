' Writes TextStr with its top-left at StartPoint, painted by a solid brush of PenColor at PenTrans
' alpha.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Public Class DrawText
    Inherits DrawingShapeBase


    Public Overrides Sub DrawOn(ByVal grfDrawingSurface As Graphics)
        Dim c As Color
        c = Color.FromArgb(PenTrans, PenColor)
        Dim oBrush As New SolidBrush(c)
        Dim pen As New Pen(oBrush, PenWidth)
        ' A missing font is replaced and stored, so later calls reuse it.
        If TxtFont Is Nothing Then TxtFont = New Font("宋体", 17)
        grfDrawingSurface.DrawString(TextStr, TxtFont, oBrush, StartPoint.X, StartPoint.Y)
        pen.Dispose()
        oBrush.Dispose()
    End Sub

End Class 'DrawText
