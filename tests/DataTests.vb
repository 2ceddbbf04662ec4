''' <summary>
''' Checks the typed DataSet1 through its Maps and Location tables. Rows written by column index
''' land in the named columns. functions.ReadTablesql turns a filtered, sorted table into arrays of
''' field values. An XML round trip keeps both the rows and the next auto-increment key. MapsWith
''' builds the Maps rows that two of the tests read.
''' </summary>
Public Class DataTests
    ''' <summary>
    ''' Adds one Maps row per name, in order, so the first name gets oID 1; columns 3 and 4 come
    ''' back later as PanDown (40) and PanRight (60).
    ''' </summary>
    Private Shared Function MapsWith(ParamArray names() As String) As DataSet1
        Dim data As New DataSet1
        For Each name As String In names
            Dim row As DataRow = data.Maps.NewRow()
            row.Item(1) = name
            row.Item(2) = "12/1/2026 1:00:00 PM"
            row.Item(3) = 40
            row.Item(4) = 60
            data.Maps.Rows.Add(row)
        Next
        Return data
    End Function

    <Fact>
    Public Sub ReadTablesqlGivesMatchingRowsFromEntryOneInFieldOrder()
        Dim data As DataSet1 = MapsWith("Creek", "Ridge", "Bottom")
        Dim fields() As Object = {"PanRight", "MapName", "oID"}
        ' The filter drops Ridge and the sort is by MapName, so entries 1 and 2 hold Bottom then
        ' Creek, each as values in the order of fields; entry 0 is not one of the matches, hence a
        ' count of 3 for two rows.
        Dim list As ArrayList = functions.ReadTablesql(fields, data.Maps, "MapName <> 'Ridge'", "MapName")
        Assert.Equal(3, list.Count)
        Assert.Equal("Bottom", list(1)(1))
        Assert.Equal("Creek", list(2).Item(1))
        Assert.Equal(60, list(2)(0))
        Assert.Equal(1, list(2)(2))
        ' A filter that cannot be parsed makes ReadTablesql return Nothing, since the assertion
        ' passes only on Nothing.
        Assert.Null(functions.ReadTablesql(New String() {"oID"}, data.Maps, "MapName = = 'x'", ""))
    End Sub

    <Fact>
    Public Sub NewRowWrittenByIndexLandsInTheNamedColumns()
        Dim data As New DataSet1
        Dim row As DataRow = data.Location.NewRow()
        For i As Integer = 1 To 6
            row(i) = "v" & i
        Next
        row(7) = 12
        data.Location.Rows.Add(row)
        ' Index 0 is the oID key, which the table fills itself, so the row is looked up by the key
        ' it got on Add.
        Dim found As DataRow = data.Location.FindByoID(row("oID"))
        Assert.Equal({"v1", "v2", "v3", "v4", "v5", "v6"}, {found("Name"), found("City"), found("State"), found("Zip"), found("County"), found("LastAccessed")})
        Assert.Equal(12, found("SyncoID"))
        ' A row added with no values leaves SyncoID at its default of 0.
        Assert.Equal(0, data.Location.Rows.Add()("SyncoID"))
    End Sub

    <Fact>
    Public Sub WriteXmlThenReadXmlGivesTheSameRowsAndKeysGoOn()
        Dim data As DataSet1 = MapsWith("Creek", "Ridge")
        data.Location.Rows.Add()
        Dim file As String = Path.GetTempFileName()
        data.WriteXml(file)
        Dim back As New DataSet1
        back.ReadXml(file)
        IO.File.Delete(file)
        Assert.Equal("Ridge", back.Maps.FindByoID(2)("MapName"))
        Assert.Equal(40, back.Maps.FindByoID(2)("PanDown"))
        ' The key seed goes on past the loaded rows: after oIDs 1 and 2 the next row gets 3.
        Assert.Equal(3, back.Maps.Rows.Add()("oID"))
    End Sub
End Class
