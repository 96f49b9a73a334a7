<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMouseSurface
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
        Me.tmrFreehandTimer = New System.Windows.Forms.Timer(Me.components)
        Me.txtA = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'tmrFreehandTimer
        '
        Me.tmrFreehandTimer.Interval = 10
        '
        'txtA
        '
        Me.txtA.BackColor = System.Drawing.SystemColors.Info
        Me.txtA.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtA.Location = New System.Drawing.Point(8, 53)
        Me.txtA.Name = "txtA"
        Me.txtA.Size = New System.Drawing.Size(10, 26)
        Me.txtA.TabIndex = 2
        Me.txtA.Visible = False
        '
        'frmMouseSurface
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(351, 250)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtA)
        Me.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmMouseSurface"
        Me.Opacity = 0.02
        Me.ShowInTaskbar = False
        Me.Text = "frmMouseSurface"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tmrFreehandTimer As System.Windows.Forms.Timer
    Friend WithEvents txtA As System.Windows.Forms.TextBox
End Class
