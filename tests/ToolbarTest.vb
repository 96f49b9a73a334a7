Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports Microsoft.Win32

''' <summary>
''' Each test gets a toolbar built as frmToolbar_Load builds it after its expiry check, on the one
''' UI thread where the program's forms live, with a registry of the tests' own.
''' </summary>
Public MustInherit Class ToolbarTest
    Implements IDisposable

    ''' <summary>
    ''' Created on the UI thread; its Invoke runs every test body on that one thread and message
    ''' loop.
    ''' </summary>
    Private Shared Invoker As Control
    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test builds its own toolbar and disposes
    ''' it.
    ''' </summary>
    Protected Toolbar As frmToolbar

    Shared Sub New()
        ' Mono keeps its registry under MONO_REGISTRY_PATH; a directory per process id keeps test
        ' settings apart from the user's, and it is set before any registry access.
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(Path.GetTempPath(), "velleLor-tests-" & Process.GetCurrentProcess().Id))
        Dim ready As New ManualResetEvent(False)
        Dim uiControl As Control = Nothing
        Dim uiThread As New Thread(Sub()
                                       uiControl = New Control
                                       ' Invoke needs a handle, so CreateControl makes one before
                                       ' ready is signalled and Application.Run starts the loop
                                       ' that serves the calls.
                                       uiControl.CreateControl()
                                       ready.Set()
                                       Application.Run()
                                   End Sub)
        uiThread.SetApartmentState(ApartmentState.STA)
        ' A background thread does not keep the process alive once the tests end.
        uiThread.IsBackground = True
        uiThread.Start()
        ready.WaitOne()
        Invoker = uiControl
    End Sub

    Protected Sub New()
        OnUi(Sub()
                 ' Deleting the program's key gives each test default settings and no
                 ' registration; False makes a missing key no error.
                 Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE\ralvirel", False)
                 Toolbar = StartToolbar()
             End Sub)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        OnUi(Sub()
                 ' Once the toolbar is disposed, its default instance in My.Forms is created anew
                 ' by the next StartToolbar.
                 Toolbar.MouseSurface.DrawingSurface.Dispose()
                 Toolbar.MouseSurface.Dispose()
                 Toolbar.Dispose()
             End Sub)
    End Sub

    Protected Shared Function StartToolbar() As frmToolbar
        Dim tb As frmToolbar = velleLor.My.MyProject.Forms.frmToolbar
        ' This delegate equals the one Handles attached, being the same method on the same form,
        ' so removing it keeps Show from running the load and its expiry check.
        RemoveHandler tb.Load, DirectCast([Delegate].CreateDelegate(GetType(EventHandler), tb, "frmToolbar_Load"), EventHandler)
        ' What frmToolbar_Load runs after its expiry check:
        tb.MouseSurface = New frmMouseSurface
        tb.MouseSurface.ToolbarForm = tb
        tb.MouseSurface.Show()
        tb.MouseSurface.TopMost = True
        tb.MouseSurface.TopLevel = True
        tb.TopMost = True
        tb.Left = 0
        tb.Top = 0
        CallPrivate(tb, "FillCmbColor")
        CallPrivate(tb, "FillCmbLine")
        CallPrivate(tb, "FetchSettings")
        tb.pb2.BorderStyle = BorderStyle.Fixed3D
        CallPrivate(tb, "LoadPbImage")
        ' With the key just deleted, the registration number read here is expected to be empty.
        ModuFunc.REGNO = ModuFunc.GetRegNo()
        tb.Show()
        Return tb
    End Function

    Protected Shared Sub OnUi(ByVal body As Action)
        Dim failure As Exception = Nothing
        ' Invoke blocks until the body has run; an exception is rethrown here with
        ' ExceptionDispatchInfo, keeping its original stack trace, so a failed assertion fails the
        ' test directly.
        Invoker.Invoke(New MethodInvoker(Sub()
                                             Try
                                                 body()
                                             Catch ex As Exception
                                                 failure = ex
                                             End Try
                                         End Sub))
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    Protected Shared Sub CallPrivate(ByVal target As Object, ByVal name As String, ByVal ParamArray args As Object())
        ' A name that is not found makes GetMethod return Nothing, and the call then throws.
        target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, args)
    End Sub

    ''' <summary>Raises a control's event as the user's click or mouse would, through its On... method.</summary>
    Protected Shared Sub Raise(ByVal target As Control, ByVal onMethod As String, ByVal args As EventArgs)
        ' Calling the On... method runs the handlers as a real event would; the pump then lets
        ' queued repaints and timer ticks run.
        CallPrivate(target, onMethod, args)
        Pump(30)
    End Sub

    Protected Shared Sub Pump(ByVal milliseconds As Integer)
        ' The loop runs at least once; 30 ms gives about six passes of DoEvents and a 5 ms sleep.
        Dim clock As Stopwatch = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            Thread.Sleep(5)
        Loop While clock.ElapsedMilliseconds < milliseconds
    End Sub

    Protected Sub Press(ByVal x As Integer, ByVal y As Integer)
        ' The pointer is moved too, so code reading Cursor.Position sees the same point as the
        ' event.
        Cursor.Position = New Point(x, y)
        Raise(Toolbar.MouseSurface, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
    End Sub

    ''' <summary>Moves the pointer and lets the drawing timer tick there.</summary>
    Protected Shared Sub MoveTo(ByVal x As Integer, ByVal y As Integer)
        Cursor.Position = New Point(x, y)
        Pump(100)
    End Sub

    Protected Sub Release(ByVal x As Integer, ByVal y As Integer)
        Raise(Toolbar.MouseSurface, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
    End Sub

    Protected Sub Drag(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
        Press(x1, y1)
        MoveTo(x2, y2)
        Release(x2, y2)
    End Sub

    ''' <summary>What the drawing surface paints, as DrawToBitmap captures it.</summary>
    Protected Function Painted() As Bitmap
        Dim surface As frmDrawingSurface = Toolbar.MouseSurface.DrawingSurface
        ' DrawToBitmap makes the surface paint itself, so windows above it on screen never reach
        ' the capture.
        Dim bmp As New Bitmap(surface.Width, surface.Height)
        surface.DrawToBitmap(bmp, New Rectangle(0, 0, surface.Width, surface.Height))
        Return bmp
    End Function

    Protected Function Background() As Integer
        Return Toolbar.MouseSurface.DrawingSurface.BackColor.ToArgb()
    End Function

    ''' <summary>
    ''' Hands the next modal dialog to handle, which must close it, so that no test is left
    ''' waiting.
    ''' </summary>
    Protected Shared Sub WhenDialogShows(ByVal handle As Action(Of Form))
        ' Forms open now are remembered, so only a modal form opened later is handed on.
        Dim opened As New List(Of Form)
        For Each f As Form In Application.OpenForms
            opened.Add(f)
        Next
        ' A Windows Forms timer also ticks inside ShowDialog's modal loop; it must start before
        ' the click that opens the dialog, since that click returns only once the dialog closes.
        Dim timer As New System.Windows.Forms.Timer
        timer.Interval = 100
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If f.Modal AndAlso Not opened.Contains(f) Then
                                           ' Stopped first, so a handler that opens or awaits
                                           ' another dialog is not handed this one again.
                                           timer.Stop()
                                           handle(f)
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>The text of a message box, which Mono's MessageBox form keeps to itself.</summary>
    Protected Shared Function MessageText(ByVal box As Form) As String
        ' The Object read from the field becomes the String result by Visual Basic's implicit
        ' conversion.
        Return box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(box)
    End Function
End Class
