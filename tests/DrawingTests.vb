''' <summary>
''' The drawing jobs, through the toolbar's tool pictures and the mouse surface's handlers, judged
''' by what the drawing surface paints.
''' </summary>
Public Class DrawingTests
    Inherits ToolbarTest

    ''' <summary>
    ''' Pixels are compared as ARGB integers, since Color equality also compares names and a
    ''' GetPixel result never equals the named Color.Blue.
    ''' </summary>
    Private ReadOnly Blue As Integer = Color.Blue.ToArgb()

    Private Sub ChooseTool(ByVal pb As PictureBox)
        Raise(pb, "OnClick", EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub FreehandDragDrawsItsStroke()
        OnUi(Sub()
                 ' pb2 draws freehand; the stroke from (100,100) to (200,150) has slope one half,
                 ' so it passes through (150,125).
                 ChooseTool(Toolbar.pb2)
                 Drag(100, 100, 200, 150)
                 Assert.Equal(Blue, Painted().GetPixel(150, 125).ToArgb())
             End Sub)
    End Sub

    <Fact>
    Public Sub LineAndArrowArePreviewedThenDrawn()
        OnUi(Sub()
                 ChooseTool(Toolbar.pb3)
                 ' With the pointer moved but not released, only the dotted gray preview shows;
                 ' its dots leave gaps, so one gray pixel anywhere in x 50 to 249 is enough.
                 Press(50, 100)
                 MoveTo(250, 100)
                 Dim preview As Bitmap = Painted()
                 Assert.Contains(Enumerable.Range(50, 200), Function(x) preview.GetPixel(x, 100).ToArgb() = Color.Gray.ToArgb())
                 Release(250, 100)
                 Assert.Equal(Blue, Painted().GetPixel(150, 100).ToArgb())

                 ' pb4 draws arrows; both tools store a DrawLineTrue in drawing order, so the pb3
                 ' line is first and the arrow second, told apart only by the end cap.
                 ChooseTool(Toolbar.pb4)
                 Drag(50, 200, 250, 200)
                 Assert.Equal(Blue, Painted().GetPixel(150, 200).ToArgb())
                 ' libgdiplus paints no arrow heads, so the cap is read from the shape the surface holds.
                 Dim held As ArrayList = GetType(frmDrawingSurface).GetField("mDrawingObjects", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(Toolbar.MouseSurface.DrawingSurface)
                 Assert.Equal(Drawing2D.LineCap.NoAnchor, DirectCast(held(0), DrawLineTrue).EndCap)
                 Assert.Equal(Drawing2D.LineCap.ArrowAnchor, DirectCast(held(1), DrawLineTrue).EndCap)
             End Sub)
    End Sub

    <Fact>
    Public Sub RectangleOutlinedAndFilledFollowTheDrag()
        OnUi(Sub()
                 ChooseTool(Toolbar.pb5)
                 ' pb5 outlines: (20,70) lies on the square's left edge, while (70,70) inside it
                 ' must stay background.
                 Drag(20, 20, 120, 120)
                 ChooseTool(Toolbar.pb6)
                 ' Dragged up and left: the preview and the shape are normalized.
                 Press(300, 220)
                 ' The preview runs from (300,220) with size -100 by -100, normalized to
                 ' (200,120,100,100), whose left edge covers rows 120 to 219.
                 MoveTo(200, 120)
                 Dim preview As Bitmap = Painted()
                 Assert.Contains(Enumerable.Range(120, 100), Function(y) preview.GetPixel(200, y).ToArgb() = Color.Gray.ToArgb())
                 ' Released at a different point, the shape runs from (300,220) to (220,140),
                 ' normalized to (220,140,80,80), with its filled centre at (260,180).
                 Release(220, 140)
                 Dim shapes As Bitmap = Painted()
                 Assert.Equal(Blue, shapes.GetPixel(20, 70).ToArgb())
                 Assert.Equal(Background(), shapes.GetPixel(70, 70).ToArgb())
                 Assert.Equal(Blue, shapes.GetPixel(260, 180).ToArgb())
                 ' The preview at the pointer went with the finished shape.
                 Assert.Equal(Background(), shapes.GetPixel(200, 130).ToArgb())
             End Sub)
    End Sub

    <Fact>
    Public Sub EllipseOutlinedAndFilled()
        OnUi(Sub()
                 ChooseTool(Toolbar.pb7)
                 ' The outlined ellipse's leftmost point is (20,70), so (21,70) lies on the
                 ' outline, while its centre (120,70) stays background.
                 Drag(20, 20, 220, 120)
                 ChooseTool(Toolbar.pb8)
                 ' The filled ellipse covers its centre (120,190), but not (25,145) near its box's
                 ' corner, which lies outside the curve.
                 Drag(20, 140, 220, 240)
                 Dim shapes As Bitmap = Painted()
                 Assert.Equal(Blue, shapes.GetPixel(21, 70).ToArgb())
                 Assert.Equal(Background(), shapes.GetPixel(120, 70).ToArgb())
                 Assert.Equal(Blue, shapes.GetPixel(120, 190).ToArgb())
                 Assert.Equal(Background(), shapes.GetPixel(25, 145).ToArgb())
             End Sub)
    End Sub

    ''' <summary>
    ''' Right and Bottom are exclusive, so a 40 by 40 area checks exactly 1600 pixels.
    ''' </summary>
    Private Function BlueIn(ByVal bmp As Bitmap, ByVal area As Rectangle) As Integer
        Dim count As Integer = 0
        For x As Integer = area.Left To area.Right - 1
            For y As Integer = area.Top To area.Bottom - 1
                If bmp.GetPixel(x, y).ToArgb() = Blue Then count += 1
            Next
        Next
        Return count
    End Function

    <Fact>
    Public Sub TypedTextIsDrawnCharacterByCharacterAndBackspaceIsIgnored()
        OnUi(Sub()
                 ChooseTool(Toolbar.pb9)
                 Dim surface As frmMouseSurface = Toolbar.MouseSurface
                 ' pb9 is the text tool: a left click shows txtA, and each change of its text is
                 ' painted at the click point.
                 Raise(surface, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 50, 150, 0))
                 Assert.True(surface.txtA.Visible)
                 surface.txtA.Text = "W"
                 Dim firstChar As Bitmap = Painted()
                 Assert.NotEqual(0, BlueIn(firstChar, New Rectangle(50, 150, 40, 40)))
                 surface.txtA.Text = "WW"
                 Dim secondChar As Bitmap = Painted()
                 ' The band from x 90 to 149 holds no blue after one W but does after two, so the
                 ' second character is drawn beside the first.
                 Assert.Equal(0, BlueIn(firstChar, New Rectangle(90, 150, 60, 40)))
                 Assert.NotEqual(0, BlueIn(secondChar, New Rectangle(90, 150, 60, 40)))

                 ' The key-press handler is expected to cancel backspace by setting KeyChar to
                 ' Chr(0).
                 Dim backspace As New KeyPressEventArgs(Chr(8))
                 Raise(surface.txtA, "OnKeyPress", backspace)
                 Assert.Equal(Chr(0), backspace.KeyChar)
                 surface.InputText = False
             End Sub)
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheSurface()
        OnUi(Sub()
                 ChooseTool(Toolbar.pb6)
                 Drag(100, 100, 200, 200)
                 ' PerformClick does not pump messages, so Pump lets the repaint happen before the
                 ' capture.
                 Toolbar.btnClear.PerformClick()
                 Pump(30)
                 Assert.Equal(Background(), Painted().GetPixel(150, 150).ToArgb())
             End Sub)
    End Sub

    <Fact>
    Public Sub BackgroundTurnsBlackWhiteThenTransparent()
        OnUi(Sub()
                 Dim surface As frmDrawingSurface = Toolbar.MouseSurface.DrawingSurface
                 Assert.Equal(surface.TransparencyKey, surface.BackColor)
                 ' Each Butbw press steps the background to black, then white, then back to the
                 ' transparency key; nothing is drawn at (10,10).
                 Toolbar.Butbw.PerformClick()
                 Assert.Equal(Color.Black.ToArgb(), Painted().GetPixel(10, 10).ToArgb())
                 Toolbar.Butbw.PerformClick()
                 Assert.Equal(Color.White.ToArgb(), Painted().GetPixel(10, 10).ToArgb())
                 Toolbar.Butbw.PerformClick()
                 Assert.Equal(surface.TransparencyKey, surface.BackColor)
             End Sub)
    End Sub

    <Fact>
    Public Sub AnOpenedImageIsDrawnAtTheTopLeft()
        OnUi(Sub()
                 Dim img As New Bitmap(50, 50)
                 Graphics.FromImage(img).Clear(Color.Red)
                 ' Placed at the top left, the 50 by 50 red image covers (25,25) but not (75,75).
                 Toolbar.MouseSurface.DrawImage(img)
                 Pump(30)
                 Dim shown As Bitmap = Painted()
                 Assert.Equal(Color.Red.ToArgb(), shown.GetPixel(25, 25).ToArgb())
                 Assert.Equal(Background(), shown.GetPixel(75, 75).ToArgb())
             End Sub)
    End Sub
End Class
