' Sets up and tears down the main form. The constructor clears both play flags, creates the media
' player control and every picture list empty, zeroes the counters and drag coordinates, and
' selects the line tool, all before InitializeComponent is called. Dispose releases the component
' container before the base form cleans up.
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub New()
        play = False
        play2 = False
        WinMP = New AxWMPLib.AxWindowsMediaPlayer()
        blah = New System.Collections.ArrayList()
        pict = New System.Collections.ArrayList()
        Pict2 = New System.Collections.ArrayList()
        Pict3 = New System.Collections.ArrayList()
        pict4 = New System.Collections.ArrayList()
        pict5 = New System.Collections.ArrayList()
        Pict6 = New System.Collections.ArrayList()
        Pict7 = New System.Collections.ArrayList()
        Pict8 = New System.Collections.ArrayList()
        Pict9 = New System.Collections.ArrayList()
        Pict10 = New System.Collections.ArrayList()
        Pict11 = New System.Collections.ArrayList()
        Pict12 = New System.Collections.ArrayList()
        Pict13 = New System.Collections.ArrayList()
        Pict14 = New System.Collections.ArrayList()
        Pict15 = New System.Collections.ArrayList()
        Pict16 = New System.Collections.ArrayList()
        Pict17 = New System.Collections.ArrayList()
        L = 0
        I = 0
        D = 0
        F = 0
        K = 0
        N = 0
        O = 0
        P = 0
        Q = 0
        R = 0
        S = 0
        T = 0
        U = 0
        V = 0
        W = 0
        A = 0
        B = 0
        Z = 0
        UseDefaultImage = True
        FrameCounter = 0
        ClearViewport = True
        X1 = 0
        Y1 = 0
        X2 = 0
        Y2 = 0
        ' Line stays the active tool until another is selected.
        SelectedTool = Tools.Line
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True, which is skipped when
        ' called from a finalizer.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs whether or not disposing is True, so the base form always cleans up.
        MyBase.Dispose(disposing)
    End Sub

End Class
