<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LocationSetup
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents txtZip As System.Windows.Forms.TextBox
    Friend WithEvents txtCounty As System.Windows.Forms.TextBox
    Friend WithEvents txtLongitude As System.Windows.Forms.TextBox
    Friend WithEvents txtLatitude As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    'A label and a box for each column of the location, then Save and Cancel.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtName = New System.Windows.Forms.TextBox
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.txtState = New System.Windows.Forms.TextBox
        Me.txtZip = New System.Windows.Forms.TextBox
        Me.txtCounty = New System.Windows.Forms.TextBox
        Me.txtLongitude = New System.Windows.Forms.TextBox
        Me.txtLatitude = New System.Windows.Forms.TextBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Dim boxes() As System.Windows.Forms.TextBox = {txtName, txtCity, txtState, txtZip, txtCounty, txtLongitude, txtLatitude}
        Dim captions() As String = {"Name", "City", "State", "Zip", "County", "Longitude (east +)", "Latitude (north +)"}
        For i As Integer = 0 To 6
            Dim caption As New System.Windows.Forms.Label
            caption.Location = New System.Drawing.Point(12, 15 + i * 28)
            caption.Size = New System.Drawing.Size(110, 16)
            caption.Text = captions(i)
            boxes(i).Location = New System.Drawing.Point(126, 12 + i * 28)
            boxes(i).Size = New System.Drawing.Size(180, 20)
            boxes(i).Name = "txt" & Split(captions(i))(0)
            Me.Controls.Add(caption)
            Me.Controls.Add(boxes(i))
        Next
        Me.btnSave.Location = New System.Drawing.Point(150, 212)
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Text = "Save"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(231, 212)
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Text = "Cancel"
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        '
        'LocationSetup
        '
        Me.AcceptButton = Me.btnSave
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(320, 248)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LocationSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Location Setup"
        Me.ResumeLayout(False)
    End Sub
End Class
