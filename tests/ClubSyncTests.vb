' ClubSync against the club stand-in: the user's data in ValdeRix.xml beside the program, the club's
' rows put in through Connect, the toggles, the location checks and Sync (Button3) on the shown form.
' Each test works in a club of its own.
Public Class ClubSyncTests
    Implements IDisposable

    Private ReadOnly Xml As String = Path.Combine(Application.StartupPath, "ValdeRix.xml")
    ''' <summary>
    ''' ClubSync takes the calendar it merges from a file listed in tblCalFile;
    ''' MergesTheClubCalendarIntoTheNotes lists ClubCal.xml there.
    ''' </summary>
    Private ReadOnly CalFile As String = Path.Combine(Application.StartupPath, "ClubCal.xml")

    ''' <summary>
    ''' Calender.xml is deleted too, because loading a Calender, as
    ''' LocationFromLocationSetupSyncsTwiceInARow does, leaves one beside the program.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(Xml)
        File.Delete(CalFile)
        File.Delete(Path.Combine(Application.StartupPath, "Calender.xml"))
    End Sub

    ' Runs SQL at the club; the rows of a select.
    Private Shared Function Club(ByVal sql As String) As DataTable
        ' Start comes first so that the club setting points at the server even when this is the
        ' run's first club call.
        ClubStandIn.Start()
        Dim ds As DataSet = functions.Connect("", sql)
        ' Only a select brings back a table; an insert gives Nothing.
        Return If(ds.Tables.Count > 0, ds.Tables(0), Nothing)
    End Function

    ' Adds a location at the club; its club oID.
    Private Shared Function ClubLocation(ByVal club As Integer, ByVal name As String) As Integer
        ClubSyncTests.Club("insert into tblClubsLocation (tblClub_oID, Name, City, State, Zip, County, LastAccessed) values (" & club & ", '" & name & "', 'Alton', 'TX', '75001', 'Lamar', '2024-01-01 00:00:00')")
        ' max(oID) is the row just inserted because the tests run one at a time.
        Return ClubSyncTests.Club("select max(oID) from tblClubsLocation").Rows(0)(0)
    End Function

    ' A user of that club, saved in data; data goes to ValdeRix.xml and the form opens on it.
    Private Function Opened(ByVal data As DataSet1, ByVal clubId As Integer) As ClubSync
        ' The same name and password go to the club and to the saved tblUsers row, which ties the
        ' form to club clubId.
        Club("insert into tblUsers (UserN, Password, tblClub_oID) values ('u" & clubId & "', 'pw', " & clubId & ")")
        data.tblUsers.Rows.Add(Nothing, "u" & clubId, "pw")
        data.WriteXml(Xml)
        Dim form As New ClubSync
        form.Show()
        Return form
    End Function

    ' Checks these entries as a click does, switches these toggles on, then clicks Sync.
    Private Shared Sub Sync(ByVal form As ClubSync, ByVal checks() As Integer, ByVal ParamArray toggles() As String)
        For Each i As Integer In checks
            form.CheckedListBox1.SetItemChecked(i, True)
            form.CheckedListBox1.SelectedIndex = i
        Next
        ' Toggles are clicked in the order given, and a gated toggle stays disabled until its gate
        ' is on, so Button7 must come before Button1 and Button5, and Button6 before Button2 and
        ' Button4.
        For Each name As String In toggles
            CType(form.Controls(name), Button).PerformClick()
        Next
        ' Button3 runs the sync with whichever toggles are on at this point.
        CType(form.Controls("Button3"), Button).PerformClick()
    End Sub

    Private Function Saved() As DataSet1
        Dim data As New DataSet1
        ' Reads back what the sync saved to ValdeRix.xml, not the DataSet1 the test built.
        data.ReadXml(Xml)
        Return data
    End Function

    <Fact>
    Public Sub SendsNewAndChangedLocations()
        ' The club's Ridge has Alton and 2024-01-01; the local copy, linked through its last
        ' value, is newer and has Paris, so the club row is overwritten rather than duplicated.
        Dim ridge As Integer = ClubLocation(31, "Ridge")
        Dim data As New DataSet1
        data.Location.Rows.Add(Nothing, "Ridge", "Paris", "TX", "75001", "Lamar", "2024-02-01 00:00:00", ridge)
        ' Creek has no link, so it is inserted at the club and its new oID is written back into
        ' the local SyncoID.
        data.Location.Rows.Add(Nothing, "Creek", "Bly", "TX", "75002", "Fannin", "2024-02-01 00:00:00")
        Using form As ClubSync = Opened(data, 31)
            Sync(form, {0, 1}, "Button7")
        End Using
        Dim rows As DataTable = Club("select Name, City, oID from tblClubsLocation where tblClub_oID = 31 order by oID")
        Assert.Equal({"Ridge", "Paris", "Creek", "Bly"}, {rows.Rows(0)(0), rows.Rows(0)(1), rows.Rows(1)(0), rows.Rows(1)(1)})
        ' FindByoID(2) finds Creek, because the local oIDs are given as 1 and 2 in the order the
        ' rows were added.
        Assert.Equal(CInt(rows.Rows(1)(2)), Saved().Location.FindByoID(2)("SyncoID"))
    End Sub

    ' The first linked location is gone at the club: with CheckBox1 it is dropped.
    <Fact>
    Public Sub FetchesClubLocationsAndDropsOneTheClubDeleted()
        Dim pond As Integer = ClubLocation(32, "Pond")
        Dim data As New DataSet1
        ' 999999 is an oID the club does not have, so this row's link points at nothing.
        data.Location.Rows.Add(Nothing, "Gone", "Bly", "TX", "75002", "Fannin", "2024-02-01 00:00:00", 999999)
        data.Location.Rows.Add(Nothing, "Mine", "Bly", "TX", "75002", "Fannin", "2024-02-01 00:00:00")
        Using form As ClubSync = Opened(data, 32)
            CType(form.Controls("CheckBox1"), CheckBox).Checked = True
            ' No entry is checked, since only the fetching side (Button6) is on.
            Sync(form, {}, "Button6")
        End Using
        Dim names = From r As DataRow In Saved().Location.Rows Select r("Name") & "/" & r("SyncoID")
        ' Mine, never linked, keeps SyncoID 0 and its place; Pond comes down after it, with the
        ' club's oID as its link.
        Assert.Equal({"Mine/0", "Pond/" & pond}, names.ToArray())
    End Sub

    ' A new record goes up; a linked one newer here overwrites the club's copy. Quotes arrive intact.
    <Fact>
    Public Sub SendsHarvestRecords()
        Dim oak As Integer = ClubLocation(33, "Oak")
        ' The club's copy of the linked record (2024-01-01) is older than the local one
        ' (2024-11-06).
        Club("insert into tblClubstblHarvestData (tlbClub_oID, tblClubsLocation_oID, Type, Weapon, LastAccessed) values (33, " & oak & ", 'Doe', 'Bow', '2024-01-01 00:00:00')")
        Dim linked As Integer = Club("select max(oID) from tblClubstblHarvestData").Rows(0)(0)
        Dim data As New DataSet1
        data.Location.Rows.Add(Nothing, "Oak", "Alton", "TX", "75001", "Lamar", "2024-01-01 00:00:00", oak)
        Dim h As DataRow = data.tblHarvestData.NewRow
        ' This record has no SyncoID, so it is the new one; its location 1 is the local Oak, which
        ' the club knows as oak.
        h("Location_oID") = 1 : h("Type") = "Buck" : h("Weapon") = "Dad's .270" : h("Score") = "120" : h("LastAccessed") = "2024-11-05 10:00:00"
        data.tblHarvestData.Rows.Add(h)
        h = data.tblHarvestData.NewRow
        h("Location_oID") = 1 : h("Type") = "Doe" : h("Weapon") = "Grandpa's bow" : h("SyncoID") = linked : h("LastAccessed") = "2024-11-06 10:00:00"
        data.tblHarvestData.Rows.Add(h)
        Using form As ClubSync = Opened(data, 33)
            Sync(form, {0}, "Button7", "Button1")
        End Using
        Dim rows As DataTable = Club("select oID, tblClubsLocation_oID, Type, Score, Weapon from tblClubstblHarvestData where tlbClub_oID = 33 order by oID")
        Assert.Equal(2, rows.Rows.Count)
        Assert.Equal("Grandpa's bow", rows.Rows(0)(4))
        ' The uploaded row's location is the club's oak, turned from local location 1 through that
        ' location's link.
        Assert.Equal({oak.ToString, "Buck", "120", "Dad's .270"}, {rows.Rows(1)(1).ToString, rows.Rows(1)(2), rows.Rows(1)(3), rows.Rows(1)(4)})
        Assert.Equal(CInt(rows.Rows(1)(0)), Saved().tblHarvestData.FindByoID(1)("SyncoID"))
    End Sub

    ' A new club record comes down; a linked one is overwritten when the club's copy is newer.
    <Fact>
    Public Sub FetchesHarvestRecordsNewAndNewer()
        Dim elm As Integer = ClubLocation(34, "Elm")
        Club("insert into tblClubstblHarvestData (tlbClub_oID, tblClubsLocation_oID, Type, Weapon, LastAccessed) values (34, " & elm & ", 'Buck', 'Rifle', '2024-02-01 00:00:00')")
        ' The club's changed record (2024-02-01) is newer than its local copy (2024-01-01); the
        ' Doe record has no local copy at all.
        Dim changed As Integer = Club("select max(oID) from tblClubstblHarvestData").Rows(0)(0)
        Club("insert into tblClubstblHarvestData (tlbClub_oID, tblClubsLocation_oID, Type, Weapon, LastAccessed) values (34, " & elm & ", 'Doe', 'Bow', '2024-01-15 00:00:00')")
        Dim data As New DataSet1
        data.Location.Rows.Add(Nothing, "Elm", "Alton", "TX", "75001", "Lamar", "2024-01-01 00:00:00", elm)
        Dim h As DataRow = data.tblHarvestData.NewRow
        h("Location_oID") = 1 : h("Type") = "Buck" : h("Weapon") = "Bow" : h("SyncoID") = changed : h("LastAccessed") = "2024-01-01 00:00:00"
        data.tblHarvestData.Rows.Add(h)
        Using form As ClubSync = Opened(data, 34)
            ' Only the fetching side is on: Button6, then Button2, which it gates.
            Sync(form, {}, "Button6", "Button2")
        End Using
        Dim rows = From r As DataRow In Saved().tblHarvestData.Rows Select r("Type") & "/" & r("Weapon") & "/" & r("Location_oID")
        ' The linked Buck takes the club's Rifle, the Doe is added, and both map from the club's
        ' elm to local location 1.
        Assert.Equal({"Buck/Rifle/1", "Doe/Bow/1"}, rows.ToArray())
    End Sub

    ' Both ways, with every location checked (LocationSync): the local condition and its two
    ' sightings go up, the club's other condition and its sighting come down.
    <Fact>
    Public Sub SendsAndFetchesSightingsWithTheirConditions()
        Dim bluff As Integer = ClubLocation(35, "Bluff")
        Club("insert into tblClubsSightCond (tblClub_oID, tblClubsLocation_oID, Date, DateInfo) values (35, " & bluff & ", '20241112', '20241112;2')")
        Dim clubCond As Integer = Club("select max(oID) from tblClubsSightCond").Rows(0)(0)
        Club("insert into tblClubsSightings (tblClub_oID, tblClubsSightCond_oID, tblClubsLocation_oID, Date, Time, Quantity, Type, Activity) values (35, " & clubCond & ", " & bluff & ", '20241112', '01/01/2006 09:15:00', '3', 'Turkey', 'Walking')")
        Dim data As New DataSet1
        data.Location.Rows.Add(Nothing, "Bluff", "Alton", "TX", "75001", "Lamar", "2024-01-01 00:00:00", bluff)
        ' The local DateInfo differs from the club's, so each side has one condition the other
        ' lacks.
        data.SightCond.Rows.Add(Nothing, 1, "20241105", "20241105;1")
        data.Sightings.Rows.Add(Nothing, 1, 1, "20241105", #1/1/2006 6:30:00 AM#, "2", "Doe", "Feeding")
        data.Sightings.Rows.Add(Nothing, 1, 1, "20241105", #1/1/2006 7:00:00 AM#, "1", "Buck", "Running")
        Using form As ClubSync = Opened(data, 35)
            ' Entry 0 is Bluff, and each gate is clicked before what it gates: Button7 before
            ' Button5, Button6 before Button4.
            Sync(form, {0}, "Button7", "Button5", "Button6", "Button4")
        End Using
        Dim sent As DataTable = Club("select s.Type from tblClubsSightings s join tblClubsSightCond c on c.oID = s.tblClubsSightCond_oID where c.DateInfo = '20241105;1' and c.tblClub_oID = 35 order by s.oID")
        Assert.Equal({"Doe", "Buck"}, From r As DataRow In sent.Rows Select CStr(r(0)))
        Dim local As DataSet1 = Saved()
        ' Single throws on zero or several matches, so this also checks that the club condition
        ' came down exactly once.
        Dim cond As DataRow = local.SightCond.Select("DateInfo = '20241112;2'").Single()
        ' The fetched condition's location is mapped from the club's bluff to local location 1.
        Assert.Equal(1, cond("Location_oID"))
        Assert.Equal("Turkey", local.Sightings.Select("SightCond_oID = " & cond("oID")).Single()("Type"))
        ' Two conditions means the one sent up was not fetched back as a second copy.
        Assert.Equal(2, local.SightCond.Rows.Count)
    End Sub

    ' The <HC> block of a day is replaced and the user's text after it kept; a new club day is added.
    <Fact>
    Public Sub MergesTheClubCalendarIntoTheNotes()
        Club("insert into tblClubsCalendar (tblClubs_oID, textdate, displayText) values (36, '2024-11-05', 'Opening day'), (36, '2024-11-20', 'Club meeting')")
        Dim notes As New CalSchema
        ' The part between <HC> and </HC> is what the club sync replaces; the text on the next
        ' line is the user's and has to stay.
        notes.tbldata.Rows.Add(Nothing, "20241105", "<HC>Old plan</HC>" & vbCrLf & "my notes")
        notes.tbldata.Rows.Add(Nothing, "20241104", "scouted the ridge")
        notes.WriteXml(CalFile)
        Dim data As New DataSet1
        ' The path is the program's folder joined by a backslash, so tblCalFile names ClubCal.xml
        ' beside the program.
        data.tblCalFile.Rows.Add(1, Application.StartupPath & "\ClubCal.xml")
        Using form As ClubSync = Opened(data, 36)
            Sync(form, {}, "Button8")
        End Using
        Dim back As New CalSchema
        back.ReadXml(CalFile)
        ' Dates are yyyyMMdd strings, so sorting by Date as text puts them in calendar order.
        Dim texts = From r As DataRow In back.tbldata.Select("", "Date") Select CStr(r("Text"))
        ' 20241104 has no club entry and stays as it was; 20241120 had no note, so it gets the
        ' club text followed by an empty user part.
        Assert.Equal({"scouted the ridge", "<HC>Opening day</HC>" & vbCrLf & "my notes", "<HC>Club meeting</HC>" & vbCrLf}, texts.ToArray())
        ' While another program keeps the file from being read, the sync says so and leaves the file.
        Dim shown As String = Nothing
        ' FileShare.Write lets other opens only write, so the sync's attempt to read the calendar
        ' file is refused while this stream is open.
        Using lock As New FileStream(CalFile, FileMode.Open, FileAccess.Read, FileShare.Write), form As ClubSync = Opened(data, 36)
            ' Dialogs catches the message box, records its text and closes it, so the sync can go
            ' on.
            Using New Dialogs(Sub(f)
                                  shown = Dialogs.Message(f)
                                  f.Close()
                              End Sub)
                Sync(form, {}, "Button8")
            End Using
        End Using
        back.Clear()
        back.ReadXml(CalFile)
        ' The file still holds the three rows from the first sync, so the refused sync wrote
        ' nothing.
        Assert.Equal(3, back.tbldata.Rows.Count)
        Assert.NotNull(shown)
    End Sub

    <Fact>
    Public Sub SendLocationsGatesItsTwoAndGetLocationsItsTwo()
        Dim data As New DataSet1
        data.Location.Rows.Add(Nothing, "Ridge")
        Using form As ClubSync = Opened(data, 37)
            Dim b = Function(name As String) CType(form.Controls(name), Button)
            ' With no entry checked, Send locations (Button7) cannot be pressed.
            Assert.False(b("Button7").Enabled)
            form.CheckedListBox1.SetItemChecked(0, True)
            form.CheckedListBox1.SelectedIndex = 0
            b("Button7").PerformClick()
            b("Button1").PerformClick()
            ' Button7 on enables both sends it gates, and Button1, once on, turns LimeGreen.
            Assert.True(b("Button5").Enabled)
            Assert.Equal(Drawing.Color.LimeGreen, b("Button1").BackColor)
            b("Button7").PerformClick()
            ' Turning Button7 off disables both sends again and clears Button1's colour.
            Assert.False(b("Button1").Enabled Or b("Button5").Enabled)
            Assert.NotEqual(Drawing.Color.LimeGreen, b("Button1").BackColor)
            ' Button6 needs no checked entry, and it gates Button2 and Button4 the same way.
            b("Button6").PerformClick()
            b("Button4").PerformClick()
            Assert.Equal(Drawing.Color.LimeGreen, b("Button4").BackColor)
            b("Button6").PerformClick()
            Assert.False(b("Button2").Enabled Or b("Button4").Enabled)
            Assert.NotEqual(Drawing.Color.LimeGreen, b("Button4").BackColor)
        End Using
    End Sub

    ' Nothing checked: Send locations stays off, so do the sends it gates, and nothing goes up.
    <Fact>
    Public Sub SyncWithNoLocationCheckedSendsNothing()
        Dim data As New DataSet1
        data.Location.Rows.Add(Nothing, "Hill", "Alton", "TX", "75001", "Lamar", "2024-01-01 00:00:00")
        Using form As ClubSync = Opened(data, 38)
            ' PerformClick does nothing on a disabled button, so Button1 and Button5 stay off,
            ' while Button6 still turns on.
            Sync(form, {}, "Button7", "Button1", "Button5", "Button6")
            For Each name As String In {"Button7", "Button1", "Button5"}
                Assert.False(form.Controls(name).Enabled)
                Assert.NotEqual(Drawing.Color.LimeGreen, form.Controls(name).BackColor)
            Next
        End Using
        ' No location went up, and the local one stayed unlinked at 0.
        Assert.Equal(0, Club("select oID from tblClubsLocation where tblClub_oID = 38").Rows.Count)
        Assert.Equal(0, Saved().Location.FindByoID(1)("SyncoID"))
    End Sub

    ' A location made in LocationSetup (with the calendar, as the first start makes it), then two
    ' Syncs in a row with every toggle on, signing in each time: the second compares the location's
    ' LastAccessed with the one the first sent.
    <Fact>
    Public Sub LocationFromLocationSetupSyncsTwiceInARow()
        ' Only the club knows this user and none is saved in ValdeRix.xml, so each pass signs in
        ' through Login, which signIn fills.
        Club("insert into tblUsers (UserN, Password, tblClub_oID) values ('hunter', 'deer123', 40)")
        Dim cal As New Calender
        cal.Reload_database()
        ' The handler answers the LocationSetup dialog by naming the location and clicking Save.
        Using New Dialogs(Sub(f)
                              CType(f, LocationSetup).txtName.Text = "Home Farm"
                              Dialogs.Click("Save")(f)
                          End Sub)
            Dim setup As New LocationSetup With {.cal = cal}
            setup.ShowDialog()
        End Using
        Dim signIn As Action(Of Form) = Sub(f)
                                            CType(f, Login).txtUserName.Text = "hunter"
                                            CType(f, Login).txtPassword.Text = "deer123"
                                            Dialogs.Click("OK")(f)
                                        End Sub
        For pass As Integer = 1 To 2
            ' Each pass gets a fresh form and a fresh Dialogs, so the second sync starts from what
            ' the first saved.
            Using answers As New Dialogs(signIn), form As New ClubSync
                form.Show()
                ' Every toggle is on, each gate before what it gates, plus the calendar merge on
                ' Button8.
                Sync(form, {0}, "Button7", "Button6", "Button1", "Button5", "Button2", "Button4", "Button8")
            End Using
        Next
        Dim rows As DataTable = Club("select oID, LastAccessed from tblClubsLocation where tblClub_oID = 40")
        ' Only one row, so the second pass did not send the location again.
        Assert.Equal(1, rows.Rows.Count)
        Assert.Equal(CInt(rows.Rows(0)(0)), Saved().Location.Rows(0)("SyncoID"))
        Assert.Equal(Saved().Location.Rows(0)("LastAccessed"), rows.Rows(0)(1))
    End Sub

    ' The speaker plays the sync audio, sunken while it plays; the stand-in player ends after 1 s.
    <Fact>
    Public Sub SpeakerPlaysAndComesBackUpWhenTheAudioEnds()
        Using form As ClubSync = Opened(New DataSet1, 39)
            Dim speaker As PictureBox = form.Controls("PictureBox10")
            ' PictureBox has no PerformClick, so the protected OnClick is invoked by reflection to
            ' raise Click.
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(speaker, {EventArgs.Empty})
            Assert.Equal(BorderStyle.Fixed3D, speaker.BorderStyle)
            ' The audio path is the program's folder joined by a backslash to Audio\sync.mp3.
            Assert.Equal(Application.StartupPath & "\Audio\sync.mp3", form.WinMP.URL)
            Dim until As Date = Now.AddSeconds(5)
            ' The player's end comes on a Windows Forms timer tick, which runs only while messages
            ' are pumped, so DoEvents runs here for up to 5 s.
            While speaker.BorderStyle <> BorderStyle.None AndAlso Now < until
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            End While
            Assert.Equal(BorderStyle.None, speaker.BorderStyle)
        End Using
    End Sub
End Class
