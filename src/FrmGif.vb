Public Class FrmGif

    ''' <summary>
    ''' Titles the window with the given file name and shows the gif, animating, modelessly. The
    ''' name may come wrapped in double quotes.
    ''' </summary>
    Public Sub FrmEnter(ByVal GifFile As String)
        Me.Text = GifFile
        PictureBox1.Image = Image.FromFile(GifFile.Trim(""""c))
        Me.Show()
    End Sub
End Class
