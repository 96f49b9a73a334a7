''' <summary>
''' Wraps the Win32 system caret for one window. The constructor creates a solid caret 1 pixel wide
''' and 20 high for that window, and the other methods show, hide, move or destroy it. Win32 creates
''' a caret hidden, so ShowCursor must run before it appears. API return values are ignored.
''' </summary>
Public Class ClsCursor
    Private hnd As IntPtr
    Declare Function CreateCaret Lib "user32" (ByVal hwnd As IntPtr, ByVal hBitmap As _
      IntPtr, ByVal nWidth As Integer, ByVal nHeight As Integer) As Integer
    Declare Function DestroyCaret Lib "user32" () As Integer
    Declare Function SetCaretPos Lib "user32" (ByVal x As Integer, ByVal y As Integer) As Integer
    '隐藏插入符号
    Declare Function HideCaret Lib "user32" (ByVal hwnd As IntPtr) As Integer
    '显示插入符号
    Declare Function ShowCaret Lib "user32" (ByVal hwnd As IntPtr) As Integer
    Sub New(ByVal hwnd As Int32)
        CreateCaret(hwnd, 0, 1, 20) '1为光标的宽度,20为光标的高度
        hnd = CType(hwnd, IntPtr)
    End Sub
    Public Sub CloseCursor()
        DestroyCaret()
    End Sub
    Public Sub HideCursor()
        HideCaret(hnd)
    End Sub
    Public Sub ShowCursor()
        ShowCaret(hnd)
    End Sub
    ''' <summary>
    ''' The caret position is given in client coordinates of the window that owns it.
    ''' </summary>
    Public Sub SetCursorPos(ByVal x As Integer, ByVal y As Integer)
        SetCaretPos(x, y)
    End Sub
End Class
