''' <summary>
''' Hosts one browser tab built on an Awesomium WebControl, which loads pages typed into the address
''' box or picked with the home button. Each load event refreshes the address text and fetches the
''' site's icon, and a timer keeps the tab title in step with the page. Title and icon go to the tab
''' that MainForm's tab container returns for this form; that tab is looked up again before every
''' write and kept in myTab. The back, forward and reload images are swapped on hover and on load
''' events, so they show whether each action can run and whether a load is in progress.
''' </summary>
Public Class BrowserForm
    ''' <summary>
    ''' Shared out target of Uri.TryCreate in Navigate; after a successful parse it holds the last
    ''' address that was sent to the control.
    ''' </summary>
    Private TryCreateUri As Uri

    ''' <summary>
    ''' Starts as Nothing and is reassigned by each Get method before use, so it always points at
    ''' the tab found by the latest lookup.
    ''' </summary>
    Private myTab As AlteNo.TWBP.Tab = Nothing

    Public Sub Navigate(ByVal Address As String)
        ' RelativeOrAbsolute lets text that parses only as a relative reference through to Source
        ' as well; text that fails to parse is dropped with no message.
        If Uri.TryCreate(Address, UriKind.RelativeOrAbsolute, TryCreateUri) Then
            WebControl.Source = TryCreateUri
        End If
    End Sub

    Private Sub GetFavicon()
        ' The lookup comes first so that both the fetch path and the fallback path write to the
        ' current tab.
        myTab = MainForm.TabControl.TabContainer.getTabFromForm(Me)

        ' A blank page gets the stock icon without any network request.
        If WebControl.Source.ToString() <> "about:blank" Then
            Try
                ' A source that is not an absolute URI throws here and lands in the Catch, which
                ' sets the stock icon.
                Dim currentSource As New Uri(WebControl.Source.ToString())

                ' Only DNS host names are fetched; for an IP address or another host type the tab
                ' keeps whatever icon it already had.
                If currentSource.HostNameType = UriHostNameType.Dns Then
                    Dim getFaviconURL As String = "http://" & currentSource.Host & "/favicon.ico"
                    ' The request is synchronous and runs inside the WebControl event handlers, so
                    ' the form waits for the answer.
                    Dim getUriResponse As System.Net.WebRequest = System.Net.WebRequest.Create(getFaviconURL)
                    ' GetResponse throws on a non-success status, and Image.FromStream throws if
                    ' the body is not an image. Either way the Catch below sets the stock icon.
                    ' The response is closed so that its connection is free for the next request.
                    Using getMyHttpWebResponse As System.Net.HttpWebResponse = CType(getUriResponse.GetResponse(), System.Net.HttpWebResponse)
                        Dim getResponseStream As System.IO.Stream = getMyHttpWebResponse.GetResponseStream()
                        Dim faviconImage As System.Drawing.Image = System.Drawing.Image.FromStream(getResponseStream)
                        myTab.TabIcon = faviconImage
                    End Using
                End If
            Catch ex As Exception
                ' A non-success answer holds its connection as well until it is closed.
                TryCast(ex, System.Net.WebException)?.Response?.Close()
                myTab.TabIcon = My.Resources.Resources.world_icon.ToBitmap
            End Try
        Else
            myTab.TabIcon = My.Resources.Resources.world_icon.ToBitmap
        End If
    End Sub

    Private Sub GetTitle()
        myTab = MainForm.TabControl.TabContainer.getTabFromForm(Me)

        ' The page title is copied unchanged; TabTitleTimer is what calls this, so the tab can
        ' trail a title change by up to one tick.
        myTab.TabTitle = WebControl.Title
    End Sub

    Private Sub GetBlankTabTitle()
        myTab = MainForm.TabControl.TabContainer.getTabFromForm(Me)

        myTab.TabTitle = "New Tab"
    End Sub

    Private Sub GetBlankTabFavicon()
        myTab = MainForm.TabControl.TabContainer.getTabFromForm(Me)
    End Sub

    Private Sub GetAddress()
        ' A blank page shows an empty box rather than the text about:blank.
        If WebControl.Source.ToString() = "about:blank" Then
            AddressBox.Text = ""
        Else
            AddressBox.Text = WebControl.Source.ToString()
        End If
    End Sub
#Region "Address Bar"

    Private Sub AddressBox_KeyDown(ByVal sender As System.Object, _
                    ByVal e As System.Windows.Forms.KeyEventArgs) Handles AddressBox.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.Navigate(AddressBox.Text)
            ' Stops the TextBox from also handling the Enter key after navigation has started.
            e.SuppressKeyPress = True
        End If
    End Sub
#End Region

#Region "Awesomium Load Tracking"
    Private Sub Awesomium_Windows_Forms_WebControl_AddressChanged(ByVal sender As System.Object, _
                                                                  ByVal e As Awesomium.Core.UrlEventArgs) _
                                                                  Handles WebControl.AddressChanged
        ' Every load event repeats this pair; the outer Try swallows errors GetFavicon does not
        ' catch itself, such as a failed tab lookup before its own Try.
        GetAddress()
        Try
            GetFavicon()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub WebControl_DocumentReady(ByVal sender As System.Object, _
                                         ByVal e As Awesomium.Core.UrlEventArgs) _
                                         Handles WebControl.DocumentReady
        GetAddress()
        Try
            GetFavicon()
        Catch ex As Exception

        End Try

        ' After the document is ready, _2 marks an available action and _3 an unavailable one; the
        ' mouse handlers use _1 for an available button under the pointer.
        If WebControl.CanGoBack() Then
            NavBack.BackgroundImage = My.Resources.Resources.back_2
        Else
            NavBack.BackgroundImage = My.Resources.Resources.back_3
        End If

        If WebControl.CanGoForward() Then
            NavForward.BackgroundImage = My.Resources.Resources.forward_2
        Else
            NavForward.BackgroundImage = My.Resources.Resources.forward_3
        End If

    End Sub

    Private Sub WebControl_LoadingFrame(ByVal sender As System.Object, _
                                        ByVal e As Awesomium.Core.LoadingFrameEventArgs) _
                                        Handles WebControl.LoadingFrame
        GetAddress()
        Try
            GetFavicon()
        Catch ex As Exception

        End Try

        ' Frame events can arrive while other frames still load, so the image follows IsLoading
        ' rather than the event alone.
        If WebControl.IsLoading Then
            NavReload.BackgroundImage = My.Resources.Resources.stop_2
        End If

    End Sub

    Private Sub WebControl_LoadingFrameComplete(ByVal sender As System.Object, _
                                                ByVal e As Awesomium.Core.FrameEventArgs) Handles WebControl.LoadingFrameComplete
        GetAddress()
        Try
            GetFavicon()
        Catch ex As Exception

        End Try

        ' The refresh image comes back only once no frame is still loading.
        If WebControl.IsLoading = False Then
            NavReload.BackgroundImage = My.Resources.Resources.refresh_2
        End If

    End Sub

    Private Sub WebControl_LoadingFrameFailed(ByVal sender As System.Object, _
                                              ByVal e As Awesomium.Core.LoadingFrameFailedEventArgs) _
                                              Handles WebControl.LoadingFrameFailed
        ' A failed load updates the address and icon but leaves the button images as they were.
        GetAddress()
        Try
            GetFavicon()
        Catch ex As Exception

        End Try

    End Sub

#End Region
    ''' <summary>
    ''' The title is polled rather than set from a load event; any error, such as the tab not being
    ''' found, is ignored until the next tick.
    ''' </summary>
    Private Sub TabTitleTimer_Tick(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) Handles TabTitleTimer.Tick
        Try
            If WebControl.Source.ToString() = "about:blank" Then
                GetBlankTabTitle()
            Else
                GetTitle()
            End If
        Catch ex As Exception

        End Try
    End Sub
#Region "Nav Controls Design"
    Private Sub NavBack_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NavBack.MouseEnter
        ' Hover uses the _1 image only when going back is possible, so a greyed button stays
        ' greyed.
        If WebControl.CanGoBack() Then
            NavBack.BackgroundImage = My.Resources.Resources.back_1
        Else
            NavBack.BackgroundImage = My.Resources.Resources.back_3
        End If
    End Sub

    Private Sub NavBack_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NavBack.MouseLeave
        If WebControl.CanGoBack() Then
            NavBack.BackgroundImage = My.Resources.Resources.back_2
        Else
            NavBack.BackgroundImage = My.Resources.Resources.back_3
        End If
    End Sub

    Private Sub NavForward_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NavForward.MouseEnter
        If WebControl.CanGoForward() Then
            NavForward.BackgroundImage = My.Resources.Resources.forward_1
        Else
            NavForward.BackgroundImage = My.Resources.Resources.forward_3
        End If
    End Sub

    Private Sub NavForward_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NavForward.MouseLeave
        If WebControl.CanGoForward() Then
            NavForward.BackgroundImage = My.Resources.Resources.forward_2
        Else
            NavForward.BackgroundImage = My.Resources.Resources.forward_3
        End If
    End Sub

    Private Sub NavBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NavBack.Click
        ' The check repeats what the image shows, so a click on a greyed button does nothing.
        If WebControl.CanGoBack() Then
            WebControl.GoBack()
        End If
    End Sub

    Private Sub NavForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NavForward.Click
        If WebControl.CanGoForward() Then
            WebControl.GoForward()
        End If
    End Sub

    Private Sub NavReload_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NavReload.MouseEnter
        If WebControl.IsLoading Then
            NavReload.BackgroundImage = My.Resources.Resources.stop_1
        Else
            NavReload.BackgroundImage = My.Resources.Resources.refresh_1
        End If
    End Sub

    Private Sub NavReload_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NavReload.MouseLeave
        If WebControl.IsLoading Then
            NavReload.BackgroundImage = My.Resources.Resources.stop_2
        Else
            NavReload.BackgroundImage = My.Resources.Resources.refresh_2
        End If
    End Sub

    Private Sub NavReload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NavReload.Click
        ' One button does two jobs: it stops a running load, otherwise it reloads the page.
        If WebControl.IsLoading Then
            WebControl.Stop()
        Else
            WebControl.Reload(False)
        End If
    End Sub

    Private Sub NavHome_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NavHome.MouseEnter
        NavHome.BackgroundImage = My.Resources.Resources.homepage_1
    End Sub

    Private Sub NavHome_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NavHome.MouseLeave
        NavHome.BackgroundImage = My.Resources.Resources.homepage_2

    End Sub

    Private Sub NavHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NavHome.Click
        ' The saved home page goes through Navigate, so a value that does not parse is ignored
        ' like typed text.
        Navigate(My.Settings.HomePage)
    End Sub
#End Region

End Class
