Imports Advantage_Browser
Imports Awesomium.Windows.Forms
Imports AdvantageMy = Advantage_Browser.My

''' <summary>
''' The program's MainAppCopy, its default instance, with the BrowserApp tabs, menus and
''' windows its own code opens; pages come from Site.
''' </summary>
Public Class AdvantageBrowserTests
    Implements IDisposable

    ''' <summary>
    ''' The program's default MainAppCopy instance; Dispose clears it so that the next test's
    ''' constructor gets a new one.
    ''' </summary>
    Private ReadOnly main As MainAppCopy

    Sub New()
        ' The settings are set before the window is shown because MainAppCopy_Load reads HomePage
        ' when it posts the first tab. NewTabPage differs from it, so a tab opened by the new-tab
        ' button or menu can be told apart by its title.
        ServeFavicon = True
        AdvantageMy.MySettings.Default.HomePage = Url("one.html")
        AdvantageMy.MySettings.Default.NewTabPage = Url("two.html")
        AdvantageMy.MySettings.Default.PopUps = True
        main = AdvantageMy.MyProject.Forms.MainAppCopy
        main.Show()
        ' MainAppCopy_Load adds the home tab through BeginInvoke, so the tab appears only after
        ' Load returns; the wait checks for exactly one tab.
        Assert.True(WaitFor(Function() main.TabControl.TabContainer.TabCount = 1))
        Assert.True(TabTitled(selectedTab(main), "Page One"))
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        ' Reset also returns the stored settings to their defaults, so the values saved in
        ' Settings_AreSavedAndKept do not carry into later tests.
        AdvantageMy.MySettings.Default.Reset()
        ' ToArray takes a copy first, because disposing a form removes it from OpenForms while the
        ' loop is still enumerating it.
        For Each window As Form In Application.OpenForms.Cast(Of Form).ToArray()
            window.Dispose()
        Next
        ' Setting the default instance to Nothing makes My.Forms create a new MainAppCopy on the
        ' next access instead of handing back the disposed one.
        AdvantageMy.MyProject.Forms.MainAppCopy = Nothing
    End Sub

    Private Shared Function selectedTab(ByVal window As MainAppCopy) As AlteNo.TWBP.Tab
        Return window.TabControl.TabContainer.getSelectedTab()
    End Function

    Private ReadOnly Property browser As BrowserApp
        Get
            ' The selected tab's form, which Tab put into the TabInstanceContainer. It follows the
            ' selection, so it changes when a test opens and selects a new tab.
            Return CType(selectedTab(main).associatedInstance, BrowserApp)
        End Get
    End Property

    Private ReadOnly Property web As WebControl
        Get
            ' Single fails the test if the page holds no WebControl, or more than one, as a direct
            ' child.
            Return browser.Controls.OfType(Of WebControl).Single()
        End Get
    End Property

    Private Sub TypeAddress(ByVal text As String)
        browser.AddressBox.Text = text
        PressEnter(browser.AddressBox)
    End Sub

    ''' <summary>
    ''' Moves the mouse down the page until the status label shows the link; returns its height.
    ''' </summary>
    Private Function PointAtLink(ByVal address As String) As Integer
        ' In WebControl, rows start 8 pixels down and are Font.Height + 4 high, so 2-pixel steps
        ' cannot skip a row. Any y from 0 to 6 meets no line.
        For y As Integer = 0 To 200 Step 2
            MoveMouse(web, 20, y)
            If browser.StatusLabel.Text = address Then Return y
        Next
        Throw New Xunit.Sdk.XunitException("No link to " & address)
    End Function

    Private Shared Function OpenWindow(Of T As MainAppCopy)() As T
        ' OfType(Of MainAppCopy) also yields PrivateWindow, which inherits it, so the exact-type
        ' check keeps the two apart. The program's own window is left out, and Single requires
        ' exactly one other window of that type.
        Return Application.OpenForms.OfType(Of T).Single(Function(w) w.GetType() Is GetType(T) AndAlso w IsNot AdvantageMy.MyProject.Forms.MainAppCopy)
    End Function

    <Fact>
    Sub Start_OpensTheHomePageInOneTab()
        Assert.Equal(1, main.TabControl.TabContainer.TabCount)
        ' BrowserApp finds the strip as Parent.Parent.Parent.Controls(0), so the tab control must
        ' stay the window's first control.
        Assert.Same(main.TabControl, main.Controls(0))
        Assert.Same(main.TabControl.TabInstanceContainer, browser.Parent)
        Assert.Equal(Url("one.html"), browser.AddressBox.Text)
    End Sub

    <Fact>
    Sub AddressBar_OpensAnAddressDirectly_AndSearchesOtherText()
        TypeAddress(Url("two.html"))
        Assert.True(TabTitled(selectedTab(main), "Page Two"))

        Dim direct As Net.IWebProxy = Net.WebRequest.DefaultWebProxy
        ' Requests go through a proxy at the Site address, so the search that the address bar
        ' builds reaches Site and can be counted by its full URL.
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy(Url(""))
        Try
            TypeAddress("hello world&more")
            ' The text is escaped into the query: the space becomes %20 and the ampersand %26, so
            ' the ampersand is not read as a second parameter.
            Assert.True(WaitFor(Function() Requested("http://www.google.com/search?q=hello%20world%26more") = 1))
        Finally
            Net.WebRequest.DefaultWebProxy = direct
        End Try
    End Sub

    <Fact>
    Sub BackForwardRefreshAndHome()
        Assert.False(browser.BTN_Back.Enabled)
        TypeAddress(Url("two.html"))
        Assert.True(TabTitled(selectedTab(main), "Page Two"))
        Assert.True(browser.BTN_Back.Enabled)
        Assert.False(browser.BTN_Forward.Enabled)

        Click(browser.BTN_Back, MouseButtons.Left, 5, 5)
        Assert.True(TabTitled(selectedTab(main), "Page One"))
        Assert.True(browser.BTN_Forward.Enabled)
        Click(browser.BTN_Forward, MouseButtons.Left, 5, 5)
        Assert.True(TabTitled(selectedTab(main), "Page Two"))

        ' WebControl keeps no cache, so a refresh must fetch two.html from Site again, raising its
        ' count by exactly one.
        Dim before As Integer = Requested(Url("two.html"))
        Click(browser.BTN_Refresh, MouseButtons.Left, 5, 5)
        Assert.True(WaitFor(Function() Requested(Url("two.html")) = before + 1))

        ' Home loads the HomePage setting, one.html, as a new history entry.
        Click(browser.BTN_Home, MouseButtons.Left, 5, 5)
        Assert.True(TabTitled(selectedTab(main), "Page One"))
    End Sub

    <Fact>
    Sub TabIcon_IsTheSiteFavicon_ElseTheWorldIcon()
        Assert.True(WaitFor(Function() IsServedFavicon(selectedTab(main).TabIcon)))
        ServeFavicon = False
        TypeAddress(Url("two.html"))
        Assert.True(WaitFor(Function() CType(selectedTab(main).TabIcon, Bitmap).GetPixel(8, 8).A = 0))

        ' The failed lookups left no connection held: the next site's icon still comes.
        TypeAddress(Url("one.html"))
        Assert.True(TabTitled(selectedTab(main), "Page One"))
        ServeFavicon = True
        TypeAddress(Url("two.html"))
        Assert.True(WaitFor(Function() IsServedFavicon(selectedTab(main).TabIcon)))
    End Sub

    <Fact>
    Sub StatusLabel_ShowsTheLinkUnderTheMouse()
        PointAtLink(Url("two.html"))
        ' y = 1 is above the first row, where LineAt gives no line, so no link is pointed at and
        ' the label is expected to be empty.
        MoveMouse(web, 20, 1)
        Assert.Equal("", browser.StatusLabel.Text)
    End Sub

    <Fact>
    Sub LinkMenu_CopiesAndOpensTheLink()
        Click(web, MouseButtons.Right, 20, PointAtLink(Url("two.html")))
        Assert.True(browser.WebBrowserMenu.Visible)
        ' The menu's page is kept because opening a tab below selects it, after which browser
        ' would return the new tab's page.
        Dim page As BrowserApp = browser

        page.CopyLinkAddressToolStripMenuItem.PerformClick()
        Assert.Equal(Url("two.html"), Clipboard.GetText())

        page.OpenInTabToolStripMenuItem.PerformClick()
        Assert.Equal(2, main.TabControl.TabContainer.TabCount)
        Assert.True(TabTitled(selectedTab(main), "Page Two"))

        page.OpenInNewWindowToolStripMenuItem.PerformClick()
        Assert.True(TabTitled(selectedTab(OpenWindow(Of MainAppCopy)()), "Page Two"))

        page.OpenPrivateWindowToolStripMenuItem.PerformClick()
        Assert.True(TabTitled(selectedTab(OpenWindow(Of PrivateWindow)()), "Page Two"))
    End Sub

    <Fact>
    Sub ExtrasMenu_AndNewTabButton_OpenWindowsAndTabs()
        browser.NewWindowToolStripMenuItem.PerformClick()
        Dim window As MainAppCopy = OpenWindow(Of MainAppCopy)()
        Assert.True(TabTitled(selectedTab(window), "Page One"))
        ' A condition that never holds only lets time pass, so the BeginInvoke posted by the new
        ' window's MainAppCopy_Load has run by now. That call must find the tab the menu gave the
        ' window and add no home-page tab.
        WaitFor(Function() False, 1)
        Assert.Equal(1, window.TabControl.TabContainer.TabCount)

        browser.NewPrivateWindowToolStripMenuItem.PerformClick()
        Assert.True(TabTitled(selectedTab(OpenWindow(Of PrivateWindow)()), "Page One"))

        browser.NewTabToolStripMenuItem.PerformClick()
        Assert.True(TabTitled(selectedTab(main), "Page Two"))
        Click(main.TabControl.TabContainer.NewTabButton, MouseButtons.Left, 5, 5)
        ' Three tabs: the first one, the one from the menu and the one from the button, each new
        ' one opening NewTabPage.
        Assert.Equal(3, main.TabControl.TabContainer.TabCount)
        Assert.True(TabTitled(selectedTab(main), "Page Two"))
    End Sub

    <Fact>
    Sub Settings_AreSavedAndKept()
        Click(browser.BTN_Settings, MouseButtons.Left, 5, 5)
        Dim form As Settings = AdvantageMy.MyProject.Forms.Settings
        Assert.True(form.Visible)
        Assert.Equal(Url("one.html"), form.HomePageBox.Text)
        form.HomePageBox.Text = Url("two.html")
        form.NewTabPageBox.Text = "about:blank"
        form.PopUpsBox.Checked = False
        form.SaveButton.PerformClick()
        Assert.False(form.Visible)

        ' Reload discards the values in memory and reads the stored ones, so these checks pass
        ' only if Save wrote them.
        AdvantageMy.MySettings.Default.Reload()
        Assert.Equal(Url("two.html"), AdvantageMy.MySettings.Default.HomePage)
        Assert.Equal("about:blank", AdvantageMy.MySettings.Default.NewTabPage)
        Assert.False(AdvantageMy.MySettings.Default.PopUps)
    End Sub

    <Fact>
    Sub PopUps_OpenAPopupWindow_OnlyWhenOn()
        Dim pop As String = Url("two.html?pop")
        Click(web, MouseButtons.Left, 20, PointAtLink(pop))
        ' The popup's title comes from WebControl.Title, which Popup copies on DocumentReady.
        Assert.True(WaitFor(Function() Application.OpenForms.OfType(Of Popup).Any(Function(p) p.Text = "Page Two")))
        ' Disposed so that the check after the second click counts only a popup opened while
        ' PopUps is off.
        Application.OpenForms.OfType(Of Popup).Single().Dispose()

        ' Changed in memory only, without Save, for the second click.
        AdvantageMy.MySettings.Default.PopUps = False
        Click(web, MouseButtons.Left, 20, PointAtLink(pop))
        ' Gives a popup time to appear if one were opened.
        WaitFor(Function() False, 1)
        Assert.Empty(Application.OpenForms.OfType(Of Popup))
        ' With pop-ups off, the link is expected to leave the tab on Page One.
        Assert.Equal("Page One", selectedTab(main).TabTitle)
    End Sub

End Class
