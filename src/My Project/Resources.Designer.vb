Namespace My.Resources

    '''<summary>The program's resources, read through a ResourceManager.</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("avcoverartist.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property owl_eye_the_archivist_300dpi() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("owl_eye_the_archivist_300dpi"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
