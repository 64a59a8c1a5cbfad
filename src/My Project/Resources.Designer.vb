Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up the project's images and icon.
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("F0443.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property elmerex() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("elmerex"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property elmerex_logomark_l_clearspace() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("elmerex_logomark_l_clearspace"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property F0443_Rev11() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("F0443_Rev11"), System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
