Imports AlteNo.TWBP

''' <summary>
''' A window hosting a TWBPTabs, forms added with AddTab, as a program uses the control.
''' </summary>
Public Class TWBPTabsTests
    Implements IDisposable

    ''' <summary>
    ''' forms holds each added form in call order, so forms(i) belongs to the i-th AddForm call.
    ''' </summary>
    Private ReadOnly window As New Form With {.Width = 900, .Height = 560}
    Private ReadOnly tabs As New TWBPTabs
    Private ReadOnly forms As New List(Of Form)

    Sub New()
        window.Controls.Add(tabs)
        window.Show()
        ' Pumping messages once after Show lets the window lay out its controls before a test
        ' reads sizes.
        Application.DoEvents()
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        ' Disposing the window disposes its child controls, including the hosted forms, whose
        ' parent is TabInstanceContainer.
        window.Dispose()
    End Sub

    Private ReadOnly Property bar As TabBar
        Get
            Return tabs.TabContainer
        End Get
    End Property

    Private Function AddForm(ByVal autoSelect As Boolean) As Tab
        ' TopLevel must be False for a Form to sit inside another control.
        Dim form As New Form With {.TopLevel = False, .Dock = DockStyle.Fill}
        forms.Add(form)
        Return bar.AddTab(form, autoSelect)
    End Function

    Private Function Widths() As Integer()
        Return bar.TabCollection.Select(Function(t) t.TabWidth).ToArray()
    End Function

    <Fact>
    Sub AddTab_ShowsTheFormAndLaysOutTheStrip()
        Dim first = AddForm(True)
        Assert.Same(tabs.TabInstanceContainer, forms(0).Parent)
        Assert.True(forms(0).Visible)
        ' A single tab is 300 wide, and the new-tab button sits after a 2-pixel gap.
        Assert.Equal({300}, Widths())
        Assert.Equal(302, bar.NewTabButton.Left)

        ' A tab added without autoSelect is a background tab: its form stays hidden and it uses
        ' the background top colour. Widths 200 and 198 put the second tab at 200 + 2 = 202 and
        ' the button at 202 + 198 + 2 = 402.
        Dim second = AddForm(False)
        Assert.False(first.bgTab)
        Assert.True(second.bgTab)
        Assert.False(forms(1).Visible)
        Assert.Same(tabs.bgTabTopColour, second.topColourToApply)
        Assert.Equal({200, 198}, Widths())
        Assert.Equal(202, second.Left)
        Assert.Equal(402, bar.NewTabButton.Left)
    End Sub

    <Fact>
    Sub CalcSizesAndLocs_SqueezesTabsAndSpreadsTheLeftoverPixels()
        ' 875 - 28 - 2 = 845 across six tabs: 140 each and 5 pixels left for the first five. (Mono's
        ' font scales the designed sizes, so they are read.)
        Dim room As Integer = bar.Width - bar.NewTabButton.Width - 2
        For i = 1 To 6
            AddForm(True)
        Next
        Dim even As Integer = room \ 6, leftover As Integer = room Mod 6
        ' Tab i gets the even share, plus one for the first leftover tabs, minus 2 for every tab
        ' after the first. With room 845: 141, 139, 139, 139, 139, 138.
        Assert.Equal(Enumerable.Range(0, 6).Select(Function(i) even + If(i < leftover, 1, 0) - If(i > 0, 2, 0)), Widths())
        Assert.Equal(bar.Width - bar.NewTabButton.Width, bar.NewTabButton.Left)

        ' One tab in a strip narrower than DefaultSingleTabWidth gets the whole strip.
        bar.Width = 200
        ' Removing from the highest index down keeps the lower indices valid and leaves only the
        ' first tab.
        For i = 5 To 1 Step -1
            bar.RemoveTab(i)
        Next
        Assert.Equal({200 - bar.NewTabButton.Width - 2}, Widths())
    End Sub

    <Fact>
    Sub LeftClick_SelectsTheTabAndHoverBorrowsTheSelectedColours()
        Dim first = AddForm(True), second = AddForm(False)
        ' (50,14) lies away from the close button. Selecting shows the second form, hides the
        ' first, and gives the first the background bottom colour.
        Click(second, MouseButtons.Left, 50, 14)
        Assert.True(forms(1).Visible)
        Assert.False(forms(0).Visible)
        Assert.Same(tabs.TabTopColour, second.topColourToApply)
        Assert.Same(tabs.bgTabBottomColour, first.bottomColourToApply)

        ' Hovering an unselected tab lends it the selected top colour, and leaving restores the
        ' background colour. The selection does not move.
        Hover(first, True)
        Assert.Same(tabs.TabTopColour, first.topColourToApply)
        Hover(first, False)
        Assert.Same(tabs.bgTabTopColour, first.topColourToApply)
        Assert.Equal(1, bar.getSelectedIndex())
    End Sub

    <Fact>
    Sub CloseButton_RemovesTheTabButNeverTheLast()
        Dim first = AddForm(True), second = AddForm(True)
        ' Closing the selected tab disposes its form and selects and shows the remaining tab.
        ' Closing the only tab afterwards does nothing.
        Click(second, MouseButtons.Left, second.Width - 14, 14)
        Assert.Equal(1, bar.TabCount)
        Assert.True(forms(1).IsDisposed)
        Assert.False(first.bgTab)
        Assert.True(forms(0).Visible)

        Click(first, MouseButtons.Left, first.Width - 14, 14)
        Assert.Equal(1, bar.TabCount)
        Assert.Same(first, bar.getSelectedTab())
    End Sub

    <Fact>
    Sub RemoveTab_FallsBackToThePreviouslySelectedTab()
        Dim first = AddForm(True), second = AddForm(False), third = AddForm(False)
        ' The previous selection is first, so removing the selected third tab falls back to it.
        third.SelectTab()
        bar.RemoveTab(2)
        Assert.Same(first, bar.getSelectedTab())

        ' The previously selected tab sat right of the removed one: it is found in its new slot.
        AddForm(False).SelectTab()
        second.SelectTab()
        bar.RemoveTab(1)
        Assert.Equal(1, bar.getSelectedIndex())
        Assert.Equal(1, bar.TabCollection(1).Index)
        Assert.Same(forms(3), bar.getSelectedTab().associatedInstance)
    End Sub

    <Fact>
    Sub NewTabButton_RaisesNewTabButtonPressed()
        Dim pressed As NewTabButton = Nothing
        ' The event's sender is the NewTabButton itself.
        AddHandler tabs.NewTabButtonPressed, Sub(sender, e) pressed = sender
        Click(bar.NewTabButton, MouseButtons.Left, 14, 14)
        Assert.Same(bar.NewTabButton, pressed)
    End Sub

    <Fact>
    Sub Tab_ShowsTitleAndIcon_AndIsFoundByItsForm()
        Dim first = AddForm(True), second = AddForm(False)
        Dim icon As New Bitmap(16, 16)
        Using g = Graphics.FromImage(icon)
            g.Clear(Color.Red)
        End Using
        ' The icon is drawn over pixel (14,14). The title changes at least one pixel in columns 30
        ' to 89 of row 14. Changing a background tab does not move the selection.
        Dim blank = Snapshot(second)
        second.TabIcon = icon
        second.TabTitle = "Example"
        Dim shown = Snapshot(second)
        Assert.Equal(Color.Red.ToArgb(), shown.GetPixel(14, 14).ToArgb())
        Assert.True(Enumerable.Range(30, 60).Any(Function(x) shown.GetPixel(x, 14) <> blank.GetPixel(x, 14)))

        Assert.Same(second, bar.getTabFromForm(forms(1)))
        Assert.Same(first, bar.getSelectedTab())
        Assert.Equal(0, bar.getSelectedIndex())
    End Sub

    <Fact>
    Sub RightClick_OpensTheTabContextMenu()
        Dim first = AddForm(True)
        tabs.TabContextMenu = New ContextMenu({New MenuItem("Close")})
        ' The menu is modal; its Popup event throws so the test gets its thread back.
        AddHandler tabs.TabContextMenu.Popup, Sub() Throw New OperationCanceledException()
        ' Raise calls OnMouseDown through reflection, so the thrown exception arrives wrapped, and
        ' the handler's exception is its InnerException.
        Dim opened = Assert.ThrowsAny(Of Exception)(Sub() Click(first, MouseButtons.Right, 20, 14))
        Assert.IsType(Of OperationCanceledException)(opened.InnerException)
        Assert.Same(first, tabs.TabContextMenu.SourceControl)
    End Sub

    <Fact>
    Sub Colours_PaintTheBarGradientAndBorders()
        Assert.Equal(Color.FromArgb(30, 30, 30).ToArgb(), New TWBPColour("#1E1E1E").Colour.ToArgb())

        tabs.TabBarBorderColour = New TWBPColour(Color.Lime)
        ' With only the border colour changed, row 1 at the right of the strip is still black.
        Assert.Equal(Color.Black.ToArgb(), Snapshot(bar).GetPixel(bar.Width - 5, 1).ToArgb())

        tabs.TabBarTopColour = New TWBPColour(Color.Red)
        tabs.TabBarBottomColour = New TWBPColour(Color.Red)
        ' With both gradient colours red, row 1 is red and the strip's bottom row shows the border
        ' colour. The whole control shows it on its left, right and bottom edges.
        Dim strip = Snapshot(bar)
        Assert.Equal(Color.Red.ToArgb(), strip.GetPixel(bar.Width - 5, 1).ToArgb())
        Assert.Equal(Color.Lime.ToArgb(), strip.GetPixel(bar.Width - 5, bar.Height - 1).ToArgb())
        Dim whole = Snapshot(tabs)
        Assert.Equal(Color.Lime.ToArgb(), whole.GetPixel(0, 200).ToArgb())
        Assert.Equal(Color.Lime.ToArgb(), whole.GetPixel(whole.Width - 1, 200).ToArgb())
        Assert.Equal(Color.Lime.ToArgb(), whole.GetPixel(400, whole.Height - 1).ToArgb())
    End Sub

End Class
