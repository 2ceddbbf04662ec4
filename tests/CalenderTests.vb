''' <summary>
''' Exercises the calendar against files beside the program: Loaded writes SightCond rows to
''' ValdeRix.xml and has a new Calender read them through Reload_database, then the tests check
''' PappyFormula's moon score, htmlget's time-slot shares, the scores fixdata writes back, note
''' storage in the calendar file, and functions.SunTimes. xUnit makes a fresh instance for each test
''' and calls Dispose after it, deleting both files so no test sees another's data.
''' </summary>
Public Class CalenderTests
    Implements IDisposable

    ' The program keeps ValdeRix.xml and, on first use, the calendar file beside itself.
    Private ReadOnly Xml As String = Path.Combine(Application.StartupPath, "ValdeRix.xml")
    Private ReadOnly CalFile As String = Path.Combine(Application.StartupPath, "Calender.xml")

    ' Writes ValdeRix.xml with these SightCond rows (date, DateInfo) and loads it into a calendar.
    Private Function Loaded(ByVal data As DataSet1, ByVal ParamArray conds() As String) As Calender
        ' Values come in pairs of date and DateInfo, so conds needs an even length; with an odd
        ' length, conds(i + 1) throws IndexOutOfRangeException.
        For i As Integer = 0 To conds.Length - 1 Step 2
            data.SightCond.Rows.Add(Nothing, 1, conds(i), conds(i + 1))
        Next
        data.WriteXml(Xml)
        Dim cal As New Calender
        cal.Reload_database()
        Return cal
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(Xml)
        File.Delete(CalFile)
    End Sub

    <Fact>
    Public Sub SunTimesGivesLocalSunriseAndSunsetOrNoSunrise()
        ' Greenwich on 21 June 2024: sunrise 3:43, sunset 20:21 UTC.
        Dim rise As String = Format(New Date(2024, 6, 21, 3, 43, 30, DateTimeKind.Utc).ToLocalTime, "h:mm")
        Dim sets As String = Format(New Date(2024, 6, 21, 20, 21, 30, DateTimeKind.Utc).ToLocalTime, "h:mm")
        ' The second argument is longitude and the third latitude (Greenwich is 0, 51.4769); the
        ' result is rise and set joined by a comma.
        Dim times() As String = Split(functions.SunTimes(#6/21/2024#, 0, 51.4769), ",")
        ' Both sides are parsed as times and may differ by a minute, which absorbs the 30 seconds
        ' that "h:mm" drops from the expected values.
        Assert.InRange(Math.Abs(DateDiff(DateInterval.Minute, CDate(times(0)), CDate(rise))), 0, 1)
        Assert.InRange(Math.Abs(DateDiff(DateInterval.Minute, CDate(times(1)), CDate(sets))), 0, 1)
        ' Polar night at Tromsø, and latitude and longitude swapped.
        Assert.Equal("No sunrise", Split(functions.SunTimes(#12/21/2024#, 18.96, 69.65), ",")(0))
        ' The third argument here is -95.55, outside any latitude, and the result is still "No
        ' sunrise" rather than an exception.
        Assert.Equal("No sunrise", Split(functions.SunTimes(#12/21/2024#, 30.72, -95.55), ",")(0))
    End Sub

    <Fact>
    Public Sub NoteTypedIntoADayIsKeptInTheCalendarFileAndRemovedWhenEmptied()
        Using form As New Form, cal As New Calender
            cal.Month = #1/15/2024#
            form.Controls.Add(cal)
            form.Show()
            ' Showing the calendar is enough to create the calendar file.
            Assert.True(File.Exists(CalFile))
            ' Cell 20 is Friday 19 January (the weeks start Sunday 31 December).
            cal.Note(20).Focus()
            cal.Note(20).Text = "Doe x2 at the creek"
            Assert.Equal(Color.Yellow, cal.Note(20).BackColor)
            cal.Reload_database()
            ' Moving to February and back refills the note cells from the data, so the check below
            ' reads the stored text and not what was typed.
            cal.Month = #2/1/2024#
            cal.Reload_Cal(False, False, False)
            cal.Month = #1/3/2024#
            cal.Reload_Cal(False, False, False)
            Assert.Equal("Doe x2 at the creek", cal.Note(20).Text)
            ' Days are stored as yyyyMMdd strings, and this is the only row because the file
            ' started new.
            Assert.Equal("20240119", CalData.tbldata.Rows(0)("Date"))
            cal.Note(20).Focus()
            cal.Note(20).Text = ""
            cal.Reload_database()
            Assert.Equal(0, CalData.tbldata.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub PappyFormulaPeaksOnTheFullMoonAndFallsAfter()
        ' Full moon on 25 January 2024 at 17:54 UTC; the first quarter was on the 18th.
        Using cal As New Calender
            ' The checks read fields that the previous call set, so the dates go in order on one
            ' instance: the 24th gives 1, the 25th (full moon) 4, the 26th 3 with one day past,
            ' and the 27th 2.
            Assert.Equal("1", cal.PappyFormula(#1/24/2024#, 0, True, False))
            Assert.Equal("", cal.firstchange_in_mounth)
            Assert.Equal("4", cal.PappyFormula(#1/25/2024#, 0, True, False))
            Assert.Equal("Full Moon", cal.firstchange_in_mounth)
            Assert.Equal("3", cal.PappyFormula(#1/26/2024#, 0, True, False))
            Assert.Equal(1, cal.numberdayon)
            Assert.Equal("2", cal.PappyFormula(#1/27/2024#, 0, False, False))
            Assert.Equal("Full Moon", cal.pastquarter)
        End Using
    End Sub

    <Fact>
    Public Sub HtmlgetGivesEachTimeSlotsShareOfTheGroupsSightings()
        Dim data As New DataSet1
        For Each t As Date In {#1/1/2006 6:30:00 AM#, #1/1/2006 7:00:00 AM#, #1/1/2006 9:00:00 AM#, #1/1/2006 1:00:00 PM#, #1/1/2006 7:00:00 PM#}
            ' All five times share the date 1/1/2006 and differ only in time of day; the
            ' sighting's day is the string 20240112, matching the SightCond row.
            data.Sightings.Rows.Add(Nothing, 1, 1, "20240112", t)
        Next
        Using cal As Calender = Loaded(data, "20240112", "1;1")
            Dim html As String = cal.htmlget("1")
            Assert.Contains("<tr><td>VE</td><td>50</td><td></td>", html)
            Assert.Contains("<tr><td>MM</td><td>25</td>", html)
            Assert.Contains("<tr><td>LM</td><td>0</td>", html)
            Assert.Contains("<tr><td>EA</td><td>25</td>", html)
        End Using
    End Sub

    <Fact>
    Public Sub FixdataWritesEachDaysScoreIntoColumn25()
        Dim data As New DataSet1
        data.Location.Rows.Add()
        ' The rows are out of date order and two share the 25th; each gets the score for its own
        ' date, as PappyFormula gave above: 26th 3, 24th 1, and 25th 4 twice.
        Using cal As Calender = Loaded(data, "20240126", "1;1", "20240124", "1;1", "20240125", "1;1", "20240125", "1;2")
            cal.fixdata()
        End Using
        Dim back As New DataSet1
        back.ReadXml(Xml)
        Dim scores() As Object = {back.SightCond.Rows(0)(25), back.SightCond.Rows(1)(25), back.SightCond.Rows(2)(25), back.SightCond.Rows(3)(25)}
        Assert.Equal(New Object() {"3", "1", "4", "4"}, scores)
    End Sub
End Class
