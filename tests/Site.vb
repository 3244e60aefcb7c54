Imports System.Net

''' <summary>
''' The pages the tests browse, served on http://localhost/ (port 80, where the browsers ask for
''' /favicon.ico). /slow.html answers after two seconds; /favicon.ico is a red square while
''' ServeFavicon is True, else a page, as some sites answer any address. Set as the proxy, it
''' answers for any host, so that no request leaves this machine.
''' </summary>
Module Site

    Property ServeFavicon As Boolean = True
    Private ReadOnly requests As New Concurrent.ConcurrentQueue(Of String)
    Private listener As HttpListener

    Function Url(ByVal path As String) As String
        If listener Is Nothing Then
            listener = New HttpListener
            listener.Prefixes.Add("http://*:80/")
            listener.Start()
            Dim serving As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
            serving.Start()
        End If
        Return "http://localhost/" & path
    End Function

    ''' <summary>
    ''' How often the address was asked for.
    ''' </summary>
    Function Requested(ByVal address As String) As Integer
        Return requests.Where(Function(p) p = address).Count()
    End Function

    ''' <summary>
    ''' Whether the image is the red square served as /favicon.ico.
    ''' </summary>
    Function IsServedFavicon(ByVal image As Image) As Boolean
        Return image IsNot Nothing AndAlso CType(image, Bitmap).GetPixel(8, 8).ToArgb() = Color.Red.ToArgb()
    End Function

    Private Sub Serve()
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Threading.ThreadPool.QueueUserWorkItem(Sub() Answer(context))
        Loop
    End Sub

    Private Sub Answer(ByVal context As HttpListenerContext)
        Dim path As String = context.Request.Url.AbsolutePath
        requests.Enqueue(context.Request.Url.AbsoluteUri)
        Dim body As Byte() = Nothing
        Select Case path
            Case "/one.html"
                body = Page("Page One", "<p>First page.</p><a href=""two.html"">Two</a><a href=""two.html?pop"" target=""_blank"">Pop</a>")
            Case "/two.html"
                body = Page("Page Two", "<p>Second page.</p>")
            Case "/slow.html"
                Threading.Thread.Sleep(2000)
                body = Page("Slow Page", "<p>At last.</p>")
            Case "/favicon.ico"
                body = If(ServeFavicon, RedSquare(), Page("No Icon", "<p>" & New String("-"c, 1000) & "</p>"))
        End Select
        If body Is Nothing Then
            context.Response.StatusCode = 404
            body = New Byte() {}
        End If
        Try
            context.Response.ContentLength64 = body.Length
            context.Response.OutputStream.Write(body, 0, body.Length)
            context.Response.Close()
        Catch ex As Exception
            ' The browser stopped the load.
        End Try
    End Sub

    Private Function Page(ByVal title As String, ByVal body As String) As Byte()
        Return Text.Encoding.UTF8.GetBytes("<html><head><title>" & title & "</title></head><body>" & body & "</body></html>")
    End Function

    Private Function RedSquare() As Byte()
        Using image As New Bitmap(16, 16), stream As New IO.MemoryStream
            Using g = Graphics.FromImage(image)
                g.Clear(Color.Red)
            End Using
            image.Save(stream, Imaging.ImageFormat.Png)
            Return stream.ToArray()
        End Using
    End Function

End Module
