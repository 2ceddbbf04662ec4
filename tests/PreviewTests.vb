Public Class PreviewTests
    ' The wrapper's members need the ActiveX control; before it exists they say so rather than crash.
    <Fact>
    Public Sub AxPreviewBeforeTheControlExistsThrowsInvalidState()
        Dim ax As New AxPREVIEWLib.AxPreview()
        Assert.Throws(Of System.Windows.Forms.AxHost.InvalidActiveXStateException)(Sub() ax.ShowFile("x.jpg", 0))
    End Sub
End Class
