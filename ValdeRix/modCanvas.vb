' Keeps one editable 24-bit canvas bitmap for the host form, with a single undo snapshot, and
' handles new, open, close and save for it. The host first assigns its form, dialogs, menu items
' and toolbar buttons through the setter properties. Every path then drives the same shared state:
' renviniaReleaseMemory frees the old canvas, snapshot and loader. A fresh canvas and its Graphics
' are made together, and the title and button states are updated to match. SetUndo copies the
' canvas before an edit, and DoUndo paints that copy back.
Option Explicit On

Module modCanvas
    ''' <summary>
    ''' Name without extension, offered as the default save name and shown in the title.
    ''' </summary>
    Dim FileName As String = "Untitled"
    Dim FilePath As String = Application.ExecutablePath
    Private LoaderBMP As Bitmap
    Public CanvasBMP As Bitmap
    Dim UndoBMP As Bitmap
    Dim CanvasGO As Graphics
    Dim UndoGO As Graphics
    ''' <summary>
    ''' The form whose title reports progress and file state, and which owns the dialogs.
    ''' </summary>
    Dim Owner As Form
    Dim UndoMenu As MenuItem
    Dim SaveMenu As MenuItem
    Dim CloseMenu As MenuItem
    Dim UndoButton As ToolBarButton
    Dim SaveButton As ToolBarButton
    Dim OFD As OpenFileDialog
    Dim ODR As DialogResult
    Dim SFD As SaveFileDialog
    Dim SDR As DialogResult
    Dim Msg As String

    ''' <summary>
    ''' These setters wire the module to the host's controls; each must be assigned before any Do
    ''' method or SetUndo runs, because those methods use the controls directly.
    ''' </summary>
    Public Property CallingForm() As Form
        Get
        End Get
        Set(ByVal Value As Form)
            Owner = Value
        End Set
    End Property

    Public Property OpenDialog() As OpenFileDialog
        Get
        End Get
        Set(ByVal Value As OpenFileDialog)
            OFD = Value
        End Set
    End Property

    Public Property SaveDialog() As SaveFileDialog
        Get
        End Get
        Set(ByVal Value As SaveFileDialog)
            SFD = Value
        End Set
    End Property

    Public Property UndoMenuItem() As MenuItem
        Get
        End Get
        Set(ByVal Value As MenuItem)
            UndoMenu = Value
        End Set
    End Property

    Public Property CloseMenuItem() As MenuItem
        Get
        End Get
        Set(ByVal Value As MenuItem)
            CloseMenu = Value
        End Set
    End Property

    Public Property SaveMenuItem() As MenuItem
        Get
        End Get
        Set(ByVal Value As MenuItem)
            SaveMenu = Value
        End Set
    End Property

    Public Property UndoToolBarButton() As ToolBarButton
        Get
        End Get
        Set(ByVal Value As ToolBarButton)
            UndoButton = Value
        End Set
    End Property

    Public Property SaveToolBarButton() As ToolBarButton
        Get
        End Get
        Set(ByVal Value As ToolBarButton)
            SaveButton = Value
        End Set
    End Property

    Public Property CanvasGraphics() As Graphics
        Get
            Return CanvasGO
        End Get
        Set(ByVal Value As Graphics)
        End Set
    End Property

    Public Property CanvasBitmap() As Bitmap
        Get
            Return CanvasBMP
        End Get
        Set(ByVal Value As Bitmap)
        End Set
    End Property

    Public Sub DoNew(ByVal Width As Integer, ByVal Height As Integer)
        ' Frees the previous canvas and snapshot first, so the undo controls are disabled because
        ' nothing is left to restore.
        renviniaReleaseMemory()
        UndoMenu.Enabled = False
        UndoButton.Enabled = False
        CanvasBMP = New Bitmap(Width, Height, Imaging.PixelFormat.Format24bppRgb)
        CanvasGO = Graphics.FromImage(CanvasBMP)
        CanvasGO.Clear(Color.White)
        Owner.Text = "ValdeRixMapper - Untitled"
        FileName = "Untitled"
        SaveMenu.Enabled = True
        SaveButton.Enabled = True
        CloseMenu.Enabled = True
    End Sub

    ''' <summary>
    ''' Returns the window title after the attempt. That is "ValdeRixMapper" alone when loading
    ''' failed.
    ''' </summary>
    Public Function DoOpen(Optional ByVal UseDefaultImage As Boolean = False, Optional ByVal imgname As String = "")
        If UseDefaultImage = False Then
            ' A given name is opened straight from the Maps folder without showing the dialog.
            If imgname <> "" Then
                OFD.FileName = Application.StartupPath & "\Maps\" & imgname
            Else
                OFD.InitialDirectory = Application.StartupPath & "\Maps"
                OFD.Filter = "All Types (*.bmp, *.jpg & *.gif)|*.bmp;*.jpg;*.gif|JPEG Files (*.jpg)|*.jpg|Bitmap Files (*.bmp)|*.bmp|GIF Files (*.gif)|*.gif"
                OFD.FilterIndex = 1
                ODR = OFD.ShowDialog(Owner)
                If ODR <> DialogResult.OK Then
                    GoTo Exit_DoOpen
                End If
            End If
        End If
DoOpen_Load:
        ' Drops the current canvas and snapshot before loading, so a failed load leaves nothing
        ' open, which matches the disabled controls on the error path.
        renviniaReleaseMemory()
        On Error GoTo DoOpen_Error
        Owner.Text = "ValdeRixMapper - Loading File..."
        If UseDefaultImage Then
            LoaderBMP = My.Resources.DefaultMap
        Else
            LoaderBMP = New Bitmap(Replace(OFD.FileName, "\", "/"))
        End If
        ' Graphics.FromImage throws on indexed pixel formats, so 8-bit images are redrawn onto a
        ' 24bpp canvas that can be drawn on, pixel for pixel whatever resolution they store.
        If LoaderBMP.PixelFormat = Imaging.PixelFormat.Format8bppIndexed Then
            CanvasBMP = New Bitmap(LoaderBMP.Width, LoaderBMP.Height, Imaging.PixelFormat.Format24bppRgb)
            CanvasGO = Graphics.FromImage(CanvasBMP)
            CanvasGO.DrawImage(LoaderBMP, 0, 0, LoaderBMP.Width, LoaderBMP.Height)
        Else
            ' Copying into a new bitmap lets the loader, and with it any hold it has on the source
            ' file, be disposed straight after.
            CanvasBMP = New Bitmap(LoaderBMP)
            CanvasGO = Graphics.FromImage(CanvasBMP)
        End If
        LoaderBMP.Dispose()
        LoaderBMP = Nothing
        If UseDefaultImage Then
            Owner.Text = "ValdeRixMapper - Untitled"
        Else
            ' The title and name drop folder and extension; for example, a file Town.jpg gives
            ' "ValdeRixMapper - Town".
            Owner.Text = "ValdeRixMapper - " & IO.Path.GetFileNameWithoutExtension(Replace(OFD.FileName, "'", ""))
            FileName = IO.Path.GetFileNameWithoutExtension(Replace(OFD.FileName, "'", ""))
            FilePath = IO.Path.GetFullPath(Replace(OFD.FileName, "'", ""))
        End If
        SaveMenu.Enabled = True
        SaveButton.Enabled = True
        CloseMenu.Enabled = True
        UndoMenu.Enabled = False
        UndoButton.Enabled = False
        GoTo DoOpen_Next
Exit_DoOpen:
        ' Cancelling the dialog falls back to the built-in default map: UseDefaultImage becomes
        ' True and control re-enters the load step, ending with the title "ValdeRixMapper -
        ' Untitled". Any other non-OK result returns the title unchanged.
        If ODR = DialogResult.Cancel Then
            UseDefaultImage = True
            GoTo DoOpen_Load
        End If
DoOpen_Next:
        On Error GoTo 0
        Return Owner.Text
' Reached only through On Error, so every control is disabled and the title reset because the
' canvas was already released above.
DoOpen_Error:
        On Error GoTo 0
        Msg = "Sorry, this file can't be opened." & vbCrLf & "ID: " & Err.Number
        MsgBox(Msg, MsgBoxStyle.Exclamation, "File Error")
        renviniaReleaseMemory()
        UndoMenu.Enabled = False
        UndoButton.Enabled = False
        SaveMenu.Enabled = False
        SaveButton.Enabled = False
        CloseMenu.Enabled = False
        Owner.Text = "ValdeRixMapper"
        Return Owner.Text
    End Function

    Public Sub DoClose()
        ' Both the canvas and the snapshot are released, so saving, closing and undo are all
        ' disabled until DoNew or DoOpen makes a new canvas.
        renviniaReleaseMemory()
        UndoMenu.Enabled = False
        UndoButton.Enabled = False
        SaveMenu.Enabled = False
        SaveButton.Enabled = False
        CloseMenu.Enabled = False
        Owner.Text = "ValdeRixMapper"
    End Sub

    Public Function DoSave()
        ' The dialog offers the current name in the Maps folder and allows only JPEG.
        SFD.FileName = FileName
        SFD.InitialDirectory = Application.StartupPath & "\Maps"
        SFD.Filter = "JPEG Files (*.jpg)|*.jpg"
        SFD.FilterIndex = 1
        SDR = SFD.ShowDialog(Owner)
        If SDR = DialogResult.OK Then
            On Error GoTo DoSave_Error
            Owner.Text = "ValdeRixMapper - Saving File..."
            ' Written as JPEG whatever extension the user typed, and only on success are the
            ' title, name and path updated.
            CanvasBMP.Save(Replace(Replace(SFD.FileName, "'", ""), "\", "/"), Imaging.ImageFormat.Jpeg)
            Owner.Text = "ValdeRixMapper - " & IO.Path.GetFileNameWithoutExtension(Replace(SFD.FileName, "'", ""))
            FileName = IO.Path.GetFileNameWithoutExtension(Replace(SFD.FileName, "'", ""))
            FilePath = IO.Path.GetFullPath(Replace(SFD.FileName, "'", ""))
        End If
        ' Reached both after a successful save and when the dialog was not confirmed; in the
        ' latter case FileName is returned unchanged.
        On Error GoTo 0
        Return FileName
DoSave_Error:
        On Error GoTo 0
        Msg = "Sorry, this file can't be saved." & vbCrLf & "ID: " & Err.Number
        MsgBox(Msg, MsgBoxStyle.Exclamation, "File Error")
        Owner.Text = "ValdeRixMapper - Unsaved"
        ' An empty result lets the caller tell a failed save from a saved name.
        Return ""
    End Function

    Public Sub SetUndo()
        ' Only one snapshot is kept, so each call replaces the last one.
        If UndoBMP IsNot Nothing Then
            UndoGO.Dispose()
            UndoGO = Nothing
            UndoBMP.Dispose()
            UndoBMP = Nothing
        End If
        ' A separate copy is drawn, not a reference, so later drawing on the canvas leaves the
        ' snapshot unchanged; it needs CanvasBMP to exist.
        UndoBMP = New Bitmap(CanvasBMP.Width, CanvasBMP.Height)
        UndoGO = Graphics.FromImage(UndoBMP)
        UndoGO.DrawImage(CanvasBMP, 0, 0)
        UndoMenu.Enabled = True
        UndoButton.Enabled = True
    End Sub

    Public Sub DoUndo()
        ' Paints the snapshot back over the canvas in place. The controls are then disabled, so
        ' one snapshot can be restored only once until SetUndo runs again.
        CanvasGO.DrawImage(UndoBMP, 0, 0)
        UndoMenu.Enabled = False
        UndoButton.Enabled = False
    End Sub

    ''' <summary>
    ''' Each Graphics is disposed before its bitmap and both are set to Nothing, so repeated calls
    ''' skip what is already freed. A canvas or snapshot bitmap always comes with its Graphics.
    ''' </summary>
    Private Sub renviniaReleaseMemory()
        If CanvasBMP IsNot Nothing Then
            CanvasGO.Dispose()
            CanvasGO = Nothing
            CanvasBMP.Dispose()
            CanvasBMP = Nothing
        End If
        If UndoBMP IsNot Nothing Then
            UndoGO.Dispose()
            UndoGO = Nothing
            UndoBMP.Dispose()
            UndoBMP = Nothing
        End If
        If LoaderBMP IsNot Nothing Then
            LoaderBMP.Dispose()
            LoaderBMP = Nothing
        End If
    End Sub
End Module
