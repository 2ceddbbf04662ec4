''' <summary>
''' Draws unfilled rectangles and keeps the options-bar controls for the outline's color, thickness
''' and transparency in step with module state. The host assigns the controls, preview background,
''' workspace and scroll bars through the setter-only properties. It then calls StartDrawing on
''' press, Draw on each move and EndDrawing on release. Draw previews the outline on BufferGraphics
''' in viewport coordinates, while EndDrawing calls SetUndo and commits the outline to
''' CanvasGraphics shifted by the scroll offsets. Setters that change the drawing profile call
''' RefreshOptionsBar, which redraws the color swatch.
''' </summary>
Module modRec

    'Options bar profile
    Private ColorBox As PictureBox
    Private ColorLbl As Label
    Private ThickBox As TextBox
    Private ThickLabel As Label
    Private TransSlider As TrackBar
    Private TransLabel As Label

    'Color and transparency preview background
    Private TransPreviewBrush As Brush
    ''' <summary>
    ''' Painted under the color swatch; its size also sets DestREC, whose origin stays at 0,0.
    ''' </summary>
    Private TransPreviewBG As Bitmap

    'Drawing profile
    Private TheColor As Color = Color.Black
    Private Thick As Integer = 1
    Private Trans As Integer = 0
    ''' <summary>
    ''' Opacity derived from Trans by the Transparency setter; 255 is fully opaque, matching the
    ''' default Trans of 0.
    ''' </summary>
    Private AlphaValue As Integer = 255
    Private DrawPen As Pen
    ''' <summary>
    ''' Set only between StartDrawing and EndDrawing, so Draw or EndDrawing calls without a started
    ''' drag do nothing.
    ''' </summary>
    Private DrawFlag As Boolean = False

    Private BufferBMP As Bitmap
    Private BufferGO As Graphics
    Private DestREC As Rectangle
    Private DrawREC As Rectangle
    Private StartPoint As Point

    'Workspace
    Private Workspace As PictureBox

    'Viewport
    Private RightPan As HScrollBar
    Private DownPan As VScrollBar

    'Sub routines
    Public Sub LayoutOptionsBar(ByVal Top As Integer, ByVal Left As Integer)

        ' Left to right: the color swatch sits at Left, the transparency slider 45 px on and the
        ' thickness box at 230 px, with each label 30 px below its control.
        If IsEverythingReady() = True Then

            LayoutColor(Top, Left + 0)
            LayoutTrans(Top, Left + 45)
            LayoutThick(Top, Left + 230)

        End If

    End Sub

    ''' <summary>
    ''' The pen is built once per drag, so color, thickness or transparency changes made mid-drag
    ''' apply only to the next drag. Workspace must already be assigned, since IsEverythingReady
    ''' does not cover it.
    ''' </summary>
    Public Sub StartDrawing(ByVal X As Integer, ByVal Y As Integer)

        StartPoint.X = X
        StartPoint.Y = Y

        CreateDrawPen()
        CanvasGraphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Workspace.Focus()
        DrawFlag = True

    End Sub

    ''' <summary>
    ''' Normalizes the start and current points into a rectangle with non-negative size whatever the
    ''' drag direction; start (50, 40) and current (20, 60) give X 20, Y 40, width 30, height 20.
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

            BufferGraphics.DrawRectangle(DrawPen, DrawREC)

        End If

    End Sub

    Public Sub EndDrawing(ByVal X As Integer, ByVal Y As Integer)

        If DrawFlag = True Then

            DrawFlag = False
            ' SetUndo runs before the canvas changes, so whatever it records predates this
            ' rectangle.
            SetUndo()

            ' Adding the same scroll value to both sides leaves each comparison and each size
            ' unchanged and only moves the origin into canvas coordinates: start X 10, end X 50
            ' and RightPan.Value 100 give X 110 and width 40.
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

            CanvasGraphics.DrawRectangle(DrawPen, DrawREC)

        End If

    End Sub

    ''' <summary>
    ''' Does nothing until every options-bar control and the preview background are assigned; the
    ''' property setters call it after each change.
    ''' </summary>
    Public Sub RefreshOptionsBar()

        If IsEverythingReady() = True Then

            DisplayTransparency()
            ThickBox.Text = Thick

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

        If IsEverythingReady() Then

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
        ThickLabel.Left = Left

    End Sub

    Private Sub LayoutTrans(ByVal Top As Integer, ByVal Left As Integer)

        TransSlider.Top = Top
        TransSlider.Left = Left
        TransLabel.Top = Top + 30
        TransLabel.Left = Left + 8

    End Sub

    ''' <summary>
    ''' Copies the preview background into a fresh bitmap and paints the color over it at
    ''' AlphaValue, so higher transparency lets more of the background show through. The previous
    ''' bitmap, Graphics and brush are disposed first so repeated refreshes do not pile up GDI
    ''' objects.
    ''' </summary>
    Private Sub DisplayTransparency()

        TransLabel.Text = "Transparency " & Trans & "%"
        TransSlider.Value = Trans

        'Display color and transparency preview
        If BufferBMP Is Nothing = False Then
            BufferGO.Dispose()
            BufferGO = Nothing
            BufferBMP.Dispose()
            BufferBMP = Nothing
        End If

        BufferBMP = New Bitmap(TransPreviewBG.Width, TransPreviewBG.Height)
        BufferGO = Graphics.FromImage(BufferBMP)
        BufferGO.DrawImage(TransPreviewBG, DestREC, 0, 0, DestREC.Width, DestREC.Height, GraphicsUnit.Pixel)

        If TransPreviewBrush Is Nothing = False Then
            TransPreviewBrush.Dispose()
            TransPreviewBrush = Nothing
        End If

        TransPreviewBrush = New SolidBrush(Color.FromArgb(AlphaValue, TheColor))
        BufferGO.FillRectangle(TransPreviewBrush, DestREC)

        ColorBox.Image = BufferBMP

    End Sub

    Private Sub CreateDrawPen()

        If DrawPen Is Nothing = False Then
            DrawPen.Dispose()
            DrawPen = Nothing
        End If

        ' Uses AlphaValue so the outline has the same opacity the swatch shows; Thick is the pen
        ' width in pixels.
        DrawPen = New Pen(Color.FromArgb(AlphaValue, TheColor), Thick)

    End Sub

    ''' <summary>
    ''' Workspace, RightPan and DownPan are not part of this check.
    ''' </summary>
    Private Function IsEverythingReady() As Boolean

        If ColorLbl Is Nothing = False And _
        ThickBox Is Nothing = False And _
        ThickLabel Is Nothing = False And _
        TransSlider Is Nothing = False And _
        ColorBox Is Nothing = False And _
        TransPreviewBG Is Nothing = False And _
        TransLabel Is Nothing = False Then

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

    Public Property ColorInputBox() As PictureBox
        Get
            Exit Property
        End Get
        Set(ByVal Value As PictureBox)
            ColorBox = Value
        End Set
    End Property

    Public Property ColorLabel() As Label
        Get
            Exit Property
        End Get
        Set(ByVal Value As Label)
            ColorLbl = Value
        End Set
    End Property

    Public Property LineColor() As Color
        Get
            Return TheColor
        End Get
        Set(ByVal Value As Color)
            TheColor = Value
            RefreshOptionsBar()
        End Set
    End Property

    Public Property ThicknessInputBox() As TextBox
        Get
            Exit Property
        End Get
        Set(ByVal Value As TextBox)
            ThickBox = Value
        End Set
    End Property

    Public Property ThicknessLabel() As Label
        Get
            Exit Property
        End Get
        Set(ByVal Value As Label)
            ThickLabel = Value
        End Set
    End Property

    Public Property Thickness() As Integer
        Get
            Thickness = Thick
        End Get
        Set(ByVal Value As Integer)
            ' Values outside 1 to 250 are ignored, but the refresh still runs and puts the last
            ' accepted thickness back into the box.
            If Value >= 1 And Value <= 250 Then
                Thick = Value
            End If
            RefreshOptionsBar()
        End Set
    End Property

    Public Property TransparencySlider() As TrackBar
        Get
            Exit Property
        End Get
        Set(ByVal Value As TrackBar)
            TransSlider = Value
        End Set
    End Property

    Public Property TransparencyLabel() As Label
        Get
            Exit Property
        End Get
        Set(ByVal Value As Label)
            TransLabel = Value
        End Set
    End Property

    Public Property TransparencyPreviewBackground() As Bitmap
        Get
            Exit Property
        End Get
        Set(ByVal Value As Bitmap)
            ' Its size is read at once, so the value must not be Nothing.
            TransPreviewBG = Value
            DestREC.Width = TransPreviewBG.Width
            DestREC.Height = TransPreviewBG.Height
        End Set
    End Property

    Public Property Transparency() As Integer
        Get
            Exit Property
        End Get
        Set(ByVal Value As Integer)
            ' Values outside 0 to 100 are ignored. Percent maps linearly to alpha: 40 gives 255 -
            ' 102 = 153 and 100 gives 0, while 50 gives 127.5, which rounds to 128 when stored in
            ' the Integer.
            If Value >= 0 And Value <= 100 Then
                Trans = Value
                AlphaValue = 255 - (Trans * 2.55)
            End If
            RefreshOptionsBar()
        End Set
    End Property

End Module
