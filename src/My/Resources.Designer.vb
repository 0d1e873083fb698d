Namespace My.Resources

    ''' <summary>
    ''' The project's own resources (My Project\Resources.resx).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("QUARORIO.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property J301() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("J301"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
