' The mapper (frmMain) as Main starts it, with a Calender as Cal, driven through its menus, its
' controls and the dialogs it opens. Each test has a map of one colour with a red square in Maps\
' and a Location row in ValdeRix.xml (every save of the program needs one).
Public Class MapperTests
    Implements IDisposable

    ''' <summary>
    ''' All the files the tests make are placed in the program's startup folder, next to where it
    ''' reads ValdeRix.xml; Dispose removes them again.
    ''' </summary>
    Private ReadOnly Dir As String = Application.StartupPath
    Private ReadOnly Xml As String = Path.Combine(Application.StartupPath, "ValdeRix.xml")
    Private ReadOnly Maps As String = Path.Combine(Application.StartupPath, "Maps")
    ''' <summary>
    ''' The background colour of the test map; checks against it go through Near because the map is
    ''' stored as JPEG, which shifts colours slightly.
    ''' </summary>
    Private Shared ReadOnly Field As Color = Color.FromArgb(40, 120, 40)
    ''' <summary>
    ''' Replaced by Started in the tests that close and restart the mapper, so Dispose closes
    ''' whichever one is open at the end.
    ''' </summary>
    Private frm As frmMain

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with fresh files and a
    ''' freshly started mapper.
    ''' </summary>
    Public Sub New()
        Dim data As New DataSet1
        ' Nothing in the first column lets the table generate the oID; the remaining values fill
        ' Name, City, State and the later columns by position.
        data.Location.Rows.Add(Nothing, "Home", "Bozeman", "MT", "", "", "", 0, 0, 0)
        data.WriteXml(Xml)
        Directory.CreateDirectory(Maps)
        ' A 1200 by 900 map with a 20-pixel red square from (140, 40) to (160, 60); its centre,
        ' (150, 50), is what the open, cancel and panning checks look at.
        Using map As New Bitmap(1200, 900), g As Graphics = Graphics.FromImage(map)
            g.Clear(Field)
            g.FillRectangle(Brushes.Red, 140, 40, 20, 20)
            map.Save(Path.Combine(Maps, "Field.jpg"), Imaging.ImageFormat.Jpeg)
        End Using
        ' Started last, once the files the mapper reads at startup exist.
        frm = Started()
    End Sub

    Private Shared Function Started() As frmMain
        ' Cal is set before Show so the form has its calendar when it loads; DoEvents lets the
        ' messages from showing it run before a test drives the form.
        Dim form As New frmMain With {.Cal = New Calender}
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not frm.IsDisposed Then
            ' Closing asks whether to save first, and No answers that prompt so Dispose does not
            ' block on it.
            Using New Dialogs(Dialogs.Click("No"))
                frm.Close()
            End Using
        End If
        File.Delete(Xml)
        File.Delete(Path.Combine(Dir, "Calender.xml"))
        ' The recursive delete also removes any map a test saved, such as Saved.jpg or
        ' Bozeman.jpg.
        Directory.Delete(Maps, True)
    End Sub

#Region " Driving the mapper "

    Private Function Find(ByVal name As String) As Control
        ' Searches nested controls as well; a missing name throws on (0), unlike Marker, which
        ' gives Nothing.
        Return frm.Controls.Find(name, True)(0)
    End Function

    Private ReadOnly Property Pic As PictureBox
        Get
            Return Find("picWorkspace")
        End Get
    End Property

    Private Function Menu(ByVal top As Integer, ByVal item As Integer) As MenuItem
        ' Positions as these tests use them: under File, 0 New, 1 Open, 2 clears the map after a
        ' save prompt, 4 saves through a Save dialog, 6 Exit and 7 Print; under Edit, 0 Undo;
        ' under Tools, 0 the calendar.
        Return frm.Menu.MenuItems(top).MenuItems(item)
    End Function

    ' Raises a control's event as the user's mouse or keys would (On… methods are protected).
    Private Shared Sub Raise(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        ' The method is looked up by the exact runtime type of e, so e must be the very type the
        ' On method declares, for example MouseEventArgs for OnMouseDown or plain EventArgs for a
        ' TrackBar's OnScroll.
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(target, {e})
    End Sub

    Private Shared Function Mouse(ByVal p As Point) As MouseEventArgs
        ' Left button, one click and no wheel delta.
        Return New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0)
    End Function

    Private Sub OpenMap(ByVal name As String, ByVal ParamArray before() As Action(Of Form))
        ' Steps in before answer dialogs that open ahead of the file dialog; the file dialog's
        ' answer is queued last because Dialogs answers dialogs in the order they open.
        Dim steps As New List(Of Action(Of Form))(before)
        steps.Add(Dialogs.FileName(Path.Combine(Maps, name), "Open"))
        Using New Dialogs(steps.ToArray())
            Menu(0, 1).PerformClick()
        End Using
    End Sub

    Private Sub Tool(ByVal index As Integer)
        Dim bar As ToolBar = Find("ToolBar")
        ' Goes through the ToolBar's OnButtonClick with the button at index, so the form's
        ' ButtonClick handling picks the tool just as a user's click would.
        Raise(bar, "OnButtonClick", New ToolBarButtonClickEventArgs(bar.Buttons(index)))
    End Sub

    ' The colour chosen in the colour box's dialog, the transparency slider and the thickness box.
    Private Sub Options(ByVal colour As Color, ByVal transparency As Integer, ByVal thickness As String)
        ' The dialog is reached by reflection because it is not public; its Color is set before
        ' the click so that the OK answer keeps that colour.
        Dim dialog As ColorDialog = frm.GetType().GetProperty("ColorDialog1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)
        dialog.Color = colour
        Using New Dialogs(Dialogs.Click("OK"))
            ' Clicking the preview box opens the colour dialog modally, and the Dialogs step
            ' presses OK in it.
            Raise(Find("picTransPreview"), "OnClick", EventArgs.Empty)
        End Using
        Dim slider As TrackBar = Find("tbTransparency")
        slider.Value = transparency
        ' Setting Value in code does not raise Scroll, so the Scroll path that reads the slider is
        ' raised by hand.
        Raise(slider, "OnScroll", EventArgs.Empty)
        Find("txtThickness").Text = thickness
    End Sub

    Private Sub Drag(ByVal ParamArray points() As Point)
        ' Presses at the first point, moves through every point including the first, and releases
        ' at the last, so at least one point is needed.
        Raise(Pic, "OnMouseDown", Mouse(points(0)))
        For Each p As Point In points
            Raise(Pic, "OnMouseMove", Mouse(p))
        Next
        Raise(Pic, "OnMouseUp", Mouse(points(points.Length - 1)))
    End Sub

    Private Function Shown(ByVal x As Integer, ByVal y As Integer) As Color
        ' Reads the displayed image in its own pixel coordinates, not screen coordinates.
        Return CType(Pic.Image, Bitmap).GetPixel(x, y)
    End Function

    Private Shared Sub Near(ByVal expected As Color, ByVal actual As Color)
        ' A difference of up to 6 per channel either way passes; for example, expected (20, 60,
        ' 148) passes for (24, 57, 150).
        Assert.True(Math.Abs(CInt(expected.R) - actual.R) <= 6 And Math.Abs(CInt(expected.G) - actual.G) <= 6 And Math.Abs(CInt(expected.B) - actual.B) <= 6, "expected " & expected.ToString() & ", shown " & actual.ToString())
    End Sub

    ' Right-clicks the map at (x, y) and clicks item n of the menu that opens (0 Text, 1 Buck, …).
    Private Sub RightClick(ByVal x As Integer, ByVal y As Integer, ByVal n As Integer)
        ' The cursor is put over the point before the menu opens, so a placement that reads the
        ' cursor lands at (x, y); markers then sit 8 pixels up and left of it, so (300, 100) gives
        ' (292, 92).
        Cursor.Position = Pic.PointToScreen(New Point(x, y))
        Pic.ContextMenuStrip.Show(Cursor.Position)
        Pic.ContextMenuStrip.Items(n).PerformClick()
        Pic.ContextMenuStrip.Close()
    End Sub

    Private Function Marker(ByVal name As String) As Control
        ' Looks only at the picture box's direct children and gives Nothing for a missing name,
        ' which the deletion checks rely on.
        Return Pic.Controls(name)
    End Function

    ' Presses on a marker or label, moves the mouse by (dx, dy) and lets go.
    Private Shared Sub Move(ByVal item As Control, ByVal dx As Integer, ByVal dy As Integer)
        ' Pressed 8 pixels inside the item; the cursor and the event coordinates both move by (dx,
        ' dy) so a handler that reads either sees the same drag, so FirPIC1 at (392, 142) moved by
        ' (30, -20) ends at (422, 122).
        Dim at As Point = item.PointToScreen(New Point(8, 8))
        Cursor.Position = at
        Raise(item, "OnMouseDown", Mouse(New Point(8, 8)))
        Cursor.Position = New Point(at.X + dx, at.Y + dy)
        Raise(item, "OnMouseMove", Mouse(New Point(8 + dx, 8 + dy)))
        Raise(item, "OnMouseUp", Mouse(New Point(8 + dx, 8 + dy)))
    End Sub

    Private Sub Label(ByVal x As Integer, ByVal y As Integer, ByVal text As String)
        ' Item 0 opens the font panel for a new label at (x, y); TextBox1 holds its text, and
        ' CloseLbl ends the editing and hides Panel1.
        RightClick(x, y, 0)
        Find("TextBox1").Text = text
        Raise(Find("CloseLbl"), "OnClick", EventArgs.Empty)
    End Sub

    Private Shared Sub Scroll(ByVal bar As ScrollBar, ByVal value As Integer)
        ' EndScroll with the new value is what a scroll bar reports when its thumb is let go.
        Raise(bar, "OnScroll", New ScrollEventArgs(ScrollEventType.EndScroll, value))
    End Sub

#End Region

    <Fact>
    Public Sub ToolsMenuOpensClubSyncHarvestReportAndAnalyzer()
        Dim opened As New List(Of String)
        Dim close As Action(Of Form) = Sub(f)
                                           opened.Add(f.GetType().Name)
                                           f.Close()
                                       End Sub
        ' ClubSync and AnimalAnalyzer open modally, so each is recorded and closed by a step;
        ' HarvestReport opens modeless, which Dialogs never answers, so it is found in OpenForms
        ' instead.
        Using New Dialogs(close, close)
            frm.mnuClubSync.PerformClick()
            frm.mnuAnimalAnalyzer.PerformClick()
        End Using
        Assert.Equal({"ClubSync", "AnimalAnalyzer"}, opened)
        frm.mnuHarvestReport.PerformClick()
        Dim report As Form = Application.OpenForms.OfType(Of HarvestReport).Single()
        Assert.True(report.Visible)
        report.Close()
    End Sub

    <Fact>
    Public Sub StartGivesTheMenuWithTheCalendarAndTheWebSite()
        ' The top-level texts include the & of their access keys.
        Assert.Equal({"&File", "&Edit", "&Tools"}, frm.Menu.MenuItems.Cast(Of MenuItem).Select(Function(m) m.Text).ToArray())
        Dim held As Boolean = False
        Using New Dialogs(Sub(f)
                              ' The form that Tools item 0 opens must hold the very Calender
                              ' object that was given to the mapper as Cal.
                              held = f.Controls.Contains(CType(frm.Cal, Control))
                              f.Close()
                          End Sub)
            Menu(2, 0).PerformClick()
        End Using
        Assert.True(held)
        ' The web site opens in IExplore.exe, the browser stand-in of stubs/hosts.
        Dim log As String = Path.Combine(Dir, "IExplore.log")
        ' The log path reaches the browser through the environment; the stubs folder goes first on
        ' PATH, joined with a colon as on Unix, so it is found before anything else of that name.
        Environment.SetEnvironmentVariable("IEXPLORE_LOG", log)
        Environment.SetEnvironmentVariable("PATH", Path.GetFullPath(Path.Combine(Dir, "../../../../stubs/hosts")) & ":" & Environment.GetEnvironmentVariable("PATH"))
        File.Delete(log)
        frm.mnuJWLsite.PerformClick()
        ' The browser runs on its own, so the log is polled up to 50 times at 100 ms, five seconds
        ' in all.
        For i As Integer = 1 To 50
            If File.Exists(log) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.EndsWith("http://www.paint-downloads.example/downloads/index.htm", File.ReadAllText(log).Trim())
        File.Delete(log)
    End Sub

    <Fact>
    Public Sub OpenShowsTheMapAndCancellingTheDialogGivesTheDefaultMap()
        OpenMap("Field.jpg")
        ' The title carries the map's file name without its extension.
        Assert.Equal("ValdeRixMapper - Field", frm.Text)
        Near(Field, Shown(10, 10))
        Near(Color.Red, Shown(150, 50))
        ' No declines saving the open map, then Cancel closes the file dialog without a choice,
        ' which leaves an untitled default map with no red square.
        Using New Dialogs(Dialogs.Click("No"), Dialogs.Click("Cancel"))
            Menu(0, 1).PerformClick()
        End Using
        Assert.Equal("ValdeRixMapper - Untitled", frm.Text)
        Assert.NotEqual(Shown(150, 50).ToArgb(), Color.Red.ToArgb())
    End Sub

    <Fact>
    Public Sub EachToolDrawsWithTheColourThicknessAndTransparencySet()
        OpenMap("Field.jpg")
        ' Blue at 50% over the field; the eraser paints white whatever is set.
        Dim blended As Color = Color.FromArgb(20, 60, 148)
        ' Where each tool's mark is, from the drag's start (x0, 130): on the line, the rectangle's
        ' and the oval's left side (3 pixels in: only a thick pen reaches), the filled middles.
        Dim probes As Point() = {New Point(20, 145), New Point(3, 154), New Point(40, 154), New Point(3, 154), New Point(40, 154), New Point(20, 145), New Point(20, 145)}
        For t As Integer = 0 To 6
            ' Marks start 100 pixels apart and each drag spans 80 pixels, so they do not overlap:
            ' t 0 draws from 200 to 280 and t 6 from 800 to 880.
            Dim x0 As Integer = 200 + 100 * t
            Tool(t)
            Options(Color.Blue, 50, "9")
            ' The drag runs from (x0, 130) through (x0 + 40, 154) to (x0 + 80, 178); a straight
            ' line there passes y 142 at x0 + 20, so the probe 3 pixels below it is inside a
            ' 9-pixel pen.
            Drag(New Point(x0, 130), New Point(x0 + 40, 154), New Point(x0 + 80, 178))
            ' Tool 6 erases, so it must leave white whatever colour was chosen.
            Near(If(t = 6, Color.White, blended), Shown(x0 + probes(t).X, probes(t).Y))
        Next
        ' The outlines leave their middles as they were.
        Near(Field, Shown(340, 154))
        ' 340 is the middle of t 1's rectangle outline (x0 300), and 540 is the middle of t 3's
        ' oval outline (x0 500).
        Near(Field, Shown(540, 154))
    End Sub

    <Fact>
    Public Sub ThicknessOutsideOneTo250IsRefusedAndTheToolKeepsItsOwn()
        OpenMap("Field.jpg")
        ' Transparency 0 draws the colour unblended, so the line is pure blue.
        Options(Color.Blue, 0, "5")
        Drag(New Point(300, 100), New Point(500, 100))
        Find("txtThickness").Text = "300"
        ' 300 is out of range, so the box goes back to 5 and this line is also 5 wide: y 202 is
        ' within half of 5 of y 200, and y 205 is not.
        Drag(New Point(300, 200), New Point(500, 200))
        Assert.Equal("5", Find("txtThickness").Text)
        Near(Color.Blue, Shown(400, 202))
        Near(Field, Shown(400, 205))
    End Sub

    <Fact>
    Public Sub UndoTakesTheLastShapeOff()
        OpenMap("Field.jpg")
        Tool(2)
        Options(Color.Blue, 0, "1")
        ' Tool 2 fills, so the middle (350, 150) of the 100-pixel drag turns blue even with a
        ' 1-pixel pen.
        Drag(New Point(300, 100), New Point(400, 200))
        Near(Color.Blue, Shown(350, 150))
        Menu(1, 0).PerformClick()
        Near(Field, Shown(350, 150))
        ' With its only shape taken off, Undo has nothing left and is disabled.
        Assert.False(Menu(1, 0).Enabled)
    End Sub

    <Fact>
    Public Sub MarkersAndALabelArePlacedMovedAndDeletedWithTheDeleteKey()
        OpenMap("Field.jpg")
        RightClick(300, 100, 1)
        RightClick(400, 150, 1)
        ' Item 17 gives a SebPIC marker; each kind numbers its own markers from 0, so two clicks
        ' on item 1 give FirPIC0 and FirPIC1.
        RightClick(500, 200, 17)
        Label(200, 50, "Creek")
        Assert.Equal(New Point(292, 92), Marker("FirPIC0").Location)
        Assert.Equal(New Point(392, 142), Marker("FirPIC1").Location)
        Assert.Equal(New Point(492, 192), Marker("SebPIC0").Location)
        Assert.Equal("Creek", Marker("lab0").Text)
        Assert.False(Find("Panel1").Visible)
        Move(Marker("FirPIC1"), 30, -20)
        ' lab0, moved from (200, 50) by (10, 40), ends at (210, 90); labels sit at their click
        ' point, not 8 pixels off it as markers do.
        Move(Marker("lab0"), 10, 40)
        Assert.Equal(New Point(422, 122), Marker("FirPIC1").Location)
        Assert.Equal(New Point(210, 90), Marker("lab0").Location)
        ' Delete on a marker removes only that marker.
        Raise(Marker("FirPIC0"), "OnKeyDown", New KeyEventArgs(Keys.Delete))
        Assert.Null(Marker("FirPIC0"))
        Assert.NotNull(Marker("FirPIC1"))
    End Sub

    <Fact>
    Public Sub SavedMapComesBackWithItsLabelsAndMarkersWhereTheyWere()
        OpenMap("Field.jpg")
        ' Panned down 50 before anything is placed; the saved map must bring this value back.
        Scroll(Find("vsbPanDown"), 50)
        RightClick(300, 100, 2)
        RightClick(500, 200, 6)
        RightClick(600, 200, 6)
        RightClick(400, 100, 1)
        ' Deleting TenPIC0 leaves TenPIC1, which comes back after reopening as TenPIC0 at (592,
        ' 192), so numbering starts again from 0 on load.
        Raise(Marker("TenPIC0"), "OnKeyDown", New KeyEventArgs(Keys.Delete))
        Label(200, 50, "Creek")
        ' The label in the font panel: double-click, a new text, bold.
        Raise(Marker("lab0"), "OnDoubleClick", EventArgs.Empty)
        Assert.Equal("Creek", Find("TextBox1").Text)
        Find("TextBox1").Text = "Creek Bottom"
        Raise(Find("BoldLbl"), "OnClick", EventArgs.Empty)
        Raise(Find("CloseLbl"), "OnClick", EventArgs.Empty)
        ' Save asks for a file name, and the Save dialog gets Saved.jpg in the Maps folder.
        Using New Dialogs(Dialogs.FileName(Path.Combine(Maps, "Saved.jpg"), "Save"))
            Menu(0, 4).PerformClick()
        End Using
        Assert.True(File.Exists(Path.Combine(Maps, "Saved.jpg")))
        ' Clearing the map asks to save; No clears it, and afterwards no labels remain on the
        ' picture.
        Using New Dialogs(Dialogs.Click("No"))
            Menu(0, 2).PerformClick()
        End Using
        Assert.Equal(0, Pic.Controls.OfType(Of Label).Count)
        OpenMap("Saved.jpg")
        Assert.Equal(50, CType(Find("vsbPanDown"), ScrollBar).Value)
        Assert.Equal(New Point(292, 92), Marker("SecPIC0").Location)
        Assert.Equal(New Point(592, 192), Marker("TenPIC0").Location)
        Assert.Null(Marker("TenPIC1"))
        Assert.Equal("Creek Bottom", Marker("lab0").Text)
        Assert.True(Marker("lab0").Font.Bold)
        Assert.Equal(New Point(200, 50), Marker("lab0").Location)
        ' Closing it again sets the form's Buck count back with the lists.
        Assert.Equal(1, frm.I)
        Using New Dialogs(Dialogs.Click("No"))
            Menu(0, 2).PerformClick()
        End Using
        Assert.Equal(0, frm.I)
    End Sub

    <Fact>
    Public Sub PanningMovesTheMapAndItsMarkers()
        OpenMap("Field.jpg")
        ' ThrPIC0 is placed at (292, 92) before panning.
        RightClick(300, 100, 3)
        Scroll(Find("hsbPanRight"), 100)
        Scroll(Find("vsbPanDown"), 20)
        ' Panning right 100 and down 20 moves the red square's centre from (150, 50) to (50, 30),
        ' and the marker from (292, 92) to (192, 72), by the same amounts.
        Near(Color.Red, Shown(50, 30))
        Assert.Equal(New Point(192, 72), Marker("ThrPIC0").Location)
        ' A client area of no height (a minimized window) leaves the map shown as it was.
        modViewport.Layout(86, 34, 800, 0)
        Near(Color.Red, Shown(50, 30))
    End Sub

    <Fact>
    Public Sub PrintWritesTheMapToThePrinter()
        OpenMap("Field.jpg")
        ' The printer stand-in (scripts/start-printer.sh): CUPS's PDF queue writes into ~/PDF.
        Dim pdfs As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        ' Files already there are noted so that only a file this print makes counts.
        Dim before() As String = If(Directory.Exists(pdfs), Directory.GetFiles(pdfs), {})
        Using New Dialogs(Sub(f)
                              ' The print dialog's first combo box lists printers, and the PDF
                              ' queue is chosen before OK.
                              Dim printers As ComboBox = Dialogs.All(f).OfType(Of ComboBox).First()
                              printers.SelectedItem = "PDF"
                              Dialogs.Click("OK")(f)
                          End Sub)
            Menu(0, 7).PerformClick()
        End Using
        Dim printed() As String = {}
        ' Printing finishes on its own time, so the folder is polled up to 100 times at 200 ms,
        ' twenty seconds in all, and exactly one new file must appear.
        For i As Integer = 1 To 100
            If Directory.Exists(pdfs) Then printed = Directory.GetFiles(pdfs).Except(before).ToArray()
            If printed.Length > 0 Then Exit For
            Threading.Thread.Sleep(200)
        Next
        Assert.Single(printed)
        File.Delete(printed(0))
    End Sub

    ' Runs File > New with the tile service stand-in on the address of the program's settings.
    Private Sub NewMap(ByVal ParamArray steps() As Action(Of Form))
        Dim server As System.Net.HttpListener = Nothing
        Try
            server = TileServer.Program.Start(8732)
        Catch
            ' One started by the start script answers there already.
        End Try
        Try
            Using New Dialogs(steps)
                Menu(0, 0).PerformClick()
            End Using
        Finally
            ' Only a server started here is closed; one from the start script stays up.
            If server IsNot Nothing Then server.Close()
        End Try
    End Sub

    Private Shared Function MapShown(ByVal f As Form) As Bitmap
        ' Copied into a new Bitmap so that later Get Map, move or zoom steps do not change this
        ' snapshot.
        Return New Bitmap(CType(f.Controls.Find("PictureBox1", True)(0), PictureBox).Image)
    End Function

    Private Shared Function Same(ByVal a As Bitmap, ByVal b As Bitmap) As Boolean
        ' Compares a sample grid of every 37th column and every 29th row; b must be at least as
        ' large as a, or GetPixel throws.
        For x As Integer = 0 To a.Width - 1 Step 37
            For y As Integer = 0 To a.Height - 1 Step 29
                If a.GetPixel(x, y) <> b.GetPixel(x, y) Then Return False
            Next
        Next
        Return True
    End Function

    <Fact>
    Public Sub NewMapFromGetmapByCityAndByLatitudeLongitudeMovedZoomedAndSaved()
        Dim byCity As Bitmap = Nothing, byPoint As Bitmap = Nothing, moved As Bitmap = Nothing, zoomed As Bitmap = Nothing
        ' Three dialogs answered in order: the new-map dialog, the one btnSave opens for a name,
        ' then a third answered with OK.
        NewMap(Sub(f)
                   f.Controls.Find("txtCity", True)(0).Text = "Bozeman"
                   f.Controls.Find("txtState", True)(0).Text = "MT"
                   Dialogs.Click("Get Map")(f)
                   byCity = MapShown(f)
                   f.Controls.Find("TextBox1", True)(0).Text = "45.6770"
                   f.Controls.Find("TextBox2", True)(0).Text = "-111.0429"
                   Dialogs.Click("Get Map")(f)
                   byPoint = MapShown(f)
                   CType(f.Controls.Find("btnEast", True)(0), Button).PerformClick()
                   moved = MapShown(f)
                   CType(f.Controls.Find("ddZoom", True)(0), ComboBox).SelectedItem = "scale8m"
                   zoomed = MapShown(f)
                   CType(f.Controls.Find("btnSave", True)(0), Button).PerformClick()
               End Sub,
               Sub(f)
                   f.Controls.Find("txtSaveMap", True)(0).Text = "Bozeman"
                   Dialogs.Click("OK")(f)
               End Sub,
               Dialogs.Click("OK"))
        ' A city and its latitude and longitude give the same map, and moving east and then
        ' zooming each change it.
        Assert.True(Same(byCity, byPoint))
        Assert.False(Same(byPoint, moved))
        Assert.False(Same(moved, zoomed))
        Assert.Equal("ValdeRixMapper - Bozeman", frm.Text)
        Using saved As Image = Image.FromFile(Path.Combine(Maps, "Bozeman.jpg"))
            ' The file is written into the Maps folder under the name typed into txtSaveMap.
            Assert.Equal(New Size(2800, 2700), saved.Size)
        End Using
    End Sub

    <Fact>
    Public Sub GetmapWithAnUnknownPlaceSaysSoAndTheMapStays()
        OpenMap("Field.jpg")
        ' A map chosen by an earlier New is not opened again when this one ends with none.
        frm.MapImg = "Field.jpg"
        Dim message As String = Nothing
        NewMap(Sub(f)
                   f.Controls.Find("txtCity", True)(0).Text = "Nowhere"
                   f.Controls.Find("txtState", True)(0).Text = "XX"
                   ' Get Map shows its message box from inside this step; the timer, still ticking
                   ' in that box's loop, runs the second step there, and then this step closes the
                   ' dialog.
                   Dialogs.Click("Get Map")(f)
                   f.Close()
               End Sub,
               Sub(f)
                   message = Dialogs.Message(f)
                   Dialogs.Click("OK")(f)
               End Sub)
        Assert.Equal("Invalid Location or you do not have internet access.", message)
        ' With no new map made, the title still names Field.
        Assert.Equal("ValdeRixMapper - Field", frm.Text)
    End Sub

    <Fact>
    Public Sub ExitAsksToSaveAndTheNextStartHasTheWindowSize()
        OpenMap("Field.jpg")
        ' This size is what the next start must bring back.
        frm.Size = New Size(900, 600)
        Dim message As String = Nothing
        Using New Dialogs(Sub(f)
                              message = Dialogs.Message(f)
                              Dialogs.Click("No")(f)
                          End Sub)
            Menu(0, 6).PerformClick()
        End Using
        ' Declining to save lets Exit dispose the form.
        Assert.True(frm.IsDisposed)
        Assert.Equal("Save picture before exiting this program?", message)
        frm = Started()
        Assert.Equal(New Size(900, 600), frm.Size)
    End Sub

    ' With no ValdeRix.xml, Main asks for the first location before it runs the mapper; the
    ' location is kept, and so is the mapper's window size from then on.
    <Fact>
    Public Sub FirstStartAsksForTheLocationAndTheMapperThenKeepsItsWindowSize()
        Using New Dialogs(Dialogs.Click("No"))
            frm.Close()
        End Using
        File.Delete(Xml)
        ' closer waits until the mapper that Main starts is visible, sets the size to keep and
        ' closes it; answers fills in the LocationSetup form that Main shows first, then declines
        ' saving when the mapper closes.
        Using closer As New Timer With {.Interval = 100}, answers As New Dialogs(Sub(f)
                                                                                   CType(f, LocationSetup).txtName.Text = "Home Farm"
                                                                                   Dialogs.Click("Save")(f)
                                                                               End Sub, Dialogs.Click("No"))
            AddHandler closer.Tick, Sub()
                                        frm = Application.OpenForms.OfType(Of frmMain).FirstOrDefault()
                                        If frm IsNot Nothing AndAlso frm.Visible Then
                                            closer.Stop()
                                            frm.Size = New Size(900, 600)
                                            frm.Close()
                                        End If
                                    End Sub
            closer.Start()
            ' Main returns once its mapper has closed, and only then does the Using end.
            modMain.Main()
        End Using
        Dim saved As New DataSet1
        saved.ReadXml(Xml)
        ' The first location row holds the typed name.
        Assert.Equal("Home Farm", saved.Location.Rows(0)("Name"))
        frm = Started()
        Assert.Equal(New Size(900, 600), frm.Size)
    End Sub
End Class

''' <summary>
''' Answers the dialogs the program opens, one step for each, in the order they open: a timer of
''' the UI thread (it ticks in the dialogs' own loops) posts the step to the dialog.
''' </summary>
Friend Class Dialogs
    Implements IDisposable

    ''' <summary>
    ''' Holds the answers in the order the dialogs appear; a step that has been used is gone.
    ''' </summary>
    Private ReadOnly steps As Queue(Of Action(Of Form))
    ''' <summary>
    ''' Each dialog is answered once, even if it stays open over several ticks.
    ''' </summary>
    Private ReadOnly seen As New List(Of Form)
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread, also while a modal dialog runs its own message
    ''' loop, which is what lets it reach dialogs opened by a blocking call.
    ''' </summary>
    Private WithEvents ticker As New Timer With {.Interval = 100}

    Public Sub New(ByVal ParamArray answers() As Action(Of Form))
        steps = New Queue(Of Action(Of Form))(answers)
        ticker.Start()
    End Sub

    Private Sub ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles ticker.Tick
        ' With no steps left, any dialog that opens stays unanswered.
        If steps.Count = 0 Then Return
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            ' Only visible modal forms not answered before count; the first one found gets the
            ' next step and the tick ends, so at most one dialog is answered per tick.
            If f.Modal AndAlso f.Visible AndAlso Not seen.Contains(f) Then
                seen.Add(f)
                Dim answer As Action(Of Form) = steps.Dequeue()
                ' Posted with BeginInvoke so the step runs in the dialog's loop after this tick
                ' returns, not inside the timer handler.
                f.BeginInvoke(New MethodInvoker(Sub() answer(f)))
                Return
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stops answering; any steps still queued are dropped.
        ticker.Dispose()
    End Sub

    Public Shared Function All(ByVal c As Control) As IEnumerable(Of Control)
        ' Every descendant, depth first, with each control ahead of its children.
        Return c.Controls.Cast(Of Control).SelectMany(Function(k) {k}.Concat(All(k)))
    End Function

    Public Shared Function Click(ByVal text As String) As Action(Of Form)
        ' Matches the button text with its & access-key marks removed, so Click("OK") finds &OK;
        ' First throws when nothing matches.
        Return Sub(f) All(f).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = text).PerformClick()
    End Function

    ' A file dialog: the name into its file name box, then its Open or Save button.
    Public Shared Function FileName(ByVal path As String, ByVal button As String) As Action(Of Form)
        Return Sub(f)
                   ' The file name box is the first editable drop-down combo box in the dialog.
                   All(f).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                   Click(button)(f)
               End Sub
    End Function

    ' The text of a message box (Mono's keeps it in msgbox_text).
    Public Shared Function Message(ByVal f As Form) As String
        Return f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function
End Class
