''' <summary>
''' Draws filled ellipses, either solid or as a two-color linear gradient, and manages an options
''' bar for the fill type and two color and transparency pairs. The host assigns controls,
''' scrollbars and the preview background through the write-only properties, then calls
''' StartDrawing, Draw on each move, and EndDrawing. Draw and EndDrawing both rebuild the brush
''' through CreateDrawBrush, because a gradient is tied to the current bounds. Draw paints onto
''' BufferGraphics in viewport coordinates, while EndDrawing paints onto CanvasGraphics with the
''' scroll offsets added, after SetUndo. SelectedFill decides which brush is used and whether the B
''' controls are laid out and shown.
''' </summary>
Module modOvalFilled
    ''' <summary>
    ''' Values 0 to 4 double as the fill selector's item indices, because RefreshOptionsBar sets
    ''' SelectedIndex from them, so the combo box items must follow this order. GradLTR and GradRTL
    ''' are horizontal, running A to B and B to A; GradTTB and GradBTT do the same vertically.
    ''' </summary>
    Public Enum Fills
        Solid = 0
        GradLTR = 1
        GradRTL = 2
        GradTTB = 3
        GradBTT = 4
    End Enum

    'Options bar controls
    Private ColorBoxA As PictureBox
    Private ColorLblA As Label
    Private TransSliderA As TrackBar
    Private TransLabelA As Label

    Private ColorBoxB As PictureBox
    Private ColorLblB As Label
    Private TransSliderB As TrackBar
    Private TransLabelB As Label

    Private FillTypeSelector As ComboBox
    Private FillTypeLbl As Label

    'Transparency preview objects
    Private TransPreviewBrushA, TransPreviewBrushB As Brush
    ''' <summary>
    ''' Shared by both swatches; its size sets DestREC.
    ''' </summary>
    Private TransPreviewBG As Bitmap

    'Drawing objects
    Private DrawBrush As Brush
    Private DrawGradientBrush As Drawing2D.LinearGradientBrush
    Private BufferBmpA, BufferBmpB As Bitmap
    Private BufferGoA, BufferGoB As Graphics
    ''' <summary>
    ''' DestREC is the swatch area from 0,0, and DrawREC holds the normalized ellipse bounds.
    ''' GradREC is the gradient area, which is DrawREC grown by one pixel on each side.
    ''' </summary>
    Private DestREC, DrawREC, GradREC As Rectangle
    Private StartPoint As Point

    'Drawing surface
    Private Workspace As PictureBox

    'Viewport scrollbars
    Private RightPan As HScrollBar
    Private DownPan As VScrollBar

    'Drawing options
    Private TheColorA As Color = Color.Black
    Private TransA As Integer = 0
    Private AlphaValueA As Integer = 255
    Private TheColorB As Color = Color.White
    Private TransB As Integer = 0
    Private AlphaValueB As Integer = 255
    Private DrawFlag As Boolean = False

    ''' <summary>
    ''' Only the FillType setter changes this value. It drives the layout, visibility, brush choice
    ''' and selector index.
    ''' </summary>
    Private SelectedFill As Fills = Fills.Solid

    ''' <summary>
    ''' For Solid, only the selector and the A pair are placed. Gradients add the B pair 400 and 446
    ''' pixels right of Left. The Solid branch leaves the B controls where they were, and
    ''' ShowOptionsBar hides them.
    ''' </summary>
    Public Sub LayoutOptionsBar(ByVal Top As Integer, ByVal Left As Integer)
        If IsEverythingReady() = True Then
            Select Case SelectedFill
                Case Fills.Solid
                    'Fill selector
                    FillTypeSelector.Top = Top
                    FillTypeSelector.Left = Left
                    FillTypeLbl.Text = "Fill Type"
                    FillTypeLbl.Top = Top + 30
                    FillTypeLbl.Left = Left

                    'Color and transparency A
                    LayoutColorA(Top, Left + 160)
                    LayoutTransA(Top, Left + 206)
                Case Else
                    'Fill selector
                    FillTypeSelector.Top = Top
                    FillTypeSelector.Left = Left
                    FillTypeLbl.Text = "Fill Type"
                    FillTypeLbl.Top = Top + 30
                    FillTypeLbl.Left = Left

                    'Color and transparency A
                    LayoutColorA(Top, Left + 160)
                    LayoutTransA(Top, Left + 206)

                    'Color and transparency B
                    LayoutColorB(Top, Left + 400)
                    LayoutTransB(Top, Left + 446)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' No drawing object is made here, because the brush depends on the dragged bounds and is built
    ''' by Draw and EndDrawing. Workspace must be assigned first.
    ''' </summary>
    Public Sub StartDrawing(ByVal X As Integer, ByVal Y As Integer)
        'Start point
        StartPoint.X = X
        StartPoint.Y = Y

        'Smooth graphics
        CanvasGraphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        'Take focus
        Workspace.Focus()

        'Enable drawing
        DrawFlag = True
    End Sub


    Public Sub Draw(ByVal X As Integer, ByVal Y As Integer)
        'Draw the shape onto the buffer
        If DrawFlag = True Then
            ' Normalizes the bounds so the sides are never negative. Start (50,40) and cursor
            ' (20,90) give X 20, Width 30, Y 40, Height 50.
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

            ' Nothing is built or drawn while either side is zero, as happens when the cursor
            ' shares a row or column with StartPoint. Otherwise a new brush is made on every mouse
            ' move.
            If DrawREC.Width > 0 And DrawREC.Height > 0 Then
                'Create the GradREC
                GradREC.X = DrawREC.X - 1
                GradREC.Y = DrawREC.Y - 1
                GradREC.Width = DrawREC.Width + 2
                GradREC.Height = DrawREC.Height + 2

                'Create draw brush
                CreateDrawBrush()

                'Draw
                If SelectedFill = Fills.Solid Then
                    BufferGraphics.FillEllipse(DrawBrush, DrawREC)
                Else
                    BufferGraphics.FillEllipse(DrawGradientBrush, DrawREC)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The flag is cleared first so a repeated call is ignored, and SetUndo runs before the canvas
    ''' is painted. The brush is rebuilt from the offset bounds, so a gradient spans the canvas
    ''' rectangle. Workspace.Image is set to BufferBitmap afterwards, even when nothing was filled.
    ''' Workspace, RightPan and DownPan must be assigned.
    ''' </summary>
    Public Sub EndDrawing(ByVal X As Integer, ByVal Y As Integer)
        If DrawFlag = True Then
            'Draw flag
            DrawFlag = False

            'Create undo state
            SetUndo()

            'Draw the shape to real canvas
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

            ' A release on the start row or column fills nothing, though SetUndo has already run.
            If DrawREC.Width > 0 And DrawREC.Height > 0 Then
                'Create the GradREC
                GradREC.X = DrawREC.X - 1
                GradREC.Y = DrawREC.Y - 1
                GradREC.Width = DrawREC.Width + 2
                GradREC.Height = DrawREC.Height + 2

                'Create draw brush
                CreateDrawBrush()

                'Draw
                If SelectedFill = Fills.Solid Then
                    CanvasGraphics.FillEllipse(DrawBrush, DrawREC)
                Else
                    CanvasGraphics.FillEllipse(DrawGradientBrush, DrawREC)
                End If
            End If

            'Final graphics update
            Workspace.Image = BufferBitmap
        End If
    End Sub

    ''' <summary>
    ''' Redraws both swatches whatever the fill type, then sets the selector to SelectedFill's
    ''' index; it does nothing until IsEverythingReady passes.
    ''' </summary>
    Public Sub RefreshOptionsBar()
        If IsEverythingReady() = True Then
            DisplayTransparencyA()
            DisplayTransparencyB()
            ' FillTypeSelector is not part of IsEverythingReady, so it must be assigned before the
            ' other controls complete the check.
            FillTypeSelector.SelectedIndex = CInt(SelectedFill)
        End If
    End Sub

    ''' <summary>
    ''' Solid shows the selector and the A pair and hides the B pair, while every gradient shows all
    ''' of them. FillType does not call this, so the host must call LayoutOptionsBar and
    ''' ShowOptionsBar again after changing the fill type.
    ''' </summary>
    Public Sub ShowOptionsBar()
        If IsEverythingReady() = True Then
            Select Case SelectedFill
                Case Fills.Solid
                    FillTypeSelector.Visible = True
                    FillTypeLbl.Visible = True
                    ColorBoxA.Visible = True
                    ColorLblA.Visible = True
                    TransSliderA.Visible = True
                    TransLabelA.Visible = True
                    ColorBoxB.Visible = False
                    ColorLblB.Visible = False
                    TransSliderB.Visible = False
                    TransLabelB.Visible = False
                Case Else
                    FillTypeSelector.Visible = True
                    FillTypeLbl.Visible = True
                    ColorBoxA.Visible = True
                    ColorLblA.Visible = True
                    TransSliderA.Visible = True
                    TransLabelA.Visible = True
                    ColorBoxB.Visible = True
                    ColorLblB.Visible = True
                    TransSliderB.Visible = True
                    TransLabelB.Visible = True
            End Select
            FillTypeSelector.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Hides all ten controls regardless of fill type.
    ''' </summary>
    Public Sub HideOptionsBar()
        If IsEverythingReady() = True Then
            FillTypeSelector.Visible = False
            FillTypeLbl.Visible = False
            ColorBoxA.Visible = False
            ColorLblA.Visible = False
            TransSliderA.Visible = False
            TransLabelA.Visible = False
            ColorBoxB.Visible = False
            ColorLblB.Visible = False
            TransSliderB.Visible = False
            TransLabelB.Visible = False
        End If
    End Sub

    Private Sub LayoutColorA(ByVal Top As Integer, ByVal Left As Integer)
        ColorBoxA.Top = Top
        ColorBoxA.Left = Left
        ColorLblA.Top = Top + 30
        ColorLblA.Left = Left - 3
        ' The label reads Color for Solid and Color A for gradients, and it only updates when
        ' LayoutOptionsBar runs.
        Select Case SelectedFill
            Case Fills.Solid
                ColorLblA.Text = "Color"
            Case Else
                ColorLblA.Text = "Color A"
        End Select
    End Sub

    Private Sub LayoutColorB(ByVal Top As Integer, ByVal Left As Integer)
        ColorBoxB.Top = Top
        ColorBoxB.Left = Left
        ColorLblB.Top = Top + 30
        ColorLblB.Left = Left - 3
        ColorLblB.Text = "Color B"
    End Sub

    Private Sub LayoutTransA(ByVal Top As Integer, ByVal Left As Integer)
        TransSliderA.Top = Top
        TransSliderA.Left = Left
        TransLabelA.Top = Top + 30
        TransLabelA.Left = Left + 8
    End Sub

    Private Sub LayoutTransB(ByVal Top As Integer, ByVal Left As Integer)
        TransSliderB.Top = Top
        TransSliderB.Left = Left
        TransLabelB.Top = Top + 30
        TransLabelB.Left = Left + 8
    End Sub

    ''' <summary>
    ''' Builds swatch A by copying the preview background onto a fresh bitmap and filling DestREC
    ''' with color A at AlphaValueA over it. The background shows through according to the
    ''' transparency. The previous bitmap, graphics and brush are disposed first.
    ''' </summary>
    Private Sub DisplayTransparencyA()
        'Text and slider
        TransLabelA.Text = "Transparency " & TransA & "%"
        ' TransSliderA must accept 0 to 100, the full range TransA can hold.
        TransSliderA.Value = TransA

        'Clear old images
        If BufferBmpA Is Nothing = False Then
            BufferGoA.Dispose()
            BufferGoA = Nothing
            BufferBmpA.Dispose()
            BufferBmpA = Nothing
        End If

        'Create new buffer bmp and graphics object
        BufferBmpA = New Bitmap(TransPreviewBG.Width, TransPreviewBG.Height)
        BufferGoA = Graphics.FromImage(BufferBmpA)

        'Draw the "transparency background" onto the buffer
        BufferGoA.DrawImage(TransPreviewBG, DestREC, 0, 0, DestREC.Width, DestREC.Height, GraphicsUnit.Pixel)

        'Set the transparency preview brush
        If TransPreviewBrushA Is Nothing = False Then
            TransPreviewBrushA.Dispose()
            TransPreviewBrushA = Nothing
        End If
        TransPreviewBrushA = New SolidBrush(Color.FromArgb(AlphaValueA, TheColorA))

        'Draw the fillrectangle onto the buffer
        BufferGoA.FillRectangle(TransPreviewBrushA, DestREC)

        'Show the image on the screen
        ColorBoxA.Image = BufferBmpA
    End Sub

    ''' <summary>
    ''' Works like DisplayTransparencyA for the B pair; it also runs for Solid fills, when the B
    ''' swatch is hidden.
    ''' </summary>
    Private Sub DisplayTransparencyB()
        'Text and slider
        TransLabelB.Text = "Transparency " & TransB & "%"
        TransSliderB.Value = TransB

        'Clear old images
        If BufferBmpB Is Nothing = False Then
            BufferGoB.Dispose()
            BufferGoB = Nothing
            BufferBmpB.Dispose()
            BufferBmpB = Nothing
        End If

        'Create new buffer bmp and graphics object
        BufferBmpB = New Bitmap(TransPreviewBG.Width, TransPreviewBG.Height)
        BufferGoB = Graphics.FromImage(BufferBmpB)

        'Draw the "transparency background" onto the buffer
        BufferGoB.DrawImage(TransPreviewBG, DestREC, 0, 0, DestREC.Width, DestREC.Height, GraphicsUnit.Pixel)

        'Set the transparency preview brush
        If TransPreviewBrushB Is Nothing = False Then
            TransPreviewBrushB.Dispose()
            TransPreviewBrushB = Nothing
        End If
        TransPreviewBrushB = New SolidBrush(Color.FromArgb(AlphaValueB, TheColorB))

        'Draw the fillrectangle onto the buffer
        BufferGoB.FillRectangle(TransPreviewBrushB, DestREC)

        'Show the image on the screen
        ColorBoxB.Image = BufferBmpB
    End Sub

    ''' <summary>
    ''' Only the brush for the current fill is disposed and replaced. LinearGradientMode.Horizontal
    ''' runs from the first color at the left to the second at the right, and Vertical runs top to
    ''' bottom, so GradRTL and GradBTT pass B first. Each color carries its own alpha, so TransA 0
    ''' with TransB 40 fades from opacity 255 to 153.
    ''' </summary>
    Private Sub CreateDrawBrush()
        Select Case SelectedFill
            Case Fills.Solid
                If DrawBrush Is Nothing = False Then
                    DrawBrush.Dispose()
                    DrawBrush = Nothing
                End If
                DrawBrush = New SolidBrush(Color.FromArgb(AlphaValueA, TheColorA))
            Case Fills.GradLTR
                If DrawGradientBrush Is Nothing = False Then
                    DrawGradientBrush.Dispose()
                    DrawGradientBrush = Nothing
                End If
                DrawGradientBrush = New Drawing2D.LinearGradientBrush(GradREC, Color.FromArgb(AlphaValueA, TheColorA), Color.FromArgb(AlphaValueB, TheColorB), Drawing2D.LinearGradientMode.Horizontal)
            Case Fills.GradRTL
                If DrawGradientBrush Is Nothing = False Then
                    DrawGradientBrush.Dispose()
                    DrawGradientBrush = Nothing
                End If
                DrawGradientBrush = New Drawing2D.LinearGradientBrush(GradREC, Color.FromArgb(AlphaValueB, TheColorB), Color.FromArgb(AlphaValueA, TheColorA), Drawing2D.LinearGradientMode.Horizontal)
            Case Fills.GradTTB
                If DrawGradientBrush Is Nothing = False Then
                    DrawGradientBrush.Dispose()
                    DrawGradientBrush = Nothing
                End If
                DrawGradientBrush = New Drawing2D.LinearGradientBrush(GradREC, Color.FromArgb(AlphaValueA, TheColorA), Color.FromArgb(AlphaValueB, TheColorB), Drawing2D.LinearGradientMode.Vertical)
            Case Fills.GradBTT
                If DrawGradientBrush Is Nothing = False Then
                    DrawGradientBrush.Dispose()
                    DrawGradientBrush = Nothing
                End If
                DrawGradientBrush = New Drawing2D.LinearGradientBrush(GradREC, Color.FromArgb(AlphaValueB, TheColorB), Color.FromArgb(AlphaValueA, TheColorA), Drawing2D.LinearGradientMode.Vertical)
        End Select
    End Sub

    ''' <summary>
    ''' Checks the eight A and B controls and the preview background. The fill selector, its label,
    ''' the workspace and the scrollbars are not included.
    ''' </summary>
    Private Function IsEverythingReady() As Boolean
        If (ColorLblA Is Nothing = False) And (TransSliderA Is Nothing = False) And (ColorBoxA Is Nothing = False) And (TransLabelA Is Nothing = False) And (ColorLblB Is Nothing = False) And (TransSliderB Is Nothing = False) And (ColorBoxB Is Nothing = False) And (TransLabelB Is Nothing = False) And (TransPreviewBG Is Nothing = False) Then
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
    Public Property ColorInputBoxA() As PictureBox
        Get
        End Get
        Set(ByVal value As PictureBox)
            ColorBoxA = value
        End Set
    End Property

    Public Property ColorLabelA() As Label
        Get
        End Get
        Set(ByVal value As Label)
            ColorLblA = value
        End Set
    End Property

    Public Property FillColorA() As Color
        Get
            Return TheColorA
        End Get
        Set(ByVal value As Color)
            ' Changing either color refreshes both swatches.
            TheColorA = value
            RefreshOptionsBar()
        End Set
    End Property

    Public Property ColorInputBoxB() As PictureBox
        Get
        End Get
        Set(ByVal value As PictureBox)
            ColorBoxB = value
        End Set
    End Property

    Public Property ColorLabelB() As Label
        Get
        End Get
        Set(ByVal value As Label)
            ColorLblB = value
        End Set
    End Property

    Public Property FillColorB() As Color
        Get
            Return TheColorB
        End Get
        Set(ByVal value As Color)
            TheColorB = value
            RefreshOptionsBar()
        End Set
    End Property

    Public Property FillType() As Fills
        Get
        End Get
        Set(ByVal value As Fills)
            ' Only stores the value; the layout, visibility and selector change on the next calls
            ' to LayoutOptionsBar, ShowOptionsBar and RefreshOptionsBar.
            SelectedFill = value
        End Set
    End Property

    Public Property FillSelector() As ComboBox
        Get
        End Get
        Set(ByVal value As ComboBox)
            FillTypeSelector = value
            ' The combo box must already hold its items, or setting index 0 fails. SelectedFill is
            ' left unchanged here.
            FillTypeSelector.SelectedIndex = 0
        End Set
    End Property

    Public Property FillTypeLabel() As Label
        Get
        End Get
        Set(ByVal value As Label)
            FillTypeLbl = value
        End Set
    End Property

    Public Property TransparencySliderA() As TrackBar
        Get
        End Get
        Set(ByVal value As TrackBar)
            TransSliderA = value
        End Set
    End Property

    Public Property TransparencyLabelA() As Label
        Get
        End Get
        Set(ByVal value As Label)
            TransLabelA = value
        End Set
    End Property

    Public Property TransparencyA() As Integer
        Get
        End Get
        Set(ByVal value As Integer)
            If value >= 0 And value <= 100 Then
                TransA = value
                ' 0 percent gives opacity 255, 40 gives 153, and 100 gives 0. Values outside 0 to
                ' 100 are ignored, yet the bar still refreshes.
                AlphaValueA = CInt(255 - (TransA * 2.55))
            End If
            RefreshOptionsBar()
        End Set
    End Property

    Public Property TransparencySliderB() As TrackBar
        Get
        End Get
        Set(ByVal value As TrackBar)
            TransSliderB = value
        End Set
    End Property

    Public Property TransparencyLabelB() As Label
        Get
        End Get
        Set(ByVal value As Label)
            TransLabelB = value
        End Set
    End Property

    Public Property TransparencyB() As Integer
        Get
        End Get
        Set(ByVal value As Integer)
            If value >= 0 And value <= 100 Then
                TransB = value
                ' Same mapping as TransparencyA, applied to the B color.
                AlphaValueB = CInt(255 - (TransB * 2.55))
            End If
            RefreshOptionsBar()
        End Set
    End Property

    Public Property TransparencyPreviewBackground() As Bitmap
        Get
        End Get
        Set(ByVal value As Bitmap)
            TransPreviewBG = value
            ' value must not be Nothing, as its size is read at once; both swatch bitmaps are made
            ' at this size.
            DestREC.Width = TransPreviewBG.Width
            DestREC.Height = TransPreviewBG.Height
        End Set
    End Property
End Module
