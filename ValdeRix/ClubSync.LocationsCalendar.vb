' Synchronises a club's locations, sightings and calendar between the local ValdeRixData tables
' and remote tblClubs* tables reached through functions.Connect, showing progress on ProgressBar2.
' button7sync pushes newer local locations up and links or inserts unlinked ones. button6sync
' pulls newer remote locations down, can delete local rows whose remote partner is gone, and adds
' remote rows that are not yet linked. A local row is tied to its remote partner through SyncoID,
' where '0' means not linked. Remote results from functions.NewDataSetReader are read as a list of
' columns with the first data row at index 1, which is why counters start at 1 or test Count > 1.
Partial Public Class ClubSync
    Inherits System.Windows.Forms.Form

    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents ProgressBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox


#Region "button 7 sync -- checks to see if the locations are in sync numbers, if they are it updates them, if not it add them"

    ''' <summary>
    ''' Pushes local location changes to the remote table for the given club. locations_selected
    ''' holds CheckedListBox1 indexes, each ending in ';'. The loop stops one short of the split
    ''' length, so the piece after the last ';' is not used. For "0;2;" the split gives three pieces
    ''' and the loop takes 0 and 2, so location_where becomes " and (oid = 'A' or oid = 'B')". An
    ''' empty string leaves location_where empty, so every location is synced.
    ''' </summary>
    Sub button7sync(ByVal oid As String, ByVal locations_selected As String)

        Dim location_where As String = ""

        Dim arraylocation_selected() As String


        arraylocation_selected = Split(locations_selected, ";")

        Dim location_counter As Integer = 0

        While location_counter <> arraylocation_selected.Length - 1
            If location_counter = 0 Then


                location_where = location_where & " and (oid = '" & _
                functions.GetLocation_oID(CheckedListBox1.Items(arraylocation_selected(location_counter)), ValdeRixData.Location) & "'"


            Else

                location_where = location_where & " or oid = '" & _
                functions.GetLocation_oID(CheckedListBox1.Items(arraylocation_selected(location_counter)), ValdeRixData.Location) & "'"

            End If

            location_counter = location_counter + 1

        End While


        ' Closes the bracket opened by the first selected item; it is skipped when nothing was
        ' selected, so the filter stays valid.
        If location_where <> "" Then
            location_where = location_where & ")"
        End If

        ' First pass: locations already linked to a remote row, limited to the selection.
        Dim tblloc As New DataView(ValdeRixData.Location, "SyncoID <> '0'" & location_where, "oID", DataViewRowState.CurrentRows)

        Dim tblloccounter As Integer = 0

        ProgressBar2.Maximum = tblloc.Count
        ProgressBar2.Value = 0

        While tblloccounter <> tblloc.Count
            Dim getremoteloc = New ArrayList

            ' Reads the linked remote row; column 5 is LastAccessed.
            getremoteloc = functions.NewDataSetReader(functions.Connect("", "select Name, City, State, Zip, County, LastAccessed from tblClubsLocation where oID = '" & functions.Rep(tblloc(tblloccounter)("SyncoID").ToString) & "'"))


            ' Count > 1 means the remote row exists; a linked row with no remote partner is
            ' skipped here.
            If getremoteloc(0).count > 1 Then

                ' Only a remote copy older than the local one is overwritten; equal or newer
                ' remote rows are left alone.
                If getremoteloc(5)(1) < tblloc(tblloccounter)("LastAccessed") Then
                    functions.Connect("", "update tblClubsLocation set Name = '" & functions.Rep(tblloc(tblloccounter)("Name")) & _
                    "', city = '" & functions.Rep(tblloc(tblloccounter)("City")) & _
                    "', state = '" & functions.Rep(tblloc(tblloccounter)("State")) & _
                    "', Zip = '" & functions.Rep(tblloc(tblloccounter)("Zip")) & _
                    "', County = '" & functions.Rep(tblloc(tblloccounter)("County")) & _
                    "', LastAccessed = '" & functions.Rep(CStr(tblloc(tblloccounter)("LastAccessed"))) & _
                    "' where oid = '" & functions.Rep(tblloc(tblloccounter)("SyncoID").ToString) & "'")
                End If

            End If

            tblloccounter = tblloccounter + 1

            ProgressBar2.Value = ProgressBar2.Value + 1


        End While

        ''failed and old locations 
        tblloc = New DataView(ValdeRixData.Location, "SyncoID = '0'" & location_where, "oID", DataViewRowState.CurrentRows)
        ' Second pass over unlinked rows. The counter stays at 0 because each path below sets the
        ' row's SyncoID, which drops it out of this filtered DataView and moves the next row to
        ' index 0. The loop ends when the view is empty.
        tblloccounter = 0

        ProgressBar2.Maximum = tblloc.Count
        ProgressBar2.Value = 0

        While tblloccounter <> tblloc.Count
            Dim getremoteloc = New ArrayList
            ' Looks for a remote row of this club with the same name, city, state, zip and county,
            ' so a matching remote location is linked instead of duplicated.
            getremoteloc = functions.NewDataSetReader(functions.Connect("", "select oID, LastAccessed from tblClubsLocation where name LIKE '" & functions.Rep(tblloc(tblloccounter)("Name").ToString) & _
                                      "' and city LIKE '" & functions.Rep(tblloc(tblloccounter)("City").ToString) & _
                                      "' and state LIKE '" & functions.Rep(tblloc(tblloccounter)("State").ToString) & _
                                      "' and zip LIKE '" & functions.Rep(tblloc(tblloccounter)("Zip").ToString) & _
                                      "' and County LIKE '" & functions.Rep(tblloc(tblloccounter)("County").ToString) & _
                                      "' and tblClub_oID = '" & functions.Rep(oid) & "'"))

            Dim add_remote As Boolean = True

            If getremoteloc(0).count > 1 Then

                ' A remote match already claimed by another local row is not reused, so add_remote
                ' stays True and a new remote row is inserted.
                Dim locrows As DataView = New DataView(ValdeRixData.Location, "syncoID = '" & getremoteloc(0)(1) & "'", "oID", DataViewRowState.CurrentRows)

                If locrows.Count > 0 Then
                Else
                    ' Links the local row to the match and takes the remote LastAccessed.
                    ValdeRixData.Location.FindByoID(tblloc(tblloccounter)("oID"))("LastAccessed") = getremoteloc(1)(1)
                    ValdeRixData.Location.FindByoID(tblloc(tblloccounter)("oID"))("SyncoID") = getremoteloc(0)(1)
                    add_remote = False
                End If

            End If

            If add_remote Then
                functions.Connect("", "insert into tblClubsLocation (tblClub_oID, Name, City, State, Zip, County, LastAccessed) values ('" & functions.Rep(oid) & _
                                      "', '" & functions.Rep(tblloc(tblloccounter)("Name").ToString) & _
                                      "', '" & functions.Rep(tblloc(tblloccounter)("City").ToString) & _
                                      "', '" & functions.Rep(tblloc(tblloccounter)("State").ToString) & _
                                      "', '" & functions.Rep(tblloc(tblloccounter)("Zip").ToString) & _
                                      "', '" & functions.Rep(tblloc(tblloccounter)("County").ToString) & _
                                      "', '" & functions.Rep(tblloc(tblloccounter)("LastAccessed").ToString) & "')")

                ' Finds the inserted row by re-running the match ordered by oID descending, so
                ' index 1 of the oID column holds the highest oID.
                getremoteloc = functions.NewDataSetReader(functions.Connect("", "select oID from tblClubsLocation where name LIKE '" & functions.Rep(tblloc(tblloccounter)("Name").ToString) & _
                                                      "' and city LIKE '" & functions.Rep(tblloc(tblloccounter)("City").ToString) & _
                                                      "' and state LIKE '" & functions.Rep(tblloc(tblloccounter)("State").ToString) & _
                                                      "' and zip LIKE '" & functions.Rep(tblloc(tblloccounter)("Zip").ToString) & _
                                                      "' and County LIKE '" & functions.Rep(tblloc(tblloccounter)("County").ToString) & _
                                                      "' and tblClub_oID = '" & functions.Rep(oid) & "' order by oID DESC"))

                ' Storing the remote oID links the row and removes it from the view.
                ValdeRixData.Location.FindByoID(tblloc(tblloccounter)("oID"))("SyncoID") = getremoteloc(0)(1)


            End If


            ProgressBar2.Value = ProgressBar2.Value + 1

        End While

    End Sub

#End Region


    ''' <summary>
    ''' Pulls remote location changes into the local table for the given club across all locations,
    ''' then adds remote locations that no local row links to.
    ''' </summary>
    Sub button6sync(ByVal oid As String)


        Dim tblloc As New DataView(ValdeRixData.Location, "SyncoID <> '0'", "oID", DataViewRowState.CurrentRows)

        Dim tblloccounter As Integer = 0

        ProgressBar2.Maximum = tblloc.Count
        ProgressBar2.Value = 0

        While tblloccounter <> tblloc.Count
            Dim getremoteloc = New ArrayList
            getremoteloc = functions.NewDataSetReader(functions.Connect("", "select Name, City, State, Zip, County, LastAccessed from tblClubsLocation where oID = '" & functions.Rep(tblloc(tblloccounter)("SyncoID").ToString) & "'"))


            If getremoteloc(0).count > 1 Then

                ' Local data wins only when it is strictly newer; on equal timestamps the remote
                ' values are copied in.
                If getremoteloc(5)(1) < tblloc(tblloccounter)("LastAccessed") Then


                Else

                    ValdeRixData.Location.FindByoID(tblloc(tblloccounter)("oID"))("Name") = getremoteloc(0)(1)
                    ValdeRixData.Location.FindByoID(tblloc(tblloccounter)("oID"))("City") = getremoteloc(1)(1)
                    ValdeRixData.Location.FindByoID(tblloc(tblloccounter)("oID"))("State") = getremoteloc(2)(1)
                    ValdeRixData.Location.FindByoID(tblloc(tblloccounter)("oID"))("Zip") = getremoteloc(3)(1)
                    ValdeRixData.Location.FindByoID(tblloc(tblloccounter)("oID"))("County") = getremoteloc(4)(1)
                    ValdeRixData.Location.FindByoID(tblloc(tblloccounter)("oID"))("LastAccessed") = getremoteloc(5)(1)


                End If

                tblloccounter = tblloccounter + 1

                ProgressBar2.Value = ProgressBar2.Value + 1
            Else

                ' With CheckBox1 checked, a local row whose remote partner no longer exists is
                ' deleted. It leaves the CurrentRows view, so the counter is not advanced and the
                ' progress bar is rescaled to the smaller count.
                If CheckBox1.Checked Then

                    ValdeRixData.Location.FindByoID(tblloc(tblloccounter)("oID")).Delete()

                    ProgressBar2.Maximum = tblloc.Count
                    ProgressBar2.Value = tblloccounter

                Else

                    tblloccounter = tblloccounter + 1

                    ProgressBar2.Value = ProgressBar2.Value + 1


                End If

            End If

        End While

        ' Rebuilt after the deletes to list the SyncoIDs still linked locally.
        tblloc = New DataView(ValdeRixData.Location, "SyncoID <> '0'", "oID", DataViewRowState.CurrentRows)
        tblloccounter = 0

        Dim locationwhere As String = ""
        While tblloccounter <> tblloc.Count
            ' Each linked id becomes an exclusion ending in "and ", which joins onto the club
            ' clause below. With SyncoIDs 4 and 9 the query reads where oID <> '4' and oID <> '9'
            ' and tblClub_oID = '…'. With none, only the club filter remains.
            locationwhere = locationwhere & "oID <> '" & functions.Rep(tblloc(tblloccounter)("SyncoID").ToString) & "' and "
            tblloccounter = tblloccounter + 1
        End While

        Dim getremoteloc1 = New ArrayList
        getremoteloc1 = functions.NewDataSetReader(functions.Connect("", "select oID, Name, City, State, Zip, County, LastAccessed from tblClubsLocation where " & locationwhere & "tblClub_oID = '" & functions.Rep(oid) & "'"))

        ' Starts at 1 because the first data row is at index 1. Maximum is the column list count,
        ' so the bar also starts at 1.
        tblloccounter = 1

        ProgressBar2.Maximum = getremoteloc1(0).count
        ProgressBar2.Value = 1


        While tblloccounter <> getremoteloc1(0).count

            ' Columns 1 to 6 take Name through LastAccessed in select order, and column 7 takes
            ' the remote oID.
            Dim drLoc As DataRow = ValdeRixData.Location.NewRow
            drLoc(1) = getremoteloc1(1)(tblloccounter)
            drLoc(2) = getremoteloc1(2)(tblloccounter)
            drLoc(3) = getremoteloc1(3)(tblloccounter)
            drLoc(4) = getremoteloc1(4)(tblloccounter)
            drLoc(5) = getremoteloc1(5)(tblloccounter)
            drLoc(6) = getremoteloc1(6)(tblloccounter)
            drLoc(7) = getremoteloc1(0)(tblloccounter)

            ValdeRixData.Location.Rows.Add(drLoc)

            tblloccounter = tblloccounter + 1

            ProgressBar2.Value = ProgressBar2.Value + 1

        End While
    End Sub
    ''' <summary>
    ''' Copies each local sighting under SightCond_oID into tblClubsSightings and tags it with the
    ''' given club, remote condition and remote location ids. One insert is sent per row, and
    ''' nothing is sent when the view is empty.
    ''' </summary>
    Public Sub insert_into_tblClubsSightings(ByVal tblClubsSightCond_oID As Integer, _
                                ByVal SightCond_oID As Integer, _
                                ByVal tblclub_oid As Integer, _
                                ByVal tblClubsLocation_oID As Integer)

        Dim sightcountercounter As Integer

        Dim sighting As New DataView(ValdeRixData.Sightings, "SightCond_oID = '" & SightCond_oID & "'", "oID", DataViewRowState.CurrentRows)

        sightcountercounter = 0

        Dim sql As String = ""


        While sightcountercounter <> sighting.Count
            sql = "INSERT INTO tblClubsSightings " & _
   "(tblClub_oID, tblClubsSightCond_oID, tblClubsLocation_oID, Date, Time, Quantity, Type, Activity) " & _
   "VALUES     ('" & tblclub_oid & "', '" & tblClubsSightCond_oID & "', '" & tblClubsLocation_oID & "', '" & functions.Rep(sighting(sightcountercounter)("Date").ToString) & "', '" & _
   functions.Rep(sighting(sightcountercounter)("Time").ToString) & "', '" & functions.Rep(sighting(sightcountercounter)("Quantity").ToString) & "', '" & _
   functions.Rep(sighting(sightcountercounter)("Type").ToString) & "', '" & functions.Rep(sighting(sightcountercounter)("Activity").ToString) & "')"

            functions.Connect("", sql)

            sightcountercounter = sightcountercounter + 1
        End While


    End Sub
    ''' <summary>
    ''' Works in the opposite direction to insert_into_tblClubsSightings. It reads remote sightings
    ''' for tblclubssightcond_oid and adds each as a new local row under sightcond_oid and
    ''' location_oid. Columns 3 to 7 follow the select order Date, Time, Quantity, Type, Activity.
    ''' </summary>
    Public Sub insert_into_Sightings(ByVal sightcond_oid As Integer, _
                                     ByVal tblclubssightcond_oid As Integer, _
                                     ByVal location_oid As Integer)


        Dim sightings1 As New ArrayList

        sightings1 = functions.NewDataSetReader(functions.Connect("", "SELECT   Date, Time, Quantity, Type, Activity FROM         tblClubsSightings where tblClubsSightCond_oID = '" & tblclubssightcond_oid & "'"))

        ' Starts at 1, where the first data row is; a result holding only index 0 leaves the loop
        ' unrun.
        Dim counter As Integer = 1


        While counter <> sightings1(0).count
            Dim dr As DataRow = ValdeRixData.Sightings.NewRow
            dr(1) = sightcond_oid
            dr(2) = location_oid
            dr(3) = sightings1(0)(counter)
            dr(4) = sightings1(1)(counter)
            dr(5) = sightings1(2)(counter)
            dr(6) = sightings1(3)(counter)
            dr(7) = sightings1(4)(counter)

            ValdeRixData.Sightings.Rows.Add(dr)

            counter = counter + 1
        End While

    End Sub

#Region "calendarsync function"

    ''' <summary>
    ''' Merges the club's remote calendar text into the local calendar XML file whose path is in
    ''' tblCalFile row 1.
    ''' </summary>
    Sub calendarsync(ByVal oid As String)

        ' A missing file starts an empty calendar; one that cannot be read stops the calendar sync,
        ' so the file is not overwritten without the user's notes.
        Try
            CalData.Clear()
            CalData.ReadXml(ValdeRixData.tblCalFile.FindByoID(1)(1))
        Catch ex As IO.FileNotFoundException
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try

        Dim remote_calender_data As New ArrayList

        remote_calender_data = functions.NewDataSetReader(functions.Connect("", "SELECT     textdate, displayText FROM         tblClubsCalendar WHERE     (tblClubs_oID = '" & functions.Rep(oid) & "')"))

        Dim remote_Calstart As Integer = 1

        ProgressBar2.Maximum = remote_calender_data(0).count
        ProgressBar2.Value = 1

        While remote_Calstart <> remote_calender_data(0).count

            Dim local_oID As String = ""
            Dim remotetext As String = ""

            Dim old_calender_data As New ArrayList


            Dim Columns() As String = {"oID", "Text"}
            Dim remote_date As Date = remote_calender_data(0)(remote_Calstart)

            ' Finds the local entry for the same day by matching dates as yyyyMMdd strings.
            old_calender_data = functions.ReadTablesql(Columns, CalData.tbldata, "Date = '" & Format(remote_date, "yyyyMMdd") & "'", "")

            If Not old_calender_data Is Nothing Then

                ' Index 1 is the first match; with no match, local_oID and the text stay empty.
                If old_calender_data.Count > 1 Then
                    local_oID = old_calender_data(1)(0)
                    remotetext = old_calender_data(1)(1)
                End If


            End If

            ' Text up to and including the first </HC> is the old remote header. It is dropped
            ' along with one following CrLf, so only the local notes remain. For "<HC>Old</HC>"
            ' CrLf "My note", Mid starts 5 characters past the tag's position and yields CrLf "My
            ' note". That trims to "My note" and becomes "<HC>New</HC>" CrLf "My note".
            If InStr(remotetext, "</HC>") > 0 Then
                remotetext = Mid(remotetext, InStr(remotetext, "</HC>") + 5)

                If Strings.Left(remotetext, 2) = vbCrLf Then
                    remotetext = Strings.Right(remotetext, Len(remotetext) - 2)
                End If

                remotetext = "<HC>" & remote_calender_data(1)(remote_Calstart) & "</HC>" & vbCrLf & remotetext
            Else
                ' Without a header, the whole local text is kept below the new one.
                remotetext = "<HC>" & remote_calender_data(1)(remote_Calstart) & "</HC>" & vbCrLf & remotetext
            End If

            ' local_oID is empty when the date had no local entry.
            AddCalenderText(local_oID, remotetext, remote_date)

            remote_Calstart = remote_Calstart + 1

            ProgressBar2.Value = ProgressBar2.Value + 1


        End While
        ' The file is written only when the calendar holds rows, so a sync that leaves it empty
        ' does not replace it.
        If CalData.tbldata.Rows.Count > 0 Then CalData.WriteXml(ValdeRixData.tblCalFile.FindByoID(1)(1))

    End Sub

#End Region

End Class
