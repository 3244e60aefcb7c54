''' <summary>
''' A browser window: the tab strip, its Controls(0), with one BrowserApp a tab. BrowserApp finds the
''' strip as Parent.Parent.Parent.Controls(0).
''' </summary>
Public Class MainAppCopy

    Private Sub MainAppCopy_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Runs once the code that opened the window is done: a window given no tab, as the
        ' program's first window is, opens the home page.
        BeginInvoke(Sub() If TabControl.TabContainer.TabCount = 0 Then AddBrowserTab(My.Settings.HomePage))

    End Sub

    Private Sub TabControl_NewTabButtonPressed(sender As AlteNo.TWBP.NewTabButton, e As EventArgs) Handles TabControl.NewTabButtonPressed

        AddBrowserTab(My.Settings.NewTabPage)

    End Sub

    Private Sub AddBrowserTab(ByVal address As String)

        Dim NewBrowserApp As New BrowserApp
        NewBrowserApp.Dock = DockStyle.Fill
        NewBrowserApp.TopLevel = False
        NewBrowserApp.Navigate(address)
        NewBrowserApp.Name = ""
        NewBrowserApp.Text = ""
        TabControl.TabContainer.AddTab(NewBrowserApp, True)

    End Sub

End Class
