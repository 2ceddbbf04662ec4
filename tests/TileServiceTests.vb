' The map tile proxy against the tile service stand-in (stubs/TileServer), started here on a free port.
Public Class TileServiceTests
    Implements IDisposable

    Private ReadOnly server As System.Net.HttpListener
    Private ReadOnly ts As New ValdeRix.net.terraservice.TerraService()

    Public Sub New()
        Dim probe As New System.Net.Sockets.TcpListener(System.Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, System.Net.IPEndPoint).Port
        probe.Stop()
        server = TileServer.Program.Start(port)
        ts.Url = "http://127.0.0.1:" & port & "/TerraService.asmx"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Close()
    End Sub

    Private Shared Function TileCount(ByVal ab As ValdeRix.net.terraservice.AreaBoundingBox) As Integer
        Return (ab.NorthEast.TileMeta.Id.X - ab.NorthWest.TileMeta.Id.X + 1) * (ab.NorthEast.TileMeta.Id.Y - ab.SouthWest.TileMeta.Id.Y + 1)
    End Function

    ' Getmap's search: the place's centre, the 600 x 600 area around it at Scales(12), a tile of it.
    <Fact>
    Public Sub PlaceAreaIsAGridGetmapHandlesOfJpegTiles()
        Dim pl As New ValdeRix.net.terraservice.Place With {.City = "Bozeman", .State = "MT", .Country = "USA"}
        Dim ab = ts.GetAreaFromPt(ts.GetPlaceFacts(pl).Center, ValdeRix.net.terraservice.Theme.Topo, 12, 600, 600)
        Assert.Contains(TileCount(ab), {9, 16, 20, 25})
        Using img = System.Drawing.Image.FromStream(New MemoryStream(ts.GetTile(ab.NorthWest.TileMeta.Id)))
            Assert.Equal(200, img.Width)
        End Using
    End Sub

    ' Getmap's arrows: the area from a tile id is centred on that tile; recentred on the tile's centre
    ' it is the 3 x 3 grid around it.
    <Fact>
    Public Sub AreaFromTileIdIsCentredOnTheTile()
        Dim tid As New ValdeRix.net.terraservice.TileId With {.Theme = ValdeRix.net.terraservice.Theme.Photo, .Scale = ValdeRix.net.terraservice.Scale.Scale8m, .Scene = 12, .X = 320, .Y = 3100}
        Dim ab = ts.GetAreaFromTileId(tid, 600, 600)
        Assert.Equal({320, 3100}, {ab.Center.TileMeta.Id.X, ab.Center.TileMeta.Id.Y})
        ab = ts.GetAreaFromPt(ab.Center.TileMeta.Center, tid.Theme, tid.Scale, 600, 600)
        Assert.Equal(9, TileCount(ab))
        Assert.Equal({319, 3101}, {ab.NorthWest.TileMeta.Id.X, ab.NorthWest.TileMeta.Id.Y})
    End Sub

    <Fact>
    Public Sub UnknownPlaceFaults()
        Dim pl As New ValdeRix.net.terraservice.Place With {.City = "Nowhere", .State = "XX", .Country = "USA"}
        Assert.Throws(Of System.Web.Services.Protocols.SoapException)(Function() ts.GetPlaceFacts(pl))
    End Sub
End Class
