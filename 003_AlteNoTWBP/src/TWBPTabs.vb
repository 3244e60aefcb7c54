' Hosts a tab strip. TWBPColour wraps a Color, and the appearance properties below hold values of
' that type. TabBar reads these properties through its parent when it colours and lays out tabs.
' The new-tab button reports presses back here so they surface as NewTabButtonPressed. Painting
' draws a border around the control and, only in the designer, a placeholder image and credit text
' in the instance area.
Imports System.ComponentModel, System.Windows.Forms

Public Class TWBPColour

    Property Colour As Color = Color.Black

    Sub New(ByVal initColour As Color)
        Colour = initColour
    End Sub

    Sub New(ByVal initString As String)
        ' ColorTranslator.FromHtml accepts strings such as "#RRGGBB" or a known colour name.
        Colour = ColorTranslator.FromHtml(initString)
    End Sub

End Class

Public Class TWBPTabs

    Property DefaultTabWidth As Integer = 200
    Property DefaultSingleTabWidth As Integer = 300

    Property TabTopColour As New TWBPColour(Color.Black)
    Property TabBottomColour As New TWBPColour(Color.Black)

    Property bgTabTopColour As New TWBPColour(Color.Black)
    Property bgTabBottomColour As New TWBPColour(Color.Black)

    Property TabBarTopColour As New TWBPColour(Color.Transparent)
    Property TabBarBottomColour As New TWBPColour(Color.Transparent)

    Property TabBarBorderColour As New TWBPColour(Color.Black)
    Property TabContextMenu As ContextMenu = Nothing

    Property NewTabButtonImage As Image = Nothing

    Property TabCloseButtonImage As Bitmap = Nothing
    Property TabCloseButtonImage_Over As Bitmap = Nothing
    Property TabCloseButtonImage_Pressed As Bitmap = Nothing

    Private Sub TWBPTabs_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Links the new-tab button back to the bar that contains it; this runs on Load, after both
        ' child controls exist.
        TabContainer.NewTabButton._Parent = TabContainer

        ' Mono's font scaling widens this control but not the bar anchored across it.
        TabContainer.Width = Width

    End Sub

    Event NewTabButtonPressed(ByVal sender As NewTabButton, ByVal e As EventArgs)

    ''' <summary>
    ''' Public so that child controls can trigger the event, since VB only allows RaiseEvent inside
    ''' the declaring class.
    ''' </summary>
    Public Sub raiseNewTabButtonPressed(ByVal sender As NewTabButton, ByVal e As EventArgs)

        RaiseEvent NewTabButtonPressed(sender, e)

    End Sub


    ' PAINTING CODE

    Private Sub TabInstanceContainer_Resize(sender As Object, e As EventArgs) Handles TabInstanceContainer.Resize

        ' Repaints the whole control so the border drawn in TWBPTabs_Paint follows the new size.
        Refresh()

    End Sub

    Private Sub TabInstanceContainer_Paint(sender As Object, e As PaintEventArgs) Handles TabInstanceContainer.Paint

        If DesignMode Then
            ' Centres a 400 by 150 image; for example, a 1000 by 450 area places its corner at
            ' (300, 150).
            e.Graphics.DrawImage(My.Resources.twbp, (TabInstanceContainer.Width - 400) \ 2, (TabInstanceContainer.Height - 150) \ 2, 400, 150)

            Using designerFont As New Font("Segoe UI", 12, FontStyle.Italic, GraphicsUnit.Pixel, CByte(0))
                e.Graphics.DrawString("TWBPTabs control" & ControlChars.CrLf & "Developed by Alex Sample" & ControlChars.CrLf & "Licensed under the GPL ver. 3." & ControlChars.CrLf & ControlChars.CrLf & "Please credit me when using this control.", designerFont, Brushes.Black, New PointF(0, 0))
            End Using
        End If

    End Sub

    Private Sub TWBPTabs_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint

        drawElementBorder(e.Graphics, Me, TabBarBorderColour, 1, 1, 0, 1)

        ' Runs the button's mouse-leave handler on every repaint of this control, resetting the
        ' button's look.
        TabContainer.NewTabButton.NewTabButton_MouseLeave(TabContainer.NewTabButton, New EventArgs)

    End Sub

End Class
