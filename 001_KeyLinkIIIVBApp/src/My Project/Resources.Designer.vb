Namespace My.Resources
    'A strongly-typed resource module for looking up the bitmaps in Resources.resx.
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("KeyLinkIIIVBApp.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property devBar() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("devBar", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property devDevice() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("devDevice", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property devKey() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("devKey", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property devNoReader() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("devNoReader", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property devPlug() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("devPlug", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property devReader() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("devReader", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property devToken() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("devToken", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Sidebar() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Sidebar", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
