' Stand-in for Windows Media Player's type library (WMPLib): the playlist, media and state types
' that the player control below hands out. There is no COM here; nothing is decoded or heard.
Namespace WMPLib

    Public Enum WMPPlayState
        wmppsUndefined = 0
        wmppsStopped = 1
        wmppsPaused = 2
        wmppsPlaying = 3
        wmppsScanForward = 4
        wmppsScanReverse = 5
        wmppsBuffering = 6
        wmppsWaiting = 7
        wmppsMediaEnded = 8
        wmppsTransitioning = 9
        wmppsReady = 10
        wmppsReconnecting = 11
    End Enum

    Public Interface IWMPMedia
        ReadOnly Property name As String
        ReadOnly Property sourceURL As String
    End Interface

    Public Interface IWMPPlaylist
        Sub appendItem(pIWMPMedia As IWMPMedia)
        ReadOnly Property count As Integer
        ReadOnly Property Item(lIndex As Integer) As IWMPMedia
    End Interface

    Friend Class Media
        Implements IWMPMedia
        Private ReadOnly _url As String

        Public Sub New(url As String)
            _url = url
        End Sub

        Public ReadOnly Property name As String Implements IWMPMedia.name
            Get
                Return Path.GetFileNameWithoutExtension(_url.Replace("\"c, "/"c))
            End Get
        End Property

        Public ReadOnly Property sourceURL As String Implements IWMPMedia.sourceURL
            Get
                Return _url
            End Get
        End Property
    End Class

    Friend Class Playlist
        Implements IWMPPlaylist
        Private ReadOnly _items As New List(Of IWMPMedia)

        Public Sub appendItem(pIWMPMedia As IWMPMedia) Implements IWMPPlaylist.appendItem
            _items.Add(pIWMPMedia)
        End Sub

        Public ReadOnly Property count As Integer Implements IWMPPlaylist.count
            Get
                Return _items.Count
            End Get
        End Property

        Public ReadOnly Property Item(lIndex As Integer) As IWMPMedia Implements IWMPPlaylist.Item
            Get
                Return _items(lIndex)
            End Get
        End Property
    End Class

    ''' <summary>The player's settings object: volume, autoStart and the Loop and shuffle modes.</summary>
    Public Class IWMPSettings
        Private _volume As Integer = 50
        Friend LoopMode As Boolean
        Friend Shuffle As Boolean
        Friend Event ShuffleChanged()

        Public Property autoStart As Boolean = True

        Public Property volume As Integer
            Get
                Return _volume
            End Get
            Set(value As Integer)
                _volume = Math.Max(0, Math.Min(100, value))
            End Set
        End Property

        Public Sub setMode(bstrMode As String, varfMode As Boolean)
            ' Only "loop" and "shuffle" do anything in this stub. Other modes that the real
            ' settings object takes, such as "autoRewind" and "showFrame", are ignored without any
            ' error.
            Select Case bstrMode.ToLowerInvariant()
                Case "loop"
                    LoopMode = varfMode
                Case "shuffle"
                    Shuffle = varfMode
                    RaiseEvent ShuffleChanged()
            End Select
        End Sub
    End Class

    ''' <summary>The player's transport controls; each call goes to the player that owns them.</summary>
    Public Class IWMPControls
        Private ReadOnly _player As AxWMPLib.AxWindowsMediaPlayer

        Friend Sub New(player As AxWMPLib.AxWindowsMediaPlayer)
            _player = player
        End Sub

        Public Sub play()
            _player.Play()
        End Sub

        Public Sub pause()
            _player.Pause()
        End Sub

        Public Sub [stop]()
            _player.StopPlaying()
        End Sub

        Public Sub [next]()
            _player.StepBy(1)
        End Sub

        Public Sub previous()
            _player.StepBy(-1)
        End Sub
    End Class

End Namespace
