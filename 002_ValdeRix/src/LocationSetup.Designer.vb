<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LocationSetup
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Me.Text = "Location Setup"
    End Sub
End Class
