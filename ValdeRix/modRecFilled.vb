''' <summary>
''' Draws filled rectangles, either solid or as a two-color linear gradient, and manages the
''' options-bar controls for the fill type and for two colors, each with its own transparency. The
''' host assigns the controls, preview background, workspace and scroll bars through the setter-only
''' properties. It then calls StartDrawing on press, Draw on each move and EndDrawing on release.
''' Draw fills a preview on BufferGraphics in viewport coordinates, while EndDrawing calls SetUndo
''' and fills the same shape on CanvasGraphics shifted by the scroll offsets. SelectedFill decides
''' which controls are laid out and shown and which brush CreateDrawBrush builds. Color A is the
''' only color for solid fills, and the two colors are the ends of a gradient.
''' </summary>
Module modRecFilled

    'Options bar profile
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

    'Color and transparency preview background
    Private TransPreviewBrushA As Brush
    Private TransPreviewBrushB As Brush
    Private TransPreviewBG As Bitmap

    'Drawing profile
    Private TheColorA As Color = Color.Black
    Private TransA As Integer = 0
    ''' <summary>
    ''' Opacity for Color A derived by the TransparencyA setter; 255 is fully opaque.
    ''' </summary>
    Private AlphaValueA As Integer = 255
    Private TheColorB As Color = Color.White
    Private TransB As Integer = 0
    Private AlphaValueB As Integer = 255
    ''' <summary>
    ''' Solid fills use DrawBrush and gradients use DrawGradientBrush; the one in use is rebuilt
    ''' before every fill.
    ''' </summary>
    Private DrawBrush As Brush
    Private DrawGradientBrush As Drawing2D.LinearGradientBrush

    Private DrawFlag As Boolean = False
    ''' <summary>
    ''' The values double as the fill selector's item indexes, so the combo box items must follow
    ''' this order. Each Grad name gives the direction from Color A to Color B: left to right, right
    ''' to left, top to bottom, bottom to top.
    ''' </summary>
    Public Enum Fills As Integer
        Solid = 0
        GradLTR = 1
        GradRTL = 2
        GradTTB = 3
        GradBTT = 4
    End Enum
    Private SelectedFill As Fills = Fills.Solid

    Private BufferBmpA As Bitmap
    Private BufferGoA As Graphics
    Private BufferBmpB As Bitmap
    Private BufferGoB As Graphics
    Private DestREC As Rectangle
    Private DrawREC As Rectangle
    ''' <summary>
    ''' DrawREC grown by one pixel on every side; gradient brushes are built on it.
    ''' </summary>
    Private GradREC As Rectangle
    Private StartPoint As Point

    'Workspace
    Private Workspace As PictureBox

    'Viewport
    Private RightPan As HScrollBar
    Private DownPan As VScrollBar

    'Sub routines
    Public Sub LayoutOptionsBar(ByVal Top As Integer, ByVal Left As Integer)

        ' The fill-type selector sits at Left with its label 30 px below, Color A at 160 px and
        ' its slider at 206 px; gradients add Color B at 400 px and its slider at 446 px.
        ' FillTypeSelector and FillTypeLbl are used here but not checked by IsEverythingReady, so
        ' they must be assigned first.
        If IsEverythingReady() = True Then

            Select Case SelectedFill

                Case Fills.Solid

                    FillTypeSelector.Top = Top
                    FillTypeSelector.Left = Left
                    FillTypeLbl.Text = "Fill Type"
                    FillTypeLbl.Top = Top + 30
                    FillTypeLbl.Left = Left
                    LayoutColorA(Top, Left + 160)
                    LayoutTransA(Top, Left + 206)

                Case Else

                    FillTypeSelector.Top = Top
                    FillTypeSelector.Left = Left
                    FillTypeLbl.Text = "Fill Type"
                    FillTypeLbl.Top = Top + 30
                    FillTypeLbl.Left = Left
                    LayoutColorA(Top, Left + 160)
                    LayoutTransA(Top, Left + 206)
                    LayoutColorB(Top, Left + 400)
                    LayoutTransB(Top, Left + 446)

            End Select

        End If

    End Sub

    ''' <summary>
    ''' No brush is made here; Draw and EndDrawing rebuild it on each call, so color changes during
    ''' a drag show on the next move. Workspace must already be assigned.
    ''' </summary>
    Public Sub StartDrawing(ByVal X As Integer, ByVal Y As Integer)

        StartPoint.X = X
        StartPoint.Y = Y

        CanvasGraphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Workspace.Focus()
        DrawFlag = True

    End Sub

    ''' <summary>
    ''' Normalizes the start and current points into a rectangle with non-negative size whatever the
    ''' drag direction, in viewport coordinates for the preview.
    ''' </summary>
    Public Sub Draw(ByVal X As Integer, ByVal Y As Integer)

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

            ' A zero width or height skips the fill, so a click without movement or a purely
            ' straight drag draws nothing.
            If DrawREC.Width > 0 And DrawREC.Height > 0 Then

                ' The gradient rectangle reaches one pixel past the fill on each side, so DrawREC
                ' (10, 20, 30, 40) gives (9, 19, 32, 42). The fill therefore stays inside the
                ' brush's own rectangle, away from the edges where the tiled gradient repeats.
                GradREC.X = DrawREC.X - 1
                GradREC.Y = DrawREC.Y - 1
                GradREC.Width = DrawREC.Width + 2
                GradREC.Height = DrawREC.Height + 2

                CreateDrawBrush()

                ' Any value other than Solid uses the gradient brush, which CreateDrawBrush builds
                ' only for the four Grad values.
                If SelectedFill = Fills.Solid Then

                    BufferGraphics.FillRectangle(DrawBrush, DrawREC)

                Else

                    BufferGraphics.FillRectangle(DrawGradientBrush, DrawREC)

                End If

            End If

        End If

    End Sub

    Public Sub EndDrawing(ByVal X As Integer, ByVal Y As Integer)

        If DrawFlag = True Then

            DrawFlag = False
            ' SetUndo runs before the canvas changes, even when the rectangle turns out empty and
            ' nothing is filled.
            SetUndo()

            ' Adding the same scroll value to both sides leaves each comparison and size unchanged
            ' and only moves the origin: start Y 30, end Y 10 and DownPan.Value 200 give Y 210 and
            ' height 20.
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

            ' The brush is rebuilt on the canvas-coordinate GradREC so the gradient lines up with
            ' the committed fill rather than the preview.
            If DrawREC.Width > 0 And DrawREC.Height > 0 Then

                GradREC.X = DrawREC.X - 1
                GradREC.Y = DrawREC.Y - 1
                GradREC.Width = DrawREC.Width + 2
                GradREC.Height = DrawREC.Height + 2

                CreateDrawBrush()

                If SelectedFill = Fills.Solid Then

                    CanvasGraphics.FillRectangle(DrawBrush, DrawREC)

                Else

                    CanvasGraphics.FillRectangle(DrawGradientBrush, DrawREC)

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Pushes both colors, both transparencies and the fill type back into the controls and redraws
    ''' both swatches. It does nothing until the color and transparency controls and the preview
    ''' background are assigned.
    ''' </summary>
    Public Sub RefreshOptionsBar()

        If IsEverythingReady() = True Then

            DisplayTransparencyA()
            DisplayTransparencyB()
            FillTypeSelector.SelectedIndex = SelectedFill

        End If

    End Sub

    ''' <summary>
    ''' Solid fills show only the fill-type and Color A controls and hide Color B's, while gradients
    ''' show all ten controls.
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

    ''' <summary>
    ''' The label reads "Color" for solid fills and "Color A" for gradients, since only gradients
    ''' show a second color.
    ''' </summary>
    Private Sub LayoutColorA(ByVal Top As Integer, ByVal Left As Integer)

        ColorBoxA.Top = Top
        ColorBoxA.Left = Left
        ColorLblA.Top = Top + 30
        ColorLblA.Left = Left - 3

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
    ''' Copies the preview background into a new bitmap and paints Color A over it at AlphaValueA,
    ''' so more transparency lets more background show. The old bitmap, Graphics and brush are
    ''' disposed first so refreshes do not pile up GDI objects.
    ''' </summary>
    Private Sub DisplayTransparencyA()

        TransLabelA.Text = "Transparency " & TransA & "%"
        TransSliderA.Value = TransA

        'Display color and transparency preview
        If BufferBmpA Is Nothing = False Then
            BufferGoA.Dispose()
            BufferGoA = Nothing
            BufferBmpA.Dispose()
            BufferBmpA = Nothing
        End If

        BufferBmpA = New Bitmap(TransPreviewBG.Width, TransPreviewBG.Height)
        BufferGoA = Graphics.FromImage(BufferBmpA)
        BufferGoA.DrawImage(TransPreviewBG, DestREC, 0, 0, DestREC.Width, DestREC.Height, GraphicsUnit.Pixel)

        If TransPreviewBrushA Is Nothing = False Then
            TransPreviewBrushA.Dispose()
            TransPreviewBrushA = Nothing
        End If

        TransPreviewBrushA = New SolidBrush(Color.FromArgb(AlphaValueA, TheColorA))
        BufferGoA.FillRectangle(TransPreviewBrushA, DestREC)

        ColorBoxA.Image = BufferBmpA

    End Sub

    ''' <summary>
    ''' Mirrors DisplayTransparencyA for Color B, with its own bitmap, Graphics and brush so the two
    ''' swatches never share an image.
    ''' </summary>
    Private Sub DisplayTransparencyB()

        TransLabelB.Text = "Transparency " & TransB & "%"
        TransSliderB.Value = TransB

        'Display color and transparency preview
        If BufferBmpB Is Nothing = False Then
            BufferGoB.Dispose()
            BufferGoB = Nothing
            BufferBmpB.Dispose()
            BufferBmpB = Nothing
        End If

        BufferBmpB = New Bitmap(TransPreviewBG.Width, TransPreviewBG.Height)
        BufferGoB = Graphics.FromImage(BufferBmpB)
        BufferGoB.DrawImage(TransPreviewBG, DestREC, 0, 0, DestREC.Width, DestREC.Height, GraphicsUnit.Pixel)

        If TransPreviewBrushB Is Nothing = False Then
            TransPreviewBrushB.Dispose()
            TransPreviewBrushB = Nothing
        End If

        TransPreviewBrushB = New SolidBrush(Color.FromArgb(AlphaValueB, TheColorB))
        BufferGoB.FillRectangle(TransPreviewBrushB, DestREC)

        ColorBoxB.Image = BufferBmpB

    End Sub

    ''' <summary>
    ''' Disposes and replaces only the brush for the current fill type. Each gradient runs from its
    ''' first color at the left or top edge of GradREC to its second color at the right or bottom
    ''' edge, and the Grad cases choose whether A or B comes first. A value outside Fills changes
    ''' neither brush.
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

                DrawGradientBrush = New Drawing2D.LinearGradientBrush(GradREC, _
                Color.FromArgb(AlphaValueA, TheColorA), Color.FromArgb(AlphaValueB, TheColorB), Drawing2D.LinearGradientMode.Horizontal)

            Case Fills.GradRTL

                If DrawGradientBrush Is Nothing = False Then
                    DrawGradientBrush.Dispose()
                    DrawGradientBrush = Nothing
                End If

                ' The colors are swapped relative to GradLTR, so Color A ends on the right.
                DrawGradientBrush = New Drawing2D.LinearGradientBrush(GradREC, _
                Color.FromArgb(AlphaValueB, TheColorB), Color.FromArgb(AlphaValueA, TheColorA), Drawing2D.LinearGradientMode.Horizontal)

            Case Fills.GradTTB

                If DrawGradientBrush Is Nothing = False Then
                    DrawGradientBrush.Dispose()
                    DrawGradientBrush = Nothing
                End If

                DrawGradientBrush = New Drawing2D.LinearGradientBrush(GradREC, _
                Color.FromArgb(AlphaValueA, TheColorA), Color.FromArgb(AlphaValueB, TheColorB), Drawing2D.LinearGradientMode.Vertical)

            Case Fills.GradBTT

                If DrawGradientBrush Is Nothing = False Then
                    DrawGradientBrush.Dispose()
                    DrawGradientBrush = Nothing
                End If

                DrawGradientBrush = New Drawing2D.LinearGradientBrush(GradREC, _
                Color.FromArgb(AlphaValueB, TheColorB), Color.FromArgb(AlphaValueA, TheColorA), Drawing2D.LinearGradientMode.Vertical)

        End Select

    End Sub

    ''' <summary>
    ''' The fill-type controls, Workspace and the scroll bars are not part of this check.
    ''' </summary>
    Private Function IsEverythingReady() As Boolean

        If ColorLblA Is Nothing = False And _
        TransSliderA Is Nothing = False And _
        ColorBoxA Is Nothing = False And _
        TransLabelA Is Nothing = False And _
        ColorLblB Is Nothing = False And _
        TransSliderB Is Nothing = False And _
        ColorBoxB Is Nothing = False And _
        TransLabelB Is Nothing = False And _
        TransPreviewBG Is Nothing = False Then

            Return True

        Else

            Return False

        End If

    End Function

    'Properties
    Public Property WorkspaceControl() As PictureBox
        Get
            ' Get exits at once, so reading any control property here returns Nothing; only the
            ' setters matter.
            Exit Property
        End Get
        Set(ByVal Value As PictureBox)
            Workspace = Value
        End Set
    End Property

    Public Property RightPanControl() As HScrollBar
        Get
            Exit Property
        End Get
        Set(ByVal Value As HScrollBar)
            RightPan = Value
        End Set
    End Property

    Public Property DownPanControl() As VScrollBar
        Get
            Exit Property
        End Get
        Set(ByVal Value As VScrollBar)
            DownPan = Value
        End Set
    End Property

    Public Property ColorInputBoxA() As PictureBox
        Get
            Exit Property
        End Get
        Set(ByVal Value As PictureBox)
            ColorBoxA = Value
        End Set
    End Property

    Public Property ColorLabelA() As Label
        Get
            Exit Property
        End Get
        Set(ByVal Value As Label)
            ColorLblA = Value
        End Set
    End Property

    Public Property FillColorA() As Color
        Get
            Return TheColorA
        End Get
        Set(ByVal Value As Color)
            TheColorA = Value
            RefreshOptionsBar()
        End Set
    End Property

    Public Property ColorInputBoxB() As PictureBox
        Get
            Exit Property
        End Get
        Set(ByVal Value As PictureBox)
            ColorBoxB = Value
        End Set
    End Property

    Public Property ColorLabelB() As Label
        Get
            Exit Property
        End Get
        Set(ByVal Value As Label)
            ColorLblB = Value
        End Set
    End Property

    Public Property FillColorB() As Color
        Get
            Return TheColorB
        End Get
        Set(ByVal Value As Color)
            TheColorB = Value
            RefreshOptionsBar()
        End Set
    End Property

    ''' <summary>
    ''' A new fill type does not re-lay out, re-show or refresh the bar; LayoutOptionsBar,
    ''' ShowOptionsBar and RefreshOptionsBar read it when next called.
    ''' </summary>
    Public Property FillType() As Fills
        Get
            Exit Property
        End Get
        Set(ByVal Value As Fills)
            SelectedFill = Value
        End Set
    End Property

    Public Property FillSelector() As ComboBox
        Get
            Exit Property
        End Get
        Set(ByVal Value As ComboBox)
            FillTypeSelector = Value
            ' Selects the first item, which matches Fills.Solid; SelectedFill itself is left
            ' unchanged here, and the box must already hold items.
            FillTypeSelector.SelectedIndex = 0
        End Set
    End Property

    Public Property FillTypeLabel() As Label
        Get
            Exit Property
        End Get
        Set(ByVal Value As Label)
            FillTypeLbl = Value
        End Set
    End Property

    Public Property TransparencySliderA() As TrackBar
        Get
            Exit Property
        End Get
        Set(ByVal Value As TrackBar)
            TransSliderA = Value
        End Set
    End Property

    Public Property TransparencyLabelA() As Label
        Get
            Exit Property
        End Get
        Set(ByVal Value As Label)
            TransLabelA = Value
        End Set
    End Property

    Public Property TransparencyA() As Integer
        'Larger values = more transparent
        Get
            Exit Property
        End Get
        Set(ByVal Value As Integer)

            ' Values outside 0 to 100 are ignored, but the refresh still puts the slider back on
            ' the last accepted value. Alpha falls linearly: 20 gives 255 - 51 = 204 and 100 gives
            ' 0, while 50 gives 127.5, which rounds to 128 when stored.
            If Value >= 0 And Value <= 100 Then
                TransA = Value
                AlphaValueA = 255 - (TransA * 2.55)
            End If
            RefreshOptionsBar()

        End Set
    End Property

    Public Property TransparencySliderB() As TrackBar
        Get
            Exit Property
        End Get
        Set(ByVal Value As TrackBar)
            TransSliderB = Value
        End Set
    End Property

    Public Property TransparencyLabelB() As Label
        Get
            Exit Property
        End Get
        Set(ByVal Value As Label)
            TransLabelB = Value
        End Set
    End Property

    Public Property TransparencyB() As Integer
        'Larger values = more transparent
        Get
            Exit Property
        End Get
        Set(ByVal Value As Integer)
            ' Same range check and alpha mapping as TransparencyA, applied to Color B.
            If Value >= 0 And Value <= 100 Then
                TransB = Value
                AlphaValueB = 255 - (TransB * 2.55)
            End If
            RefreshOptionsBar()
        End Set
    End Property

    Public Property TransparencyPreviewBackground() As Bitmap
        Get
            Exit Property
        End Get
        Set(ByVal Value As Bitmap)
            ' Its size is read at once, so the value must not be Nothing; both swatches are drawn
            ' at this size.
            TransPreviewBG = Value
            DestREC.Width = TransPreviewBG.Width
            DestREC.Height = TransPreviewBG.Height
        End Set
    End Property

End Module
