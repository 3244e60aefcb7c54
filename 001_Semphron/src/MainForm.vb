''' <summary>
''' The program's window: the tab strip, with one BrowserForm a tab. BrowserForm finds its tab
''' through this form's default instance.
''' </summary>
Public Class MainForm

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        AddBrowserTab(My.Settings.HomePage)

    End Sub

    Private Sub TabControl_NewTabButtonPressed(sender As AlteNo.TWBP.NewTabButton, e As EventArgs) Handles TabControl.NewTabButtonPressed

        AddBrowserTab("about:blank")

    End Sub

    Private Sub AddBrowserTab(ByVal address As String)

        Dim browser As New BrowserForm
        browser.TopLevel = False
        browser.Dock = DockStyle.Fill
        TabControl.TabContainer.AddTab(browser, True)
        browser.Navigate(address)

    End Sub

End Class
