' Photo, the picture browser, as the program opens it (a Calender that has read ValdeRix.xml as
' Cal), over a picture folder made here: IMG_0007 at the top, North (IMG_0001, IMG_0002), Creek
' (empty), South (IMG_0004) with Deep (IMG_0005).
Public Class PhotoTests
    Implements IDisposable

    Private ReadOnly pics As String = Path.Combine(Path.GetTempPath(), "pics-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly xml As String = Path.Combine(Application.StartupPath, "ValdeRix.xml")
    Private ReadOnly opened As New List(Of Form)
    ' Each modal dialog (message box, folder dialog, Login, BigPhoto) is handed to answer once, by
    ' a timer ticking in the dialog's own loop; unless a test says otherwise it is closed.
    Private answer As Action(Of Form) = Sub(d) d.Close()
    Private ReadOnly answerer As New Timer With {.Interval = 50}

    Public Sub New()
        Dim done As New HashSet(Of Form)
        AddHandler answerer.Tick, Sub()
                                      For Each d As Form In Application.OpenForms
                                          If d.Modal AndAlso done.Add(d) Then answer(d) : Exit For
                                      Next
                                  End Sub
        answerer.Start()
        Pictures(pics, "IMG_0007.JPG")
        Pictures(Path.Combine(pics, "North"), "IMG_0001.JPG", "IMG_0002.JPG")
        Pictures(Path.Combine(pics, "Creek"))
        Pictures(Path.Combine(pics, "South"), "IMG_0004.JPG")
        Pictures(Path.Combine(pics, "South", "Deep"), "IMG_0005.JPG")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        answerer.Dispose()
        For Each f As Form In opened
            f.Dispose()
        Next
        Directory.Delete(pics, True)
        File.Delete(xml)
        File.Delete(Path.Combine(Application.StartupPath, "Calender.xml"))
    End Sub

    ' 640 x 480 JPEGs, dark green with a red square at the top left.
    Private Shared Sub Pictures(ByVal folder As String, ByVal ParamArray names() As String)
        Directory.CreateDirectory(folder)
        For Each name As String In names
            Using b As New Drawing.Bitmap(640, 480)
                Using g As Drawing.Graphics = Drawing.Graphics.FromImage(b)
                    g.Clear(Drawing.Color.DarkGreen)
                    g.FillRectangle(Drawing.Brushes.Red, 0, 0, 100, 100)
                End Using
                b.Save(Path.Combine(folder, name), Drawing.Imaging.ImageFormat.Jpeg)
            End Using
        Next
    End Sub

    ' ValdeRix.xml with a location (the program writes the file only then) and, unless Nothing,
    ' the picture folder.
    Private Sub Data(ByVal folder As String)
        Dim d As New DataSet1
        d.Location.Rows.Add()
        If folder IsNot Nothing Then d.tblStaticInfo.Rows.Add(folder)
        d.WriteXml(xml)
    End Sub

    Private Function Saved() As DataSet1
        Dim d As New DataSet1
        d.ReadXml(xml)
        Return d
    End Function

    Private Function NewPhoto() As Photo
        Dim cal As New Calender
        cal.Reload_database()
        Dim f As New Photo With {.Cal = cal}
        opened.Add(f)
        Return f
    End Function

    Private Function Open() As Photo
        Dim f As Photo = NewPhoto()
        f.Show()
        Return f
    End Function

    ' The text of a message box; Nothing for other dialogs.
    Private Shared Function Message(ByVal d As Form) As String
        Return If(d.GetType().Name = "MessageBoxForm", Dialogs.Message(d), Nothing)
    End Function

    ' Raises a control's event as the control itself would (its protected On... method).
    Private Shared Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        c.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub

    Private Shared Function Node(ByVal parent As TreeNode, ByVal text As String) As TreeNode
        For Each n As TreeNode In parent.Nodes
            If n.Text = text Then Return n
        Next
        Return Nothing
    End Function

    Private Shared Function Texts(ByVal items As IEnumerable) As String()
        Dim list As New List(Of String)
        For Each i As Object In items
            list.Add(i.Text)
        Next
        list.Sort()
        Return list.ToArray()
    End Function

    ' The mapper's Tools > Photos opens Photo with the mapper's calendar; closing the mapper asks
    ' whether to save its picture (No).
    <Fact>
    Public Sub MapperMenuOpensPhotoWithItsCalendar()
        Data(pics)
        Dim frm As New frmMain With {.Cal = New Calender}
        opened.Add(frm)
        frm.Show()
        Dim cal As Object = Nothing
        Dim root As String = Nothing
        answer = Sub(d)
                     cal = CType(d, Photo).Cal
                     root = CType(d, Photo).TreeView1.Nodes(0).Text
                     d.Close()
                 End Sub
        frm.mnuPhoto.PerformClick()
        Assert.Same(frm.Cal, cal)
        Assert.Equal(Path.GetFileName(pics), root)
        answer = Dialogs.Click("No")
        frm.Close()
    End Sub

    <Fact>
    Public Sub FirstRunAsksForThePictureFolderCancelClosesAndAChoiceIsKept()
        Data(Nothing)
        Dim asked As New List(Of String)
        Dim f As Photo = NewPhoto()
        answer = Sub(d)
                     If Message(d) IsNot Nothing Then asked.Add(Message(d)) : d.Close() Else d.DialogResult = DialogResult.Cancel
                 End Sub
        f.Show()
        Assert.Equal({"Please select the folder that contains your pictures or Select a default location."}, asked)
        Assert.False(f.Visible)
        Assert.Equal(0, Saved().tblStaticInfo.Rows.Count)

        f = NewPhoto()
        answer = Sub(d)
                     If Message(d) IsNot Nothing Then d.Close() : Return
                     f.FolderBrowserDialog1.SelectedPath = pics
                     d.DialogResult = DialogResult.OK
                 End Sub
        f.Show()
        Assert.Equal(Path.GetFileName(pics), f.TreeView1.Nodes(0).Text)
        Assert.Equal(pics, Saved().tblStaticInfo.Rows(0)("PhotoFolder"))
    End Sub

    <Fact>
    Public Sub TreeShowsFolderNamesAndTheListTheSelectedFoldersPictures()
        Data(pics)
        Dim f As Photo = Open()
        Dim root As TreeNode = f.TreeView1.Nodes(0)
        Assert.Equal(Path.GetFileName(pics), root.Text)
        Assert.Equal({"Creek", "North", "South"}, Texts(root.Nodes))
        Assert.Equal("Deep", Node(root, "South").Nodes(0).Text)
        Assert.Equal(2, f.TreeNodeImageList.Images.Count)
        Assert.Equal({"IMG_0007.JPG"}, Texts(f.ListView1.Items))

        f.TreeView1.SelectedNode = Node(root, "North")
        Assert.Equal({"IMG_0001.JPG", "IMG_0002.JPG"}, Texts(f.ListView1.Items))
        Dim item As ListViewItem = f.ListView1.Items(0)
        Assert.Equal(Path.Combine(pics, "North", item.Text), item.Name)
        Assert.True(f.SmallImageList.Images.ContainsKey(item.ImageKey))
        ' The preview pane gets the picture's path.
        item.Selected = True
        Assert.Equal(Path.Combine(pics, "North") & "\" & item.Text, f.PicandFaxViewer1.FileName.Text)
        ' A picture of the same name in another folder shows its own thumbnail.
        Using b As New Drawing.Bitmap(640, 480)
            Drawing.Graphics.FromImage(b).Clear(Drawing.Color.Yellow)
            b.Save(Path.Combine(pics, "Creek", item.Text), Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        f.TreeView1.SelectedNode = Node(root, "Creek")
        Dim thumb As Drawing.Bitmap = f.SmallImageList.Images(f.ListView1.Items(0).ImageKey)
        Assert.True(thumb.GetPixel(thumb.Width \ 2, thumb.Height \ 2).R > 200)
        ' A broken picture is listed without a thumbnail, and those after it are listed too.
        File.WriteAllText(Path.Combine(pics, "North", "IMG_0003.JPG"), "not a picture")
        f.TreeView1.SelectedNode = Node(root, "North")
        Assert.Equal({"IMG_0001.JPG", "IMG_0002.JPG", "IMG_0003.JPG"}, Texts(f.ListView1.Items))
        Assert.False(f.ProgressBar1.Visible)
    End Sub

    ' Tile is kept as List with 100-pixel pictures (View 3, size 100).
    <Fact>
    Public Sub EachViewIsKeptAcrossARestart()
        Data(pics)
        For Each c In {("ViewToolStripMenuItem", View.LargeIcon, 64, "ViewToolStripMenuItem"),
                       ("ViewSmallIconToolStripMenuItem", View.SmallIcon, 32, "ViewSmallIconToolStripMenuItem"),
                       ("ListToolStripMenuItem", View.List, 32, "ListToolStripMenuItem"),
                       ("TileToolStripMenuItem", View.List, 100, "ListToolStripMenuItem")}
            Dim f As Photo = Open()
            CType(f.CntPicViewier.Items(c.Item1), ToolStripMenuItem).PerformClick()
            f.Close()
            f = Open()
            Assert.Equal(c.Item2, f.ListView1.View)
            Assert.Equal(c.Item3, f.SmallImageList.ImageSize.Width)
            Assert.True(CType(f.CntPicViewier.Items(c.Item4), ToolStripMenuItem).Checked)
            f.Close()
        Next
    End Sub

    <Fact>
    Public Sub FoldersAreAddedRenamedAndDeleted()
        Data(pics)
        Dim f As Photo = Open()
        Dim root As TreeNode = f.TreeView1.Nodes(0)
        f.AddFolderToolStripMenuItem.PerformClick()
        Assert.NotNull(Node(root, "NewFolder(3)"))
        Assert.True(Directory.Exists(Path.Combine(pics, "NewFolder(3)")))

        Dim creek As TreeNode = Node(root, "Creek")
        f.TreeView1.SelectedNode = creek
        Raise(f.TreeView1, "OnAfterLabelEdit", New NodeLabelEditEventArgs(creek, "Feeder"))
        Assert.Equal("Feeder", creek.Text)
        Assert.True(Directory.Exists(Path.Combine(pics, "Feeder")))
        Assert.False(Directory.Exists(Path.Combine(pics, "Creek")))
        ' The subfolders of a renamed folder are found under its new name.
        Dim south As TreeNode = Node(root, "South")
        f.TreeView1.SelectedNode = south
        Raise(f.TreeView1, "OnAfterLabelEdit", New NodeLabelEditEventArgs(south, "Meadow"))
        f.TreeView1.SelectedNode = south.Nodes(0)
        Assert.Equal({"IMG_0005.JPG"}, Texts(f.ListView1.Items))

        Dim asked As String = Nothing
        answer = Sub(d)
                     asked = Message(d)
                     d.DialogResult = DialogResult.Yes
                 End Sub
        f.TreeView1.SelectedNode = Node(root, "NewFolder(3)")
        f.DeleteFolderToolStripMenuItem.PerformClick()
        Assert.Equal("Are you sure you want to delete the NewFolder(3)?", asked)
        Assert.False(Directory.Exists(Path.Combine(pics, "NewFolder(3)")))
        Assert.Null(Node(root, "NewFolder(3)"))

        ' Folders removed outside the program: selecting one rebuilds the tree, and a refresh of
        ' the parent shows each child with the folder it now holds and that folder's subfolders.
        Directory.Delete(Path.Combine(pics, "Feeder"))
        Directory.CreateDirectory(Path.Combine(pics, "North", "Stand"))
        f.TreeView1.SelectedNode = Node(root, "Feeder")
        root = f.TreeView1.Nodes(0)
        Assert.Equal({"Meadow", "North"}, Texts(root.Nodes))
        Directory.Delete(root.Nodes(0).Name, True)
        f.TreeView1.SelectedNode = root.Nodes(1)
        f.TreeView1.SelectedNode = root
        Assert.Equal(Path.GetFileName(root.Nodes(0).Name), root.Nodes(0).Text)
        Assert.Equal(Path.Combine(root.Nodes(0).Name, root.Nodes(0).Nodes(0).Text), root.Nodes(0).Nodes(0).Name)
    End Sub

    ' A click on blank tree space selects no folder: the folder menu items then do nothing, a
    ' double click still shows the picture and a view choice shows the top folder.
    <Fact>
    Public Sub ABlankTreeClickLeavesNoFolderSelected()
        Data(pics)
        Dim f As Photo = Open()
        f.TreeView1.SelectedNode = Node(f.TreeView1.Nodes(0), "North")
        Raise(f.TreeView1, "OnMouseClick", New MouseEventArgs(MouseButtons.Right, 1, 2, f.TreeView1.Height - 2, 0))
        Assert.Null(f.TreeView1.SelectedNode)
        f.DeleteFolderToolStripMenuItem.PerformClick()
        f.RenameFolderToolStripMenuItem.PerformClick()
        f.OpenInExplorerToolStripMenuItem.PerformClick()
        Assert.True(Directory.Exists(Path.Combine(pics, "North")))
        Dim shown As String = Nothing
        answer = Sub(d)
                     shown = CType(d, BigPhoto).PicPath
                     d.Close()
                 End Sub
        f.ListView1.Items(0).Selected = True
        Raise(f.ListView1, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal(f.ListView1.Items(0).Name, shown)
        f.ViewSmallIconToolStripMenuItem.PerformClick()
        Assert.Equal({"IMG_0007.JPG"}, Texts(f.ListView1.Items))
    End Sub

    ' Dragging copies the selection (ItemDrag) and the tree's drop moves it; DoDragDrop runs a
    ' modal loop here, so the drop is raised as the tree gets it.
    <Fact>
    Public Sub PicturesAreCopiedPastedRenamedDeletedAndDraggedToAnotherFolder()
        Data(pics)
        Dim f As Photo = Open()
        Dim root As TreeNode = f.TreeView1.Nodes(0)
        Dim north As String = Path.Combine(pics, "North")
        Dim creek As String = Path.Combine(pics, "Creek")
        f.TreeView1.SelectedNode = Node(root, "North")
        f.ListView1.Items(0).Selected = True
        Dim first As String = f.ListView1.Items(0).Text
        f.CopyToolStripMenuItem.PerformClick()
        f.TreeView1.SelectedNode = Node(root, "Creek")
        f.PastToolStripMenuItem1.PerformClick()
        Assert.Equal({first}, Texts(f.ListView1.Items))
        Assert.True(File.Exists(Path.Combine(north, first)))

        f.ListView1.Items(0).Selected = True
        Raise(f.ListView1, "OnAfterLabelEdit", New LabelEditEventArgs(0, "Big buck.jpg"))
        Assert.Equal("Big buck.jpg", f.ListView1.Items(0).Text)
        Assert.Equal({Path.Combine(creek, "Big buck.jpg")}, Directory.GetFiles(creek))

        f.ListView1.Items(0).Selected = True
        f.DeleteToolStripMenuItem.PerformClick()
        Assert.Equal(0, f.ListView1.Items.Count)
        Assert.Empty(Directory.GetFiles(creek))

        f.TreeView1.SelectedNode = Node(root, "North")
        Dim dragged As ListViewItem = f.ListView1.Items(1)
        dragged.Selected = True
        f.CopyToolStripMenuItem.PerformClick()
        root.Expand()
        Dim target As Drawing.Point = f.TreeView1.PointToScreen(Node(root, "Creek").Bounds.Location + New Drawing.Size(2, 2))
        Raise(f.TreeView1, "OnDragDrop", New DragEventArgs(New DataObject("System.Windows.Forms.ListViewItem()", New ListViewItem() {dragged}), 0, target.X, target.Y, DragDropEffects.Move, DragDropEffects.Move))
        Assert.True(File.Exists(Path.Combine(creek, dragged.Text)))
        Assert.False(File.Exists(Path.Combine(north, dragged.Text)))
        Assert.Equal(1, f.ListView1.Items.Count)

        ' A rename that ends once nothing is selected any more (Mono ends it late, after a click
        ' on another folder) moves nothing.
        f.ListView1.SelectedItems.Clear()
        Raise(f.ListView1, "OnAfterLabelEdit", New LabelEditEventArgs(0, "x.jpg"))
        Assert.Equal(1, Directory.GetFiles(north).Length)
    End Sub

    ' Left turns the top-left corner to the bottom left, right turns it back.
    <Fact>
    Public Sub DoubleClickShowsThePictureBigAndItTurnsBothWays()
        Data(pics)
        Dim f As Photo = Open()
        f.ListView1.Items(0).Selected = True
        Dim seen As New List(Of String)
        answer = Sub(d)
                     Dim big As BigPhoto = d
                     Dim shows = Function() As String
                                     Dim b As Drawing.Bitmap = big.PictureBox1.Image
                                     Dim c As Drawing.Color = b.GetPixel(10, b.Height - 10)
                                     Return b.Width & "x" & b.Height & If(c.R > 200 AndAlso c.G < 80, " red at bottom left", "")
                                 End Function
                     big.Refresh()
                     seen.Add(shows())
                     Raise(big.PictureBox3, "OnClick", EventArgs.Empty)
                     seen.Add(shows())
                     Raise(big.PictureBox2, "OnClick", EventArgs.Empty)
                     seen.Add(shows())
                     big.btnClose.PerformClick()
                 End Sub
        Raise(f.ListView1, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal({"640x480", "480x640 red at bottom left", "640x480"}, seen)
    End Sub

    <Fact>
    Public Sub ChangeFolderShowsTheNewFolderAndKeepsIt()
        Data(pics)
        Dim f As Photo = Open()
        f.TreeView1.SelectedNode = Node(f.TreeView1.Nodes(0), "North")
        Dim south As String = Path.Combine(pics, "South")
        answer = Sub(d)
                     f.FolderBrowserDialog1.SelectedPath = south
                     d.DialogResult = DialogResult.OK
                 End Sub
        f.btnChangeFolder.PerformClick()
        Assert.Equal("South", f.TreeView1.Nodes(0).Text)
        Assert.Same(f.TreeView1.Nodes(0), f.TreeView1.SelectedNode)
        Assert.Equal({"IMG_0004.JPG"}, Texts(f.ListView1.Items))
        Assert.Equal(south, Saved().tblStaticInfo.Rows(0)("PhotoFolder"))
    End Sub

    ' Send with nothing selected only says so. Then a wrong password: its message, nothing sent;
    ' the right one: the picture, shrunk by jdo.exe to 360 pixels high, lands in the club's
    ' MemberPhotos, a tblPhoto row is made and its link shown.
    <Fact>
    Public Sub SendToWebSignsInUploadsTheShrunkPictureAndShowsItsLink()
        Dim server As String = ClubStandIn.Start()
        functions.Connect("", "insert into tblUsers (UserN, Password) values ('photohunter', 'acorn42')")
        Dim userid As String = functions.NewDataSetReader(functions.Connect("", "select oID from tblUsers where UserN = 'photohunter'"))(0)(1)
        Data(pics)
        Dim f As Photo = Open()
        Dim said As New List(Of String)
        Dim password As String = "acorn"
        Dim link As String = Nothing
        answer = Sub(d As Form)
                         Dim l As Login = TryCast(d, Login)
                         If l Is Nothing Then
                             said.Add(Message(d))
                             d.Close()
                         ElseIf l.urltext <> "" Then
                             link = l.txtUrl.Text
                             l.OK.PerformClick()
                         Else
                             l.txtUserName.Text = "photohunter"
                             l.txtPassword.Text = password
                             l.OK.PerformClick()
                         End If
                     End Sub
        ' With no connection the sign-in says why, and the form can be used again.
        Dim club As Object = Global.ValdeRix.My.MySettings.Default("ValdeRix_wsvalderix_WSValdeRix")
        Global.ValdeRix.My.MySettings.Default("ValdeRix_wsvalderix_WSValdeRix") = "http://127.0.0.1:1/WSValdeRix.asmx"
        f.ListView1.Items(0).Selected = True
        f.btnSendToWeb.PerformClick()
        Global.ValdeRix.My.MySettings.Default("ValdeRix_wsvalderix_WSValdeRix") = club
        Assert.Single(said)
        Assert.True(f.Enabled)
        said.Clear()
        f.ListView1.SelectedItems.Clear()
        f.btnSendToWeb.PerformClick()
        f.ListView1.Items(0).Selected = True
        f.btnSendToWeb.PerformClick()
        Assert.Equal({"Please select a picture to send to your photogallery", "User name or password is incorrect"}, said)
        Dim uploaded As String = Path.Combine(server, "C", "Inetpub", "ValdeRix", "MemberPhotos", userid & "IMG_0007.JPG")
        Assert.False(File.Exists(uploaded))

        password = "acorn42"
        f.btnSendToWeb.PerformClick()
        Using sent As Drawing.Image = Drawing.Image.FromFile(uploaded)
            Assert.Equal(New Drawing.Size(480, 360), sent.Size)
        End Using
        Dim row As ArrayList = functions.NewDataSetReader(functions.Connect("", "select oID, caption from tblPhoto where Image = '" & userid & "IMG_0007.JPG' and user_oID = '" & userid & "'"))
        Assert.Equal("IMG_0007", row(1)(1))
        Assert.Equal("www.huntcam.example/BigImage.aspx?Image=" & row(0)(1), link)
        Assert.False(File.Exists(Path.Combine(Application.StartupPath, userid & "IMG_0007.JPG")))
        Assert.Equal(CInt(userid), Saved().tblStaticInfo.Rows(0)("UseroID"))
    End Sub

    ' The explorer.exe stand-in (stubs/hosts) adds the folder it was asked to show to explorer.log
    ' in the folder it was started from.
    <Fact>
    Public Sub OpenInExplorerShowsTheSelectedFolder()
        Data(pics)
        Dim f As Photo = Open()
        f.TreeView1.SelectedNode = Node(f.TreeView1.Nodes(0), "North")
        Dim log As String = Path.Combine(Environment.CurrentDirectory, "explorer.log")
        File.Delete(log)
        f.OpenInExplorerToolStripMenuItem.PerformClick()
        Dim until As Date = Now.AddSeconds(10)
        While Not File.Exists(log) AndAlso Now < until
            Threading.Thread.Sleep(100)
        End While
        Threading.Thread.Sleep(300)
        Assert.EndsWith(" " & Path.Combine(pics, "North"), File.ReadAllLines(log)(0))
        File.Delete(log)
    End Sub
End Class
