''' <summary>
''' Shows this form with its title bar set to the string passed to FrmEnter.
''' </summary>
Public Class FrmSwf

    Public Sub FrmEnter(ByVal SwfFile As String)
        Me.Text = SwfFile
        Me.Show()
    End Sub
End Class
