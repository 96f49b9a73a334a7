''' <summary>
''' Registration dialog that shows on load whether the shared REGNO holds a code, and on OK compares
''' the typed code with MD55.Encrypt of GetCpu's result plus "x", with argument 16. A match is
''' stored in the machine-wide registry, copied into REGNO, and the dialog closes with OK. Cancel
''' closes it with Cancel.
''' </summary>
Public Class frmReg

    Private Sub frmReg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        REGNO = GetRegNo()
        txtcpu.Text = GetCpu()
        ' An empty REGNO means unregistered; otherwise the field is locked and OK disabled, so a
        ' stored code cannot be entered again.
        If REGNO <> "" Then
            Label5.Text = "软件已注册"
            Label5.ForeColor = Color.Green
            OK_Button.Enabled = False
            txtreg.ReadOnly = True
            txtreg.Text = REGNO
        Else
            Label5.Text = "软件未注册"
            Label5.ForeColor = Color.Red
            txtreg.ReadOnly = False
            OK_Button.Enabled = True
        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim regn As String

        regn = CStr(MD55.Encrypt(GetCpu() & "x", 16))

        If regn = txtreg.Text Then
            ' Writing under HKEY_LOCAL_MACHINE needs write access to that hive; if the write
            ' throws, REGNO is never set.
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\RalviRel", "vellelor_regno", regn)
            MessageBox.Show("注册成功！感谢您注册本软件.", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            REGNO = txtreg.Text
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MessageBox.Show("注册码不正确！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmReg_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Both links pass their visible text to OpenUrl as the target.
        OpenUrl(LinkLabel1.Text)
    End Sub


    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        OpenUrl(LinkLabel2.Text)
    End Sub
End Class
