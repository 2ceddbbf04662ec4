''' <summary>
''' Shows the picture at PicPath enlarged, or the NoImage resource centred when the path is blank or
''' the file cannot be read as an image. Two picture boxes rotate the shown image a quarter turn
''' either way.
''' </summary>
Public Class BigPhoto
    Public PicPath As String
    Private Sub BigPhoto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If Trim(PicPath) = "" Then
            PictureBox1.Image = My.Resources.NoImage
            PictureBox1.SizeMode = PictureBoxSizeMode.CenterImage
        Else
            Try
                Using fs As New IO.FileStream(PicPath, IO.FileMode.Open, IO.FileAccess.Read)
                    ' Copying into a new Bitmap keeps the image usable after the Using block
                    ' closes the stream, and the file is no longer held open.
                    PictureBox1.Image = New Bitmap(System.Drawing.Image.FromStream(fs))
                End Using
            Catch
                PictureBox1.Image = My.Resources.NoImage
                PictureBox1.SizeMode = PictureBoxSizeMode.CenterImage
            End Try
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        ' RotateFlip changes the image in place, so Refresh is needed to redraw it.
        PictureBox1.Image.RotateFlip(RotateFlipType.Rotate270FlipNone)
        PictureBox1.Refresh()
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        PictureBox1.Image.RotateFlip(RotateFlipType.Rotate90FlipNone)
        PictureBox1.Refresh()
    End Sub

End Class
