' Fetches TerraService map tiles for a place and stitches them into one bitmap in PictureBox1. The
' user can pan, change zoom or theme, and save an enlarged copy as a JPEG. The place comes from
' latitude/longitude or from city/state/country. load_Map is the single path to the service: it
' resolves an area, downloads every tile in the area's bounding box, draws each at a pixel offset
' and records each TileId in tidArray. The direction buttons, both dropdowns and Save each pick a
' TileId from tidArray by its count and pass it back to load_Map, so they do nothing until a map
' has loaded. The mouse handlers share x, y, px, py, M and DrawOn to drag the picture or draw red
' lines on it.
Imports ValdeRix.net.terraservice
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Collections.ArrayList
Imports AxWMPLib


Public Class Getmap
    ''' <summary>
    ''' Mouse anchor: the screen position at mouse-down when dragging, or one line endpoint in
    ''' picture coordinates when drawing.
    ''' </summary>
    Public x As Integer
    Public y As Integer

    ''' <summary>
    ''' The picture's location at mouse-down when dragging, or the other line endpoint when drawing.
    ''' </summary>
    Public px As Integer
    Public py As Integer
    ''' <summary>
    ''' 1 from a mouse-down on the picture until MouseUp resets it to 0; DrawMouseMove acts only
    ''' while it is 1.
    ''' </summary>
    Private M As Integer

    ''' <summary>
    ''' TileIds from the last successful load, column by column from west to east and south to north
    ''' within each column. Index 0 is therefore the southwest tile and the last index is the
    ''' northeast tile.
    ''' </summary>
    Private tidArray As ArrayList
    Private DrawOn As Integer
    ''' <summary>
    ''' Toggles on every drawing move so that each move updates one of the two line endpoints in
    ''' turn.
    ''' </summary>
    Private DotToDot As Integer
    ''' <summary>
    ''' Maps a scale name shown in ddZoom to its index in Scales; load_Map passes that index to
    ''' GetAreaFromPt as the scale.
    ''' </summary>
    Public HZoom As Hashtable

    ''' <summary>
    ''' Order matters: HZoom stores these positions, so inserting or reordering names changes the
    ''' scale value sent to the service.
    ''' </summary>
    Public Scales() As String = {"Scale1mm", "Scale2mm", "Scale4mm", "Scale8mm", "Scale16mm", "scale32mm", _
                                 "scale63mm", "scale125mm", "scale250mm", _
                                 "scale500mm", "scale1m", "scale2m", "scale4m", "scale8m", _
                                 "scale16m", "scale32m", "scale64m", "scale128m", "scale256m", "scale512m", _
                                 "scale1km", "scale2km", "scale4km", "scale8km", "scale16km"}

    ''' <summary>
    ''' Builds the zoom and theme lists, fills the location fields and parents the direction buttons
    ''' to the map. It also sets up help and the hidden media player, and lists saved maps.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A missing or unreadable settings file is ignored so that the form still opens.
        Try
            ValdeRix.ReadXml(Application.StartupPath & "\ValdeRix.xml")
        Catch ex As Exception
        End Try
        DotToDot = 0
        DrawOn = 0



        HZoom = New Hashtable()
        ' Only Scales 11 to 19 are offered, scale2m through scale512m. This y is local and leaves
        ' the field untouched.
        For y As Integer = 11 To 19
            HZoom.Add(Scales(y), y)
            ddZoom.Items.Add(Scales(y))
        Next

        ' Created before ddPhoto is bound below, because binding a DataSource can raise
        ' SelectedIndexChanged, whose handler reads tidArray.Count.
        tidArray = New ArrayList()

        Dim dsComboBox As New DataSet
        Dim dtComboBox As New DataTable
        dtComboBox.Columns.Add("Type")
        dtComboBox.Columns.Add("Value")

        ' load_Map compares ddPhoto.Text with "Photo", so the display text picks the theme, not
        ' the Value column.
        dtComboBox.Rows.Add("Topo", 1)
        dtComboBox.Rows.Add("Photo", 2)
        dtComboBox.TableName = "Photo"

        dsComboBox.Tables.Add(dtComboBox)

        ddPhoto.DataSource = dsComboBox.Tables("Photo")
        ddPhoto.DisplayMember = "Type"
        ddPhoto.ValueMember = "Value"
        getlocationinfo()
        ' Parenting the arrows to the picture box makes them paint over the map and move with it
        ' when it is dragged.
        btnWest.Parent = PictureBox1
        btnEast.Parent = PictureBox1
        btnNorth.Parent = PictureBox1
        btnSouth.Parent = PictureBox1

        btnSouthWest.Parent = PictureBox1
        btnSouthEast.Parent = PictureBox1

        btnNorthWest.Parent = PictureBox1
        btnNorthEast.Parent = PictureBox1

        Dim help As New HelpProvider()
        help.HelpNamespace = Application.StartupPath & "\ValdeRix.chm"
        help.SetHelpNavigator(Me, HelpNavigator.TableOfContents)

        ' Adding the player to the form while hidden lets it play sounds without being seen.
        Me.Controls.Add(WinMP)
        WinMP.Visible = False

        If Directory.Exists(Application.StartupPath & "\Maps") Then
            Dim dtFile As New DataTable
            dtFile.Columns.Add("MapName")
            dtFile.Columns.Add("Path")
            Dim lstFiles() As String = Directory.GetFiles(Application.StartupPath & "\Maps")
            For x As Integer = 0 To lstFiles.Length - 1
                ' Keeps only the text after the last backslash, e.g. "C:\App\Maps\Home.jpg" gives
                ' "Home.jpg".
                Dim u() As String = Split(lstFiles(x), "\")
                Dim n As String = u(u.Length - 1)
                dtFile.Rows.Add(n, lstFiles(x))
            Next
            dtFile.TableName = "MapFiles"
            dsComboBox.Tables.Add(dtFile)
        End If
    End Sub

    ''' <summary>
    ''' Fills the location boxes from the second entry returned by ReadTablesql and does nothing
    ''' unless at least two entries come back. Field positions follow lstfields: 0 city, 1 state, 3
    ''' longitude into TextBox2, 4 latitude into TextBox1. A zero coordinate leaves its box
    ''' unchanged.
    ''' </summary>
    Public Sub getlocationinfo()
        Dim lstinfo As New ArrayList
        Dim lstfields() As String = {"City", "State", "County", "Longitude", "Latitude"}
        lstinfo = functions.ReadTablesql(lstfields, ValdeRix.Location, "oID > '-1'", "oID")
        If Not lstinfo Is Nothing Then
            If lstinfo.Count > 1 Then
                txtCity.Text = lstinfo.Item(1)(0)
                txtState.Text = lstinfo.Item(1)(1)

                txtCountry.Text = "USA"
                If lstinfo.Item(1)(3) <> 0 Then
                    TextBox2.Text = lstinfo.Item(1)(3)
                End If
                If lstinfo.Item(1)(4) <> 0 Then

                    TextBox1.Text = lstinfo.Item(1)(4)
                End If
            End If
        End If

    End Sub

    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        DrawMouseDown()
    End Sub

    ''' <summary>
    ''' In drag mode this records screen coordinates. In draw mode it converts the mouse position to
    ''' picture coordinates by subtracting the form location, the picture location and a further 20
    ''' pixels vertically, and starts both endpoints at the same point.
    ''' </summary>
    Public Sub DrawMouseDown()
        If DrawOn = 0 Then
            x = MousePosition.X
            y = MousePosition.Y
            px = PictureBox1.Location.X
            py = PictureBox1.Location.Y
        Else
            x = MousePosition.X - (Me.Location.X + PictureBox1.Location.X)
            y = MousePosition.Y - (Me.Location.Y + PictureBox1.Location.Y + 20)

            px = MousePosition.X - (Me.Location.X + PictureBox1.Location.X)
            py = MousePosition.Y - (Me.Location.Y + PictureBox1.Location.Y + 20)

        End If

        M = 1
    End Sub

    ''' <summary>
    ''' Puts a 13×13 red label at (x, y) in form coordinates and sends the picture box behind it so
    ''' the square stays visible.
    ''' </summary>
    Public Sub SquareMouseDown()
        Dim Sqr As New Label
        Dim lp As Point
        lp = Nothing
        lp.X = x
        lp.Y = y
        Sqr.Location = lp
        Sqr.BackColor = Color.Red
        Sqr.AutoSize = False
        Sqr.Height = 13
        Sqr.Width = 13
        Sqr.BringToFront()
        Me.Controls.Add(Sqr)
        PictureBox1.SendToBack()
    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove

    End Sub

    Public Sub DrawMouseMove()
        If DrawOn = 0 Then
            If M = 1 Then
                ' Drag offset since mouse-down. Example: down at (500,300) with the picture at
                ' (10,20), mouse now at (530,290): b1 = -30, b2 = 10, so the picture moves to
                ' (40,10).
                Dim b1 As Integer = x - MousePosition.X
                Dim b2 As Integer = y - MousePosition.Y
                Dim lp As New Point
                lp.X = px - b1
                lp.Y = py - b2
                PictureBox1.Location = lp
            End If
        Else


            If M = 1 And DrawOn <> 0 Then
                ' Alternating endpoints means each segment joins the current point to the point
                ' from the previous move.
                If DotToDot = 0 Then
                    px = MousePosition.X - (Me.Location.X + PictureBox1.Location.X)
                    py = MousePosition.Y - (Me.Location.Y + PictureBox1.Location.Y + 20)
                    DotToDot = 1
                Else

                    x = MousePosition.X - (Me.Location.X + PictureBox1.Location.X)
                    y = MousePosition.Y - (Me.Location.Y + PictureBox1.Location.Y + 20)
                    DotToDot = 0
                End If

                Dim brushWidth As Integer = 5
                Dim lineColor As Color = Color.Red


                Dim myPen As New Pen(lineColor, brushWidth)

                ' The line is drawn into the image itself, so it remains in the bitmap until the
                ' next load_Map replaces it.
                Dim myImage As Image = PictureBox1.Image
                Dim myGraphics As Graphics = Graphics.FromImage(myImage)

                myGraphics.DrawLine(myPen, x, y, px, py)

                PictureBox1.Image = myImage

            End If
        End If
    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        M = 0
    End Sub

    Private Sub btnGetMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetMap.Click
        load_Map()
    End Sub

    ''' <summary>
    ''' load_Map hides the arrows while loading or after a failure and shows them only after
    ''' success; btnSave_Click relies on this to detect success.
    ''' </summary>
    Private Sub Buttons(ByVal blah As Boolean)
        btnWest.Visible = blah
        btnEast.Visible = blah
        btnNorth.Visible = blah
        btnSouth.Visible = blah

        btnNorthWest.Visible = blah
        btnNorthEast.Visible = blah
        btnSouthEast.Visible = blah
        btnSouthWest.Visible = blah

    End Sub


    ''' <summary>
    ''' With no Tile, the area is centred on the entered coordinates, or on the place found from
    ''' city/state/country when either coordinate box is blank. With a Tile, it is recentred on that
    ''' tile's area at the current zoom and theme. width and Height default to a 600×600 area. Save,
    ''' when given, writes a JPEG, and ProgressBar sets the bar's maximum.
    ''' </summary>
    Public Sub load_Map(Optional ByVal Tile As net.terraservice.TileId = Nothing, Optional ByVal width As Integer = 0, Optional ByVal Height As Integer = 0, Optional ByVal Save As String = "", Optional ByVal ProgressBar As Short = 9)
        Try
            Buttons(False)
            Dim ts As New TerraService()

            Dim ab As AreaBoundingBox
            Dim theme As Theme = Nothing
            If ddPhoto.Text = "Photo" Then
                theme = Global.ValdeRix.net.terraservice.Theme.Photo
            Else
                theme = Global.ValdeRix.net.terraservice.Theme.Topo
            End If
            If Tile Is Nothing Then
                Dim pl As New Place
                Dim ll As New LonLatPt


                ' Coordinates take priority; the city/state/country lookup runs only when either
                ' box is blank.
                If Not Trim(TextBox1.Text) = "" And Not Trim(TextBox2.Text) = "" Then
                    ll.Lat = TextBox1.Text
                    ll.Lon = TextBox2.Text
                    Try
                        ab = ts.GetAreaFromPt(ll, theme, HZoom.Item(ddZoom.Text), 600, 600)
                        Label6.Visible = True
                    Catch ex As Exception
                        Buttons(False)
                        MsgBox("Invalid Location or you do not have internet access. Map not found for Latitude and Longitude.", MsgBoxStyle.Information, "Invalid Location")
                        Exit Sub
                    End Try
                Else

                    pl.City = txtCity.Text
                    pl.State = txtState.Text
                    pl.Country = txtCountry.Text
                    Dim pf As PlaceFacts
                    Try
                        pf = ts.GetPlaceFacts(pl)
                    Catch ex As Exception
                        Buttons(False)
                        MsgBox("Invalid Location or you do not have internet access.", MsgBoxStyle.Information, "Invalid Location")
                        Exit Sub
                    End Try
                    Label6.Visible = True
                    ab = ts.GetAreaFromPt(pf.Center, theme, HZoom.Item(ddZoom.Text), 600, 600)
                End If

            Else
                If width = 0 Then
                    Label6.Visible = True
                    ' The tile's own area is fetched first only to find its centre point; the
                    ' second call rebuilds the area around that point so the current ddZoom and
                    ' ddPhoto choices take effect.
                    ab = ts.GetAreaFromTileId(Tile, 600, 600)
                    ab = ts.GetAreaFromPt(ab.Center.TileMeta.Center, theme, HZoom.Item(ddZoom.Text), 600, 600)
                Else
                    Label6.Visible = True
                    ab = ts.GetAreaFromTileId(Tile, width, Height)
                    ab = ts.GetAreaFromPt(ab.Center.TileMeta.Center, theme, HZoom.Item(ddZoom.Text), width, Height)
                End If
            End If
            Dim fmt As PixelFormat
            fmt = PixelFormat.Format32bppRgb
            Dim pic As Bitmap

            ' The bitmap is 200 pixels wider and 100 taller than the requested area, and tiles
            ' that fall beyond its edges are clipped.
            If Height = 0 Then
                pic = New Bitmap(800, 600, fmt)

            Else

                pic = New Bitmap(width + 200, Height + 100, fmt)
            End If
            Dim gr As Graphics = Graphics.FromImage(pic)
            ' Disposes the previous bitmap before replacing it so its GDI resources are released.
            If Not PictureBox1.Image Is Nothing Then PictureBox1.Image.Dispose()
            PictureBox1.Image = pic
            ' ymin takes the northeast tile's Y, which is the upper bound of the inner loop; tile
            ' Y grows northward.
            Dim xmin As Integer = ab.NorthWest.TileMeta.Id.X
            Dim ymin As Integer = ab.NorthEast.TileMeta.Id.Y

            ProgressBar1.Maximum = ProgressBar
            ProgressBar1.Value = 0
            ProgressBar1.Visible = True
            Application.DoEvents()

            ' Reset before downloading, so a failure part way through leaves only the tiles
            ' fetched so far.
            tidArray = New ArrayList()

            For x As Integer = xmin To ab.NorthEast.TileMeta.Id.X
                For y As Integer = ab.SouthWest.TileMeta.Id.Y To ymin
                    ' Extra steps beyond Maximum throw and are ignored. Example: 25 tiles with the
                    ' default of 9 fill the bar after 9 tiles, and the other 16 increments are
                    ' swallowed.
                    Try
                        ProgressBar1.Value = ProgressBar1.Value + 1
                    Catch

                    End Try


                    Dim tid As New net.terraservice.TileId
                    ' Every tile reuses the scale, scene and theme of the northwest corner; only X
                    ' and Y vary.
                    tid.Scale = ab.NorthWest.TileMeta.Id.Scale
                    tid.Scene = ab.NorthWest.TileMeta.Id.Scene
                    tid.Theme = ab.NorthWest.TileMeta.Id.Theme
                    tid.X = x
                    tid.Y = y

                    Dim tile2 As Byte() = ts.GetTile(tid)
                    Dim ms As New MemoryStream(tile2)
                    Dim img As Image = System.Drawing.Image.FromStream(ms)

                    tidArray.Add(tid)

                    ' Columns run west to east and rows north to south, shifted by the northwest
                    ' offset so the area's corner lands near (0,0). Example with 200-pixel tiles:
                    ' xmin 100, x 102 and a Lon offset of 37 give a left edge of 2*200-37 = 363.
                    gr.DrawImage(img, (x - xmin) * img.Width - Convert.ToSingle(ab.NorthWest.Offset.Point.Lon), (ymin - y) * img.Height - Convert.ToSingle(ab.NorthWest.Offset.Point.Lat), img.Width, img.Height)
                    img.Dispose()
                Next
            Next
            gr.Dispose()

            ProgressBar1.Visible = False
            If Not Save = "" Then
                ' Appends ".jpg" unless the name already ends with it, ignoring case, and converts
                ' backslashes to forward slashes.
                If Microsoft.VisualBasic.Right(Save, 4).ToLower = ".jpg" Then
                    pic.Save(Replace(Save, "\", "/"), ImageFormat.Jpeg)
                Else
                    pic.Save(Replace(Save, "\", "/") & ".jpg", ImageFormat.Jpeg)
                End If
            End If

            PictureBox1.Image = pic
            Buttons(True)
        Catch ex As Exception
            Buttons(False)
            ProgressBar1.Visible = False
            MsgBox("Scale Not avalible" & vbCrLf & ex.Message, MsgBoxStyle.Information, "No Scale")
        End Try
        Label6.Visible = False
    End Sub

  
    Private Sub btnNorth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNorth.Click

        ' Indices are grid positions at index = column*rows + row. For a 5×5 grid, 14 is column 2,
        ' row 4: the middle of the top row. For 3×3, 5 is column 1, row 2. The 20 case assumes 5
        ' columns of 4 rows. Other counts do nothing.
        If tidArray.Count = 25 Then
            load_Map(tidArray.Item(14))
        ElseIf tidArray.Count = 20 Then
            load_Map(tidArray.Item(11))
        ElseIf tidArray.Count = 16 Then
            load_Map(tidArray.Item(11))
        ElseIf tidArray.Count = 9 Then
            load_Map(tidArray.Item(5))
        End If
    End Sub

    Private Sub btnWest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWest.Click

        ' Middle of the west column: 5×5 index 2 is column 0, row 2; 3×3 index 1 is column 0, row
        ' 1.
        If tidArray.Count = 25 Then
            load_Map(tidArray.Item(2))
        ElseIf tidArray.Count = 20 Then
            load_Map(tidArray.Item(2))
        ElseIf tidArray.Count = 16 Then
            load_Map(tidArray.Item(1))
        ElseIf tidArray.Count = 9 Then
            load_Map(tidArray.Item(1))
        End If
    End Sub

    Private Sub btnEast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEast.Click

        ' Middle of the east column: 5×5 index 22 is column 4, row 2.
        If tidArray.Count = 25 Then
            load_Map(tidArray.Item(22))
        ElseIf tidArray.Count = 20 Then
            load_Map(tidArray.Item(17))
        ElseIf tidArray.Count = 16 Then
            load_Map(tidArray.Item(13))
        ElseIf tidArray.Count = 9 Then
            load_Map(tidArray.Item(7))
        End If
    End Sub

    Private Sub btnSouth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSouth.Click


        ' Middle of the bottom row: 5×5 index 10 is column 2, row 0.
        If tidArray.Count = 25 Then
            load_Map(tidArray.Item(10))
        ElseIf tidArray.Count = 20 Then
            load_Map(tidArray.Item(8))
        ElseIf tidArray.Count = 16 Then
            load_Map(tidArray.Item(8))
        ElseIf tidArray.Count = 9 Then
            load_Map(tidArray.Item(3))
        End If
    End Sub

    ''' <summary>
    ''' Reloads the current centre at 2600×2600 straight into a file in Maps, then passes the file
    ''' name to the owning frmMain. The form closes in every case except a cancelled dialog.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim mdir As String = Application.StartupPath & "\Maps"
        If Not Directory.Exists(mdir) Then
            Directory.CreateDirectory(mdir)
        End If
        Dim AllFileNames() As String = Directory.GetFiles(mdir)

        Dim SaveForm As New SaveMap
        ' The default name counts the existing files, e.g. three maps give "NewMap(3)".
        SaveForm.txtSaveMap.Text = "NewMap" & "(" & AllFileNames.Length & ")"
        Dim stype As DialogResult = SaveForm.ShowDialog()

        ' A Cancel result still continues when the dialog has set its Label1 to "OK".
        If stype = Windows.Forms.DialogResult.Cancel And Not SaveForm.Label1.Text = "OK" Then Exit Sub

        If Not tidArray.Count = 0 Then

            If tidArray.Count = 25 Then
                ' Each grid size passes its centre tile (5×5 index 12, 3×3 index 4) and its own
                ' progress-bar maximum.
                load_Map(tidArray.Item(12), 2600, 2600, mdir & "\" & SaveForm.txtSaveMap.Text, 120)
            ElseIf tidArray.Count = 20 Then
                load_Map(tidArray.Item(9), 2600, 2600, mdir & "\" & SaveForm.txtSaveMap.Text, 140)
            ElseIf tidArray.Count = 16 Then
                load_Map(tidArray.Item(10), 2600, 2600, mdir & "\" & SaveForm.txtSaveMap.Text, 150)
            ElseIf tidArray.Count = 9 Then
                load_Map(tidArray.Item(4), 2600, 2600, mdir & "\" & SaveForm.txtSaveMap.Text, 200)
            End If

        End If

        ' The arrows are visible only if load_Map succeeded, so this confirms that the file was
        ' written before recording its name.
        If btnSouth.Visible Then
            MsgBox("Your map has been saved.")
            ' Me.Owner must be a frmMain; the cast fails for any other owner.
            Dim frmM As frmMain = Me.Owner
            If Microsoft.VisualBasic.Right(SaveForm.txtSaveMap.Text, 4).ToLower = ".jpg" Then
                frmM.MapImg = SaveForm.txtSaveMap.Text
            Else
                frmM.MapImg = SaveForm.txtSaveMap.Text & ".jpg"
            End If

        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reloads around the centre tile so the newly chosen scale applies without changing position.
    ''' </summary>
    Private Sub ddZoom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddZoom.SelectedIndexChanged
        If Not tidArray.Count = 0 Then
            If tidArray.Count = 25 Then
                load_Map(tidArray.Item(12))
            ElseIf tidArray.Count = 20 Then
                load_Map(tidArray.Item(9))
            ElseIf tidArray.Count = 16 Then
                load_Map(tidArray.Item(10))
            ElseIf tidArray.Count = 9 Then
                load_Map(tidArray.Item(4))
            End If
        End If
    End Sub


    ''' <summary>
    ''' Same centre-tile reload as for zoom, but applying the newly chosen theme.
    ''' </summary>
    Private Sub ddPhoto_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddPhoto.SelectedIndexChanged
        If Not tidArray.Count = 0 Then
            If Not tidArray.Count = 0 Then
                If tidArray.Count = 25 Then
                    load_Map(tidArray.Item(12))
                ElseIf tidArray.Count = 20 Then
                    load_Map(tidArray.Item(9))
                ElseIf tidArray.Count = 16 Then
                    load_Map(tidArray.Item(10))
                ElseIf tidArray.Count = 9 Then
                    load_Map(tidArray.Item(4))
                End If
            End If
        End If
    End Sub

    Private Sub btnEast_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEast.MouseEnter
        btnEast.Image = My.Resources.ArrowRightFLASHED
    End Sub

    Private Sub btnEast_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEast.MouseLeave
        btnEast.Image = My.Resources.ArrowRight
    End Sub

  
    ''' <summary>
    ''' Index 0 is the southwest corner for every grid size because both loops start there.
    ''' </summary>
    Private Sub btnSouthWest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSouthWest.Click
        If Not tidArray.Count = 0 Then
            load_Map(tidArray.Item(0))
        End If
    End Sub

    Private Sub btnNorthWest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNorthWest.Click
        If Not tidArray.Count = 0 Then
            If Not tidArray.Count = 0 Then
                If tidArray.Count = 25 Then
                    ' Top of the west column: 5×5 index 4 is column 0, row 4.
                    load_Map(tidArray.Item(4))
                ElseIf tidArray.Count = 20 Then
                    load_Map(tidArray.Item(3))
                ElseIf tidArray.Count = 16 Then
                    load_Map(tidArray.Item(3))
                ElseIf tidArray.Count = 9 Then
                    load_Map(tidArray.Item(2))
                End If
            End If
        End If
    End Sub

    Private Sub btnNorthEast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNorthEast.Click
        If Not tidArray.Count = 0 Then
            If Not tidArray.Count = 0 Then
                ' The last index is the northeast corner for any grid size.
                load_Map(tidArray.Item(tidArray.Count - 1))
            End If
        End If
    End Sub

    Private Sub btnSouthEast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSouthEast.Click
        If Not tidArray.Count = 0 Then
            If Not tidArray.Count = 0 Then
                If tidArray.Count = 25 Then
                    ' Bottom of the east column: 5×5 index 20 is column 4, row 0.
                    load_Map(tidArray.Item(20))
                ElseIf tidArray.Count = 20 Then
                    load_Map(tidArray.Item(16))
                ElseIf tidArray.Count = 16 Then
                    load_Map(tidArray.Item(12))
                ElseIf tidArray.Count = 9 Then
                    load_Map(tidArray.Item(6))
                End If
            End If
        End If
    End Sub

    Private Sub PictureBox10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox10.Click
        ' play holds the on/off state shared between the click handler and the player's
        ' state-change handler through the functions helpers.
        functions.soundclick(play, WinMP, PictureBox10, "\Audio\Part2OPTIMIZED.wav")
    End Sub

    Private Sub WinMP_PlayStateChange(ByVal sender As System.Object, ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles WinMP.PlayStateChange
        functions.soundStateChange(play, WinMP, PictureBox10)
    End Sub
    Private play As Boolean = False
    Public WithEvents WinMP As New AxWMPLib.AxWindowsMediaPlayer
End Class
