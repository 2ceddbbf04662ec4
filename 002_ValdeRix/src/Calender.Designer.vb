<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Calender
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents btnPrev As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button

    'The 42 day cells (six weeks of seven days) are built in a loop; the declared Panel1, Note1,
    'Day1 ... are the first of them.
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
        'btnPrev, Label6 (the month shown), btnNext
        '
        Me.btnPrev.Location = New System.Drawing.Point(4, 4)
        Me.btnPrev.Size = New System.Drawing.Size(30, 24)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Text = "<"
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.Location = New System.Drawing.Point(40, 4)
        Me.Label6.Size = New System.Drawing.Size(712, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnNext.Location = New System.Drawing.Point(758, 4)
        Me.btnNext.Size = New System.Drawing.Size(30, 24)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Text = ">"
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnPrev, Me.Label6, Me.btnNext})
        For c As Integer = 0 To 6
            Dim weekday As New System.Windows.Forms.Label
            weekday.Location = New System.Drawing.Point(4 + c * 112, 32)
            weekday.Size = New System.Drawing.Size(110, 18)
            weekday.Text = WeekdayName(c + 1, True, FirstDayOfWeek.Sunday)
            weekday.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.Controls.Add(weekday)
        Next
        '
        'Panel(n): Day(n) on top, the day's score in PictureBox(n) below, Note(n) between
        '
        ReDim Panel(42), Day(42), Note(42), PictureBox(42)
        For n As Integer = 1 To 42
            Panel(n) = New System.Windows.Forms.Panel
            Day(n) = New System.Windows.Forms.Label
            Note(n) = New System.Windows.Forms.RichTextBox
            PictureBox(n) = New System.Windows.Forms.PictureBox
            Panel(n).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Panel(n).Location = New System.Drawing.Point(4 + ((n - 1) Mod 7) * 112, 52 + ((n - 1) \ 7) * 80)
            Panel(n).Size = New System.Drawing.Size(110, 78)
            Panel(n).Name = "Panel" & n
            Day(n).Dock = System.Windows.Forms.DockStyle.Top
            Day(n).Height = 16
            Day(n).Name = "Day" & n
            Note(n).Dock = System.Windows.Forms.DockStyle.Fill
            Note(n).BorderStyle = System.Windows.Forms.BorderStyle.None
            Note(n).Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!)
            Note(n).ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
            Note(n).Name = "Note" & n
            PictureBox(n).Dock = System.Windows.Forms.DockStyle.Bottom
            PictureBox(n).Height = 14
            PictureBox(n).Visible = False
            PictureBox(n).Name = "PictureBox" & n
            Panel(n).Controls.AddRange(New System.Windows.Forms.Control() {Note(n), PictureBox(n), Day(n)})
            Me.Controls.Add(Panel(n))
            AddHandler Note(n).Enter, AddressOf Note_Enter
            AddHandler Note(n).TextChanged, AddressOf Note_TextChanged
            AddHandler Day(n).Click, AddressOf Day_Click
            AddHandler PictureBox(n).Paint, AddressOf Score_Paint
        Next
        Me.Panel1 = Panel(1) : Me.Note1 = Note(1) : Me.Day1 = Day(1)
        Me.Panel2 = Panel(2) : Me.Note2 = Note(2) : Me.Day2 = Day(2)
        Me.Panel3 = Panel(3) : Me.Note3 = Note(3) : Me.Day3 = Day(3)
        Me.Panel4 = Panel(4) : Me.Note4 = Note(4) : Me.Day4 = Day(4)
        Me.Panel5 = Panel(5) : Me.Note5 = Note(5) : Me.Day5 = Day(5)
        Me.Panel6 = Panel(6) : Me.Note6 = Note(6) : Me.Day6 = Day(6)
        Me.Panel7 = Panel(7) : Me.Note7 = Note(7) : Me.Day7 = Day(7)
        Me.Panel8 = Panel(8) : Me.Note8 = Note(8) : Me.Day8 = Day(8)
        Me.Panel9 = Panel(9) : Me.Note9 = Note(9) : Me.Day9 = Day(9)
        Me.Panel10 = Panel(10) : Me.Note10 = Note(10) : Me.Day10 = Day(10)
        Me.Panel11 = Panel(11) : Me.Note11 = Note(11) : Me.Day11 = Day(11)
        Me.Panel12 = Panel(12) : Me.Note12 = Note(12) : Me.Day12 = Day(12)
        Me.Panel13 = Panel(13) : Me.Note13 = Note(13) : Me.Day13 = Day(13)
        Me.Panel14 = Panel(14) : Me.Note14 = Note(14) : Me.Day14 = Day(14)
        Me.Panel15 = Panel(15) : Me.Note15 = Note(15) : Me.Day15 = Day(15)
        Me.Panel16 = Panel(16) : Me.Note16 = Note(16) : Me.Day16 = Day(16)
        Me.Panel17 = Panel(17) : Me.Note17 = Note(17) : Me.Day17 = Day(17)
        Me.Panel18 = Panel(18) : Me.Note18 = Note(18) : Me.Day18 = Day(18)
        Me.Panel19 = Panel(19) : Me.Note19 = Note(19) : Me.Day19 = Day(19)
        Me.Panel20 = Panel(20) : Me.Note20 = Note(20) : Me.Day20 = Day(20)
        Me.Panel21 = Panel(21) : Me.Note21 = Note(21) : Me.Day21 = Day(21)
        Me.Panel22 = Panel(22) : Me.Note22 = Note(22) : Me.Day22 = Day(22)
        Me.Panel23 = Panel(23) : Me.Note23 = Note(23) : Me.Day23 = Day(23)
        Me.Panel24 = Panel(24) : Me.Note24 = Note(24) : Me.Day24 = Day(24)
        Me.Panel25 = Panel(25) : Me.Note25 = Note(25) : Me.Day25 = Day(25)
        Me.Panel26 = Panel(26) : Me.Note26 = Note(26) : Me.Day26 = Day(26)
        Me.Panel27 = Panel(27) : Me.Note27 = Note(27) : Me.Day27 = Day(27)
        Me.Panel28 = Panel(28) : Me.Note28 = Note(28) : Me.Day28 = Day(28)
        Me.Panel29 = Panel(29) : Me.Note29 = Note(29) : Me.Day29 = Day(29)
        Me.Note30 = Note(30) : Me.Day30 = Day(30)
        '
        'ComboBox1 (the Location rows), Button3 (sunrise/sunset), Button2 (time slots),
        'btnWildlife, btnHideDays, and the scores' legend: Label8, Bar, Label9
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Location = New System.Drawing.Point(4, 540)
        Me.ComboBox1.Size = New System.Drawing.Size(150, 21)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.DataSource = Me.DataSet1.Location
        Me.ComboBox1.DisplayMember = "Name"
        Me.ComboBox1.ValueMember = "oID"
        Me.Button3.Location = New System.Drawing.Point(160, 538)
        Me.Button3.Size = New System.Drawing.Size(100, 26)
        Me.Button3.Name = "Button3"
        Me.Button3.Text = "Sunrise/Sunset"
        Me.Button2.Location = New System.Drawing.Point(264, 538)
        Me.Button2.Size = New System.Drawing.Size(90, 26)
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "Time Slots"
        Me.btnWildlife.Location = New System.Drawing.Point(358, 538)
        Me.btnWildlife.Size = New System.Drawing.Size(80, 26)
        Me.btnWildlife.Name = "btnWildlife"
        Me.btnWildlife.Text = "Wildlife"
        Me.btnHideDays.Location = New System.Drawing.Point(442, 538)
        Me.btnHideDays.Size = New System.Drawing.Size(80, 26)
        Me.btnHideDays.Name = "btnHideDays"
        Me.btnHideDays.Text = "Hide Days"
        Me.Label8.Location = New System.Drawing.Point(526, 543)
        Me.Label8.Size = New System.Drawing.Size(44, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Low"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Bar.Location = New System.Drawing.Point(574, 541)
        Me.Bar.Size = New System.Drawing.Size(160, 20)
        Me.Bar.Name = "Bar"
        Me.Label9.Location = New System.Drawing.Point(738, 543)
        Me.Label9.Size = New System.Drawing.Size(50, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "High"
        Me.Label8.Visible = False
        Me.Bar.Visible = False
        Me.Label9.Visible = False
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ComboBox1, Me.Button3, Me.Button2, Me.btnWildlife, Me.btnHideDays, Me.Label8, Me.Bar, Me.Label9})
        AddHandler Me.Button2.Click, AddressOf Button2_Click
        AddHandler Me.Button3.Click, AddressOf Button3_Click
        '
        'Calender
        '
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
