Namespace My.Resources

    ''' <summary>
    ''' The images in My Project/Resources.resx: blank placeholders.
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("Advantage_Browser.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property GoHome As Bitmap
            Get
                Return CType(ResourceManager.GetObject("GoHome"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refresh As Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refresh"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GoForward As Bitmap
            Get
                Return CType(ResourceManager.GetObject("GoForward"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GoBack As Bitmap
            Get
                Return CType(ResourceManager.GetObject("GoBack"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property newTab As Bitmap
            Get
                Return CType(ResourceManager.GetObject("newTab"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Settings As Bitmap
            Get
                Return CType(ResourceManager.GetObject("Settings"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property world_icon As Bitmap
            Get
                Return CType(ResourceManager.GetObject("world_icon"), Bitmap)
            End Get
        End Property

    End Module

End Namespace
