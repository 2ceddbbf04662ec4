Imports System.IO
''' <summary>
''' Photo browser: folder tree on the left, thumbnails on the right. Tree node and list item Names
''' hold full paths, their Text the display name.
''' </summary>
Public Class Photo
    Public CopyArray As ArrayList
    ''' <summary>
    ''' Must be assigned before the form is shown; Load, Closing and nearly every handler read
    ''' Cal.DataSet1.
    ''' </summary>
    Public Cal As Calender
    Private play As Boolean = False
    'sub load the form
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ResizeForm(Me, "Photo", Cal.DataSet1.FormLocation)
        Catch
        End Try


        BuildTree()
        'creates the windows media player control
        Me.Controls.Add(WinMP)
        WinMP.Visible = False
        ' SplitContainer2 fills the same panel and sits above the icon in z-order, so the icon is
        ' brought forward to stay visible and clickable.
        PictureBox1.BringToFront()
    End Sub
    'it saves the size of the form when it's closed.
    Private Sub Photo_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        SaveFormSize(Me.Cal.DataSet1, Me.Cal.DataSet1.FormLocation, "Photo", Me)
    End Sub
    'this sub loads an image libary of the folders jpg's
    Private Sub Load_Folder()
        ' A click on blank tree space leaves no node selected; the top folder is selected then.
        If TreeView1.SelectedNode Is Nothing Then Me.TreeView1.SelectedNode = TreeView1.Nodes(0)
        ' A folder removed from disk since the tree was read rebuilds the tree, as AfterSelect does.
        If Not Directory.Exists(Me.TreeView1.SelectedNode.Name) Then BuildTree() : Exit Sub
        ListView1.Clear()
        Dim files As Array = Directory.GetFiles(Me.TreeView1.SelectedNode.Name)
        Dim jpg As ArrayList = New ArrayList
        Dim i As Integer
        For i = 0 To files.Length - 1
            ' Only ".jpg" in any letter case is listed; ".jpeg" and other types are skipped.
            If Strings.Right(files(i), 4).ToLower = ".jpg" Then jpg.Add(files(i))
        Next i
        'If there is no files then don't even try to show a image
        If jpg.Count > 0 Then
            'loading the view from the database
            If Cal.DataSet1.tblStaticInfo.Rows(0).Item("View").GetType.ToString <> "System.DBNull" Then
                ' Stored numbers map to the View enum: 0 LargeIcon, 2 SmallIcon, 3 List.
                Me.ListView1.View = CType(Cal.DataSet1.tblStaticInfo.Rows(0).Item("View"), View)
                Dim i2 = Cal.DataSet1.tblStaticInfo.Rows(0).Item("ViewSize")
                Me.SmallImageList.ImageSize = New Size(i2, i2)
                CheckView()
            End If
            Load_ViewBox(jpg)
        End If
    End Sub
    Public Sub Load_ViewBox(Optional ByVal Files As ArrayList = Nothing)
        ' Disabled so input pumped by DoEvents below cannot start another load or edit mid-loop.
        Me.Enabled = False
        Dim k As New PictureBox
        Try
            ' Maximum is Count - 1 so the last Value equals it. An empty or missing list throws
            ' here and the Catch skips loading.
            ProgressBar1.Maximum = Files.Count - 1
            ProgressBar1.Value = 0
            ProgressBar1.Visible = True
            Dim a As Integer = 0
            For X = 0 To Files.Count - 1
                ProgressBar1.Value = X
                a += 1
                If a = 15 Then Application.DoEvents() : a = 0
                Me.ListView1.StateImageList = Me.SmallImageList
                Me.ListView1.SmallImageList = Me.SmallImageList
                Me.ListView1.LargeImageList = Me.SmallImageList
                Dim file() As String = Split(Replace(Files(X), "/", "\"), "\")
                ' Thumbnail keys are the file's full path. Only the view menu handlers clear the
                ' image list, so a key already present is reused instead of loading the file again.
                ' A file that is no readable picture is listed without a thumbnail.
                If SmallImageList.Images.Item(Files(X)) Is Nothing Then
                    Try : k.Load(Files(X)) : SmallImageList.Images.Add(Files(X), k.Image) : Catch : End Try
                End If
                ' Index X is the item just added only because Load_Folder cleared the list first.
                ' Name holds the full path used by rename, delete, copy and drag; Text is the file
                ' name.
                Me.ListView1.Items.Add(file(file.Length - 1), Files(X))
                Me.ListView1.Items(X).Name = Files(X)
            Next
            ProgressBar1.Visible = False
        Catch : End Try
        ' Runs even after a failure, since the Catch is empty.
        Me.Enabled = True
    End Sub
    Private Sub ListView1_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles ListView1.AfterLabelEdit
        'Renames the pictures in the list view
        Try
            Dim TNode As ListViewItem = Me.ListView1.SelectedItems(0)
            Dim name = Split(Replace(TNode.Name, "/", "\"), "\")
            Dim oldname = name(name.Length - 1)
            ' The file is moved before Name and Text change, and a failed move cancels the edit,
            ' so the item stays as it was. A cancelled edit gives a null Label, which throws here.
            IO.File.Move(TNode.Name, Strings.Replace(TNode.Name, oldname, e.Label.ToString))
            TNode.Name = Strings.Replace(TNode.Name, oldname, e.Label.ToString)
            TNode.Text = e.Label.ToString
        Catch ex As Exception
            e.CancelEdit = True

        End Try


    End Sub
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        If Me.ListView1.SelectedItems.Count > 0 Then
            Dim item As Integer = Me.ListView1.SelectedItems(0).Index
            Dim form = New BigPhoto : PicandFaxViewer1.FileName.Text = Me.ListView1.Items(item).Name
            form.PicPath = Me.ListView1.Items(item).Name : form.ShowDialog()
        End If
    End Sub

    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        'is the user pressed delet then it will execute deleted
        If e.KeyCode = Keys.Delete Then DeleteToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        Try

            If ListView1.SelectedItems.Count > 0 Then
                PicandFaxViewer1.Visible = True
                Dim item As Integer = Me.ListView1.SelectedItems(0).Index
                PicandFaxViewer1.FileName.Text = Me.TreeView1.SelectedNode.Name & "\" & Me.ListView1.Items(item).Text
            Else

            End If
        Catch : End Try
    End Sub
    Private Sub DirListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Load_Folder()
    End Sub
    'it adds the picture folders to the treenode
    Private Sub BuildTree(Optional ByVal Start As String = "")
        '1. clear the tree view in case it contains a tree
        Me.TreeView1.Nodes.Clear()
        '2. load them aren't we... :)
        If Not Cal.DataSet1.tblStaticInfo.Rows.Count = 0 Then
            Start = Cal.DataSet1.tblStaticInfo.Rows(0).Item(0)
        End If

        If Start = "" Then
check:      While True
                ' Drops the root node left by a failed build before asking again.
                If Me.TreeView1.Nodes.Count > 0 Then Me.TreeView1.Nodes(0).Remove()
                MsgBox("Please select the folder that contains your pictures or Select a default location.")
                Dim b As DialogResult = FolderBrowserDialog1.ShowDialog()
                ' Cancel or an empty path closes the form instead of building the tree.
                If b = Windows.Forms.DialogResult.Cancel Then Me.Close() : Exit Sub

                If FolderBrowserDialog1.SelectedPath = "" Then Me.Close() : Exit Sub
                If Cal.DataSet1.tblStaticInfo.Rows.Count = 0 Then Cal.DataSet1.tblStaticInfo.Rows.Add()
                Cal.DataSet1.tblStaticInfo.Rows(0).Item(0) = FolderBrowserDialog1.SelectedPath
                ' Like every save in this form, the XML file is written only when the Location
                ' table has rows.
                If Cal.DataSet1.Location.Rows.Count > 0 Then Cal.DataSet1.WriteXml(Application.StartupPath & "\ValdeRix.xml")
                Exit While
            End While
        End If
        Start = Cal.DataSet1.tblStaticInfo.Rows(0).Item(0)
        ' Root Text is the last path segment and Name the full path, e.g. "C:\Cams\North" shows
        ' "North". A drive root such as "C:\" ends in "\" and gives an empty label.
        Dim file() As String = Split(Replace(Start, "/", "\"), "\")
        Me.TreeView1.Nodes.Add(file(file.Length - 1))
        Me.TreeView1.Nodes(0).Name = Start
        Try

            ' Two levels are read now, children and grandchildren, so each child shows an expand
            ' box; deeper levels are filled in by AfterSelect.
            Dim Folders As String() = IO.Directory.GetDirectories(Start)
            For i As Integer = 0 To Folders.Length - 1
                Dim file2() As String = Split(Replace(Folders(i), "/", "\"), "\")
                Me.TreeView1.Nodes(0).Nodes.Add(i, file2(file2.Length - 1))
                Me.TreeView1.Nodes(0).Nodes(i).Name = Folders(i)
                If Me.TreeView1.Nodes(0).Nodes(i).Nodes.Count = 0 Then
                    Dim Folders2 As String() = IO.Directory.GetDirectories(Me.TreeView1.Nodes(0).Nodes(i).Name)
                    For j As Integer = 0 To Folders2.Length - 1
                        Dim file3() As String = Split(Replace(Folders2(j), "/", "\"), "\")
                        Me.TreeView1.Nodes(0).Nodes(i).Nodes.Add(j, file3(file3.Length - 1))
                        Me.TreeView1.Nodes(0).Nodes(i).Nodes(j).Name = Folders2(j)
                    Next
                End If
            Next
        Catch : GoTo check
        End Try
        ' Nodes.Clear dropped the selection (Mono leaves the removed node there, out of any tree);
        ' selecting the root raises AfterSelect, which loads its photos.
        If Me.TreeView1.SelectedNode Is Nothing OrElse Me.TreeView1.SelectedNode.TreeView Is Nothing Then Me.TreeView1.SelectedNode = Me.TreeView1.Nodes(0)
    End Sub
    Private Sub TreeView1_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles TreeView1.AfterLabelEdit
        Dim TNode As TreeNode = Me.TreeView1.SelectedNode
        Try
            Dim name = Split(Replace(TNode.Name, "/", "\"), "\")
            Dim oldname = name(name.Length - 1)
            ' Same order for folders: the directory moves first, and a cancelled edit throws on
            ' the null Label; a failed move cancels the edit. Only the last segment is replaced.
            Dim oldpath As String = TNode.Name
            IO.Directory.Move(TNode.Name, Strings.Left(TNode.Name, Len(TNode.Name) - Len(oldname)) & e.Label.ToString)
            TNode.Name = Strings.Left(TNode.Name, Len(TNode.Name) - Len(oldname)) & e.Label.ToString
            TNode.Text = e.Label.ToString
            ' Loaded subfolder nodes hold full paths too, so each takes the new path.
            Dim nodes As New Stack(TNode.Nodes)
            Do While nodes.Count > 0
                Dim n As TreeNode = nodes.Pop() : n.Name = TNode.Name & Mid(n.Name, Len(oldpath) + 1)
                For Each c As TreeNode In n.Nodes : nodes.Push(c) : Next
            Loop
        Catch : e.CancelEdit = True : End Try
    End Sub
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        'This sub actually add's a treenode to the treenode so that every time the user clicks on a node
        'it reloads the TreeView it helps keep the user from having to hit the refresh button. 
        Try
            ' Only a node whose children are already loaded is refreshed. Child i is given the
            ' i-th folder on disk, its path and its name, and drops the subfolders it had loaded
            ' for another folder; if the disk now has more folders, Nodes(i) throws and the Catch
            ' rebuilds the whole tree.
            If Me.TreeView1.SelectedNode.Nodes.Count > 0 Then
                Dim Folders As String() = IO.Directory.GetDirectories(Me.TreeView1.SelectedNode.Name)
                For i As Integer = 0 To Folders.Length - 1
                    Dim file2() As String = Split(Replace(Folders(i), "/", "\"), "\")
                    If Me.TreeView1.SelectedNode.Nodes(i).Name <> Folders(i) Then Me.TreeView1.SelectedNode.Nodes(i).Nodes.Clear()
                    Me.TreeView1.SelectedNode.Nodes(i).Name = Folders(i)
                    Me.TreeView1.SelectedNode.Nodes(i).Text = file2(file2.Length - 1)
                    If Me.TreeView1.SelectedNode.Nodes(i).Nodes.Count = 0 Then
                        Dim Folders2 As String() = IO.Directory.GetDirectories(Me.TreeView1.SelectedNode.Nodes(i).Name)
                        For j As Integer = 0 To Folders2.Length - 1
                            Dim file3() As String = Split(Replace(Folders2(j), "/", "\"), "\")
                            Me.TreeView1.SelectedNode.Nodes(i).Nodes.Add(j, file3(file3.Length - 1))
                            Me.TreeView1.SelectedNode.Nodes(i).Nodes(j).Name = Folders2(j)
                        Next
                    End If
                Next
            End If


        Catch : BuildTree() : End Try
        Load_Folder()
    End Sub
    'the folowing sub unchecks the view array
    Private Sub UnCheck()
        ViewSmallIconToolStripMenuItem.Checked = False
        ViewToolStripMenuItem.Checked = False
        ListToolStripMenuItem.Checked = False
        TileToolStripMenuItem.Checked = False
    End Sub
    'the folowing sub checks the correct view
    Private Sub CheckView()

        Select Case Cal.DataSet1.tblStaticInfo.Rows(0).Item("View")
            Case View.LargeIcon
                ViewToolStripMenuItem.Checked = True
            Case View.SmallIcon
                ViewSmallIconToolStripMenuItem.Checked = True
            Case View.List
                ListToolStripMenuItem.Checked = True
        End Select
    End Sub

    Private Sub ViewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewToolStripMenuItem.Click
        UnCheck() : ViewToolStripMenuItem.Checked = True

        Me.ListView1.View = View.LargeIcon
        Me.SmallImageList.ImageSize = New Size(64, 64)
        ' Clearing drops thumbnails made at the old size, which the keys in Load_ViewBox would
        ' otherwise reuse.
        Me.SmallImageList.Images.Clear()
        ' Written before Load_Folder below, which reads View and ViewSize back from this row and
        ' applies them.
        Cal.DataSet1.tblStaticInfo.Rows(0).Item("View") = View.LargeIcon
        Cal.DataSet1.tblStaticInfo.Rows(0).Item("ViewSize") = 64
        If Cal.DataSet1.Location.Rows.Count > 0 Then Cal.DataSet1.WriteXml(Application.StartupPath & "\ValdeRix.xml")

        Load_Folder()
    End Sub

    Private Sub ViewSmallIconToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewSmallIconToolStripMenuItem.Click

        UnCheck() : ViewSmallIconToolStripMenuItem.Checked = True
        Me.ListView1.View = View.SmallIcon

        Me.SmallImageList.ImageSize = New Size(32, 32)
        Me.SmallImageList.Images.Clear()
        Cal.DataSet1.tblStaticInfo.Rows(0).Item("View") = View.SmallIcon
        Cal.DataSet1.tblStaticInfo.Rows(0).Item("ViewSize") = 32
        If Cal.DataSet1.Location.Rows.Count > 0 Then Cal.DataSet1.WriteXml(Application.StartupPath & "\ValdeRix.xml")

        Load_Folder()
    End Sub

    Private Sub ListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListToolStripMenuItem.Click
        UnCheck() : ListToolStripMenuItem.Checked = True
        Me.ListView1.View = View.List
        Me.SmallImageList.ImageSize = New Size(32, 32)
        Me.SmallImageList.Images.Clear()
        Cal.DataSet1.tblStaticInfo.Rows(0).Item("View") = View.List
        Cal.DataSet1.tblStaticInfo.Rows(0).Item("ViewSize") = 32
        If Cal.DataSet1.Location.Rows.Count > 0 Then Cal.DataSet1.WriteXml(Application.StartupPath & "\ValdeRix.xml")

        Load_Folder()
    End Sub

    Private Sub TileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TileToolStripMenuItem.Click
        UnCheck() : TileToolStripMenuItem.Checked = True
        Me.ListView1.View = View.List
        Me.SmallImageList.ImageSize = New Size(100, 100)
        Me.SmallImageList.Images.Clear()
        ' Tile saves View 3 like List, only with size 100, so after a reload the view is List with
        ' 100-pixel images and the List item gets the check.
        Cal.DataSet1.tblStaticInfo.Rows(0).Item("View") = View.List
        Cal.DataSet1.tblStaticInfo.Rows(0).Item("ViewSize") = 100
        If Cal.DataSet1.Location.Rows.Count > 0 Then Cal.DataSet1.WriteXml(Application.StartupPath & "\ValdeRix.xml")

        Load_Folder()
    End Sub

    Private Sub AddFolderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddFolderToolStripMenuItem.Click
        Try
            ' Names start at the current child count: with 3 children the folder is "NewFolder(3)",
            ' or the next number whose folder does not exist yet.
            Dim n As Integer = TreeView1.SelectedNode.Nodes.Count
            Do While IO.Directory.Exists(Me.TreeView1.SelectedNode.Name & "\NewFolder(" & n & ")") : n += 1 : Loop
            IO.Directory.CreateDirectory(Me.TreeView1.SelectedNode.Name & "\NewFolder(" & n & ")")
            Me.TreeView1.SelectedNode.Nodes.Add("NewFolder(" & n & ")")
            Me.TreeView1.SelectedNode.Nodes(Me.TreeView1.SelectedNode.Nodes.Count - 1).Name = Me.TreeView1.SelectedNode.Name & "\NewFolder(" & n & ")"
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub DeleteFolderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteFolderToolStripMenuItem.Click
        If TreeView1.SelectedNode Is Nothing Then Exit Sub
        Dim answer As DialogResult = MsgBox("Are you sure you want to delete the " & TreeView1.SelectedNode.Text & "?", MsgBoxStyle.YesNo)
        'delete the folder and everything in it.
        If answer = Windows.Forms.DialogResult.Yes Then
            If IO.Directory.Exists(TreeView1.SelectedNode.Name) Then
                Try
                    IO.Directory.Delete(TreeView1.SelectedNode.Name, True)
                    TreeView1.SelectedNode.Remove()
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical)
                End Try
            End If
        End If
    End Sub

    Private Sub RenameFolderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RenameFolderToolStripMenuItem.Click
        If TreeView1.SelectedNode Is Nothing Then Exit Sub
        TreeView1.SelectedNode.BeginEdit()
    End Sub
    Private Sub Copy()
        'CopyArray contain a list of files to copy
        CopyArray = New ArrayList
        For X = 0 To Me.ListView1.SelectedItems.Count - 1
            ' Stores the items, not paths; Paste and the tree drop read each item's Name, its full
            ' path, when they run.
            CopyArray.Add(Me.ListView1.SelectedItems(X))
        Next
        ' Both Paste items start disabled and only this enables them, so Paste runs only after
        ' CopyArray has been filled.
        PastToolStripMenuItem1.Enabled = True : PastToolStripMenuItem.Enabled = True
    End Sub
    'past photos into the folder
    Private Sub Paste()


        Try
            Dim oldfileN() As String
            'for every image in the copy array it will break 
            'up the file path and assign the image to the variable
            'oldfileN(). then past it into the directory.
            For X = 0 To CopyArray.Count - 1
                oldfileN = Split(Replace(CopyArray(X).Name, "/", "\"), "\")
                ' File.Copy does not overwrite, so a name already in the target folder throws;
                ' files copied before it remain and the list is not reloaded.
                File.Copy(CopyArray(X).Name, Me.TreeView1.SelectedNode.Name & "\" & oldfileN(oldfileN.Length - 1))
            Next
            Load_Folder()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        Copy()
    End Sub

    Private Sub PastToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PastToolStripMenuItem1.Click
        Paste()
    End Sub

    Private Sub PastToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PastToolStripMenuItem.Click
        Paste()
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        Try
            ' Removing the last selected item shrinks SelectedItems, so the loop ends when it is
            ' empty and the remaining indexes stay valid. Each file is deleted before its item; if
            ' Delete throws, the loop stops and that item stays listed.
            Do While ListView1.SelectedItems.Count <> 0
                File.Delete(ListView1.SelectedItems(ListView1.SelectedItems.Count - 1).Name)
                ListView1.SelectedItems(ListView1.SelectedItems.Count - 1).Remove()
            Loop
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    'this function allows the user to move photos to different folders in the picture library.
    Private Sub ListView1_ItemDrag(ByVal sender As System.Object, _
            ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles ListView1.ItemDrag

        ' Set the drag-and-drop effect, if desired.
        Dim i As Integer
        Dim listviewItems(sender.SelectedItems.Count - 1) As ListViewItem

        i = 0
        For Each item As ListViewItem In sender.SelectedItems()
            listviewItems.SetValue(item, i)
            i += 1
        Next
        ' The drop handler reads CopyArray, not this data object; the object only carries the
        ' format name tested there, so both strings must match.
        Copy()
        sender.DoDragDrop(New DataObject("System.Windows.Forms.ListViewItem()", listviewItems), _
                DragDropEffects.Move)
    End Sub
    Private Sub TreeView1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeView1.DragDrop
        If Not e.Data.GetDataPresent("System.Windows.Forms.ListViewItem()") Then Exit Sub
        Dim tv As TreeView = CType(sender, TreeView)
        Dim pos As New Point(e.X, e.Y)
        Dim loc As Point = tv.PointToClient(pos)
        ' Dropping on blank space gives Nothing and moves no file; a move that fails is told.
        Dim myNode As TreeNode = CType(sender, TreeView).GetNodeAt(loc)
        If myNode Is Nothing Then Exit Sub
        For X = 0 To CopyArray.Count - 1
            Dim filePart() As String = Split(Replace(CopyArray(X).Name, "/", "\"), "\")
            Try
                File.Move(CopyArray(X).Name, myNode.Name & "\" & filePart(filePart.Length - 1))
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        Next
        ' Reloads the folder still selected, which is the source, so moved files drop out of the
        ' list.
        Load_Folder()
    End Sub
    Private Sub TreeView1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeView1.DragEnter
        e.Effect = DragDropEffects.Move
    End Sub
    Private Sub TreeView1_ItemDrag(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles TreeView1.ItemDrag
        ' Node drags start, but the drop handler ignores anything except list items, so dropping a
        ' folder does nothing.
        Me.DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub

    'this loads FTP so that we can send or file to the server
    Private Sub FTP_load(ByVal File As String)
        'create a temp file on the disk for the ftp client
        Dim path As String : Dim une As String = ""
        path = Application.StartupPath & "\"
        Do
            If path = "Broke" Then path = Application.StartupPath & "\"
            une = "<ftp-user>" & vbCrLf & _
                    "<ftp-password>" & vbCrLf & _
                    "send " & File & """" & vbCrLf & _
                    "quit"
            Try
                WriteFile(une, "UploadPic.dll", path)
                Exit Do
            Catch ex As Exception
                path = "Broke"
            End Try
        Loop
        Shell("ftp -s:""" & path & "UploadPic.dll"" " & "ftp.upload.example", AppWinStyle.Hide)
        System.Threading.Thread.Sleep(3000)

        'this create a manual progress bar for user experience
        ProgressBar1.Maximum = 10
        ProgressBar1.Value = 0
        Do
            Application.DoEvents()
            ProgressBar1.Value += 1
            If ProgressBar1.Maximum = ProgressBar1.Maximum Then ProgressBar1.Maximum += 10
            System.Threading.Thread.Sleep(1000)
            'find out if ftp.exe is still running
            Dim processes() As Diagnostics.Process = Diagnostics.Process.GetProcessesByName("ftp")
            Try

                If processes(0) Is Nothing Then
                Else
                    Continue Do
                End If
            Catch
                ProgressBar1.Visible = False
                IO.File.Delete(path & "UploadPic.dll")
                IO.File.Delete(path & File)
            End Try

            Exit Do
        Loop

    End Sub
    Private Sub WriteFile(ByVal Line As String, ByVal FileName As String, Optional ByVal Path As String = "")

        If Path = "" Then Path = Application.StartupPath & "\" & FileName
        Dim sw As New IO.StreamWriter(Path & FileName)
        sw.WriteLine(Line)
        sw.Close()
    End Sub
    'This function is to send the image to the webserver.
    Private Sub btnSendToWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendToWeb.Click
        Me.Enabled = False
        ' A failure on the way (sign-in, copy, shrinking, upload or a query) is shown, and the
        ' form is enabled again below.
        Try
            If Not ListView1.SelectedItems.Count = 0 Then
                'check to see if you have a userid
                'now we need to find the image id before we send it to the db
                Dim user, password, userid As String : Dim UserChecked As Boolean = False
                ' A null UseroID means no server id is stored yet; it is looked up from the saved
                ' credentials in tblUsers or, if none, through the login dialog.
                If Cal.DataSet1.tblStaticInfo.Rows(0).Item("UseroID").GetType.ToString = "System.DBNull" Then
                    If Cal.DataSet1.tblUsers.Rows.Count <> 0 Then
                        user = Cal.DataSet1.tblUsers.Rows(0).Item("User")
                        password = Cal.DataSet1.tblUsers.Rows(0).Item("Password")
                        Try
                            ' When this lookup returns too little, UserChecked stays False and nothing
                            ' is sent, with no message.
                            Dim ds = NewDataSetReader(Connect("", "select oID from tblUsers where UserN = '" & Replace(user, "'", "''") & "' and Password = '" & Replace(password, "'", "''") & "'"))
                            If ds(0).count() > 1 Then
                                ' Kept in the local dataset so later uploads skip the lookup.
                                Cal.DataSet1.tblStaticInfo.Rows(0).Item("UseroID") = ds(0)(1)
                                If Cal.DataSet1.Location.Rows.Count > 0 Then Cal.DataSet1.WriteXml(Application.StartupPath & "\ValdeRix.xml")
                                UserChecked = True
                            End If
                        Catch ex As Exception
                            MsgBox("Cannot connect to www.huntcam.example, check your internet connection then try again.", MsgBoxStyle.Critical)
                        End Try
                    Else
get_info:               Dim f As New Login
                        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            Dim ds As Object = NewDataSetReader(Connect("", "select oID from tblUsers where UserN = '" & Replace(f.txtUserName.Text, "'", "''") & "' and Password = '" & Replace(f.txtPassword.Text, "'", "''") & "'"))
                            If ds(0).count > 1 Then
                                Cal.DataSet1.tblStaticInfo.Rows(0).Item("UseroID") = ds(0)(1)
                                If Cal.DataSet1.Location.Rows.Count > 0 Then Cal.DataSet1.WriteXml(Application.StartupPath & "\ValdeRix.xml")
                                UserChecked = True
                            Else
                                MsgBox("User name or password is incorrect", MsgBoxStyle.Critical)
                                UserChecked = False
                            End If
                        End If
                    End If
                Else
                    ' A UseroID that is an empty string rather than null jumps into the login branch
                    ' above, so the user is asked to sign in again.
                    If Cal.DataSet1.tblStaticInfo.Rows(0).Item("UseroID").ToString = "" Then GoTo get_info
                    UserChecked = True
                End If
                If UserChecked = True Then
                    userid = Cal.DataSet1.tblStaticInfo.Rows(0).Item("UseroID")
                    Dim filename As String = ListView1.SelectedItems(0).Name
                    Dim Name = ListView1.SelectedItems(0).Text
                    ' For example "Buck 1.jpg" becomes "Buck_1.jpg"; with user id 17 the local copy is
                    ' "17Buck_1.jpg" in the startup folder.
                    Name = Replace(Name, " ", "_")
                    'Then load user info
                    Dim path As String = Application.StartupPath()
                    ' A copy left under the same name by an earlier attempt is reused as it is.
                    If File.Exists(path & "\" & userid & Name) = False Then
                        File.Copy(filename, path & "\" & userid & Name)
                    End If
                    ' The argument is the bare file name, so jdo.exe resolves it against the current
                    ' directory, which must be the startup folder for it to find the copy made above.
                    ' Shell waits for jdo.exe to finish before the upload below.
                    Shell("jdo.exe -m 75 -rh 360 """ & userid & Name & """", AppWinStyle.Hide, True)
                    System.Threading.Thread.Sleep(3000)
                    SendFilesToServer(path & "\" & userid & Name, "C:\Inetpub\ValdeRix\MemberPhotos\" & userid & Name, False)
                    ' The caption is the name minus its last four characters, e.g. "Buck_1.jpg" gives
                    ' "Buck_1"; a name under four characters makes Strings.Left throw. Quotes are
                    ' doubled so a name containing ' stays within the SQL literal.
                    Connect("", "insert into tblPhoto (Image,caption,user_oID) Values('" & Replace(userid & Name, "'", "''") & "','" & Replace(Strings.Left(Name, Strings.Len(Name) - 4), "'", "''") & "','" & Replace(userid, "'", "''") & "')")

                    Dim iD = NewDataSetReader(Connect("", "select oID from tblPhoto where Image = '" & Replace(userid & Name, "'", "''") & "' and caption = '" & Replace(Strings.Left(Name, Strings.Len(Name) - 4), "'", "''") & "' and user_oID = '" & Replace(userid, "'", "''") & "'"))
                    ' Removed only after the upload and both queries; an exception before here leaves
                    ' the copy for the next attempt to reuse.
                    If File.Exists(path & "\" & userid & Name) Then File.Delete(path & "\" & userid & Name)

                    Me.Enabled = True

                    Dim Link As New Login

                    Link.urltext = "www.huntcam.example/BigImage.aspx?Image=" & iD(0)(1)

                    Link.ShowDialog()
                End If


            Else : MsgBox("Please select a picture to send to your photogallery", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        Me.Enabled = True
    End Sub

    Private Sub btnChangeFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeFolder.Click
        ' The result is not checked; on Cancel SelectedPath keeps its last value, which is saved
        ' again.
        FolderBrowserDialog1.ShowDialog()
        If FolderBrowserDialog1.SelectedPath = "" Then
            Exit Sub
        End If

        ' Column 0 of row 0 is the root folder BuildTree reads.
        Cal.DataSet1.tblStaticInfo.Rows(0).Item(0) = FolderBrowserDialog1.SelectedPath
        If Cal.DataSet1.Location.Rows.Count > 0 Then Cal.DataSet1.WriteXml(Application.StartupPath & "\ValdeRix.xml")

        Form1_Load(sender, e)
    End Sub


    Private Sub TreeView1_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseClick
        'when the user rightclick on the treeview it automatically change the selected node
        Dim myNode As TreeNode = Me.TreeView1.GetNodeAt(New Point(e.X, e.Y))
        ' Any mouse button selects the node under the pointer; a click on blank space sets
        ' SelectedNode to Nothing.
        Me.TreeView1.SelectedNode = myNode
    End Sub

    Private Sub CntPicViewier_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles CntPicViewier.Opening
        'if there is no files selected than there is nothing to copy delete or rename
        If ListView1.SelectedItems.Count = 0 Then
            CopyToolStripMenuItem.Enabled = False
            DeleteToolStripMenuItem.Enabled = False
            RenameToolStripMenuItem.Enabled = False
        Else
            CopyToolStripMenuItem.Enabled = True
            DeleteToolStripMenuItem.Enabled = True
            RenameToolStripMenuItem.Enabled = True
        End If
    End Sub

    Private Sub OpenInExplorerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenInExplorerToolStripMenuItem.Click
        'this literally just opens windows explorer to the desired folder
        If Me.TreeView1.SelectedNode Is Nothing Then Exit Sub
        Dim proc As String = "explorer.exe """ & Me.TreeView1.SelectedNode.Name & """"
        Shell(proc, AppWinStyle.NormalFocus)
    End Sub

    Private Sub RenameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RenameToolStripMenuItem.Click
        ' Only starts editing; the rename happens in ListView1_AfterLabelEdit.
        ListView1.SelectedItems(0).BeginEdit()
    End Sub
    Public WithEvents WinMP As New AxWMPLib.AxWindowsMediaPlayer
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        soundclick(play, WinMP, PictureBox1, "\Audio\Photo.wav")
    End Sub

    Private Sub WinMP_PlayStateChange(ByVal sender As System.Object, ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles WinMP.PlayStateChange
        soundStateChange(play, WinMP, PictureBox1)
    End Sub

    Private Sub ProgressBar1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProgressBar1.Click

    End Sub
End Class
