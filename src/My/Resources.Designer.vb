Namespace My.Resources

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("welritix.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property active() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("active"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property busy() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("busy"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property loading() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("loading"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tb() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("tb"), System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
