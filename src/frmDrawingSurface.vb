''' <summary>
''' The full-screen form beneath the mouse surface. It keeps every finished shape in order and
''' paints them all on each repaint, with the latest dotted preview on top.
''' </summary>
Public Class frmDrawingSurface

    Private mDrawingObjects As New ArrayList
    Private mbShowDotted As Boolean
    Private mDottedRect As Rectangle
    Private mDottedMode As frmMouseSurface.DrawingMode

    Public Sub AddDrawingObject(ByVal drawObject As DrawingBase)
        mDrawingObjects.Add(drawObject)
        ' The finished shape replaces its preview.
        mbShowDotted = False
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' The rectangle holds the start point and the signed offset to the cursor.
    ''' </summary>
    Public Sub DrawDottedPosition(ByVal r As Rectangle, ByVal mode As frmMouseSurface.DrawingMode)
        mDottedRect = r
        mDottedMode = mode
        mbShowDotted = True
        Me.Invalidate()
    End Sub

    Public Sub ClearAll()
        mDrawingObjects.Clear()
        mbShowDotted = False
        Me.Invalidate()
    End Sub

    Private Sub frmDrawingSurface_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim drawObject As DrawingBase
        For Each drawObject In mDrawingObjects
            drawObject.DrawOn(e.Graphics)
        Next
        If Not mbShowDotted Then Exit Sub

        Dim pen As New Pen(Color.Gray, 1)
        pen.DashStyle = Drawing2D.DashStyle.Dot
        Dim r As Rectangle = mDottedRect
        If mDottedMode = frmMouseSurface.DrawingMode.Line Then
            e.Graphics.DrawLine(pen, r.X, r.Y, r.Right, r.Bottom)
        Else
            ' A drag up or left gives a negative size, so the corners are normalized first.
            r = New Rectangle(Math.Min(r.Left, r.Right), Math.Min(r.Top, r.Bottom), Math.Abs(r.Width), Math.Abs(r.Height))
            If mDottedMode = frmMouseSurface.DrawingMode.Ellipse Then
                e.Graphics.DrawEllipse(pen, r)
            Else
                e.Graphics.DrawRectangle(pen, r)
            End If
        End If
        pen.Dispose()
    End Sub
End Class
