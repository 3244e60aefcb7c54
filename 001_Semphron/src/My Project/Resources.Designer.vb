Namespace My.Resources

    ''' <summary>
    ''' The images in My Project/Resources.resx: blank placeholders, each of its own size so that
    ''' they can be told apart.
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("Semphron.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property world_icon As Icon
            Get
                Return CType(ResourceManager.GetObject("world_icon"), Icon)
            End Get
        End Property

        Friend ReadOnly Property back_1 As Bitmap
            Get
                Return CType(ResourceManager.GetObject("back_1"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property back_2 As Bitmap
            Get
                Return CType(ResourceManager.GetObject("back_2"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property back_3 As Bitmap
            Get
                Return CType(ResourceManager.GetObject("back_3"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property forward_1 As Bitmap
            Get
                Return CType(ResourceManager.GetObject("forward_1"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property forward_2 As Bitmap
            Get
                Return CType(ResourceManager.GetObject("forward_2"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property forward_3 As Bitmap
            Get
                Return CType(ResourceManager.GetObject("forward_3"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property stop_1 As Bitmap
            Get
                Return CType(ResourceManager.GetObject("stop_1"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property stop_2 As Bitmap
            Get
                Return CType(ResourceManager.GetObject("stop_2"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property refresh_1 As Bitmap
            Get
                Return CType(ResourceManager.GetObject("refresh_1"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property refresh_2 As Bitmap
            Get
                Return CType(ResourceManager.GetObject("refresh_2"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property homepage_1 As Bitmap
            Get
                Return CType(ResourceManager.GetObject("homepage_1"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property homepage_2 As Bitmap
            Get
                Return CType(ResourceManager.GetObject("homepage_2"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bookmarks_2 As Bitmap
            Get
                Return CType(ResourceManager.GetObject("bookmarks_2"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property prefsActs_2 As Bitmap
            Get
                Return CType(ResourceManager.GetObject("prefsActs_2"), Bitmap)
            End Get
        End Property

    End Module

End Namespace
