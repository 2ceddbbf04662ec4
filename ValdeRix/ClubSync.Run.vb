Partial Public Class ClubSync
    Inherits System.Windows.Forms.Form

    Private Sub ClubSync_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ValdeRixData.Clear()
            ValdeRixData.ReadXml(Application.StartupPath & "\ValdeRix.xml")
        Catch
        End Try
        For Each row As DataRow In ValdeRixData.Location.Rows
            CheckedListBox1.Items.Add(row("Name"))
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Button1.BackColor = Color.LimeGreen Then
            Button1.BackColor = Nothing
        Else
            Button1.BackColor = Color.LimeGreen
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Button2.BackColor = Color.LimeGreen Then
            Button2.BackColor = Nothing
        Else
            Button2.BackColor = Color.LimeGreen
        End If
    End Sub

    ''' <summary>
    ''' Runs the syncs whose toggles are on (sending first, then fetching, then the calendar) for
    ''' the checked locations, then saves ValdeRix.xml.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim oid As String = CluboID()
        If oid = "" Then Exit Sub
        Dim locations_selected As String = ""
        For Each i As Integer In CheckedListBox1.CheckedIndices
            locations_selected = locations_selected & i & ";"
        Next
        ' LocationSync goes both ways over every location and deletes nothing.
        If Button7.BackColor = Color.LimeGreen And Button6.BackColor = Color.LimeGreen And CheckedListBox1.CheckedItems.Count = CheckedListBox1.Items.Count And Not CheckBox1.Checked Then
            LocationSync(oid)
        Else
            If Button7.BackColor = Color.LimeGreen Then button7sync(oid, locations_selected)
            If Button6.BackColor = Color.LimeGreen Then button6sync(oid)
        End If
        If Button1.BackColor = Color.LimeGreen Then button1sync(oid, locations_selected)
        If Button5.BackColor = Color.LimeGreen Then sightingssend(oid, locations_selected)
        If Button2.BackColor = Color.LimeGreen Then button2sync(oid)
        If Button4.BackColor = Color.LimeGreen Then sightingsfetch(oid)
        If Button8.BackColor = Color.LimeGreen Then calendarsync(oid)
        If ValdeRixData.Location.Rows.Count > 0 Then ValdeRixData.WriteXml(Application.StartupPath & "\ValdeRix.xml")
    End Sub

    ''' <summary>
    ''' The club of the signed-in user, as the club's tblUsers gives it for the saved user or, if
    ''' none is saved, for the one the login dialog asks for; "" when none is found.
    ''' </summary>
    Function CluboID() As String
        Dim user As String = "", password As String = ""
        If ValdeRixData.tblUsers.Rows.Count <> 0 Then
            user = ValdeRixData.tblUsers.Rows(0).Item("User")
            password = ValdeRixData.tblUsers.Rows(0).Item("Password")
        Else
            Dim f As New Login
            If f.ShowDialog() <> Windows.Forms.DialogResult.OK Then Return ""
            user = f.txtUserName.Text
            password = f.txtPassword.Text
        End If
        Dim ds = NewDataSetReader(Connect("", "select tblClub_oID from tblUsers where UserN = '" & Rep(user) & "' and Password = '" & Rep(password) & "'"))
        If ds(0).count > 1 Then Return ds(0)(1).ToString
        MsgBox("User name or password is incorrect", MsgBoxStyle.Critical)
        Return ""
    End Function

    ''' <summary>
    ''' Pulls the club's harvest records down: adds those no local row links to, at locations
    ''' linked here, and overwrites a linked row when the club's copy is newer.
    ''' </summary>
    Sub button2sync(ByVal oid As String)
        Dim harvest As DataTable = Connect("", "select * from tblClubstblHarvestData where tlbClub_oID = '" & Rep(oid) & "'").Tables(0)
        ProgressBar2.Maximum = harvest.Rows.Count
        ProgressBar2.Value = 0
        For Each remote As DataRow In harvest.Rows
            Dim loc() As DataRow = ValdeRixData.Location.Select("SyncoID = '" & remote("tblClubsLocation_oID") & "'")
            Dim rows() As DataRow = ValdeRixData.tblHarvestData.Select("SyncoID = '" & remote("oID") & "'")
            Dim dr As DataRow = If(rows.Length = 0, ValdeRixData.tblHarvestData.NewRow, rows(0))
            If loc.Length > 0 AndAlso (rows.Length = 0 OrElse CDate(If(IsDate(dr("LastAccessed")), dr("LastAccessed"), "1/1/1900")) < CDate(remote("LastAccessed"))) Then
                For Each col As DataColumn In ValdeRixData.tblHarvestData.Columns
                    If col.ColumnName <> "oID" And harvest.Columns.Contains(col.ColumnName) Then dr(col) = remote(col.ColumnName)
                Next
                dr("Location_oID") = loc(0)("oID")
                dr("SyncoID") = remote("oID")
                If rows.Length = 0 Then ValdeRixData.tblHarvestData.Rows.Add(dr)
            End If
            ProgressBar2.Value = ProgressBar2.Value + 1
        Next
    End Sub

    ''' <summary>
    ''' Sends each sighting condition of the checked locations that the club lacks, then its
    ''' sightings under the club's id of it.
    ''' </summary>
    Sub sightingssend(ByVal oid As String, ByVal locations_selected As String)
        Dim items() As String = Split(locations_selected, ";")
        For i As Integer = 0 To items.Length - 2
            Dim location_oid As Integer = GetLocation_oID(CheckedListBox1.Items(items(i)), ValdeRixData.Location)
            Dim club_location As Integer = GetLocationSyncoID(location_oid)
            For Each cond As DataRow In ValdeRixData.SightCond.Select("Location_oID = '" & location_oid & "'")
                Dim sql As String = "select oID from tblClubsSightCond where tblClubsLocation_oID = '" & club_location & "' and DateInfo = '" & Rep(cond("DateInfo")) & "' order by oID DESC"
                If NewDataSetReader(Connect("", sql))(0).count = 1 Then
                    Connect("", "insert into tblClubsSightCond (tblClub_oID, tblClubsLocation_oID, Date, DateInfo) values ('" & Rep(oid) & "', '" & club_location & "', '" & Rep(cond("Date")) & "', '" & Rep(cond("DateInfo")) & "')")
                    insert_into_tblClubsSightings(NewDataSetReader(Connect("", sql))(0)(1), cond("oID"), oid, club_location)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Adds each sighting condition of the club at a location linked here that is not here yet,
    ''' then its sightings.
    ''' </summary>
    Sub sightingsfetch(ByVal oid As String)
        Dim conds As ArrayList = NewDataSetReader(Connect("", "select oID, tblClubsLocation_oID, Date, DateInfo from tblClubsSightCond where tblClub_oID = '" & Rep(oid) & "'"))
        For i As Integer = 1 To conds(0).count - 1
            Dim loc() As DataRow = ValdeRixData.Location.Select("SyncoID = '" & conds(1)(i) & "'")
            If loc.Length > 0 AndAlso ValdeRixData.SightCond.Select("Location_oID = '" & loc(0)("oID") & "' and DateInfo = '" & Rep(conds(3)(i)) & "'").Length = 0 Then
                Dim dr As DataRow = ValdeRixData.SightCond.NewRow
                dr("Location_oID") = loc(0)("oID")
                dr("Date") = conds(2)(i)
                dr("DateInfo") = conds(3)(i)
                ValdeRixData.SightCond.Rows.Add(dr)
                insert_into_Sightings(dr("oID"), conds(0)(i), loc(0)("oID"))
            End If
        Next
    End Sub
End Class
