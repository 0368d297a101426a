' Stand-in for AxWMPLib.AxWindowsMediaPlayer and the WMPLib types it hands out (the Windows Media
' Player ActiveX control and its interop library), which can't be had here. Used by frmHedCam.
' Only the members the program calls: URL, currentMedia.duration, Ctlcontrols.currentPosition,
' play, pause and stop, settings.volume, OcxState, BeginInit/EndInit and the events
' PlayStateChange, MediaError and PositionChange. It shows no picture: a play clock (a timer)
' runs over the video's real duration, read with ffprobe, and raises the state changes
' (1 stopped, 2 paused, 3 playing, 8 media ended). A click on the control plays or pauses.
Imports System.ComponentModel
Imports System.Globalization
Imports WMPLib

Namespace WMPLib

    Public Interface IWMPMedia
        ReadOnly Property duration As Double
    End Interface

    Public Interface IWMPControls
        Property currentPosition As Double
        Sub play()
        Sub pause()
        Sub [stop]()
    End Interface

    Public Interface IWMPSettings
        Property volume As Integer
    End Interface

End Namespace

Namespace AxWMPLib

    Public Class _WMPOCXEvents_PlayStateChangeEvent
        Public newState As Integer
        Public Sub New(ByVal newState As Integer)
            Me.newState = newState
        End Sub
    End Class

    Public Class _WMPOCXEvents_MediaErrorEvent
        Public pMediaObject As Object
        Public Sub New(ByVal pMediaObject As Object)
            Me.pMediaObject = pMediaObject
        End Sub
    End Class

    Public Class _WMPOCXEvents_PositionChangeEvent
        Public oldPosition As Double
        Public newPosition As Double
        Public Sub New(ByVal oldPosition As Double, ByVal newPosition As Double)
            Me.oldPosition = oldPosition
            Me.newPosition = newPosition
        End Sub
    End Class

    Public Class AxWindowsMediaPlayer
        Inherits Control
        Implements ISupportInitialize, IWMPMedia, IWMPControls, IWMPSettings

        Public Event PlayStateChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_PlayStateChangeEvent)
        Public Event MediaError(ByVal sender As Object, ByVal e As _WMPOCXEvents_MediaErrorEvent)
        Public Event PositionChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_PositionChangeEvent)

        Private m_URL As String = ""
        Private m_duration As Double
        Private m_volume As Integer = 50
        Private state As Integer
        ' The position is the one at which the clock last started or stopped, plus the clock's
        ' time while playing.
        Private startPosition As Double
        Private clock As New Stopwatch
        Private WithEvents tmrClock As New Timer With {.Interval = 100}

        ' The designer hands the control's saved state here; there is nothing to keep.
        Public Property OcxState As AxHost.State

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>
        ''' Opens the video and starts playing it, as the player does by default. A file whose
        ''' duration ffprobe can't read raises MediaError.
        ''' </summary>
        Public Property URL As String
            Get
                Return m_URL
            End Get
            Set(ByVal value As String)
                [stop]()
                m_URL = value
                m_duration = 0
                Try
                    Dim ps As New Process
                    ps.StartInfo.FileName = "ffprobe"
                    ps.StartInfo.Arguments = "-v error -show_entries format=duration -of csv=p=0 """ & value.Replace("\", IO.Path.DirectorySeparatorChar) & """"
                    ps.StartInfo.UseShellExecute = False
                    ps.StartInfo.RedirectStandardOutput = True
                    ps.Start()
                    Dim output As String = ps.StandardOutput.ReadToEnd()
                    ps.WaitForExit()
                    m_duration = Double.Parse(output.Trim, CultureInfo.InvariantCulture)
                Catch ex As Exception
                    RaiseEvent MediaError(Me, New _WMPOCXEvents_MediaErrorEvent(Nothing))
                    Exit Property
                End Try
                play()
            End Set
        End Property

        Public ReadOnly Property currentMedia As IWMPMedia
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Ctlcontrols As IWMPControls
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property settings As IWMPSettings
            Get
                Return Me
            End Get
        End Property

        Private ReadOnly Property duration As Double Implements IWMPMedia.duration
            Get
                Return m_duration
            End Get
        End Property

        Private Property volume As Integer Implements IWMPSettings.volume
            Get
                Return m_volume
            End Get
            Set(ByVal value As Integer)
                m_volume = value
            End Set
        End Property

        ''' <summary>
        ''' Seconds from the start of the video. Setting it moves there and raises PositionChange.
        ''' </summary>
        Private Property currentPosition As Double Implements IWMPControls.currentPosition
            Get
                Return startPosition + clock.Elapsed.TotalSeconds
            End Get
            Set(ByVal value As Double)
                Dim oldPosition As Double = currentPosition
                startPosition = value
                If clock.IsRunning Then clock.Restart() Else clock.Reset()
                Invalidate()
                RaiseEvent PositionChange(Me, New _WMPOCXEvents_PositionChangeEvent(oldPosition, value))
            End Set
        End Property

        Private Sub play() Implements IWMPControls.play
            If m_duration = 0 Then Exit Sub
            clock.Start()
            tmrClock.Enabled = True
            setState(3)
        End Sub

        Private Sub pause() Implements IWMPControls.pause
            If m_duration = 0 Then Exit Sub
            startPosition = currentPosition
            clock.Reset()
            tmrClock.Enabled = False
            setState(2)
        End Sub

        Private Sub [stop]() Implements IWMPControls.stop
            If m_duration = 0 Then Exit Sub
            startPosition = 0
            clock.Reset()
            tmrClock.Enabled = False
            setState(1)
        End Sub

        Private Sub setState(ByVal newState As Integer)
            state = newState
            Invalidate()
            RaiseEvent PlayStateChange(Me, New _WMPOCXEvents_PlayStateChangeEvent(newState))
        End Sub

        ''' <summary>
        ''' At the end of the video the player reports media ended, then stopped at the start.
        ''' </summary>
        Private Sub tmrClock_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrClock.Tick
            If currentPosition >= m_duration Then
                startPosition = 0
                clock.Reset()
                tmrClock.Enabled = False
                setState(8)
                setState(1)
            Else
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            If state = 3 Then pause() Else play()
        End Sub

        ''' <summary>
        ''' Shows the video's name, the play state and the position over the duration.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.Clear(Color.Black)
            Dim text As String = m_URL.Substring(m_URL.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1) & vbCrLf & _
                                 Choose(state + 1, "", "Stopped", "Paused", "Playing", "", "", "", "", "", "Media ended") & "  " & _
                                 TimeSpan.FromSeconds(Math.Floor(Math.Min(currentPosition, m_duration))).ToString & " / " & _
                                 TimeSpan.FromSeconds(Math.Floor(m_duration)).ToString
            e.Graphics.DrawString(text, Font, Brushes.White, 4, 4)
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then tmrClock.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
