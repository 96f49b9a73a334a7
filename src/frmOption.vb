''' <summary>
''' Options dialog for the toolbar form's background colour and opacity, applied to frmToolbar the
''' moment a choice changes and persisted through SaveSettings. On load the colour list is filled
''' first, then ReadInit restores saved values; this order matters because SelectedItem can only
''' match an entry already in the list. Restoring selections raises the SelectedIndexChanged
''' handlers, which apply and re-save the same values. OK and Cancel only set DialogResult, so
''' Cancel does not undo changes already applied and saved.
''' </summary>
Public Class frmOption


    Private Sub frmOption_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillCmbColor()
        ReadInit()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ReadInit()
        Dim s As String
        Dim finalColor As Color
        Dim ss As Single
        s = GetSettingsA("backColor", "Control")
        If s = "Control" Then
            finalColor = SystemColors.Control
        Else
            finalColor = Color.FromName(s)
        End If
        cmbColor.SelectedItem = s

        ss = Val(GetSettingsA("BackTrans", "10"))

        ' The saved value is shown as read, e.g. "2" displays 2. But below 4 the opacity falls
        ' back to 10, so saved "2" gives Opacity 1.0, while saved "7" gives 0.7.
        CmbTrans.Text = CInt(ss)
        If ss < 4 Then
            ss = 10
        End If
        frmToolbar.Opacity = ss / 10
    End Sub


    Private Sub FillCmbColor()
        cmbColor.DrawMode = DrawMode.OwnerDrawFixed
        cmbColor.DropDownStyle = ComboBoxStyle.DropDownList
        cmbColor.ItemHeight = 15
        cmbColor.BeginUpdate()
        cmbColor.Items.Clear()
        cmbColor.Items.Add("Control")
        cmbColor.Items.Add("CornflowerBlue")
        cmbColor.Items.Add("HotPink")
        cmbColor.Items.Add("Fuchsia")
        cmbColor.Items.Add("CadetBlue")
        cmbColor.Items.Add("LavenderBlush")
        cmbColor.Items.Add("Honeydew")
        cmbColor.Items.Add("DeepSkyBlue")
        cmbColor.Items.Add("Magenta")
        cmbColor.Items.Add("Yellow")
        cmbColor.Items.Add("Orange")
        cmbColor.Items.Add("Green")
        cmbColor.Items.Add("SpringGreen")
        cmbColor.Items.Add("Pink")
        cmbColor.Items.Add("White")
        cmbColor.Items.Add("LemonChiffon")
        cmbColor.Items.Add("Gray")
        cmbColor.EndUpdate()
        cmbColor.DropDownHeight = 250
    End Sub

    Private Sub cmbColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbColor.DrawItem
        ' Index is -1 when the box paints with no item, and Items(-1) would throw.
        If e.Index < 0 Then Return
        Dim rc As Rectangle = e.Bounds
        Dim g As Graphics = e.Graphics
        If (e.State And DrawItemState.Selected) <> 0 Then
            g.FillRectangle(SystemBrushes.Highlight, rc)
        Else
            g.FillRectangle(SystemBrushes.Window, rc)
        End If
        Dim colorName As String = cmbColor.Items(e.Index)
        Dim finalColor As Color
        ' "Control" is the one entry mapped explicitly to SystemColors.Control; every other name
        ' resolves through Color.FromName.
        If colorName = "Control" Then
            finalColor = SystemColors.Control
        Else
            finalColor = Color.FromName(colorName)
        End If
        Dim b As New SolidBrush(finalColor)
        ' Shrinking by one pixel leaves a highlight or window-coloured border around the swatch,
        ' so the selected row stays visible.
        rc.Inflate(-1, -1)
        g.FillRectangle(b, rc)
        b.Dispose()
    End Sub

    Private Sub cmbColor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbColor.SelectedIndexChanged
        If cmbColor.SelectedIndex < 0 Then Return
        Dim colorName As String = cmbColor.Items(cmbColor.SelectedIndex)
        Dim finalColor As Color
        If colorName = "Control" Then
            finalColor = SystemColors.Control
        Else
            finalColor = Color.FromName(colorName)
        End If
        frmToolbar.BackColor = finalColor
        ' The name, not the Color, is stored so ReadInit can match it back to a list entry.
        SaveSettings("backColor", colorName)
    End Sub

    Private Sub CmbTrans_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbTrans.SelectedIndexChanged
        Dim setTrans As Single
        ' Text "7" gives 0.7. Non-numeric text gives 0 via Val, and unlike ReadInit there is no
        ' lower limit here.
        setTrans = Val(CmbTrans.Text) / 10
        frmToolbar.Opacity = setTrans
        SaveSettings("BackTrans", CmbTrans.Text)
    End Sub
End Class
