' Stand-in for PVS.MediaPlayer, a Media Foundation player library that the registry here does not
' serve. It plays and draws nothing: it keeps the source, the play state, the position, volume,
' speed and display settings, raises the player's events and is driven by the track bars it is
' handed. The length of a source is unknown to it, so the time left (ToStop) stays 0.
Namespace Global.PVS.MediaPlayer
    Public Enum StopReason
        AutoStop
        Finished
        UserStop
        [Error]
    End Enum

    Public Enum DisplayMode
        FixedAspect
    End Enum

    Public Enum TaskbarProgressMode
        Track
    End Enum

    Public Class Metadata
    End Class

    Public Class PositionEventArgs
        Inherits EventArgs

        Public ReadOnly Property ToStop As Long
    End Class

    Public Class EndedEventArgs
        Inherits EventArgs

        Friend Sub New(reason As StopReason)
            StopReason = reason
        End Sub

        Public ReadOnly Property StopReason As StopReason
    End Class

    Public Class PlayerEvents
        Public Event MediaPositionChanged As EventHandler(Of PositionEventArgs)
        Public Event MediaAudioVolumeChanged As EventHandler
        Public Event MediaEnded As EventHandler(Of EndedEventArgs)

        Friend Sub OnPositionChanged(player As Player)
            RaiseEvent MediaPositionChanged(player, New PositionEventArgs())
        End Sub

        Friend Sub OnAudioVolumeChanged(player As Player)
            RaiseEvent MediaAudioVolumeChanged(player, EventArgs.Empty)
        End Sub

        Friend Sub OnMediaEnded(player As Player, reason As StopReason)
            RaiseEvent MediaEnded(player, New EndedEventArgs(reason))
        End Sub
    End Class

    Public Class Player
        Private source As String
        Private _fullScreen As Boolean
        Private restoreState As FormWindowState
        Private restoreBorder As FormBorderStyle

        Public Sub New()
            Position = New Position(Me)
            Audio = New Audio(Me)
            Sliders = New Sliders(Me)
        End Sub

        ''' <summary>
        ''' Here this is always True, while the library reports whether Media Foundation is actually
        ''' present on the machine.
        ''' </summary>
        Public Shared ReadOnly Property MFPresent As Boolean = True
        Public Shared ReadOnly Property MFPresent_ResultString As String = "Present"

        Public ReadOnly Property Events As New PlayerEvents
        Public ReadOnly Property TaskbarProgress As New TaskbarProgress
        Public ReadOnly Property Display As New Display
        Public ReadOnly Property Speed As New Speed
        Public ReadOnly Property Has As New Has
        Public ReadOnly Property Position As Position
        Public ReadOnly Property Audio As Audio
        Public ReadOnly Property Sliders As Sliders
        Public Property Mute As Boolean
        Public ReadOnly Property Paused As Boolean
        Public ReadOnly Property LastError As Boolean
        Public ReadOnly Property LastErrorString As String = ""

        ''' <summary>
        ''' Takes an absolute address and plays it from the start; anything else sets LastError.
        ''' </summary>
        Public Sub Play(source As String)
            Dim address As Uri = Nothing
            _LastError = Not Uri.TryCreate(source, UriKind.Absolute, address)
            _LastErrorString = If(_LastError, "Not a media address: """ & source & """", "")
            If _LastError Then Return
            Me.source = source
            _Paused = False
            Position.MoveTo(0)
        End Sub

        Public Sub Pause()
            _Paused = True
        End Sub

        Public Sub [Resume]()
            _Paused = False
        End Sub

        Public Sub [Stop]()
            _Paused = False
            If source Is Nothing Then Return
            source = Nothing
            Events.OnMediaEnded(Me, StopReason.UserStop)
        End Sub

        ''' <summary>
        ''' Shows the display window's form without border over the whole screen, and back.
        ''' </summary>
        Public Property FullScreen As Boolean
            Get
                Return _fullScreen
            End Get
            Set(value As Boolean)
                If value = _fullScreen Then Return
                _fullScreen = value
                Dim form As Form = Display.Window?.FindForm()
                If form Is Nothing Then Return
                If value Then
                    restoreState = form.WindowState
                    restoreBorder = form.FormBorderStyle
                End If
                form.FormBorderStyle = If(value, FormBorderStyle.None, restoreBorder)
                form.WindowState = If(value, FormWindowState.Maximized, restoreState)
            End Set
        End Property
    End Class

    Public Class Position
        Private ReadOnly player As Player
        Private ticks As Long

        Friend Sub New(player As Player)
            Me.player = player
        End Sub

        Public ReadOnly Property FromStart As TimeSpan
            Get
                Return TimeSpan.FromTicks(ticks)
            End Get
        End Property

        Public Sub Skip(seconds As Integer)
            MoveTo(ticks + seconds * TimeSpan.TicksPerSecond)
        End Sub

        Friend Sub MoveTo(newTicks As Long)
            ticks = Math.Max(0, newTicks)
            player.Events.OnPositionChanged(player)
        End Sub
    End Class

    Public Class Audio
        Private ReadOnly player As Player
        Private _volume As Single = 1

        Friend Sub New(player As Player)
            Me.player = player
        End Sub

        ''' <summary>
        ''' From 0 to 1; a change raises MediaAudioVolumeChanged.
        ''' </summary>
        Public Property Volume As Single
            Get
                Return _volume
            End Get
            Set(value As Single)
                value = Math.Max(0, Math.Min(1, value))
                If value = _volume Then Return
                _volume = value
                player.Events.OnAudioVolumeChanged(player)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The volume bar runs from 0 to 100 and sets the volume; the position bar sets the position
    ''' in seconds.
    ''' </summary>
    Public Class Sliders
        Private ReadOnly player As Player
        Private _audioVolume As TrackBar

        Friend Sub New(player As Player)
            Me.player = player
            Position = New PositionSlider(player)
        End Sub

        Public ReadOnly Property Position As PositionSlider

        Public Property AudioVolume As TrackBar
            Get
                Return _audioVolume
            End Get
            Set(value As TrackBar)
                _audioVolume = value
                value.Minimum = 0
                value.Maximum = 100
                value.Value = CInt(player.Audio.Volume * 100)
                AddHandler value.ValueChanged, Sub() player.Audio.Volume = value.Value / 100.0F
            End Set
        End Property

        ''' <summary>
        ''' The point over the thumb of the bar when it stands at value.
        ''' </summary>
        Public Function ValueToPoint(slider As TrackBar, value As Integer) As Point
            Dim range As Integer = Math.Max(1, slider.Maximum - slider.Minimum)
            Return New Point(8 + (slider.Width - 16) * (value - slider.Minimum) \ range, slider.Height \ 2)
        End Function
    End Class

    Public Class PositionSlider
        Private ReadOnly player As Player
        Private _trackBar As TrackBar

        Friend Sub New(player As Player)
            Me.player = player
        End Sub

        Public Property TrackBar As TrackBar
            Get
                Return _trackBar
            End Get
            Set(value As TrackBar)
                _trackBar = value
                AddHandler value.ValueChanged, Sub() player.Position.MoveTo(value.Value * TimeSpan.TicksPerSecond)
            End Set
        End Property
    End Class

    Public Class Display
        Public Property Wall As Boolean
        Public Property Mode As DisplayMode
        Public Property Window As Control
    End Class

    Public Class TaskbarProgress
        Public Property Mode As TaskbarProgressMode
    End Class

    Public Class Speed
        Public Property Rate As Single = 1
    End Class

    Public Class Has
        Public ReadOnly Property AudioOnly As Boolean
    End Class

    ''' <summary>
    ''' Shows a short text as a tip at a point of a control; Text is the last one shown.
    ''' </summary>
    Public Class InfoLabel
        Private ReadOnly tip As New ToolTip

        Public Property RoundedCorners As Boolean
        Public Property FontSize As Single
        Public Property TextMargin As Padding
        Public Property AlignOffset As Point
        Public ReadOnly Property Text As String

        Public Sub Show(text As String, control As Control, location As Point)
            _Text = text
            tip.Show(text, control, location.X + AlignOffset.X, location.Y + AlignOffset.Y, 1500)
        End Sub
    End Class
End Namespace
