Partial Public Class Calender
    Inherits System.Windows.Forms.UserControl

    Private showScores, hideOthers, loading As Boolean
    ' Score colours, 1 (low) to 4 (high); the Bar shows them as the legend.
    Private ReadOnly ScoreColor() As Color = {Color.White, Color.Khaki, Color.YellowGreen, Color.Orange, Color.OrangeRed}
    Private Shared ReadOnly Quarters() As String = {"New Moon", "First Quarter", "Full Moon", "Last Quarter"}

    Public Sub New()
        InitializeComponent()
        AddDays()
    End Sub

    ''' <summary>
    ''' Adds the weekday labels and the 42 day cells (six weeks of seven days) with their handlers:
    ''' Panel(n) holds Day(n) on top, the day's score in PictureBox(n) below and Note(n) between. The
    ''' declared Panel1, Note1, Day1 ... are the first of them.
    ''' </summary>
    Private Sub AddDays()
        For c As Integer = 0 To 6
            Dim weekday As New System.Windows.Forms.Label
            weekday.Location = New System.Drawing.Point(4 + c * 112, 32)
            weekday.Size = New System.Drawing.Size(110, 18)
            weekday.Text = WeekdayName(c + 1, True, FirstDayOfWeek.Sunday)
            weekday.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.Controls.Add(weekday)
        Next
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
    End Sub

    Private Sub Calender_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Month = Nothing Then Month = Today
        Reload_database()
        Reload_Cal(showScores, hideOthers, DayTime)
    End Sub

    ''' <summary>
    ''' Reloads DataSet1 from ValdeRix.xml and CalData from the calendar file named in tblCalFile
    ''' row oID 1. On first use that row names Calender.xml beside the exe, and the file is made.
    ''' </summary>
    Public Sub Reload_database()
        DataSet1.Clear()
        If IO.File.Exists(Application.StartupPath & "\ValdeRix.xml") Then DataSet1.ReadXml(Application.StartupPath & "\ValdeRix.xml")
        If DataSet1.tblCalFile.FindByoID(1) Is Nothing Then
            DataSet1.tblCalFile.Rows.Add(1, Application.StartupPath & "\Calender.xml")
            If DataSet1.Location.Rows.Count > 0 Then DataSet1.WriteXml(Application.StartupPath & "\ValdeRix.xml")
        End If
        CalData.Clear()
        If Not IO.File.Exists(DataSet1.tblCalFile.FindByoID(1)(1)) Then CalData.WriteXml(DataSet1.tblCalFile.FindByoID(1)(1))
        CalData.ReadXml(DataSet1.tblCalFile.FindByoID(1)(1))
    End Sub

    ''' <summary>
    ''' Fills the 42 cells with the six weeks from the Sunday on or before the 1st of Month: the
    ''' day (with SunTimes, also its sunrise and sunset at the chosen location), the note and the
    ''' colour (today SteelBlue; days of other months grey, read only, hidden with HideDays). With
    ''' Wildlife each day's score is shown under its note and the Bar gives their legend.
    ''' </summary>
    Public Sub Reload_Cal(ByVal Wildlife As Boolean, ByVal HideDays As Boolean, ByVal SunTimes As Boolean)
        showScores = Wildlife
        hideOthers = HideDays
        DayTime = SunTimes
        If Month = Nothing Then Month = Today
        Label6.Text = Format(Month, "MMMM yyyy")
        Dim first As Date = Month.Date.AddDays(1 - Month.Day)
        first = first.AddDays(-first.DayOfWeek)
        Dim lon, lat As Double
        Dim place As DataRow = DataSet1.Location.FindByoID(Val(ComboBox1.SelectedValue & ""))
        If Not place Is Nothing Then
            lon = Val(place("Longitude") & "")
            lat = Val(place("Latitude") & "")
        End If
        firstchange_in_mounth = ""
        numberdayon = 0
        pastquarter = ""
        myflg = False
        firstchangedt = New Date
        loading = True
        For n As Integer = 1 To 42
            Dim d As Date = first.AddDays(n - 1)
            Day(n).Text = d.Day
            Day(n).Height = If(DayTime, 30, 16)
            If DayTime Then Day(n).Text &= vbCrLf & If(lon <> 0 And lat <> 0, Replace(functions.SunTimes(d, lon, lat), ",", " - "), "")
            Day(n).ForeColor = If(d.Month = Month.Month, Color.Black, Color.Gray)
            Note(n).Tag = d
            Note(n).Text = NoteText(d)
            Note(n).ReadOnly = d.Month <> Month.Month
            Note(n).BackColor = DayColor(n)
            Panel(n).Visible = d.Month = Month.Month Or Not HideDays
            PictureBox(n).Visible = Wildlife
            If Wildlife Then PappyFormula(d, n, True, True)
        Next
        loading = False
        Label8.Visible = Wildlife
        Bar.Visible = Wildlife
        Label9.Visible = Wildlife
        btnWildlife.BackColor = If(Wildlife, Color.LimeGreen, SystemColors.Control)
        btnHideDays.Text = If(HideDays, "Show Days", "Hide Days")
    End Sub

    Private Function NoteText(ByVal d As Date) As String
        Dim fields() As String = {"Text"}
        Dim found As ArrayList = functions.ReadTablesql(fields, CalData.tbldata, "Date = '" & Format(d, "yyyyMMdd") & "'", "oID")
        If found Is Nothing OrElse found.Count < 2 Then Return ""
        Return found(1)(0) & ""
    End Function

    Private Function DayColor(ByVal n As Integer) As Color
        Dim d As Date = Note(n).Tag
        If d.Month <> Month.Month Then Return Color.Gainsboro
        If d = Today Then Return Color.SteelBlue
        Return Color.White
    End Function

    ''' <summary>Choosing a day: its note turns Yellow, the one chosen before gets its colour back.</summary>
    Private Sub Note_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim n As Integer = Array.IndexOf(Note, sender)
        If Note(n).ReadOnly Then Exit Sub
        For i As Integer = 1 To 42
            If Note(i).BackColor = Color.Yellow Then Note(i).BackColor = DayColor(i)
        Next
        Note(n).BackColor = Color.Yellow
    End Sub

    Private Sub Day_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Note(Array.IndexOf(Day, sender)).Focus()
    End Sub

    ''' <summary>
    ''' A note typed into a day is kept in CalData under its date (added, changed, or removed when
    ''' emptied) and the calendar file is written.
    ''' </summary>
    Private Sub Note_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim n As Integer = Array.IndexOf(Note, sender)
        If loading Or Note(n).ReadOnly Or Not Note(n).Focused Then Exit Sub
        Dim fields() As String = {"oID"}
        Dim found As ArrayList = functions.ReadTablesql(fields, CalData.tbldata, "Date = '" & Format(Note(n).Tag, "yyyyMMdd") & "'", "oID")
        If found.Count > 1 Then
            If Trim(Note(n).Text) = "" Then
                CalData.tbldata.FindByoID(found(1)(0)).Delete()
            Else
                CalData.tbldata.FindByoID(found(1)(0))(2) = Note(n).Text
            End If
        ElseIf Trim(Note(n).Text) <> "" Then
            Dim newrow As DataRow = CalData.tbldata.NewRow()
            newrow(1) = Format(Note(n).Tag, "yyyyMMdd")
            newrow(2) = Note(n).Text
            CalData.tbldata.Rows.Add(newrow)
        End If
        CalData.WriteXml(DataSet1.tblCalFile.FindByoID(1)(1))
    End Sub

    Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        Month = Month.AddMonths(-1)
        Reload_Cal(showScores, hideOthers, DayTime)
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Month = Month.AddMonths(1)
        Reload_Cal(showScores, hideOthers, DayTime)
    End Sub

    ''' <summary>Shows or hides the days' scores; fixdata scores the sightings before they show.</summary>
    Private Sub btnWildlife_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWildlife.Click
        If Not showScores Then fixdata()
        Reload_Cal(Not showScores, hideOthers, DayTime)
    End Sub

    Private Sub btnHideDays_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHideDays.Click
        Reload_Cal(showScores, Not hideOthers, DayTime)
    End Sub

    Private Sub Score_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        e.Graphics.DrawString(sender.Tag & "", Font, Brushes.Black, 1, 0)
    End Sub

    Private Sub Bar_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Bar.Paint
        For s As Integer = 1 To 4
            Dim r As New Rectangle((s - 1) * Bar.Width \ 4, 0, Bar.Width \ 4, Bar.Height)
            e.Graphics.FillRectangle(New SolidBrush(ScoreColor(s)), r)
            e.Graphics.DrawString(s, Font, Brushes.Black, r.X + r.Width \ 2 - 4, 3)
        Next
    End Sub

    ''' <summary>
    ''' The day's wildlife-activity score, "1" (low) to "4" (high), from the moon's quarters: the
    ''' day a new or full moon begins scores 4, a first or last quarter 3, and each day after it one
    ''' less, down to 1. With walk the calls go over consecutive days, so the last change
    ''' (pastquarter) and the days since it (numberdayon) carry on from the day before once myflg
    ''' says they hold; otherwise they are found looking back from aday. The first change of each
    ''' month is kept in firstchange_in_mounth and firstchangedt. With draw the score is shown in
    ''' PictureBox(n).
    ''' </summary>
    Public Function PappyFormula(ByVal aday As Date, ByVal n As Integer, ByVal walk As Boolean, ByVal draw As Boolean) As String
        Dim change As String = QuarterChange(aday)
        If walk And myflg Then
            If change = "" Then
                numberdayon += 1
            Else
                pastquarter = change
                numberdayon = 0
            End If
        Else
            pastquarter = change
            numberdayon = 0
            While pastquarter = ""
                numberdayon += 1
                pastquarter = QuarterChange(aday.AddDays(-numberdayon))
            End While
            myflg = walk
        End If
        If Format(firstchangedt, "yyyyMM") <> Format(aday, "yyyyMM") Then firstchange_in_mounth = ""
        If change <> "" And firstchange_in_mounth = "" Then
            firstchange_in_mounth = change
            firstchangedt = aday.Date
        End If
        Dim score As Integer = Math.Max(1, If(pastquarter = Quarters(0) Or pastquarter = Quarters(2), 4, 3) - numberdayon)
        If draw Then
            PictureBox(n).BackColor = ScoreColor(score)
            PictureBox(n).Tag = score & If(numberdayon = 0, " " & pastquarter, "")
            PictureBox(n).Invalidate()
        End If
        Return score
    End Function

    ''' <summary>
    ''' The quarter the moon enters during that (local) day, or "": the Moon's elongation from the
    ''' Sun passes 0 (new), 90 (first quarter), 180 (full) or 270 degrees (last quarter).
    ''' </summary>
    Private Shared Function QuarterChange(ByVal aday As Date) As String
        Dim q1 As Integer = Math.Floor(MoonElongation(aday.Date) / 90)
        Dim q2 As Integer = Math.Floor(MoonElongation(aday.Date.AddDays(1)) / 90)
        If q1 = q2 Then Return ""
        Return Quarters(q2)
    End Function

    ''' <summary>
    ''' Degrees (0 to 360) the Moon stands east of the Sun at local time t, from the main periodic
    ''' terms of their ecliptic longitudes (good to about half a degree, an hour of the phase).
    ''' </summary>
    Private Shared Function MoonElongation(ByVal t As Date) As Double
        Dim jd As Double = (DateTime.SpecifyKind(t, DateTimeKind.Local).ToUniversalTime - New Date(2000, 1, 1, 12, 0, 0, DateTimeKind.Utc)).TotalDays
        Dim r As Double = Math.PI / 180
        Dim el As Double = (297.8501921 + 12.19074912 * jd) * r ' mean elongation
        Dim ms As Double = (357.5291092 + 0.98560028 * jd) * r ' Sun's mean anomaly
        Dim mm As Double = (134.9633964 + 13.06499295 * jd) * r ' Moon's mean anomaly
        Dim f As Double = (93.272095 + 13.22935024 * jd) * r ' Moon's argument of latitude
        Dim moon As Double = 218.3164477 + 13.17639648 * jd + 6.288774 * Math.Sin(mm) + 1.274027 * Math.Sin(2 * el - mm) + 0.658314 * Math.Sin(2 * el) _
            + 0.213618 * Math.Sin(2 * mm) - 0.185116 * Math.Sin(ms) - 0.114332 * Math.Sin(2 * f) + 0.058793 * Math.Sin(2 * el - 2 * mm) _
            + 0.057066 * Math.Sin(2 * el - ms - mm) + 0.053322 * Math.Sin(2 * el + mm) + 0.045758 * Math.Sin(2 * el - ms) _
            - 0.040923 * Math.Sin(ms - mm) - 0.03472 * Math.Sin(el) - 0.030383 * Math.Sin(ms + mm)
        Dim sun As Double = 280.46646 + 0.98564736 * jd + 1.914602 * Math.Sin(ms) + 0.019993 * Math.Sin(2 * ms)
        Return ((moon - sun) Mod 360 + 360) Mod 360
    End Function
End Class
