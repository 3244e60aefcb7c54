Namespace My.Resources

    ''' <summary>
    ''' The images in My Project/Resources.resx.
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("AlteNo.TWBP.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        ''' <summary>
        ''' The 400x150 image TWBPTabs shows in design mode; a blank placeholder.
        ''' </summary>
        Friend ReadOnly Property twbp As Bitmap
            Get
                Return CType(ResourceManager.GetObject("twbp"), Bitmap)
            End Get
        End Property

    End Module

End Namespace
