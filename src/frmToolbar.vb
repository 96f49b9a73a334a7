' Runs a floating, always-on-top toolbar that controls a separate drawing surface form: each
' button, list and tray-menu item sets a property or calls a method on that surface. Load creates
' the surface and links it back to the toolbar, fills the colour and width lists, and then applies
' settings read through ModuFunc. Each later pick is written back through ModuFunc.SaveSettings.
' Screen captures come from the clipboard after a Ctrl+PrintScreen keystroke and go either to a
' bitmap file or to clickable thumbnails in FPanel, whose context menu shows, saves or removes
' them. Minimizing, the tray icon and the window-state handler keep the visibility of the toolbar
' and the surface in step.
Option Strict Off
Option Explicit On 

Imports System.Runtime.InteropServices
Imports System.Resources
Public Class frmToolbar
	Inherits System.Windows.Forms.Form

	
	Dim sHelpText As String
	Private mbHelpDisplayed As Boolean = False
    Private mfrmMouseSurface As frmMouseSurface

    ''' <summary>
    ''' The form is closing, so the tray icon is disposed here and leaves the notification area.
    ''' This also happens when Load closes the form early.
    ''' </summary>
    Private Sub frmToolbar_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        NotifyIcon1.Dispose()

    End Sub

    Private Sub frmToolbar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Past the expiry date the notice is shown and the main form is closed, which ends the
        ' program before the drawing surface is created.
        If Today > CDate("2006-12-30") Then
            MessageBox.Show("感谢试用,此版本已经过期,请到 www.vendor.example 下载新版本", "velleLor 电教王", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
            Exit Sub
        End If

        ' The surface gets a reference back to the toolbar, and it must exist before FetchSettings
        ' runs, because FetchSettings writes pen settings straight into it.
        mfrmMouseSurface = New velleLor.frmMouseSurface
        mfrmMouseSurface.ToolbarForm = Me
        mfrmMouseSurface.Show()
        mfrmMouseSurface.TopMost = True
        mfrmMouseSurface.TopLevel = True
        Me.TopMost = True
        Me.Left = 0
        Me.Top = 0
        sHelpText = "Welcome to velleLor." & vbCrLf & vbCrLf

        ' The lists are filled before FetchSettings so that its SelectedItem assignments can find
        ' a matching item.
        FillCmbColor()
        FillCmbLine()
        FetchSettings()

        ' The freehand box gets the same 3D border that PbSelect uses to mark the chosen tool.
        ' pb1_Click does not run here.
        pb2.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
        LoadPbImage()
        ' An empty registration number makes ButShot_Click show the purchase prompt after each
        ' capture.
        ModuFunc.REGNO = ModuFunc.GetRegNo()
    End Sub

    ''' <summary>
    ''' This wraps mfrmMouseSurface, and the handlers below use both names for the same form.
    ''' Assigning a new value changes the surface that every handler drives.
    ''' </summary>
    Public Property MouseSurface() As frmMouseSurface
        Get
            Return mfrmMouseSurface
        End Get
        Set(ByVal Value As frmMouseSurface)
            mfrmMouseSurface = Value
        End Set
    End Property

#Region " Win32 Structures and Constants "

    <DllImport("gdi32.dll", EntryPoint:="BitBlt")> _
    Private Shared Function BitBlt(ByVal hdcDest As IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As IntPtr, ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As Integer) As Boolean
    End Function

    <DllImport("gdi32.dll", EntryPoint:="CreateDC")> _
    Private Shared Function CreateDC(ByVal lpszDriver As String, ByVal lpszDevice As String, ByVal lpszOutput As String, ByVal lpInitData As IntPtr) As IntPtr
    End Function

    <DllImport("kernel32", EntryPoint:="GetShortPathName")> _
    Private Shared Function GetShortPathName(ByVal lpszLongPath As String, ByVal lpszShortPath As String, ByVal cchBuffer As Long) As Long
    End Function

#End Region

    ''' <summary>
    ''' Showing the toolbar also sets WindowState to Normal. That raises frmToolbar_SizeChanged,
    ''' which makes both surfaces visible again.
    ''' </summary>
    Public Sub ShowMe(ByVal bolShow As Boolean)
        If bolShow Then
            Me.Visible = True
            Me.Show()
            Me.WindowState = FormWindowState.Normal
        Else
            Me.Visible = False
            Me.Hide()
        End If

    End Sub

#Region " Program Initialization "


    ''' <summary>
    ''' Both surface layers are made visible first so that the cleared surface is on screen even if
    ''' it had been hidden.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        MouseSurface.Visible = True
        MouseSurface.DrawingSurface.Visible = True
        MouseSurface.ClearAll()
    End Sub

#End Region

    Private Sub frmToolbar_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' SizeChanged can fire before Load has created the surface, and the surface is never
        ' created when Load closes the form early.
        If mfrmMouseSurface Is Nothing Then Exit Sub
        Select Case Me.WindowState
            Case FormWindowState.Normal
                MouseSurface.Visible = True
                MouseSurface.DrawingSurface.Visible = True
            ' Minimizing hides both surface layers and the toolbar itself. Only the tray icon or
            ' ShowMe bring them back, because restoring to Normal runs the branch above.
            Case FormWindowState.Minimized
                MouseSurface.Visible = False
                MouseSurface.DrawingSurface.Visible = False
                Me.Hide()
        End Select
    End Sub

    Private Sub ButMainMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButMainMenu.Click
        ' The button's own context menu opens 20 pixels below its top-left corner, just under the
        ' button.
        ButMainMenu.ContextMenuStrip.Show(ButMainMenu, 0, 20)
    End Sub

    Private Sub btnSaveScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveScreen.Click
        Dim bm As System.Drawing.Bitmap
        Dim dobj As IDataObject
        Dim fi As IO.FileInfo
        Dim sfd As SaveFileDialog
        Dim msg As String
        Try
            ' Creating the dialog can throw a SecurityException under partial trust. In that case
            ' the handler reports it and stops before anything is captured.
            sfd = New SaveFileDialog
        Catch ex As Security.SecurityException
            MsgBox("You are running in a partially trusted context. " & _
                "Unable to save the bitmap screen.")
            Exit Sub
        End Try

        With sfd
            .DefaultExt = ".bmp"
            .Filter = "Bitmaps (*.bmp)|*.bmp|All files|*.*"
            .FilterIndex = 1
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                msg = .FileName
                ' Clearing sfd does not end the With block, which keeps its own reference to the
                ' dialog.
                sfd = Nothing
                fi = New IO.FileInfo(msg)
                dobj = Nothing
                bm = Nothing

                Try
                    ' The toolbar is hidden while SendWait sends Ctrl+PrintScreen, which puts a
                    ' screen image on the clipboard. The Finally block shows the toolbar again
                    ' even when the clipboard read fails.
                    Me.Hide()
                    SendKeys.SendWait("^{PRTSC}")
                    dobj = Clipboard.GetDataObject
                Catch ex As System.Security.SecurityException
                    Dim msgtxt As String = "ChalkTalk does not have permission to access the Clipboard. "
                    msgtxt += "Unable to save the screen." & ControlChars.CrLf & ControlChars.CrLf
                    msgtxt += "This is probably because ChalkTalk was run from the Internet. "
                    msgtxt += "To enable this capability, copy ChalkTalk to a directory on your local file system."

                    MsgBox(msgtxt)
                Catch ex As Exception
                    MsgBox("Unable to save screen image. " & _
                     "Detailed error message follows:" & ControlChars.CrLf & ControlChars.CrLf & ex.ToString())
                Finally
                    Me.Show()
                End Try

                ' dobj stays Nothing when either Catch ran, so both failure paths end in the
                ' message below and bm stays Nothing.
                If dobj IsNot Nothing AndAlso dobj.GetDataPresent(System.Windows.Forms.DataFormats.Bitmap) Then
                    bm = CType(dobj.GetData(System.Windows.Forms.DataFormats.Bitmap), System.Drawing.Bitmap)
                Else
                    MsgBox("Unable to retrieve bitmap screen")
                End If

                Try
                    If bm Is Nothing Then Exit Sub
                    ' An existing file is deleted only once there is a capture to put in its place.
                    If fi.Exists Then
                        Kill(msg)
                    End If
                    ' The image is always written as BMP, whatever extension was typed into the
                    ' dialog.
                    bm.Save(msg, System.Drawing.Imaging.ImageFormat.Bmp)
                Catch ex As Exception
                    MsgBox("Unable to save screen image. " & _
                        "Detailed error message follows:" & ControlChars.CrLf & ControlChars.CrLf & ex.ToString())
                End Try
            End If
        End With

    End Sub

    ''' <summary>
    ''' Loads saved settings and pushes them into the surface and the lists. Numeric values go
    ''' through Val, so a missing or non-numeric entry becomes 0 and the fallbacks below apply.
    ''' </summary>
    Private Sub FetchSettings()
        Dim sColor As String
        Dim cColor As Color
        Dim lPenWidth As Integer
        Dim iPerc As Integer
        Dim sngPerc As Single

        '
        ' pen color
        '
        sColor = ModuFunc.GetSettingsA("PenColor", "Blue")
        ' Assigning SelectedItem fires cmbColor_SelectedIndexChanged when the name is one of the
        ' listed colours, which sets the pen colour and saves it again. A name outside the list
        ' leaves the selection empty.
        If sColor Is Nothing Then sColor = "Blue"
        cColor = Color.FromName(sColor)
        MouseSurface.PenColor = cColor
        mfrmMouseSurface.PenColor = cColor
        cmbColor.SelectedItem = sColor
        '
        ' pen width
        '
        lPenWidth = Val(ModuFunc.GetSettingsA("PenWidth", "5"))
        ' For an Integer, "= Nothing" tests for 0. A stored "abc" gives Val 0 and becomes width 6.
        ' The default "5" is kept, but it matches no list item (1, 2, 4, …, 50), so nothing is
        ' selected.
        If lPenWidth = Nothing Then lPenWidth = 6
        MouseSurface.PenWidth = lPenWidth
        cmbLineW.SelectedItem = lPenWidth
        '
        ' pen transparency
        '
        iPerc = Val(ModuFunc.GetSettingsA("PenTrans", "10"))
        If iPerc = Nothing Then iPerc = 10
        ' The stored value goes to PenTrans unscaled. Setting CmbTrans.Text to a value that
        ' matches one of its items runs CmbTrans_SelectedIndexChanged, which then sets PenTrans to
        ' that value times 25.
        MouseSurface.PenTrans = iPerc
        Me.CmbTrans.Text = iPerc
        '
        ' background color
        '
        sColor = ModuFunc.GetSettingsA("backColor", "Control")
        If sColor Is Nothing Then sColor = "Control"
        ' "Control" is handled separately because it names the system colour and is mapped to
        ' SystemColors.Control. Other names go through Color.FromName.
        If sColor = "Control" Then
            BackColor = System.Drawing.SystemColors.Control
        Else
            BackColor = Color.FromName(sColor)
        End If
        '
        ' background transparency
        '
        sngPerc = Val(ModuFunc.GetSettingsA("BackTrans", "10"))
        ' The background level belongs to the options dialog's list, not to the pen list above.
        ' A value that matches one of its items is selected there, which sets the opacity and
        ' saves "BackTrans" again.
        frmOption.CmbTrans.Text = CInt(sngPerc)

        If sngPerc < 4 Then sngPerc = 10
        ' Opacity is measured in tenths: 7 gives 0.7 and 10 gives 1.0. A stored level below 4 keeps
        ' the toolbar fully opaque, as in the options dialog.
        Opacity = sngPerc / 10
    End Sub
    Private Sub btnMinimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        NotifyIcon1.Dispose()
        End

    End Sub

    ''' <summary>
    ''' Every item is a known colour name, because both the owner-draw handler and the selection
    ''' handler turn the item text back into a Color with Color.FromName. The saved setting is the
    ''' same name.
    ''' </summary>
    Private Sub FillCmbColor()
        cmbColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbColor.DropDownStyle = ComboBoxStyle.DropDownList
        cmbColor.ItemHeight = 15
        cmbColor.BeginUpdate()
        cmbColor.Items.Clear()
        cmbColor.Items.Add("Blue")
        cmbColor.Items.Add("Red")
        cmbColor.Items.Add("DeepSkyBlue")
        cmbColor.Items.Add("Magenta")
        cmbColor.Items.Add("Yellow")
        cmbColor.Items.Add("Orange")
        cmbColor.Items.Add("HotPink")
        cmbColor.Items.Add("Fuchsia")
        cmbColor.Items.Add("Green")
        cmbColor.Items.Add("SpringGreen")
        cmbColor.Items.Add("Cyan")
        cmbColor.Items.Add("White")
        cmbColor.Items.Add("Black")
        cmbColor.Items.Add("Gray")
        cmbColor.EndUpdate()
        cmbColor.DropDownHeight = 250
    End Sub

    Private Sub cmbColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbColor.DrawItem

        ' Index is -1 when the edit area of an empty list is drawn, so there is no item to paint.
        If e.Index < 0 Then Exit Sub

        Dim rec As Rectangle = e.Bounds
        Dim gr As Graphics = e.Graphics

        If (e.State And DrawItemState.Selected) <> 0 Then
            gr.FillRectangle(SystemBrushes.Highlight, rec)
        Else
            gr.FillRectangle(SystemBrushes.Window, rec)
        End If

        Dim s As String = CStr(cmbColor.Items(e.Index))
        Dim cb As SolidBrush = New SolidBrush(Color.FromName(s))
        ' Shrinking the bounds by one pixel on each side leaves a thin band of highlight or window
        ' colour around the swatch. That band is what marks the selected item.
        rec.Inflate(-1, -1)
        gr.FillRectangle(cb, rec)
        cb.Dispose()

    End Sub

    Private Sub cmbColor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbColor.SelectedIndexChanged
        If cmbColor.SelectedIndex < 0 Then Exit Sub
        Dim str As String = CStr(cmbColor.Items.Item(cmbColor.SelectedIndex))
        MouseSurface.PenColor = Color.FromName(str)

        ' The colour name, not the Color value, is saved, and FetchSettings turns it back into a
        ' colour.
        ModuFunc.SaveSettings("PenColor", str)
    End Sub

    Private Sub FillCmbLine()
        cmbLineW.DrawMode = DrawMode.Normal
        cmbLineW.DropDownStyle = ComboBoxStyle.DropDownList
        cmbLineW.ItemHeight = 15
        cmbLineW.BeginUpdate()
        cmbLineW.Items.Clear()
        ' The list holds 1 and then every even number from 2 to 50, so 26 Integer items in all.
        ' FetchSettings matches saved widths against these values.
        cmbLineW.Items.Add(1)
        Dim i As Integer
        For i = 2 To 50 Step 2
            cmbLineW.Items.Add(i)
        Next
        cmbLineW.EndUpdate()

    End Sub

    Private Sub CmbLineW_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbLineW.DrawItem

        If e.Index < 0 Then Exit Sub

        Dim rec As Rectangle = e.Bounds
        Dim gr As Graphics = e.Graphics

        If (e.State And DrawItemState.Selected) <> 0 Then
            gr.FillRectangle(SystemBrushes.ControlLight, rec)
        Else
            gr.FillRectangle(SystemBrushes.Window, rec)
        End If

        Dim pen As Pen = New Pen(Color.Red, Val(cmbLineW.Items(e.Index)))
        ' Each row's height is the drop-down height divided by the item count. With height 106 and
        ' 26 items, h = CInt(4.07) = 4, so index 3 draws at y = CInt(12 + 2) = 14.
        Dim h As Integer = CInt(cmbLineW.DropDownHeight / cmbLineW.Items.Count)
        Dim y As Integer = CInt(e.Index * h + h / 2)

        gr.DrawLine(pen, 1, y, 25, y)
    End Sub

    Private Sub cmbLineW_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLineW.SelectedIndexChanged
        If MouseSurface Is Nothing Then Exit Sub
        Dim i As Integer = Val(cmbLineW.Items.Item(cmbLineW.SelectedIndex))
        MouseSurface.PenWidth = i

        ' The same number also sets the text size, so picking width 20 also makes typed text size
        ' 20.
        MouseSurface.TxtFontSize = i
        DrawLineWidth(CShort(i))
        ModuFunc.SaveSettings("PenWidth", i.ToString())
    End Sub

    Private Sub DrawLineWidth(ByVal value As Short)
        Dim pen As Pen = New Pen(Color.Black, value)
    End Sub

#Region " Form Drag Handlers "
    Dim bMouseDown As Boolean
    Dim pntMousePosition As Point

    Private Sub frmToolbar_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' The cursor offset inside the form is kept so that dragging moves the form by the mouse's
        ' travel.
        bMouseDown = True
        pntMousePosition.X = e.X
        pntMousePosition.Y = e.Y

    End Sub

    Private Sub frmToolbar_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        bMouseDown = False
    End Sub

    Private bMoving As Boolean

    Private Sub frmToolbar_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' bMoving stops a MouseMove raised while the form is being repositioned from starting a
        ' second move.
        If bMoving Then Exit Sub
        If bMouseDown Then
            bMoving = True
            ' The new position is the old position plus the mouse's travel from the press point.
            ' With the form at (100, 50), a press at (10, 5) and the mouse now at (30, 8), the
            ' form moves to (120, 53).
            Dim newX As Integer = Me.Location.X + e.X - pntMousePosition.X
            Dim newY As Integer = Me.Location.Y + e.Y - pntMousePosition.Y

            Me.SetDesktopLocation(newX, newY)
            bMoving = False
        End If
    End Sub

#End Region
    Private Sub ButBw_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Butbw.Click
        MouseSurface.Visible = True
        MouseSurface.DrawingSurface.Visible = True
        ' Tag cycles the background style 0 → 1 → 2 → 0 on each click. With Option Strict Off, an
        ' unset Tag compares equal to 0, so the first click gives style 1.
        If Butbw.Tag = 0 Then
            mfrmMouseSurface.SetBackStyle(1)
            Butbw.Tag = 1
        ElseIf Butbw.Tag = 1 Then
            mfrmMouseSurface.SetBackStyle(2)
            Butbw.Tag = 2
        Else
            mfrmMouseSurface.SetBackStyle(0)
            Butbw.Tag = 0
        End If
        Me.TopMost = True
    End Sub

#Region "   Pop Up Menu "


#End Region

    Private Sub ButTog_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Hiding only hides MouseSurface. The DrawingSurface layer keeps whatever visibility it
        ' had.
        If MouseSurface.Visible = False Then
            MouseSurface.Visible = True
            MouseSurface.DrawingSurface.Visible = True
        Else
            MouseSurface.Visible = False
        End If

        Me.TopMost = True
    End Sub

    Private Sub ButEarse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButEarse.Click
        MouseSurface.CurrentDrawingMode = frmMouseSurface.DrawingMode.Rubber
    End Sub

    Private Sub ButShot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButShot.Click

        ' Each capture becomes a 60-pixel-high thumbnail stretched to the panel width less 24. Its
        ' context menu and mouse handlers make it clickable and let it be shown, saved or removed
        ' later.
        Dim bm As PictureBox = New PictureBox
        bm.Width = FPanel.Width - 24
        bm.Height = 60
        bm.SizeMode = PictureBoxSizeMode.StretchImage
        bm.Cursor = System.Windows.Forms.Cursors.Hand
        bm.ContextMenuStrip = Cms_Pic
        AddHandler bm.Click, AddressOf PicShot_Click
        AddHandler bm.MouseUp, AddressOf PicShot_MouseUp
        AddHandler bm.MouseDown, AddressOf PicShot_MouseDown
        ' The same hide, Ctrl+PrintScreen and clipboard-read sequence as btnSaveScreen_Click is
        ' used. Here the toolbar is shown again right away, before the clipboard is read.
        Me.Hide()
        SendKeys.SendWait("^{PRTSC}")
        Me.Show()
        Dim dobj As IDataObject = Clipboard.GetDataObject


        If dobj.GetDataPresent(System.Windows.Forms.DataFormats.Bitmap) Then
            bm.Image = CType(dobj.GetData(System.Windows.Forms.DataFormats.Bitmap), System.Drawing.Bitmap)
        Else
            MsgBox("获取屏幕快照出错。")
            bm = Nothing
            Exit Sub
        End If

        ' The thumbnail is added only after a bitmap was found. On failure the handlers stay
        ' attached to a PictureBox that is never added.
        FPanel.Controls.Add(bm)
        If ModuFunc.REGNO = "" Then
            Dim r As Integer = MessageBox.Show("欢迎购买正式版!(正试版无此提示)." & vbCrLf & vbCrLf & "欲了解购买信息,现在就查看 www.vendor.example ?", "感谢试用eKing电教王", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            If r = Windows.Forms.DialogResult.Yes Then
                Dim sUrl As String = "http://www.vendor.example/dxs/"
                ModuFunc.OpenUrl(sUrl)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clicking a thumbnail clears the surface and draws the captured image on it. Both forms are
    ''' set topmost so the toolbar stays reachable.
    ''' </summary>
    Private Sub PicShot_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim s As PictureBox = CType(sender, PictureBox)
        MouseSurface.ClearAll()
        MouseSurface.DrawImage(s.Image)
        MouseSurface.TopMost = True
        Me.TopMost = True
    End Sub

    Private Sub PicShot_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Only a right-button release records the thumbnail, and the context menu items below act
        ' on RclickPic.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            RclickPic = CType(sender, PictureBox)
        End If
        Dim dc As Graphics
        Dim pb As PictureBox = CType(sender, PictureBox)
        dc = pb.CreateGraphics
        ' The white outline replaces the blue one drawn on press. It is drawn through
        ' CreateGraphics, so the next repaint of the box removes it.
        dc.DrawRectangle(Pens.White, 0, 0, pb.Width - 1, pb.Height - 1)
        dc.Dispose()

    End Sub

    Private Sub PicShot_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim dc As Graphics
        Dim pb As PictureBox = CType(sender, PictureBox)
        dc = pb.CreateGraphics
        dc.DrawRectangle(Pens.Blue, 0, 0, pb.Width - 1, pb.Height - 1)
        dc.Dispose()

    End Sub

    Private Sub ButPickColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Each click turns the timer on or off.
        tmr.Enabled = Not (tmr.Enabled)
    End Sub

    Private Sub 显示PToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 显示PToolStripMenuItem.Click
        MouseSurface.ClearAll()
        MouseSurface.DrawImage(RclickPic.Image)
    End Sub

    Private Sub 保存为SToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 保存为SToolStripMenuItem.Click


        SaveFileDialog1.Filter = "*.jpg|*.jpg|*.bmp|*.bmp|*.gif|*.gif|*.png|*.png"
        SaveFileDialog1.Title = "保存为"
        ' A cancelled dialog keeps the name of the last save, so only OK goes on.
        If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        Dim s As String
        s = SaveFileDialog1.FileName
        If s = "" Then Exit Sub
        If RclickPic IsNot Nothing Then
            ' The type comes from the text after the last dot, in lower case. "shot.PNG" gives
            ' "png". "shot" has no dot, so LastIndexOf returns -1, the whole name becomes stype,
            ' and the image is saved as BMP.
            Dim stype As String = s.Substring(s.LastIndexOf(".") + 1).ToLower
            Select Case stype
                Case "jpg", "jpeg"
                    RclickPic.Image.Save(s, System.Drawing.Imaging.ImageFormat.Jpeg)
                Case "gif"
                    RclickPic.Image.Save(s, System.Drawing.Imaging.ImageFormat.Gif)
                Case "bmp"
                    RclickPic.Image.Save(s, System.Drawing.Imaging.ImageFormat.Bmp)
                Case "png"
                    RclickPic.Image.Save(s, System.Drawing.Imaging.ImageFormat.Png)
                Case Else
                    RclickPic.Image.Save(s, System.Drawing.Imaging.ImageFormat.Bmp)
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Holds the thumbnail most recently released with the right button. The show, save and delete
    ''' menu items read it, and delete sets it back to Nothing.
    ''' </summary>
    Dim RclickPic As PictureBox

    Private Sub 删除DToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 删除DToolStripMenuItem.Click
        FPanel.Controls.Remove(RclickPic)
        ' The picture stays undisposed, as the surface may still draw it.
        RclickPic.Dispose()
        RclickPic = Nothing
    End Sub

    Private Sub ButOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOpen.Click

       
        ' The name is cleared first because the dialog result is not checked. A cancel leaves
        ' FileName empty, and the check below exits.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "所有支持文件|*.ppt;*.jpg;*.bmp;*.png;*.gif;*.swf;*.mp3;*.rm;*.wma;*.rmvb;*.wmv" + _
                                  "|幻灯片文件 *.ppt|*.ppt" + _
                                  "|图片文件 *.jpg;*.bmp;*.gif;*.png|*.jpg;*.bmp;*.gif;*.png" + _
                                  "|Flash影片 *.swf|*.swf" + _
                                  "|影音文件 *.mp3;rm;wma;rmvb;wmv|*.mp3;*.rm;*.wma;*.rmvb;*.wmv" + _
                                  "|所有文件 *.*|*.*"
        OpenFileDialog1.Title = "打开文件"
        OpenFileDialog1.ShowDialog()
        Dim s As String
        s = OpenFileDialog1.FileName
        If s = "" Then Exit Sub
        Dim sPath As String = s
        ' The quoted copy goes to external programs as a single argument, while sPath stays
        ' unquoted for loading bitmaps and reading the extension.
        s = """" & s & """"
        Dim stype As String = sPath.Substring(sPath.LastIndexOf(".") + 1).ToLower
        Dim OpenedBit As Bitmap

        Select Case stype
            Case "ppt" '打开幻灯
                Diagnostics.Process.Start("POWERPNT.EXE", s)

            Case "jpeg", "bmp", "png", "jpg" '打开图片
                MouseSurface.DrawImage(New Bitmap(sPath))
            Case "gif"
                OpenedBit = New Bitmap(sPath)
                ' Animated GIFs go to FrmGif with the quoted path. Still GIFs are drawn on the
                ' surface like other images, and only this branch makes the surface visible
                ' afterwards.
                If ImageAnimator.CanAnimate(OpenedBit) Then
                    FrmGif.FrmEnter(s)
                Else : MouseSurface.DrawImage(New Bitmap(sPath))
                End If
                OpenedBit.Dispose()
                MouseSurface.Visible = True
                MouseSurface.DrawingSurface.Visible = True
            Case "swf" '打开flash
                Diagnostics.Process.Start("IEXPLORE.EXE", s)
            ' Media files start through Process.Start with the quoted path and no program name.
            ' Extensions not listed in any Case do nothing.
            Case "mp3", "wav", "rm", "rmvb", "wmv", "wma" '按音视频
                Diagnostics.Process.Start(s)
            Case Else
        End Select

    End Sub

    Private Sub CmbTrans_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbTrans.SelectedIndexChanged

        If MouseSurface Is Nothing Then Exit Sub
        ' The list value is scaled by 25, so "4" gives PenTrans 100. The setting stores the list
        ' text "4", not the product.
        MouseSurface.PenTrans = Val(CmbTrans.Text) * 25
        ModuFunc.SaveSettings("PenTrans", CmbTrans.Text)

    End Sub

    Private Sub NotifyIcon1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseClick
 
        ' A left click toggles the toolbar. Restoring sets WindowState to Normal, and through
        ' SizeChanged that also shows both surfaces again. Any other button opens the tray menu.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If Me.Visible = False Then
                Me.Show()
                Me.Visible = True
                Me.WindowState = FormWindowState.Normal
                Me.TopMost = True
            Else
                Me.Hide()
                Me.Visible = False
                Me.TopMost = True
            End If
        Else
            NotifyIcon1.ContextMenuStrip.Show()
        End If

    End Sub

    Private Sub LoadPbImage()

        ' Each tool box gets the ImageList image whose key matches the tool Tag that pb1_Click
        ' switches on.
        pb1.Image = Me.ImageList1.Images.Item("point")
        pb2.Image = Me.ImageList1.Images.Item("freehand")
        pb3.Image = Me.ImageList1.Images.Item("line")
        pb4.Image = Me.ImageList1.Images.Item("arrow")
        pb5.Image = Me.ImageList1.Images.Item("rect")
        pb6.Image = Me.ImageList1.Images.Item("rectf")
        pb7.Image = Me.ImageList1.Images.Item("elli")
        pb8.Image = Me.ImageList1.Images.Item("ellif")
        pb9.Image = Me.ImageList1.Images.Item("a")

        Dim i As Integer
        Dim pb As PictureBox
        ' The boxes are found by name, "pb1" to "pb9", among the form's direct controls. A box
        ' placed inside another container would not be found here or in PbSelect.
        For i = 1 To 9
            pb = CType(Me.Controls.Item("pb" & i), PictureBox)
            pb.BackColor = ButOpen.BackColor
        Next
    End Sub

    ''' <summary>
    ''' One handler serves all nine tool boxes, and the box's Tag picks the tool. Each pick first
    ''' turns off text input and the font button, and only the "a" case turns them back on.
    ''' </summary>
    Private Sub pb1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pb9.Click, pb8.Click, pb7.Click, pb6.Click, pb5.Click, _
        pb4.Click, pb3.Click, pb2.Click, pb1.Click

        Dim s As PictureBox = CType(sender, PictureBox)
        PbSelect(s)
        Me.ButFont.Enabled = False

        MouseSurface.InputText = False
        Select Case s.Tag
            ' The pointer tool hides both surface layers so that mouse input reaches the windows
            ' underneath.
            Case "point"
                MouseSurface.Visible = False
                MouseSurface.DrawingSurface.Visible = False
            Case "freehand"
                MouseSurface.Visible = True
                MouseSurface.DrawingSurface.Visible = True
                MouseSurface.CurrentDrawingMode = velleLor.frmMouseSurface.DrawingMode.FreeHand
                MouseSurface.StartCap = System.Drawing.Drawing2D.LineCap.NoAnchor
                MouseSurface.EndCap = System.Drawing.Drawing2D.LineCap.NoAnchor
                ' The pen cursor is loaded from an embedded resource named "redpen.ico" that is
                ' looked up relative to this form's type.
                MouseSurface.PenCursor = New Cursor(Me.GetType, "redpen.ico")
            Case "line"
                MouseSurface.Visible = True
                MouseSurface.DrawingSurface.Visible = True
                MouseSurface.CurrentDrawingMode = velleLor.frmMouseSurface.DrawingMode.Line
                MouseSurface.StartCap = System.Drawing.Drawing2D.LineCap.NoAnchor
                MouseSurface.EndCap = System.Drawing.Drawing2D.LineCap.NoAnchor
                MouseSurface.PenCursor = New Cursor(Me.GetType, "redpen.ico")
            Case "arrow"
                MouseSurface.Visible = True
                MouseSurface.DrawingSurface.Visible = True
                MouseSurface.CurrentDrawingMode = velleLor.frmMouseSurface.DrawingMode.Line
                MouseSurface.StartCap = System.Drawing.Drawing2D.LineCap.NoAnchor
                ' The arrow tool is the line mode with an arrow cap at the end point only.
                MouseSurface.EndCap = System.Drawing.Drawing2D.LineCap.ArrowAnchor
                MouseSurface.PenCursor = New Cursor(Me.GetType, "redpen.ico")
            Case "rect"
                MouseSurface.Visible = True
                MouseSurface.DrawingSurface.Visible = True
                MouseSurface.CurrentDrawingMode = velleLor.frmMouseSurface.DrawingMode.Rectangle
                MouseSurface.BolFill = False
                MouseSurface.PenCursor = New Cursor(Me.GetType, "redpen.ico")
            Case "rectf"
                MouseSurface.Visible = True
                MouseSurface.DrawingSurface.Visible = True
                MouseSurface.CurrentDrawingMode = velleLor.frmMouseSurface.DrawingMode.Rectangle
                MouseSurface.BolFill = True
                MouseSurface.PenCursor = New Cursor(Me.GetType, "redpen.ico")
            Case "elli"
                MouseSurface.Visible = True
                MouseSurface.DrawingSurface.Visible = True
                MouseSurface.CurrentDrawingMode = velleLor.frmMouseSurface.DrawingMode.Ellipse
                MouseSurface.BolFill = False
                MouseSurface.PenCursor = New Cursor(Me.GetType, "redpen.ico")
            Case "ellif"
                MouseSurface.Visible = True
                MouseSurface.DrawingSurface.Visible = True
                MouseSurface.CurrentDrawingMode = velleLor.frmMouseSurface.DrawingMode.Ellipse
                MouseSurface.BolFill = True
                MouseSurface.PenCursor = New Cursor(Me.GetType, "redpen.ico")
            Case "a"
                ButFont.Enabled = True

                MouseSurface.DrawingSurface.Visible = True
                MouseSurface.DrawingSurface.TopMost = True
                MouseSurface.TopMost = True
                MouseSurface.Visible = True
                ' Choosing the text tool always resets the font to bold size 17. A font picked
                ' earlier in the font dialog stays in mTxtFont and comes back only through
                ' ButFont.
                MouseSurface.TxtFont = New Font("宋体", 17, FontStyle.Bold)
                MouseSurface.PenCursor = System.Windows.Forms.Cursors.IBeam
                MouseSurface.InputText = True
                MouseSurface.CurrentDrawingMode = velleLor.frmMouseSurface.DrawingMode.Text
            Case "font"
            Case Else
        End Select
        Me.TopMost = True
        Me.TopLevel = True

    End Sub

    Private Sub pb1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pb9.MouseEnter, pb8.MouseEnter, pb7.MouseEnter, pb6.MouseEnter, pb5.MouseEnter, pb4.MouseEnter, pb3.MouseEnter, pb2.MouseEnter, pb1.MouseEnter
        Dim pb As PictureBox = CType(sender, PictureBox)
        ' The hover colour is a light gray with alpha 150, so it is partly transparent.
        pb.BackColor = Color.FromArgb(150, 224, 224, 224)

    End Sub

    Private Sub pb1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pb9.MouseLeave, pb8.MouseLeave, pb7.MouseLeave, pb6.MouseLeave, pb5.MouseLeave, pb4.MouseLeave, pb3.MouseLeave, pb2.MouseLeave, pb1.MouseLeave
        Dim pb As PictureBox = CType(sender, PictureBox)
        ' Leaving restores the form's BackColor, and that includes the selected tool's box.
        ' PbSelect uses ButOpen's colour instead.
        pb.BackColor = Me.BackColor
    End Sub

    Private Sub PbSelect(ByVal PicBox As PictureBox)

        PicBox.BorderStyle = BorderStyle.Fixed3D
        Dim i As Integer
        Dim pb As PictureBox

        ' All nine boxes are reset to a plain border and ButOpen's background, and then only the
        ' chosen box gets the 3D border and the opaque light gray.
        For i = 1 To 9
            pb = CType(Me.Controls.Item("pb" & i), PictureBox)
            pb.BorderStyle = BorderStyle.FixedSingle
            pb.BackColor = ButOpen.BackColor

        Next
        PicBox.BorderStyle = BorderStyle.Fixed3D
        PicBox.BackColor = Color.FromArgb(255, 230, 230, 230)


    End Sub

    Private Sub PbLeave(ByVal pb As PictureBox)

        ' Only a box without the 3D selection border is reset. The red outline is drawn straight
        ' onto the control and lasts until its next repaint.
        If pb.BorderStyle <> BorderStyle.Fixed3D Then
            pb.BackColor = Me.BackColor
            pb.BorderStyle = BorderStyle.FixedSingle
            Dim dc As Graphics
            dc = pb.CreateGraphics
            dc.DrawRectangle(Pens.Red, 0, 0, pb.Width - 1, pb.Height - 1)
        End If
    End Sub

    Private Sub 显示ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 显示ToolStripMenuItem.Click
        Me.Show()
        Me.TopMost = True
    End Sub

    Private Sub 切换到桌面ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 切换到桌面ToolStripMenuItem.Click
        MouseSurface.Visible = False
        MouseSurface.DrawingSurface.Visible = False

    End Sub

    ''' <summary>
    ''' The input layer is hidden while the drawing layer stays visible, so the drawing stays on
    ''' screen over the desktop.
    ''' </summary>
    Private Sub 切换到桌面但保留画板图ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 切换到桌面但保留画板图ToolStripMenuItem.Click
        MouseSurface.Visible = False
        MouseSurface.DrawingSurface.Visible = True
    End Sub

    Private Sub 切换到画板ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 切换到画板ToolStripMenuItem.Click
        MouseSurface.Visible = True
        MouseSurface.DrawingSurface.Visible = True

    End Sub

    Private Sub 退出ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出ToolStripMenuItem.Click
        ' The tray icon is disposed before Application.Exit so that it leaves the notification
        ' area.
        NotifyIcon1.Dispose()
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Holds the last font taken from the font dialog and seeds the dialog the next time it opens.
    ''' </summary>
    Dim mTxtFont As New Font("宋体", 17)

    Private Sub ButFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButFont.Click
        FontDialog1.Font = mTxtFont
        ' The dialog result is not checked. A cancel leaves FontDialog1.Font as it was assigned
        ' above, so the previous font is applied again.
        FontDialog1.ShowDialog()
        mTxtFont = FontDialog1.Font
        MouseSurface.TxtFont = mTxtFont
    End Sub

    Private Sub 注册RToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 注册RToolStripMenuItem.Click
        ' The dialog is made topmost so that it opens above the toolbar, which is itself topmost.
        frmReg.TopMost = True
        frmReg.TopLevel = True
        frmReg.ShowDialog()
    End Sub

    Private Sub 关于AToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 关于AToolStripMenuItem.Click
        FrmAbout.TopMost = True
        FrmAbout.TopLevel = True
        FrmAbout.ShowDialog()
    End Sub

    Private Sub 帮助HToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 帮助HToolStripMenuItem.Click
        ' The help item and the update-check item below open the same page through
        ' ModuFunc.OpenUrl.
        ModuFunc.OpenUrl("http://www.vendor.example/dxs/")
    End Sub

    Private Sub 检查最新升级UToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 检查最新升级UToolStripMenuItem.Click
        ModuFunc.OpenUrl("http://www.vendor.example/dxs/")
    End Sub

    Private Sub 选项OToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 选项OToolStripMenuItem.Click
        ' The options dialog is the same frmOption whose CmbTrans FetchSettings fills with the
        ' stored background level.
        frmOption.TopMost = True
        frmOption.TopLevel = True
        frmOption.ShowDialog()
    End Sub
End Class
