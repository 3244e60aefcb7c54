''' <summary>
''' A browser window like MainAppCopy, titled as private.
''' </summary>
Public Class PrivateWindow
    Inherits MainAppCopy

    Sub New()
        MyBase.New()
        Text = "Advantage Browser - Private Window"
    End Sub

End Class
