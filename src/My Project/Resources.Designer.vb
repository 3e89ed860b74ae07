Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("VAPORBOT2020_GIF_Tool.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property favicon() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("favicon"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Lanrenex() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Lanrenex"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Zero_Two_Desktop_01() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Zero_Two_Desktop_01"), System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
