<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Calender
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents btnPrev As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button

    'The weekday labels and the 42 day cells are added by AddDays (Calender.MonthView.vb).
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DataSet1 = New ValdeRix.DataSet1
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.btnPrev = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.btnWildlife = New System.Windows.Forms.Button
        Me.btnHideDays = New System.Windows.Forms.Button
        Me.Bar = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'btnPrev
        '
        Me.btnPrev.Location = New System.Drawing.Point(4, 4)
        Me.btnPrev.Size = New System.Drawing.Size(30, 24)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Text = "<"
        '
        'Label6 (the month shown)
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.Location = New System.Drawing.Point(40, 4)
        Me.Label6.Size = New System.Drawing.Size(712, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(758, 4)
        Me.btnNext.Size = New System.Drawing.Size(30, 24)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Text = ">"
        '
        'ComboBox1 (the Location rows)
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Location = New System.Drawing.Point(4, 540)
        Me.ComboBox1.Size = New System.Drawing.Size(150, 21)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.DataSource = Me.DataSet1.Location
        Me.ComboBox1.DisplayMember = "Name"
        Me.ComboBox1.ValueMember = "oID"
        '
        'Button3 (sunrise/sunset)
        '
        Me.Button3.Location = New System.Drawing.Point(160, 538)
        Me.Button3.Size = New System.Drawing.Size(100, 26)
        Me.Button3.Name = "Button3"
        Me.Button3.Text = "Sunrise/Sunset"
        '
        'Button2 (time slots)
        '
        Me.Button2.Location = New System.Drawing.Point(264, 538)
        Me.Button2.Size = New System.Drawing.Size(90, 26)
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "Time Slots"
        '
        'btnWildlife
        '
        Me.btnWildlife.Location = New System.Drawing.Point(358, 538)
        Me.btnWildlife.Size = New System.Drawing.Size(80, 26)
        Me.btnWildlife.Name = "btnWildlife"
        Me.btnWildlife.Text = "Wildlife"
        '
        'btnHideDays
        '
        Me.btnHideDays.Location = New System.Drawing.Point(442, 538)
        Me.btnHideDays.Size = New System.Drawing.Size(80, 26)
        Me.btnHideDays.Name = "btnHideDays"
        Me.btnHideDays.Text = "Hide Days"
        '
        'Label8 (the scores' legend: Label8, Bar, Label9)
        '
        Me.Label8.Location = New System.Drawing.Point(526, 543)
        Me.Label8.Size = New System.Drawing.Size(44, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Low"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label8.Visible = False
        '
        'Bar
        '
        Me.Bar.Location = New System.Drawing.Point(574, 541)
        Me.Bar.Size = New System.Drawing.Size(160, 20)
        Me.Bar.Name = "Bar"
        Me.Bar.Visible = False
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(738, 543)
        Me.Label9.Size = New System.Drawing.Size(50, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "High"
        Me.Label9.Visible = False
        '
        'Calender
        '
        Me.Controls.Add(Me.btnPrev)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.btnWildlife)
        Me.Controls.Add(Me.btnHideDays)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Bar)
        Me.Controls.Add(Me.Label9)
        Me.Name = "Calender"
        Me.Size = New System.Drawing.Size(792, 570)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Note30 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day30 As System.Windows.Forms.Label
    Friend WithEvents Panel29 As System.Windows.Forms.Panel
    Friend WithEvents Note29 As System.Windows.Forms.RichTextBox
    Friend WithEvents day29 As System.Windows.Forms.Label
    Friend WithEvents Panel28 As System.Windows.Forms.Panel
    Friend WithEvents Note28 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day28 As System.Windows.Forms.Label
    Friend WithEvents Panel27 As System.Windows.Forms.Panel
    Friend WithEvents Note27 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day27 As System.Windows.Forms.Label
    Friend WithEvents Panel26 As System.Windows.Forms.Panel
    Friend WithEvents Note26 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day26 As System.Windows.Forms.Label
    Friend WithEvents Panel25 As System.Windows.Forms.Panel
    Friend WithEvents Note25 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day25 As System.Windows.Forms.Label
    Friend WithEvents Panel24 As System.Windows.Forms.Panel
    Friend WithEvents Note24 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day24 As System.Windows.Forms.Label
    Friend WithEvents Panel23 As System.Windows.Forms.Panel
    Friend WithEvents Note23 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day23 As System.Windows.Forms.Label
    Friend WithEvents Panel22 As System.Windows.Forms.Panel
    Friend WithEvents Note22 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day22 As System.Windows.Forms.Label
    Friend WithEvents Panel21 As System.Windows.Forms.Panel
    Friend WithEvents Note21 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day21 As System.Windows.Forms.Label
    Friend WithEvents Panel20 As System.Windows.Forms.Panel
    Friend WithEvents Note20 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day20 As System.Windows.Forms.Label
    Friend WithEvents Panel19 As System.Windows.Forms.Panel
    Friend WithEvents Note19 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day19 As System.Windows.Forms.Label
    Friend WithEvents Panel18 As System.Windows.Forms.Panel
    Friend WithEvents Note18 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day18 As System.Windows.Forms.Label
    Friend WithEvents Panel17 As System.Windows.Forms.Panel
    Friend WithEvents Note17 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day17 As System.Windows.Forms.Label
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    Friend WithEvents Note16 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day16 As System.Windows.Forms.Label
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents Note15 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day15 As System.Windows.Forms.Label
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents Note14 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day14 As System.Windows.Forms.Label
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents Note13 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day13 As System.Windows.Forms.Label
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Note12 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day12 As System.Windows.Forms.Label
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Note11 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day11 As System.Windows.Forms.Label
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Note10 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day10 As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Note9 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day9 As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Note8 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day8 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Note7 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day7 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Note6 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day6 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Note5 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day5 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Note4 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day4 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Note3 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day3 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Note2 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day2 As System.Windows.Forms.Label
End Class
