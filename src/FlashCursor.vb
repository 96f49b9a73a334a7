Option Explicit On
''' <summary>
''' Blinks a thin bar as tall as the picture at (x, y), alternating black and white every 400 ms.
''' </summary>
Public Class FlashCursor
    Dim mg As Graphics
    Dim xx, yy, hh As Integer
    Dim oldImg, CurImg As Bitmap
    Dim Tmr As System.Timers.Timer
    Dim bWhite As Boolean = False

    Dim sysTimer As New System.Timers.Timer()
    Sub New(ByVal g As Graphics, ByVal oImg As Bitmap, ByVal x As Integer, ByVal y As Integer)
        mg = g
        xx = x
        yy = y
        hh = oImg.Height
        oldImg = oImg
        AddHandler sysTimer.Elapsed, New System.Timers.ElapsedEventHandler(AddressOf sysTimer_Tick)
        '设定sysTimer每400毫秒触发一次
        sysTimer.Interval = 400
        sysTimer.AutoReset = True
        sysTimer.Enabled = True
    End Sub

    ''' <summary>
    ''' Raised on a thread-pool thread, not the form's thread, because the timer has no
    ''' synchronizing object. The lock keeps it from drawing while StopDo restores the picture,
    ''' and a tick that comes after StopDo draws nothing.
    ''' </summary>
    Private Sub sysTimer_Tick(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs)
        SyncLock mg
            If sysTimer Is Nothing Then Exit Sub
            If bWhite Then
                DrawFc(Pens.Black) : bWhite = False
            Else
                DrawFc(Pens.White) : bWhite = True
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Drawing errors are swallowed, so a failed tick leaves the surface unchanged.
    ''' </summary>
    Sub DrawFc(ByVal apen)
        Try
            mg.DrawRectangle(apen, xx, yy, 1, hh - 1)
        Catch ex As Exception

        End Try
    End Sub
    Sub DrawFcNot()
        Try
            mg.DrawImage(oldImg, xx, yy)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Stops the ticks, then paints the saved picture back over the bar to erase its last state.
    ''' </summary>
    Sub StopDo()
        SyncLock mg
            sysTimer.Enabled = False
            sysTimer = Nothing
            DrawFcNot()
        End SyncLock
    End Sub
End Class
