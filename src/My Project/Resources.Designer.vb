Namespace My.Resources

    'Module des ressources du projet (My Project\Resources.resx).
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("dormero.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property ajax_loader() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ajax_loader"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
