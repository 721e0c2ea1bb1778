' Stand-in for Windows Media Player's ActiveX control (AxWMPLib.AxWindowsMediaPlayer). It has no
' sound device: nothing is heard, but it keeps the current list, item, mode, volume and play state
' as the control does, plays an item for the length its file gives, raises PlayStateChange as the
' control does, and prints one line per change of state so that a person running the program reads
' what plays.
Imports System.Diagnostics
Imports System.ComponentModel
Imports System.Windows.Forms
Imports WMPLib

Namespace AxWMPLib

    Public Class _WMPOCXEvents_PlayStateChangeEvent
        Public newState As Integer

        Public Sub New(newState As Integer)
            Me.newState = newState
        End Sub
    End Class

    Public Delegate Sub _WMPOCXEvents_PlayStateChangeEventHandler(sender As Object, e As _WMPOCXEvents_PlayStateChangeEvent)

    Public Class AxWindowsMediaPlayer
        Inherits Control
        Implements ISupportInitialize

        ' Events are posted through a hidden control made on the players' thread, so a handler runs
        ' later from that thread's message loop, as an ActiveX event does, and never inside the caller.
        <ThreadStatic> Private Shared _poster As Control
        Private ReadOnly _events As Control
        Private ReadOnly _settings As New IWMPSettings
        Private ReadOnly _controls As IWMPControls
        Private _list As IWMPPlaylist = New Playlist
        Private _order As New List(Of Integer)
        Private _position As Integer
        Private _state As WMPPlayState = WMPPlayState.wmppsUndefined
        Private Shared ReadOnly _random As New Random
        ' The playing item ends when this timer ticks; a paused item keeps the milliseconds left.
        Private WithEvents _endTimer As New Timer
        Private ReadOnly _clock As New Stopwatch
        Private _left As Integer

        Public Event PlayStateChange As _WMPOCXEvents_PlayStateChangeEventHandler

        Public Sub New()
            _controls = New IWMPControls(Me)
            AddHandler _settings.ShuffleChanged, AddressOf BuildOrder
            If _poster Is Nothing Then
                _poster = New Control
                _poster.CreateControl()
                Dim created As IntPtr = _poster.Handle
            End If
            _events = _poster
        End Sub

        Public Property OcxState As AxHost.State

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public ReadOnly Property settings As IWMPSettings
            Get
                Return _settings
            End Get
        End Property

        Public ReadOnly Property Ctlcontrols As IWMPControls
            Get
                Return _controls
            End Get
        End Property

        Public ReadOnly Property playState As WMPPlayState
            Get
                Return _state
            End Get
        End Property

        ''' <summary>Setting it makes that one file the current list.</summary>
        Public Property URL As String
            Get
                Return If(currentMedia Is Nothing, "", currentMedia.sourceURL)
            End Get
            Set(value As String)
                Dim single_item As New Playlist
                If Not String.IsNullOrEmpty(value) Then single_item.appendItem(New Media(value))
                currentPlaylist = single_item
            End Set
        End Property

        Public Property currentPlaylist As IWMPPlaylist
            Get
                Return _list
            End Get
            Set(value As IWMPPlaylist)
                StopPlaying()
                _list = value
                _order.Clear()
                _position = 0
                BuildOrder()
                If _settings.autoStart AndAlso _list.count > 0 Then Play()
            End Set
        End Property

        Public ReadOnly Property currentMedia As IWMPMedia
            Get
                If _position >= _order.Count Then Return Nothing
                Return _list.Item(_order(_position))
            End Get
        End Property

        Public Function newPlaylist(bstrName As String, bstrURL As String) As IWMPPlaylist
            Return New Playlist
        End Function

        Public Function newMedia(bstrURL As String) As IWMPMedia
            Return New Media(bstrURL)
        End Function

        ' The order in which next and previous walk the list: as it stands, or shuffled while
        ' shuffle is on. The current item stays current.
        Private Sub BuildOrder()
            Dim current As Integer = If(_position < _order.Count, _order(_position), 0)
            _order = New List(Of Integer)
            For i As Integer = 0 To _list.count - 1
                _order.Insert(If(_settings.Shuffle, _random.Next(_order.Count + 1), _order.Count), i)
            Next
            _position = Math.Max(0, _order.IndexOf(current))
        End Sub

        Friend Sub Play()
            Dim media As IWMPMedia = currentMedia
            If media Is Nothing OrElse _state = WMPPlayState.wmppsPlaying Then Return
            If Not File.Exists(media.sourceURL) Then
                Console.Error.WriteLine(Name & ": file not found: " & media.sourceURL)
                Return
            End If
            SetState(WMPPlayState.wmppsPlaying)
            Dim length As Integer = If(_left > 0, _left, MediaLength.Milliseconds(media.sourceURL))
            If length > 0 Then
                _endTimer.Interval = length
                _endTimer.Start()
                _clock.Restart()
            End If
        End Sub

        Friend Sub Pause()
            If _state <> WMPPlayState.wmppsPlaying Then Return
            If _endTimer.Enabled Then _left = Math.Max(1, _endTimer.Interval - CInt(_clock.ElapsedMilliseconds))
            _endTimer.Stop()
            SetState(WMPPlayState.wmppsPaused)
        End Sub

        Friend Sub StopPlaying()
            _endTimer.Stop()
            _left = 0
            If _state = WMPPlayState.wmppsPlaying OrElse _state = WMPPlayState.wmppsPaused OrElse (_state = WMPPlayState.wmppsUndefined AndAlso currentMedia IsNot Nothing) Then
                SetState(WMPPlayState.wmppsStopped)
            End If
        End Sub

        ' Moves through the current list: round from end to start while Loop is on, else it stops
        ' at the ends. A player that was playing plays the new item.
        Friend Sub StepBy(direction As Integer)
            If _order.Count = 0 Then Return
            Dim target As Integer = _position + direction
            If target < 0 OrElse target >= _order.Count Then
                If Not _settings.LoopMode Then Return
                target = (target + _order.Count) Mod _order.Count
            End If
            Dim wasPlaying As Boolean = _state = WMPPlayState.wmppsPlaying
            If wasPlaying Then SetState(WMPPlayState.wmppsTransitioning)
            _endTimer.Stop()
            _left = 0
            _position = target
            If wasPlaying Then Play()
        End Sub

        ' The item has played to its end: the next one of the order plays, and past the last the
        ' list starts over while Loop is on; without Loop the player stops there.
        Private Sub ItemEnded(sender As Object, e As EventArgs) Handles _endTimer.Tick
            _endTimer.Stop()
            _left = 0
            SetState(WMPPlayState.wmppsMediaEnded)
            If _position + 1 < _order.Count OrElse _settings.LoopMode Then
                SetState(WMPPlayState.wmppsTransitioning)
                _position = (_position + 1) Mod _order.Count
                Play()
            Else
                SetState(WMPPlayState.wmppsStopped)
            End If
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _endTimer.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Private Sub SetState(state As WMPPlayState)
            _state = state
            Dim media As IWMPMedia = currentMedia
            Console.WriteLine(Name & " " & state.ToString().Substring(5) & " " & If(media Is Nothing, "", Path.GetFileName(media.sourceURL.Replace("\"c, "/"c))) & " volume " & _settings.volume)
            _events.BeginInvoke(New Action(Sub() Raise(state)))
        End Sub

        ' As with an ActiveX event, an exception thrown by a handler does not come back to the
        ' player's caller: it is written on standard error.
        Private Sub Raise(state As WMPPlayState)
            Try
                RaiseEvent PlayStateChange(Me, New _WMPOCXEvents_PlayStateChangeEvent(state))
            Catch ex As Exception
                Console.Error.WriteLine(Name & ": PlayStateChange handler failed: " & ex.ToString())
            End Try
        End Sub
    End Class

End Namespace
