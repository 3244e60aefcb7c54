' Hosts one browser tab: an Awesomium WebControl with an address box, navigation buttons, a status
' label and link and extras menus. Typed or menu input goes through Navigate, which sets the
' control's Source. The control's events then drive the rest: DocumentReady syncs the back and
' forward buttons, address box, tab title and favicon, while frame events refresh only the title.
' Every tab lookup walks three Parent levels up and casts that container's first control to
' TWBPTabs, so it works only once the form sits inside a tab strip. ShowContextMenu stores the
' hovered link in contextMenuLink, and the link menu handlers read it afterwards.
Imports System.IO
Imports System.Net
Imports System.Net.Cache
Imports Awesomium.Core
Imports Awesomium.Windows.Forms
Public Class BrowserApp
    ''' <summary>
    ''' Receives the out result of Uri.TryCreate in Navigate and is copied into Source only when
    ''' parsing succeeds.
    ''' </summary>
    Private TryCreateUri As Uri
    ''' <summary>
    ''' Stays Nothing until a context menu is first opened over a link; the menu is shown only then,
    ''' so its handlers see a value.
    ''' </summary>
    Private contextMenuLink As String = Nothing

    Public Sub Navigate(ByVal Address As String)
        ' RelativeOrAbsolute accepts almost any text, so only malformed input fails, and then the
        ' call does nothing at all.
        If System.Uri.TryCreate(Address, UriKind.RelativeOrAbsolute, TryCreateUri) Then
            WebControl.Source = TryCreateUri
        End If
    End Sub

    Private Sub ChangeTabText()
        Try
            ' Fails if the form is not yet hosted in a tab strip; the exception is swallowed and
            ' the title is left unchanged.
            Dim tab As AlteNo.TWBP.Tab = CType(Me.Parent.Parent.Parent.Controls(0), AlteNo.TWBP.TWBPTabs).TabContainer.getTabFromForm(Me)
            tab.TabTitle = WebControl.Title
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ChangeURL()
        Try
            ' Source can be Nothing before any navigation, and the resulting exception empties the
            ' box.
            AddressBox.Text = WebControl.Source.ToString()
        Catch ex As Exception
            AddressBox.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' The tab lookup sits outside the Try, so a missing tab strip throws to the caller;
    ''' DocumentReady wraps this call for that reason.
    ''' </summary>
    Public Sub ChangeTabIcon()
        'Grabs the tab object
        Dim tab As AlteNo.TWBP.Tab = CType(Me.Parent.Parent.Parent.Controls(0), AlteNo.TWBP.TWBPTabs).TabContainer.getTabFromForm(Me)

        'Tries to replace the icon
        Try
            ' Reads the address box, not Source, so ChangeURL must run first; empty or relative
            ' text throws here and the fallback icon is used.
            Dim url As New Uri(AddressBox.Text)

            'Checks if the address has a DNS host name
            If (url.HostNameType = UriHostNameType.Dns) Then
                Dim favicon As Image
                Dim faviconUrl As String = "http://" & url.Host & "/favicon.ico" 'Constructing the url of the favicon file
                Dim request As WebRequest = HttpWebRequest.Create(faviconUrl) 'Creating webrequest to get to the file
                ' The request is synchronous, so this handler waits until the server answers or
                ' the request fails.
                ' The response is closed so that its connection is free for the next request.
                Using response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse) 'Getting response from webrequest

                    Dim responseStream As Stream = response.GetResponseStream() 'Creating responsestream from webrequest
                    ' Content that is not a readable image throws here, and the catch sets the
                    ' fallback icon.
                    favicon = Image.FromStream(responseStream) 'Creating image from responsestream

                    tab.TabIcon = favicon 'Setting the new favicon
                End Using
            End If
        Catch ex As Exception
            ' A non-success answer holds its connection as well until it is closed.
            TryCast(ex, WebException)?.Response?.Close()
            'If icon failed to set, using back-up icon
            tab.TabIcon = My.Resources.Resources.world_icon

        End Try
    End Sub


    ''' <summary>
    ''' Runs after each page finishes loading; ChangeURL must precede ChangeTabIcon because the icon
    ''' is derived from the address box text.
    ''' </summary>
    Private Sub Awesomium_Windows_Forms_WebControl_DocumentReady(ByVal sender As Object, ByVal e As Awesomium.Core.UrlEventArgs) Handles WebControl.DocumentReady
        If WebControl.CanGoBack = True Then
            BTN_Back.Enabled = True
        Else
            BTN_Back.Enabled = False
        End If

        If WebControl.CanGoForward = True Then
            BTN_Forward.Enabled = True
        Else
            BTN_Forward.Enabled = False
        End If
        ChangeURL()
        ChangeTabText()
        Try
            ChangeTabIcon()
        Catch ex As Exception

        End Try
    End Sub


    Private Sub AddressBox_KeyDown(sender As Object, e As KeyEventArgs) Handles AddressBox.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            ' Split always returns at least one element, so address(0) exists even for empty text.
            Dim address() As String = AddressBox.Text.Split(New Char() {" "c})
            ' And binds tighter than Or, so this reads (has a dot and no spaces) Or (first word
            ' has ":/" or ":\"). For example "example.com" navigates, "what is x.y" searches, and
            ' "C:\my files" navigates because its first word holds ":\".
            If (AddressBox.Text.Contains(".") And Not AddressBox.Text.Contains(" ") And Not AddressBox.Text.Contains(" .") And Not AddressBox.Text.Contains(". ") Or address(0).Contains(":/") Or address(0).Contains(":\")) Then
                Navigate(AddressBox.Text)
                ' Focus moves to the page only on direct navigation; a search leaves it in the
                ' address box.
                Me.ActiveControl = WebControl
            Else
                ' Escaping keeps spaces, ampersands and other reserved characters inside the
                ' single q parameter.
                Navigate("http://www.google.com/search?q=" & Uri.EscapeDataString(AddressBox.Text))
            End If
            ' Stops the Enter key from being passed on to the text box.
            e.SuppressKeyPress = True
        End If

    End Sub

    Private Sub Awesomium_Windows_Forms_WebControl_TargetURLChanged(sender As Object, e As Awesomium.Core.UrlEventArgs) Handles WebControl.TargetURLChanged
        If (WebControl.HasTargetURL) Then
            StatusLabel.Text = WebControl.TargetURL.ToString()
        Else
            StatusLabel.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Without a link under the cursor no menu appears, so right-clicking elsewhere on a page shows
    ''' nothing.
    ''' </summary>
    Private Sub Awesomium_Windows_Forms_WebControl_ShowContextMenu(sender As Object, e As Awesomium.Core.ContextMenuEventArgs) Handles WebControl.ShowContextMenu
        If (WebControl.HasTargetURL) Then
            ' Captured before the menu opens so the item handlers act on this link even if the
            ' hover target changes.
            contextMenuLink = WebControl.TargetURL.ToString()
            WebBrowserMenu.Show(WebControl, New Point(e.Info.MouseX, e.Info.MouseY))
        End If


    End Sub

    ''' <summary>
    ''' TopLevel must be False for a Form to be added as a child control inside the tab container;
    ''' any failure to add is swallowed and the new form is dropped.
    ''' </summary>
    Private Sub OpenInTabToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles OpenInTabToolStripMenuItem.Click
        Dim NewBrowserApp As New BrowserApp
        NewBrowserApp.Dock = DockStyle.Fill
        NewBrowserApp.TopLevel = False
        NewBrowserApp.Navigate(contextMenuLink)
        NewBrowserApp.Name = ""
        NewBrowserApp.Text = ""
        Try
            CType(Me.Parent.Parent.Parent.Controls(0), AlteNo.TWBP.TWBPTabs).TabContainer.AddTab(NewBrowserApp, True)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CopyLinkAddressToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CopyLinkAddressToolStripMenuItem.Click
        ' Clipboard.SetText rejects Nothing or empty text, which the context menu guard above
        ' keeps from happening.
        Clipboard.SetText(contextMenuLink)
    End Sub

    ''' <summary>
    ''' The new window is shown before the tab is added, and the tab is added through that window's
    ''' own TabControl rather than the parent walk.
    ''' </summary>
    Private Sub OpenInNewWindowToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles OpenInNewWindowToolStripMenuItem.Click
        Dim NewMainApp As New MainAppCopy
        Dim NewBrowserApp As New BrowserApp
        NewBrowserApp.Dock = DockStyle.Fill
        NewBrowserApp.TopLevel = False
        NewMainApp.Show()
        NewBrowserApp.Navigate(contextMenuLink)
        NewBrowserApp.Name = ""
        NewBrowserApp.Text = ""
        NewMainApp.TabControl.TabContainer.AddTab(NewBrowserApp, True)

    End Sub

    ''' <summary>
    ''' Same sequence as opening in a new window, but the tab goes into a PrivateWindow.
    ''' </summary>
    Private Sub OpenPrivateWindowToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles OpenPrivateWindowToolStripMenuItem.Click
        Dim PrivateForm As New PrivateWindow
        Dim NewBrowserApp As New BrowserApp
        NewBrowserApp.Dock = DockStyle.Fill
        NewBrowserApp.TopLevel = False
        PrivateForm.Show()
        NewBrowserApp.Navigate(contextMenuLink)
        NewBrowserApp.Name = ""
        NewBrowserApp.Text = ""
        PrivateForm.TabControl.TabContainer.AddTab(NewBrowserApp, True)
    End Sub

    ''' <summary>
    ''' The PopUps setting decides between opening the target in a separate Popup form and
    ''' cancelling the new view.
    ''' </summary>
    Private Sub Awesomium_Windows_Forms_WebControl_ShowCreatedWebView(sender As Object, e As Awesomium.Core.ShowCreatedWebViewEventArgs) Handles WebControl.ShowCreatedWebView
        If (My.Settings.PopUps = True) Then
            Dim Popup As New Popup
            Popup.Navigate(e.TargetURL.ToString())
            Popup.Show()
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub NewWindowToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles NewWindowToolStripMenuItem.Click
        Dim NewMainApp As New MainAppCopy
        Dim NewBrowserApp As New BrowserApp
        NewBrowserApp.Dock = DockStyle.Fill
        NewBrowserApp.TopLevel = False
        NewMainApp.Show()
        NewBrowserApp.Navigate(My.Settings.HomePage)
        NewBrowserApp.Name = ""
        NewBrowserApp.Text = ""
        NewMainApp.TabControl.TabContainer.AddTab(NewBrowserApp, True)
    End Sub

    ''' <summary>
    ''' Uses NewTabPage, whereas the window commands start on HomePage.
    ''' </summary>
    Private Sub NewTabToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles NewTabToolStripMenuItem.Click
        Dim NewBrowserApp As New BrowserApp
        NewBrowserApp.Dock = DockStyle.Fill
        NewBrowserApp.TopLevel = False
        NewBrowserApp.Navigate(My.Settings.NewTabPage)
        NewBrowserApp.Name = ""
        NewBrowserApp.Text = ""

        Try
            CType(Me.Parent.Parent.Parent.Controls(0), AlteNo.TWBP.TWBPTabs).TabContainer.AddTab(NewBrowserApp, True)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the new-window command but hosts the tab in a PrivateWindow.
    ''' </summary>
    Private Sub NewPrivateWindowToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles NewPrivateWindowToolStripMenuItem.Click
        Dim PrivateForm As New PrivateWindow
        Dim NewBrowserApp As New BrowserApp
        NewBrowserApp.Dock = DockStyle.Fill
        NewBrowserApp.TopLevel = False
        PrivateForm.Show()
        NewBrowserApp.Navigate(My.Settings.HomePage)
        NewBrowserApp.Name = ""
        NewBrowserApp.Text = ""
        PrivateForm.TabControl.TabContainer.AddTab(NewBrowserApp, True)
    End Sub

    Private Sub BTN_Extras_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Extras.Click
        ' Opens the menu 22 pixels below the button's top-left corner so it drops beneath it.
        ExtrasMenu.Show(BTN_Extras, New Point(0, 22))
    End Sub

    Private Sub BTN_Settings_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Settings.Click
        ' Uses the default instance, so repeated clicks show the same settings form.
        My.Forms.Settings.Show()
    End Sub

    Private Sub BTN_Back_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Back.Click
        If WebControl.CanGoBack Then
            WebControl.GoBack()
        End If
    End Sub

    Private Sub BTN_Forward_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Forward.Click
        If WebControl.CanGoForward Then
            WebControl.GoForward()
        End If
    End Sub

    Private Sub BTN_Refresh_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Refresh.Click
        ' Clicks during a load are ignored instead of restarting it.
        If WebControl.IsLoading = False Then
            WebControl.Reload(True)
        End If
    End Sub

    Private Sub BTN_Home_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Home.Click
        Navigate(My.Settings.HomePage)
    End Sub

    ''' <summary>
    ''' Only the main frame updates the title, so loads inside subframes leave it alone.
    ''' </summary>
    Private Sub Awesomium_Windows_Forms_WebControl_LoadingFrame(sender As Object, e As Awesomium.Core.LoadingFrameEventArgs) Handles WebControl.LoadingFrame
        If (e.IsMainFrame) Then
            ChangeTabText()
        End If
    End Sub

    ''' <summary>
    ''' A failed main-frame load still refreshes the title so the tab does not keep the previous
    ''' page's text.
    ''' </summary>
    Private Sub Awesomium_Windows_Forms_WebControl_LoadingFrameFailed(sender As Object, e As Awesomium.Core.LoadingFrameFailedEventArgs) Handles WebControl.LoadingFrameFailed
        If (e.IsMainFrame) Then
            ChangeTabText()
        End If
    End Sub

End Class
