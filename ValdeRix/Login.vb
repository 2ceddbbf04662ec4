''' <summary>
''' The club's sign-in dialog (txtUserName, txtPassword, OK or Cancel), which Photo and ClubSync
''' show; or, with urltext set before it is shown, the gallery link of the picture Photo just sent.
''' </summary>
Public Class Login
    Public urltext As String = ""

    Private Sub Login_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If urltext <> "" Then
            Me.Text = "Picture sent"
            lblUserName.Visible = False : txtUserName.Visible = False
            lblPassword.Visible = False : txtPassword.Visible = False : Cancel.Visible = False
            lblUrl.Visible = True : txtUrl.Visible = True
            txtUrl.Text = urltext
        End If
    End Sub
End Class
