' Holds the drawing attributes shared by the shape classes: colour, alpha, width, line caps and
' text. It also declares DrawOn, which each concrete shape overrides to render itself onto a
' Graphics that the caller supplies. Callers set these properties and then call DrawOn.
Imports System.Drawing.Drawing2D

Public MustInherit Class DrawingBase
    Private mPenColor As Color
    Private msngPenWidth As Single
    ''' <summary>
    ''' Stored as Single, but the shapes pass it to Color.FromArgb as alpha, so it must round into
    ''' 0–255 or drawing throws.
    ''' </summary>
    Private mPenTrans As Single
    Private mStartCap As LineCap = LineCap.NoAnchor   '线型
    Private mEndCap As LineCap = LineCap.NoAnchor
    Private mTextStr As String      '文本

    '提供实现类绘图功能的抽象方法
    Public MustOverride Sub DrawOn(ByVal grfDrawingSurface As Graphics)

    '属性:画笔颜色
    Public Property PenColor() As Color
        Get
            Return mPenColor
        End Get
        Set(ByVal Value As Color)
            mPenColor = Value
        End Set
    End Property
    '属性:画笔宽度
    Public Property PenWidth() As Single
        Get
            Return msngPenWidth
        End Get
        Set(ByVal Value As Single)
            ' Zero or negative widths throw ArgumentException. A new object still reports 0 until
            ' a valid width is assigned.
            If Value > 0 Then
                msngPenWidth = Value
            Else
                Throw New ArgumentException
            End If
        End Set
    End Property
    '属性:透明度
    Public Property PenTrans() As Single
        Get
            Return mPenTrans
        End Get
        Set(ByVal value As Single)
            ' Exactly 250 is raised to fully opaque 255. Any other value, for example 249 or 251,
            ' is kept as given.
            If value = 250 Then value = 255
            mPenTrans = value
        End Set
    End Property
    Public Property StartCap() As LineCap
        Get
            Return mStartCap
        End Get
        Set(ByVal Value As LineCap)
            mStartCap = Value
        End Set
    End Property
    Public Property EndCap() As LineCap
        Get
            Return mEndCap
        End Get
        Set(ByVal Value As LineCap)
            mEndCap = Value
        End Set
    End Property
    Public Property TextStr() As String
        Get
            Return mTextStr
        End Get
        Set(ByVal Value As String)
            mTextStr = Value
        End Set
    End Property
End Class
