''' <summary>
''' Photo's preview pane: Photo puts the path of the chosen picture in FileName, and the picture
''' preview control shows that file.
''' </summary>
Public Class PicandFaxViewer
    Private Sub PicandFaxViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The preview control is added once the pane has its window. Where no ActiveX control can
        ' be hosted (Mono) creating it throws; the pane then goes on without it and shows the
        ' file name only.
        Try
            Me.Controls.Add(AxPreview1) : AxPreview1.BringToFront()
        Catch ex As NotSupportedException
            Me.Controls.Remove(AxPreview1)
        End Try
    End Sub

    Private Sub FileName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileName.TextChanged
        Try
            AxPreview1.ShowFile(FileName.Text, 1)
        Catch ex As AxHost.InvalidActiveXStateException
            ' The control was never created (see Load), so there is nothing to show the file in.
        End Try
    End Sub
End Class
