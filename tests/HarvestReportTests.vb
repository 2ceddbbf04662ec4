''' <summary>
''' Runs the HarvestReport form against a ValdeRix.xml written for each case, holding one location
''' and harvest rows whose Date is an eight-digit string. It then checks what Button1 puts into
''' DataGridView1. Both date boxes start at All, and All to All lists every record, even one with an
''' empty date. A range keeps the records on both end dates. A bad date or a reversed range shows a
''' message box and leaves the grid's DataSource as Nothing.
''' </summary>
Public Class HarvestReportTests
    ' Writes ValdeRix.xml where the program reads it, with harvest rows of one location dated as
    ' given; runs the report with the two boxes; gives the rows shown, or Nothing when no report was
    ' made, and the message box text shown (Nothing when none).
    Private Shared Function RunReport(ByVal dateFrom As String, ByVal dateTo As String, ByRef message As String, ByVal ParamArray dates() As String) As DataTable
        Dim data As New DataSet1
        ' The location is added first so that its generated oID exists for each harvest row to
        ' point to; the report shows that location's Name in its Location column.
        Dim location As DataRow = data.Location.Rows.Add()
        location("Name") = "Creek"
        For Each d As String In dates
            Dim row As DataRow = data.tblHarvestData.NewRow()
            row("Location_oID") = location("oID")
            row("Date") = d
            data.tblHarvestData.Rows.Add(row)
        Next
        Dim file As String = Path.Combine(Application.StartupPath, "ValdeRix.xml")
        data.WriteXml(file)
        Dim shown As String = Nothing
        Try
            Using form As New HarvestReport
                form.Show()
                ' Both boxes must start at All before the test overwrites them.
                Assert.Equal("All", form.Controls("TextBox58").Text)
                Assert.Equal("All", form.Controls("TextBox57").Text)
                form.Controls("TextBox58").Text = dateFrom
                form.Controls("TextBox57").Text = dateTo
                ' Any message box the click opens has its text read and is closed, so the click
                ' does not block the test.
                Using New Dialogs(Sub(f)
                                      shown = Dialogs.Message(f)
                                      f.Close()
                                  End Sub)
                    CType(form.Controls("Button1"), Button).PerformClick()
                End Using
                message = shown
                Return CType(form.Controls("DataGridView1"), DataGridView).DataSource
            End Using
        Finally
            ' Deleted in Finally so that a failed assertion still removes the file before the next
            ' test.
            IO.File.Delete(file)
        End Try
    End Function

    <Fact>
    Public Sub AllToAllListsEveryRecordWithItsLocation()
        Dim message As String = Nothing
        ' The empty Date still counts under All to All, so all three rows are shown.
        Dim shown As DataTable = RunReport("All", "All", message, "20240301", "20231115", "")
        Assert.Null(message)
        Assert.Equal(3, shown.Rows.Count)
        Assert.Equal("Creek", shown.Rows(0)("Location"))
    End Sub

    <Fact>
    Public Sub RangeListsOnlyTheRecordsInsideItBothEndsIncluded()
        Dim message As String = Nothing
        ' Of 29 Feb, 1 Mar, 15 Mar, 31 Mar and 1 Apr 2024 and 15 Mar 2023, only the three March
        ' 2024 dates fall within 2024-03-01 to 2024-03-31.
        Dim shown As DataTable = RunReport("2024-03-01", "2024-03-31", message, "20240229", "20240301", "20240315", "20240331", "20240401", "20230315")
        Assert.Null(message)
        ' Sorted by Date so that the check does not depend on the order of the grid's rows.
        Assert.Equal({"20240301", "20240315", "20240331"}, shown.Select("", "Date").Select(Function(r) r("Date").ToString()).ToArray())
    End Sub

    <Theory>
    <InlineData("3/45/2024", "All", "Invalid Date in Date From")>
    <InlineData("All", "soon", "Invalid Date in Date To")>
    <InlineData("2024-04-01", "2024-03-01", "Invalid Date Range")>
    Public Sub AMistakeInTheBoxesShowsItsMessageAndMakesNoReport(ByVal dateFrom As String, ByVal dateTo As String, ByVal expected As String)
        Dim message As String = Nothing
        Assert.Null(RunReport(dateFrom, dateTo, message, "20240315"))
        Assert.Equal(expected, message)
    End Sub
End Class
