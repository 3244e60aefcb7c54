''' <summary>
''' The 28x28 button after the tabs. Its click raises the owning TWBPTabs' NewTabButtonPressed.
''' </summary>
Public Class NewTabButton
    Inherits UserControl

    ''' <summary>
    ''' The bar the button sits in, set by TWBPTabs when it loads.
    ''' </summary>
    Public _Parent As TabBar
    Private hovered As Boolean = False

    Sub New()
        DoubleBuffered = True
    End Sub

    Private Sub NewTabButton_MouseEnter(sender As Object, e As EventArgs) Handles MyBase.MouseEnter
        hovered = True
        Invalidate()
    End Sub

    Public Sub NewTabButton_MouseLeave(sender As Object, e As EventArgs) Handles MyBase.MouseLeave
        hovered = False
        Invalidate()
    End Sub

    Private Sub NewTabButton_Click(sender As Object, e As EventArgs) Handles MyBase.Click
        CType(_Parent.Parent, TWBPTabs).raiseNewTabButtonPressed(Me, e)
    End Sub

    Private Sub NewTabButton_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint

        If _Parent Is Nothing Then Exit Sub
        Dim tabs As TWBPTabs = CType(_Parent.Parent, TWBPTabs)

        ' Hovering gives the button the selected tab's colours.
        If hovered Then drawGradient(e.Graphics, Me, tabs.TabTopColour, tabs.TabBottomColour, Drawing2D.LinearGradientMode.Vertical)

        If tabs.NewTabButtonImage IsNot Nothing Then
            e.Graphics.DrawImage(tabs.NewTabButtonImage, (Width - tabs.NewTabButtonImage.Width) \ 2, (Height - tabs.NewTabButtonImage.Height) \ 2)
        Else
            ' A Transparent bar colour lets the bar's BackColor show under the button.
            Dim under As Color = If(hovered, tabs.TabTopColour.Colour, If(tabs.TabBarTopColour.Colour = Color.Transparent, _Parent.BackColor, tabs.TabBarTopColour.Colour))
            Using pen As New Pen(contrastColour(under), 2)
                e.Graphics.DrawLine(pen, Width \ 2, 8, Width \ 2, Height - 8)
                e.Graphics.DrawLine(pen, 8, Height \ 2, Width - 8, Height \ 2)
            End Using
        End If

    End Sub

End Class
