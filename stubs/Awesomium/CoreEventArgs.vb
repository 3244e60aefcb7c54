' Stand-in for the event arguments of Awesomium.Core, which no registry serves: only the members
' that the browsers call.
Namespace Core

    Public Class UrlEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>
    ''' The stand-in shows every page in a single main frame.
    ''' </summary>
    Public Class FrameEventArgs
        Inherits EventArgs

        ReadOnly Property IsMainFrame As Boolean = True
    End Class

    Public Class LoadingFrameEventArgs
        Inherits FrameEventArgs
    End Class

    Public Class LoadingFrameFailedEventArgs
        Inherits FrameEventArgs
    End Class

    Public Class ContextMenuInfo
        ReadOnly Property MouseX As Integer
        ReadOnly Property MouseY As Integer

        Sub New(ByVal x As Integer, ByVal y As Integer)
            MouseX = x
            MouseY = y
        End Sub
    End Class

    Public Class ContextMenuEventArgs
        Inherits EventArgs

        ReadOnly Property Info As ContextMenuInfo

        Sub New(ByVal menuInfo As ContextMenuInfo)
            Info = menuInfo
        End Sub
    End Class

    Public Class ShowCreatedWebViewEventArgs
        Inherits EventArgs

        ReadOnly Property TargetURL As Uri
        Property Cancel As Boolean = False

        Sub New(ByVal target As Uri)
            TargetURL = target
        End Sub
    End Class

End Namespace
