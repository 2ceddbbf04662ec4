<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ClubSync
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.WinMP = New AxWMPLib.AxWindowsMediaPlayer()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.CheckOnClick = True
        Me.CheckedListBox1.Location = New System.Drawing.Point(12, 34)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(180, 184)
        Me.CheckedListBox1.TabIndex = 0
        '
        'Button7
        '
        Me.Button7.Enabled = False
        Me.Button7.Location = New System.Drawing.Point(204, 34)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(150, 26)
        Me.Button7.TabIndex = 1
        Me.Button7.Text = "Send locations"
        '
        'Button1
        '
        Me.Button1.Enabled = False
        Me.Button1.Location = New System.Drawing.Point(220, 64)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(134, 26)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Send harvest data"
        '
        'Button5
        '
        Me.Button5.Enabled = False
        Me.Button5.Location = New System.Drawing.Point(220, 94)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(134, 26)
        Me.Button5.TabIndex = 3
        Me.Button5.Text = "Send sightings"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(204, 130)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(150, 26)
        Me.Button6.TabIndex = 4
        Me.Button6.Text = "Get club locations"
        '
        'Button2
        '
        Me.Button2.Enabled = False
        Me.Button2.Location = New System.Drawing.Point(220, 160)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(134, 26)
        Me.Button2.TabIndex = 5
        Me.Button2.Text = "Get harvest data"
        '
        'Button4
        '
        Me.Button4.Enabled = False
        Me.Button4.Location = New System.Drawing.Point(220, 190)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(134, 26)
        Me.Button4.TabIndex = 6
        Me.Button4.Text = "Get sightings"
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(12, 226)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(342, 20)
        Me.CheckBox1.TabIndex = 7
        Me.CheckBox1.Text = "Delete my locations the club no longer has"
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(204, 250)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(150, 26)
        Me.Button8.TabIndex = 8
        Me.Button8.Text = "Club calendar"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(12, 250)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(180, 26)
        Me.Button3.TabIndex = 9
        Me.Button3.Text = "Sync"
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Location = New System.Drawing.Point(12, 286)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(342, 16)
        Me.ProgressBar2.TabIndex = 10
        '
        'PictureBox10
        '
        Me.PictureBox10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox10.Image = Global.ValdeRix.My.Resources.Resources.Speaker
        Me.PictureBox10.Location = New System.Drawing.Point(12, 8)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox10.TabIndex = 11
        Me.PictureBox10.TabStop = False
        '
        'WinMP
        '
        Me.WinMP.Name = "WinMP"
        Me.WinMP.Visible = False
        '
        'ClubSync
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(366, 312)
        Me.Controls.Add(Me.CheckedListBox1)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.ProgressBar2)
        Me.Controls.Add(Me.PictureBox10)
        Me.Controls.Add(Me.WinMP)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "ClubSync"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Club Sync"
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button3 As System.Windows.Forms.Button
End Class
