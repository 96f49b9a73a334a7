' Adds geometry and content to DrawingBase for the shape classes: endpoints for lines and text, a
' bounding rectangle, a fill flag, a bitmap and a font. Each subclass reads only the members it
' needs in DrawOn. The properties only store values and check nothing.
Imports System.Drawing.Drawing2D
Public MustInherit Class DrawingShapeBase
    Inherits DrawingBase

    ''' <summary>
    ''' The rectangle is not derived from StartPoint and EndPoint, so callers must set it on its
    ''' own.
    ''' </summary>
    Private mRectangle As Rectangle
    Private mStartPoint As Point   '开始点
    Private mEndPoint As Point     '结束点
    Private mBolFill As Boolean      '是否充满
    ''' <summary>
    ''' The bitmap and the font are held by reference, and their setters do not dispose the values
    ''' they replace.
    ''' </summary>
    Private mImgDraw As Bitmap
    Private mTxtFontSize As Integer
    Private mTxtFont As Font
    '作为一个抽象类,它不需要提供一个DrawOn方法实现

#Region "属性"
    '属性:开始点
    Public Property StartPoint() As Point
        Get
            Return mStartPoint
        End Get
        Set(ByVal Value As Point)
            mStartPoint = Value
        End Set
    End Property

    '属性:结束点
    Public Property EndPoint() As Point
        Get
            Return mEndPoint
        End Get
        Set(ByVal Value As Point)
            mEndPoint = Value
        End Set
    End Property

    '属性:是否充满
    Public Property bolFill() As Boolean
        Get
            Return mBolFill
        End Get
        Set(ByVal Value As Boolean)
            mBolFill = Value
        End Set
    End Property

    '属性:外接矩形
    Public Property Rectangle() As Rectangle
        Get
            Return mRectangle
        End Get
        Set(ByVal Value As Rectangle)
            mRectangle = Value
        End Set
    End Property
    '图片
    Public Property ImgDraw() As Bitmap
        Get
            Return mImgDraw
        End Get
        Set(ByVal value As Bitmap)
            mImgDraw = value
        End Set
    End Property
    Public Property TxtFont() As Font
        Get
            Return mTxtFont
        End Get
        Set(ByVal value As Font)
            mTxtFont = value
        End Set
    End Property
#End Region
End Class 'DrawingShapeBase
