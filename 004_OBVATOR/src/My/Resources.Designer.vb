Namespace My.Resources

    '''<summary>
    '''  强类型资源类，用于查找本地化的字符串等。
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("OBVATOR.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property _2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property LeftAngle() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LeftAngle", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RightAngle() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RightAngle", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 键盘() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("键盘", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
