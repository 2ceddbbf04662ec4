Partial Module functions

    ' Runs the SQL on the club server; the connection argument is not used, the server's address is
    ' the web service's setting.
    Public Function Connect(ByVal connection As String, ByVal sql As String) As DataSet
        Dim ws As New wsvalderix.WSValdeRix
        Return ws.Connect(sql)
    End Function

    ' The first table column by column: x(c)(0) holds the column's name, x(c)(r) for r >= 1 row r.
    Public Function NewDataSetReader(ByVal data As DataSet) As ArrayList
        Dim x As New ArrayList
        For Each col As DataColumn In data.Tables(0).Columns
            Dim values As New ArrayList
            values.Add(col.ColumnName)
            For Each row As DataRow In data.Tables(0).Rows
                values.Add(row(col))
            Next
            x.Add(values)
        Next
        Return x
    End Function

    ' Uploads a local file to the given path on the club server.
    Public Sub SendFilesToServer(ByVal localPath As String, ByVal serverPath As String, ByVal flag As Boolean)
        Dim ws As New wsvalderix.WSValdeRix
        ws.GetFile(IO.File.ReadAllBytes(localPath), serverPath)
    End Sub

End Module
