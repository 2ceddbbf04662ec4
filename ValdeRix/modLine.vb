''' <summary>
''' Draws straight lines. The mouse-down point stays fixed, and each move draws a line from it to
''' the pointer onto BufferGraphics in viewport coordinates. The mouse-up calls SetUndo and then
''' commits one line to the canvas, shifted by the scroll bars. Option controls and the preview
''' background come in through properties, and refresh paints the color box with the chosen color at
''' its alpha. Layout, show, hide and refresh do nothing until all six controls and the preview
''' bitmap are set.
''' </summary>
Module modLine

    '*************************
    '*  Draw Tool Variables  *
    '*************************
    Private ColorBox As PictureBox 'user color box
    Private ColorLbl As Label 'user color box label
    Private ThickBox As TextBox 'user line thickness input box
    Private ThickLabel As Label 'user line thickness label
    Private TransSlider As TrackBar 'user transparency slider
    Private TransLabel As Label 'user transparency label
    Private TransPreviewBrush As Brush
    Private TransPreviewBG As Bitmap
    Private DrawPen As Pen 'the pen to drawing with
    Private BufferBMP As Bitmap
    Private BufferGO As Graphics
    Private DestREC As Rectangle
    Private DrawREC As Rectangle
    Private StartPoint As Point 'the first click before hold and move
    Private Workspace As PictureBox 'the picture box to draw on (referenced from the active viewport)

    '****************************
    '*  Draw Tool User Options  *
    '****************************
    Private TheColor As Color = Color.Black
    Private Thick As Integer = 1
    Private Trans As Integer = 0

    '******************************
    '*  Draw Tool Misc Variables  *
    '******************************
    Private AlphaValue As Integer = 255
    Private DrawFlag As Boolean = False 'is the drawing tool being used?
    Private RightPan As HScrollBar
    Private DownPan As VScrollBar

    '*************************************
    '*  Tool Functions Needed for Use    *
    '*************************************
    Public Sub LayoutOptionsBar(ByVal Top As Integer, ByVal Left As Integer)
        If IsEverythingReady() = True Then
            LayoutColor(Top, Left + 0)
            LayoutTrans(Top, Left + 45)
            ' The thickness controls sit 230 pixels right of the color box, past the slider placed
            ' at 45.
            LayoutThick(Top, Left + 230)
        End If
    End Sub

    Public Sub StartDrawing(ByVal X As Integer, ByVal Y As Integer)
        StartPoint.X = X
        StartPoint.Y = Y
        ' Color, alpha and width are read once per line, at mouse-down.
        CreateDrawPen()
        CanvasGraphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        ' WorkspaceControl must be set before the first mouse-down, or this call throws.
        Workspace.Focus()
        ' No undo call happens at mouse-down in this tool. It runs in EndDrawing, right before the
        ' line is committed.
        DrawFlag = True
    End Sub

    Public Sub Draw(ByVal X As Integer, ByVal Y As Integer)
        If DrawFlag = True Then
            ' The preview uses the raw viewport positions, with no scroll offsets, from the fixed
            ' start point to the current pointer.
            BufferGraphics.DrawLine(DrawPen, StartPoint.X, StartPoint.Y, X, Y)
        End If
    End Sub

    Public Sub EndDrawing(ByVal X As Integer, ByVal Y As Integer)
        If DrawFlag = True Then
            ' Cleared first, so later Draw calls stop drawing previews.
            DrawFlag = False
            ' Called before the committed line changes the canvas.
            SetUndo()
            ' The release point is the line's other end, and both ends are shifted by the scroll
            ' values. Starting at (10, 10) and releasing at (60, 40) while scrolled right by 200
            ' draws from (210, 10) to (260, 40).
            CanvasGraphics.DrawLine(DrawPen, StartPoint.X + RightPan.Value, StartPoint.Y + DownPan.Value, X + RightPan.Value, Y + DownPan.Value)
        End If
    End Sub

    Public Sub RefreshOptionsBar()
        If IsEverythingReady() = True Then
            DisplayTransparency()
            ' Shows the kept thickness, which reverts any rejected Thickness value.
            ThickBox.Text = Thick
        End If
    End Sub

    Public Sub ShowOptionsBar(Optional ByVal panel As String = "N")
        If IsEverythingReady() = True Then
            ColorLbl.Text = "Color"
            ColorBox.Visible = True
            ColorLbl.Visible = True
            ' Any panel value other than the default "N" shows only the color box and its label,
            ' and the other controls keep their visibility.
            If panel = "N" Then
                ThickBox.Visible = True
                ThickLabel.Visible = True
                TransSlider.Visible = True
                TransLabel.Visible = True
                ThickBox.Focus()
            End If
        End If
    End Sub

    Public Sub HideOptionsBar()
        If IsEverythingReady() = True Then
            ColorBox.Visible = False
            ColorLbl.Visible = False
            ThickBox.Visible = False
            ThickLabel.Visible = False
            TransSlider.Visible = False
            TransLabel.Visible = False
        End If
    End Sub

    '************************************
    '*  Layout Options Bar Controls     *
    '************************************
    Private Sub LayoutColor(ByVal Top As Integer, ByVal Left As Integer)
        ColorBox.Top = Top
        ColorBox.Left = Left
        ColorLbl.Top = Top + 30
        ColorLbl.Left = Left - 3
    End Sub

    Private Sub LayoutThick(ByVal Top As Integer, ByVal Left As Integer)
        ThickLabel.Text = "Thickness"
        ThickBox.Top = Top
        ThickBox.Left = Left + 1
        ThickLabel.Top = Top + 30
        ThickLabel.Left = Left
    End Sub

    Private Sub LayoutTrans(ByVal Top As Integer, ByVal Left As Integer)
        TransSlider.Top = Top
        TransSlider.Left = Left
        TransLabel.Top = Top + 30
        TransLabel.Left = Left + 8
    End Sub

    '***********************************
    '*  Refresh Tool's Options Bar     *
    '***********************************
    Private Sub DisplayTransparency()
        TransLabel.Text = "Transparency " & Trans & "%"
        ' The slider's range must include 0 to 100, or a TrackBar throws on this assignment.
        TransSlider.Value = Trans
        ' The bitmap and its Graphics are always created as a pair, so both are disposed together
        ' before being rebuilt.
        If Not BufferBMP Is Nothing Then
            BufferGO.Dispose()
            BufferGO = Nothing
            BufferBMP.Dispose()
            BufferBMP = Nothing
        End If
        BufferBMP = New Bitmap(TransPreviewBG.Width, TransPreviewBG.Height)
        BufferGO = Graphics.FromImage(BufferBMP)
        BufferGO.DrawImage(TransPreviewBG, DestREC, 0, 0, DestREC.Width, DestREC.Height, GraphicsUnit.Pixel)
        If Not TransPreviewBrush Is Nothing Then
            TransPreviewBrush.Dispose()
            TransPreviewBrush = Nothing
        End If
        ' The preview fill uses the same color and alpha that CreateDrawPen gives the pen.
        TransPreviewBrush = New SolidBrush(Color.FromArgb(AlphaValue, TheColor))
        BufferGO.FillRectangle(TransPreviewBrush, DestREC)
        ColorBox.Image = BufferBMP
    End Sub

    '******************************
    '*  Misc Draw Tool Functions  *
    '******************************
    Private Sub CreateDrawPen()
        If Not DrawPen Is Nothing Then
            DrawPen.Dispose()
            DrawPen = Nothing
        End If
        ' FromArgb requires an alpha from 0 to 255, which the Transparency setter's range check
        ' guarantees.
        DrawPen = New Pen(Color.FromArgb(AlphaValue, TheColor), Thick)
    End Sub

    Private Function IsEverythingReady() As Boolean
        ' And does not short-circuit, so all seven references are always tested. Workspace and the
        ' scroll bars are not checked.
        If ColorLbl Is Nothing = False And ThickBox Is Nothing = False And ThickLabel Is Nothing = False And TransSlider Is Nothing = False And ColorBox Is Nothing = False And TransPreviewBG Is Nothing = False And TransLabel Is Nothing = False Then
            Return True
        Else
            Return False
        End If
    End Function

    '***************************************
    '*  Draw Tool Property Fields/Settings *
    '***************************************
    Public Property WorkspaceControl() As PictureBox
        Get

        End Get
        Set(ByVal value As PictureBox)
            ' The getter is empty, so reading this property yields Nothing, as with every property
            ' here whose Get has no body.
            Workspace = value
        End Set
    End Property

    Public Property RightPanControl() As HScrollBar
        Get

        End Get
        Set(ByVal value As HScrollBar)
            RightPan = value
        End Set
    End Property

    Public Property DownPanControl() As VScrollBar
        Get

        End Get
        Set(ByVal value As VScrollBar)
            DownPan = value
        End Set
    End Property

    Public Property ColorInputBox() As PictureBox
        Get

        End Get
        Set(ByVal value As PictureBox)
            ColorBox = value
        End Set
    End Property

    Public Property ColorLabel() As Label
        Get

        End Get
        Set(ByVal value As Label)
            ColorLbl = value
        End Set
    End Property

    Public Property LineColor() As Color
        Get
            Return TheColor
        End Get
        Set(ByVal value As Color)
            TheColor = value
            ' The preview updates at once, while the pen picks up the new color at the next
            ' mouse-down.
            RefreshOptionsBar()
        End Set
    End Property

    Public Property ThicknessInputBox() As TextBox
        Get

        End Get
        Set(ByVal value As TextBox)
            ThickBox = value
        End Set
    End Property

    Public Property ThicknessLabel() As Label
        Get

        End Get
        Set(ByVal value As Label)
            ThickLabel = value
        End Set
    End Property

    Public Property Thickness() As Integer
        Get
            Return Thick
        End Get
        Set(ByVal value As Integer)
            ' Values outside 1 to 250 are dropped, and the refresh below then restores the kept
            ' value in the text box.
            If value >= 1 And value <= 250 Then
                Thick = value
            End If
            RefreshOptionsBar()
        End Set
    End Property

    Public Property TransparencySlider() As TrackBar
        Get

        End Get
        Set(ByVal value As TrackBar)
            TransSlider = value
        End Set
    End Property

    Public Property TransparencyLabel() As Label
        Get

        End Get
        Set(ByVal value As Label)
            TransLabel = value
        End Set
    End Property

    Public Property TransparencyPreviewBackground() As Bitmap
        Get

        End Get
        Set(ByVal value As Bitmap)
            TransPreviewBG = value
            ' value must not be Nothing, because its Width and Height are read immediately.
            DestREC.Width = TransPreviewBG.Width
            DestREC.Height = TransPreviewBG.Height
        End Set
    End Property

    Public Property Transparency() As Integer
        Get

        End Get
        Set(ByVal value As Integer)
            If value >= 0 And value <= 100 Then
                Trans = value
                ' 0 percent gives alpha 255 and 100 gives 0, with the Double result rounded on
                ' assignment. For example, 20 gives 204.
                AlphaValue = 255 - (Trans * 2.55)
            End If
            RefreshOptionsBar()
        End Set
    End Property


End Module
