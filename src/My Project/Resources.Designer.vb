Namespace My.Resources

    ''' <summary>
    ''' The project's typed resources, read from My Project\Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("FSXAudioplayer.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Cover2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Cover2"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
