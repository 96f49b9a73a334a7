' Draws a straight segment between this class's own StartPoint and EndPoint, using the colour,
' alpha, width and end caps held in DrawingBase.
Imports System.Drawing.Drawing2D
Imports System.Math
Public Class DrawLine
    Inherits DrawingBase

    Private mStartPoint As Point '开始点
    Private mEndPoint As Point   '结束点

    Public Overrides Sub DrawOn(ByVal grfDrawingSurface As Graphics)
        Dim c As Color
        c = Color.FromArgb(PenTrans, PenColor)
        Dim oBrush As New SolidBrush(c)
        
        Dim pen As New Pen(oBrush, PenWidth)
        pen.StartCap = StartCap
        pen.EndCap = EndCap
        grfDrawingSurface.DrawLine(pen, StartPoint, EndPoint)
        ' Brush and pen are rebuilt and released on every call, so changes to the properties show
        ' on the next DrawOn.
        pen.Dispose()
        oBrush.Dispose()
    End Sub

#Region "属性"
    ''' <summary>
    ''' These points belong to DrawLine alone, because it derives straight from DrawingBase and not
    ''' from DrawingShapeBase.
    ''' </summary>
    Public Property StartPoint() As Point
        Get
            Return mStartPoint
        End Get
        Set(ByVal Value As Point)
            mStartPoint = Value
        End Set
    End Property

    Public Property EndPoint() As Point
        Get
            Return mEndPoint
        End Get
        Set(ByVal Value As Point)
            mEndPoint = Value
        End Set
    End Property
#End Region
End Class 'DrawLine
