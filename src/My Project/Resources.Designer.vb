Namespace My.Resources

    ''' <summary>
    ''' The program's resources: the splash picture and the shutter sound.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("MHFTS3.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property MHFTS3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MHFTS3"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property shutter() As System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("shutter")
            End Get
        End Property
    End Module
End Namespace
