' Stand-in for the Windows Media Player ActiveX control (AxWMPLib and WMPLib), which doesn't exist
' here. It plays silently: the position runs with the clock while playing, the duration is read from
' the file through TagLibSharp, and PlayStateChange is raised as the real control raises it, the end
' of the media included. Only the members that the program calls, under their real names.
Imports System.ComponentModel
Imports WMPLib

Namespace WMPLib
    ''' <summary>
    ''' Only six states are defined here, while the real WMPLib enumeration also has 4 to 7 (scan
    ''' forward, scan reverse, buffering, waiting) and 10 to 12 (ready, reconnecting, last), so this
    ''' stub never reports those states.
    ''' </summary>
    Public Enum WMPPlayState
        wmppsUndefined = 0
        wmppsStopped = 1
        wmppsPaused = 2
        wmppsPlaying = 3
        wmppsMediaEnded = 8
        wmppsTransitioning = 9
    End Enum

    Public Class IWMPMedia
        Public ReadOnly duration As Double

        Friend Sub New(ByVal Seconds As Double)
            duration = Seconds
        End Sub
    End Class

    Public Class IWMPSettings
        Public Property volume As Integer = 50
    End Class

    Public Class IWMPControls
        Private ReadOnly mPlayer As AxWMPLib.AxWindowsMediaPlayer

        Friend Sub New(ByVal Player As AxWMPLib.AxWindowsMediaPlayer)
            mPlayer = Player
        End Sub

        Public Sub play()
            If mPlayer.currentMedia IsNot Nothing AndAlso mPlayer.playState <> WMPPlayState.wmppsPlaying Then
                mPlayer.SetState(WMPPlayState.wmppsPlaying)
            End If
        End Sub

        Public Sub pause()
            If mPlayer.playState = WMPPlayState.wmppsPlaying Then mPlayer.SetState(WMPPlayState.wmppsPaused)
        End Sub

        Public Sub [stop]()
            If mPlayer.playState = WMPPlayState.wmppsPlaying OrElse mPlayer.playState = WMPPlayState.wmppsPaused Then
                mPlayer.SetState(WMPPlayState.wmppsStopped)
            End If
            currentPosition = 0
        End Sub

        Public Property currentPosition As Double
            Get
                Return mPlayer.Position
            End Get
            Set(ByVal value As Double)
                mPlayer.Position = value
            End Set
        End Property
    End Class
End Namespace

Namespace AxWMPLib
    Public Class _WMPOCXEvents_PlayStateChangeEvent
        Public newState As Integer

        Public Sub New(ByVal newState As Integer)
            Me.newState = newState
        End Sub
    End Class

    Public Delegate Sub _WMPOCXEvents_PlayStateChangeEventHandler(ByVal sender As Object, ByVal e As _WMPOCXEvents_PlayStateChangeEvent)

    Public Class AxWindowsMediaPlayer
        Inherits Control
        Implements ISupportInitialize

        Public Event PlayStateChange As _WMPOCXEvents_PlayStateChangeEventHandler

        ''' <summary>
        ''' In this stub OcxState is a plain property that nothing reads, unlike AxHost, where it
        ''' carries the ActiveX control's persisted state and is applied to the control.
        ''' </summary>
        Public Property OcxState As AxHost.State
        Public ReadOnly Property settings As New IWMPSettings
        Public ReadOnly Property Ctlcontrols As IWMPControls
        Public ReadOnly Property currentMedia As IWMPMedia
        Public ReadOnly Property playState As WMPPlayState

        Private mURL As String = ""
        Private StartPosition As Double
        Private ReadOnly Clock As New Stopwatch
        Private WithEvents EndTimer As New Timer With {.Interval = 100}

        Public Sub New()
            _Ctlcontrols = New IWMPControls(Me)
        End Sub

        ''' <summary>
        ''' Opening a file starts it playing, as the real control does with autoStart on.
        ''' </summary>
        Public Property URL As String
            Get
                Return mURL
            End Get
            Set(ByVal value As String)
                mURL = value
                _currentMedia = New IWMPMedia(ReadDuration(value))
                Position = 0
                SetState(WMPPlayState.wmppsTransitioning)
                Ctlcontrols.play()
            End Set
        End Property

        Private Shared Function ReadDuration(ByVal Filename As String) As Double
            Try
                Using f As TagLib.File = TagLib.File.Create(Filename)
                    Return f.Properties.Duration.TotalSeconds
                End Using
            Catch ex As Exception
                Return 0
            End Try
        End Function

        Friend Property Position As Double
            Get
                Return StartPosition + Clock.Elapsed.TotalSeconds
            End Get
            Set(ByVal value As Double)
                StartPosition = value
                Clock.Reset()
                If _playState = WMPPlayState.wmppsPlaying Then Clock.Start()
            End Set
        End Property

        Friend Sub SetState(ByVal NewState As WMPPlayState)
            StartPosition = Position
            Clock.Reset()
            _playState = NewState
            If NewState = WMPPlayState.wmppsPlaying Then Clock.Start()
            EndTimer.Enabled = (NewState = WMPPlayState.wmppsPlaying)
            RaiseEvent PlayStateChange(Me, New _WMPOCXEvents_PlayStateChangeEvent(NewState))
        End Sub

        Private Sub EndTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles EndTimer.Tick
            If Position < currentMedia.duration Then Exit Sub
            SetState(WMPPlayState.wmppsMediaEnded)
            ' A handler that opened the next file has already moved on.
            If _playState = WMPPlayState.wmppsMediaEnded Then
                Position = 0
                SetState(WMPPlayState.wmppsStopped)
            End If
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then EndTimer.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
