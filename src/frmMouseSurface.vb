' Provides a maximized, topmost input layer that turns mouse and keyboard actions into drawing
' objects for a separate frmDrawingSurface form, which it creates on load and which stores and
' paints them. A left-button press records a start point and enables tmrFreehandTimer. Each tick
' then adds a freehand segment, asks the surface for a dotted shape preview, or erases with
' BitBlt, and the mouse-up commits the finished rectangle, ellipse or line. Text goes through the
' txtA box, and each typed character is committed as its own DrawText object. Pen settings are
' read from the properties below each time an object is built.
Imports System.Runtime.InteropServices
Public Class frmMouseSurface
    Inherits System.Windows.Forms.Form

    Private mPenColor As Color
    Private msngPenWidth As Single
    Private mPenTrans As Single
    Private mCurrentDrawingMode As DrawingMode
    Private mbolFill As Boolean
    Private mStartCap As Drawing2D.LineCap
    Private mEndCap As Drawing2D.LineCap
    ''' <summary>
    ''' Snapshot of the drawing surface taken at rubber mouse-down; it is the BitBlt source on every
    ''' rubber tick until the next press replaces and disposes it.
    ''' </summary>
    Private imgBack As Bitmap
    Private mInputText As Boolean
    Private mTxtFontSize As Integer
    Private mTxtFont As Font
    Private mPenCursor As System.Windows.Forms.Cursor
    ''' <summary>
    ''' Blinking caret drawn on the surface beside txtA; a new one is created per text click, and
    ''' the old one is stopped first.
    ''' </summary>
    Private mFlashCursor As FlashCursor
    Private mfrmDrawingSurface As frmDrawingSurface
    Private mfrmToolbar As frmToolbar
    ''' <summary>
    ''' Set by a left-button press and cleared by mouse-up, TextChanged or DrawImage; the timer tick
    ''' and mouse-up do nothing while it is False.
    ''' </summary>
    Private mbDrawingInProgress As Boolean
    ''' <summary>
    ''' Start point of the current shape or line, or the last point reached by a freehand stroke.
    ''' </summary>
    Private mnCurrentX As Integer
    Private mnCurrentY As Integer

    Public Enum DrawingMode
        Ellipse
        Rectangle
        FreeHand
        Line
        Rubber
        Text
    End Enum


    ''' <summary>
    ''' Called only from the rubber branch of the timer tick; its Boolean result is ignored there.
    ''' </summary>
    <DllImport("gdi32.dll")> Private Shared Function BitBlt(ByVal hdcDest As IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As IntPtr, ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As Integer) As Boolean
    End Function
    Private Declare Function GetFocus Lib "user32" () As Long


    Private Sub frmMouseSurface_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The surface form is created and shown before this form is maximized and made topmost, so
        ' this form lies over it and receives the mouse input.
        mfrmDrawingSurface = New frmDrawingSurface
        mfrmDrawingSurface.Show()
        Me.WindowState = FormWindowState.Maximized
        SetupDefaults()
        '设置置于最上面
        Me.TopMost = True
        ' The icon is loaded as an embedded resource looked up by name within this form type's
        ' namespace.
        Dim c As New System.Windows.Forms.Cursor(Me.GetType(), "redpen.ico")
        Me.Cursor = c
    End Sub

    Private Sub SetupDefaults()
        ' Defaults go through the properties, so the PenWidth check also applies to the starting
        ' width.
        PenColor = Color.Blue
        PenWidth = 4
        PenTrans = 100

        CurrentDrawingMode = DrawingMode.FreeHand
    End Sub

 
    Public Property CurrentDrawingMode() As DrawingMode
        Get
            Return mCurrentDrawingMode
        End Get
        Set(ByVal Value As DrawingMode)
            mCurrentDrawingMode = Value
        End Set
    End Property

    Public Property PenColor() As Color
        Get
            Return mPenColor
        End Get
        Set(ByVal Value As Color)
            mPenColor = Value
        End Set
    End Property

    Public Property PenWidth() As Single
        Get
            Return msngPenWidth
        End Get
        Set(ByVal Value As Single)
            ' Zero or a negative width raises ArgumentException and leaves the previous width in
            ' place.
            If Value > 0 Then
                msngPenWidth = Value
            Else
                Throw New ArgumentException
            End If
        End Set
    End Property

    Public Property PenTrans() As Single
        Get
            Return mPenTrans
        End Get
        Set(ByVal Value As Single)
            mPenTrans = Value
        End Set
    End Property

    Public Property StartCap() As Drawing2D.LineCap
        Get
            Return mStartCap
        End Get
        Set(ByVal Value As Drawing2D.LineCap)
            mStartCap = Value
        End Set
    End Property

    Public Property EndCap() As Drawing2D.LineCap
        Get
            Return mEndCap
        End Get
        Set(ByVal Value As Drawing2D.LineCap)
            mEndCap = Value
        End Set
    End Property
    Public Property BolFill() As Boolean
        Get
            Return mbolFill
        End Get
        Set(ByVal Value As Boolean)
            mbolFill = Value
        End Set
    End Property

    '字体设置
    Public Property TxtFontSize() As Integer
        Get
            Return mTxtFontSize
        End Get
        Set(ByVal Value As Integer)
            mTxtFontSize = Value
        End Set
    End Property

    Public Property TxtFont() As Font
        Get
            Return mTxtFont
        End Get
        Set(ByVal Value As Font)
            mTxtFont = Value
        End Set
    End Property

    ''' <summary>
    ''' Turning text input on shows and focuses txtA; turning it off also stops and drops any
    ''' blinking caret.
    ''' </summary>
    Public Property InputText() As Boolean
        Get
            Return mInputText
        End Get
        Set(ByVal Value As Boolean)
            mInputText = Value
            If mInputText Then
                txtA.Visible = True
                txtA.Focus()
            Else
                txtA.Visible = False
                If Not mFlashCursor Is Nothing Then
                    mFlashCursor.StopDo()
                    mFlashCursor = Nothing
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the form's own Cursor, so setting it changes the pointer at once.
    ''' </summary>
    Public Property PenCursor() As System.Windows.Forms.Cursor
        Get
            Return Cursor
        End Get
        Set(ByVal Value As System.Windows.Forms.Cursor)
            Cursor = Value
        End Set
    End Property
    Private Sub frmMouseSurface_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If e.Button = MouseButtons.Left Then
            ' Also set in Text mode, which starts no timer; the flag is cleared there by
            ' TextChanged.
            mbDrawingInProgress = True

            Select Case CurrentDrawingMode
                Case DrawingMode.Rubber
                    If imgBack IsNot Nothing Then imgBack.Dispose()
                    ' Sized to this form's Width and Height, and filled by rendering the surface
                    ' form into it, so each tick can compare the live surface with the state at
                    ' press time.
                    imgBack = New Bitmap(Width, Height)
                    DrawingSurface.DrawToBitmap(imgBack, New Rectangle(0, 0, Width, Height))
                    tmrFreehandTimer.Enabled = True


                Case DrawingMode.FreeHand
                    mnCurrentX = e.X
                    mnCurrentY = e.Y
                    tmrFreehandTimer.Enabled = True

                Case DrawingMode.Rectangle, DrawingMode.Ellipse
                    mnCurrentX = e.X
                    mnCurrentY = e.Y
                    tmrFreehandTimer.Enabled = True

                Case DrawingMode.Line
                    mnCurrentX = e.X
                    mnCurrentY = e.Y
                    tmrFreehandTimer.Enabled = True
            End Select
        Else
            ' Any button other than the left one toggles the toolbar's visibility instead of
            ' drawing.
            ToolbarForm.ShowMe(Not ToolbarForm.Visible)
        End If
    End Sub

    Private Sub frmMouseSurface_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        If e.Button = MouseButtons.Right Then
            Return
        End If
        ' Guards against a release with no matching left press, such as one that began over
        ' another window.
        If Not mbDrawingInProgress Then
            Exit Sub
        End If

        Select Case CurrentDrawingMode
            Case DrawingMode.FreeHand
                tmrFreehandTimer.Enabled = False
                mbDrawingInProgress = False

            Case DrawingMode.Rectangle, DrawingMode.Ellipse
                tmrFreehandTimer.Enabled = False
                Dim r As Rectangle
                ' Min and Abs normalize a drag in any direction; a press at (50,80) released at
                ' (20,100) gives X=20, Y=80, Width=30, Height=20.
                r.X = Math.Min(mnCurrentX, e.X)
                r.Y = Math.Min(mnCurrentY, e.Y)
                r.Width = Math.Abs(e.X - mnCurrentX)
                r.Height = Math.Abs(e.Y - mnCurrentY)
                ' Declared without a type, so drawObject is Object and the property assignments
                ' below are late-bound on whichever class was created.
                Dim drawObject
                Select Case CurrentDrawingMode
                    Case DrawingMode.Ellipse
                        drawObject = New DrawEllipse
                    Case DrawingMode.Rectangle
                        drawObject = New DrawRectangle
                    Case Else
                        drawObject = New DrawRectangle
                End Select

                drawObject.PenColor = PenColor
                drawObject.PenWidth = PenWidth
                drawObject.PenTrans = PenTrans
                drawObject.bolfill = mbolFill
                drawObject.Rectangle = r
                mfrmDrawingSurface.AddDrawingObject(drawObject)
                mbDrawingInProgress = False

            Case DrawingMode.Line
                tmrFreehandTimer.Enabled = False
                Dim l As New DrawLineTrue
                l.PenColor = PenColor
                l.PenWidth = PenWidth
                l.PenTrans = PenTrans
                ' The line runs from the press point to the release point, with the current caps
                ' applied to both ends.
                l.StartPoint = New Point(mnCurrentX, mnCurrentY)
                l.EndPoint = New Point(e.X, e.Y)
                l.StartCap = StartCap
                l.EndCap = EndCap
                mfrmDrawingSurface.AddDrawingObject(l)
                mbDrawingInProgress = False

            Case DrawingMode.Rubber
                tmrFreehandTimer.Enabled = False
                mbDrawingInProgress = False

        End Select
    End Sub
    Private Sub frmMouseSurface_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

    End Sub

    Private Sub tmrFreehandTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrFreehandTimer.Tick
        If Not mbDrawingInProgress Then
            Exit Sub
        End If
        Select Case CurrentDrawingMode
            Case DrawingMode.Rubber
                Dim ix, iy, iw, ih As Integer
                ' MousePosition is in screen coordinates and is used directly as both destination
                ' and source position.
                ix = MousePosition.X
                iy = MousePosition.Y
                iw = 100
                ih = 100
                Dim dc As Graphics = Graphics.FromImage(imgBack)
                Dim HDC1 As IntPtr = dc.GetHdc
                ' Both device contexts are released and their Graphics disposed every tick; each
                ' tick acquires them again.
                Dim sdc As Graphics = DrawingSurface.CreateGraphics
                Dim HDC2 As IntPtr = sdc.GetHdc
                ' 0x220326 is the GDI DSna raster operation: the surface AND NOT the mouse-down
                ' snapshot, for a 100×100 block at the cursor. Where the surface still matches the
                ' snapshot it turns black, and later ticks over the same spot leave it black.
                BitBlt(HDC2, ix, iy, iw, ih, HDC1, ix, iy, &H220326)
                sdc.ReleaseHdc(HDC2)
                sdc.Dispose()
                dc.ReleaseHdc(HDC1)
                dc.Dispose()

            Case DrawingMode.FreeHand
                ' Skips the tick when the pointer has not moved, so no zero-length segments are
                ' added.
                If mnCurrentX = MousePosition.X And mnCurrentY = MousePosition.Y Then
                    Exit Sub
                End If
                Dim p1 As New Point
                p1.X = mnCurrentX
                p1.Y = mnCurrentY
                mnCurrentX = MousePosition.X
                ' Subtracting the height difference between Bounds and ClientSize moves the Y
                ' value up by the title-bar and border height.
                mnCurrentY = MousePosition.Y - (Me.Bounds.Height - Me.ClientSize.Height)

                Dim p2 As New Point
                p2.X = mnCurrentX
                p2.Y = mnCurrentY

                ' Each tick adds one short segment from the previous point to the new one, so a
                ' stroke is stored as a chain of DrawLine objects.
                Dim l As New DrawLine
                l.PenColor = PenColor
                l.PenWidth = PenWidth
                l.PenTrans = PenTrans
                l.StartPoint = p1
                l.EndPoint = p2
                l.StartCap = StartCap
                l.EndCap = EndCap

                mfrmDrawingSurface.AddDrawingObject(l)

            Case DrawingMode.Rectangle, DrawingMode.Ellipse, DrawingMode.Line
                If mnCurrentX = MousePosition.X And mnCurrentY = MousePosition.Y Then
                    Exit Sub
                End If
                ' Width and Height stay signed here, so a drag up or left gives negative sizes to
                ' the preview; only mouse-up normalizes them.
                Dim r As New Rectangle
                r.X = mnCurrentX
                r.Y = mnCurrentY
                r.Width = MousePosition.X - mnCurrentX
                r.Height = MousePosition.Y - mnCurrentY
                ' The mode is passed along so the surface can choose the preview shape; nothing is
                ' stored until mouse-up.
                mfrmDrawingSurface.DrawDottedPosition(r, CurrentDrawingMode)

            Case DrawingMode.Text

        End Select
    End Sub

    Public Sub ClearAll()
        mfrmDrawingSurface.ClearAll()
    End Sub

    Public Property ToolbarForm() As frmToolbar
        Get
            Return mfrmToolbar
        End Get
        Set(ByVal Value As frmToolbar)
            ' AddOwnedForm keeps the toolbar above this topmost form and lets it minimize and
            ' close with it.
            mfrmToolbar = Value
            Me.AddOwnedForm(mfrmToolbar)
        End Set
    End Property
   
    Public Property DrawingSurface() As frmDrawingSurface
        Get
            Return mfrmDrawingSurface
        End Get
        Set(ByVal Value As frmDrawingSurface)
            mfrmDrawingSurface = Value
        End Set
    End Property

    Public Sub SetBackStyle(ByVal F As Integer)
        Select Case F
            Case 0
                ' Using the TransparencyKey colour as the background makes the surface show
                ' through wherever nothing has been drawn; values other than 0, 1 and 2 leave the
                ' colour unchanged.
                Me.mfrmDrawingSurface.BackColor = mfrmDrawingSurface.TransparencyKey
            Case 1
                Me.mfrmDrawingSurface.BackColor = System.Drawing.Color.Black
            Case 2
                Me.mfrmDrawingSurface.BackColor = System.Drawing.Color.White
        End Select
    End Sub


    Private Sub frmMouseSurface_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        ' Every click hides the text box first, so a click outside text mode also ends any pending
        ' text entry.
        txtA.Visible = False
        If mInputText Then
            txtA.Font = TxtFont
            txtA.Location = e.Location
            txtA.Text = ""
            txtA.Visible = True
            txtA.Focus()

            Dim LHeight As Integer = txtA.Height
            Dim imgBan As Bitmap
            ' A strip two pixels wide and one text-box high is cut from the surface at the box's
            ' position, so the caret can restore the pixels it covers.
            imgBan = New Bitmap(2, LHeight)
            Dim imgEx As Bitmap
            ' The temporary bitmap is screen-sized but is filled with only the surface's own width
            ' and height.
            imgEx = New Bitmap(My.Computer.Screen.Bounds.Width, My.Computer.Screen.Bounds.Height)
            DrawingSurface.DrawToBitmap(imgEx, New Rectangle(0, 0, DrawingSurface.Width, DrawingSurface.Height))
            Dim g As Graphics
            g = Graphics.FromImage(imgBan)
            g.DrawImage(imgEx, New Rectangle(0, 0, 2, LHeight), New Rectangle(txtA.Left, txtA.Top, 2, LHeight), GraphicsUnit.Pixel)
            g.Dispose()
            imgEx.Dispose()
            imgEx = Nothing
            If Not mFlashCursor Is Nothing Then
                mFlashCursor.StopDo()
            End If
            mFlashCursor = New FlashCursor(DrawingSurface.CreateGraphics, imgBan, txtA.Left, txtA.Top)
        Else
            If Not mFlashCursor Is Nothing Then
                mFlashCursor.StopDo()
            End If
            txtA.Visible = False
        End If
    End Sub

    Private Sub txtA_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtA.KeyPress
        ' Backspace is turned into NullChar so the text box never shrinks. Characters already drawn
        ' on the surface cannot be taken back, so the box must only grow.
        If e.KeyChar = ControlChars.Back Then
            e.KeyChar = ControlChars.NullChar
        End If
    End Sub

    Private Sub txtA_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtA.TextChanged
        ' Empty or whitespace-only text adds nothing, which includes the clear done by a new text
        ' click.
        If txtA.Text.Trim = "" Then
            Exit Sub
        End If
        Dim gdc As Graphics
        Dim x As Integer = 0
        Select Case CurrentDrawingMode
            Case DrawingMode.Text
                tmrFreehandTimer.Enabled = False
                '将文本添加到图面
                gdc = DrawingSurface.CreateGraphics
                ' The new character's X is the width of all earlier characters measured in
                ' TxtFont; for "ab", if "a" measures 12 pixels, "b" is drawn at txtA.Left + 12. A
                ' single character uses a fixed offset of 8.
                If txtA.Text.Length = 1 Then
                    x = txtA.Left + 8
                Else
                    ' MeasureString returns a Single, which is rounded to Integer when assigned to
                    ' x.
                    x = gdc.MeasureString(txtA.Text.Substring(0, txtA.Text.Length - 1), TxtFont, New PointF(0, 0), StringFormat.GenericDefault).Width + txtA.Left
                End If
                gdc.Dispose()
                Dim t As New DrawText
                t.PenColor = PenColor
                t.PenTrans = PenTrans
                t.TxtFont = TxtFont
                t.StartPoint = New Point(x, txtA.Top)
                ' Only the last character becomes a DrawText object, because earlier ones were
                ' already added on previous keystrokes.
                t.TextStr = txtA.Text.Substring(txtA.Text.Length - 1)
                mfrmDrawingSurface.AddDrawingObject(t)
                mbDrawingInProgress = False
        End Select


    End Sub

    Public Sub DrawImage(ByVal img As Bitmap)
        ' Stops any running tick so that an unfinished stroke cannot keep adding segments once the
        ' image is placed.
        tmrFreehandTimer.Enabled = False
        Dim d As New DrawImage
        ' The bitmap is handed to the drawing object as given, and the surface paints it through
        ' AddDrawingObject like any other shape.
        d.ImgDraw = img
        mfrmDrawingSurface.AddDrawingObject(d)
        '绘制结束
        mbDrawingInProgress = False
    End Sub

    End Class
