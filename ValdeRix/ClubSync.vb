Partial Public Class ClubSync
    Inherits Form

    ''' <summary>
    ''' Reconciles the club's local location rows with the server table in three passes: linked rows
    ''' sync field by field, unlinked rows get linked or inserted, and server rows for this club
    ''' that no local row links to are added locally.
    ''' </summary>
    Public Sub LocationSync(ByVal oid As String)
        ' Rows with a nonzero SyncoID are already tied to a server row through that value.
        Dim laccess As New DataView(ValdeRixData.Location, "SyncoID <> '0'", "oID", DataViewRowState.CurrentRows)
        Dim i As Integer = 0
        While i <> laccess.Count
            Dim ldata As New ArrayList
            ' NewDataSetReader returns one list per selected column, in select order, and row
            ' values start at index 1 of each list.
            ldata = NewDataSetReader(functions.Connect("", "select Name, City, State, Zip, County, LastAccessed from tblClubsLocation where oID = '" & Rep(laccess.Item(i).Item("SyncoID").ToString) & "'"))
            ' A count above one means the server row for this SyncoID still exists. If it does
            ' not, the local row is left unchanged.
            If ldata.Item(0).count > 1 Then
                ' When the server copy's LastAccessed is older, the local values are written to
                ' the server. Otherwise, including equal timestamps, the server values overwrite
                ' the local row.
                If ldata.Item(5)(1) < laccess.Item(i).Item("LastAccessed") Then
                    Connect("", "update tblClubsLocation set Name = '" & Rep(laccess.Item(i).Item("Name")) & "', city = '" & Rep(laccess.Item(i).Item("City")) & "', state = '" & Rep(laccess.Item(i).Item("State")) & "', Zip = '" & Rep(laccess.Item(i).Item("Zip")) & "', County = '" & Rep(laccess.Item(i).Item("County")) & "', LastAccessed = '" & Rep(laccess.Item(i).Item("LastAccessed")) & "' where oid = '" & Rep(laccess.Item(i).Item("SyncoID").ToString) & "'")
                Else
                    ' Columns 0 to 5 of ldata follow the select order: Name, City, State, Zip,
                    ' County, LastAccessed.
                    ValdeRixData.Location.FindByoID(laccess.Item(i).Item("oID")).Item("Name") = ldata.Item(0)(1)
                    ValdeRixData.Location.FindByoID(laccess.Item(i).Item("oID")).Item("City") = ldata.Item(1)(1)
                    ValdeRixData.Location.FindByoID(laccess.Item(i).Item("oID")).Item("State") = ldata.Item(2)(1)
                    ValdeRixData.Location.FindByoID(laccess.Item(i).Item("oID")).Item("Zip") = ldata.Item(3)(1)
                    ValdeRixData.Location.FindByoID(laccess.Item(i).Item("oID")).Item("County") = ldata.Item(4)(1)
                    ValdeRixData.Location.FindByoID(laccess.Item(i).Item("oID")).Item("LastAccessed") = ldata.Item(5)(1)
                End If
            Else

            End If
            i = i + 1
        End While

        ' Rows with SyncoID '0' have no server counterpart yet.
        laccess = New DataView(ValdeRixData.Location, "SyncoID = '0'", "oID", DataViewRowState.CurrentRows)
        i = 0
        While i <> laccess.Count
            Dim ldata As New ArrayList
            ' Looks for a server row of this club whose five text fields match the local row under
            ' LIKE.
            ldata = NewDataSetReader(functions.Connect("", "select oID, LastAccessed from tblClubsLocation where name LIKE '" & Rep(laccess.Item(i).Item("Name").ToString) & "' and city LIKE '" & Rep(laccess.Item(i).Item("City").ToString) & "' and state LIKE '" & Rep(laccess.Item(i).Item("State").ToString) & "' and zip LIKE '" & Rep(laccess.Item(i).Item("Zip").ToString) & "' and County LIKE '" & Rep(laccess.Item(i).Item("County").ToString) & "' and tblClub_oID = '" & Rep(oid) & "'"))
            Dim matched As Boolean = False
            If ldata.Item(0).count > 1 Then
                ' A match is linked only if no local row already carries that server oID, so two
                ' local rows never share one SyncoID.
                Dim ldata2 As New DataView(ValdeRixData.Location, "syncoID = '" & ldata.Item(0)(1) & "'", "oID", DataViewRowState.CurrentRows)
                If ldata2.Count = 0 Then
                    ' On a link, the local row takes the server's LastAccessed and oID.
                    ValdeRixData.Location.FindByoID(laccess.Item(i).Item("oID")).Item("LastAccessed") = ldata.Item(1)(1)
                    ValdeRixData.Location.FindByoID(laccess.Item(i).Item("oID")).Item("SyncoID") = ldata.Item(0)(1)
                    matched = True
                End If
            End If
            If Not matched Then
                ' With no usable match, the local row is inserted on the server under this club.
                Connect("", "insert into tblClubsLocation (tblClub_oID, Name, City, State, Zip, County, LastAccessed) values ('" & Rep(oid) & "', '" & Rep(laccess.Item(i).Item("Name").ToString) & "', '" & Rep(laccess.Item(i).Item("City").ToString) & "', '" & Rep(laccess.Item(i).Item("State").ToString) & "', '" & Rep(laccess.Item(i).Item("Zip").ToString) & "', '" & Rep(laccess.Item(i).Item("County").ToString) & "', '" & Rep(laccess.Item(i).Item("LastAccessed").ToString) & "')")
                ' Sorting by oID descending puts the highest matching oID first, and that value is
                ' taken as the new server row's id.
                ldata = NewDataSetReader(Connect("", "select oID from tblClubsLocation where name LIKE '" & Rep(laccess.Item(i).Item("Name").ToString) & "' and city LIKE '" & Rep(laccess.Item(i).Item("City").ToString) & "' and state LIKE '" & Rep(laccess.Item(i).Item("State").ToString) & "' and zip LIKE '" & Rep(laccess.Item(i).Item("Zip").ToString) & "' and County LIKE '" & Rep(laccess.Item(i).Item("County").ToString) & "' and tblClub_oID = '" & Rep(oid) & "' order by oID DESC"))
                ValdeRixData.Location.FindByoID(laccess.Item(i).Item("oID")).Item("SyncoID") = ldata.Item(0)(1)
            End If
        End While

        Dim str As String = ""
        ' Rebuilt after the first two passes, so it includes rows that were just linked.
        laccess = New DataView(ValdeRixData.Location, "SyncoID <> '0'", "oID", DataViewRowState.CurrentRows)
        i = 0
        While i <> laccess.Count
            ' With SyncoIDs 4 and 9, str becomes "oID <> '4' and oID <> '9' and ". With no linked
            ' rows it stays empty, and the query filters on the club alone.
            str = str & "oID <> '" & Rep(laccess.Item(i).Item("SyncoID")) & "' and "
            i = i + 1
        End While
        Dim locs As New ArrayList
        ' Returns this club's server rows that no local row references.
        locs = NewDataSetReader(Connect("", "select oID, Name, City, State, Zip, County, LastAccessed from tblClubsLocation where " & str & "tblClub_oID = '" & Rep(oid) & "'"))
        ' Starts at 1 because row values begin there. The loop stops when i equals the column
        ' length.
        i = 1
        While i <> locs.Item(0).count
            ' Local columns 1 to 6 receive Name through LastAccessed, and column 7 receives the
            ' server oID, so the new row counts as linked on the next run.
            Dim rws As DataRow = ValdeRixData.Location.NewRow
            rws.Item(1) = locs.Item(1)(i)
            rws.Item(2) = locs.Item(2)(i)
            rws.Item(3) = locs.Item(3)(i)
            rws.Item(4) = locs.Item(4)(i)
            rws.Item(5) = locs.Item(5)(i)
            rws.Item(6) = locs.Item(6)(i)
            rws.Item(7) = locs.Item(0)(i)
            ValdeRixData.Location.Rows.Add(rws)
            i = i + 1
        End While
    End Sub
End Class
