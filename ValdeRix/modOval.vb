''' <summary>
''' Draws outlined ellipses and manages the options-bar controls that set their color, transparency
''' and line thickness. The host assigns the controls, scrollbars and preview background through the
''' write-only properties, then drives a drag with StartDrawing, repeated Draw calls and EndDrawing.
''' Draw renders the outline onto BufferGraphics in viewport coordinates. EndDrawing adds the
''' scrollbar offsets and commits the final ellipse to CanvasGraphics after calling SetUndo. The
''' color, transparency and thickness setters store their value and call RefreshOptionsBar, which
''' redraws the preview swatch only once all the options-bar controls and the preview background are
''' assigned.
''' </summary>
Module modOval
    'Options bar controls
    Private ColorBox As PictureBox
    Private ColorLbl As Label
    Private ThickBox As TextBox
    Private ThickLabel As Label
    Private TransSlider As TrackBar
    Private TransLabel As Label

    'Transparency preview objects
    Private TransPreviewBrush As Brush
    ''' <summary>
    ''' Image painted under the swatch so the alpha can be seen; its size also sets DestREC.
    ''' </summary>
    Private TransPreviewBG As Bitmap

    'Drawing objects
    Private DrawPen As Pen
    ''' <summary>
    ''' Swatch bitmap and its Graphics are replaced together on each refresh, and the old pair is
    ''' disposed first.
    ''' </summary>
    Private BufferBMP As Bitmap
    Private BufferGO As Graphics
    ''' <summary>
    ''' DestREC spans the preview background from 0,0, with its size set by
    ''' TransparencyPreviewBackground. DrawREC is the normalized ellipse bounds that Draw and
    ''' EndDrawing both reuse.
    ''' </summary>
    Private DestREC, DrawREC As Rectangle
    ''' <summary>
    ''' Mouse position from StartDrawing in viewport coordinates, without scroll offsets.
    ''' </summary>
    Private StartPoint As Point

    'Drawing surface
    Private Workspace As PictureBox

    'Viewport scrollbars
    Private RightPan As HScrollBar
    Private DownPan As VScrollBar

    'Drawing options
    Private TheColor As Color = Color.Black
    Private Thick As Integer = 1
    ''' <summary>
    ''' Trans is the 0 to 100 percent shown to the user; AlphaValue is the matching 0 to 255
    ''' opacity, kept in step by the Transparency setter.
    ''' </summary>
    Private Trans As Integer = 0
    Private AlphaValue As Integer = 255
    ''' <summary>
    ''' True only between StartDrawing and EndDrawing; Draw and EndDrawing do nothing while it is
    ''' False.
    ''' </summary>
    Private DrawFlag As Boolean = False

    ''' <summary>
    ''' Places the three groups left to right: color at Left, the transparency slider 45 pixels
    ''' over, and the thickness box 230 pixels over. Each label sits 30 pixels below its control.
    ''' </summary>
    Public Sub LayoutOptionsBar(ByVal Top As Integer, ByVal Left As Integer)
        If IsEverythingReady() = True Then
            LayoutColor(Top, Left + 0)
            LayoutTrans(Top, Left + 45)
            LayoutThick(Top, Left + 230)
        End If
    End Sub

    ''' <summary>
    ''' The pen is built here once per drag from the current color, alpha and thickness, so option
    ''' changes during a drag only take effect at the next StartDrawing. Workspace must already be
    ''' assigned, since it is focused without a check.
    ''' </summary>
    Public Sub StartDrawing(ByVal X As Integer, ByVal Y As Integer)
        'Start point
        StartPoint.X = X
        StartPoint.Y = Y

        'Create the pen
        CreateDrawPen()

        'Smooth graphics
        CanvasGraphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        'Take focus
        Workspace.Focus()

        'Enable drawing
        DrawFlag = True
    End Sub


    ''' <summary>
    ''' Computes bounds from StartPoint and the cursor so width and height are never negative,
    ''' whatever the drag direction. Start (50,40) and cursor (20,90) give X 20, Width 30, Y 40,
    ''' Height 50. A cursor on the start row or column gives a zero side.
    ''' </summary>
    Public Sub Draw(ByVal X As Integer, ByVal Y As Integer)
        'Draw the ellipse onto the buffer
        If DrawFlag = True Then
            If X > StartPoint.X Then
                DrawREC.X = StartPoint.X
                DrawREC.Width = X - StartPoint.X
            Else
                DrawREC.X = X
                DrawREC.Width = StartPoint.X - X
            End If

            If Y > StartPoint.Y Then
                DrawREC.Y = StartPoint.Y
                DrawREC.Height = Y - StartPoint.Y
            Else
                DrawREC.Y = Y
                DrawREC.Height = StartPoint.Y - Y
            End If

            ' Uses viewport coordinates, so the outline appears under the cursor rather than at
            ' the scrolled canvas position.
            BufferGraphics.DrawEllipse(DrawPen, DrawREC)
        End If
    End Sub

    ''' <summary>
    ''' The flag is cleared first so a repeated call is ignored. SetUndo runs before the canvas
    ''' draw, so whatever it records predates this ellipse. DrawPen from StartDrawing is reused.
    ''' </summary>
    Public Sub EndDrawing(ByVal X As Integer, ByVal Y As Integer)
        If DrawFlag = True Then
            'Draw flag
            DrawFlag = False

            'Create undo state
            SetUndo()

            'Draw the ellipse to real canvas
            If X + RightPan.Value > StartPoint.X + RightPan.Value Then
                DrawREC.X = StartPoint.X + RightPan.Value
                DrawREC.Width = (X + RightPan.Value) - (StartPoint.X + RightPan.Value)
            Else
                DrawREC.X = X + RightPan.Value
                DrawREC.Width = (StartPoint.X + RightPan.Value) - (X + RightPan.Value)
            End If

            If Y + DownPan.Value > StartPoint.Y + DownPan.Value Then
                DrawREC.Y = StartPoint.Y + DownPan.Value
                DrawREC.Height = (Y + DownPan.Value) - (StartPoint.Y + DownPan.Value)
            Else
                DrawREC.Y = Y + DownPan.Value
                DrawREC.Height = (StartPoint.Y + DownPan.Value) - (Y + DownPan.Value)
            End If

            CanvasGraphics.DrawEllipse(DrawPen, DrawREC)
        End If
    End Sub

    ''' <summary>
    ''' Called by every option setter. It does nothing until IsEverythingReady passes, so setters
    ''' used before the controls are assigned only store their values.
    ''' </summary>
    Public Sub RefreshOptionsBar()
        If IsEverythingReady() = True Then
            DisplayTransparency()
            ' Echoes Thick back, so an entry that the Thickness setter rejected is replaced by the
            ' kept value.
            ThickBox.Text = CStr(Thick)
        End If
    End Sub

    Public Sub ShowOptionsBar()
        If IsEverythingReady() = True Then
            ColorLbl.Text = "Color"
            ColorBox.Visible = True
            ColorLbl.Visible = True
            ThickBox.Visible = True
            ThickLabel.Visible = True
            TransSlider.Visible = True
            TransLabel.Visible = True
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
        ThickLabel.Left = Left + 0
    End Sub

    Private Sub LayoutTrans(ByVal Top As Integer, ByVal Left As Integer)
        TransSlider.Top = Top
        TransSlider.Left = Left
        TransLabel.Top = Top + 30
        TransLabel.Left = Left + 8
    End Sub

    ''' <summary>
    ''' Rebuilds the swatch by copying the preview background onto a new bitmap and filling it with
    ''' the current color at AlphaValue. The background therefore shows through in proportion to the
    ''' transparency.
    ''' </summary>
    Private Sub DisplayTransparency()
        'Text and slider
        TransLabel.Text = "Transparency " & Trans & "%"
        ' TransSlider must accept 0 to 100, since Trans can be any value in that range.
        TransSlider.Value = Trans

        'Clear old images
        If BufferBMP Is Nothing = False Then
            BufferGO.Dispose()
            BufferGO = Nothing
            BufferBMP.Dispose()
            BufferBMP = Nothing
        End If

        'Create new buffer bmp and graphics object
        BufferBMP = New Bitmap(TransPreviewBG.Width, TransPreviewBG.Height)
        BufferGO = Graphics.FromImage(BufferBMP)

        'Draw the "transparency background" onto the buffer
        BufferGO.DrawImage(TransPreviewBG, DestREC, 0, 0, DestREC.Width, DestREC.Height, GraphicsUnit.Pixel)

        'Set the transparency preview brush
        If TransPreviewBrush Is Nothing = False Then
            TransPreviewBrush.Dispose()
            TransPreviewBrush = Nothing
        End If
        TransPreviewBrush = New SolidBrush(Color.FromArgb(AlphaValue, TheColor))

        'Draw the fillrectangle onto the buffer
        BufferGO.FillRectangle(TransPreviewBrush, DestREC)

        'Show the image on the screen
        ColorBox.Image = BufferBMP
    End Sub

    ''' <summary>
    ''' Disposes the previous pen before replacing it, so only one pen is held; alpha and thickness
    ''' are read at call time.
    ''' </summary>
    Private Sub CreateDrawPen()
        'Clear the old pen
        If DrawPen Is Nothing = False Then
            DrawPen.Dispose()
            DrawPen = Nothing
        End If

        'Create new pen
        DrawPen = New Pen(Color.FromArgb(AlphaValue, TheColor), Thick)
    End Sub

    ''' <summary>
    ''' Checks the six options-bar controls and the preview background; the workspace and scrollbars
    ''' are not part of the check.
    ''' </summary>
    Private Function IsEverythingReady() As Boolean
        If (ColorLbl Is Nothing = False) And (ThickBox Is Nothing = False) And (ThickLabel Is Nothing = False) And (TransSlider Is Nothing = False) And (ColorBox Is Nothing = False) And (TransPreviewBG Is Nothing = False) And (TransLabel Is Nothing = False) Then
            Return True
        Else
            Return False
        End If
    End Function

    'Public control objects
    Public Property WorkspaceControl() As PictureBox
        Get
        End Get
        Set(ByVal value As PictureBox)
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

    'Public option bar objects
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
            ' Values outside 1 to 250 are ignored and the previous thickness is kept, but the bar
            ' is still refreshed.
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
            ' value must not be Nothing, as its size is read at once. DestREC takes that size, and
            ' every swatch bitmap is later made at it.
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
                ' Maps percent transparency to opacity: 0 gives 255, 40 gives 153, 100 gives 0.
                ' Out-of-range values leave both fields unchanged.
                AlphaValue = CInt(255 - (Trans * 2.55))
            End If
            RefreshOptionsBar()
        End Set
    End Property
End Module
