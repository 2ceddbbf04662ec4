''' <summary>
''' Asks Getmap for the name of the map to save. OK marks Label1 "OK" and closes; Cancel closes.
''' </summary>
Public Class SaveMap

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Label1.Text = "OK"
        Me.Close()
    End Sub

End Class
