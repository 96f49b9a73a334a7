<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmToolbar
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmToolbar))
        Me.btnSaveScreen = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ButMainMenu = New System.Windows.Forms.Button
        Me.Cms_main = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.选项OToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.帮助HToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.注册RToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.检查最新升级UToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.关于AToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.FPanel = New System.Windows.Forms.FlowLayoutPanel
        Me.ButEarse = New System.Windows.Forms.Button
        Me.Butbw = New System.Windows.Forms.Button
        Me.ButShot = New System.Windows.Forms.Button
        Me.cmbColor = New System.Windows.Forms.ComboBox
        Me.cmbLineW = New System.Windows.Forms.ComboBox
        Me.tmr = New System.Windows.Forms.Timer(Me.components)
        Me.Cms_Pic = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.显示PToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.保存为SToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.删除DToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ButOpen = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.CmbTrans = New System.Windows.Forms.ComboBox
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.Cms_Notify = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.显示ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.切换到桌面ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.切换到桌面但保留画板图ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.切换到画板ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.退出ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.pb1 = New System.Windows.Forms.PictureBox
        Me.pb2 = New System.Windows.Forms.PictureBox
        Me.pb3 = New System.Windows.Forms.PictureBox
        Me.pb4 = New System.Windows.Forms.PictureBox
        Me.pb8 = New System.Windows.Forms.PictureBox
        Me.pb7 = New System.Windows.Forms.PictureBox
        Me.pb6 = New System.Windows.Forms.PictureBox
        Me.pb5 = New System.Windows.Forms.PictureBox
        Me.pb9 = New System.Windows.Forms.PictureBox
        Me.ButFont = New System.Windows.Forms.Button
        Me.ButHs = New System.Windows.Forms.Button
        Me.Cms_main.SuspendLayout()
        Me.FPanel.SuspendLayout()
        Me.Cms_Pic.SuspendLayout()
        Me.Cms_Notify.SuspendLayout()
        CType(Me.pb1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSaveScreen
        '
        Me.btnSaveScreen.BackColor = System.Drawing.SystemColors.Control
        Me.btnSaveScreen.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.btnSaveScreen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaveScreen.Image = CType(resources.GetObject("btnSaveScreen.Image"), System.Drawing.Image)
        Me.btnSaveScreen.Location = New System.Drawing.Point(59, 111)
        Me.btnSaveScreen.Name = "btnSaveScreen"
        Me.btnSaveScreen.Size = New System.Drawing.Size(24, 23)
        Me.btnSaveScreen.TabIndex = 37
        Me.btnSaveScreen.UseVisualStyleBackColor = False
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnClear.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClear.ImageIndex = 16
        Me.btnClear.ImageList = Me.ImageList1
        Me.btnClear.Location = New System.Drawing.Point(5, 111)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(24, 23)
        Me.btnClear.TabIndex = 36
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "freehand")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "rect")
        Me.ImageList1.Images.SetKeyName(3, "rectf")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "line")
        Me.ImageList1.Images.SetKeyName(6, "elli")
        Me.ImageList1.Images.SetKeyName(7, "ellif")
        Me.ImageList1.Images.SetKeyName(8, "arrow")
        Me.ImageList1.Images.SetKeyName(9, "bw")
        Me.ImageList1.Images.SetKeyName(10, "opem")
        Me.ImageList1.Images.SetKeyName(11, "")
        Me.ImageList1.Images.SetKeyName(12, "a")
        Me.ImageList1.Images.SetKeyName(13, "")
        Me.ImageList1.Images.SetKeyName(14, "earse")
        Me.ImageList1.Images.SetKeyName(15, "shot")
        Me.ImageList1.Images.SetKeyName(16, "new")
        Me.ImageList1.Images.SetKeyName(17, "font")
        Me.ImageList1.Images.SetKeyName(18, "POINT")
        Me.ImageList1.Images.SetKeyName(19, "Icon1.ico")
        '
        'ButMainMenu
        '
        Me.ButMainMenu.BackColor = System.Drawing.SystemColors.Control
        Me.ButMainMenu.ContextMenuStrip = Me.Cms_main
        Me.ButMainMenu.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.ButMainMenu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButMainMenu.ForeColor = System.Drawing.Color.Black
        Me.ButMainMenu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButMainMenu.ImageIndex = 11
        Me.ButMainMenu.ImageList = Me.ImageList1
        Me.ButMainMenu.Location = New System.Drawing.Point(5, 138)
        Me.ButMainMenu.Name = "ButMainMenu"
        Me.ButMainMenu.Size = New System.Drawing.Size(51, 22)
        Me.ButMainMenu.TabIndex = 35
        Me.ButMainMenu.Text = "菜单"
        Me.ButMainMenu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButMainMenu.UseVisualStyleBackColor = False
        '
        'Cms_main
        '
        Me.Cms_main.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.选项OToolStripMenuItem, Me.帮助HToolStripMenuItem, Me.注册RToolStripMenuItem, Me.检查最新升级UToolStripMenuItem, Me.关于AToolStripMenuItem})
        Me.Cms_main.Name = "Cms_main"
        Me.Cms_main.Size = New System.Drawing.Size(161, 114)
        '
        '选项OToolStripMenuItem
        '
        Me.选项OToolStripMenuItem.Name = "选项OToolStripMenuItem"
        Me.选项OToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.选项OToolStripMenuItem.Text = "选项(&O)"
        '
        '帮助HToolStripMenuItem
        '
        Me.帮助HToolStripMenuItem.Name = "帮助HToolStripMenuItem"
        Me.帮助HToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.帮助HToolStripMenuItem.Text = "帮助(&H)"
        '
        '注册RToolStripMenuItem
        '
        Me.注册RToolStripMenuItem.Name = "注册RToolStripMenuItem"
        Me.注册RToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.注册RToolStripMenuItem.Text = "注册(&R)"
        '
        '检查最新升级UToolStripMenuItem
        '
        Me.检查最新升级UToolStripMenuItem.Name = "检查最新升级UToolStripMenuItem"
        Me.检查最新升级UToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.检查最新升级UToolStripMenuItem.Text = "检查最新升级(&U)"
        '
        '关于AToolStripMenuItem
        '
        Me.关于AToolStripMenuItem.Name = "关于AToolStripMenuItem"
        Me.关于AToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.关于AToolStripMenuItem.Text = "关于(&A)"
        '
        'FPanel
        '
        Me.FPanel.AutoScroll = True
        Me.FPanel.BackColor = System.Drawing.Color.Transparent
        Me.FPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FPanel.Controls.Add(Me.ButEarse)
        Me.FPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FPanel.Location = New System.Drawing.Point(3, 166)
        Me.FPanel.Margin = New System.Windows.Forms.Padding(5, 3, 3, 3)
        Me.FPanel.Name = "FPanel"
        Me.FPanel.Size = New System.Drawing.Size(107, 185)
        Me.FPanel.TabIndex = 42
        '
        'ButEarse
        '
        Me.ButEarse.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ButEarse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButEarse.Image = CType(resources.GetObject("ButEarse.Image"), System.Drawing.Image)
        Me.ButEarse.Location = New System.Drawing.Point(3, 3)
        Me.ButEarse.Name = "ButEarse"
        Me.ButEarse.Size = New System.Drawing.Size(24, 22)
        Me.ButEarse.TabIndex = 51
        Me.ButEarse.UseVisualStyleBackColor = False
        Me.ButEarse.Visible = False
        '
        'Butbw
        '
        Me.Butbw.BackColor = System.Drawing.SystemColors.Control
        Me.Butbw.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.Butbw.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Butbw.ImageIndex = 9
        Me.Butbw.ImageList = Me.ImageList1
        Me.Butbw.Location = New System.Drawing.Point(86, 111)
        Me.Butbw.Name = "Butbw"
        Me.Butbw.Size = New System.Drawing.Size(24, 23)
        Me.Butbw.TabIndex = 48
        Me.Butbw.Tag = "0"
        Me.Butbw.UseVisualStyleBackColor = False
        '
        'ButShot
        '
        Me.ButShot.BackColor = System.Drawing.SystemColors.Control
        Me.ButShot.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButShot.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButShot.ImageIndex = 15
        Me.ButShot.ImageList = Me.ImageList1
        Me.ButShot.Location = New System.Drawing.Point(86, 138)
        Me.ButShot.Name = "ButShot"
        Me.ButShot.Size = New System.Drawing.Size(24, 22)
        Me.ButShot.TabIndex = 52
        Me.ButShot.Text = "Shot"
        Me.ButShot.UseVisualStyleBackColor = False
        '
        'cmbColor
        '
        Me.cmbColor.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbColor.FormattingEnabled = True
        Me.cmbColor.Location = New System.Drawing.Point(5, 85)
        Me.cmbColor.Name = "cmbColor"
        Me.cmbColor.Size = New System.Drawing.Size(50, 20)
        Me.cmbColor.TabIndex = 54
        '
        'cmbLineW
        '
        Me.cmbLineW.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmbLineW.FormattingEnabled = True
        Me.cmbLineW.Location = New System.Drawing.Point(59, 85)
        Me.cmbLineW.Name = "cmbLineW"
        Me.cmbLineW.Size = New System.Drawing.Size(50, 20)
        Me.cmbLineW.TabIndex = 55
        '
        'Cms_Pic
        '
        Me.Cms_Pic.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.显示PToolStripMenuItem, Me.保存为SToolStripMenuItem, Me.删除DToolStripMenuItem})
        Me.Cms_Pic.Name = "Cms_Pic"
        Me.Cms_Pic.Size = New System.Drawing.Size(125, 70)
        '
        '显示PToolStripMenuItem
        '
        Me.显示PToolStripMenuItem.Name = "显示PToolStripMenuItem"
        Me.显示PToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.显示PToolStripMenuItem.Text = "显示(&P)"
        '
        '保存为SToolStripMenuItem
        '
        Me.保存为SToolStripMenuItem.Name = "保存为SToolStripMenuItem"
        Me.保存为SToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.保存为SToolStripMenuItem.Text = "保存为(&S)"
        '
        '删除DToolStripMenuItem
        '
        Me.删除DToolStripMenuItem.Name = "删除DToolStripMenuItem"
        Me.删除DToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.删除DToolStripMenuItem.Text = "删除(&D)"
        '
        'ButOpen
        '
        Me.ButOpen.BackColor = System.Drawing.SystemColors.Control
        Me.ButOpen.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.ButOpen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButOpen.ImageIndex = 10
        Me.ButOpen.ImageList = Me.ImageList1
        Me.ButOpen.Location = New System.Drawing.Point(32, 111)
        Me.ButOpen.Name = "ButOpen"
        Me.ButOpen.Size = New System.Drawing.Size(24, 23)
        Me.ButOpen.TabIndex = 56
        Me.ButOpen.UseVisualStyleBackColor = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'CmbTrans
        '
        Me.CmbTrans.BackColor = System.Drawing.Color.White
        Me.CmbTrans.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbTrans.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmbTrans.FormattingEnabled = True
        Me.CmbTrans.Items.AddRange(New Object() {"10", "9", "8", "7", "6", "5", "4", "3", "2", "1"})
        Me.CmbTrans.Location = New System.Drawing.Point(59, 59)
        Me.CmbTrans.Name = "CmbTrans"
        Me.CmbTrans.Size = New System.Drawing.Size(50, 20)
        Me.CmbTrans.TabIndex = 57
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.Cms_Notify
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "NotifyIcon1"
        Me.NotifyIcon1.Visible = True
        '
        'Cms_Notify
        '
        Me.Cms_Notify.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.显示ToolStripMenuItem, Me.切换到桌面ToolStripMenuItem, Me.切换到桌面但保留画板图ToolStripMenuItem, Me.切换到画板ToolStripMenuItem, Me.退出ToolStripMenuItem})
        Me.Cms_Notify.Name = "Cms_Notify"
        Me.Cms_Notify.Size = New System.Drawing.Size(215, 114)
        '
        '显示ToolStripMenuItem
        '
        Me.显示ToolStripMenuItem.Name = "显示ToolStripMenuItem"
        Me.显示ToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.显示ToolStripMenuItem.Text = "显示"
        '
        '切换到桌面ToolStripMenuItem
        '
        Me.切换到桌面ToolStripMenuItem.Name = "切换到桌面ToolStripMenuItem"
        Me.切换到桌面ToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.切换到桌面ToolStripMenuItem.Text = "切换到桌面"
        '
        '切换到桌面但保留画板图ToolStripMenuItem
        '
        Me.切换到桌面但保留画板图ToolStripMenuItem.Name = "切换到桌面但保留画板图ToolStripMenuItem"
        Me.切换到桌面但保留画板图ToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.切换到桌面但保留画板图ToolStripMenuItem.Text = "切换到桌面但保留画板图像"
        '
        '切换到画板ToolStripMenuItem
        '
        Me.切换到画板ToolStripMenuItem.Name = "切换到画板ToolStripMenuItem"
        Me.切换到画板ToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.切换到画板ToolStripMenuItem.Text = "切换到画板"
        '
        '退出ToolStripMenuItem
        '
        Me.退出ToolStripMenuItem.Name = "退出ToolStripMenuItem"
        Me.退出ToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.退出ToolStripMenuItem.Text = "退出"
        '
        'FontDialog1
        '
        Me.FontDialog1.Font = New System.Drawing.Font("宋体", 21.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FontDialog1.MaxSize = 100
        Me.FontDialog1.MinSize = 7
        '
        'pb1
        '
        Me.pb1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb1.Location = New System.Drawing.Point(4, 6)
        Me.pb1.Name = "pb1"
        Me.pb1.Size = New System.Drawing.Size(24, 23)
        Me.pb1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pb1.TabIndex = 64
        Me.pb1.TabStop = False
        Me.pb1.Tag = "point"
        '
        'pb2
        '
        Me.pb2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb2.Location = New System.Drawing.Point(31, 6)
        Me.pb2.Name = "pb2"
        Me.pb2.Size = New System.Drawing.Size(24, 23)
        Me.pb2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pb2.TabIndex = 65
        Me.pb2.TabStop = False
        Me.pb2.Tag = "freehand"
        '
        'pb3
        '
        Me.pb3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb3.Location = New System.Drawing.Point(58, 6)
        Me.pb3.Name = "pb3"
        Me.pb3.Size = New System.Drawing.Size(24, 23)
        Me.pb3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pb3.TabIndex = 66
        Me.pb3.TabStop = False
        Me.pb3.Tag = "line"
        '
        'pb4
        '
        Me.pb4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb4.Location = New System.Drawing.Point(85, 6)
        Me.pb4.Name = "pb4"
        Me.pb4.Size = New System.Drawing.Size(24, 23)
        Me.pb4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pb4.TabIndex = 67
        Me.pb4.TabStop = False
        Me.pb4.Tag = "arrow"
        '
        'pb8
        '
        Me.pb8.AccessibleDescription = ""
        Me.pb8.BackColor = System.Drawing.SystemColors.Control
        Me.pb8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb8.Location = New System.Drawing.Point(85, 32)
        Me.pb8.Name = "pb8"
        Me.pb8.Size = New System.Drawing.Size(24, 23)
        Me.pb8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pb8.TabIndex = 71
        Me.pb8.TabStop = False
        Me.pb8.Tag = "ellif"
        '
        'pb7
        '
        Me.pb7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb7.Location = New System.Drawing.Point(58, 32)
        Me.pb7.Name = "pb7"
        Me.pb7.Size = New System.Drawing.Size(24, 23)
        Me.pb7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pb7.TabIndex = 70
        Me.pb7.TabStop = False
        Me.pb7.Tag = "elli"
        '
        'pb6
        '
        Me.pb6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb6.Location = New System.Drawing.Point(31, 32)
        Me.pb6.Name = "pb6"
        Me.pb6.Size = New System.Drawing.Size(24, 23)
        Me.pb6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pb6.TabIndex = 69
        Me.pb6.TabStop = False
        Me.pb6.Tag = "rectf"
        '
        'pb5
        '
        Me.pb5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb5.Location = New System.Drawing.Point(4, 32)
        Me.pb5.Name = "pb5"
        Me.pb5.Size = New System.Drawing.Size(24, 23)
        Me.pb5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pb5.TabIndex = 68
        Me.pb5.TabStop = False
        Me.pb5.Tag = "rect"
        '
        'pb9
        '
        Me.pb9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pb9.Location = New System.Drawing.Point(4, 58)
        Me.pb9.Name = "pb9"
        Me.pb9.Size = New System.Drawing.Size(24, 23)
        Me.pb9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pb9.TabIndex = 72
        Me.pb9.TabStop = False
        Me.pb9.Tag = "a"
        '
        'ButFont
        '
        Me.ButFont.BackColor = System.Drawing.SystemColors.Control
        Me.ButFont.Enabled = False
        Me.ButFont.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.ButFont.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButFont.ImageIndex = 17
        Me.ButFont.ImageList = Me.ImageList1
        Me.ButFont.Location = New System.Drawing.Point(31, 58)
        Me.ButFont.Name = "ButFont"
        Me.ButFont.Size = New System.Drawing.Size(24, 23)
        Me.ButFont.TabIndex = 73
        Me.ButFont.UseVisualStyleBackColor = False
        '
        'ButHs
        '
        Me.ButHs.BackColor = System.Drawing.SystemColors.Control
        Me.ButHs.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ButHs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButHs.ImageIndex = 5
        Me.ButHs.Location = New System.Drawing.Point(59, 138)
        Me.ButHs.Name = "ButHs"
        Me.ButHs.Size = New System.Drawing.Size(24, 22)
        Me.ButHs.TabIndex = 74
        Me.ButHs.Text = "+"
        Me.ButHs.UseVisualStyleBackColor = False
        '
        'frmToolbar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(113, 354)
        Me.Controls.Add(Me.ButHs)
        Me.Controls.Add(Me.ButFont)
        Me.Controls.Add(Me.pb9)
        Me.Controls.Add(Me.pb8)
        Me.Controls.Add(Me.pb7)
        Me.Controls.Add(Me.pb6)
        Me.Controls.Add(Me.pb5)
        Me.Controls.Add(Me.pb4)
        Me.Controls.Add(Me.pb3)
        Me.Controls.Add(Me.pb2)
        Me.Controls.Add(Me.pb1)
        Me.Controls.Add(Me.FPanel)
        Me.Controls.Add(Me.ButMainMenu)
        Me.Controls.Add(Me.ButShot)
        Me.Controls.Add(Me.btnSaveScreen)
        Me.Controls.Add(Me.ButOpen)
        Me.Controls.Add(Me.cmbColor)
        Me.Controls.Add(Me.cmbLineW)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.Butbw)
        Me.Controls.Add(Me.CmbTrans)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmToolbar"
        Me.Opacity = 0.98
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowInTaskbar = False
        Me.Text = "velleLor"
        Me.Cms_main.ResumeLayout(False)
        Me.FPanel.ResumeLayout(False)
        Me.Cms_Pic.ResumeLayout(False)
        Me.Cms_Notify.ResumeLayout(False)
        CType(Me.pb1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSaveScreen As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents ButMainMenu As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents FPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Butbw As System.Windows.Forms.Button
    Friend WithEvents ButEarse As System.Windows.Forms.Button
    Friend WithEvents ButShot As System.Windows.Forms.Button
    Friend WithEvents cmbColor As System.Windows.Forms.ComboBox
    Friend WithEvents cmbLineW As System.Windows.Forms.ComboBox
    Private WithEvents tmr As System.Windows.Forms.Timer
    Friend WithEvents Cms_Pic As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 保存为SToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 显示PToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 删除DToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ButOpen As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents CmbTrans As System.Windows.Forms.ComboBox
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents Cms_Notify As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 显示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 退出ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 切换到桌面ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 切换到画板ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 切换到桌面但保留画板图ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents pb1 As System.Windows.Forms.PictureBox
    Friend WithEvents pb2 As System.Windows.Forms.PictureBox
    Friend WithEvents pb3 As System.Windows.Forms.PictureBox
    Friend WithEvents pb4 As System.Windows.Forms.PictureBox
    Friend WithEvents pb8 As System.Windows.Forms.PictureBox
    Friend WithEvents pb7 As System.Windows.Forms.PictureBox
    Friend WithEvents pb6 As System.Windows.Forms.PictureBox
    Friend WithEvents pb5 As System.Windows.Forms.PictureBox
    Friend WithEvents pb9 As System.Windows.Forms.PictureBox
    Friend WithEvents Cms_main As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 选项OToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 帮助HToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 注册RToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 检查最新升级UToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 关于AToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButFont As System.Windows.Forms.Button
    Friend WithEvents ButHs As System.Windows.Forms.Button
End Class
