' Shows a scrollable view of a larger canvas bitmap in a PictureBox with a horizontal and a
' vertical scroll bar. The controls and the canvas are handed in through the property setters
' first, then Layout sizes the controls and calls SetupCanvas. SetupCanvas sets the scroll ranges
' and rebuilds a back buffer holding the visible part of the canvas. The pan methods redraw that
' part at the current scroll values, either straight to the screen or into the buffer.
Option Explicit On
Option Strict On

Module modViewport

    'Variables
    Private Workspace As PictureBox         'Holds drawing area control
    Private RightPan As HScrollBar          'Panning direction controls
    Private DownPan As VScrollBar
    ''' <summary>
    ''' Largest scroll value that still keeps the workspace filled with canvas; only refreshed while
    ''' the canvas is larger than the workspace.
    ''' </summary>
    Private RightSpan As Long               'Horizontal distance of panning
    Private DownSpan As Long                'Vertical distance of panning
    ''' <summary>
    ''' X and Y are never set, so drawing always lands at the buffer's top-left corner; only the
    ''' size changes.
    ''' </summary>
    Private DestREC As Rectangle            'Destination rectangle of BitBlt
    Private CanvasBMP As Bitmap             'Drawing copied from drawing bitmap
    Private BufferBMP As Bitmap             'Buffer for smooth panning
    Private BufferGO As Graphics            'Graphic object of buffer bitmap

    Public Sub Layout(ByVal Top As Integer, ByVal Left As Integer, ByVal Width As Integer, ByVal Height As Integer)

        'Updates size and position of all parent controls
        If (Not Workspace Is Nothing) And _
           (Not DownPan Is Nothing) And _
           (Not RightPan Is Nothing) Then
            ' Each scroll bar takes its thickness from the workspace, and each bar is one pixel
            ' shorter than the workspace. For example, with Width 500 and a 17-pixel vertical bar,
            ' the workspace is 483 wide, the horizontal bar is 482, and the vertical bar sits at
            ' Left + 483.
            Workspace.Height = Height - RightPan.Height
            Workspace.Width = Width - DownPan.Width
            DownPan.Height = Workspace.Height - 1
            RightPan.Width = Workspace.Width - 1
            DownPan.Left = Left + Width - DownPan.Width
            RightPan.Top = Top + Height - RightPan.Height
            Workspace.Top = Top
            Workspace.Left = Left
            DownPan.Top = Top
            RightPan.Left = Left

            'Updates other viewport settings
            SetupCanvas()
        End If

    End Sub

    Private Sub SetupCanvas()

        'Updates size of canvas bitmap copy to smooth the panning function
        If (Not CanvasBMP Is Nothing) And _
           (Not Workspace Is Nothing) And _
           (Not DownPan Is Nothing) And _
           (Not RightPan Is Nothing) Then

            'Updates destination rectangle
            If CanvasBMP.Height > Workspace.Height Then
                DownSpan = CanvasBMP.Height - Workspace.Height
                ' A scroll bar's Value can only reach Maximum - LargeChange + 1, so LargeChange -
                ' 1 is added back. For example, canvas height 800 and workspace 600 give DownSpan
                ' 200; with LargeChange 10, Maximum is 209 and the top reachable Value is exactly
                ' 200.
                DownPan.Maximum = CInt(DownSpan + (DownPan.LargeChange - 1))
                DownPan.Enabled = True
                ' Clamps the current position after a resize so the view doesn't run past the
                ' canvas edge.
                If DownPan.Value > DownSpan Then DownPan.Value = CInt(DownSpan)
                DestREC.Height = Workspace.Height
            Else
                ' The canvas fits this way, so the view snaps to the start and is drawn at its own
                ' smaller size.
                DownPan.Value = DownPan.Minimum
                DestREC.Height = CanvasBMP.Height
                DownPan.Enabled = False
            End If
            If CanvasBMP.Width > Workspace.Width Then
                RightSpan = CanvasBMP.Width - Workspace.Width
                RightPan.Maximum = CInt(RightSpan + (RightPan.LargeChange - 1))
                RightPan.Enabled = True
                If RightPan.Value > RightSpan Then RightPan.Value = CInt(RightSpan)
                DestREC.Width = Workspace.Width
            Else
                RightPan.Value = RightPan.Minimum
                DestREC.Width = CanvasBMP.Width
                RightPan.Enabled = False
            End If

            'Updates backbuffer; an empty workspace keeps the buffer it has
            If DestREC.Width < 1 Or DestREC.Height < 1 Then Exit Sub
            ' Releases the old buffer's Graphics and Bitmap before a new one of the current size
            ' replaces them.
            If Not BufferBMP Is Nothing Then BufferGO.Dispose() : BufferGO = Nothing : BufferBMP.Dispose() : BufferBMP = Nothing
            BufferBMP = New Bitmap(DestREC.Width, DestREC.Height)
            BufferGO = Graphics.FromImage(BufferBMP)
            BufferGO.DrawImage(CanvasBMP, DestREC, RightPan.Value, DownPan.Value, DestREC.Width, DestREC.Height, GraphicsUnit.Pixel)
            ' The control now displays the buffer, so later draws into BufferGO change what it
            ' shows once it repaints.
            Workspace.Image = BufferBMP
            Workspace.Enabled = True

        Else
            ' Any missing piece leaves the viewport inactive and moved back to the origin.
            DisableViewport()
            Home()
        End If

    End Sub

    Public Sub PanFast()

        'Performs direct to screen panning
        Using WorkspaceGO As Graphics = Workspace.CreateGraphics()
            ' Drawing on the control's surface is not kept; the next repaint shows the control's
            ' Image instead.
            WorkspaceGO.DrawImage(CanvasBMP, DestREC, RightPan.Value, DownPan.Value, DestREC.Width, DestREC.Height, GraphicsUnit.Pixel)
        End Using

    End Sub

    Public Sub PanPersistent()

        'Performs buffered panning in backgound to prevent flicker
        BufferGO.DrawImage(CanvasBMP, DestREC, RightPan.Value, DownPan.Value, DestREC.Width, DestREC.Height, GraphicsUnit.Pixel)

    End Sub

    Public Sub Clear()

        'Clears workspace
        If (Not CanvasBMP Is Nothing) And _
           (Not Workspace.Image Is Nothing) And _
           (Not DownPan Is Nothing) And _
           (Not RightPan Is Nothing) And _
           (Not BufferGO Is Nothing) Then
            ' Redrawing the canvas over the buffer erases anything drawn onto it through
            ' BufferGraphics since the last refresh.
            BufferGO.DrawImage(CanvasBMP, DestREC, RightPan.Value, DownPan.Value, DestREC.Width, DestREC.Height, GraphicsUnit.Pixel)
        ElseIf Not Workspace.Image Is Nothing Then
            ' Without a canvas, scroll bars or buffer, the displayed image is released instead.
            Workspace.Image.Dispose()
            Workspace.Image = Nothing
        End If

    End Sub

    Public Sub Home()

        'Resets panning destination coordinates
        RightPan.Value = RightPan.Minimum
        ' Only the scroll values change here; nothing is redrawn until a pan or SetupCanvas runs.
        DownPan.Value = DownPan.Minimum

    End Sub

    Private Sub DisableViewport()

        'Disables workspace
        If Not Workspace Is Nothing Then Workspace.Enabled = False
        If Not DownPan Is Nothing Then DownPan.Enabled = False
        If Not RightPan Is Nothing Then RightPan.Enabled = False

    End Sub

#Region "Properties"

    Public Property WorkspaceControl() As PictureBox
        Get
        End Get
        Set(ByVal WorkspaceIn As PictureBox)
            Workspace = WorkspaceIn
            ' The eight colors are every mix of 127 and 128 in the red, green and blue channels. A
            ' system AppWorkspace color matching any of them is replaced by a darker gray of 100.
            Dim Color1 As Color = Color.FromArgb(Byte.MaxValue, 128, 128, 128)
            Dim Color2 As Color = Color.FromArgb(Byte.MaxValue, 127, 128, 128)
            Dim Color3 As Color = Color.FromArgb(Byte.MaxValue, 128, 127, 128)
            Dim Color4 As Color = Color.FromArgb(Byte.MaxValue, 128, 128, 127)
            Dim Color5 As Color = Color.FromArgb(Byte.MaxValue, 128, 127, 127)
            Dim Color6 As Color = Color.FromArgb(Byte.MaxValue, 127, 128, 127)
            Dim Color7 As Color = Color.FromArgb(Byte.MaxValue, 127, 127, 128)
            Dim Color8 As Color = Color.FromArgb(Byte.MaxValue, 127, 127, 127)
            If SystemColors.AppWorkspace.ToArgb = Color1.ToArgb Or _
               SystemColors.AppWorkspace.ToArgb = Color2.ToArgb Or _
               SystemColors.AppWorkspace.ToArgb = Color3.ToArgb Or _
               SystemColors.AppWorkspace.ToArgb = Color4.ToArgb Or _
               SystemColors.AppWorkspace.ToArgb = Color5.ToArgb Or _
               SystemColors.AppWorkspace.ToArgb = Color6.ToArgb Or _
               SystemColors.AppWorkspace.ToArgb = Color7.ToArgb Or _
               SystemColors.AppWorkspace.ToArgb = Color8.ToArgb Then
                Workspace.BackColor = Color.FromArgb(Byte.MaxValue, 100, 100, 100)
            End If
        End Set
    End Property

    Public Property RightPanControl() As HScrollBar
        Get
        End Get
        Set(ByVal RightPanIn As HScrollBar)
            RightPan = RightPanIn
        End Set
    End Property

    Public Property DownPanControl() As VScrollBar
        Get
        End Get
        Set(ByVal DownPanIn As VScrollBar)
            DownPan = DownPanIn
        End Set
    End Property

    Public Property CanvasBitmap() As Bitmap
        Get
        End Get
        Set(ByVal CanvasBMPIn As Bitmap)
            CanvasBMP = CanvasBMPIn
        End Set
    End Property

    Public Property BufferGraphics() As Graphics
        Get
            ' Lets callers draw over the visible canvas in the buffer; Clear wipes those drawings.
            Return BufferGO
        End Get
        Set(ByVal BufferGOIn As Graphics)
            'Placeholder
        End Set
    End Property

    Public Property BufferBitmap() As Bitmap
        Get
            Return BufferBMP
        End Get
        Set(ByVal BufferBMPIn As Bitmap)
            'Placeholder
        End Set
    End Property

#End Region

End Module
