' Stand-in for Awesomium's WebControl, a whole web renderer that no registry serves. It loads a
' page through System.Net off the UI thread, keeps a browser's history, and shows the page plainly:
' its text, and its links as lines that can be pointed at and clicked. See README.md.
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Threading
Imports Awesomium.Core

Namespace Windows.Forms

    Public Class WebControl
        Inherits UserControl

        Event AddressChanged(ByVal sender As Object, ByVal e As UrlEventArgs)
        Event DocumentReady(ByVal sender As Object, ByVal e As UrlEventArgs)
        Event LoadingFrame(ByVal sender As Object, ByVal e As LoadingFrameEventArgs)
        Event LoadingFrameComplete(ByVal sender As Object, ByVal e As FrameEventArgs)
        Event LoadingFrameFailed(ByVal sender As Object, ByVal e As LoadingFrameFailedEventArgs)
        Event TargetURLChanged(ByVal sender As Object, ByVal e As UrlEventArgs)
        Event ShowContextMenu(ByVal sender As Object, ByVal e As ContextMenuEventArgs)
        Event ShowCreatedWebView(ByVal sender As Object, ByVal e As ShowCreatedWebViewEventArgs)

        Private Shared ReadOnly blank As New Uri("about:blank")
        Private Shared ReadOnly linkPattern As New Regex("<a\b([^>]*)>(.*?)</a\s*>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        Private Shared ReadOnly hrefPattern As New Regex("href\s*=\s*(?:""([^""]*)""|'([^']*)'|([^\s>]+))", RegexOptions.IgnoreCase)
        ''' <summary>
        ''' Only an anchor whose target is _blank asks for a new view here, unlike Awesomium, which
        ''' also raises ShowCreatedWebView when a page's script calls window.open.
        ''' </summary>
        Private Shared ReadOnly newWindowPattern As New Regex("target\s*=\s*[""']?_blank", RegexOptions.IgnoreCase)

        ''' <summary>
        ''' One shown line of the page: text, or a link when Link is set.
        ''' </summary>
        Private Class PageLine
            Public Text As String
            Public Link As Uri
            Public NewWindow As Boolean
        End Class

        Private ReadOnly uiThread As SynchronizationContext = New WindowsFormsSynchronizationContext()
        Private ReadOnly history As New List(Of Uri)
        Private historyIndex As Integer = -1
        Private lines As New List(Of PageLine)
        Private pointedLine As PageLine = Nothing
        Private loadNumber As Integer = 0
        Private request As WebRequest = Nothing

        Sub New(ByVal container As ComponentModel.IContainer)
            container.Add(Me)
            AutoScroll = True
            BackColor = Color.White
            DoubleBuffered = True
        End Sub

        ReadOnly Property Title As String = ""
        ReadOnly Property IsLoading As Boolean = False
        ReadOnly Property TargetURL As Uri = blank

        ReadOnly Property HasTargetURL As Boolean
            Get
                Return pointedLine IsNot Nothing
            End Get
        End Property

        ''' <summary>
        ''' The address shown; setting it loads that address as a new history entry.
        ''' </summary>
        Property Source As Uri
            Get
                Return If(historyIndex < 0, blank, history(historyIndex))
            End Get
            Set(value As Uri)
                ' Forward entries are dropped, and a blank page is replaced, as a browser does.
                If historyIndex >= 0 AndAlso history(historyIndex).Equals(blank) Then historyIndex -= 1
                history.RemoveRange(historyIndex + 1, history.Count - historyIndex - 1)
                history.Add(value)
                historyIndex += 1
                LoadSource()
            End Set
        End Property

        ReadOnly Property CanGoBack As Boolean
            Get
                Return historyIndex > 0
            End Get
        End Property

        ReadOnly Property CanGoForward As Boolean
            Get
                Return historyIndex < history.Count - 1
            End Get
        End Property

        Sub GoBack()
            If CanGoBack Then
                historyIndex -= 1
                LoadSource()
            End If
        End Sub

        Sub GoForward()
            If CanGoForward Then
                historyIndex += 1
                LoadSource()
            End If
        End Sub

        ''' <summary>
        ''' Loads the current address again; nothing is cached, so ignoreCache changes nothing.
        ''' </summary>
        Sub Reload(ByVal ignoreCache As Boolean)
            LoadSource()
        End Sub

        ''' <summary>
        ''' Ends the load under way; the page keeps what it showed before.
        ''' </summary>
        Sub [Stop]()
            If IsLoading Then
                Interlocked.Increment(loadNumber)
                request?.Abort()
                _IsLoading = False
                RaiseEvent LoadingFrameComplete(Me, New FrameEventArgs)
            End If
        End Sub

#Region "Loading"

        Private Sub LoadSource()
            [Stop]()
            Dim number As Integer = Interlocked.Increment(loadNumber)
            Dim address As Uri = Source
            _IsLoading = True
            uiThread.Post(Sub()
                              If number <> loadNumber Then Exit Sub
                              RaiseEvent LoadingFrame(Me, New LoadingFrameEventArgs)
                              RaiseEvent AddressChanged(Me, New UrlEventArgs)
                          End Sub, Nothing)

            Dim worker As New Thread(Sub()
                                         Dim html As String = Nothing
                                         Try
                                             html = If(address.Equals(blank), "", Fetch(address))
                                         Catch ex As Exception
                                         End Try
                                         uiThread.Post(Sub() Finish(number, address, html), Nothing)
                                     End Sub)
            worker.IsBackground = True
            worker.Start()
        End Sub

        Private Function Fetch(ByVal address As Uri) As String
            Dim response As WebResponse
            request = WebRequest.Create(address)
            Try
                response = request.GetResponse()
            Catch ex As WebException When ex.Response IsNot Nothing
                ' An error status still brings a page to show.
                response = ex.Response
            End Try
            Using response
                Return New IO.StreamReader(response.GetResponseStream()).ReadToEnd()
            End Using
        End Function

        ''' <summary>
        ''' Runs on the UI thread once the load is over; html is Nothing when it failed.
        ''' </summary>
        Private Sub Finish(ByVal number As Integer, ByVal address As Uri, ByVal html As String)
            If number <> loadNumber Then Exit Sub
            _IsLoading = False
            SetPointedLine(Nothing)

            If html Is Nothing Then
                _Title = address.ToString()
                lines = New List(Of PageLine) From {New PageLine With {.Text = "This page could not be loaded: " & address.ToString()}}
                ShowPage()
                RaiseEvent LoadingFrameFailed(Me, New LoadingFrameFailedEventArgs)
            Else
                ReadPage(html, address)
                ShowPage()
                RaiseEvent LoadingFrameComplete(Me, New FrameEventArgs)
                RaiseEvent DocumentReady(Me, New UrlEventArgs)
            End If
        End Sub

        ''' <summary>
        ''' Takes the title, the text and the links out of the HTML; a page without a title is
        ''' titled by its address.
        ''' </summary>
        Private Sub ReadPage(ByVal html As String, ByVal address As Uri)
            Dim titleMatch As Match = Regex.Match(html, "<title[^>]*>(.*?)</title\s*>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            _Title = If(titleMatch.Success, PlainText(titleMatch.Groups(1).Value), "")
            If _Title = "" And Not address.Equals(blank) Then _Title = address.ToString()

            ' Scripts and styles are cut out and never run or applied, unlike Awesomium, whose
            ' engine runs a page's JavaScript and lays the page out with its CSS.
            Dim body As String = Regex.Replace(html, "<(head|script|style)\b.*?</\1\s*>", "", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            lines = New List(Of PageLine)
            Dim position As Integer = 0

            For Each link As Match In linkPattern.Matches(body)
                AddText(body.Substring(position, link.Index - position))
                position = link.Index + link.Length

                Dim href As Match = hrefPattern.Match(link.Groups(1).Value)
                Dim target As Uri = Nothing
                If href.Success AndAlso Uri.TryCreate(address, WebUtility.HtmlDecode(href.Groups(1).Value & href.Groups(2).Value & href.Groups(3).Value), target) Then
                    Dim text As String = PlainText(link.Groups(2).Value)
                    lines.Add(New PageLine With {.Text = If(text = "", target.ToString(), text), .Link = target, .NewWindow = newWindowPattern.IsMatch(link.Groups(1).Value)})
                Else
                    AddText(link.Groups(2).Value)
                End If
            Next

            AddText(body.Substring(position))
        End Sub

        Private Sub AddText(ByVal fragment As String)
            ' Block elements start new lines.
            Dim text As String = Regex.Replace(fragment, "<(br|/?p|/?div|/?h\d|/?li|/?tr|/?title)\b[^>]*>", vbLf, RegexOptions.IgnoreCase)
            For Each line As String In text.Split(CChar(vbLf))
                line = PlainText(line)
                If line <> "" Then lines.Add(New PageLine With {.Text = line})
            Next
        End Sub

        Private Shared Function PlainText(ByVal html As String) As String
            Return Regex.Replace(WebUtility.HtmlDecode(Regex.Replace(html, "<[^>]*>", "")), "\s+", " ").Trim()
        End Function

#End Region

#Region "Showing the page"

        Private ReadOnly Property LineHeight As Integer
            Get
                Return Font.Height + 4
            End Get
        End Property

        Private Sub ShowPage()
            AutoScrollPosition = Point.Empty
            AutoScrollMinSize = New Size(0, lines.Count * LineHeight + 16)
            Invalidate()
        End Sub

        Private Function LineAt(ByVal location As Point) As PageLine
            Dim row As Integer = (location.Y - AutoScrollPosition.Y - 8) \ LineHeight
            If location.Y - AutoScrollPosition.Y < 8 Or row >= lines.Count Then Return Nothing
            Return lines(row)
        End Function

        Private Sub SetPointedLine(ByVal line As PageLine)
            If line Is pointedLine Then Exit Sub
            pointedLine = line
            _TargetURL = If(line Is Nothing, blank, line.Link)
            Cursor = If(line Is Nothing, Cursors.Default, Cursors.Hand)
            Invalidate()
            RaiseEvent TargetURLChanged(Me, New UrlEventArgs)
        End Sub

        Private Sub WebControl_MouseMove(sender As Object, e As MouseEventArgs) Handles MyBase.MouseMove
            Dim line As PageLine = LineAt(e.Location)
            SetPointedLine(If(line IsNot Nothing AndAlso line.Link IsNot Nothing, line, Nothing))
        End Sub

        Private Sub WebControl_MouseLeave(sender As Object, e As EventArgs) Handles MyBase.MouseLeave
            SetPointedLine(Nothing)
        End Sub

        Private Sub WebControl_MouseClick(sender As Object, e As MouseEventArgs) Handles MyBase.MouseClick
            If e.Button = MouseButtons.Right Then
                RaiseEvent ShowContextMenu(Me, New ContextMenuEventArgs(New ContextMenuInfo(e.X, e.Y)))
            ElseIf e.Button = MouseButtons.Left And pointedLine IsNot Nothing Then
                If pointedLine.NewWindow Then
                    RaiseEvent ShowCreatedWebView(Me, New ShowCreatedWebViewEventArgs(pointedLine.Link))
                Else
                    Source = pointedLine.Link
                End If
            End If
        End Sub

        ''' <summary>
        ''' The control shows no menu of its own: a right click only raises ShowContextMenu.
        ''' </summary>
        Protected Overrides Sub WndProc(ByRef m As Message)
            Const WM_CONTEXTMENU As Integer = &H7B
            If m.Msg <> WM_CONTEXTMENU Then MyBase.WndProc(m)
        End Sub

        Private Sub WebControl_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
            e.Graphics.TranslateTransform(AutoScrollPosition.X, AutoScrollPosition.Y)
            Using linkFont As New Font(Font, FontStyle.Underline)
                For row As Integer = 0 To lines.Count - 1
                    Dim line As PageLine = lines(row)
                    Dim colour As Color = If(line.Link Is Nothing, ForeColor, If(line Is pointedLine, Color.Purple, Color.Blue))
                    TextRenderer.DrawText(e.Graphics, line.Text, If(line.Link Is Nothing, Font, linkFont), New Point(8, 8 + row * LineHeight), colour, TextFormatFlags.NoPrefix)
                Next
            End Using
        End Sub

#End Region

    End Class

End Namespace
