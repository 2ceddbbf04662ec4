' STAND-IN for the Windows Media Player ActiveX control (a device this machine can't host). It
' plays no sound: it only goes through the play states, so the program's code around it runs.
' Only the members the program calls are here.

''' <summary>The player control: URL, Ctlcontrols.play/stop, playState and PlayStateChange.</summary>
Public Class AxWindowsMediaPlayer
    Inherits Control

    Public Event PlayStateChange As _WMPOCXEvents_PlayStateChangeEventHandler

    Private WithEvents ending As New Timer With {.Interval = 1000}
    Private state As Integer

    ''' <summary>The media file to play.</summary>
    Public Property URL As String

    ''' <summary>Stopped 1, Playing 3, MediaEnded 8 (0 before anything was played).</summary>
    Public ReadOnly Property playState As Integer
        Get
            Return state
        End Get
    End Property

    Public ReadOnly Property Ctlcontrols As Controls
        Get
            Return New Controls(Me)
        End Get
    End Property

    Private Sub SetState(ByVal newState As Integer)
        state = newState
        RaiseEvent PlayStateChange(Me, New _WMPOCXEvents_PlayStateChangeEvent(newState))
    End Sub

    ' With no sound to play, the media ends a second after it starts.
    Private Sub ending_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles ending.Tick
        ending.Stop()
        SetState(8)
        SetState(1)
    End Sub

    ''' <summary>The play and stop buttons of the player.</summary>
    Public Class Controls
        Private ReadOnly player As AxWindowsMediaPlayer

        Friend Sub New(ByVal player As AxWindowsMediaPlayer)
            Me.player = player
        End Sub

        Public Sub play()
            player.SetState(3)
            player.ending.Start()
        End Sub

        Public Sub [stop]()
            player.ending.Stop()
            player.SetState(1)
        End Sub
    End Class
End Class

Public Delegate Sub _WMPOCXEvents_PlayStateChangeEventHandler(ByVal sender As Object, ByVal e As _WMPOCXEvents_PlayStateChangeEvent)

Public Class _WMPOCXEvents_PlayStateChangeEvent
    Public newState As Integer

    Public Sub New(ByVal newState As Integer)
        Me.newState = newState
    End Sub
End Class
