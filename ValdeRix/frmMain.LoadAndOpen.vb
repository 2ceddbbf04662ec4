' Starts up the main mapper window, keeps its layout in step with resizing, and opens maps into
' it. On load, the form uses the shared mappersRunning counter to allow one running instance. It
' restores saved settings and window position, then passes its controls to each drawing-tool
' module and the canvas module before opening a picture. On resize, it re-lays the viewport and
' moves every placed marker control back to the point kept in its Tag string, less the current
' scroll offsets. The New and Open handlers both close the current picture, open another, and find
' its ID in the Maps table by name. They then use that ID to reload the labels and the seventeen
' marker lists. Closing lowers the counter; for the last instance it first runs the close menu
' with a save prompt, saves the window size and reloads the calendar.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The order of steps matters: each module's control references are assigned before its
    ''' HideOptionsBar, ShowOptionsBar or DoClose call, and the picture is opened only after the
    ''' canvas module has its dialogs and menu items.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The counter is raised before the check, so a second instance sees 2 and closes itself;
        ' its Closed handler then lowers the counter again without saving anything.
        mappersRunning += 1
        If (mappersRunning > 1) Then
            MsgBox("only one ValdeRix Mapper can be running at one time.")
            Me.Close()
            Exit Sub
        End If

        ' If the settings file is missing or unreadable, the error is swallowed and ResizeForm is
        ' skipped, so the form still opens at its designer size.
        Try
            ValdeRix.Clear()
            ValdeRix.ReadXml(Application.StartupPath & "\ValdeRix.xml")
            ResizeForm(Me, "frmMain", ValdeRix.FormLocation)
        Catch
        End Try

        'Help
        Dim H As New HelpProvider
        ' Pressing F1 on this form opens the table of contents of the help file beside the
        ' executable.
        H.HelpNamespace = Application.StartupPath & "\ValdeRix.chm"
        H.SetHelpNavigator(Me, HelpNavigator.TableOfContents)

        'makes MP invis
        Me.Controls.Add(WinMP)
        WinMP.Visible = False

        'replaced the list items for the icons of the toolbar to imagebuttons
        ImageList1.ColorDepth = ColorDepth.Depth32Bit
        ' Images are indexed in the order they are added: New 0, Open 1, Save 2, Undo 3, Printer
        ' 4, so reordering these lines changes which picture an index gets.
        ImageList1.Images.Add(My.Resources._New)
        ImageList1.Images.Add(My.Resources.Open)
        ImageList1.Images.Add(My.Resources.Save)
        ImageList1.Images.Add(My.Resources.Undo)
        ImageList1.Images.Add(My.Resources.Printer)

        'adds image to flatbutton

        ImageList2.ColorDepth = ColorDepth.Depth16Bit
        ImageList2.Images.Add(My.Resources.Line)
        ImageList2.Images.Add(My.Resources.Square)
        ImageList2.Images.Add(My.Resources.SquareFilled)
        ImageList2.Images.Add(My.Resources.Circle)
        ImageList2.Images.Add(My.Resources.CircleFilled)
        ImageList2.Images.Add(My.Resources.Pencil)
        ImageList2.Images.Add(My.Resources.Eraser)
        ' Button 0 is pushed to match the Line tool, which is selected as the default at the end
        ' of the load.
        ToolBar.Buttons(0).Pushed = True
        modViewport.WorkspaceControl = Me.picWorkspace
        modViewport.RightPanControl = Me.hsbPanRight
        modViewport.DownPanControl = Me.vsbPanDown

        ' The viewport gets the client area less the toolbar width and the option bar height; for
        ' example, an 800x600 client area with a 40-pixel toolbar and a 30-pixel bar gives
        ' 760x570.
        modViewport.Layout(Me.OptionBarHeight, Me.ToolBarWidth, Me.ClientSize.Width - Me.ToolBarWidth, Me.ClientSize.Height - Me.OptionBarHeight)

        ' The filled tools take two colour and transparency sets (A and B) plus a fill selector,
        ' and the outline tools take one set plus a thickness box. Every module shares the same
        ' preview boxes, labels and sliders, so each option bar is hidden after wiring so that
        ' only one tool shows them.
        modOvalFilled.ColorInputBoxA = Me.picTransPreview
        modOvalFilled.FillSelector = Me.cmbFillType
        modOvalFilled.ColorLabelA = Me.Label3
        modOvalFilled.TransparencyLabelA = Me.Label1
        modOvalFilled.TransparencySliderA = Me.tbTransparency
        modOvalFilled.ColorInputBoxB = Me.picTransPreview2
        modOvalFilled.ColorLabelB = Me.Label4
        modOvalFilled.TransparencyLabelB = Me.Label6
        modOvalFilled.TransparencySliderB = Me.tbTransparency2
        ' Each module gets its own new Bitmap made from the checkerboard resource, not a shared
        ' instance.
        modOvalFilled.TransparencyPreviewBackground = New Bitmap(My.Resources.checkerboard)
        modOvalFilled.WorkspaceControl = Me.picWorkspace
        modOvalFilled.RightPanControl = Me.hsbPanRight
        modOvalFilled.DownPanControl = Me.vsbPanDown
        modOvalFilled.FillTypeLabel = Me.Label2

        Call modOvalFilled.HideOptionsBar()

        modOval.ColorInputBox = Me.picTransPreview
        modOval.ColorLabel = Me.Label3
        modOval.ThicknessInputBox = Me.txtThickness
        modOval.ThicknessLabel = Me.Label2
        modOval.TransparencyLabel = Me.Label1
        modOval.TransparencyPreviewBackground = New Bitmap(My.Resources.checkerboard)
        modOval.TransparencySlider = Me.tbTransparency
        modOval.WorkspaceControl = Me.picWorkspace
        modOval.RightPanControl = Me.hsbPanRight
        modOval.DownPanControl = Me.vsbPanDown

        Call modOval.HideOptionsBar()

        modRecFilled.ColorInputBoxA = Me.picTransPreview
        modRecFilled.FillSelector = Me.cmbFillType
        modRecFilled.ColorLabelA = Me.Label3
        modRecFilled.TransparencyLabelA = Me.Label1
        modRecFilled.TransparencySliderA = Me.tbTransparency
        modRecFilled.ColorInputBoxB = Me.picTransPreview2
        modRecFilled.ColorLabelB = Me.Label4
        modRecFilled.TransparencyLabelB = Me.Label6
        modRecFilled.TransparencySliderB = Me.tbTransparency2
        modRecFilled.TransparencyPreviewBackground = New Bitmap(My.Resources.checkerboard)
        modRecFilled.WorkspaceControl = Me.picWorkspace
        modRecFilled.RightPanControl = Me.hsbPanRight
        modRecFilled.DownPanControl = Me.vsbPanDown
        modRecFilled.FillTypeLabel = Me.Label2

        Call modRecFilled.HideOptionsBar()

        modRec.ColorInputBox = Me.picTransPreview
        modRec.ColorLabel = Me.Label3
        modRec.ThicknessInputBox = Me.txtThickness
        modRec.ThicknessLabel = Me.Label2
        modRec.TransparencyLabel = Me.Label1
        modRec.TransparencyPreviewBackground = New Bitmap(My.Resources.checkerboard)
        modRec.TransparencySlider = Me.tbTransparency
        modRec.WorkspaceControl = Me.picWorkspace
        modRec.RightPanControl = Me.hsbPanRight
        modRec.DownPanControl = Me.vsbPanDown

        Call modRec.HideOptionsBar()

        modLine.ColorInputBox = Me.picTransPreview
        modLine.ColorLabel = Me.Label3
        modLine.ThicknessInputBox = Me.txtThickness
        modLine.ThicknessLabel = Me.Label2
        modLine.TransparencyLabel = Me.Label1
        modLine.TransparencyPreviewBackground = New Bitmap(My.Resources.checkerboard)
        modLine.TransparencySlider = Me.tbTransparency
        modLine.WorkspaceControl = Me.picWorkspace
        modLine.RightPanControl = Me.hsbPanRight
        modLine.DownPanControl = Me.vsbPanDown

        ' The Line tool's bar is laid out, shown and refreshed now; the Draw and Erase bars below
        ' are shown too, but the reset after the open hides every bar except Line's.
        Call modLine.LayoutOptionsBar(StandardBarHeight, Me.ToolBarWidth)
        Call modLine.ShowOptionsBar("N")
        Call modLine.RefreshOptionsBar()

        modDraw.ColorInputBox = Me.picTransPreview
        modDraw.ColorLabel = Me.Label3
        modDraw.ThicknessInputBox = Me.txtThickness
        modDraw.ThicknessLabel = Me.Label2
        modDraw.TransparencyLabel = Me.Label1
        modDraw.TransparencyPreviewBackground = New Bitmap(My.Resources.checkerboard)
        modDraw.TransparencySlider = Me.tbTransparency
        modDraw.WorkspaceControl = Me.picWorkspace
        modDraw.RightPanControl = Me.hsbPanRight
        modDraw.DownPanControl = Me.vsbPanDown

        Call modDraw.LayoutOptionsBar(StandardBarHeight, Me.ToolBarWidth)
        Call modDraw.ShowOptionsBar()
        Call modDraw.RefreshOptionsBar()

        ModErase.ColorInputBox = Me.picTransPreview
        ModErase.ColorLabel = Me.Label3
        ModErase.ThicknessInputBox = Me.txtThickness
        ModErase.ThicknessLabel = Me.Label2
        ModErase.TransparencyLabel = Me.Label1
        ModErase.TransparencyPreviewBackground = New Bitmap(My.Resources.checkerboard)
        ModErase.TransparencySlider = Me.tbTransparency
        ModErase.WorkspaceControl = Me.picWorkspace
        ModErase.RightPanControl = Me.hsbPanRight
        ModErase.DownPanControl = Me.vsbPanDown

        Call ModErase.LayoutOptionsBar(StandardBarHeight, Me.ToolBarWidth)
        Call ModErase.ShowOptionsBar()
        Call ModErase.RefreshOptionsBar()

        ' The canvas module receives the form, both file dialogs, and the menu items and
        ' StandardToolBar buttons 2 and 3 that it is given as its save and undo controls.
        modCanvas.CallingForm = Me
        modCanvas.OpenDialog = Me.OpenFileDialog1
        modCanvas.SaveDialog = Me.SaveFileDialog1

        modCanvas.SaveMenuItem = Me.mnuSave
        modCanvas.UndoMenuItem = Me.mnuUndo
        modCanvas.CloseMenuItem = Me.mnuClose
        modCanvas.SaveToolBarButton = Me.StandardToolBar.Buttons(2)
        modCanvas.UndoToolBarButton = Me.StandardToolBar.Buttons(3)
        modCanvas.DoClose()

        ' Panel1 is moved inside the workspace picture box, so its Location is measured from the
        ' picture box and it draws on top of it.
        Panel1.Parent = picWorkspace

        Dim fonts As FontFamily
        ' Every installed font family name is listed; index 0 selects whichever family the system
        ' enumerates first.
        For Each fonts In FontFamily.Families
            ComboBox1.Items.Add(fonts.Name)
        Next
        ComboBox1.SelectedIndex = 0

        ' This adds the sizes 8, 10, ... 72, which is 33 entries; index 0 selects 8.
        For size As Integer = 8 To 72 Step 2
            ComboBox2.Items.Add(size)
        Next
        ComboBox2.SelectedIndex = 0


        ' The first picture is opened through the same handler the menu uses, so mnuOpen_Click
        ' runs here with whatever Msg and UseDefaultImage hold at this point.
        mnuOpen.PerformClick()

        ' After the open, the tool state is forced back to Line: only button 0 is pushed, every
        ' other option bar is hidden, and the Line bar is laid out again.
        Me.SuspendLayout()
        ToolBar.Buttons(1).Pushed = False
        ToolBar.Buttons(2).Pushed = False
        ToolBar.Buttons(3).Pushed = False
        ToolBar.Buttons(4).Pushed = False
        ToolBar.Buttons(5).Pushed = False
        ToolBar.Buttons(0).Pushed = True
        ToolBar.Buttons(6).Pushed = False

        modRec.HideOptionsBar()
        modRecFilled.HideOptionsBar()
        modOval.HideOptionsBar()
        modOvalFilled.HideOptionsBar()
        modDraw.HideOptionsBar()
        ModErase.HideOptionsBar()
        modLine.LayoutOptionsBar(StandardBarHeight, Me.ToolBarWidth)
        Me.ResumeLayout(True)

        SelectedTool = Tools.Line


        modLine.ShowOptionsBar("N")
        modLine.RefreshOptionsBar()


    End Sub

    ''' <summary>
    ''' The handler returns early when the window is minimized, because the client size would then
    ''' be zero and the layout width and height would come out negative.
    ''' </summary>
    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If WindowState = FormWindowState.Minimized Then Exit Sub

        Me.SuspendLayout()
        Call modViewport.Layout(Me.OptionBarHeight, Me.ToolBarWidth, Me.ClientSize.Width - Me.ToolBarWidth, Me.ClientSize.Height - Me.OptionBarHeight)
        Me.ResumeLayout(True)

        ' Each control in blah keeps its unscrolled position in Tag as text like "{X=120,Y=300}".
        ' Two passes rebuild Location from it: the first sets Y, the second sets X. With the
        ' vertical bar at 50 and the horizontal bar at 20, that control moves to (100, 250).
        Dim count As Integer = 0
        Dim value As Point
        While Not count = blah.Count
            value.X = CInt(blah.Item(count).location.X)
            ' Mid takes the text after "Y=" ("300}"), Replace strips the brace, and the scroll
            ' value is subtracted through VB's implicit string-to-number conversion.
            value.Y = CInt(Replace(Mid(blah.Item(count).tag, InStr(blah.Item(count).tag, "Y=") + 2), "}", "") - vsbPanDown.Value)
            blah.Item(count).location = value
            count = count + 1
        End While
        count = 0
        While Not count = blah.Count
            ' Left keeps the text before ",Y=" ("{X=120"), and removing "{X=" leaves "120" before
            ' the horizontal offset is subtracted.
            value.X = CInt(Replace(Strings.Left(blah.Item(count).tag, InStr(blah.Item(count).tag, ",Y=") - 1), "{X=", "") - hsbPanRight.Value)
            value.Y = CInt(blah.Item(count).location.Y)
            blah.Item(count).location = value
            count = count + 1
        End While
        ' The same repositioning is applied to each of the seventeen marker lists.
        form_resize(pict)
        form_resize(Pict2)
        form_resize(Pict3)
        form_resize(pict4)
        form_resize(pict5)
        form_resize(Pict6)
        form_resize(Pict7)
        form_resize(Pict8)
        form_resize(Pict9)
        form_resize(Pict10)
        form_resize(Pict11)
        form_resize(Pict12)
        form_resize(Pict13)
        form_resize(Pict14)
        form_resize(Pict15)
        form_resize(Pict16)
        form_resize(Pict17)

    End Sub
    ''' <summary>
    ''' Each element is reached late-bound, so every item in the list must expose location and tag,
    ''' and its tag must follow the "{X=..,Y=..}" form, or the conversion throws.
    ''' </summary>
    Public Sub form_resize(ByRef arry As ArrayList)
        Dim count As Integer = 0
        Dim value As Point
        ' An empty list skips both loops, and the count is read again on each pass.
        While Not count = arry.Count
            value.X = CInt(arry.Item(count).location.X)
            value.Y = CInt(Replace(Mid(arry.Item(count).tag, InStr(arry.Item(count).tag, "Y=") + 2), "}", "") - vsbPanDown.Value)
            arry.Item(count).location = value
            count = count + 1
        End While
        count = 0
        While Not count = arry.Count
            value.X = CInt(Replace(Strings.Left(arry.Item(count).tag, InStr(arry.Item(count).tag, ",Y=") - 1), "{X=", "") - hsbPanRight.Value)
            value.Y = CInt(arry.Item(count).location.Y)
            arry.Item(count).location = value
            count = count + 1
        End While
    End Sub

    ''' <summary>
    ''' Only a lone instance (counter below 2) runs the close path. Msg is set first so that the
    ''' close menu shows this save prompt; then the window size is saved and the calendar form held
    ''' in Cal is reloaded.
    ''' </summary>
    Private Sub Form1_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        If mappersRunning < 2 Then
            Msg = "Save picture before exiting this program?"
            mnuClose.PerformClick()
            SaveFormSize(ValdeRix, ValdeRix.FormLocation, "frmMain", Me)
            With CType(Cal, Calender)
                Call .Reload_database()
                Call .Reload_Cal(False, False, False)
            End With
        End If
        ' The counter is lowered on every close, including a rejected duplicate, which balances
        ' the increment in Load.
        mappersRunning -= 1
    End Sub


    ''' <summary>
    ''' MapImg is cleared before the Getmap dialog, so if it is still empty afterwards, nothing else
    ''' in this handler runs.
    ''' </summary>
    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        MapImg = ""
        Dim Getmap As New Getmap
        Getmap.ShowDialog(Me)
        Getmap.Dispose()
        If Not MapImg = "" Then
            Me.mnuClose.PerformClick()
            Home()
            ' DoOpen's result is "ValdeRixMapper" alone when there is no map name; otherwise the
            ' "ValdeRixMapper - " prefix is stripped, so "ValdeRixMapper - North Field" becomes
            ' "North Field".
            Dim filename As String = DoOpen(False, MapImg)
            modViewport.CanvasBitmap = modCanvas.CanvasBitmap
            Me.SuspendLayout()
            modViewport.Layout(Me.OptionBarHeight, Me.ToolBarWidth, Me.ClientSize.Width - Me.ToolBarWidth, Me.ClientSize.Height - Me.OptionBarHeight)
            Me.ResumeLayout(True)
            If Not filename = "ValdeRixMapper" Then
                filename = Replace(filename, "ValdeRixMapper - ", "")

                ' A new map starts centred; the Double from "/" is rounded to even on assignment,
                ' so a Maximum of 101 gives 50.5, which becomes 50.
                hsbPanRight.Value = hsbPanRight.Maximum / 2
                vsbPanDown.Value = vsbPanDown.Maximum / 2

                Dim RTN As New ArrayList
                Dim MapID As Integer = 0
                Dim value() As String = {"oID"}

                ' Doubling single quotes keeps a map name that contains an apostrophe inside the
                ' SQL string literal.
                RTN = ReadTablesql(value, ValdeRix.Maps, "MapName = '" & Replace(filename, "'", "''") & "'", "oID")
                If Not RTN Is Nothing Then
                    ' Row 0 of the result is skipped, so a single-row result leaves MapID at 0; if
                    ' several rows match, the last row's oID wins.
                    If RTN.Count > 1 Then
                        Dim row As Integer = 1
                        While Not row = RTN.Count
                            MapID = RTN.Item(row)(0)
                            row = row + 1
                        End While
                    End If
                End If
                ' A MapID of 0 means no matching map row was read, so the labels and markers are
                ' left unloaded.
                If Not MapID = 0 Then

                    Call load_labels(MapID)


                    ' Each call pairs a marker list with a column name and a default icon
                    ' resource; the one-letter arguments are passed as they are.
                    Call load_pics(MapID, I, "FirPIC", pict, My.Resources.DeerAntler)
                    Call load_pics(MapID, D, "SecPIC", Pict2, My.Resources.Doe)
                    Call load_pics(MapID, F, "ThrPIC", Pict3, My.Resources.Rub)
                    Call load_pics(MapID, K, "FouPIC", pict4, My.Resources.Scrape)
                    Call load_pics(MapID, N, "FifPIC", pict5, My.Resources.beddown)
                    Call load_pics(MapID, O, "SixPIC", Pict6, My.Resources.Easttowest)
                    Call load_pics(MapID, P, "SevPIC", Pict7, My.Resources.NorthtoWest)
                    Call load_pics(MapID, Q, "EigPIC", Pict8, My.Resources.NorthEasttoSouthWest)
                    Call load_pics(MapID, R, "NinPIC", Pict9, My.Resources.NorthWesttoSouthEast)
                    Call load_pics(MapID, S, "TenPIC", Pict10, My.Resources.BoxStand)
                    Call load_pics(MapID, T, "ElePIC", Pict11, My.Resources.LadderStand)
                    Call load_pics(MapID, U, "TwePIC", Pict12, My.Resources.Acorn)
                    Call load_pics(MapID, V, "ThiPIC", Pict13, My.Resources.feeder)
                    Call load_pics(MapID, W, "ForPIC", Pict14, My.Resources.Camera)
                    Call load_pics(MapID, A, "FivPIC", Pict15, My.Resources.FoodPlot)
                    Call load_pics(MapID, B, "SicPIC", Pict16, My.Resources.Driver)
                    Call load_pics(MapID, Z, "SebPIC", Pict17, My.Resources.Stander)

                End If
            End If

            ' The scroll handler is called directly with Nothing as its event args, which
            ' repositions the markers for the centred view.
            vsbPanDown_Scroll(sender, Nothing)
            UseDefaultImage = False
            ' Both New and Open re-enable the workspace display timer as their last step.
            WorkspaceDisplayTimer.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Unlike New, Open shows no map chooser, passes UseDefaultImage to DoOpen, and restores the
    ''' saved PanDown and PanRight scroll positions from the map's row.
    ''' </summary>
    Private Sub mnuOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuOpen.Click
        Msg = "Save picture before opening another one?"
        mnuClose.PerformClick()
        Home()

        Dim filename As String = DoOpen(UseDefaultImage, "")
        modViewport.CanvasBitmap = modCanvas.CanvasBitmap
        Me.SuspendLayout()
        modViewport.Layout(Me.OptionBarHeight, Me.ToolBarWidth, Me.ClientSize.Width - Me.ToolBarWidth, Me.ClientSize.Height - Me.OptionBarHeight)
        Me.ResumeLayout(True)
        If Not filename = "ValdeRixMapper" Then
            filename = Replace(filename, "ValdeRixMapper - ", "")
            Dim RTN As New ArrayList
            Dim MapID As Integer = 0
            Dim value() As String = {"oID", "PanDown", "PanRight"}

            RTN = ReadTablesql(value, ValdeRix.Maps, "MapName = '" & Replace(filename, "'", "''") & "'", "oID")
            If Not RTN Is Nothing Then
                If RTN.Count > 1 Then
                    Dim row As Integer = 1
                    While Not row = RTN.Count
                        MapID = RTN.Item(row)(0)

                        ' A null column is detected by its type name and leaves that scroll bar
                        ' unchanged; a stored value must lie within the bar's Minimum to Maximum
                        ' range, or the assignment throws.
                        If Not RTN.Item(row)(1).GetType().ToString() = "System.DBNull" Then
                            vsbPanDown.Value = RTN.Item(row)(1)
                        End If
                        If Not RTN.Item(row)(2).GetType().ToString() = "System.DBNull" Then
                            hsbPanRight.Value = RTN.Item(row)(2)
                        End If

                        row = row + 1
                    End While
                End If
            End If
            If Not MapID = 0 Then

                Call load_labels(MapID)


                Call load_pics(MapID, I, "FirPIC", pict, My.Resources.DeerAntler)
                Call load_pics(MapID, D, "SecPIC", Pict2, My.Resources.Doe)
                Call load_pics(MapID, F, "ThrPIC", Pict3, My.Resources.Rub)
                Call load_pics(MapID, K, "FouPIC", pict4, My.Resources.Scrape)
                Call load_pics(MapID, N, "FifPIC", pict5, My.Resources.beddown)
                Call load_pics(MapID, O, "SixPIC", Pict6, My.Resources.Easttowest)
                Call load_pics(MapID, P, "SevPIC", Pict7, My.Resources.NorthtoWest)
                Call load_pics(MapID, Q, "EigPIC", Pict8, My.Resources.NorthEasttoSouthWest)
                Call load_pics(MapID, R, "NinPIC", Pict9, My.Resources.NorthWesttoSouthEast)
                Call load_pics(MapID, S, "TenPIC", Pict10, My.Resources.BoxStand)
                Call load_pics(MapID, T, "ElePIC", Pict11, My.Resources.LadderStand)
                Call load_pics(MapID, U, "TwePIC", Pict12, My.Resources.Acorn)
                Call load_pics(MapID, V, "ThiPIC", Pict13, My.Resources.feeder)
                Call load_pics(MapID, W, "ForPIC", Pict14, My.Resources.Camera)
                Call load_pics(MapID, A, "FivPIC", Pict15, My.Resources.FoodPlot)
                Call load_pics(MapID, B, "SicPIC", Pict16, My.Resources.Driver)
                Call load_pics(MapID, Z, "SebPIC", Pict17, My.Resources.Stander)

            End If
        End If
        ' Both scroll handlers run so that markers follow the restored vertical and horizontal
        ' offsets before PictVisible is called.
        vsbPanDown_Scroll(sender, Nothing)
        hsbPanRight_Scroll(sender, Nothing)
        PictVisible()
        ' After any open, later opens pass False to DoOpen unless UseDefaultImage is set again
        ' somewhere else.
        UseDefaultImage = False
        WorkspaceDisplayTimer.Enabled = True
    End Sub

End Class
