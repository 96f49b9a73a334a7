Imports Microsoft.Win32

''' <summary>
''' The toolbar's set-up, lists, menus and dialogs, as a user reaches them.
''' </summary>
Public Class ToolbarTests
    Inherits ToolbarTest

    <Fact>
    Public Sub StartShowsTheExpiryNoticeAndEnds()
        ' Runs the built program under mono with its normal start-up, expiry check included,
        ' instead of through StartToolbar.
        Dim exe As String = GetType(frmToolbar).Assembly.Location
        Dim app As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False, .RedirectStandardError = True})
        ' Reading standard error asynchronously keeps a full pipe from blocking the program.
        Dim errors = app.StandardError.ReadToEndAsync()
        Try
            Dim notice As Process = Nothing
            ' Polls every 500 ms for up to 20 seconds; xdotool exits with 0 and prints the window
            ' id once a window name matches "velleLor .".
            For i As Integer = 1 To 40
                Threading.Thread.Sleep(500)
                ' The notice is titled "velleLor 电教王".
                notice = Process.Start(New ProcessStartInfo("xdotool", "search --limit 1 --name ""velleLor .""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                notice.WaitForExit()
                If notice.ExitCode = 0 Then Exit For
            Next
            ' If no window appeared, the last search's non-zero exit code fails the test here.
            Assert.Equal(0, notice.ExitCode)
            ' Return presses its OK button. The notice may be gone before xdotool sends the key's
            ' release, which xdotool reports as a failure, so its exit code is not read.
            Process.Start(New ProcessStartInfo("xdotool", "key --window " & notice.StandardOutput.ReadToEnd().Trim() & " Return") With {.UseShellExecute = False}).WaitForExit()
            ' After OK the program must end by itself within 10 seconds, with exit code 0 and no
            ' unhandled exception on standard error.
            Assert.True(app.WaitForExit(10000))
            Assert.DoesNotContain("Unhandled", errors.Result)
            Assert.Equal(0, app.ExitCode)
        Finally
            ' Killed after a failure so that it does not outlive the test.
            If Not app.HasExited Then app.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub SetUpLoadsResourcesSurfacesListsAndSettings()
        OnUi(Sub()
                 ' A fresh toolbar is expected to have 20 images, 14 colours and 26 widths, with
                 ' blue chosen and applied to the pen.
                 Assert.Equal(20, Toolbar.ImageList1.Images.Count)
                 For Each pb As PictureBox In {Toolbar.pb1, Toolbar.pb2, Toolbar.pb3, Toolbar.pb4, Toolbar.pb5, Toolbar.pb6, Toolbar.pb7, Toolbar.pb8, Toolbar.pb9}
                     Assert.NotNull(pb.Image)
                 Next
                 Assert.NotNull(Toolbar.btnSaveScreen.Image)
                 Assert.NotNull(Toolbar.NotifyIcon1.Icon)
                 ' The mouse surface uses its own cursor rather than the arrow.
                 Assert.NotSame(Cursors.Arrow, Toolbar.MouseSurface.Cursor)
                 Assert.True(Toolbar.MouseSurface.DrawingSurface.Visible)
                 Assert.Equal(14, Toolbar.cmbColor.Items.Count)
                 Assert.Equal(26, Toolbar.cmbLineW.Items.Count)
                 Assert.Equal("Blue", Toolbar.cmbColor.SelectedItem)
                 Assert.Equal(Color.Blue.ToArgb(), Toolbar.MouseSurface.PenColor.ToArgb())
                 Assert.Equal("", ModuFunc.REGNO)
             End Sub)
    End Sub

    <Fact>
    Public Sub PenListsApplyToTheSurfaceAndAreReadBackByANewToolbar()
        OnUi(Sub()
                 ' Setting SelectedItem runs the lists' change handling, which should apply each
                 ' choice to the mouse surface; level 4 is expected to give a pen transparency of
                 ' 100 and is stored as the string "4".
                 Toolbar.cmbColor.SelectedItem = "Red"
                 Toolbar.cmbLineW.SelectedItem = 10
                 Toolbar.CmbTrans.SelectedItem = "4"
                 Assert.Equal(Color.Red.ToArgb(), Toolbar.MouseSurface.PenColor.ToArgb())
                 Assert.Equal(10, Toolbar.MouseSurface.PenWidth)
                 Assert.Equal(100, Toolbar.MouseSurface.PenTrans)
                 Assert.Equal("4", Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\ralvirel", "PenTrans", Nothing))
                 ' A new toolbar after Dispose reads every choice back through FetchSettings; the
                 ' base Dispose later disposes this second toolbar.
                 Dispose()
                 Toolbar = StartToolbar()
                 ' The stored background level (10 by default) leaves the pen's own level alone.
                 Assert.Equal("4", Toolbar.CmbTrans.Text)
                 Assert.Equal(100, Toolbar.MouseSurface.PenTrans)
                 Assert.Equal("Red", Toolbar.cmbColor.SelectedItem)
                 Assert.Equal(10, Toolbar.cmbLineW.SelectedItem)
                 Assert.Equal(10, Toolbar.MouseSurface.PenWidth)
             End Sub)
    End Sub

    <Fact>
    Public Sub ThumbnailSaveAsWritesTheFileOnlyWhenTheDialogIsAccepted()
        OnUi(Sub()
                 Dim thumb As New PictureBox With {.Image = New Bitmap(20, 20)}
                 ' Calls the handler as a right-click on a screenshot thumbnail would, with the
                 ' thumbnail as sender.
                 CallPrivate(Toolbar, "PicShot_MouseUp", thumb, New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
                 Dim shot As String = Path.Combine(Path.GetTempPath(), "velleLor-shot-" & Process.GetCurrentProcess().Id & ".png")
                 ' With the name preset, the dialog handler only clicks Save; it is registered
                 ' first because the menu click blocks until the dialog closes.
                 Toolbar.SaveFileDialog1.FileName = shot
                 WhenDialogShows(Sub(dialog) dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick())
                 Toolbar.保存为SToolStripMenuItem.PerformClick()
                 ' The image is disposed before the file is deleted; PNG is expected whatever the
                 ' source bitmap was.
                 Using saved As Image = Image.FromFile(shot)
                     Assert.Equal(Imaging.ImageFormat.Png, saved.RawFormat)
                 End Using
                 File.Delete(shot)
                 ' Cancelled, the dialog still holds the name of that save.
                 WhenDialogShows(Sub(dialog) dialog.Close())
                 Toolbar.保存为SToolStripMenuItem.PerformClick()
                 Assert.False(File.Exists(shot))
             End Sub)
    End Sub

    <Fact>
    Public Sub PointerToolRightButtonTrayAndDraggingShowHideAndMove()
        OnUi(Sub()
                 Dim mouse As frmMouseSurface = Toolbar.MouseSurface
                 ' The pointer tool hides both surfaces; the menu items then show the drawing
                 ' surface alone and then the mouse surface again.
                 Raise(Toolbar.pb1, "OnClick", EventArgs.Empty)
                 Assert.False(mouse.Visible)
                 Assert.False(mouse.DrawingSurface.Visible)
                 Toolbar.切换到桌面但保留画板图ToolStripMenuItem.PerformClick()
                 Assert.False(mouse.Visible)
                 Assert.True(mouse.DrawingSurface.Visible)
                 Toolbar.切换到画板ToolStripMenuItem.PerformClick()
                 Assert.True(mouse.Visible)
                 ' Each right-button press on the mouse surface toggles the toolbar's visibility,
                 ' as each left click on the tray icon does below.
                 Raise(mouse, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 50, 50, 0))
                 Assert.False(Toolbar.Visible)
                 Raise(mouse, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 50, 50, 0))
                 Assert.True(Toolbar.Visible)
                 Toolbar.切换到桌面ToolStripMenuItem.PerformClick()
                 Assert.False(mouse.DrawingSurface.Visible)

                 Dim trayClick As New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)
                 CallPrivate(Toolbar, "NotifyIcon1_MouseClick", Toolbar.NotifyIcon1, trayClick)
                 Assert.False(Toolbar.Visible)
                 CallPrivate(Toolbar, "NotifyIcon1_MouseClick", Toolbar.NotifyIcon1, trayClick)
                 Assert.True(Toolbar.Visible)

                 ' With the pointer off the toolbar and the moves that showing it queued handled, only
                 ' the raised move drags it.
                 Cursor.Position = New Point(Toolbar.Right + 10, Toolbar.Top)
                 Pump(100)
                 Dim start As Point = Toolbar.Location
                 ' A press at (10,10) and a move to (15,12) with the button down shift the toolbar
                 ' by (5,2).
                 Raise(Toolbar, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
                 Raise(Toolbar, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 15, 12, 0))
                 Raise(Toolbar, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 15, 12, 0))
                 Assert.Equal(New Point(start.X + 5, start.Y + 2), Toolbar.Location)
             End Sub)
    End Sub

    <Fact>
    Public Sub OptionsSaveBackgroundAndOpacityForTheDialogAndTheToolbar()
        OnUi(Sub()
                 ' The modal options dialog gets Pink and level 7 and is accepted, which should
                 ' recolour the toolbar and store both choices.
                 WhenDialogShows(Sub(dialog)
                                     Dim options As frmOption = DirectCast(dialog, frmOption)
                                     options.cmbColor.SelectedItem = "Pink"
                                     options.CmbTrans.SelectedItem = "7"
                                     options.OK_Button.PerformClick()
                                 End Sub)
                 Toolbar.选项OToolStripMenuItem.PerformClick()
                 Assert.Equal(Color.Pink.ToArgb(), Toolbar.BackColor.ToArgb())
                 ' Shown modelessly, a new options form reads the stored choices back without
                 ' blocking.
                 Dim reread As New frmOption
                 reread.Show()
                 Assert.Equal("Pink", reread.cmbColor.SelectedItem)
                 Assert.Equal("7", reread.CmbTrans.Text)
                 reread.Dispose()
                 ' Resetting the toolbar before FetchSettings means the colour and opacity can
                 ' come only from the stored settings; level 7 gives 0.7, compared to two decimal
                 ' places.
                 Toolbar.BackColor = SystemColors.Control
                 Toolbar.Opacity = 1
                 CallPrivate(Toolbar, "FetchSettings")
                 Assert.Equal(Color.Pink.ToArgb(), Toolbar.BackColor.ToArgb())
                 Assert.Equal(0.7, Toolbar.Opacity, 2)
             End Sub)
    End Sub

    <Fact>
    Public Sub RegistrationShowsTheMachineCodeAndRefusesAWrongCode()
        OnUi(Sub()
                 Dim machineCode As String = Nothing, status As String = Nothing, refusal As String = Nothing
                 ' Registered inside the handler before OK, the second wait reads and closes the
                 ' message box that OK opens; Cancel then closes the registration dialog so the
                 ' menu click returns.
                 WhenDialogShows(Sub(dialog)
                                     Dim reg As frmReg = DirectCast(dialog, frmReg)
                                     machineCode = reg.txtcpu.Text
                                     status = reg.Label5.Text
                                     reg.txtreg.Text = "0123456789abcdef"
                                     WhenDialogShows(Sub(box)
                                                         refusal = MessageText(box)
                                                         box.Close()
                                                     End Sub)
                                     reg.OK_Button.PerformClick()
                                     reg.Cancel_Button.PerformClick()
                                 End Sub)
                 Toolbar.注册RToolStripMenuItem.PerformClick()
                 ' The machine code is expected as 16 uppercase hex digits.
                 Assert.Matches("^[0-9A-F]{16}$", machineCode)
                 Assert.Equal("软件未注册", status)
                 Assert.Equal("注册码不正确！", refusal)
                 ' A refused code writes nothing to the machine-wide key and leaves the
                 ' registration number empty.
                 Assert.Null(Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ralvirel", "vellelor_regno", Nothing))
                 Assert.Equal("", ModuFunc.REGNO)
             End Sub)
    End Sub

    <Fact>
    Public Sub PenWidthMustBePositiveAndTransparency250IsOpaque()
        OnUi(Sub()
                 ' Widths of zero or below are refused with ArgumentException, and transparency
                 ' 250 is stored as fully opaque 255.
                 Assert.Throws(Of ArgumentException)(Sub() Toolbar.MouseSurface.PenWidth = 0)
                 Dim line As New DrawLine
                 Assert.Throws(Of ArgumentException)(Sub() line.PenWidth = -1)
                 line.PenTrans = 250
                 Assert.Equal(255, line.PenTrans)
             End Sub)
    End Sub

    <Fact>
    Public Sub MD55GivesTheDigestInHexAndItsShortForm()
        ' The short form is Substring(8, 16) of the 32 digits, that is digits 9 to 24, here
        ' 3cd24fb0d6963f7d.
        Assert.Equal("900150983cd24fb0d6963f7d28e17f72", MD55.Encrypt("abc", 32))
        Assert.Equal("3cd24fb0d6963f7d", MD55.Encrypt("abc", 16))
    End Sub

    <Fact>
    Public Sub AboutShowsNameAndVersionAndItsButtonCloses()
        OnUi(Sub()
                 Dim title As String = Nothing, product As String = Nothing, closedByButton As Boolean
                 ' If OK did not close the box, the handler closes it, so the test fails on
                 ' closedByButton instead of hanging.
                 WhenDialogShows(Sub(dialog)
                                     title = dialog.Text
                                     product = DirectCast(dialog, FrmAbout).LabelProduct.Text
                                     DirectCast(dialog, FrmAbout).OK_Button.PerformClick()
                                     closedByButton = dialog.DialogResult = DialogResult.OK
                                     If Not closedByButton Then dialog.Close()
                                 End Sub)
                 Toolbar.关于AToolStripMenuItem.PerformClick()
                 Assert.Contains("velleLor", title)
                 ' The About load joins product name and version with a space; the version here is
                 ' the assembly's.
                 Assert.Equal("velleLor " & GetType(frmToolbar).Assembly.GetName().Version.ToString(), product)
                 Assert.True(closedByButton)
             End Sub)
    End Sub

    <Fact>
    Public Sub HelpOpensTheVendorPageInTheBrowser()
        ' The browser launch is expected to be logged to the file named by STUBS_LOG, set before
        ' the click; the test polls every 100 ms for up to 5 seconds, since the launch may finish
        ' after the click returns.
        Dim log As String = Path.GetTempFileName()
        Environment.SetEnvironmentVariable("STUBS_LOG", log)
        OnUi(Sub() Toolbar.帮助HToolStripMenuItem.PerformClick())
        For i As Integer = 1 To 50
            If File.ReadAllText(log) <> "" Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal("IEXPLORE.EXE opens: http://www.vendor.example/dxs/", File.ReadAllText(log).Trim())
    End Sub

    <Fact>
    Public Sub FrmEnterTitlesAndShowsTheGifAndSwfWindows()
        OnUi(Sub()
                 ' The quoted path checks that FrmEnter strips the quotes to load the file but
                 ' keeps them in the title.
                 Dim quoted As String = """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "two-frames.gif") & """"
                 Dim gif As FrmGif = velleLor.My.MyProject.Forms.FrmGif
                 gif.FrmEnter(quoted)
                 Assert.True(gif.Visible)
                 Assert.Equal(quoted, gif.Text)
                 ' The two-frame gif is animatable, so the picture box can play it.
                 Assert.True(ImageAnimator.CanAnimate(gif.PictureBox1.Image))
                 gif.Dispose()
                 Dim swf As New FrmSwf
                 ' The swf window is only expected to take the name as its title and show itself.
                 swf.FrmEnter("movie.swf")
                 Assert.True(swf.Visible)
                 Assert.Equal("movie.swf", swf.Text)
                 swf.Dispose()
             End Sub)
    End Sub
End Class
