''' <summary>
''' Paints freehand strokes in white onto the shared canvas. A mouse-down arms the tool, each move
''' adds one straight segment from the previous point, and a mouse-up disarms it. The option
''' controls and the preview bitmap are handed in through properties, and the layout, show, hide and
''' refresh routines act only once all six controls and that bitmap are set. Setting the color,
''' thickness or transparency refreshes the options bar. The pen is rebuilt from the current
''' thickness at every StartDrawing.
''' </summary>
Module ModErase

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
    ''' <summary>
    ''' Preview image shown in ColorBox, rebuilt on each refresh. BufferGO is always created
    ''' alongside it, so a non-Nothing BufferBMP means BufferGO exists too.
    ''' </summary>
    Private BufferBMP As Bitmap
    Private BufferGO As Graphics
    ''' <summary>
    ''' Source and target area of the preview. X and Y stay 0, while Width and Height are copied
    ''' from the bitmap given to TransparencyPreviewBackground.
    ''' </summary>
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
    Private lastx As Integer 'last mouse X coord
    Private lasty As Integer 'last mouse Y coord
    Private RightPan As HScrollBar
    Private DownPan As VScrollBar

    '*************************************
    '*  Tool Functions Needed for Use    *
    '*************************************
    Public Sub LayoutOptionsBar(ByVal Top As Integer, ByVal Left As Integer)
        ' The thickness controls share the color box's left edge here, and the slider sits 45
        ' pixels to the right.
        If IsEverythingReady() = True Then
            LayoutColor(Top, Left + 0)
            LayoutTrans(Top, Left + 45)
            LayoutThick(Top, Left + 0)
        End If
    End Sub

    Public Sub StartDrawing(ByVal X As Integer, ByVal Y As Integer)
        StartPoint.X = X
        StartPoint.Y = Y
        ' Integer.MinValue, which no mouse position gives, means no segment has been drawn yet
        ' in this stroke, so the first segment starts from the mouse-down point.
        lastx = Integer.MinValue
        lasty = 0
        ' The pen is built once per stroke, so a thickness change takes effect at the next
        ' mouse-down, not mid-stroke.
        CreateDrawPen()
        CanvasGraphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        ' WorkspaceControl must be set before the first mouse-down, or this call throws.
        Workspace.Focus()
        DrawFlag = True
        ' Called once per stroke, before Draw puts any segment onto the canvas.
        SetUndo()
    End Sub

    Public Sub Draw(ByVal X As Integer, ByVal Y As Integer)
        If DrawFlag = True Then
            If lastx = Integer.MinValue Then
                lastx = StartPoint.X
                lasty = StartPoint.Y
            End If
            ' Mouse positions are viewport coordinates, and adding the scroll bar values moves
            ' them into canvas coordinates. Scrolled to (100, 50), a move from (10, 20) to (15,
            ' 22) draws from (110, 70) to (115, 72).
            CanvasGraphics.DrawLine(DrawPen, lastx + RightPan.Value, lasty + DownPan.Value, X + RightPan.Value, Y + DownPan.Value)
            ' The next segment starts where this one ended, which keeps the stroke connected.
            lastx = X
            lasty = Y
        End If
    End Sub

    Public Sub EndDrawing(ByVal X As Integer, ByVal Y As Integer)
        If DrawFlag = True Then
            ' X and Y are ignored, because the last segment was already drawn by Draw. Clearing
            ' DrawFlag turns Draw into a no-op until the next StartDrawing.
            lastx = 0
            lasty = 0
            DrawFlag = False
        End If
    End Sub

    Public Sub RefreshOptionsBar()
        If IsEverythingReady() = True Then
            DisplayTransparency()
            ' The Integer is turned into text implicitly. This also puts back the last accepted
            ' thickness after a rejected Thickness value.
            ThickBox.Text = Thick
        End If
    End Sub

    Public Sub ShowOptionsBar()
        ' Only the label text and the thickness controls change here. The color box, the slider
        ' and their labels keep whatever visibility they had.
        If IsEverythingReady() = True Then
            ColorLbl.Text = "Color"
            ThickBox.Visible = True
            ThickLabel.Visible = True
            ThickBox.Focus()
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
        ' The slider's Minimum and Maximum must cover 0 to 100, since a TrackBar throws when Value
        ' falls outside them.
        TransSlider.Value = Trans
        ' The previous bitmap and its Graphics are released before being replaced, because they
        ' are always created as a pair below.
        If Not BufferBMP Is Nothing Then
            BufferGO.Dispose()
            BufferGO = Nothing
            BufferBMP.Dispose()
            BufferBMP = Nothing
        End If
        BufferBMP = New Bitmap(TransPreviewBG.Width, TransPreviewBG.Height)
        BufferGO = Graphics.FromImage(BufferBMP)
        ' Copies the background at 1:1 scale, since DestREC matches the bitmap's size.
        BufferGO.DrawImage(TransPreviewBG, DestREC, 0, 0, DestREC.Width, DestREC.Height, GraphicsUnit.Pixel)
        If Not TransPreviewBrush Is Nothing Then
            TransPreviewBrush.Dispose()
            TransPreviewBrush = Nothing
        End If
        ' Opaque white fills all of DestREC regardless of TheColor and AlphaValue, so it covers
        ' the background copied above.
        TransPreviewBrush = New SolidBrush(Color.White)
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
        ' The pen is always white at the current thickness, so neither LineColor nor Transparency
        ' reaches it.
        DrawPen = New Pen(Color.White, Thick)
    End Sub

    Private Function IsEverythingReady() As Boolean
        ' And does not short-circuit, so all seven references are tested. Workspace and the scroll
        ' bars are not part of this check.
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
            ' The getter is empty, so reading this property yields Nothing. The same holds for
            ' every property here whose Get has no body.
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
            ' Values outside 1 to 250 are dropped silently, but the refresh still runs. Setting
            ' 300 while Thick is 5 leaves 5 shown in the box.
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
            ' value must not be Nothing, since its size is read at once. That size fixes the
            ' preview bitmap made by DisplayTransparency.
            DestREC.Width = TransPreviewBG.Width
            DestREC.Height = TransPreviewBG.Height
        End Set
    End Property

    Public Property Transparency() As Integer
        Get

        End Get
        Set(ByVal value As Integer)
            ' Out-of-range values are ignored, which keeps AlphaValue within 0 to 255.
            If value >= 0 And value <= 100 Then
                Trans = value
                ' Maps 0 to 100 percent onto alpha 255 down to 0, rounding the Double result on
                ' assignment. For example, 20 gives 255 − 51 = 204.
                AlphaValue = 255 - (Trans * 2.55)
            End If
            RefreshOptionsBar()
        End Set
    End Property

End Module
