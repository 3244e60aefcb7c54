''' <summary>
''' Shows the home page, new-tab page and pop-up settings; Save keeps them for the next start.
''' </summary>
Public Class Settings

    Private Sub Settings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        HomePageBox.Text = My.Settings.HomePage
        NewTabPageBox.Text = My.Settings.NewTabPage
        PopUpsBox.Checked = My.Settings.PopUps
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        My.Settings.HomePage = HomePageBox.Text
        My.Settings.NewTabPage = NewTabPageBox.Text
        My.Settings.PopUps = PopUpsBox.Checked
        My.Settings.Save()
        Close()
    End Sub

End Class
