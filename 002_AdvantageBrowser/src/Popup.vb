''' <summary>
''' The window a link opens when it asks for a new one and pop-ups are on.
''' </summary>
Public Class Popup
    Private TryCreateUri As Uri

    Public Sub Navigate(ByVal Address As String)
        ' As BrowserApp.Navigate: text that is no URI is ignored.
        If System.Uri.TryCreate(Address, UriKind.RelativeOrAbsolute, TryCreateUri) Then
            WebControl.Source = TryCreateUri
        End If
    End Sub

    Private Sub WebControl_DocumentReady(ByVal sender As Object, ByVal e As Awesomium.Core.UrlEventArgs) Handles WebControl.DocumentReady
        Text = WebControl.Title
    End Sub

End Class
