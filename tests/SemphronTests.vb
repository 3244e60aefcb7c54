Imports Semphron

''' <summary>
''' The program's MainForm, its default instance, with the BrowserForm tabs its own code
''' adds; pages come from Site.
''' </summary>
Public Class SemphronTests
    Implements IDisposable

    ''' <summary>
    ''' The form is the application's default instance, not a new one. Dispose sets that default
    ''' instance to Nothing. Since xUnit builds a new test-class object for each test, the next
    ''' constructor gets a newly created MainForm.
    ''' </summary>
    Private ReadOnly main As MainForm

    ''' <summary>
    ''' ServeFavicon is module state in Site, and one test sets it to False, so it is reset here
    ''' before each test. HomePage is set before MainForm is first read and shown.
    ''' </summary>
    Sub New()
        ServeFavicon = True
        Global.Semphron.My.MySettings.Default.HomePage = "about:blank"
        main = Global.Semphron.My.MyProject.Forms.MainForm
        main.Show()
    End Sub

    ''' <summary>
    ''' Assigning Nothing to a My.Forms default instance disposes that form. The next read of
    ''' MainForm then creates a new one.
    ''' </summary>
    Sub Dispose() Implements IDisposable.Dispose
        Global.Semphron.My.MyProject.Forms.MainForm = Nothing
    End Sub

    ''' <summary>
    ''' The tab is looked up again on every read, so it follows the selection when tabs are added,
    ''' clicked or closed.
    ''' </summary>
    Private ReadOnly Property selectedTab As AlteNo.TWBP.Tab
        Get
            Return main.TabControl.TabContainer.getSelectedTab()
        End Get
    End Property

    ''' <summary>
    ''' CType throws an InvalidCastException if the selected tab holds anything but a BrowserForm.
    ''' </summary>
    Private ReadOnly Property browser As BrowserForm
        Get
            Return CType(selectedTab.associatedInstance, BrowserForm)
        End Get
    End Property

    ''' <summary>
    ''' Sets the text and raises KeyDown with Enter, as typing and pressing Enter would. It does not
    ''' wait for the load, so callers poll with TabTitled or WaitFor.
    ''' </summary>
    Private Sub TypeAddress(ByVal address As String)
        browser.AddressBox.Text = address
        PressEnter(browser.AddressBox)
    End Sub

    ''' <summary>
    ''' Only Size is compared, so any two images with equal dimensions pass.
    ''' </summary>
    Private Shared Function SameSize(ByVal expected As Image, ByVal actual As Image) As Boolean
        Return expected.Size = actual.Size
    End Function

    <Fact>
    Sub Start_OpensOneBlankBrowserTab()
        Assert.True(TabTitled(selectedTab, "New Tab"))
        Assert.Equal(1, main.TabControl.TabContainer.TabCount)
        Assert.Same(main.TabControl.TabInstanceContainer, browser.Parent)
        Assert.True(browser.Visible)
        Assert.Equal("", browser.AddressBox.Text)
    End Sub

    <Fact>
    Sub Address_LoadsThePage_AndTextThatIsNoUriIsIgnored()
        TypeAddress(Url("one.html"))
        Assert.True(TabTitled(selectedTab, "Page One"))
        Assert.Equal(Url("one.html"), browser.AddressBox.Text)

        ' WaitFor with a condition that is always False just pumps messages for one second. Its
        ' result is ignored. The tab must still show the old title, and the typed text must stay
        ' in the box.
        TypeAddress("http://")
        WaitFor(Function() False, 1)
        Assert.Equal("Page One", selectedTab.TabTitle)
        Assert.Equal("http://", browser.AddressBox.Text)
    End Sub

    <Fact>
    Sub TabIcon_IsTheSiteFavicon_ElseTheWorldIcon()
        TypeAddress(Url("one.html"))
        Assert.True(WaitFor(Function() IsServedFavicon(selectedTab.TabIcon)))

        ' While ServeFavicon is False, /favicon.ico answers with an HTML page. The tab is expected
        ' to fall back to an image the size of world_icon whose pixel (8,8) is fully transparent.
        ServeFavicon = False
        TypeAddress(Url("two.html"))
        Assert.True(WaitFor(Function() SameSize(Global.Semphron.My.Resources.world_icon.ToBitmap(), selectedTab.TabIcon) AndAlso CType(selectedTab.TabIcon, Bitmap).GetPixel(8, 8).A = 0))

        ' The failed lookups left no connection held: the next site's icon still comes.
        ServeFavicon = True
        TypeAddress(Url("one.html"))
        Assert.True(WaitFor(Function() IsServedFavicon(selectedTab.TabIcon)))
    End Sub

    <Fact>
    Sub BackAndForward_MoveThroughHistory_WithTheirImages()
        TypeAddress(Url("one.html"))
        Assert.True(TabTitled(selectedTab, "Page One"))
        TypeAddress(Url("two.html"))
        Assert.True(TabTitled(selectedTab, "Page Two"))
        ' After two loads, the back and forward buttons are expected to show images the size of
        ' back_2 and forward_3.
        Assert.True(SameSize(Global.Semphron.My.Resources.back_2, browser.NavBack.BackgroundImage))
        Assert.True(SameSize(Global.Semphron.My.Resources.forward_3, browser.NavForward.BackgroundImage))

        Click(browser.NavBack, MouseButtons.Left, 5, 5)
        Assert.True(TabTitled(selectedTab, "Page One"))
        Assert.True(WaitFor(Function() SameSize(Global.Semphron.My.Resources.forward_2, browser.NavForward.BackgroundImage)))
        Assert.True(SameSize(Global.Semphron.My.Resources.back_3, browser.NavBack.BackgroundImage))
        ' MouseEnter on the forward button, which now has history behind it, switches it to the
        ' forward_1 image.
        Hover(browser.NavForward, True)
        Assert.True(SameSize(Global.Semphron.My.Resources.forward_1, browser.NavForward.BackgroundImage))

        Click(browser.NavForward, MouseButtons.Left, 5, 5)
        Assert.True(TabTitled(selectedTab, "Page Two"))
        Assert.Equal(Url("two.html"), browser.AddressBox.Text)
    End Sub

    <Fact>
    Sub ReloadButton_StopsALoadAndReloadsThePage()
        TypeAddress(Url("slow.html"))
        ' slow.html answers after two seconds, so the reload button shows stop_2 while it loads.
        ' Clicking it then stops the load and turns it back to refresh_2.
        Assert.True(WaitFor(Function() SameSize(Global.Semphron.My.Resources.stop_2, browser.NavReload.BackgroundImage)))
        Click(browser.NavReload, MouseButtons.Left, 5, 5)
        Assert.True(SameSize(Global.Semphron.My.Resources.refresh_2, browser.NavReload.BackgroundImage))
        ' Three seconds of pumping outlasts the server's two-second delay, so a load that had not
        ' been stopped would have set the title by now.
        WaitFor(Function() False, 3)
        Assert.NotEqual("Slow Page", selectedTab.TabTitle)

        TypeAddress(Url("two.html"))
        Assert.True(TabTitled(selectedTab, "Page Two"))
        ' Counts requests for the full address in Site's log. Reload must raise that count by one.
        Dim before As Integer = Requested(Url("two.html"))
        Click(browser.NavReload, MouseButtons.Left, 5, 5)
        Assert.True(WaitFor(Function() Requested(Url("two.html")) = before + 1))
    End Sub

    <Fact>
    Sub HomeButton_OpensTheHomePage()
        ' HomePage is changed after the form is shown, and the click then opens Page Two.
        Global.Semphron.My.MySettings.Default.HomePage = Url("two.html")
        Click(browser.NavHome, MouseButtons.Left, 5, 5)
        Assert.True(TabTitled(selectedTab, "Page Two"))
    End Sub

    <Fact>
    Sub NewTabButton_OpensABlankTab_AndTabsSelectAndClose()
        TypeAddress(Url("one.html"))
        Assert.True(TabTitled(selectedTab, "Page One"))
        Dim first = selectedTab
        Click(main.TabControl.TabContainer.NewTabButton, MouseButtons.Left, 5, 5)
        Assert.Equal(2, main.TabControl.TabContainer.TabCount)
        Assert.NotSame(first, selectedTab)
        Assert.True(TabTitled(selectedTab, "New Tab"))
        Assert.Equal("", browser.AddressBox.Text)

        ' (40,14) falls on the tab body and selects it. (Width - 14, 14) hits the tab's close
        ' button, which leaves the new tab selected and alone.
        Click(first, MouseButtons.Left, 40, 14)
        Assert.Same(first, selectedTab)
        Click(first, MouseButtons.Left, first.Width - 14, 14)
        Assert.Equal(1, main.TabControl.TabContainer.TabCount)
        Assert.True(TabTitled(selectedTab, "New Tab"))
    End Sub

End Class
